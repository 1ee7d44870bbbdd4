<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class frmNennungen
	Inherits System.Windows.Forms.Form
	
	'Form overrides dispose to clean up the component list.
	<System.Diagnostics.DebuggerNonUserCode()> _
	Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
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
	Public WithEvents cmdStreichenCheckIn As System.Windows.Forms.Button
	Public WithEvents cmdImportieren As System.Windows.Forms.Button
	Public WithEvents cboZeile As System.Windows.Forms.ComboBox
	Public WithEvents stbMeldung As AxComctlLib.AxStatusBar
	Public WithEvents cmdStreichen As System.Windows.Forms.Button
	Public WithEvents cmdNrFreigaben As System.Windows.Forms.Button
	Public WithEvents txtAufstieg As System.Windows.Forms.TextBox
	Public WithEvents txtPunkte As System.Windows.Forms.TextBox
	Public WithEvents txtPunkteVor As System.Windows.Forms.TextBox
	Public WithEvents cmdRundeneinteilung As System.Windows.Forms.Button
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
	Public WithEvents lblPunkteVorTurnier As System.Windows.Forms.Label
	Public WithEvents lblPlatzRundePunkte As System.Windows.Forms.Label
	Public WithEvents lblNation As System.Windows.Forms.Label
	Public WithEvents lblKlub As System.Windows.Forms.Label
	Public WithEvents lblDame As System.Windows.Forms.Label
	Public WithEvents lblHerr As System.Windows.Forms.Label
	Public WithEvents lblNrZeilePaar As System.Windows.Forms.Label
	<System.Diagnostics.DebuggerStepThrough()> _
	Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmNennungen))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.cboBundesland = New System.Windows.Forms.ComboBox
        Me.cboKlub = New System.Windows.Forms.ComboBox
        Me.cboDame = New System.Windows.Forms.ComboBox
        Me.cboHerr = New System.Windows.Forms.ComboBox
        Me.cmdStreichenCheckIn = New System.Windows.Forms.Button
        Me.cmdImportieren = New System.Windows.Forms.Button
        Me.cboZeile = New System.Windows.Forms.ComboBox
        Me.stbMeldung = New AxComctlLib.AxStatusBar
        Me.cmdStreichen = New System.Windows.Forms.Button
        Me.cmdNrFreigaben = New System.Windows.Forms.Button
        Me.txtAufstieg = New System.Windows.Forms.TextBox
        Me.txtPunkte = New System.Windows.Forms.TextBox
        Me.txtPunkteVor = New System.Windows.Forms.TextBox
        Me.cmdRundeneinteilung = New System.Windows.Forms.Button
        Me.cmdFirst = New System.Windows.Forms.Button
        Me.cmdLast = New System.Windows.Forms.Button
        Me.txtRunde = New System.Windows.Forms.TextBox
        Me.txtPlatz = New System.Windows.Forms.TextBox
        Me.txtPaar = New System.Windows.Forms.TextBox
        Me.txtZeile = New System.Windows.Forms.TextBox
        Me.txtNr = New System.Windows.Forms.TextBox
        Me.cmdBrowse = New System.Windows.Forms.Button
        Me.cmdPrev = New System.Windows.Forms.Button
        Me.cmdNext = New System.Windows.Forms.Button
        Me.cmdNeu = New System.Windows.Forms.Button
        Me.cmdListeDrucken = New System.Windows.Forms.Button
        Me.cmdAbbrechen = New System.Windows.Forms.Button
        Me.cmdLoeschen = New System.Windows.Forms.Button
        Me.cmdSpeichern = New System.Windows.Forms.Button
        Me.lblPunkteVorTurnier = New System.Windows.Forms.Label
        Me.lblPlatzRundePunkte = New System.Windows.Forms.Label
        Me.lblNation = New System.Windows.Forms.Label
        Me.lblKlub = New System.Windows.Forms.Label
        Me.lblDame = New System.Windows.Forms.Label
        Me.lblHerr = New System.Windows.Forms.Label
        Me.lblNrZeilePaar = New System.Windows.Forms.Label
        Me.txtKlasseVor = New System.Windows.Forms.TextBox
        Me.txtAnzStartsVor = New System.Windows.Forms.TextBox
        Me.txtAnzStartsLaVor = New System.Windows.Forms.TextBox
        Me.txtKlasseLaVor = New System.Windows.Forms.TextBox
        Me.txtPunkteLaVor = New System.Windows.Forms.TextBox
        Me.txtOETSVIDHerr = New System.Windows.Forms.TextBox
        Me.txtOETSVIDDame = New System.Windows.Forms.TextBox
        CType(Me.stbMeldung, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'cboBundesland
        '
        Me.cboBundesland.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Append
        Me.cboBundesland.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.cboBundesland.BackColor = System.Drawing.SystemColors.Window
        Me.cboBundesland.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboBundesland.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboBundesland.Location = New System.Drawing.Point(182, 112)
        Me.cboBundesland.Name = "cboBundesland"
        Me.cboBundesland.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboBundesland.Size = New System.Drawing.Size(265, 21)
        Me.cboBundesland.TabIndex = 11
        Me.ToolTip1.SetToolTip(Me.cboBundesland, "Bundesland (oder auch Nation bei ausl. Paaren)")
        '
        'cboKlub
        '
        Me.cboKlub.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Append
        Me.cboKlub.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.cboKlub.BackColor = System.Drawing.SystemColors.Window
        Me.cboKlub.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboKlub.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboKlub.Location = New System.Drawing.Point(182, 88)
        Me.cboKlub.Name = "cboKlub"
        Me.cboKlub.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboKlub.Size = New System.Drawing.Size(265, 21)
        Me.cboKlub.TabIndex = 9
        Me.ToolTip1.SetToolTip(Me.cboKlub, "Klubbezeichnung (ohne TSK, ...)")
        '
        'cboDame
        '
        Me.cboDame.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Append
        Me.cboDame.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.cboDame.BackColor = System.Drawing.SystemColors.Window
        Me.cboDame.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboDame.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboDame.Location = New System.Drawing.Point(182, 64)
        Me.cboDame.Name = "cboDame"
        Me.cboDame.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboDame.Size = New System.Drawing.Size(265, 21)
        Me.cboDame.TabIndex = 7
        Me.ToolTip1.SetToolTip(Me.cboDame, "Name der Dame (Zuname Vorname)")
        '
        'cboHerr
        '
        Me.cboHerr.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Append
        Me.cboHerr.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.cboHerr.BackColor = System.Drawing.SystemColors.Window
        Me.cboHerr.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboHerr.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboHerr.Location = New System.Drawing.Point(182, 40)
        Me.cboHerr.Name = "cboHerr"
        Me.cboHerr.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboHerr.Size = New System.Drawing.Size(265, 21)
        Me.cboHerr.TabIndex = 5
        Me.ToolTip1.SetToolTip(Me.cboHerr, "Name des Herren (Zuname Vorname)")
        '
        'cmdStreichenCheckIn
        '
        Me.cmdStreichenCheckIn.BackColor = System.Drawing.SystemColors.Control
        Me.cmdStreichenCheckIn.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdStreichenCheckIn.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdStreichenCheckIn.Location = New System.Drawing.Point(54, 353)
        Me.cmdStreichenCheckIn.Name = "cmdStreichenCheckIn"
        Me.cmdStreichenCheckIn.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdStreichenCheckIn.Size = New System.Drawing.Size(113, 25)
        Me.cmdStreichenCheckIn.TabIndex = 36
        Me.cmdStreichenCheckIn.Text = "Streichen lt. CheckIn"
        Me.cmdStreichenCheckIn.UseVisualStyleBackColor = False
        '
        'cmdImportieren
        '
        Me.cmdImportieren.BackColor = System.Drawing.SystemColors.Control
        Me.cmdImportieren.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdImportieren.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdImportieren.Location = New System.Drawing.Point(54, 289)
        Me.cmdImportieren.Name = "cmdImportieren"
        Me.cmdImportieren.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdImportieren.Size = New System.Drawing.Size(113, 25)
        Me.cmdImportieren.TabIndex = 29
        Me.cmdImportieren.Text = "Daten &importieren"
        Me.cmdImportieren.UseVisualStyleBackColor = False
        '
        'cboZeile
        '
        Me.cboZeile.BackColor = System.Drawing.SystemColors.Window
        Me.cboZeile.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboZeile.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboZeile.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboZeile.Location = New System.Drawing.Point(200, 8)
        Me.cboZeile.Name = "cboZeile"
        Me.cboZeile.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboZeile.Size = New System.Drawing.Size(121, 21)
        Me.cboZeile.TabIndex = 33
        '
        'stbMeldung
        '
        Me.stbMeldung.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.stbMeldung.Location = New System.Drawing.Point(0, 394)
        Me.stbMeldung.Name = "stbMeldung"
        Me.stbMeldung.OcxState = CType(resources.GetObject("stbMeldung.OcxState"), System.Windows.Forms.AxHost.State)
        Me.stbMeldung.Size = New System.Drawing.Size(543, 17)
        Me.stbMeldung.TabIndex = 32
        '
        'cmdStreichen
        '
        Me.cmdStreichen.BackColor = System.Drawing.SystemColors.Control
        Me.cmdStreichen.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdStreichen.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdStreichen.Location = New System.Drawing.Point(182, 321)
        Me.cmdStreichen.Name = "cmdStreichen"
        Me.cmdStreichen.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdStreichen.Size = New System.Drawing.Size(113, 25)
        Me.cmdStreichen.TabIndex = 35
        Me.cmdStreichen.Text = "St&reichen"
        Me.cmdStreichen.UseVisualStyleBackColor = False
        '
        'cmdNrFreigaben
        '
        Me.cmdNrFreigaben.BackColor = System.Drawing.SystemColors.Control
        Me.cmdNrFreigaben.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdNrFreigaben.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdNrFreigaben.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdNrFreigaben.Location = New System.Drawing.Point(54, 321)
        Me.cmdNrFreigaben.Name = "cmdNrFreigaben"
        Me.cmdNrFreigaben.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdNrFreigaben.Size = New System.Drawing.Size(113, 26)
        Me.cmdNrFreigaben.TabIndex = 34
        Me.cmdNrFreigaben.Text = "S&tartnr. freigeben"
        Me.cmdNrFreigaben.UseVisualStyleBackColor = False
        '
        'txtAufstieg
        '
        Me.txtAufstieg.AcceptsReturn = True
        Me.txtAufstieg.BackColor = System.Drawing.SystemColors.Window
        Me.txtAufstieg.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtAufstieg.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtAufstieg.Enabled = False
        Me.txtAufstieg.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtAufstieg.Location = New System.Drawing.Point(334, 188)
        Me.txtAufstieg.MaxLength = 0
        Me.txtAufstieg.Name = "txtAufstieg"
        Me.txtAufstieg.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtAufstieg.Size = New System.Drawing.Size(49, 13)
        Me.txtAufstieg.TabIndex = 22
        '
        'txtPunkte
        '
        Me.txtPunkte.AcceptsReturn = True
        Me.txtPunkte.BackColor = System.Drawing.SystemColors.Window
        Me.txtPunkte.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtPunkte.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtPunkte.Enabled = False
        Me.txtPunkte.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtPunkte.Location = New System.Drawing.Point(278, 188)
        Me.txtPunkte.MaxLength = 0
        Me.txtPunkte.Name = "txtPunkte"
        Me.txtPunkte.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtPunkte.Size = New System.Drawing.Size(49, 13)
        Me.txtPunkte.TabIndex = 21
        '
        'txtPunkteVor
        '
        Me.txtPunkteVor.AcceptsReturn = True
        Me.txtPunkteVor.BackColor = System.Drawing.SystemColors.Window
        Me.txtPunkteVor.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtPunkteVor.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtPunkteVor.Location = New System.Drawing.Point(182, 136)
        Me.txtPunkteVor.MaxLength = 0
        Me.txtPunkteVor.Name = "txtPunkteVor"
        Me.txtPunkteVor.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtPunkteVor.Size = New System.Drawing.Size(57, 20)
        Me.txtPunkteVor.TabIndex = 13
        Me.ToolTip1.SetToolTip(Me.txtPunkteVor, "Standard: Punkte vor Turnier")
        '
        'cmdRundeneinteilung
        '
        Me.cmdRundeneinteilung.BackColor = System.Drawing.SystemColors.Control
        Me.cmdRundeneinteilung.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdRundeneinteilung.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdRundeneinteilung.Location = New System.Drawing.Point(182, 353)
        Me.cmdRundeneinteilung.Name = "cmdRundeneinteilung"
        Me.cmdRundeneinteilung.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdRundeneinteilung.Size = New System.Drawing.Size(113, 25)
        Me.cmdRundeneinteilung.TabIndex = 37
        Me.cmdRundeneinteilung.Text = "&Rundeneinteilung"
        Me.cmdRundeneinteilung.UseVisualStyleBackColor = False
        '
        'cmdFirst
        '
        Me.cmdFirst.BackColor = System.Drawing.SystemColors.Control
        Me.cmdFirst.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdFirst.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdFirst.Location = New System.Drawing.Point(182, 289)
        Me.cmdFirst.Name = "cmdFirst"
        Me.cmdFirst.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdFirst.Size = New System.Drawing.Size(25, 25)
        Me.cmdFirst.TabIndex = 30
        Me.cmdFirst.Text = "&<<"
        Me.cmdFirst.UseVisualStyleBackColor = False
        '
        'cmdLast
        '
        Me.cmdLast.BackColor = System.Drawing.SystemColors.Control
        Me.cmdLast.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdLast.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdLast.Location = New System.Drawing.Point(398, 289)
        Me.cmdLast.Name = "cmdLast"
        Me.cmdLast.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdLast.Size = New System.Drawing.Size(25, 25)
        Me.cmdLast.TabIndex = 33
        Me.cmdLast.Text = ">&>"
        Me.cmdLast.UseVisualStyleBackColor = False
        '
        'txtRunde
        '
        Me.txtRunde.AcceptsReturn = True
        Me.txtRunde.BackColor = System.Drawing.SystemColors.Control
        Me.txtRunde.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtRunde.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtRunde.Enabled = False
        Me.txtRunde.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtRunde.Location = New System.Drawing.Point(230, 188)
        Me.txtRunde.MaxLength = 0
        Me.txtRunde.Name = "txtRunde"
        Me.txtRunde.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtRunde.Size = New System.Drawing.Size(41, 13)
        Me.txtRunde.TabIndex = 16
        '
        'txtPlatz
        '
        Me.txtPlatz.AcceptsReturn = True
        Me.txtPlatz.BackColor = System.Drawing.SystemColors.Control
        Me.txtPlatz.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtPlatz.Enabled = False
        Me.txtPlatz.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtPlatz.Location = New System.Drawing.Point(182, 188)
        Me.txtPlatz.MaxLength = 0
        Me.txtPlatz.Name = "txtPlatz"
        Me.txtPlatz.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtPlatz.Size = New System.Drawing.Size(41, 20)
        Me.txtPlatz.TabIndex = 20
        '
        'txtPaar
        '
        Me.txtPaar.AcceptsReturn = True
        Me.txtPaar.BackColor = System.Drawing.SystemColors.Window
        Me.txtPaar.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtPaar.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtPaar.Enabled = False
        Me.txtPaar.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtPaar.Location = New System.Drawing.Point(328, 8)
        Me.txtPaar.MaxLength = 0
        Me.txtPaar.Name = "txtPaar"
        Me.txtPaar.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtPaar.Size = New System.Drawing.Size(41, 13)
        Me.txtPaar.TabIndex = 3
        '
        'txtZeile
        '
        Me.txtZeile.AcceptsReturn = True
        Me.txtZeile.BackColor = System.Drawing.SystemColors.Window
        Me.txtZeile.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtZeile.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtZeile.Enabled = False
        Me.txtZeile.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtZeile.Location = New System.Drawing.Point(384, 8)
        Me.txtZeile.MaxLength = 0
        Me.txtZeile.Name = "txtZeile"
        Me.txtZeile.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtZeile.Size = New System.Drawing.Size(33, 13)
        Me.txtZeile.TabIndex = 2
        '
        'txtNr
        '
        Me.txtNr.AcceptsReturn = True
        Me.txtNr.BackColor = System.Drawing.SystemColors.Window
        Me.txtNr.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtNr.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtNr.Enabled = False
        Me.txtNr.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtNr.Location = New System.Drawing.Point(152, 8)
        Me.txtNr.MaxLength = 0
        Me.txtNr.Name = "txtNr"
        Me.txtNr.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtNr.Size = New System.Drawing.Size(41, 13)
        Me.txtNr.TabIndex = 1
        '
        'cmdBrowse
        '
        Me.cmdBrowse.BackColor = System.Drawing.SystemColors.Control
        Me.cmdBrowse.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdBrowse.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdBrowse.Location = New System.Drawing.Point(310, 257)
        Me.cmdBrowse.Name = "cmdBrowse"
        Me.cmdBrowse.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdBrowse.Size = New System.Drawing.Size(113, 25)
        Me.cmdBrowse.TabIndex = 28
        Me.cmdBrowse.Text = "&Browse"
        Me.cmdBrowse.UseVisualStyleBackColor = False
        '
        'cmdPrev
        '
        Me.cmdPrev.BackColor = System.Drawing.SystemColors.Control
        Me.cmdPrev.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdPrev.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdPrev.Location = New System.Drawing.Point(206, 289)
        Me.cmdPrev.Name = "cmdPrev"
        Me.cmdPrev.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdPrev.Size = New System.Drawing.Size(89, 25)
        Me.cmdPrev.TabIndex = 31
        Me.cmdPrev.Text = "&vorheriger Satz"
        Me.cmdPrev.UseVisualStyleBackColor = False
        '
        'cmdNext
        '
        Me.cmdNext.BackColor = System.Drawing.SystemColors.Control
        Me.cmdNext.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdNext.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdNext.Location = New System.Drawing.Point(310, 289)
        Me.cmdNext.Name = "cmdNext"
        Me.cmdNext.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdNext.Size = New System.Drawing.Size(89, 25)
        Me.cmdNext.TabIndex = 32
        Me.cmdNext.Text = "&folgender Satz"
        Me.cmdNext.UseVisualStyleBackColor = False
        '
        'cmdNeu
        '
        Me.cmdNeu.BackColor = System.Drawing.SystemColors.Control
        Me.cmdNeu.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdNeu.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdNeu.Location = New System.Drawing.Point(54, 257)
        Me.cmdNeu.Name = "cmdNeu"
        Me.cmdNeu.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdNeu.Size = New System.Drawing.Size(113, 25)
        Me.cmdNeu.TabIndex = 26
        Me.cmdNeu.Text = "&Neuer Satz"
        Me.cmdNeu.UseVisualStyleBackColor = False
        '
        'cmdListeDrucken
        '
        Me.cmdListeDrucken.BackColor = System.Drawing.SystemColors.Control
        Me.cmdListeDrucken.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdListeDrucken.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdListeDrucken.Location = New System.Drawing.Point(182, 257)
        Me.cmdListeDrucken.Name = "cmdListeDrucken"
        Me.cmdListeDrucken.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdListeDrucken.Size = New System.Drawing.Size(113, 25)
        Me.cmdListeDrucken.TabIndex = 27
        Me.cmdListeDrucken.Text = "Liste &drucken"
        Me.cmdListeDrucken.UseVisualStyleBackColor = False
        '
        'cmdAbbrechen
        '
        Me.cmdAbbrechen.BackColor = System.Drawing.SystemColors.Control
        Me.cmdAbbrechen.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdAbbrechen.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdAbbrechen.Location = New System.Drawing.Point(310, 225)
        Me.cmdAbbrechen.Name = "cmdAbbrechen"
        Me.cmdAbbrechen.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdAbbrechen.Size = New System.Drawing.Size(113, 25)
        Me.cmdAbbrechen.TabIndex = 25
        Me.cmdAbbrechen.Text = "&Abbrechen"
        Me.cmdAbbrechen.UseVisualStyleBackColor = False
        '
        'cmdLoeschen
        '
        Me.cmdLoeschen.BackColor = System.Drawing.SystemColors.Control
        Me.cmdLoeschen.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdLoeschen.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdLoeschen.Location = New System.Drawing.Point(182, 225)
        Me.cmdLoeschen.Name = "cmdLoeschen"
        Me.cmdLoeschen.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdLoeschen.Size = New System.Drawing.Size(113, 25)
        Me.cmdLoeschen.TabIndex = 24
        Me.cmdLoeschen.Text = "&Löschen"
        Me.cmdLoeschen.UseVisualStyleBackColor = False
        '
        'cmdSpeichern
        '
        Me.cmdSpeichern.BackColor = System.Drawing.SystemColors.Control
        Me.cmdSpeichern.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdSpeichern.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdSpeichern.Location = New System.Drawing.Point(54, 225)
        Me.cmdSpeichern.Name = "cmdSpeichern"
        Me.cmdSpeichern.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdSpeichern.Size = New System.Drawing.Size(113, 25)
        Me.cmdSpeichern.TabIndex = 23
        Me.cmdSpeichern.Text = "&Speichern"
        Me.cmdSpeichern.UseVisualStyleBackColor = False
        '
        'lblPunkteVorTurnier
        '
        Me.lblPunkteVorTurnier.BackColor = System.Drawing.SystemColors.Control
        Me.lblPunkteVorTurnier.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblPunkteVorTurnier.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblPunkteVorTurnier.Location = New System.Drawing.Point(2, 136)
        Me.lblPunkteVorTurnier.Name = "lblPunkteVorTurnier"
        Me.lblPunkteVorTurnier.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblPunkteVorTurnier.Size = New System.Drawing.Size(174, 17)
        Me.lblPunkteVorTurnier.TabIndex = 12
        Me.lblPunkteVorTurnier.Text = "Vor Turnier (Punkte/Klasse/Starts):"
        Me.lblPunkteVorTurnier.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblPlatzRundePunkte
        '
        Me.lblPlatzRundePunkte.BackColor = System.Drawing.SystemColors.Control
        Me.lblPlatzRundePunkte.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblPlatzRundePunkte.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblPlatzRundePunkte.Location = New System.Drawing.Point(0, 188)
        Me.lblPlatzRundePunkte.Name = "lblPlatzRundePunkte"
        Me.lblPlatzRundePunkte.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblPlatzRundePunkte.Size = New System.Drawing.Size(176, 17)
        Me.lblPlatzRundePunkte.TabIndex = 19
        Me.lblPlatzRundePunkte.Text = "Platz / Runde / Punkte:"
        Me.lblPlatzRundePunkte.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblNation
        '
        Me.lblNation.BackColor = System.Drawing.SystemColors.Control
        Me.lblNation.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblNation.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblNation.Location = New System.Drawing.Point(56, 112)
        Me.lblNation.Name = "lblNation"
        Me.lblNation.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblNation.Size = New System.Drawing.Size(120, 17)
        Me.lblNation.TabIndex = 10
        Me.lblNation.Text = "&Bundesland:"
        Me.lblNation.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblKlub
        '
        Me.lblKlub.BackColor = System.Drawing.SystemColors.Control
        Me.lblKlub.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblKlub.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblKlub.Location = New System.Drawing.Point(56, 88)
        Me.lblKlub.Name = "lblKlub"
        Me.lblKlub.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblKlub.Size = New System.Drawing.Size(120, 17)
        Me.lblKlub.TabIndex = 8
        Me.lblKlub.Text = "&Club:"
        Me.lblKlub.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblDame
        '
        Me.lblDame.BackColor = System.Drawing.SystemColors.Control
        Me.lblDame.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblDame.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblDame.Location = New System.Drawing.Point(56, 64)
        Me.lblDame.Name = "lblDame"
        Me.lblDame.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblDame.Size = New System.Drawing.Size(120, 17)
        Me.lblDame.TabIndex = 6
        Me.lblDame.Text = "&Dame:"
        Me.lblDame.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblHerr
        '
        Me.lblHerr.BackColor = System.Drawing.SystemColors.Control
        Me.lblHerr.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblHerr.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblHerr.Location = New System.Drawing.Point(56, 40)
        Me.lblHerr.Name = "lblHerr"
        Me.lblHerr.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblHerr.Size = New System.Drawing.Size(120, 17)
        Me.lblHerr.TabIndex = 4
        Me.lblHerr.Text = "&Herr:"
        Me.lblHerr.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblNrZeilePaar
        '
        Me.lblNrZeilePaar.BackColor = System.Drawing.SystemColors.Control
        Me.lblNrZeilePaar.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblNrZeilePaar.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblNrZeilePaar.Location = New System.Drawing.Point(24, 8)
        Me.lblNrZeilePaar.Name = "lblNrZeilePaar"
        Me.lblNrZeilePaar.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblNrZeilePaar.Size = New System.Drawing.Size(120, 17)
        Me.lblNrZeilePaar.TabIndex = 0
        Me.lblNrZeilePaar.Text = "Nr. / Zeile / Paar:"
        Me.lblNrZeilePaar.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txtKlasseVor
        '
        Me.txtKlasseVor.AcceptsReturn = True
        Me.txtKlasseVor.BackColor = System.Drawing.SystemColors.Window
        Me.txtKlasseVor.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtKlasseVor.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtKlasseVor.Location = New System.Drawing.Point(245, 136)
        Me.txtKlasseVor.MaxLength = 0
        Me.txtKlasseVor.Name = "txtKlasseVor"
        Me.txtKlasseVor.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtKlasseVor.Size = New System.Drawing.Size(57, 20)
        Me.txtKlasseVor.TabIndex = 14
        Me.ToolTip1.SetToolTip(Me.txtKlasseVor, "Standard: Klasse vor Turnier")
        '
        'txtAnzStartsVor
        '
        Me.txtAnzStartsVor.AcceptsReturn = True
        Me.txtAnzStartsVor.BackColor = System.Drawing.SystemColors.Window
        Me.txtAnzStartsVor.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtAnzStartsVor.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtAnzStartsVor.Location = New System.Drawing.Point(308, 136)
        Me.txtAnzStartsVor.MaxLength = 0
        Me.txtAnzStartsVor.Name = "txtAnzStartsVor"
        Me.txtAnzStartsVor.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtAnzStartsVor.Size = New System.Drawing.Size(57, 20)
        Me.txtAnzStartsVor.TabIndex = 15
        Me.ToolTip1.SetToolTip(Me.txtAnzStartsVor, "Standard: Anz. Starts vor Turnier")
        '
        'txtAnzStartsLaVor
        '
        Me.txtAnzStartsLaVor.AcceptsReturn = True
        Me.txtAnzStartsLaVor.BackColor = System.Drawing.SystemColors.Window
        Me.txtAnzStartsLaVor.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtAnzStartsLaVor.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtAnzStartsLaVor.Location = New System.Drawing.Point(308, 162)
        Me.txtAnzStartsLaVor.MaxLength = 0
        Me.txtAnzStartsLaVor.Name = "txtAnzStartsLaVor"
        Me.txtAnzStartsLaVor.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtAnzStartsLaVor.Size = New System.Drawing.Size(57, 20)
        Me.txtAnzStartsLaVor.TabIndex = 18
        Me.ToolTip1.SetToolTip(Me.txtAnzStartsLaVor, "Latein: Anz. Starts vor Turnier")
        '
        'txtKlasseLaVor
        '
        Me.txtKlasseLaVor.AcceptsReturn = True
        Me.txtKlasseLaVor.BackColor = System.Drawing.SystemColors.Window
        Me.txtKlasseLaVor.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtKlasseLaVor.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtKlasseLaVor.Location = New System.Drawing.Point(245, 162)
        Me.txtKlasseLaVor.MaxLength = 0
        Me.txtKlasseLaVor.Name = "txtKlasseLaVor"
        Me.txtKlasseLaVor.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtKlasseLaVor.Size = New System.Drawing.Size(57, 20)
        Me.txtKlasseLaVor.TabIndex = 17
        Me.ToolTip1.SetToolTip(Me.txtKlasseLaVor, "Latein: Klasse vor Turnier")
        '
        'txtPunkteLaVor
        '
        Me.txtPunkteLaVor.AcceptsReturn = True
        Me.txtPunkteLaVor.BackColor = System.Drawing.SystemColors.Window
        Me.txtPunkteLaVor.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtPunkteLaVor.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtPunkteLaVor.Location = New System.Drawing.Point(182, 162)
        Me.txtPunkteLaVor.MaxLength = 0
        Me.txtPunkteLaVor.Name = "txtPunkteLaVor"
        Me.txtPunkteLaVor.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtPunkteLaVor.Size = New System.Drawing.Size(57, 20)
        Me.txtPunkteLaVor.TabIndex = 16
        Me.ToolTip1.SetToolTip(Me.txtPunkteLaVor, "Latein: Punkte vor Turnier")
        '
        'txtOETSVIDHerr
        '
        Me.txtOETSVIDHerr.AcceptsReturn = True
        Me.txtOETSVIDHerr.BackColor = System.Drawing.SystemColors.Window
        Me.txtOETSVIDHerr.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtOETSVIDHerr.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtOETSVIDHerr.Location = New System.Drawing.Point(453, 41)
        Me.txtOETSVIDHerr.MaxLength = 0
        Me.txtOETSVIDHerr.Name = "txtOETSVIDHerr"
        Me.txtOETSVIDHerr.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtOETSVIDHerr.Size = New System.Drawing.Size(78, 20)
        Me.txtOETSVIDHerr.TabIndex = 38
        Me.ToolTip1.SetToolTip(Me.txtOETSVIDHerr, "ÖTSV-ID Herr")
        '
        'txtOETSVIDDame
        '
        Me.txtOETSVIDDame.AcceptsReturn = True
        Me.txtOETSVIDDame.BackColor = System.Drawing.SystemColors.Window
        Me.txtOETSVIDDame.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtOETSVIDDame.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtOETSVIDDame.Location = New System.Drawing.Point(453, 65)
        Me.txtOETSVIDDame.MaxLength = 0
        Me.txtOETSVIDDame.Name = "txtOETSVIDDame"
        Me.txtOETSVIDDame.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtOETSVIDDame.Size = New System.Drawing.Size(78, 20)
        Me.txtOETSVIDDame.TabIndex = 39
        Me.ToolTip1.SetToolTip(Me.txtOETSVIDDame, "ÖTSV-ID Dame")
        '
        'frmNennungen
        '
        Me.AcceptButton = Me.cmdSpeichern
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(543, 411)
        Me.Controls.Add(Me.txtOETSVIDDame)
        Me.Controls.Add(Me.txtOETSVIDHerr)
        Me.Controls.Add(Me.txtAnzStartsLaVor)
        Me.Controls.Add(Me.txtKlasseLaVor)
        Me.Controls.Add(Me.txtPunkteLaVor)
        Me.Controls.Add(Me.txtAnzStartsVor)
        Me.Controls.Add(Me.txtKlasseVor)
        Me.Controls.Add(Me.cmdStreichenCheckIn)
        Me.Controls.Add(Me.cmdImportieren)
        Me.Controls.Add(Me.cboZeile)
        Me.Controls.Add(Me.stbMeldung)
        Me.Controls.Add(Me.cmdStreichen)
        Me.Controls.Add(Me.cmdNrFreigaben)
        Me.Controls.Add(Me.txtAufstieg)
        Me.Controls.Add(Me.txtPunkte)
        Me.Controls.Add(Me.txtPunkteVor)
        Me.Controls.Add(Me.cmdRundeneinteilung)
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
        Me.Controls.Add(Me.lblPunkteVorTurnier)
        Me.Controls.Add(Me.lblPlatzRundePunkte)
        Me.Controls.Add(Me.lblNation)
        Me.Controls.Add(Me.lblKlub)
        Me.Controls.Add(Me.lblDame)
        Me.Controls.Add(Me.lblHerr)
        Me.Controls.Add(Me.lblNrZeilePaar)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Location = New System.Drawing.Point(104, 95)
        Me.Name = "frmNennungen"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Nennungen"
        CType(Me.stbMeldung, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
	Public WithEvents txtKlasseVor As System.Windows.Forms.TextBox
	Public WithEvents txtAnzStartsVor As System.Windows.Forms.TextBox
	Public WithEvents txtAnzStartsLaVor As System.Windows.Forms.TextBox
	Public WithEvents txtKlasseLaVor As System.Windows.Forms.TextBox
	Public WithEvents txtPunkteLaVor As System.Windows.Forms.TextBox
	Public WithEvents txtOETSVIDHerr As System.Windows.Forms.TextBox
	Public WithEvents txtOETSVIDDame As System.Windows.Forms.TextBox
End Class
