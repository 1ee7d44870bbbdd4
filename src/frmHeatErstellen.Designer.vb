<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class frmHeatErstellen
#Region "Windows Form Designer generated code "
	<System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
		MyBase.New()
		'This call is required by the Windows Form Designer.
		InitializeComponent()
	End Sub
	'Form overrides dispose to clean up the component list.
	<System.Diagnostics.DebuggerNonUserCode()> Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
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
    Public WithEvents txtAnzAusdrucke As System.Windows.Forms.TextBox
    Public WithEvents txtDoppeltTanzen As System.Windows.Forms.TextBox
    Public WithEvents cmdDrucken As System.Windows.Forms.Button
    Public WithEvents cmdAbbrechen As System.Windows.Forms.Button
    Public WithEvents cmdEinteilen As System.Windows.Forms.Button
    Public WithEvents txtMuster As System.Windows.Forms.TextBox
    Public WithEvents txtRunde As System.Windows.Forms.TextBox
    Public WithEvents txtZeile As System.Windows.Forms.TextBox
    Public WithEvents txtNr As System.Windows.Forms.TextBox
    Public WithEvents Label4 As System.Windows.Forms.Label
    Public WithEvents Label3 As System.Windows.Forms.Label
    Public WithEvents Label2 As System.Windows.Forms.Label
    Public WithEvents Label1 As System.Windows.Forms.Label
    'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmHeatErstellen))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.txtAnzAusdrucke = New System.Windows.Forms.TextBox()
        Me.txtDoppeltTanzen = New System.Windows.Forms.TextBox()
        Me.cmdDrucken = New System.Windows.Forms.Button()
        Me.cmdAbbrechen = New System.Windows.Forms.Button()
        Me.cmdEinteilen = New System.Windows.Forms.Button()
        Me.txtMuster = New System.Windows.Forms.TextBox()
        Me.txtRunde = New System.Windows.Forms.TextBox()
        Me.txtZeile = New System.Windows.Forms.TextBox()
        Me.txtNr = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.cmdReihenfolgeHeateinteilung = New System.Windows.Forms.Button()
        Me.txtTanzVon = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.txtTanzBis = New System.Windows.Forms.TextBox()
        Me.stbMeldung = New AxComctlLib.AxStatusBar()
        Me.chkHeatsProPaarDrucken = New System.Windows.Forms.CheckBox()
        Me.cmdPDADateienErzeugen = New System.Windows.Forms.Button()
        CType(Me.stbMeldung, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'txtAnzAusdrucke
        '
        Me.txtAnzAusdrucke.AcceptsReturn = True
        Me.txtAnzAusdrucke.BackColor = System.Drawing.SystemColors.Window
        Me.txtAnzAusdrucke.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtAnzAusdrucke.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtAnzAusdrucke.Location = New System.Drawing.Point(152, 120)
        Me.txtAnzAusdrucke.MaxLength = 0
        Me.txtAnzAusdrucke.Name = "txtAnzAusdrucke"
        Me.txtAnzAusdrucke.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtAnzAusdrucke.Size = New System.Drawing.Size(33, 20)
        Me.txtAnzAusdrucke.TabIndex = 12
        Me.ToolTip1.SetToolTip(Me.txtAnzAusdrucke, "Anz. Paare, die maximal im Semifinale pro Tanz doppelt tanzen müssen")
        '
        'txtDoppeltTanzen
        '
        Me.txtDoppeltTanzen.AcceptsReturn = True
        Me.txtDoppeltTanzen.BackColor = System.Drawing.SystemColors.Window
        Me.txtDoppeltTanzen.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtDoppeltTanzen.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtDoppeltTanzen.Location = New System.Drawing.Point(152, 88)
        Me.txtDoppeltTanzen.MaxLength = 0
        Me.txtDoppeltTanzen.Name = "txtDoppeltTanzen"
        Me.txtDoppeltTanzen.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtDoppeltTanzen.Size = New System.Drawing.Size(33, 20)
        Me.txtDoppeltTanzen.TabIndex = 6
        Me.ToolTip1.SetToolTip(Me.txtDoppeltTanzen, "Anz. Paare, die maximal im Semifinale pro Tanz doppelt tanzen müssen")
        '
        'cmdDrucken
        '
        Me.cmdDrucken.BackColor = System.Drawing.SystemColors.Control
        Me.cmdDrucken.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdDrucken.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdDrucken.Location = New System.Drawing.Point(24, 244)
        Me.cmdDrucken.Name = "cmdDrucken"
        Me.cmdDrucken.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdDrucken.Size = New System.Drawing.Size(105, 25)
        Me.cmdDrucken.TabIndex = 9
        Me.cmdDrucken.Text = "&Drucken"
        Me.cmdDrucken.UseVisualStyleBackColor = False
        '
        'cmdAbbrechen
        '
        Me.cmdAbbrechen.BackColor = System.Drawing.SystemColors.Control
        Me.cmdAbbrechen.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdAbbrechen.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdAbbrechen.Location = New System.Drawing.Point(160, 212)
        Me.cmdAbbrechen.Name = "cmdAbbrechen"
        Me.cmdAbbrechen.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdAbbrechen.Size = New System.Drawing.Size(105, 25)
        Me.cmdAbbrechen.TabIndex = 8
        Me.cmdAbbrechen.Text = "&Abbrechen"
        Me.cmdAbbrechen.UseVisualStyleBackColor = False
        '
        'cmdEinteilen
        '
        Me.cmdEinteilen.BackColor = System.Drawing.SystemColors.Control
        Me.cmdEinteilen.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdEinteilen.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdEinteilen.Location = New System.Drawing.Point(24, 212)
        Me.cmdEinteilen.Name = "cmdEinteilen"
        Me.cmdEinteilen.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdEinteilen.Size = New System.Drawing.Size(105, 25)
        Me.cmdEinteilen.TabIndex = 7
        Me.cmdEinteilen.Text = "&Einteilen"
        Me.cmdEinteilen.UseVisualStyleBackColor = False
        '
        'txtMuster
        '
        Me.txtMuster.AcceptsReturn = True
        Me.txtMuster.BackColor = System.Drawing.SystemColors.Window
        Me.txtMuster.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtMuster.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtMuster.Location = New System.Drawing.Point(152, 56)
        Me.txtMuster.MaxLength = 0
        Me.txtMuster.Name = "txtMuster"
        Me.txtMuster.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtMuster.Size = New System.Drawing.Size(33, 20)
        Me.txtMuster.TabIndex = 5
        '
        'txtRunde
        '
        Me.txtRunde.AcceptsReturn = True
        Me.txtRunde.BackColor = System.Drawing.SystemColors.Window
        Me.txtRunde.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtRunde.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtRunde.Location = New System.Drawing.Point(232, 24)
        Me.txtRunde.MaxLength = 0
        Me.txtRunde.Name = "txtRunde"
        Me.txtRunde.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtRunde.Size = New System.Drawing.Size(33, 20)
        Me.txtRunde.TabIndex = 3
        '
        'txtZeile
        '
        Me.txtZeile.AcceptsReturn = True
        Me.txtZeile.BackColor = System.Drawing.SystemColors.Window
        Me.txtZeile.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtZeile.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtZeile.Location = New System.Drawing.Point(192, 24)
        Me.txtZeile.MaxLength = 0
        Me.txtZeile.Name = "txtZeile"
        Me.txtZeile.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtZeile.Size = New System.Drawing.Size(33, 20)
        Me.txtZeile.TabIndex = 2
        '
        'txtNr
        '
        Me.txtNr.AcceptsReturn = True
        Me.txtNr.BackColor = System.Drawing.SystemColors.Window
        Me.txtNr.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtNr.Enabled = False
        Me.txtNr.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtNr.Location = New System.Drawing.Point(152, 24)
        Me.txtNr.MaxLength = 0
        Me.txtNr.Name = "txtNr"
        Me.txtNr.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtNr.Size = New System.Drawing.Size(33, 20)
        Me.txtNr.TabIndex = 1
        '
        'Label4
        '
        Me.Label4.BackColor = System.Drawing.SystemColors.Control
        Me.Label4.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label4.Location = New System.Drawing.Point(24, 120)
        Me.Label4.Name = "Label4"
        Me.Label4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label4.Size = New System.Drawing.Size(121, 17)
        Me.Label4.TabIndex = 13
        Me.Label4.Text = "Anz. Ausdrucke"
        '
        'Label3
        '
        Me.Label3.BackColor = System.Drawing.SystemColors.Control
        Me.Label3.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label3.Location = New System.Drawing.Point(24, 88)
        Me.Label3.Name = "Label3"
        Me.Label3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label3.Size = New System.Drawing.Size(121, 17)
        Me.Label3.TabIndex = 10
        Me.Label3.Text = "Anz. doppelt tanzen"
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.SystemColors.Control
        Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label2.Location = New System.Drawing.Point(24, 56)
        Me.Label2.Name = "Label2"
        Me.Label2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label2.Size = New System.Drawing.Size(113, 17)
        Me.Label2.TabIndex = 4
        Me.Label2.Text = "Muster"
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.SystemColors.Control
        Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1.Location = New System.Drawing.Point(24, 24)
        Me.Label1.Name = "Label1"
        Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label1.Size = New System.Drawing.Size(121, 17)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Nr. / Zeile / Runde:"
        '
        'cmdReihenfolgeHeateinteilung
        '
        Me.cmdReihenfolgeHeateinteilung.BackColor = System.Drawing.SystemColors.Control
        Me.cmdReihenfolgeHeateinteilung.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdReihenfolgeHeateinteilung.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdReihenfolgeHeateinteilung.Location = New System.Drawing.Point(160, 244)
        Me.cmdReihenfolgeHeateinteilung.Name = "cmdReihenfolgeHeateinteilung"
        Me.cmdReihenfolgeHeateinteilung.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdReihenfolgeHeateinteilung.Size = New System.Drawing.Size(105, 25)
        Me.cmdReihenfolgeHeateinteilung.TabIndex = 14
        Me.cmdReihenfolgeHeateinteilung.Text = "RF -> Heateint."
        Me.cmdReihenfolgeHeateinteilung.UseVisualStyleBackColor = False
        '
        'txtTanzVon
        '
        Me.txtTanzVon.AcceptsReturn = True
        Me.txtTanzVon.BackColor = System.Drawing.SystemColors.Window
        Me.txtTanzVon.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtTanzVon.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtTanzVon.Location = New System.Drawing.Point(152, 146)
        Me.txtTanzVon.MaxLength = 0
        Me.txtTanzVon.Name = "txtTanzVon"
        Me.txtTanzVon.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtTanzVon.Size = New System.Drawing.Size(33, 20)
        Me.txtTanzVon.TabIndex = 15
        Me.txtTanzVon.Text = " "
        '
        'Label5
        '
        Me.Label5.BackColor = System.Drawing.SystemColors.Control
        Me.Label5.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label5.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label5.Location = New System.Drawing.Point(24, 146)
        Me.Label5.Name = "Label5"
        Me.Label5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label5.Size = New System.Drawing.Size(75, 17)
        Me.Label5.TabIndex = 16
        Me.Label5.Text = "von Tanz ... bei Kombi-Turnieren"
        '
        'Label6
        '
        Me.Label6.BackColor = System.Drawing.SystemColors.Control
        Me.Label6.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label6.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label6.Location = New System.Drawing.Point(24, 166)
        Me.Label6.Name = "Label6"
        Me.Label6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label6.Size = New System.Drawing.Size(75, 17)
        Me.Label6.TabIndex = 18
        Me.Label6.Text = "bis Tanz ... bei Kombi-Turnieren"
        '
        'txtTanzBis
        '
        Me.txtTanzBis.AcceptsReturn = True
        Me.txtTanzBis.BackColor = System.Drawing.SystemColors.Window
        Me.txtTanzBis.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtTanzBis.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtTanzBis.Location = New System.Drawing.Point(152, 163)
        Me.txtTanzBis.MaxLength = 0
        Me.txtTanzBis.Name = "txtTanzBis"
        Me.txtTanzBis.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtTanzBis.Size = New System.Drawing.Size(33, 20)
        Me.txtTanzBis.TabIndex = 17
        Me.txtTanzBis.Text = " "
        '
        'stbMeldung
        '
        Me.stbMeldung.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.stbMeldung.Location = New System.Drawing.Point(0, 315)
        Me.stbMeldung.Name = "stbMeldung"
        Me.stbMeldung.OcxState = CType(resources.GetObject("stbMeldung.OcxState"), System.Windows.Forms.AxHost.State)
        Me.stbMeldung.Size = New System.Drawing.Size(290, 20)
        Me.stbMeldung.TabIndex = 19
        '
        'chkHeatsProPaarDrucken
        '
        Me.chkHeatsProPaarDrucken.AutoSize = True
        Me.chkHeatsProPaarDrucken.Checked = True
        Me.chkHeatsProPaarDrucken.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkHeatsProPaarDrucken.Location = New System.Drawing.Point(24, 189)
        Me.chkHeatsProPaarDrucken.Name = "chkHeatsProPaarDrucken"
        Me.chkHeatsProPaarDrucken.Size = New System.Drawing.Size(139, 17)
        Me.chkHeatsProPaarDrucken.TabIndex = 20
        Me.chkHeatsProPaarDrucken.Text = "Heats pro Paar drucken"
        Me.chkHeatsProPaarDrucken.UseVisualStyleBackColor = True
        '
        'cmdPDADateienErzeugen
        '
        Me.cmdPDADateienErzeugen.Location = New System.Drawing.Point(160, 276)
        Me.cmdPDADateienErzeugen.Name = "cmdPDADateienErzeugen"
        Me.cmdPDADateienErzeugen.Size = New System.Drawing.Size(105, 23)
        Me.cmdPDADateienErzeugen.TabIndex = 21
        Me.cmdPDADateienErzeugen.Text = "PDA-Dateien erzeugen"
        Me.cmdPDADateienErzeugen.UseVisualStyleBackColor = True
        '
        'frmHeatErstellen
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(290, 335)
        Me.Controls.Add(Me.cmdPDADateienErzeugen)
        Me.Controls.Add(Me.chkHeatsProPaarDrucken)
        Me.Controls.Add(Me.stbMeldung)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.txtTanzBis)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.txtTanzVon)
        Me.Controls.Add(Me.cmdReihenfolgeHeateinteilung)
        Me.Controls.Add(Me.txtAnzAusdrucke)
        Me.Controls.Add(Me.txtDoppeltTanzen)
        Me.Controls.Add(Me.cmdDrucken)
        Me.Controls.Add(Me.cmdAbbrechen)
        Me.Controls.Add(Me.cmdEinteilen)
        Me.Controls.Add(Me.txtMuster)
        Me.Controls.Add(Me.txtRunde)
        Me.Controls.Add(Me.txtZeile)
        Me.Controls.Add(Me.txtNr)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Location = New System.Drawing.Point(123, 192)
        Me.Name = "frmHeatErstellen"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Rundeneinteilung"
        CType(Me.stbMeldung, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Public WithEvents cmdReihenfolgeHeateinteilung As System.Windows.Forms.Button
    Public WithEvents txtTanzVon As System.Windows.Forms.TextBox
    Public WithEvents Label5 As System.Windows.Forms.Label
    Public WithEvents Label6 As System.Windows.Forms.Label
    Public WithEvents txtTanzBis As System.Windows.Forms.TextBox
    Public WithEvents stbMeldung As AxComctlLib.AxStatusBar
    Friend WithEvents chkHeatsProPaarDrucken As System.Windows.Forms.CheckBox
    Friend WithEvents cmdPDADateienErzeugen As System.Windows.Forms.Button
#End Region
End Class
