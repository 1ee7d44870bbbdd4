Partial Class frmWertung
	Inherits System.Windows.Forms.Form

	'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
	'Das Bearbeiten ist mit dem Windows Form Designer möglich.
	'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
	<System.Diagnostics.DebuggerStepThrough()> _
	Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container
		Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmWertung))
		Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
		Me.chkEinstellig = New System.Windows.Forms.CheckBox
		Me.chkEinsWeiter = New System.Windows.Forms.CheckBox
		Me.cmdEinzelwertungNacherfassung = New System.Windows.Forms.Button
		Me.cmdEinzelwertungen = New System.Windows.Forms.Button
		Me.stbMeldung = New AxComctlLib.AxStatusBar
		Me.Text1 = New System.Windows.Forms.TextBox
		Me.txtAnzPaare = New System.Windows.Forms.TextBox
		Me.cmdWertungOnline = New System.Windows.Forms.Button
		Me.cmdRundeneinteilung = New System.Windows.Forms.Button
		Me.cmdDrucken = New System.Windows.Forms.Button
		Me.cmdWertung = New System.Windows.Forms.Button
		Me.cmdAbbrechen = New System.Windows.Forms.Button
		Me.cmdPrev = New System.Windows.Forms.Button
		Me.cmdNext = New System.Windows.Forms.Button
		Me.txtTanz = New System.Windows.Forms.TextBox
		Me.cmdMaskeLoeschen = New System.Windows.Forms.Button
		Me.cmdSpeichern = New System.Windows.Forms.Button
		Me.txtStartnummer = New System.Windows.Forms.TextBox
		Me.txtRunde = New System.Windows.Forms.TextBox
		Me.txtStartklasse = New System.Windows.Forms.TextBox
		Me.txtTurnier = New System.Windows.Forms.TextBox
		Me.lblAnzPaare = New System.Windows.Forms.Label
		Me.lblMeldung01 = New System.Windows.Forms.Label
		Me.lblTanz = New System.Windows.Forms.Label
		Me.lblStartnummer = New System.Windows.Forms.Label
		Me.Label1 = New System.Windows.Forms.Label
		Me.Grid1 = New System.Windows.Forms.DataGridView
		Me.cmdPDADatenLesen = New System.Windows.Forms.Button
		Me.cmdPDADatenAuto = New System.Windows.Forms.Button
		Me.cmdWeiter = New System.Windows.Forms.Button
		Me.lblLastAccess = New System.Windows.Forms.Label
		Me.grdZwischenergebnis = New System.Windows.Forms.DataGridView
		Me.cmdZwischenergebnisRechnen = New System.Windows.Forms.Button
		CType(Me.stbMeldung, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.Grid1, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.grdZwischenergebnis, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.SuspendLayout()
		'
		'chkEinstellig
		'
		Me.chkEinstellig.BackColor = System.Drawing.SystemColors.Control
		Me.chkEinstellig.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkEinstellig.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkEinstellig.Location = New System.Drawing.Point(144, 160)
		Me.chkEinstellig.Name = "chkEinstellig"
		Me.chkEinstellig.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkEinstellig.Size = New System.Drawing.Size(233, 17)
		Me.chkEinstellig.TabIndex = 25
		Me.chkEinstellig.Text = "Eingabe immer einstellig"
		Me.ToolTip1.SetToolTip(Me.chkEinstellig, "Wenn Eingabe immer einstellig springt der Cursors sofort zum nächsten Feld")
		Me.chkEinstellig.UseVisualStyleBackColor = False
		'
		'chkEinsWeiter
		'
		Me.chkEinsWeiter.BackColor = System.Drawing.SystemColors.Control
		Me.chkEinsWeiter.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkEinsWeiter.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkEinsWeiter.Location = New System.Drawing.Point(144, 176)
		Me.chkEinsWeiter.Name = "chkEinsWeiter"
		Me.chkEinsWeiter.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkEinsWeiter.Size = New System.Drawing.Size(233, 17)
		Me.chkEinsWeiter.TabIndex = 24
		Me.chkEinsWeiter.Text = "Eingabe automatisch weiter"
		Me.ToolTip1.SetToolTip(Me.chkEinsWeiter, "Bei der Wertungseingabe automatisch ein Feld weiterspringen")
		Me.chkEinsWeiter.UseVisualStyleBackColor = False
		Me.chkEinsWeiter.Visible = False
		'
		'cmdEinzelwertungNacherfassung
		'
		Me.cmdEinzelwertungNacherfassung.BackColor = System.Drawing.SystemColors.Control
		Me.cmdEinzelwertungNacherfassung.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdEinzelwertungNacherfassung.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdEinzelwertungNacherfassung.Location = New System.Drawing.Point(352, 64)
		Me.cmdEinzelwertungNacherfassung.Name = "cmdEinzelwertungNacherfassung"
		Me.cmdEinzelwertungNacherfassung.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdEinzelwertungNacherfassung.Size = New System.Drawing.Size(41, 25)
		Me.cmdEinzelwertungNacherfassung.TabIndex = 26
		Me.cmdEinzelwertungNacherfassung.Text = "Nach"
		Me.cmdEinzelwertungNacherfassung.UseVisualStyleBackColor = False
		'
		'cmdEinzelwertungen
		'
		Me.cmdEinzelwertungen.BackColor = System.Drawing.SystemColors.Control
		Me.cmdEinzelwertungen.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdEinzelwertungen.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdEinzelwertungen.Location = New System.Drawing.Point(384, 160)
		Me.cmdEinzelwertungen.Name = "cmdEinzelwertungen"
		Me.cmdEinzelwertungen.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdEinzelwertungen.Size = New System.Drawing.Size(113, 25)
		Me.cmdEinzelwertungen.TabIndex = 23
		Me.cmdEinzelwertungen.Text = "&Einzelwertungen"
		Me.cmdEinzelwertungen.UseVisualStyleBackColor = False
		'
		'stbMeldung
		'
		Me.stbMeldung.Dock = System.Windows.Forms.DockStyle.Bottom
		Me.stbMeldung.Location = New System.Drawing.Point(0, 415)
		Me.stbMeldung.Name = "stbMeldung"
		Me.stbMeldung.OcxState = CType(resources.GetObject("stbMeldung.OcxState"), System.Windows.Forms.AxHost.State)
		Me.stbMeldung.Size = New System.Drawing.Size(884, 17)
		Me.stbMeldung.TabIndex = 22
		'
		'Text1
		'
		Me.Text1.AcceptsReturn = True
		Me.Text1.BackColor = System.Drawing.SystemColors.Window
		Me.Text1.BorderStyle = System.Windows.Forms.BorderStyle.None
		Me.Text1.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.Text1.ForeColor = System.Drawing.SystemColors.WindowText
		Me.Text1.Location = New System.Drawing.Point(400, 64)
		Me.Text1.MaxLength = 0
		Me.Text1.Name = "Text1"
		Me.Text1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Text1.Size = New System.Drawing.Size(81, 13)
		Me.Text1.TabIndex = 21
		Me.Text1.Visible = False
		'
		'txtAnzPaare
		'
		Me.txtAnzPaare.AcceptsReturn = True
		Me.txtAnzPaare.BackColor = System.Drawing.SystemColors.Window
		Me.txtAnzPaare.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtAnzPaare.Enabled = False
		Me.txtAnzPaare.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtAnzPaare.Location = New System.Drawing.Point(456, 16)
		Me.txtAnzPaare.MaxLength = 0
		Me.txtAnzPaare.Name = "txtAnzPaare"
		Me.txtAnzPaare.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtAnzPaare.Size = New System.Drawing.Size(41, 20)
		Me.txtAnzPaare.TabIndex = 19
		'
		'cmdWertungOnline
		'
		Me.cmdWertungOnline.BackColor = System.Drawing.SystemColors.Control
		Me.cmdWertungOnline.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdWertungOnline.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdWertungOnline.Location = New System.Drawing.Point(16, 128)
		Me.cmdWertungOnline.Name = "cmdWertungOnline"
		Me.cmdWertungOnline.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdWertungOnline.Size = New System.Drawing.Size(121, 25)
		Me.cmdWertungOnline.TabIndex = 17
		Me.cmdWertungOnline.Text = "Wertung &online"
		Me.cmdWertungOnline.UseVisualStyleBackColor = False
		'
		'cmdRundeneinteilung
		'
		Me.cmdRundeneinteilung.BackColor = System.Drawing.SystemColors.Control
		Me.cmdRundeneinteilung.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdRundeneinteilung.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdRundeneinteilung.Location = New System.Drawing.Point(16, 160)
		Me.cmdRundeneinteilung.Name = "cmdRundeneinteilung"
		Me.cmdRundeneinteilung.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdRundeneinteilung.Size = New System.Drawing.Size(121, 25)
		Me.cmdRundeneinteilung.TabIndex = 16
		Me.cmdRundeneinteilung.Text = "&Rundeneinteilung"
		Me.cmdRundeneinteilung.UseVisualStyleBackColor = False
		'
		'cmdDrucken
		'
		Me.cmdDrucken.BackColor = System.Drawing.SystemColors.Control
		Me.cmdDrucken.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdDrucken.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdDrucken.Location = New System.Drawing.Point(384, 128)
		Me.cmdDrucken.Name = "cmdDrucken"
		Me.cmdDrucken.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdDrucken.Size = New System.Drawing.Size(113, 25)
		Me.cmdDrucken.TabIndex = 14
		Me.cmdDrucken.Text = "&Drucken"
		Me.cmdDrucken.UseVisualStyleBackColor = False
		'
		'cmdWertung
		'
		Me.cmdWertung.BackColor = System.Drawing.SystemColors.Control
		Me.cmdWertung.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdWertung.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdWertung.Location = New System.Drawing.Point(384, 96)
		Me.cmdWertung.Name = "cmdWertung"
		Me.cmdWertung.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdWertung.Size = New System.Drawing.Size(113, 25)
		Me.cmdWertung.TabIndex = 13
		Me.cmdWertung.Text = "&Wertung starten"
		Me.cmdWertung.UseVisualStyleBackColor = False
		'
		'cmdAbbrechen
		'
		Me.cmdAbbrechen.BackColor = System.Drawing.SystemColors.Control
		Me.cmdAbbrechen.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdAbbrechen.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdAbbrechen.Location = New System.Drawing.Point(272, 96)
		Me.cmdAbbrechen.Name = "cmdAbbrechen"
		Me.cmdAbbrechen.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdAbbrechen.Size = New System.Drawing.Size(105, 25)
		Me.cmdAbbrechen.TabIndex = 12
		Me.cmdAbbrechen.Text = "&Abbrechen"
		Me.cmdAbbrechen.UseVisualStyleBackColor = False
		'
		'cmdPrev
		'
		Me.cmdPrev.BackColor = System.Drawing.SystemColors.Control
		Me.cmdPrev.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdPrev.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdPrev.Location = New System.Drawing.Point(144, 128)
		Me.cmdPrev.Name = "cmdPrev"
		Me.cmdPrev.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdPrev.Size = New System.Drawing.Size(121, 25)
		Me.cmdPrev.TabIndex = 11
		Me.cmdPrev.Text = "vorherige ..."
		Me.cmdPrev.UseVisualStyleBackColor = False
		'
		'cmdNext
		'
		Me.cmdNext.BackColor = System.Drawing.SystemColors.Control
		Me.cmdNext.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdNext.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdNext.Location = New System.Drawing.Point(272, 128)
		Me.cmdNext.Name = "cmdNext"
		Me.cmdNext.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdNext.Size = New System.Drawing.Size(105, 25)
		Me.cmdNext.TabIndex = 10
		Me.cmdNext.Text = "nächst ..."
		Me.cmdNext.UseVisualStyleBackColor = False
		'
		'txtTanz
		'
		Me.txtTanz.AcceptsReturn = True
		Me.txtTanz.BackColor = System.Drawing.SystemColors.Window
		Me.txtTanz.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtTanz.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtTanz.Location = New System.Drawing.Point(208, 64)
		Me.txtTanz.MaxLength = 0
		Me.txtTanz.Name = "txtTanz"
		Me.txtTanz.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtTanz.Size = New System.Drawing.Size(129, 20)
		Me.txtTanz.TabIndex = 9
		'
		'cmdMaskeLoeschen
		'
		Me.cmdMaskeLoeschen.BackColor = System.Drawing.SystemColors.Control
		Me.cmdMaskeLoeschen.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdMaskeLoeschen.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdMaskeLoeschen.Location = New System.Drawing.Point(144, 96)
		Me.cmdMaskeLoeschen.Name = "cmdMaskeLoeschen"
		Me.cmdMaskeLoeschen.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdMaskeLoeschen.Size = New System.Drawing.Size(121, 25)
		Me.cmdMaskeLoeschen.TabIndex = 2
		Me.cmdMaskeLoeschen.Text = "Maske &löschen"
		Me.cmdMaskeLoeschen.UseVisualStyleBackColor = False
		'
		'cmdSpeichern
		'
		Me.cmdSpeichern.BackColor = System.Drawing.SystemColors.Control
		Me.cmdSpeichern.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdSpeichern.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdSpeichern.Location = New System.Drawing.Point(16, 96)
		Me.cmdSpeichern.Name = "cmdSpeichern"
		Me.cmdSpeichern.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdSpeichern.Size = New System.Drawing.Size(121, 25)
		Me.cmdSpeichern.TabIndex = 7
		Me.cmdSpeichern.Text = "&Speichern"
		Me.cmdSpeichern.UseVisualStyleBackColor = False
		'
		'txtStartnummer
		'
		Me.txtStartnummer.AcceptsReturn = True
		Me.txtStartnummer.BackColor = System.Drawing.SystemColors.Window
		Me.txtStartnummer.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtStartnummer.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtStartnummer.Location = New System.Drawing.Point(208, 40)
		Me.txtStartnummer.MaxLength = 0
		Me.txtStartnummer.Name = "txtStartnummer"
		Me.txtStartnummer.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtStartnummer.Size = New System.Drawing.Size(41, 20)
		Me.txtStartnummer.TabIndex = 6
		'
		'txtRunde
		'
		Me.txtRunde.AcceptsReturn = True
		Me.txtRunde.BackColor = System.Drawing.SystemColors.Window
		Me.txtRunde.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtRunde.Enabled = False
		Me.txtRunde.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtRunde.Location = New System.Drawing.Point(304, 16)
		Me.txtRunde.MaxLength = 0
		Me.txtRunde.Name = "txtRunde"
		Me.txtRunde.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtRunde.Size = New System.Drawing.Size(41, 20)
		Me.txtRunde.TabIndex = 4
		'
		'txtStartklasse
		'
		Me.txtStartklasse.AcceptsReturn = True
		Me.txtStartklasse.BackColor = System.Drawing.SystemColors.Window
		Me.txtStartklasse.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtStartklasse.Enabled = False
		Me.txtStartklasse.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtStartklasse.Location = New System.Drawing.Point(256, 16)
		Me.txtStartklasse.MaxLength = 0
		Me.txtStartklasse.Name = "txtStartklasse"
		Me.txtStartklasse.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtStartklasse.Size = New System.Drawing.Size(41, 20)
		Me.txtStartklasse.TabIndex = 3
		'
		'txtTurnier
		'
		Me.txtTurnier.AcceptsReturn = True
		Me.txtTurnier.BackColor = System.Drawing.SystemColors.Window
		Me.txtTurnier.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtTurnier.Enabled = False
		Me.txtTurnier.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtTurnier.Location = New System.Drawing.Point(208, 16)
		Me.txtTurnier.MaxLength = 0
		Me.txtTurnier.Name = "txtTurnier"
		Me.txtTurnier.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtTurnier.Size = New System.Drawing.Size(41, 20)
		Me.txtTurnier.TabIndex = 1
		'
		'lblAnzPaare
		'
		Me.lblAnzPaare.BackColor = System.Drawing.SystemColors.Control
		Me.lblAnzPaare.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblAnzPaare.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblAnzPaare.Location = New System.Drawing.Point(368, 16)
		Me.lblAnzPaare.Name = "lblAnzPaare"
		Me.lblAnzPaare.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblAnzPaare.Size = New System.Drawing.Size(81, 17)
		Me.lblAnzPaare.TabIndex = 18
		Me.lblAnzPaare.Text = "Anz. Paare:"
		Me.lblAnzPaare.TextAlign = System.Drawing.ContentAlignment.TopRight
		'
		'lblMeldung01
		'
		Me.lblMeldung01.BackColor = System.Drawing.SystemColors.Control
		Me.lblMeldung01.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblMeldung01.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblMeldung01.Location = New System.Drawing.Point(376, 40)
		Me.lblMeldung01.Name = "lblMeldung01"
		Me.lblMeldung01.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblMeldung01.Size = New System.Drawing.Size(121, 17)
		Me.lblMeldung01.TabIndex = 15
		Me.lblMeldung01.TextAlign = System.Drawing.ContentAlignment.TopRight
		'
		'lblTanz
		'
		Me.lblTanz.BackColor = System.Drawing.SystemColors.Control
		Me.lblTanz.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblTanz.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblTanz.Location = New System.Drawing.Point(16, 64)
		Me.lblTanz.Name = "lblTanz"
		Me.lblTanz.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblTanz.Size = New System.Drawing.Size(185, 17)
		Me.lblTanz.TabIndex = 8
		Me.lblTanz.Text = "Tanz:"
		Me.lblTanz.TextAlign = System.Drawing.ContentAlignment.TopRight
		'
		'lblStartnummer
		'
		Me.lblStartnummer.BackColor = System.Drawing.SystemColors.Control
		Me.lblStartnummer.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblStartnummer.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblStartnummer.Location = New System.Drawing.Point(16, 40)
		Me.lblStartnummer.Name = "lblStartnummer"
		Me.lblStartnummer.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblStartnummer.Size = New System.Drawing.Size(185, 17)
		Me.lblStartnummer.TabIndex = 5
		Me.lblStartnummer.Text = "Startnummer:"
		Me.lblStartnummer.TextAlign = System.Drawing.ContentAlignment.TopRight
		'
		'Label1
		'
		Me.Label1.BackColor = System.Drawing.SystemColors.Control
		Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label1.Location = New System.Drawing.Point(16, 16)
		Me.Label1.Name = "Label1"
		Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label1.Size = New System.Drawing.Size(185, 17)
		Me.Label1.TabIndex = 0
		Me.Label1.Text = "Turnier / Startkl. / Runde:"
		Me.Label1.TextAlign = System.Drawing.ContentAlignment.TopRight
		'
		'Grid1
		'
		Me.Grid1.AllowUserToAddRows = False
		Me.Grid1.AllowUserToDeleteRows = False
		Me.Grid1.AllowUserToResizeColumns = False
		Me.Grid1.AllowUserToResizeRows = False
		Me.Grid1.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
		Me.Grid1.Location = New System.Drawing.Point(19, 198)
		Me.Grid1.Name = "Grid1"
		Me.Grid1.Size = New System.Drawing.Size(473, 201)
		Me.Grid1.TabIndex = 27
		'
		'cmdPDADatenLesen
		'
		Me.cmdPDADatenLesen.BackColor = System.Drawing.SystemColors.Control
		Me.cmdPDADatenLesen.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdPDADatenLesen.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdPDADatenLesen.Location = New System.Drawing.Point(503, 96)
		Me.cmdPDADatenLesen.Name = "cmdPDADatenLesen"
		Me.cmdPDADatenLesen.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdPDADatenLesen.Size = New System.Drawing.Size(113, 25)
		Me.cmdPDADatenLesen.TabIndex = 28
		Me.cmdPDADatenLesen.Text = "&PDA-Daten lesen"
		Me.cmdPDADatenLesen.UseVisualStyleBackColor = False
		Me.cmdPDADatenLesen.Visible = False
		'
		'cmdPDADatenAuto
		'
		Me.cmdPDADatenAuto.BackColor = System.Drawing.SystemColors.Control
		Me.cmdPDADatenAuto.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdPDADatenAuto.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdPDADatenAuto.Location = New System.Drawing.Point(503, 128)
		Me.cmdPDADatenAuto.Name = "cmdPDADatenAuto"
		Me.cmdPDADatenAuto.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdPDADatenAuto.Size = New System.Drawing.Size(113, 25)
		Me.cmdPDADatenAuto.TabIndex = 29
		Me.cmdPDADatenAuto.Text = "&PDA-Daten Auto"
		Me.cmdPDADatenAuto.UseVisualStyleBackColor = False
		Me.cmdPDADatenAuto.Visible = False
		'
		'cmdWeiter
		'
		Me.cmdWeiter.BackColor = System.Drawing.SystemColors.Control
		Me.cmdWeiter.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdWeiter.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdWeiter.Location = New System.Drawing.Point(503, 160)
		Me.cmdWeiter.Name = "cmdWeiter"
		Me.cmdWeiter.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdWeiter.Size = New System.Drawing.Size(113, 25)
		Me.cmdWeiter.TabIndex = 30
		Me.cmdWeiter.Text = "&weiter (o. W-Start)"
		Me.cmdWeiter.UseVisualStyleBackColor = False
		'
		'lblLastAccess
		'
		Me.lblLastAccess.AutoSize = True
		Me.lblLastAccess.Location = New System.Drawing.Point(592, 19)
		Me.lblLastAccess.Name = "lblLastAccess"
		Me.lblLastAccess.Size = New System.Drawing.Size(24, 13)
		Me.lblLastAccess.TabIndex = 31
		Me.lblLastAccess.Text = "n/a"
		'
		'grdZwischenergebnis
		'
		Me.grdZwischenergebnis.AllowUserToAddRows = False
		Me.grdZwischenergebnis.AllowUserToDeleteRows = False
		Me.grdZwischenergebnis.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
		Me.grdZwischenergebnis.Location = New System.Drawing.Point(637, 64)
		Me.grdZwischenergebnis.Name = "grdZwischenergebnis"
		Me.grdZwischenergebnis.ReadOnly = True
		Me.grdZwischenergebnis.Size = New System.Drawing.Size(224, 155)
		Me.grdZwischenergebnis.TabIndex = 32
		'
		'cmdZwischenergebnisRechnen
		'
		Me.cmdZwischenergebnisRechnen.Location = New System.Drawing.Point(637, 19)
		Me.cmdZwischenergebnisRechnen.Name = "cmdZwischenergebnisRechnen"
		Me.cmdZwischenergebnisRechnen.Size = New System.Drawing.Size(224, 23)
		Me.cmdZwischenergebnisRechnen.TabIndex = 33
		Me.cmdZwischenergebnisRechnen.Text = "Zwischenwertung ermitteln"
		Me.cmdZwischenergebnisRechnen.UseVisualStyleBackColor = True
		'
		'frmWertung
		'
		Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
		Me.BackColor = System.Drawing.SystemColors.Control
		Me.ClientSize = New System.Drawing.Size(884, 432)
		Me.Controls.Add(Me.cmdZwischenergebnisRechnen)
		Me.Controls.Add(Me.grdZwischenergebnis)
		Me.Controls.Add(Me.lblLastAccess)
		Me.Controls.Add(Me.cmdWeiter)
		Me.Controls.Add(Me.cmdPDADatenAuto)
		Me.Controls.Add(Me.cmdPDADatenLesen)
		Me.Controls.Add(Me.Grid1)
		Me.Controls.Add(Me.cmdEinzelwertungNacherfassung)
		Me.Controls.Add(Me.chkEinstellig)
		Me.Controls.Add(Me.chkEinsWeiter)
		Me.Controls.Add(Me.cmdEinzelwertungen)
		Me.Controls.Add(Me.stbMeldung)
		Me.Controls.Add(Me.Text1)
		Me.Controls.Add(Me.txtAnzPaare)
		Me.Controls.Add(Me.cmdWertungOnline)
		Me.Controls.Add(Me.cmdRundeneinteilung)
		Me.Controls.Add(Me.cmdDrucken)
		Me.Controls.Add(Me.cmdWertung)
		Me.Controls.Add(Me.cmdAbbrechen)
		Me.Controls.Add(Me.cmdPrev)
		Me.Controls.Add(Me.cmdNext)
		Me.Controls.Add(Me.txtTanz)
		Me.Controls.Add(Me.cmdMaskeLoeschen)
		Me.Controls.Add(Me.cmdSpeichern)
		Me.Controls.Add(Me.txtStartnummer)
		Me.Controls.Add(Me.txtRunde)
		Me.Controls.Add(Me.txtStartklasse)
		Me.Controls.Add(Me.txtTurnier)
		Me.Controls.Add(Me.lblAnzPaare)
		Me.Controls.Add(Me.lblMeldung01)
		Me.Controls.Add(Me.lblTanz)
		Me.Controls.Add(Me.lblStartnummer)
		Me.Controls.Add(Me.Label1)
		Me.Cursor = System.Windows.Forms.Cursors.Default
		Me.ForeColor = System.Drawing.SystemColors.WindowText
		Me.KeyPreview = True
		Me.Location = New System.Drawing.Point(73, 34)
		Me.Name = "frmWertung"
		Me.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.ShowInTaskbar = False
		Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
		Me.Text = "Wertung"
		CType(Me.stbMeldung, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.Grid1, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.grdZwischenergebnis, System.ComponentModel.ISupportInitialize).EndInit()
		Me.ResumeLayout(False)
		Me.PerformLayout()

	End Sub
End Class
