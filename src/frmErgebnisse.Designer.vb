<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class frmErgebnisse
#Region "Windows Form Designer generated code "
	<System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
		MyBase.New()
		'This call is required by the Windows Form Designer.
		InitializeComponent()
		AddHandler cmdSpeichern.Click, AddressOf cmdSpeichern_Click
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
	Public WithEvents cmdLast As System.Windows.Forms.Button
	Public WithEvents cmdFirst As System.Windows.Forms.Button
	Public WithEvents cboKlasse As System.Windows.Forms.ComboBox
	Public WithEvents cboLand As System.Windows.Forms.ComboBox
	Public WithEvents cboKlub As System.Windows.Forms.ComboBox
	Public WithEvents cboDame As System.Windows.Forms.ComboBox
	Public WithEvents cboHerr As System.Windows.Forms.ComboBox
	Public WithEvents cboTurnier As System.Windows.Forms.ComboBox
	Public WithEvents txtPlatz As System.Windows.Forms.TextBox
	Public WithEvents cmdPrev As System.Windows.Forms.Button
	Public WithEvents cmdNext As System.Windows.Forms.Button
	Public WithEvents txtNr As System.Windows.Forms.TextBox
	Public WithEvents cmdNeu As System.Windows.Forms.Button
	Public WithEvents cmdListeDrucken As System.Windows.Forms.Button
	Public WithEvents cmdAbbrechen As System.Windows.Forms.Button
	Public WithEvents cmdLoeschen As System.Windows.Forms.Button
	Public WithEvents cmdSpeichern As System.Windows.Forms.Button
	Public WithEvents txtGesPaare As System.Windows.Forms.TextBox
	Public WithEvents txtPunkte As System.Windows.Forms.TextBox
	Public WithEvents Label6 As System.Windows.Forms.Label
	Public WithEvents Label5 As System.Windows.Forms.Label
	Public WithEvents Label4 As System.Windows.Forms.Label
	Public WithEvents Label3 As System.Windows.Forms.Label
	Public WithEvents txtMeldung01 As System.Windows.Forms.Label
	Public WithEvents Label2 As System.Windows.Forms.Label
	Public WithEvents Label1 As System.Windows.Forms.Label
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmErgebnisse))
Me.components = New System.ComponentModel.Container()
Me.ToolTip1 = New System.Windows.Forms.ToolTip(components)
Me.cmdLast = New System.Windows.Forms.Button
Me.cmdFirst = New System.Windows.Forms.Button
Me.cboKlasse = New System.Windows.Forms.ComboBox
Me.cboLand = New System.Windows.Forms.ComboBox
Me.cboKlub = New System.Windows.Forms.ComboBox
Me.cboDame = New System.Windows.Forms.ComboBox
Me.cboHerr = New System.Windows.Forms.ComboBox
Me.cboTurnier = New System.Windows.Forms.ComboBox
Me.txtPlatz = New System.Windows.Forms.TextBox
Me.cmdPrev = New System.Windows.Forms.Button
Me.cmdNext = New System.Windows.Forms.Button
Me.txtNr = New System.Windows.Forms.TextBox
Me.cmdNeu = New System.Windows.Forms.Button
Me.cmdListeDrucken = New System.Windows.Forms.Button
Me.cmdAbbrechen = New System.Windows.Forms.Button
Me.cmdLoeschen = New System.Windows.Forms.Button
Me.cmdSpeichern = New System.Windows.Forms.Button
Me.txtGesPaare = New System.Windows.Forms.TextBox
Me.txtPunkte = New System.Windows.Forms.TextBox
Me.Label6 = New System.Windows.Forms.Label
Me.Label5 = New System.Windows.Forms.Label
Me.Label4 = New System.Windows.Forms.Label
Me.Label3 = New System.Windows.Forms.Label
Me.txtMeldung01 = New System.Windows.Forms.Label
Me.Label2 = New System.Windows.Forms.Label
Me.Label1 = New System.Windows.Forms.Label
Me.SuspendLayout()
Me.ToolTip1.Active = True
Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
Me.Text = "Ergebnisse"
Me.ClientSize = New System.Drawing.Size(427, 308)
Me.Location = New System.Drawing.Point(8, 84)
Me.Font = New System.Drawing.Font("Arial", 7.5!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
Me.ForeColor = System.Drawing.SystemColors.WindowText
Me.ShowInTaskbar = False
Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
Me.BackColor = System.Drawing.SystemColors.Control
Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Sizable
Me.ControlBox = True
Me.Enabled = True
Me.KeyPreview = False
Me.MaximizeBox = True
Me.MinimizeBox = True
Me.Cursor = System.Windows.Forms.Cursors.Default
Me.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.HelpButton = False
Me.WindowState = System.Windows.Forms.FormWindowState.Normal
Me.Name = "frmErgebnisse"
Me.cmdLast.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
Me.cmdLast.Text = ">&>"
Me.cmdLast.Size = New System.Drawing.Size(25, 25)
Me.cmdLast.Location = New System.Drawing.Point(368, 248)
Me.cmdLast.TabIndex = 25
Me.cmdLast.BackColor = System.Drawing.SystemColors.Control
Me.cmdLast.CausesValidation = True
Me.cmdLast.Enabled = True
Me.cmdLast.ForeColor = System.Drawing.SystemColors.ControlText
Me.cmdLast.Cursor = System.Windows.Forms.Cursors.Default
Me.cmdLast.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.cmdLast.TabStop = True
Me.cmdLast.Name = "cmdLast"
Me.cmdFirst.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
Me.cmdFirst.Text = "&<<"
Me.cmdFirst.Size = New System.Drawing.Size(25, 25)
Me.cmdFirst.Location = New System.Drawing.Point(152, 248)
Me.cmdFirst.TabIndex = 24
Me.cmdFirst.BackColor = System.Drawing.SystemColors.Control
Me.cmdFirst.CausesValidation = True
Me.cmdFirst.Enabled = True
Me.cmdFirst.ForeColor = System.Drawing.SystemColors.ControlText
Me.cmdFirst.Cursor = System.Windows.Forms.Cursors.Default
Me.cmdFirst.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.cmdFirst.TabStop = True
Me.cmdFirst.Name = "cmdFirst"
Me.cboKlasse.Size = New System.Drawing.Size(265, 21)
Me.cboKlasse.Location = New System.Drawing.Point(152, 40)
Me.cboKlasse.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
Me.cboKlasse.TabIndex = 3
Me.cboKlasse.BackColor = System.Drawing.SystemColors.Window
Me.cboKlasse.CausesValidation = True
Me.cboKlasse.Enabled = True
Me.cboKlasse.ForeColor = System.Drawing.SystemColors.WindowText
Me.cboKlasse.IntegralHeight = True
Me.cboKlasse.Cursor = System.Windows.Forms.Cursors.Default
Me.cboKlasse.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.cboKlasse.Sorted = False
Me.cboKlasse.TabStop = True
Me.cboKlasse.Visible = True
Me.cboKlasse.Name = "cboKlasse"
Me.cboLand.Size = New System.Drawing.Size(265, 21)
Me.cboLand.Location = New System.Drawing.Point(152, 136)
Me.cboLand.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
Me.cboLand.TabIndex = 10
Me.cboLand.BackColor = System.Drawing.SystemColors.Window
Me.cboLand.CausesValidation = True
Me.cboLand.Enabled = True
Me.cboLand.ForeColor = System.Drawing.SystemColors.WindowText
Me.cboLand.IntegralHeight = True
Me.cboLand.Cursor = System.Windows.Forms.Cursors.Default
Me.cboLand.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.cboLand.Sorted = False
Me.cboLand.TabStop = True
Me.cboLand.Visible = True
Me.cboLand.Name = "cboLand"
Me.cboKlub.Size = New System.Drawing.Size(265, 21)
Me.cboKlub.Location = New System.Drawing.Point(152, 112)
Me.cboKlub.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
Me.cboKlub.TabIndex = 8
Me.cboKlub.BackColor = System.Drawing.SystemColors.Window
Me.cboKlub.CausesValidation = True
Me.cboKlub.Enabled = True
Me.cboKlub.ForeColor = System.Drawing.SystemColors.WindowText
Me.cboKlub.IntegralHeight = True
Me.cboKlub.Cursor = System.Windows.Forms.Cursors.Default
Me.cboKlub.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.cboKlub.Sorted = False
Me.cboKlub.TabStop = True
Me.cboKlub.Visible = True
Me.cboKlub.Name = "cboKlub"
Me.cboDame.Size = New System.Drawing.Size(265, 21)
Me.cboDame.Location = New System.Drawing.Point(152, 88)
Me.cboDame.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
Me.cboDame.TabIndex = 6
Me.cboDame.BackColor = System.Drawing.SystemColors.Window
Me.cboDame.CausesValidation = True
Me.cboDame.Enabled = True
Me.cboDame.ForeColor = System.Drawing.SystemColors.WindowText
Me.cboDame.IntegralHeight = True
Me.cboDame.Cursor = System.Windows.Forms.Cursors.Default
Me.cboDame.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.cboDame.Sorted = False
Me.cboDame.TabStop = True
Me.cboDame.Visible = True
Me.cboDame.Name = "cboDame"
Me.cboHerr.Size = New System.Drawing.Size(265, 21)
Me.cboHerr.Location = New System.Drawing.Point(152, 64)
Me.cboHerr.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
Me.cboHerr.TabIndex = 5
Me.cboHerr.BackColor = System.Drawing.SystemColors.Window
Me.cboHerr.CausesValidation = True
Me.cboHerr.Enabled = True
Me.cboHerr.ForeColor = System.Drawing.SystemColors.WindowText
Me.cboHerr.IntegralHeight = True
Me.cboHerr.Cursor = System.Windows.Forms.Cursors.Default
Me.cboHerr.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.cboHerr.Sorted = False
Me.cboHerr.TabStop = True
Me.cboHerr.Visible = True
Me.cboHerr.Name = "cboHerr"
Me.cboTurnier.Size = New System.Drawing.Size(265, 21)
Me.cboTurnier.Location = New System.Drawing.Point(152, 16)
Me.cboTurnier.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
Me.cboTurnier.TabIndex = 1
Me.cboTurnier.BackColor = System.Drawing.SystemColors.Window
Me.cboTurnier.CausesValidation = True
Me.cboTurnier.Enabled = True
Me.cboTurnier.ForeColor = System.Drawing.SystemColors.WindowText
Me.cboTurnier.IntegralHeight = True
Me.cboTurnier.Cursor = System.Windows.Forms.Cursors.Default
Me.cboTurnier.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.cboTurnier.Sorted = False
Me.cboTurnier.TabStop = True
Me.cboTurnier.Visible = True
Me.cboTurnier.Name = "cboTurnier"
Me.txtPlatz.AutoSize = False
Me.txtPlatz.Size = New System.Drawing.Size(57, 20)
Me.txtPlatz.Location = New System.Drawing.Point(152, 160)
Me.txtPlatz.TabIndex = 12
Me.txtPlatz.AcceptsReturn = True
Me.txtPlatz.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
Me.txtPlatz.BackColor = System.Drawing.SystemColors.Window
Me.txtPlatz.CausesValidation = True
Me.txtPlatz.Enabled = True
Me.txtPlatz.ForeColor = System.Drawing.SystemColors.WindowText
Me.txtPlatz.HideSelection = True
Me.txtPlatz.ReadOnly = False
Me.txtPlatz.Maxlength = 0
Me.txtPlatz.Cursor = System.Windows.Forms.Cursors.IBeam
Me.txtPlatz.MultiLine = False
Me.txtPlatz.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.txtPlatz.ScrollBars = System.Windows.Forms.ScrollBars.None
Me.txtPlatz.TabStop = True
Me.txtPlatz.Visible = True
Me.txtPlatz.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
Me.txtPlatz.Name = "txtPlatz"
Me.cmdPrev.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
Me.cmdPrev.Text = "&vorheriger Satz"
Me.cmdPrev.Size = New System.Drawing.Size(89, 25)
Me.cmdPrev.Location = New System.Drawing.Point(176, 248)
Me.cmdPrev.TabIndex = 20
Me.cmdPrev.BackColor = System.Drawing.SystemColors.Control
Me.cmdPrev.CausesValidation = True
Me.cmdPrev.Enabled = True
Me.cmdPrev.ForeColor = System.Drawing.SystemColors.ControlText
Me.cmdPrev.Cursor = System.Windows.Forms.Cursors.Default
Me.cmdPrev.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.cmdPrev.TabStop = True
Me.cmdPrev.Name = "cmdPrev"
Me.cmdNext.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
Me.cmdNext.Text = "&folgender Satz"
Me.cmdNext.Size = New System.Drawing.Size(89, 25)
Me.cmdNext.Location = New System.Drawing.Point(280, 248)
Me.cmdNext.TabIndex = 21
Me.cmdNext.BackColor = System.Drawing.SystemColors.Control
Me.cmdNext.CausesValidation = True
Me.cmdNext.Enabled = True
Me.cmdNext.ForeColor = System.Drawing.SystemColors.ControlText
Me.cmdNext.Cursor = System.Windows.Forms.Cursors.Default
Me.cmdNext.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.cmdNext.TabStop = True
Me.cmdNext.Name = "cmdNext"
Me.txtNr.AutoSize = False
Me.txtNr.Size = New System.Drawing.Size(41, 20)
Me.txtNr.Location = New System.Drawing.Point(368, 192)
Me.txtNr.TabIndex = 23
Me.txtNr.Visible = False
Me.txtNr.AcceptsReturn = True
Me.txtNr.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
Me.txtNr.BackColor = System.Drawing.SystemColors.Window
Me.txtNr.CausesValidation = True
Me.txtNr.Enabled = True
Me.txtNr.ForeColor = System.Drawing.SystemColors.WindowText
Me.txtNr.HideSelection = True
Me.txtNr.ReadOnly = False
Me.txtNr.Maxlength = 0
Me.txtNr.Cursor = System.Windows.Forms.Cursors.IBeam
Me.txtNr.MultiLine = False
Me.txtNr.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.txtNr.ScrollBars = System.Windows.Forms.ScrollBars.None
Me.txtNr.TabStop = True
Me.txtNr.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
Me.txtNr.Name = "txtNr"
Me.cmdNeu.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
Me.cmdNeu.Text = "&Neuer Satz"
Me.cmdNeu.Size = New System.Drawing.Size(113, 25)
Me.cmdNeu.Location = New System.Drawing.Point(24, 216)
Me.cmdNeu.TabIndex = 17
Me.cmdNeu.BackColor = System.Drawing.SystemColors.Control
Me.cmdNeu.CausesValidation = True
Me.cmdNeu.Enabled = True
Me.cmdNeu.ForeColor = System.Drawing.SystemColors.ControlText
Me.cmdNeu.Cursor = System.Windows.Forms.Cursors.Default
Me.cmdNeu.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.cmdNeu.TabStop = True
Me.cmdNeu.Name = "cmdNeu"
Me.cmdListeDrucken.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
Me.cmdListeDrucken.Text = "Liste &drucken"
Me.cmdListeDrucken.Size = New System.Drawing.Size(113, 25)
Me.cmdListeDrucken.Location = New System.Drawing.Point(152, 216)
Me.cmdListeDrucken.TabIndex = 18
Me.cmdListeDrucken.BackColor = System.Drawing.SystemColors.Control
Me.cmdListeDrucken.CausesValidation = True
Me.cmdListeDrucken.Enabled = True
Me.cmdListeDrucken.ForeColor = System.Drawing.SystemColors.ControlText
Me.cmdListeDrucken.Cursor = System.Windows.Forms.Cursors.Default
Me.cmdListeDrucken.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.cmdListeDrucken.TabStop = True
Me.cmdListeDrucken.Name = "cmdListeDrucken"
Me.cmdAbbrechen.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
Me.cmdAbbrechen.Text = "&Abbrechen"
Me.cmdAbbrechen.Size = New System.Drawing.Size(113, 25)
Me.cmdAbbrechen.Location = New System.Drawing.Point(280, 216)
Me.cmdAbbrechen.TabIndex = 19
Me.cmdAbbrechen.BackColor = System.Drawing.SystemColors.Control
Me.cmdAbbrechen.CausesValidation = True
Me.cmdAbbrechen.Enabled = True
Me.cmdAbbrechen.ForeColor = System.Drawing.SystemColors.ControlText
Me.cmdAbbrechen.Cursor = System.Windows.Forms.Cursors.Default
Me.cmdAbbrechen.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.cmdAbbrechen.TabStop = True
Me.cmdAbbrechen.Name = "cmdAbbrechen"
Me.cmdLoeschen.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
Me.cmdLoeschen.Text = "&Löschen"
Me.cmdLoeschen.Size = New System.Drawing.Size(113, 25)
Me.cmdLoeschen.Location = New System.Drawing.Point(152, 184)
Me.cmdLoeschen.TabIndex = 16
Me.cmdLoeschen.BackColor = System.Drawing.SystemColors.Control
Me.cmdLoeschen.CausesValidation = True
Me.cmdLoeschen.Enabled = True
Me.cmdLoeschen.ForeColor = System.Drawing.SystemColors.ControlText
Me.cmdLoeschen.Cursor = System.Windows.Forms.Cursors.Default
Me.cmdLoeschen.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.cmdLoeschen.TabStop = True
Me.cmdLoeschen.Name = "cmdLoeschen"
Me.cmdSpeichern.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
Me.cmdSpeichern.Text = "&Speichern"
Me.AcceptButton = Me.cmdSpeichern
Me.cmdSpeichern.Size = New System.Drawing.Size(113, 25)
Me.cmdSpeichern.Location = New System.Drawing.Point(24, 184)
Me.cmdSpeichern.TabIndex = 15
Me.cmdSpeichern.BackColor = System.Drawing.SystemColors.Control
Me.cmdSpeichern.CausesValidation = True
Me.cmdSpeichern.Enabled = True
Me.cmdSpeichern.ForeColor = System.Drawing.SystemColors.ControlText
Me.cmdSpeichern.Cursor = System.Windows.Forms.Cursors.Default
Me.cmdSpeichern.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.cmdSpeichern.TabStop = True
Me.cmdSpeichern.Name = "cmdSpeichern"
Me.txtGesPaare.AutoSize = False
Me.txtGesPaare.Size = New System.Drawing.Size(57, 20)
Me.txtGesPaare.Location = New System.Drawing.Point(216, 160)
Me.txtGesPaare.TabIndex = 13
Me.txtGesPaare.AcceptsReturn = True
Me.txtGesPaare.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
Me.txtGesPaare.BackColor = System.Drawing.SystemColors.Window
Me.txtGesPaare.CausesValidation = True
Me.txtGesPaare.Enabled = True
Me.txtGesPaare.ForeColor = System.Drawing.SystemColors.WindowText
Me.txtGesPaare.HideSelection = True
Me.txtGesPaare.ReadOnly = False
Me.txtGesPaare.Maxlength = 0
Me.txtGesPaare.Cursor = System.Windows.Forms.Cursors.IBeam
Me.txtGesPaare.MultiLine = False
Me.txtGesPaare.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.txtGesPaare.ScrollBars = System.Windows.Forms.ScrollBars.None
Me.txtGesPaare.TabStop = True
Me.txtGesPaare.Visible = True
Me.txtGesPaare.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
Me.txtGesPaare.Name = "txtGesPaare"
Me.txtPunkte.AutoSize = False
Me.txtPunkte.Size = New System.Drawing.Size(57, 20)
Me.txtPunkte.Location = New System.Drawing.Point(280, 160)
Me.txtPunkte.TabIndex = 14
Me.txtPunkte.AcceptsReturn = True
Me.txtPunkte.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
Me.txtPunkte.BackColor = System.Drawing.SystemColors.Window
Me.txtPunkte.CausesValidation = True
Me.txtPunkte.Enabled = True
Me.txtPunkte.ForeColor = System.Drawing.SystemColors.WindowText
Me.txtPunkte.HideSelection = True
Me.txtPunkte.ReadOnly = False
Me.txtPunkte.Maxlength = 0
Me.txtPunkte.Cursor = System.Windows.Forms.Cursors.IBeam
Me.txtPunkte.MultiLine = False
Me.txtPunkte.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.txtPunkte.ScrollBars = System.Windows.Forms.ScrollBars.None
Me.txtPunkte.TabStop = True
Me.txtPunkte.Visible = True
Me.txtPunkte.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
Me.txtPunkte.Name = "txtPunkte"
Me.Label6.TextAlign = System.Drawing.ContentAlignment.TopRight
Me.Label6.Text = "Plazierung:"
Me.Label6.Size = New System.Drawing.Size(129, 17)
Me.Label6.Location = New System.Drawing.Point(16, 160)
Me.Label6.TabIndex = 11
Me.Label6.BackColor = System.Drawing.SystemColors.Control
Me.Label6.Enabled = True
Me.Label6.ForeColor = System.Drawing.SystemColors.ControlText
Me.Label6.Cursor = System.Windows.Forms.Cursors.Default
Me.Label6.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.Label6.UseMnemonic = True
Me.Label6.Visible = True
Me.Label6.AutoSize = False
Me.Label6.BorderStyle = System.Windows.Forms.BorderStyle.None
Me.Label6.Name = "Label6"
Me.Label5.TextAlign = System.Drawing.ContentAlignment.TopRight
Me.Label5.Text = "Land:"
Me.Label5.Size = New System.Drawing.Size(129, 17)
Me.Label5.Location = New System.Drawing.Point(16, 136)
Me.Label5.TabIndex = 9
Me.Label5.BackColor = System.Drawing.SystemColors.Control
Me.Label5.Enabled = True
Me.Label5.ForeColor = System.Drawing.SystemColors.ControlText
Me.Label5.Cursor = System.Windows.Forms.Cursors.Default
Me.Label5.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.Label5.UseMnemonic = True
Me.Label5.Visible = True
Me.Label5.AutoSize = False
Me.Label5.BorderStyle = System.Windows.Forms.BorderStyle.None
Me.Label5.Name = "Label5"
Me.Label4.TextAlign = System.Drawing.ContentAlignment.TopRight
Me.Label4.Text = "Klub:"
Me.Label4.Size = New System.Drawing.Size(129, 17)
Me.Label4.Location = New System.Drawing.Point(16, 112)
Me.Label4.TabIndex = 7
Me.Label4.BackColor = System.Drawing.SystemColors.Control
Me.Label4.Enabled = True
Me.Label4.ForeColor = System.Drawing.SystemColors.ControlText
Me.Label4.Cursor = System.Windows.Forms.Cursors.Default
Me.Label4.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.Label4.UseMnemonic = True
Me.Label4.Visible = True
Me.Label4.AutoSize = False
Me.Label4.BorderStyle = System.Windows.Forms.BorderStyle.None
Me.Label4.Name = "Label4"
Me.Label3.TextAlign = System.Drawing.ContentAlignment.TopRight
Me.Label3.Text = "Klasse:"
Me.Label3.Size = New System.Drawing.Size(129, 17)
Me.Label3.Location = New System.Drawing.Point(16, 40)
Me.Label3.TabIndex = 2
Me.Label3.BackColor = System.Drawing.SystemColors.Control
Me.Label3.Enabled = True
Me.Label3.ForeColor = System.Drawing.SystemColors.ControlText
Me.Label3.Cursor = System.Windows.Forms.Cursors.Default
Me.Label3.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.Label3.UseMnemonic = True
Me.Label3.Visible = True
Me.Label3.AutoSize = False
Me.Label3.BorderStyle = System.Windows.Forms.BorderStyle.None
Me.Label3.Name = "Label3"
Me.txtMeldung01.Size = New System.Drawing.Size(409, 17)
Me.txtMeldung01.Location = New System.Drawing.Point(8, 280)
Me.txtMeldung01.TabIndex = 22
Me.txtMeldung01.TextAlign = System.Drawing.ContentAlignment.TopLeft
Me.txtMeldung01.BackColor = System.Drawing.SystemColors.Control
Me.txtMeldung01.Enabled = True
Me.txtMeldung01.ForeColor = System.Drawing.SystemColors.ControlText
Me.txtMeldung01.Cursor = System.Windows.Forms.Cursors.Default
Me.txtMeldung01.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.txtMeldung01.UseMnemonic = True
Me.txtMeldung01.Visible = True
Me.txtMeldung01.AutoSize = False
Me.txtMeldung01.BorderStyle = System.Windows.Forms.BorderStyle.None
Me.txtMeldung01.Name = "txtMeldung01"
Me.Label2.TextAlign = System.Drawing.ContentAlignment.TopRight
Me.Label2.Text = "Paar:"
Me.Label2.Size = New System.Drawing.Size(129, 25)
Me.Label2.Location = New System.Drawing.Point(16, 64)
Me.Label2.TabIndex = 4
Me.Label2.BackColor = System.Drawing.SystemColors.Control
Me.Label2.Enabled = True
Me.Label2.ForeColor = System.Drawing.SystemColors.ControlText
Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
Me.Label2.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.Label2.UseMnemonic = True
Me.Label2.Visible = True
Me.Label2.AutoSize = False
Me.Label2.BorderStyle = System.Windows.Forms.BorderStyle.None
Me.Label2.Name = "Label2"
Me.Label1.TextAlign = System.Drawing.ContentAlignment.TopRight
Me.Label1.Text = "Turnier:"
Me.Label1.Size = New System.Drawing.Size(129, 25)
Me.Label1.Location = New System.Drawing.Point(16, 16)
Me.Label1.TabIndex = 0
Me.Label1.BackColor = System.Drawing.SystemColors.Control
Me.Label1.Enabled = True
Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.Label1.UseMnemonic = True
Me.Label1.Visible = True
Me.Label1.AutoSize = False
Me.Label1.BorderStyle = System.Windows.Forms.BorderStyle.None
Me.Label1.Name = "Label1"
Me.Controls.Add(cmdLast)
Me.Controls.Add(cmdFirst)
Me.Controls.Add(cboKlasse)
Me.Controls.Add(cboLand)
Me.Controls.Add(cboKlub)
Me.Controls.Add(cboDame)
Me.Controls.Add(cboHerr)
Me.Controls.Add(cboTurnier)
Me.Controls.Add(txtPlatz)
Me.Controls.Add(cmdPrev)
Me.Controls.Add(cmdNext)
Me.Controls.Add(txtNr)
Me.Controls.Add(cmdNeu)
Me.Controls.Add(cmdListeDrucken)
Me.Controls.Add(cmdAbbrechen)
Me.Controls.Add(cmdLoeschen)
Me.Controls.Add(cmdSpeichern)
Me.Controls.Add(txtGesPaare)
Me.Controls.Add(txtPunkte)
Me.Controls.Add(Label6)
Me.Controls.Add(Label5)
Me.Controls.Add(Label4)
Me.Controls.Add(Label3)
Me.Controls.Add(txtMeldung01)
Me.Controls.Add(Label2)
Me.Controls.Add(Label1)
Me.ResumeLayout(False)
Me.PerformLayout()
End Sub
#End Region 
End Class
