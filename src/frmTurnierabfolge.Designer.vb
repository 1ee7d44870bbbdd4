<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class frmTurnierabfolge
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal Disposing As Boolean)
        If Disposing Then
            If Not components Is Nothing Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(Disposing)
    End Sub
    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer
    Public ToolTip1 As System.Windows.Forms.ToolTip
    Public WithEvents cmdDefault As System.Windows.Forms.Button
    Public WithEvents cmdStopNaechsteRunde As System.Windows.Forms.Button
    Public WithEvents cmdStopSofort As System.Windows.Forms.Button
    Public WithEvents cmdWertung As System.Windows.Forms.Button
    Public WithEvents txtStatusAutoFenster As System.Windows.Forms.TextBox
    Public WithEvents txtParam As System.Windows.Forms.TextBox
    Public WithEvents Timer1 As System.Windows.Forms.Timer
    Public WithEvents stbMeldung As AxComctlLib.AxStatusBar
    Public WithEvents cmdAbbrechen As System.Windows.Forms.Button
    Public WithEvents cmdAlleAnzeigen As System.Windows.Forms.Button
    Public WithEvents grdAbfolge As AxMSFlexGridLib.AxMSFlexGrid
    Public WithEvents lblGruen As System.Windows.Forms.Label
    Public WithEvents lblGelb As System.Windows.Forms.Label
    Public WithEvents lblRot As System.Windows.Forms.Label
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmTurnierabfolge))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.cmdDefault = New System.Windows.Forms.Button
        Me.cmdStopNaechsteRunde = New System.Windows.Forms.Button
        Me.cmdStopSofort = New System.Windows.Forms.Button
        Me.cmdWertung = New System.Windows.Forms.Button
        Me.txtStatusAutoFenster = New System.Windows.Forms.TextBox
        Me.txtParam = New System.Windows.Forms.TextBox
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.stbMeldung = New AxComctlLib.AxStatusBar
        Me.cmdAbbrechen = New System.Windows.Forms.Button
        Me.cmdAlleAnzeigen = New System.Windows.Forms.Button
        Me.grdAbfolge = New AxMSFlexGridLib.AxMSFlexGrid
        Me.lblGruen = New System.Windows.Forms.Label
        Me.lblGelb = New System.Windows.Forms.Label
        Me.lblRot = New System.Windows.Forms.Label
        Me.cmdListeDrucken = New System.Windows.Forms.Button
        CType(Me.stbMeldung, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdAbfolge, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'cmdDefault
        '
        Me.cmdDefault.BackColor = System.Drawing.SystemColors.Control
        Me.cmdDefault.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdDefault.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdDefault.Location = New System.Drawing.Point(382, 9)
        Me.cmdDefault.Name = "cmdDefault"
        Me.cmdDefault.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdDefault.Size = New System.Drawing.Size(100, 25)
        Me.cmdDefault.TabIndex = 9
        Me.cmdDefault.Text = "Defa&ult-Daten"
        Me.cmdDefault.UseVisualStyleBackColor = False
        '
        'cmdStopNaechsteRunde
        '
        Me.cmdStopNaechsteRunde.BackColor = System.Drawing.SystemColors.Control
        Me.cmdStopNaechsteRunde.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdStopNaechsteRunde.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdStopNaechsteRunde.Location = New System.Drawing.Point(301, 9)
        Me.cmdStopNaechsteRunde.Name = "cmdStopNaechsteRunde"
        Me.cmdStopNaechsteRunde.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdStopNaechsteRunde.Size = New System.Drawing.Size(75, 25)
        Me.cmdStopNaechsteRunde.TabIndex = 8
        Me.cmdStopNaechsteRunde.Text = "&Stop n. Ru."
        Me.cmdStopNaechsteRunde.UseVisualStyleBackColor = False
        '
        'cmdStopSofort
        '
        Me.cmdStopSofort.BackColor = System.Drawing.SystemColors.Control
        Me.cmdStopSofort.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdStopSofort.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdStopSofort.Location = New System.Drawing.Point(220, 8)
        Me.cmdStopSofort.Name = "cmdStopSofort"
        Me.cmdStopSofort.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdStopSofort.Size = New System.Drawing.Size(75, 25)
        Me.cmdStopSofort.TabIndex = 7
        Me.cmdStopSofort.Text = "&sofort Stop"
        Me.cmdStopSofort.UseVisualStyleBackColor = False
        '
        'cmdWertung
        '
        Me.cmdWertung.BackColor = System.Drawing.SystemColors.Control
        Me.cmdWertung.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdWertung.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdWertung.Location = New System.Drawing.Point(114, 8)
        Me.cmdWertung.Name = "cmdWertung"
        Me.cmdWertung.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdWertung.Size = New System.Drawing.Size(100, 25)
        Me.cmdWertung.TabIndex = 6
        Me.cmdWertung.Text = "&Wertung erfassen"
        Me.cmdWertung.UseVisualStyleBackColor = False
        '
        'txtStatusAutoFenster
        '
        Me.txtStatusAutoFenster.AcceptsReturn = True
        Me.txtStatusAutoFenster.BackColor = System.Drawing.SystemColors.Window
        Me.txtStatusAutoFenster.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtStatusAutoFenster.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtStatusAutoFenster.Location = New System.Drawing.Point(80, 264)
        Me.txtStatusAutoFenster.MaxLength = 0
        Me.txtStatusAutoFenster.Name = "txtStatusAutoFenster"
        Me.txtStatusAutoFenster.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtStatusAutoFenster.Size = New System.Drawing.Size(17, 20)
        Me.txtStatusAutoFenster.TabIndex = 5
        Me.txtStatusAutoFenster.Visible = False
        '
        'txtParam
        '
        Me.txtParam.AcceptsReturn = True
        Me.txtParam.BackColor = System.Drawing.SystemColors.Window
        Me.txtParam.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtParam.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtParam.Location = New System.Drawing.Point(40, 264)
        Me.txtParam.MaxLength = 0
        Me.txtParam.Name = "txtParam"
        Me.txtParam.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtParam.Size = New System.Drawing.Size(33, 20)
        Me.txtParam.TabIndex = 4
        Me.txtParam.Visible = False
        '
        'Timer1
        '
        Me.Timer1.Interval = 1
        '
        'stbMeldung
        '
        Me.stbMeldung.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.stbMeldung.Location = New System.Drawing.Point(0, 255)
        Me.stbMeldung.Name = "stbMeldung"
        Me.stbMeldung.OcxState = CType(resources.GetObject("stbMeldung.OcxState"), System.Windows.Forms.AxHost.State)
        Me.stbMeldung.Size = New System.Drawing.Size(736, 25)
        Me.stbMeldung.TabIndex = 3
        '
        'cmdAbbrechen
        '
        Me.cmdAbbrechen.BackColor = System.Drawing.SystemColors.Control
        Me.cmdAbbrechen.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdAbbrechen.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdAbbrechen.Location = New System.Drawing.Point(594, 9)
        Me.cmdAbbrechen.Name = "cmdAbbrechen"
        Me.cmdAbbrechen.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdAbbrechen.Size = New System.Drawing.Size(100, 25)
        Me.cmdAbbrechen.TabIndex = 2
        Me.cmdAbbrechen.Text = "&Abbrechen"
        Me.cmdAbbrechen.UseVisualStyleBackColor = False
        '
        'cmdAlleAnzeigen
        '
        Me.cmdAlleAnzeigen.BackColor = System.Drawing.SystemColors.Control
        Me.cmdAlleAnzeigen.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdAlleAnzeigen.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdAlleAnzeigen.Location = New System.Drawing.Point(8, 8)
        Me.cmdAlleAnzeigen.Name = "cmdAlleAnzeigen"
        Me.cmdAlleAnzeigen.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdAlleAnzeigen.Size = New System.Drawing.Size(100, 25)
        Me.cmdAlleAnzeigen.TabIndex = 1
        Me.cmdAlleAnzeigen.Text = "Alle &Streams anzeigen"
        Me.cmdAlleAnzeigen.UseVisualStyleBackColor = False
        '
        'grdAbfolge
        '
        Me.grdAbfolge.Location = New System.Drawing.Point(8, 48)
        Me.grdAbfolge.Name = "grdAbfolge"
        Me.grdAbfolge.OcxState = CType(resources.GetObject("grdAbfolge.OcxState"), System.Windows.Forms.AxHost.State)
        Me.grdAbfolge.Size = New System.Drawing.Size(686, 201)
        Me.grdAbfolge.TabIndex = 0
        '
        'lblGruen
        '
        Me.lblGruen.BackColor = System.Drawing.Color.Red
        Me.lblGruen.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblGruen.ForeColor = System.Drawing.Color.Black
        Me.lblGruen.Location = New System.Drawing.Point(700, 72)
        Me.lblGruen.Name = "lblGruen"
        Me.lblGruen.Size = New System.Drawing.Size(25, 25)
        Me.lblGruen.TabIndex = 10
        Me.lblGruen.Text = "shGruen"
        '
        'lblGelb
        '
        Me.lblGelb.BackColor = System.Drawing.Color.Red
        Me.lblGelb.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblGelb.ForeColor = System.Drawing.Color.Black
        Me.lblGelb.Location = New System.Drawing.Point(700, 40)
        Me.lblGelb.Name = "lblGelb"
        Me.lblGelb.Size = New System.Drawing.Size(25, 25)
        Me.lblGelb.TabIndex = 11
        Me.lblGelb.Text = "shGelb"
        '
        'lblRot
        '
        Me.lblRot.BackColor = System.Drawing.Color.Red
        Me.lblRot.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblRot.ForeColor = System.Drawing.Color.Black
        Me.lblRot.Location = New System.Drawing.Point(700, 8)
        Me.lblRot.Name = "lblRot"
        Me.lblRot.Size = New System.Drawing.Size(25, 25)
        Me.lblRot.TabIndex = 12
        Me.lblRot.Text = "shRot"
        '
        'cmdListeDrucken
        '
        Me.cmdListeDrucken.BackColor = System.Drawing.SystemColors.Control
        Me.cmdListeDrucken.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdListeDrucken.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdListeDrucken.Location = New System.Drawing.Point(488, 9)
        Me.cmdListeDrucken.Name = "cmdListeDrucken"
        Me.cmdListeDrucken.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdListeDrucken.Size = New System.Drawing.Size(100, 25)
        Me.cmdListeDrucken.TabIndex = 32
        Me.cmdListeDrucken.Text = "Liste &drucken"
        Me.cmdListeDrucken.UseVisualStyleBackColor = False
        '
        'frmTurnierabfolge
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(736, 280)
        Me.Controls.Add(Me.cmdListeDrucken)
        Me.Controls.Add(Me.cmdDefault)
        Me.Controls.Add(Me.cmdStopNaechsteRunde)
        Me.Controls.Add(Me.cmdStopSofort)
        Me.Controls.Add(Me.cmdWertung)
        Me.Controls.Add(Me.txtStatusAutoFenster)
        Me.Controls.Add(Me.txtParam)
        Me.Controls.Add(Me.stbMeldung)
        Me.Controls.Add(Me.cmdAbbrechen)
        Me.Controls.Add(Me.cmdAlleAnzeigen)
        Me.Controls.Add(Me.grdAbfolge)
        Me.Controls.Add(Me.lblGruen)
        Me.Controls.Add(Me.lblGelb)
        Me.Controls.Add(Me.lblRot)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Location = New System.Drawing.Point(4, 23)
        Me.Name = "frmTurnierabfolge"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ShowInTaskbar = False
        Me.Text = "Turnierabfolge"
        CType(Me.stbMeldung, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdAbfolge, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Public WithEvents cmdListeDrucken As System.Windows.Forms.Button
End Class
