<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmEinzelergebnisse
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
	Public WithEvents txtKlasseZeile As System.Windows.Forms.TextBox
	Public WithEvents txtTBezeichnung As System.Windows.Forms.TextBox
	Public WithEvents cmdRecordsLaden As System.Windows.Forms.Button
	Public WithEvents txtAufstieg As System.Windows.Forms.TextBox
	Public WithEvents txtPunkte As System.Windows.Forms.TextBox
	Public WithEvents txtPunkteVor As System.Windows.Forms.TextBox
	Public WithEvents cmdFirst As System.Windows.Forms.Button
	Public WithEvents cmdLast As System.Windows.Forms.Button
	Public WithEvents txtRunde As System.Windows.Forms.TextBox
	Public WithEvents txtPlatz As System.Windows.Forms.TextBox
	Public WithEvents txtPaar As System.Windows.Forms.TextBox
	Public WithEvents txtZeile As System.Windows.Forms.TextBox
	Public WithEvents txtNr As System.Windows.Forms.TextBox
	Public WithEvents cmdBrowse As System.Windows.Forms.Button
	Public WithEvents cboBundesland As System.Windows.Forms.ComboBox
	Public WithEvents cboKlub As System.Windows.Forms.ComboBox
	Public WithEvents cboDame As System.Windows.Forms.ComboBox
	Public WithEvents cboHerr As System.Windows.Forms.ComboBox
	Public WithEvents cmdPrev As System.Windows.Forms.Button
	Public WithEvents cmdNext As System.Windows.Forms.Button
	Public WithEvents cmdNeu As System.Windows.Forms.Button
	Public WithEvents cmdListeDrucken As System.Windows.Forms.Button
	Public WithEvents cmdAbbrechen As System.Windows.Forms.Button
	Public WithEvents cmdLoeschen As System.Windows.Forms.Button
	Public WithEvents cmdSpeichern As System.Windows.Forms.Button
	Public WithEvents Label7 As System.Windows.Forms.Label
	Public WithEvents Label6 As System.Windows.Forms.Label
	Public WithEvents Label5 As System.Windows.Forms.Label
	Public WithEvents Label4 As System.Windows.Forms.Label
	Public WithEvents Label3 As System.Windows.Forms.Label
	Public WithEvents lblMeldungen01 As System.Windows.Forms.Label
	Public WithEvents Label2 As System.Windows.Forms.Label
	Public WithEvents Label1 As System.Windows.Forms.Label
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container
		Me.ToolTip1 = New System.Windows.Forms.ToolTip(components)
		Me.txtKlasseZeile = New System.Windows.Forms.TextBox
		Me.txtTBezeichnung = New System.Windows.Forms.TextBox
		Me.cmdRecordsLaden = New System.Windows.Forms.Button
		Me.txtAufstieg = New System.Windows.Forms.TextBox
		Me.txtPunkte = New System.Windows.Forms.TextBox
		Me.txtPunkteVor = New System.Windows.Forms.TextBox
		Me.cmdFirst = New System.Windows.Forms.Button
		Me.cmdLast = New System.Windows.Forms.Button
		Me.txtRunde = New System.Windows.Forms.TextBox
		Me.txtPlatz = New System.Windows.Forms.TextBox
		Me.txtPaar = New System.Windows.Forms.TextBox
		Me.txtZeile = New System.Windows.Forms.TextBox
		Me.txtNr = New System.Windows.Forms.TextBox
		Me.cmdBrowse = New System.Windows.Forms.Button
		Me.cboBundesland = New System.Windows.Forms.ComboBox
		Me.cboKlub = New System.Windows.Forms.ComboBox
		Me.cboDame = New System.Windows.Forms.ComboBox
		Me.cboHerr = New System.Windows.Forms.ComboBox
		Me.cmdPrev = New System.Windows.Forms.Button
		Me.cmdNext = New System.Windows.Forms.Button
		Me.cmdNeu = New System.Windows.Forms.Button
		Me.cmdListeDrucken = New System.Windows.Forms.Button
		Me.cmdAbbrechen = New System.Windows.Forms.Button
		Me.cmdLoeschen = New System.Windows.Forms.Button
		Me.cmdSpeichern = New System.Windows.Forms.Button
		Me.Label7 = New System.Windows.Forms.Label
		Me.Label6 = New System.Windows.Forms.Label
		Me.Label5 = New System.Windows.Forms.Label
		Me.Label4 = New System.Windows.Forms.Label
		Me.Label3 = New System.Windows.Forms.Label
		Me.lblMeldungen01 = New System.Windows.Forms.Label
		Me.Label2 = New System.Windows.Forms.Label
		Me.Label1 = New System.Windows.Forms.Label
		Me.SuspendLayout()
		Me.txtKlasseZeile.AcceptsReturn = True
		Me.txtKlasseZeile.BackColor = System.Drawing.SystemColors.Window
		Me.txtKlasseZeile.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtKlasseZeile.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtKlasseZeile.Location = New System.Drawing.Point(56, 32)
		Me.txtKlasseZeile.MaxLength = 0
		Me.txtKlasseZeile.Name = "txtKlasseZeile"
		Me.txtKlasseZeile.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtKlasseZeile.Size = New System.Drawing.Size(65, 17)
		Me.txtKlasseZeile.TabIndex = 32
		Me.txtTBezeichnung.AcceptsReturn = True
		Me.txtTBezeichnung.BackColor = System.Drawing.SystemColors.Window
		Me.txtTBezeichnung.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtTBezeichnung.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtTBezeichnung.Location = New System.Drawing.Point(56, 8)
		Me.txtTBezeichnung.MaxLength = 0
		Me.txtTBezeichnung.Name = "txtTBezeichnung"
		Me.txtTBezeichnung.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtTBezeichnung.Size = New System.Drawing.Size(185, 17)
		Me.txtTBezeichnung.TabIndex = 31
		Me.cmdRecordsLaden.BackColor = System.Drawing.SystemColors.Control
		Me.cmdRecordsLaden.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdRecordsLaden.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdRecordsLaden.Location = New System.Drawing.Point(16, 360)
		Me.cmdRecordsLaden.Name = "cmdRecordsLaden"
		Me.cmdRecordsLaden.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdRecordsLaden.Size = New System.Drawing.Size(113, 25)
		Me.cmdRecordsLaden.TabIndex = 30
		Me.cmdRecordsLaden.Text = "&Records laden"
		Me.cmdRecordsLaden.UseVisualStyleBackColor = False
		Me.txtAufstieg.AcceptsReturn = True
		Me.txtAufstieg.BackColor = System.Drawing.SystemColors.Window
		Me.txtAufstieg.BorderStyle = System.Windows.Forms.BorderStyle.None
		Me.txtAufstieg.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtAufstieg.Enabled = False
		Me.txtAufstieg.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtAufstieg.Location = New System.Drawing.Point(296, 232)
		Me.txtAufstieg.MaxLength = 0
		Me.txtAufstieg.Name = "txtAufstieg"
		Me.txtAufstieg.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtAufstieg.Size = New System.Drawing.Size(49, 20)
		Me.txtAufstieg.TabIndex = 18
		Me.txtPunkte.AcceptsReturn = True
		Me.txtPunkte.BackColor = System.Drawing.SystemColors.Window
		Me.txtPunkte.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtPunkte.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtPunkte.Location = New System.Drawing.Point(240, 232)
		Me.txtPunkte.MaxLength = 0
		Me.txtPunkte.Name = "txtPunkte"
		Me.txtPunkte.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtPunkte.Size = New System.Drawing.Size(49, 19)
		Me.txtPunkte.TabIndex = 17
		Me.txtPunkteVor.AcceptsReturn = True
		Me.txtPunkteVor.BackColor = System.Drawing.SystemColors.Window
		Me.txtPunkteVor.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtPunkteVor.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtPunkteVor.Location = New System.Drawing.Point(144, 208)
		Me.txtPunkteVor.MaxLength = 0
		Me.txtPunkteVor.Name = "txtPunkteVor"
		Me.txtPunkteVor.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtPunkteVor.Size = New System.Drawing.Size(41, 19)
		Me.txtPunkteVor.TabIndex = 13
		Me.cmdFirst.BackColor = System.Drawing.SystemColors.Control
		Me.cmdFirst.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdFirst.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdFirst.Location = New System.Drawing.Point(144, 328)
		Me.cmdFirst.Name = "cmdFirst"
		Me.cmdFirst.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdFirst.Size = New System.Drawing.Size(25, 25)
		Me.cmdFirst.TabIndex = 29
		Me.cmdFirst.Text = "&<<"
		Me.cmdFirst.UseVisualStyleBackColor = False
		Me.cmdLast.BackColor = System.Drawing.SystemColors.Control
		Me.cmdLast.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdLast.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdLast.Location = New System.Drawing.Point(360, 328)
		Me.cmdLast.Name = "cmdLast"
		Me.cmdLast.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdLast.Size = New System.Drawing.Size(25, 25)
		Me.cmdLast.TabIndex = 28
		Me.cmdLast.Text = ">&>"
		Me.cmdLast.UseVisualStyleBackColor = False
		Me.txtRunde.AcceptsReturn = True
		Me.txtRunde.BackColor = System.Drawing.SystemColors.Control
		Me.txtRunde.BorderStyle = System.Windows.Forms.BorderStyle.None
		Me.txtRunde.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtRunde.Enabled = False
		Me.txtRunde.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtRunde.Location = New System.Drawing.Point(192, 232)
		Me.txtRunde.MaxLength = 0
		Me.txtRunde.Name = "txtRunde"
		Me.txtRunde.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtRunde.Size = New System.Drawing.Size(41, 20)
		Me.txtRunde.TabIndex = 16
		Me.txtPlatz.AcceptsReturn = True
		Me.txtPlatz.BackColor = System.Drawing.SystemColors.Window
		Me.txtPlatz.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtPlatz.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtPlatz.Location = New System.Drawing.Point(144, 232)
		Me.txtPlatz.MaxLength = 0
		Me.txtPlatz.Name = "txtPlatz"
		Me.txtPlatz.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtPlatz.Size = New System.Drawing.Size(41, 20)
		Me.txtPlatz.TabIndex = 15
		Me.txtPaar.AcceptsReturn = True
		Me.txtPaar.BackColor = System.Drawing.SystemColors.Window
		Me.txtPaar.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtPaar.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtPaar.Location = New System.Drawing.Point(240, 80)
		Me.txtPaar.MaxLength = 0
		Me.txtPaar.Name = "txtPaar"
		Me.txtPaar.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtPaar.Size = New System.Drawing.Size(41, 20)
		Me.txtPaar.TabIndex = 3
		Me.txtZeile.AcceptsReturn = True
		Me.txtZeile.BackColor = System.Drawing.SystemColors.Window
		Me.txtZeile.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtZeile.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtZeile.Location = New System.Drawing.Point(192, 80)
		Me.txtZeile.MaxLength = 0
		Me.txtZeile.Name = "txtZeile"
		Me.txtZeile.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtZeile.Size = New System.Drawing.Size(41, 20)
		Me.txtZeile.TabIndex = 2
		Me.txtNr.AcceptsReturn = True
		Me.txtNr.BackColor = System.Drawing.SystemColors.Window
		Me.txtNr.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtNr.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtNr.Location = New System.Drawing.Point(144, 80)
		Me.txtNr.MaxLength = 0
		Me.txtNr.Name = "txtNr"
		Me.txtNr.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtNr.Size = New System.Drawing.Size(41, 20)
		Me.txtNr.TabIndex = 1
		Me.cmdBrowse.BackColor = System.Drawing.SystemColors.Control
		Me.cmdBrowse.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdBrowse.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdBrowse.Location = New System.Drawing.Point(272, 296)
		Me.cmdBrowse.Name = "cmdBrowse"
		Me.cmdBrowse.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdBrowse.Size = New System.Drawing.Size(113, 25)
		Me.cmdBrowse.TabIndex = 27
		Me.cmdBrowse.Text = "&Browse"
		Me.cmdBrowse.UseVisualStyleBackColor = False
		Me.cboBundesland.BackColor = System.Drawing.SystemColors.Window
		Me.cboBundesland.Cursor = System.Windows.Forms.Cursors.Default
		Me.cboBundesland.ForeColor = System.Drawing.SystemColors.WindowText
		Me.cboBundesland.Location = New System.Drawing.Point(144, 184)
		Me.cboBundesland.Name = "cboBundesland"
		Me.cboBundesland.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cboBundesland.Size = New System.Drawing.Size(265, 21)
		Me.cboBundesland.Sorted = True
		Me.cboBundesland.TabIndex = 11
		Me.cboBundesland.Text = "cboBundesland"
		Me.cboKlub.BackColor = System.Drawing.SystemColors.Window
		Me.cboKlub.Cursor = System.Windows.Forms.Cursors.Default
		Me.cboKlub.ForeColor = System.Drawing.SystemColors.WindowText
		Me.cboKlub.Location = New System.Drawing.Point(144, 160)
		Me.cboKlub.Name = "cboKlub"
		Me.cboKlub.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cboKlub.Size = New System.Drawing.Size(265, 21)
		Me.cboKlub.Sorted = True
		Me.cboKlub.TabIndex = 9
		Me.cboKlub.Text = "cboKlub"
		Me.cboDame.BackColor = System.Drawing.SystemColors.Window
		Me.cboDame.Cursor = System.Windows.Forms.Cursors.Default
		Me.cboDame.ForeColor = System.Drawing.SystemColors.WindowText
		Me.cboDame.Location = New System.Drawing.Point(144, 136)
		Me.cboDame.Name = "cboDame"
		Me.cboDame.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cboDame.Size = New System.Drawing.Size(265, 21)
		Me.cboDame.TabIndex = 7
		Me.cboDame.Text = "cboDame"
		Me.cboHerr.BackColor = System.Drawing.SystemColors.Window
		Me.cboHerr.Cursor = System.Windows.Forms.Cursors.Default
		Me.cboHerr.ForeColor = System.Drawing.SystemColors.WindowText
		Me.cboHerr.Location = New System.Drawing.Point(144, 112)
		Me.cboHerr.Name = "cboHerr"
		Me.cboHerr.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cboHerr.Size = New System.Drawing.Size(265, 21)
		Me.cboHerr.TabIndex = 5
		Me.cboHerr.Text = "cboHerr"
		Me.cmdPrev.BackColor = System.Drawing.SystemColors.Control
		Me.cmdPrev.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdPrev.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdPrev.Location = New System.Drawing.Point(168, 328)
		Me.cmdPrev.Name = "cmdPrev"
		Me.cmdPrev.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdPrev.Size = New System.Drawing.Size(89, 25)
		Me.cmdPrev.TabIndex = 26
		Me.cmdPrev.Text = "&vorheriger Satz"
		Me.cmdPrev.UseVisualStyleBackColor = False
		Me.cmdNext.BackColor = System.Drawing.SystemColors.Control
		Me.cmdNext.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdNext.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdNext.Location = New System.Drawing.Point(272, 328)
		Me.cmdNext.Name = "cmdNext"
		Me.cmdNext.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdNext.Size = New System.Drawing.Size(89, 25)
		Me.cmdNext.TabIndex = 25
		Me.cmdNext.Text = "&folgender Satz"
		Me.cmdNext.UseVisualStyleBackColor = False
		Me.cmdNeu.BackColor = System.Drawing.SystemColors.Control
		Me.cmdNeu.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdNeu.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdNeu.Location = New System.Drawing.Point(16, 296)
		Me.cmdNeu.Name = "cmdNeu"
		Me.cmdNeu.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdNeu.Size = New System.Drawing.Size(113, 25)
		Me.cmdNeu.TabIndex = 21
		Me.cmdNeu.Text = "&Neuer Satz"
		Me.cmdNeu.UseVisualStyleBackColor = False
		Me.cmdListeDrucken.BackColor = System.Drawing.SystemColors.Control
		Me.cmdListeDrucken.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdListeDrucken.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdListeDrucken.Location = New System.Drawing.Point(144, 296)
		Me.cmdListeDrucken.Name = "cmdListeDrucken"
		Me.cmdListeDrucken.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdListeDrucken.Size = New System.Drawing.Size(113, 25)
		Me.cmdListeDrucken.TabIndex = 22
		Me.cmdListeDrucken.Text = "Liste &drucken"
		Me.cmdListeDrucken.UseVisualStyleBackColor = False
		Me.cmdAbbrechen.BackColor = System.Drawing.SystemColors.Control
		Me.cmdAbbrechen.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdAbbrechen.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdAbbrechen.Location = New System.Drawing.Point(272, 264)
		Me.cmdAbbrechen.Name = "cmdAbbrechen"
		Me.cmdAbbrechen.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdAbbrechen.Size = New System.Drawing.Size(113, 25)
		Me.cmdAbbrechen.TabIndex = 23
		Me.cmdAbbrechen.Text = "&Abbrechen"
		Me.cmdAbbrechen.UseVisualStyleBackColor = False
		Me.cmdLoeschen.BackColor = System.Drawing.SystemColors.Control
		Me.cmdLoeschen.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdLoeschen.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdLoeschen.Location = New System.Drawing.Point(144, 264)
		Me.cmdLoeschen.Name = "cmdLoeschen"
		Me.cmdLoeschen.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdLoeschen.Size = New System.Drawing.Size(113, 25)
		Me.cmdLoeschen.TabIndex = 20
		Me.cmdLoeschen.Text = "&Löschen"
		Me.cmdLoeschen.UseVisualStyleBackColor = False
		Me.cmdSpeichern.BackColor = System.Drawing.SystemColors.Control
		Me.cmdSpeichern.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdSpeichern.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdSpeichern.Location = New System.Drawing.Point(16, 264)
		Me.cmdSpeichern.Name = "cmdSpeichern"
		Me.cmdSpeichern.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdSpeichern.Size = New System.Drawing.Size(113, 25)
		Me.cmdSpeichern.TabIndex = 19
		Me.cmdSpeichern.Text = "&Speichern"
		Me.cmdSpeichern.UseVisualStyleBackColor = False
		Me.Label7.BackColor = System.Drawing.SystemColors.Control
		Me.Label7.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label7.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label7.Location = New System.Drawing.Point(8, 208)
		Me.Label7.Name = "Label7"
		Me.Label7.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label7.Size = New System.Drawing.Size(129, 17)
		Me.Label7.TabIndex = 12
		Me.Label7.Text = "&Punkte vor Turnier:"
		Me.Label7.TextAlign = System.Drawing.ContentAlignment.TopRight
		Me.Label6.BackColor = System.Drawing.SystemColors.Control
		Me.Label6.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label6.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label6.Location = New System.Drawing.Point(-8, 232)
		Me.Label6.Name = "Label6"
		Me.Label6.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label6.Size = New System.Drawing.Size(145, 17)
		Me.Label6.TabIndex = 14
		Me.Label6.Text = "Platz / Runde / Punkte:"
		Me.Label6.TextAlign = System.Drawing.ContentAlignment.TopRight
		Me.Label5.BackColor = System.Drawing.SystemColors.Control
		Me.Label5.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label5.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label5.Location = New System.Drawing.Point(16, 184)
		Me.Label5.Name = "Label5"
		Me.Label5.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label5.Size = New System.Drawing.Size(120, 17)
		Me.Label5.TabIndex = 10
		Me.Label5.Text = "&Bundesland:"
		Me.Label5.TextAlign = System.Drawing.ContentAlignment.TopRight
		Me.Label4.BackColor = System.Drawing.SystemColors.Control
		Me.Label4.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label4.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label4.Location = New System.Drawing.Point(16, 160)
		Me.Label4.Name = "Label4"
		Me.Label4.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label4.Size = New System.Drawing.Size(120, 17)
		Me.Label4.TabIndex = 8
		Me.Label4.Text = "&Club:"
		Me.Label4.TextAlign = System.Drawing.ContentAlignment.TopRight
		Me.Label3.BackColor = System.Drawing.SystemColors.Control
		Me.Label3.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label3.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label3.Location = New System.Drawing.Point(16, 136)
		Me.Label3.Name = "Label3"
		Me.Label3.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label3.Size = New System.Drawing.Size(120, 17)
		Me.Label3.TabIndex = 6
		Me.Label3.Text = "&Dame:"
		Me.Label3.TextAlign = System.Drawing.ContentAlignment.TopRight
		Me.lblMeldungen01.BackColor = System.Drawing.SystemColors.Control
		Me.lblMeldungen01.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblMeldungen01.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblMeldungen01.Location = New System.Drawing.Point(0, 392)
		Me.lblMeldungen01.Name = "lblMeldungen01"
		Me.lblMeldungen01.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblMeldungen01.Size = New System.Drawing.Size(417, 17)
		Me.lblMeldungen01.TabIndex = 24
		Me.Label2.BackColor = System.Drawing.SystemColors.Control
		Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label2.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label2.Location = New System.Drawing.Point(16, 112)
		Me.Label2.Name = "Label2"
		Me.Label2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label2.Size = New System.Drawing.Size(120, 17)
		Me.Label2.TabIndex = 4
		Me.Label2.Text = "&Herr:"
		Me.Label2.TextAlign = System.Drawing.ContentAlignment.TopRight
		Me.Label1.BackColor = System.Drawing.SystemColors.Control
		Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label1.Location = New System.Drawing.Point(16, 80)
		Me.Label1.Name = "Label1"
		Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label1.Size = New System.Drawing.Size(120, 17)
		Me.Label1.TabIndex = 0
		Me.Label1.Text = "Nr. / Zeile / Startnr.:"
		Me.Label1.TextAlign = System.Drawing.ContentAlignment.TopRight
		Me.AcceptButton = Me.cmdSpeichern
		Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
		Me.BackColor = System.Drawing.SystemColors.Control
		Me.ClientSize = New System.Drawing.Size(428, 408)
		Me.Controls.Add(Me.txtKlasseZeile)
		Me.Controls.Add(Me.txtTBezeichnung)
		Me.Controls.Add(Me.cmdRecordsLaden)
		Me.Controls.Add(Me.txtAufstieg)
		Me.Controls.Add(Me.txtPunkte)
		Me.Controls.Add(Me.txtPunkteVor)
		Me.Controls.Add(Me.cmdFirst)
		Me.Controls.Add(Me.cmdLast)
		Me.Controls.Add(Me.txtRunde)
		Me.Controls.Add(Me.txtPlatz)
		Me.Controls.Add(Me.txtPaar)
		Me.Controls.Add(Me.txtZeile)
		Me.Controls.Add(Me.txtNr)
		Me.Controls.Add(Me.cmdBrowse)
		Me.Controls.Add(Me.cboBundesland)
		Me.Controls.Add(Me.cboKlub)
		Me.Controls.Add(Me.cboDame)
		Me.Controls.Add(Me.cboHerr)
		Me.Controls.Add(Me.cmdPrev)
		Me.Controls.Add(Me.cmdNext)
		Me.Controls.Add(Me.cmdNeu)
		Me.Controls.Add(Me.cmdListeDrucken)
		Me.Controls.Add(Me.cmdAbbrechen)
		Me.Controls.Add(Me.cmdLoeschen)
		Me.Controls.Add(Me.cmdSpeichern)
		Me.Controls.Add(Me.Label7)
		Me.Controls.Add(Me.Label6)
		Me.Controls.Add(Me.Label5)
		Me.Controls.Add(Me.Label4)
		Me.Controls.Add(Me.Label3)
		Me.Controls.Add(Me.lblMeldungen01)
		Me.Controls.Add(Me.Label2)
		Me.Controls.Add(Me.Label1)
		Me.Cursor = System.Windows.Forms.Cursors.Default
		Me.ForeColor = System.Drawing.SystemColors.WindowText
		Me.Location = New System.Drawing.Point(104, 25)
		Me.Name = "frmEinzelergebnisse"
		Me.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.ShowInTaskbar = False
		Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
		Me.Text = "Einzelergebnisse"
		Me.ResumeLayout(False)

	End Sub
#End Region 
End Class
