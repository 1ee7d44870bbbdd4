<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class frmCheckIn
#Region "Windows Form-Designer generated code "
	<System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
		MyBase.New()
		IsInitializing = True
		'This call is required by the Windows Form Designer.
		InitializeComponent()
		IsInitializing = False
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
	Public WithEvents cmdAbbrechen As System.Windows.Forms.Button
	Public WithEvents cmdTeilnehmerStreichen As System.Windows.Forms.Button
	Public WithEvents grdPaare As AxMSFlexGridLib.AxMSFlexGrid
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmCheckIn))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.cmdAbbrechen = New System.Windows.Forms.Button
        Me.cmdTeilnehmerStreichen = New System.Windows.Forms.Button
        Me.grdPaare = New AxMSFlexGridLib.AxMSFlexGrid
        Me.txtSuche = New System.Windows.Forms.TextBox
        Me.cmdNachnennung = New System.Windows.Forms.Button
        Me.cmdSuchen = New System.Windows.Forms.Button
        Me.cmdAlleEinchecken = New System.Windows.Forms.Button
        Me.cmdAlleEntschuldigen = New System.Windows.Forms.Button
        Me.lblEingecheckt = New System.Windows.Forms.Label
        Me.lblEntschuldigt = New System.Windows.Forms.Label
        Me.lblGesamt = New System.Windows.Forms.Label
        Me.cmdSternchenSetzen = New System.Windows.Forms.Button
        Me.txtAnzPaareGesetzt = New System.Windows.Forms.TextBox
        Me.txtPaareSetzenInRunde = New System.Windows.Forms.TextBox
        CType(Me.grdPaare, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'cmdAbbrechen
        '
        Me.cmdAbbrechen.BackColor = System.Drawing.SystemColors.Control
        Me.cmdAbbrechen.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdAbbrechen.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdAbbrechen.Location = New System.Drawing.Point(468, 8)
        Me.cmdAbbrechen.Name = "cmdAbbrechen"
        Me.cmdAbbrechen.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdAbbrechen.Size = New System.Drawing.Size(145, 25)
        Me.cmdAbbrechen.TabIndex = 2
        Me.cmdAbbrechen.Text = "&beenden"
        Me.cmdAbbrechen.UseVisualStyleBackColor = False
        '
        'cmdTeilnehmerStreichen
        '
        Me.cmdTeilnehmerStreichen.BackColor = System.Drawing.SystemColors.Control
        Me.cmdTeilnehmerStreichen.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdTeilnehmerStreichen.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdTeilnehmerStreichen.Location = New System.Drawing.Point(8, 8)
        Me.cmdTeilnehmerStreichen.Name = "cmdTeilnehmerStreichen"
        Me.cmdTeilnehmerStreichen.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdTeilnehmerStreichen.Size = New System.Drawing.Size(148, 23)
        Me.cmdTeilnehmerStreichen.TabIndex = 1
        Me.cmdTeilnehmerStreichen.Text = "Tln. lt. Check In &streichen"
        Me.cmdTeilnehmerStreichen.UseVisualStyleBackColor = False
        '
        'grdPaare
        '
        Me.grdPaare.Location = New System.Drawing.Point(8, 76)
        Me.grdPaare.Name = "grdPaare"
        Me.grdPaare.OcxState = CType(resources.GetObject("grdPaare.OcxState"), System.Windows.Forms.AxHost.State)
        Me.grdPaare.Size = New System.Drawing.Size(716, 201)
        Me.grdPaare.TabIndex = 0
        '
        'txtSuche
        '
        Me.txtSuche.Location = New System.Drawing.Point(162, 11)
        Me.txtSuche.Name = "txtSuche"
        Me.txtSuche.Size = New System.Drawing.Size(170, 20)
        Me.txtSuche.TabIndex = 3
        '
        'cmdNachnennung
        '
        Me.cmdNachnennung.Location = New System.Drawing.Point(340, 8)
        Me.cmdNachnennung.Name = "cmdNachnennung"
        Me.cmdNachnennung.Size = New System.Drawing.Size(117, 25)
        Me.cmdNachnennung.TabIndex = 4
        Me.cmdNachnennung.Text = "Nachnennung"
        Me.cmdNachnennung.UseVisualStyleBackColor = True
        '
        'cmdSuchen
        '
        Me.cmdSuchen.BackColor = System.Drawing.SystemColors.Control
        Me.cmdSuchen.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdSuchen.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdSuchen.Location = New System.Drawing.Point(619, 8)
        Me.cmdSuchen.Name = "cmdSuchen"
        Me.cmdSuchen.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdSuchen.Size = New System.Drawing.Size(105, 25)
        Me.cmdSuchen.TabIndex = 5
        Me.cmdSuchen.Text = "&suchen"
        Me.cmdSuchen.UseVisualStyleBackColor = False
        '
        'cmdAlleEinchecken
        '
        Me.cmdAlleEinchecken.Location = New System.Drawing.Point(12, 43)
        Me.cmdAlleEinchecken.Name = "cmdAlleEinchecken"
        Me.cmdAlleEinchecken.Size = New System.Drawing.Size(110, 27)
        Me.cmdAlleEinchecken.TabIndex = 6
        Me.cmdAlleEinchecken.Text = "alle Einchecken"
        Me.cmdAlleEinchecken.UseVisualStyleBackColor = True
        '
        'cmdAlleEntschuldigen
        '
        Me.cmdAlleEntschuldigen.Location = New System.Drawing.Point(257, 43)
        Me.cmdAlleEntschuldigen.Name = "cmdAlleEntschuldigen"
        Me.cmdAlleEntschuldigen.Size = New System.Drawing.Size(113, 27)
        Me.cmdAlleEntschuldigen.TabIndex = 7
        Me.cmdAlleEntschuldigen.Text = "alle Entschuldigen"
        Me.cmdAlleEntschuldigen.UseVisualStyleBackColor = True
        '
        'lblEingecheckt
        '
        Me.lblEingecheckt.AutoSize = True
        Me.lblEingecheckt.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblEingecheckt.Location = New System.Drawing.Point(133, 46)
        Me.lblEingecheckt.Name = "lblEingecheckt"
        Me.lblEingecheckt.Size = New System.Drawing.Size(21, 20)
        Me.lblEingecheckt.TabIndex = 8
        Me.lblEingecheckt.Text = "..."
        '
        'lblEntschuldigt
        '
        Me.lblEntschuldigt.AutoSize = True
        Me.lblEntschuldigt.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblEntschuldigt.Location = New System.Drawing.Point(384, 47)
        Me.lblEntschuldigt.Name = "lblEntschuldigt"
        Me.lblEntschuldigt.Size = New System.Drawing.Size(21, 20)
        Me.lblEntschuldigt.TabIndex = 9
        Me.lblEntschuldigt.Text = "..."
        '
        'lblGesamt
        '
        Me.lblGesamt.AutoSize = True
        Me.lblGesamt.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblGesamt.Location = New System.Drawing.Point(489, 47)
        Me.lblGesamt.Name = "lblGesamt"
        Me.lblGesamt.Size = New System.Drawing.Size(21, 20)
        Me.lblGesamt.TabIndex = 10
        Me.lblGesamt.Text = "..."
        '
        'cmdSternchenSetzen
        '
        Me.cmdSternchenSetzen.Location = New System.Drawing.Point(633, 39)
        Me.cmdSternchenSetzen.Name = "cmdSternchenSetzen"
        Me.cmdSternchenSetzen.Size = New System.Drawing.Size(113, 27)
        Me.cmdSternchenSetzen.TabIndex = 11
        Me.cmdSternchenSetzen.Text = "Sternchen setzen"
        Me.cmdSternchenSetzen.UseVisualStyleBackColor = True
        '
        'txtAnzPaareGesetzt
        '
        Me.txtAnzPaareGesetzt.Location = New System.Drawing.Point(752, 43)
        Me.txtAnzPaareGesetzt.Name = "txtAnzPaareGesetzt"
        Me.txtAnzPaareGesetzt.Size = New System.Drawing.Size(28, 20)
        Me.txtAnzPaareGesetzt.TabIndex = 12
        Me.ToolTip1.SetToolTip(Me.txtAnzPaareGesetzt, "Anz. Paare, die gesetzt werden")
        '
        'txtPaareSetzenInRunde
        '
        Me.txtPaareSetzenInRunde.Location = New System.Drawing.Point(786, 43)
        Me.txtPaareSetzenInRunde.Name = "txtPaareSetzenInRunde"
        Me.txtPaareSetzenInRunde.Size = New System.Drawing.Size(28, 20)
        Me.txtPaareSetzenInRunde.TabIndex = 13
        Me.ToolTip1.SetToolTip(Me.txtPaareSetzenInRunde, "Runde, in die die Paare gesetzt werden")
        '
        'frmCheckIn
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(822, 291)
        Me.Controls.Add(Me.txtPaareSetzenInRunde)
        Me.Controls.Add(Me.txtAnzPaareGesetzt)
        Me.Controls.Add(Me.cmdSternchenSetzen)
        Me.Controls.Add(Me.lblGesamt)
        Me.Controls.Add(Me.lblEntschuldigt)
        Me.Controls.Add(Me.lblEingecheckt)
        Me.Controls.Add(Me.cmdAlleEntschuldigen)
        Me.Controls.Add(Me.cmdAlleEinchecken)
        Me.Controls.Add(Me.cmdSuchen)
        Me.Controls.Add(Me.cmdNachnennung)
        Me.Controls.Add(Me.txtSuche)
        Me.Controls.Add(Me.cmdAbbrechen)
        Me.Controls.Add(Me.cmdTeilnehmerStreichen)
        Me.Controls.Add(Me.grdPaare)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.KeyPreview = True
        Me.Location = New System.Drawing.Point(4, 16)
        Me.Name = "frmCheckIn"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "--- Klasse ---"
        CType(Me.grdPaare, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents txtSuche As System.Windows.Forms.TextBox
    Friend WithEvents cmdNachnennung As System.Windows.Forms.Button
    Public WithEvents cmdSuchen As System.Windows.Forms.Button
    Friend WithEvents cmdAlleEinchecken As System.Windows.Forms.Button
    Friend WithEvents cmdAlleEntschuldigen As System.Windows.Forms.Button
    Friend WithEvents lblEingecheckt As System.Windows.Forms.Label
    Friend WithEvents lblEntschuldigt As System.Windows.Forms.Label
    Friend WithEvents lblGesamt As System.Windows.Forms.Label
    Friend WithEvents cmdSternchenSetzen As System.Windows.Forms.Button
    Friend WithEvents txtAnzPaareGesetzt As System.Windows.Forms.TextBox
    Friend WithEvents txtPaareSetzenInRunde As System.Windows.Forms.TextBox
#End Region 
End Class
