<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class frmPunkteLogik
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
	Public ToolTip1 As System.Windows.Forms.ToolTip
	'Required by the Windows Form Designer
	Private components As System.ComponentModel.IContainer
	Public WithEvents txtPunkteProPaar As System.Windows.Forms.TextBox
	Public WithEvents txtMaxPlatz As System.Windows.Forms.TextBox
	Public WithEvents txtNr As System.Windows.Forms.TextBox
	Public WithEvents txtMaxPunkte As System.Windows.Forms.TextBox
	Public WithEvents txtMaxPlatz2 As System.Windows.Forms.TextBox
	Public WithEvents txtGleichheit As System.Windows.Forms.TextBox
	Public WithEvents txtPunkteProPaar2 As System.Windows.Forms.TextBox
	Public WithEvents txtLetzter As System.Windows.Forms.TextBox
	Public WithEvents txtBezeichnung As System.Windows.Forms.TextBox
	Public WithEvents cmdLast As System.Windows.Forms.Button
	Public WithEvents cmdFirst As System.Windows.Forms.Button
	Public WithEvents cmdPrev As System.Windows.Forms.Button
	Public WithEvents cmdNext As System.Windows.Forms.Button
	Public WithEvents cmdNeu As System.Windows.Forms.Button
	Public WithEvents cmdListeDrucken As System.Windows.Forms.Button
	Public WithEvents cmdAbbrechen As System.Windows.Forms.Button
	Public WithEvents cmdBrowse As System.Windows.Forms.Button
	Public WithEvents cmdLoeschen As System.Windows.Forms.Button
	Public WithEvents cmdSpeichern As System.Windows.Forms.Button
	Public WithEvents Label8 As System.Windows.Forms.Label
	Public WithEvents Label7 As System.Windows.Forms.Label
	Public WithEvents Label1 As System.Windows.Forms.Label
	Public WithEvents Label2 As System.Windows.Forms.Label
	Public WithEvents Label3 As System.Windows.Forms.Label
	Public WithEvents Label4 As System.Windows.Forms.Label
	Public WithEvents Label5 As System.Windows.Forms.Label
	Public WithEvents Label6 As System.Windows.Forms.Label
	Public WithEvents lblMeldungen01 As System.Windows.Forms.Label
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmPunkteLogik))
		Me.components = New System.ComponentModel.Container()
		ToolTip1 = New System.Windows.Forms.ToolTip(components)
		Me.txtPunkteProPaar = New System.Windows.Forms.TextBox
		Me.txtMaxPlatz = New System.Windows.Forms.TextBox
		Me.txtNr = New System.Windows.Forms.TextBox
		Me.txtMaxPunkte = New System.Windows.Forms.TextBox
		Me.txtMaxPlatz2 = New System.Windows.Forms.TextBox
		Me.txtGleichheit = New System.Windows.Forms.TextBox
		Me.txtPunkteProPaar2 = New System.Windows.Forms.TextBox
		Me.txtLetzter = New System.Windows.Forms.TextBox
		Me.txtBezeichnung = New System.Windows.Forms.TextBox
		Me.cmdLast = New System.Windows.Forms.Button
		Me.cmdFirst = New System.Windows.Forms.Button
		Me.cmdPrev = New System.Windows.Forms.Button
		Me.cmdNext = New System.Windows.Forms.Button
		Me.cmdNeu = New System.Windows.Forms.Button
		Me.cmdListeDrucken = New System.Windows.Forms.Button
		Me.cmdAbbrechen = New System.Windows.Forms.Button
		Me.cmdBrowse = New System.Windows.Forms.Button
		Me.cmdLoeschen = New System.Windows.Forms.Button
		Me.cmdSpeichern = New System.Windows.Forms.Button
		Me.Label8 = New System.Windows.Forms.Label
		Me.Label7 = New System.Windows.Forms.Label
		Me.Label1 = New System.Windows.Forms.Label
		Me.Label2 = New System.Windows.Forms.Label
		Me.Label3 = New System.Windows.Forms.Label
		Me.Label4 = New System.Windows.Forms.Label
		Me.Label5 = New System.Windows.Forms.Label
		Me.Label6 = New System.Windows.Forms.Label
		Me.lblMeldungen01 = New System.Windows.Forms.Label
		Me.SuspendLayout()
		Me.ToolTip1.Active = True
		Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
		Me.Text = "Punkte-System"
		Me.ClientSize = New System.Drawing.Size(377, 263)
		Me.Location = New System.Drawing.Point(66, 149)
		Me.Font = New System.Drawing.Font("Arial", 6!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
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
		Me.Name = "frmPunkteLogik"
		Me.txtPunkteProPaar.AutoSize = False
		Me.txtPunkteProPaar.Size = New System.Drawing.Size(34, 20)
		Me.txtPunkteProPaar.Location = New System.Drawing.Point(128, 32)
		Me.txtPunkteProPaar.MaxLength = 64
		Me.txtPunkteProPaar.TabIndex = 1
		Me.txtPunkteProPaar.AcceptsReturn = True
		Me.txtPunkteProPaar.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
		Me.txtPunkteProPaar.BackColor = System.Drawing.SystemColors.Window
		Me.txtPunkteProPaar.CausesValidation = True
		Me.txtPunkteProPaar.Enabled = True
		Me.txtPunkteProPaar.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtPunkteProPaar.HideSelection = True
		Me.txtPunkteProPaar.ReadOnly = False
		Me.txtPunkteProPaar.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtPunkteProPaar.MultiLine = False
		Me.txtPunkteProPaar.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtPunkteProPaar.ScrollBars = System.Windows.Forms.ScrollBars.None
		Me.txtPunkteProPaar.TabStop = True
		Me.txtPunkteProPaar.Visible = True
		Me.txtPunkteProPaar.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me.txtPunkteProPaar.Name = "txtPunkteProPaar"
		Me.txtMaxPlatz.AutoSize = False
		Me.txtMaxPlatz.Size = New System.Drawing.Size(34, 20)
		Me.txtMaxPlatz.Location = New System.Drawing.Point(328, 32)
		Me.txtMaxPlatz.MaxLength = 64
		Me.txtMaxPlatz.TabIndex = 2
		Me.txtMaxPlatz.AcceptsReturn = True
		Me.txtMaxPlatz.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
		Me.txtMaxPlatz.BackColor = System.Drawing.SystemColors.Window
		Me.txtMaxPlatz.CausesValidation = True
		Me.txtMaxPlatz.Enabled = True
		Me.txtMaxPlatz.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtMaxPlatz.HideSelection = True
		Me.txtMaxPlatz.ReadOnly = False
		Me.txtMaxPlatz.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtMaxPlatz.MultiLine = False
		Me.txtMaxPlatz.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtMaxPlatz.ScrollBars = System.Windows.Forms.ScrollBars.None
		Me.txtMaxPlatz.TabStop = True
		Me.txtMaxPlatz.Visible = True
		Me.txtMaxPlatz.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me.txtMaxPlatz.Name = "txtMaxPlatz"
		Me.txtNr.AutoSize = False
		Me.txtNr.Enabled = False
		Me.txtNr.Size = New System.Drawing.Size(34, 20)
		Me.txtNr.Location = New System.Drawing.Point(328, 104)
		Me.txtNr.MaxLength = 64
		Me.txtNr.TabIndex = 18
		Me.txtNr.AcceptsReturn = True
		Me.txtNr.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
		Me.txtNr.BackColor = System.Drawing.SystemColors.Window
		Me.txtNr.CausesValidation = True
		Me.txtNr.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtNr.HideSelection = True
		Me.txtNr.ReadOnly = False
		Me.txtNr.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtNr.MultiLine = False
		Me.txtNr.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtNr.ScrollBars = System.Windows.Forms.ScrollBars.None
		Me.txtNr.TabStop = True
		Me.txtNr.Visible = True
		Me.txtNr.BorderStyle = System.Windows.Forms.BorderStyle.None
		Me.txtNr.Name = "txtNr"
		Me.txtMaxPunkte.AutoSize = False
		Me.txtMaxPunkte.Size = New System.Drawing.Size(34, 20)
		Me.txtMaxPunkte.Location = New System.Drawing.Point(128, 104)
		Me.txtMaxPunkte.MaxLength = 64
		Me.txtMaxPunkte.TabIndex = 7
		Me.txtMaxPunkte.AcceptsReturn = True
		Me.txtMaxPunkte.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
		Me.txtMaxPunkte.BackColor = System.Drawing.SystemColors.Window
		Me.txtMaxPunkte.CausesValidation = True
		Me.txtMaxPunkte.Enabled = True
		Me.txtMaxPunkte.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtMaxPunkte.HideSelection = True
		Me.txtMaxPunkte.ReadOnly = False
		Me.txtMaxPunkte.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtMaxPunkte.MultiLine = False
		Me.txtMaxPunkte.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtMaxPunkte.ScrollBars = System.Windows.Forms.ScrollBars.None
		Me.txtMaxPunkte.TabStop = True
		Me.txtMaxPunkte.Visible = True
		Me.txtMaxPunkte.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me.txtMaxPunkte.Name = "txtMaxPunkte"
		Me.txtMaxPlatz2.AutoSize = False
		Me.txtMaxPlatz2.Size = New System.Drawing.Size(34, 20)
		Me.txtMaxPlatz2.Location = New System.Drawing.Point(328, 56)
		Me.txtMaxPlatz2.MaxLength = 64
		Me.txtMaxPlatz2.TabIndex = 4
		Me.txtMaxPlatz2.AcceptsReturn = True
		Me.txtMaxPlatz2.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
		Me.txtMaxPlatz2.BackColor = System.Drawing.SystemColors.Window
		Me.txtMaxPlatz2.CausesValidation = True
		Me.txtMaxPlatz2.Enabled = True
		Me.txtMaxPlatz2.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtMaxPlatz2.HideSelection = True
		Me.txtMaxPlatz2.ReadOnly = False
		Me.txtMaxPlatz2.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtMaxPlatz2.MultiLine = False
		Me.txtMaxPlatz2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtMaxPlatz2.ScrollBars = System.Windows.Forms.ScrollBars.None
		Me.txtMaxPlatz2.TabStop = True
		Me.txtMaxPlatz2.Visible = True
		Me.txtMaxPlatz2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me.txtMaxPlatz2.Name = "txtMaxPlatz2"
		Me.txtGleichheit.AutoSize = False
		Me.txtGleichheit.Size = New System.Drawing.Size(34, 20)
		Me.txtGleichheit.Location = New System.Drawing.Point(128, 80)
		Me.txtGleichheit.MaxLength = 64
		Me.txtGleichheit.TabIndex = 5
		Me.txtGleichheit.AcceptsReturn = True
		Me.txtGleichheit.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
		Me.txtGleichheit.BackColor = System.Drawing.SystemColors.Window
		Me.txtGleichheit.CausesValidation = True
		Me.txtGleichheit.Enabled = True
		Me.txtGleichheit.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtGleichheit.HideSelection = True
		Me.txtGleichheit.ReadOnly = False
		Me.txtGleichheit.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtGleichheit.MultiLine = False
		Me.txtGleichheit.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtGleichheit.ScrollBars = System.Windows.Forms.ScrollBars.None
		Me.txtGleichheit.TabStop = True
		Me.txtGleichheit.Visible = True
		Me.txtGleichheit.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me.txtGleichheit.Name = "txtGleichheit"
		Me.txtPunkteProPaar2.AutoSize = False
		Me.txtPunkteProPaar2.Size = New System.Drawing.Size(34, 20)
		Me.txtPunkteProPaar2.Location = New System.Drawing.Point(128, 56)
		Me.txtPunkteProPaar2.MaxLength = 64
		Me.txtPunkteProPaar2.TabIndex = 3
		Me.txtPunkteProPaar2.AcceptsReturn = True
		Me.txtPunkteProPaar2.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
		Me.txtPunkteProPaar2.BackColor = System.Drawing.SystemColors.Window
		Me.txtPunkteProPaar2.CausesValidation = True
		Me.txtPunkteProPaar2.Enabled = True
		Me.txtPunkteProPaar2.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtPunkteProPaar2.HideSelection = True
		Me.txtPunkteProPaar2.ReadOnly = False
		Me.txtPunkteProPaar2.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtPunkteProPaar2.MultiLine = False
		Me.txtPunkteProPaar2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtPunkteProPaar2.ScrollBars = System.Windows.Forms.ScrollBars.None
		Me.txtPunkteProPaar2.TabStop = True
		Me.txtPunkteProPaar2.Visible = True
		Me.txtPunkteProPaar2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me.txtPunkteProPaar2.Name = "txtPunkteProPaar2"
		Me.txtLetzter.AutoSize = False
		Me.txtLetzter.Size = New System.Drawing.Size(34, 20)
		Me.txtLetzter.Location = New System.Drawing.Point(328, 80)
		Me.txtLetzter.MaxLength = 64
		Me.txtLetzter.TabIndex = 6
		Me.txtLetzter.AcceptsReturn = True
		Me.txtLetzter.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
		Me.txtLetzter.BackColor = System.Drawing.SystemColors.Window
		Me.txtLetzter.CausesValidation = True
		Me.txtLetzter.Enabled = True
		Me.txtLetzter.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtLetzter.HideSelection = True
		Me.txtLetzter.ReadOnly = False
		Me.txtLetzter.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtLetzter.MultiLine = False
		Me.txtLetzter.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtLetzter.ScrollBars = System.Windows.Forms.ScrollBars.None
		Me.txtLetzter.TabStop = True
		Me.txtLetzter.Visible = True
		Me.txtLetzter.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me.txtLetzter.Name = "txtLetzter"
		Me.txtBezeichnung.AutoSize = False
		Me.txtBezeichnung.Size = New System.Drawing.Size(233, 20)
		Me.txtBezeichnung.Location = New System.Drawing.Point(128, 8)
		Me.txtBezeichnung.MaxLength = 64
		Me.txtBezeichnung.TabIndex = 0
		Me.txtBezeichnung.AcceptsReturn = True
		Me.txtBezeichnung.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
		Me.txtBezeichnung.BackColor = System.Drawing.SystemColors.Window
		Me.txtBezeichnung.CausesValidation = True
		Me.txtBezeichnung.Enabled = True
		Me.txtBezeichnung.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtBezeichnung.HideSelection = True
		Me.txtBezeichnung.ReadOnly = False
		Me.txtBezeichnung.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtBezeichnung.MultiLine = False
		Me.txtBezeichnung.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtBezeichnung.ScrollBars = System.Windows.Forms.ScrollBars.None
		Me.txtBezeichnung.TabStop = True
		Me.txtBezeichnung.Visible = True
		Me.txtBezeichnung.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me.txtBezeichnung.Name = "txtBezeichnung"
		Me.cmdLast.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
		Me.cmdLast.Text = ">&>"
		Me.cmdLast.Size = New System.Drawing.Size(25, 25)
		Me.cmdLast.Location = New System.Drawing.Point(339, 200)
		Me.cmdLast.TabIndex = 17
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
		Me.cmdFirst.Location = New System.Drawing.Point(131, 200)
		Me.cmdFirst.TabIndex = 14
		Me.cmdFirst.BackColor = System.Drawing.SystemColors.Control
		Me.cmdFirst.CausesValidation = True
		Me.cmdFirst.Enabled = True
		Me.cmdFirst.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdFirst.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdFirst.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdFirst.TabStop = True
		Me.cmdFirst.Name = "cmdFirst"
		Me.cmdPrev.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
		Me.cmdPrev.Text = "&vorheriger Satz"
		Me.cmdPrev.Size = New System.Drawing.Size(89, 25)
		Me.cmdPrev.Location = New System.Drawing.Point(155, 200)
		Me.cmdPrev.TabIndex = 15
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
		Me.cmdNext.Location = New System.Drawing.Point(251, 200)
		Me.cmdNext.TabIndex = 16
		Me.cmdNext.BackColor = System.Drawing.SystemColors.Control
		Me.cmdNext.CausesValidation = True
		Me.cmdNext.Enabled = True
		Me.cmdNext.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdNext.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdNext.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdNext.TabStop = True
		Me.cmdNext.Name = "cmdNext"
		Me.cmdNeu.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
		Me.cmdNeu.Text = "&Neuer Satz"
		Me.cmdNeu.Size = New System.Drawing.Size(113, 25)
		Me.cmdNeu.Location = New System.Drawing.Point(8, 168)
		Me.cmdNeu.TabIndex = 11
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
		Me.cmdListeDrucken.Location = New System.Drawing.Point(131, 168)
		Me.cmdListeDrucken.TabIndex = 12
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
		Me.cmdAbbrechen.Location = New System.Drawing.Point(251, 168)
		Me.cmdAbbrechen.TabIndex = 13
		Me.cmdAbbrechen.BackColor = System.Drawing.SystemColors.Control
		Me.cmdAbbrechen.CausesValidation = True
		Me.cmdAbbrechen.Enabled = True
		Me.cmdAbbrechen.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdAbbrechen.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdAbbrechen.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdAbbrechen.TabStop = True
		Me.cmdAbbrechen.Name = "cmdAbbrechen"
		Me.cmdBrowse.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
		Me.cmdBrowse.Text = "&Browse"
		Me.cmdBrowse.Size = New System.Drawing.Size(113, 25)
		Me.cmdBrowse.Location = New System.Drawing.Point(251, 136)
		Me.cmdBrowse.TabIndex = 10
		Me.cmdBrowse.BackColor = System.Drawing.SystemColors.Control
		Me.cmdBrowse.CausesValidation = True
		Me.cmdBrowse.Enabled = True
		Me.cmdBrowse.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdBrowse.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdBrowse.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdBrowse.TabStop = True
		Me.cmdBrowse.Name = "cmdBrowse"
		Me.cmdLoeschen.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
		Me.cmdLoeschen.Text = "&Löschen"
		Me.cmdLoeschen.Size = New System.Drawing.Size(113, 25)
		Me.cmdLoeschen.Location = New System.Drawing.Point(131, 136)
		Me.cmdLoeschen.TabIndex = 9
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
		Me.cmdSpeichern.Location = New System.Drawing.Point(8, 136)
		Me.cmdSpeichern.TabIndex = 8
		Me.cmdSpeichern.BackColor = System.Drawing.SystemColors.Control
		Me.cmdSpeichern.CausesValidation = True
		Me.cmdSpeichern.Enabled = True
		Me.cmdSpeichern.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdSpeichern.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdSpeichern.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdSpeichern.TabStop = True
		Me.cmdSpeichern.Name = "cmdSpeichern"
		Me.Label8.TextAlign = System.Drawing.ContentAlignment.TopRight
		Me.Label8.Text = "Punkte pro Paar (1):"
		Me.Label8.Size = New System.Drawing.Size(123, 19)
		Me.Label8.Location = New System.Drawing.Point(0, 32)
		Me.Label8.TabIndex = 27
		Me.Label8.BackColor = System.Drawing.SystemColors.Control
		Me.Label8.Enabled = True
		Me.Label8.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label8.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label8.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label8.UseMnemonic = True
		Me.Label8.Visible = True
		Me.Label8.AutoSize = False
		Me.Label8.BorderStyle = System.Windows.Forms.BorderStyle.None
		Me.Label8.Name = "Label8"
		Me.Label7.TextAlign = System.Drawing.ContentAlignment.TopRight
		Me.Label7.Text = "Max Platz (1):"
		Me.Label7.Size = New System.Drawing.Size(106, 19)
		Me.Label7.Location = New System.Drawing.Point(216, 32)
		Me.Label7.TabIndex = 26
		Me.Label7.BackColor = System.Drawing.SystemColors.Control
		Me.Label7.Enabled = True
		Me.Label7.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label7.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label7.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label7.UseMnemonic = True
		Me.Label7.Visible = True
		Me.Label7.AutoSize = False
		Me.Label7.BorderStyle = System.Windows.Forms.BorderStyle.None
		Me.Label7.Name = "Label7"
		Me.Label1.TextAlign = System.Drawing.ContentAlignment.TopRight
		Me.Label1.Text = "Max Punkte:"
		Me.Label1.Size = New System.Drawing.Size(82, 19)
		Me.Label1.Location = New System.Drawing.Point(40, 104)
		Me.Label1.TabIndex = 19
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
		Me.Label2.TextAlign = System.Drawing.ContentAlignment.TopRight
		Me.Label2.Text = "Max Platz (2):"
		Me.Label2.Size = New System.Drawing.Size(114, 19)
		Me.Label2.Location = New System.Drawing.Point(208, 56)
		Me.Label2.TabIndex = 20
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
		Me.Label3.TextAlign = System.Drawing.ContentAlignment.TopRight
		Me.Label3.Text = "Gleichheit:"
		Me.Label3.Size = New System.Drawing.Size(66, 19)
		Me.Label3.Location = New System.Drawing.Point(56, 80)
		Me.Label3.TabIndex = 21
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
		Me.Label4.TextAlign = System.Drawing.ContentAlignment.TopRight
		Me.Label4.Text = "Punkte pro Paar (2):"
		Me.Label4.Size = New System.Drawing.Size(123, 19)
		Me.Label4.Location = New System.Drawing.Point(0, 56)
		Me.Label4.TabIndex = 23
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
		Me.Label5.TextAlign = System.Drawing.ContentAlignment.TopRight
		Me.Label5.Text = "Letzter:"
		Me.Label5.Size = New System.Drawing.Size(67, 19)
		Me.Label5.Location = New System.Drawing.Point(256, 80)
		Me.Label5.TabIndex = 24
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
		Me.Label6.TextAlign = System.Drawing.ContentAlignment.TopRight
		Me.Label6.Text = "Bezeichnung:"
		Me.Label6.Size = New System.Drawing.Size(83, 19)
		Me.Label6.Location = New System.Drawing.Point(40, 8)
		Me.Label6.TabIndex = 25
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
		Me.lblMeldungen01.Size = New System.Drawing.Size(377, 25)
		Me.lblMeldungen01.Location = New System.Drawing.Point(0, 232)
		Me.lblMeldungen01.TabIndex = 22
		Me.lblMeldungen01.TextAlign = System.Drawing.ContentAlignment.TopLeft
		Me.lblMeldungen01.BackColor = System.Drawing.SystemColors.Control
		Me.lblMeldungen01.Enabled = True
		Me.lblMeldungen01.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblMeldungen01.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblMeldungen01.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblMeldungen01.UseMnemonic = True
		Me.lblMeldungen01.Visible = True
		Me.lblMeldungen01.AutoSize = False
		Me.lblMeldungen01.BorderStyle = System.Windows.Forms.BorderStyle.None
		Me.lblMeldungen01.Name = "lblMeldungen01"
		Me.Controls.Add(txtPunkteProPaar)
		Me.Controls.Add(txtMaxPlatz)
		Me.Controls.Add(txtNr)
		Me.Controls.Add(txtMaxPunkte)
		Me.Controls.Add(txtMaxPlatz2)
		Me.Controls.Add(txtGleichheit)
		Me.Controls.Add(txtPunkteProPaar2)
		Me.Controls.Add(txtLetzter)
		Me.Controls.Add(txtBezeichnung)
		Me.Controls.Add(cmdLast)
		Me.Controls.Add(cmdFirst)
		Me.Controls.Add(cmdPrev)
		Me.Controls.Add(cmdNext)
		Me.Controls.Add(cmdNeu)
		Me.Controls.Add(cmdListeDrucken)
		Me.Controls.Add(cmdAbbrechen)
		Me.Controls.Add(cmdBrowse)
		Me.Controls.Add(cmdLoeschen)
		Me.Controls.Add(cmdSpeichern)
		Me.Controls.Add(Label8)
		Me.Controls.Add(Label7)
		Me.Controls.Add(Label1)
		Me.Controls.Add(Label2)
		Me.Controls.Add(Label3)
		Me.Controls.Add(Label4)
		Me.Controls.Add(Label5)
		Me.Controls.Add(Label6)
		Me.Controls.Add(lblMeldungen01)
		Me.ResumeLayout(False)
		Me.PerformLayout()
	End Sub
#End Region 
End Class
