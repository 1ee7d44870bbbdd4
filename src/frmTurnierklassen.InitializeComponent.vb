Partial Class frmTurnierklassen
    Inherits System.Windows.Forms.Form
#Region "Windows Form Designer generated code "
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmTurnierklassen))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.txtUrkundenname = New System.Windows.Forms.TextBox
        Me.txtNenngeldBetrag = New System.Windows.Forms.TextBox
        Me.txtAnzWR = New System.Windows.Forms.TextBox
        Me.txtKlassenbezeichnungLang = New System.Windows.Forms.TextBox
        Me.chkPalmGesamtmarksAnzeigen = New System.Windows.Forms.CheckBox
        Me.cdDateinameOpen = New System.Windows.Forms.OpenFileDialog
        Me.chkKlassenstartNullPaare = New System.Windows.Forms.CheckBox
        Me.cmdRuDatenErstellen = New System.Windows.Forms.Button
        Me.cmdCheckIn = New System.Windows.Forms.Button
        Me.cboZusammenMit = New System.Windows.Forms.ComboBox
        Me.txtStream = New System.Windows.Forms.TextBox
        Me.txtFlaeche = New System.Windows.Forms.TextBox
        Me.cmdPaarKopieren = New System.Windows.Forms.Button
        Me.Text1 = New System.Windows.Forms.TextBox
        Me.cmdSonderzustand = New System.Windows.Forms.Button
        Me.txtStichrundeAuswtg = New System.Windows.Forms.TextBox
        Me.txtStichrundeWtg = New System.Windows.Forms.TextBox
        Me.cboPunktemethode = New System.Windows.Forms.ComboBox
        Me.cmdDefault = New System.Windows.Forms.Button
        Me.cmdLast = New System.Windows.Forms.Button
        Me.cmdFirst = New System.Windows.Forms.Button
        Me.cmdRundenteinteilung = New System.Windows.Forms.Button
        Me.cmdWertung = New System.Windows.Forms.Button
        Me.cmdNennung = New System.Windows.Forms.Button
        Me.chkNennungsschluss = New System.Windows.Forms.CheckBox
        Me.txtAnzTaenze = New System.Windows.Forms.TextBox
        Me.txtMinStartnummer = New System.Windows.Forms.TextBox
        Me.txtZeile = New System.Windows.Forms.TextBox
        Me.cmdBrowse = New System.Windows.Forms.Button
        Me.txtAnzMaxHeat = New System.Windows.Forms.TextBox
        Me.txtAnzMinHeat = New System.Windows.Forms.TextBox
        Me.cboDisziplin = New System.Windows.Forms.ComboBox
        Me.cboTurnierart = New System.Windows.Forms.ComboBox
        Me.cboKlasse = New System.Windows.Forms.ComboBox
        Me.cboAlter = New System.Windows.Forms.ComboBox
        Me.txtAnzRunden = New System.Windows.Forms.TextBox
        Me.cmdPrev = New System.Windows.Forms.Button
        Me.cmdNext = New System.Windows.Forms.Button
        Me.txtNr = New System.Windows.Forms.TextBox
        Me.cmdNeu = New System.Windows.Forms.Button
        Me.cmdListeDrucken = New System.Windows.Forms.Button
        Me.cmdAbbrechen = New System.Windows.Forms.Button
        Me.cmdLoeschen = New System.Windows.Forms.Button
        Me.cmdSpeichern = New System.Windows.Forms.Button
        Me.txtAnzPaare = New System.Windows.Forms.TextBox
        Me.stbMeldung = New AxComctlLib.AxStatusBar
        Me.lblUrkundenname = New System.Windows.Forms.Label
        Me.lblTaenze = New System.Windows.Forms.Label
        Me.lblNenngeldBetrag = New System.Windows.Forms.Label
        Me.Label12 = New System.Windows.Forms.Label
        Me.Label15 = New System.Windows.Forms.Label
        Me.lblStream = New System.Windows.Forms.Label
        Me.lblFlaeche = New System.Windows.Forms.Label
        Me.Label11 = New System.Windows.Forms.Label
        Me.Label10 = New System.Windows.Forms.Label
        Me.Label9 = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label8 = New System.Windows.Forms.Label
        Me.lblNennungsschluss = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Grid1 = New System.Windows.Forms.DataGridView()
        Me.Column1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Label13 = New System.Windows.Forms.Label
        Me.cmdSternchenpaare = New System.Windows.Forms.Button
        Me.cmdPlaetzeAnpassen = New System.Windows.Forms.Button
        Me.chkKlasseWirdDurchgefuehrt = New System.Windows.Forms.CheckBox
        Me.Label14 = New System.Windows.Forms.Label
        Me.cmdKlassenbezeichnungRuecksetzen = New System.Windows.Forms.Button
        Me.Label16 = New System.Windows.Forms.Label
        Me.txtChairman = New System.Windows.Forms.TextBox
        Me.Label17 = New System.Windows.Forms.Label
        CType(Me.stbMeldung, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Grid1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'txtUrkundenname
        '
        Me.txtUrkundenname.AcceptsReturn = True
        Me.txtUrkundenname.BackColor = System.Drawing.SystemColors.Window
        Me.txtUrkundenname.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtUrkundenname.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtUrkundenname.Location = New System.Drawing.Point(152, 320)
        Me.txtUrkundenname.MaxLength = 0
        Me.txtUrkundenname.Name = "txtUrkundenname"
        Me.txtUrkundenname.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtUrkundenname.Size = New System.Drawing.Size(265, 20)
        Me.txtUrkundenname.TabIndex = 60
        Me.ToolTip1.SetToolTip(Me.txtUrkundenname, "normalerweise leer, sonst spezieller Dateiname für Urkundendruck")
        '
        'txtNenngeldBetrag
        '
        Me.txtNenngeldBetrag.AcceptsReturn = True
        Me.txtNenngeldBetrag.BackColor = System.Drawing.SystemColors.Window
        Me.txtNenngeldBetrag.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtNenngeldBetrag.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtNenngeldBetrag.Location = New System.Drawing.Point(152, 370)
        Me.txtNenngeldBetrag.MaxLength = 0
        Me.txtNenngeldBetrag.Name = "txtNenngeldBetrag"
        Me.txtNenngeldBetrag.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtNenngeldBetrag.Size = New System.Drawing.Size(49, 20)
        Me.txtNenngeldBetrag.TabIndex = 57
        Me.ToolTip1.SetToolTip(Me.txtNenngeldBetrag, "Nenngeld für diese Klasse")
        '
        'txtAnzWR
        '
        Me.txtAnzWR.AcceptsReturn = True
        Me.txtAnzWR.BackColor = System.Drawing.SystemColors.Window
        Me.txtAnzWR.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtAnzWR.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtAnzWR.Location = New System.Drawing.Point(152, 396)
        Me.txtAnzWR.MaxLength = 0
        Me.txtAnzWR.Name = "txtAnzWR"
        Me.txtAnzWR.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtAnzWR.Size = New System.Drawing.Size(49, 20)
        Me.txtAnzWR.TabIndex = 65
        Me.ToolTip1.SetToolTip(Me.txtAnzWR, "Nenngeld für diese Klasse")
        '
        'txtKlassenbezeichnungLang
        '
        Me.txtKlassenbezeichnungLang.AcceptsReturn = True
        Me.txtKlassenbezeichnungLang.BackColor = System.Drawing.SystemColors.Window
        Me.txtKlassenbezeichnungLang.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtKlassenbezeichnungLang.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtKlassenbezeichnungLang.Location = New System.Drawing.Point(152, 344)
        Me.txtKlassenbezeichnungLang.MaxLength = 0
        Me.txtKlassenbezeichnungLang.Name = "txtKlassenbezeichnungLang"
        Me.txtKlassenbezeichnungLang.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtKlassenbezeichnungLang.Size = New System.Drawing.Size(265, 20)
        Me.txtKlassenbezeichnungLang.TabIndex = 70
        Me.ToolTip1.SetToolTip(Me.txtKlassenbezeichnungLang, "normalerweise leer, sonst spezieller Dateiname für Urkundendruck")
        '
        'chkPalmGesamtmarksAnzeigen
        '
        Me.chkPalmGesamtmarksAnzeigen.BackColor = System.Drawing.SystemColors.Control
        Me.chkPalmGesamtmarksAnzeigen.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkPalmGesamtmarksAnzeigen.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkPalmGesamtmarksAnzeigen.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkPalmGesamtmarksAnzeigen.Location = New System.Drawing.Point(240, 370)
        Me.chkPalmGesamtmarksAnzeigen.Name = "chkPalmGesamtmarksAnzeigen"
        Me.chkPalmGesamtmarksAnzeigen.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkPalmGesamtmarksAnzeigen.Size = New System.Drawing.Size(177, 17)
        Me.chkPalmGesamtmarksAnzeigen.TabIndex = 62
        Me.chkPalmGesamtmarksAnzeigen.Text = "Palm: Gesamtmarks anzeigen?"
        Me.chkPalmGesamtmarksAnzeigen.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkPalmGesamtmarksAnzeigen.UseVisualStyleBackColor = False
        '
        'chkKlassenstartNullPaare
        '
        Me.chkKlassenstartNullPaare.BackColor = System.Drawing.SystemColors.Control
        Me.chkKlassenstartNullPaare.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkKlassenstartNullPaare.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkKlassenstartNullPaare.Location = New System.Drawing.Point(352, 248)
        Me.chkKlassenstartNullPaare.Name = "chkKlassenstartNullPaare"
        Me.chkKlassenstartNullPaare.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkKlassenstartNullPaare.Size = New System.Drawing.Size(25, 17)
        Me.chkKlassenstartNullPaare.TabIndex = 56
        Me.chkKlassenstartNullPaare.UseVisualStyleBackColor = False
        '
        'cmdRuDatenErstellen
        '
        Me.cmdRuDatenErstellen.BackColor = System.Drawing.SystemColors.Control
        Me.cmdRuDatenErstellen.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdRuDatenErstellen.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdRuDatenErstellen.Location = New System.Drawing.Point(446, 243)
        Me.cmdRuDatenErstellen.Name = "cmdRuDatenErstellen"
        Me.cmdRuDatenErstellen.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdRuDatenErstellen.Size = New System.Drawing.Size(153, 25)
        Me.cmdRuDatenErstellen.TabIndex = 54
        Me.cmdRuDatenErstellen.Text = "Ru.Daten erstellen (&1)"
        Me.cmdRuDatenErstellen.UseVisualStyleBackColor = False
        '
        'cmdCheckIn
        '
        Me.cmdCheckIn.BackColor = System.Drawing.SystemColors.Control
        Me.cmdCheckIn.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdCheckIn.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdCheckIn.Location = New System.Drawing.Point(495, 35)
        Me.cmdCheckIn.Name = "cmdCheckIn"
        Me.cmdCheckIn.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdCheckIn.Size = New System.Drawing.Size(105, 25)
        Me.cmdCheckIn.TabIndex = 53
        Me.cmdCheckIn.Text = "&Check-In"
        Me.cmdCheckIn.UseVisualStyleBackColor = False
        '
        'cboZusammenMit
        '
        Me.cboZusammenMit.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Append
        Me.cboZusammenMit.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.cboZusammenMit.BackColor = System.Drawing.SystemColors.Window
        Me.cboZusammenMit.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboZusammenMit.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboZusammenMit.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboZusammenMit.Location = New System.Drawing.Point(152, 296)
        Me.cboZusammenMit.Name = "cboZusammenMit"
        Me.cboZusammenMit.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboZusammenMit.Size = New System.Drawing.Size(137, 21)
        Me.cboZusammenMit.Sorted = True
        Me.cboZusammenMit.TabIndex = 26
        '
        'txtStream
        '
        Me.txtStream.AcceptsReturn = True
        Me.txtStream.BackColor = System.Drawing.SystemColors.Window
        Me.txtStream.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtStream.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtStream.Location = New System.Drawing.Point(376, 296)
        Me.txtStream.MaxLength = 0
        Me.txtStream.Name = "txtStream"
        Me.txtStream.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtStream.Size = New System.Drawing.Size(41, 20)
        Me.txtStream.TabIndex = 50
        '
        'txtFlaeche
        '
        Me.txtFlaeche.AcceptsReturn = True
        Me.txtFlaeche.BackColor = System.Drawing.SystemColors.Window
        Me.txtFlaeche.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtFlaeche.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtFlaeche.Location = New System.Drawing.Point(376, 272)
        Me.txtFlaeche.MaxLength = 0
        Me.txtFlaeche.Name = "txtFlaeche"
        Me.txtFlaeche.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtFlaeche.Size = New System.Drawing.Size(41, 20)
        Me.txtFlaeche.TabIndex = 48
        '
        'cmdPaarKopieren
        '
        Me.cmdPaarKopieren.BackColor = System.Drawing.SystemColors.Control
        Me.cmdPaarKopieren.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdPaarKopieren.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdPaarKopieren.Location = New System.Drawing.Point(495, 67)
        Me.cmdPaarKopieren.Name = "cmdPaarKopieren"
        Me.cmdPaarKopieren.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdPaarKopieren.Size = New System.Drawing.Size(105, 25)
        Me.cmdPaarKopieren.TabIndex = 47
        Me.cmdPaarKopieren.Text = "&Paar kopieren"
        Me.cmdPaarKopieren.UseVisualStyleBackColor = False
        '
        'Text1
        '
        Me.Text1.AcceptsReturn = True
        Me.Text1.BackColor = System.Drawing.SystemColors.Window
        Me.Text1.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.Text1.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.Text1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Text1.Location = New System.Drawing.Point(472, 16)
        Me.Text1.MaxLength = 0
        Me.Text1.Name = "Text1"
        Me.Text1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Text1.Size = New System.Drawing.Size(65, 13)
        Me.Text1.TabIndex = 46
        Me.Text1.Visible = False
        '
        'cmdSonderzustand
        '
        Me.cmdSonderzustand.BackColor = System.Drawing.SystemColors.Control
        Me.cmdSonderzustand.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdSonderzustand.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdSonderzustand.Location = New System.Drawing.Point(495, 99)
        Me.cmdSonderzustand.Name = "cmdSonderzustand"
        Me.cmdSonderzustand.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdSonderzustand.Size = New System.Drawing.Size(105, 25)
        Me.cmdSonderzustand.TabIndex = 44
        Me.cmdSonderzustand.Text = "S&onderzustand"
        Me.cmdSonderzustand.UseVisualStyleBackColor = False
        '
        'txtStichrundeAuswtg
        '
        Me.txtStichrundeAuswtg.AcceptsReturn = True
        Me.txtStichrundeAuswtg.BackColor = System.Drawing.SystemColors.Window
        Me.txtStichrundeAuswtg.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtStichrundeAuswtg.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtStichrundeAuswtg.Location = New System.Drawing.Point(400, 488)
        Me.txtStichrundeAuswtg.MaxLength = 0
        Me.txtStichrundeAuswtg.Name = "txtStichrundeAuswtg"
        Me.txtStichrundeAuswtg.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtStichrundeAuswtg.Size = New System.Drawing.Size(33, 20)
        Me.txtStichrundeAuswtg.TabIndex = 42
        Me.txtStichrundeAuswtg.Visible = False
        '
        'txtStichrundeWtg
        '
        Me.txtStichrundeWtg.AcceptsReturn = True
        Me.txtStichrundeWtg.BackColor = System.Drawing.SystemColors.Window
        Me.txtStichrundeWtg.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtStichrundeWtg.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtStichrundeWtg.Location = New System.Drawing.Point(400, 512)
        Me.txtStichrundeWtg.MaxLength = 0
        Me.txtStichrundeWtg.Name = "txtStichrundeWtg"
        Me.txtStichrundeWtg.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtStichrundeWtg.Size = New System.Drawing.Size(33, 20)
        Me.txtStichrundeWtg.TabIndex = 41
        Me.txtStichrundeWtg.Visible = False
        '
        'cboPunktemethode
        '
        Me.cboPunktemethode.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Append
        Me.cboPunktemethode.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.cboPunktemethode.BackColor = System.Drawing.SystemColors.Window
        Me.cboPunktemethode.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboPunktemethode.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboPunktemethode.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboPunktemethode.Location = New System.Drawing.Point(152, 272)
        Me.cboPunktemethode.Name = "cboPunktemethode"
        Me.cboPunktemethode.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboPunktemethode.Size = New System.Drawing.Size(137, 21)
        Me.cboPunktemethode.Sorted = True
        Me.cboPunktemethode.TabIndex = 25
        '
        'cmdDefault
        '
        Me.cmdDefault.BackColor = System.Drawing.SystemColors.Control
        Me.cmdDefault.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdDefault.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdDefault.Location = New System.Drawing.Point(495, 370)
        Me.cmdDefault.Name = "cmdDefault"
        Me.cmdDefault.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdDefault.Size = New System.Drawing.Size(105, 25)
        Me.cmdDefault.TabIndex = 40
        Me.cmdDefault.Text = "Defa&ult-Daten"
        Me.cmdDefault.UseVisualStyleBackColor = False
        '
        'cmdLast
        '
        Me.cmdLast.BackColor = System.Drawing.SystemColors.Control
        Me.cmdLast.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdLast.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdLast.Location = New System.Drawing.Point(368, 512)
        Me.cmdLast.Name = "cmdLast"
        Me.cmdLast.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdLast.Size = New System.Drawing.Size(25, 25)
        Me.cmdLast.TabIndex = 36
        Me.cmdLast.Text = ">&>"
        Me.cmdLast.UseVisualStyleBackColor = False
        '
        'cmdFirst
        '
        Me.cmdFirst.BackColor = System.Drawing.SystemColors.Control
        Me.cmdFirst.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdFirst.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdFirst.Location = New System.Drawing.Point(152, 512)
        Me.cmdFirst.Name = "cmdFirst"
        Me.cmdFirst.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdFirst.Size = New System.Drawing.Size(25, 25)
        Me.cmdFirst.TabIndex = 33
        Me.cmdFirst.Text = "&<<"
        Me.cmdFirst.UseVisualStyleBackColor = False
        '
        'cmdRundenteinteilung
        '
        Me.cmdRundenteinteilung.BackColor = System.Drawing.SystemColors.Control
        Me.cmdRundenteinteilung.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdRundenteinteilung.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdRundenteinteilung.Location = New System.Drawing.Point(495, 338)
        Me.cmdRundenteinteilung.Name = "cmdRundenteinteilung"
        Me.cmdRundenteinteilung.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdRundenteinteilung.Size = New System.Drawing.Size(105, 25)
        Me.cmdRundenteinteilung.TabIndex = 39
        Me.cmdRundenteinteilung.Text = "&Rundeneinteilung"
        Me.cmdRundenteinteilung.UseVisualStyleBackColor = False
        '
        'cmdWertung
        '
        Me.cmdWertung.BackColor = System.Drawing.SystemColors.Control
        Me.cmdWertung.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdWertung.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdWertung.Location = New System.Drawing.Point(495, 306)
        Me.cmdWertung.Name = "cmdWertung"
        Me.cmdWertung.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdWertung.Size = New System.Drawing.Size(105, 25)
        Me.cmdWertung.TabIndex = 38
        Me.cmdWertung.Text = "&Wertung"
        Me.cmdWertung.UseVisualStyleBackColor = False
        '
        'cmdNennung
        '
        Me.cmdNennung.BackColor = System.Drawing.SystemColors.Control
        Me.cmdNennung.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdNennung.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdNennung.Location = New System.Drawing.Point(495, 274)
        Me.cmdNennung.Name = "cmdNennung"
        Me.cmdNennung.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdNennung.Size = New System.Drawing.Size(105, 25)
        Me.cmdNennung.TabIndex = 37
        Me.cmdNennung.Text = "N&ennungen"
        Me.cmdNennung.UseVisualStyleBackColor = False
        '
        'chkNennungsschluss
        '
        Me.chkNennungsschluss.BackColor = System.Drawing.SystemColors.Control
        Me.chkNennungsschluss.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkNennungsschluss.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkNennungsschluss.Location = New System.Drawing.Point(152, 248)
        Me.chkNennungsschluss.Name = "chkNennungsschluss"
        Me.chkNennungsschluss.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkNennungsschluss.Size = New System.Drawing.Size(25, 17)
        Me.chkNennungsschluss.TabIndex = 23
        Me.chkNennungsschluss.UseVisualStyleBackColor = False
        '
        'txtAnzTaenze
        '
        Me.txtAnzTaenze.AcceptsReturn = True
        Me.txtAnzTaenze.BackColor = System.Drawing.SystemColors.Window
        Me.txtAnzTaenze.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtAnzTaenze.Enabled = False
        Me.txtAnzTaenze.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtAnzTaenze.Location = New System.Drawing.Point(152, 224)
        Me.txtAnzTaenze.MaxLength = 0
        Me.txtAnzTaenze.Name = "txtAnzTaenze"
        Me.txtAnzTaenze.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtAnzTaenze.Size = New System.Drawing.Size(49, 20)
        Me.txtAnzTaenze.TabIndex = 21
        '
        'txtMinStartnummer
        '
        Me.txtMinStartnummer.AcceptsReturn = True
        Me.txtMinStartnummer.BackColor = System.Drawing.SystemColors.Window
        Me.txtMinStartnummer.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtMinStartnummer.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtMinStartnummer.Location = New System.Drawing.Point(152, 176)
        Me.txtMinStartnummer.MaxLength = 0
        Me.txtMinStartnummer.Name = "txtMinStartnummer"
        Me.txtMinStartnummer.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtMinStartnummer.Size = New System.Drawing.Size(49, 20)
        Me.txtMinStartnummer.TabIndex = 17
        '
        'txtZeile
        '
        Me.txtZeile.AcceptsReturn = True
        Me.txtZeile.BackColor = System.Drawing.SystemColors.Window
        Me.txtZeile.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtZeile.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtZeile.Location = New System.Drawing.Point(200, 8)
        Me.txtZeile.MaxLength = 0
        Me.txtZeile.Name = "txtZeile"
        Me.txtZeile.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtZeile.Size = New System.Drawing.Size(41, 20)
        Me.txtZeile.TabIndex = 2
        '
        'cmdBrowse
        '
        Me.cmdBrowse.BackColor = System.Drawing.SystemColors.Control
        Me.cmdBrowse.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdBrowse.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdBrowse.Location = New System.Drawing.Point(280, 480)
        Me.cmdBrowse.Name = "cmdBrowse"
        Me.cmdBrowse.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdBrowse.Size = New System.Drawing.Size(113, 25)
        Me.cmdBrowse.TabIndex = 32
        Me.cmdBrowse.Text = "B&rowse"
        Me.cmdBrowse.UseVisualStyleBackColor = False
        '
        'txtAnzMaxHeat
        '
        Me.txtAnzMaxHeat.AcceptsReturn = True
        Me.txtAnzMaxHeat.BackColor = System.Drawing.SystemColors.Window
        Me.txtAnzMaxHeat.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtAnzMaxHeat.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtAnzMaxHeat.Location = New System.Drawing.Point(208, 128)
        Me.txtAnzMaxHeat.MaxLength = 0
        Me.txtAnzMaxHeat.Name = "txtAnzMaxHeat"
        Me.txtAnzMaxHeat.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtAnzMaxHeat.Size = New System.Drawing.Size(57, 20)
        Me.txtAnzMaxHeat.TabIndex = 13
        '
        'txtAnzMinHeat
        '
        Me.txtAnzMinHeat.AcceptsReturn = True
        Me.txtAnzMinHeat.BackColor = System.Drawing.SystemColors.Window
        Me.txtAnzMinHeat.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtAnzMinHeat.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtAnzMinHeat.Location = New System.Drawing.Point(152, 128)
        Me.txtAnzMinHeat.MaxLength = 0
        Me.txtAnzMinHeat.Name = "txtAnzMinHeat"
        Me.txtAnzMinHeat.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtAnzMinHeat.Size = New System.Drawing.Size(49, 20)
        Me.txtAnzMinHeat.TabIndex = 12
        '
        'cboDisziplin
        '
        Me.cboDisziplin.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Append
        Me.cboDisziplin.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.cboDisziplin.BackColor = System.Drawing.SystemColors.Window
        Me.cboDisziplin.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboDisziplin.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboDisziplin.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboDisziplin.Location = New System.Drawing.Point(152, 200)
        Me.cboDisziplin.Name = "cboDisziplin"
        Me.cboDisziplin.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboDisziplin.Size = New System.Drawing.Size(137, 21)
        Me.cboDisziplin.Sorted = True
        Me.cboDisziplin.TabIndex = 19
        '
        'cboTurnierart
        '
        Me.cboTurnierart.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Append
        Me.cboTurnierart.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.cboTurnierart.BackColor = System.Drawing.SystemColors.Window
        Me.cboTurnierart.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboTurnierart.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboTurnierart.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboTurnierart.Location = New System.Drawing.Point(152, 104)
        Me.cboTurnierart.Name = "cboTurnierart"
        Me.cboTurnierart.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboTurnierart.Size = New System.Drawing.Size(265, 21)
        Me.cboTurnierart.Sorted = True
        Me.cboTurnierart.TabIndex = 10
        '
        'cboKlasse
        '
        Me.cboKlasse.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Append
        Me.cboKlasse.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.cboKlasse.BackColor = System.Drawing.SystemColors.Window
        Me.cboKlasse.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboKlasse.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboKlasse.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboKlasse.Location = New System.Drawing.Point(152, 56)
        Me.cboKlasse.Name = "cboKlasse"
        Me.cboKlasse.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboKlasse.Size = New System.Drawing.Size(265, 21)
        Me.cboKlasse.Sorted = True
        Me.cboKlasse.TabIndex = 6
        '
        'cboAlter
        '
        Me.cboAlter.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Append
        Me.cboAlter.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.cboAlter.BackColor = System.Drawing.SystemColors.Window
        Me.cboAlter.Cursor = System.Windows.Forms.Cursors.Arrow
        Me.cboAlter.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboAlter.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboAlter.Location = New System.Drawing.Point(152, 32)
        Me.cboAlter.Name = "cboAlter"
        Me.cboAlter.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboAlter.Size = New System.Drawing.Size(265, 21)
        Me.cboAlter.Sorted = True
        Me.cboAlter.TabIndex = 4
        '
        'txtAnzRunden
        '
        Me.txtAnzRunden.AcceptsReturn = True
        Me.txtAnzRunden.BackColor = System.Drawing.SystemColors.Window
        Me.txtAnzRunden.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtAnzRunden.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtAnzRunden.Location = New System.Drawing.Point(152, 152)
        Me.txtAnzRunden.MaxLength = 0
        Me.txtAnzRunden.Name = "txtAnzRunden"
        Me.txtAnzRunden.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtAnzRunden.Size = New System.Drawing.Size(137, 20)
        Me.txtAnzRunden.TabIndex = 15
        '
        'cmdPrev
        '
        Me.cmdPrev.BackColor = System.Drawing.SystemColors.Control
        Me.cmdPrev.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdPrev.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdPrev.Location = New System.Drawing.Point(176, 512)
        Me.cmdPrev.Name = "cmdPrev"
        Me.cmdPrev.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdPrev.Size = New System.Drawing.Size(89, 25)
        Me.cmdPrev.TabIndex = 34
        Me.cmdPrev.Text = "&vorheriger Satz"
        Me.cmdPrev.UseVisualStyleBackColor = False
        '
        'cmdNext
        '
        Me.cmdNext.BackColor = System.Drawing.SystemColors.Control
        Me.cmdNext.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdNext.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdNext.Location = New System.Drawing.Point(280, 512)
        Me.cmdNext.Name = "cmdNext"
        Me.cmdNext.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdNext.Size = New System.Drawing.Size(89, 25)
        Me.cmdNext.TabIndex = 35
        Me.cmdNext.Text = "&folgender Satz"
        Me.cmdNext.UseVisualStyleBackColor = False
        '
        'txtNr
        '
        Me.txtNr.AcceptsReturn = True
        Me.txtNr.BackColor = System.Drawing.SystemColors.Window
        Me.txtNr.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtNr.Enabled = False
        Me.txtNr.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtNr.Location = New System.Drawing.Point(152, 8)
        Me.txtNr.MaxLength = 0
        Me.txtNr.Name = "txtNr"
        Me.txtNr.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtNr.Size = New System.Drawing.Size(41, 20)
        Me.txtNr.TabIndex = 1
        '
        'cmdNeu
        '
        Me.cmdNeu.BackColor = System.Drawing.SystemColors.Control
        Me.cmdNeu.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdNeu.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdNeu.Location = New System.Drawing.Point(24, 480)
        Me.cmdNeu.Name = "cmdNeu"
        Me.cmdNeu.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdNeu.Size = New System.Drawing.Size(113, 25)
        Me.cmdNeu.TabIndex = 30
        Me.cmdNeu.Text = "&Neuer Satz"
        Me.cmdNeu.UseVisualStyleBackColor = False
        '
        'cmdListeDrucken
        '
        Me.cmdListeDrucken.BackColor = System.Drawing.SystemColors.Control
        Me.cmdListeDrucken.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdListeDrucken.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdListeDrucken.Location = New System.Drawing.Point(152, 480)
        Me.cmdListeDrucken.Name = "cmdListeDrucken"
        Me.cmdListeDrucken.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdListeDrucken.Size = New System.Drawing.Size(113, 25)
        Me.cmdListeDrucken.TabIndex = 31
        Me.cmdListeDrucken.Text = "Liste &drucken"
        Me.cmdListeDrucken.UseVisualStyleBackColor = False
        '
        'cmdAbbrechen
        '
        Me.cmdAbbrechen.BackColor = System.Drawing.SystemColors.Control
        Me.cmdAbbrechen.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdAbbrechen.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdAbbrechen.Location = New System.Drawing.Point(280, 448)
        Me.cmdAbbrechen.Name = "cmdAbbrechen"
        Me.cmdAbbrechen.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdAbbrechen.Size = New System.Drawing.Size(113, 25)
        Me.cmdAbbrechen.TabIndex = 29
        Me.cmdAbbrechen.Text = "&Abbrechen"
        Me.cmdAbbrechen.UseVisualStyleBackColor = False
        '
        'cmdLoeschen
        '
        Me.cmdLoeschen.BackColor = System.Drawing.SystemColors.Control
        Me.cmdLoeschen.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdLoeschen.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdLoeschen.Location = New System.Drawing.Point(152, 448)
        Me.cmdLoeschen.Name = "cmdLoeschen"
        Me.cmdLoeschen.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdLoeschen.Size = New System.Drawing.Size(113, 25)
        Me.cmdLoeschen.TabIndex = 28
        Me.cmdLoeschen.Text = "&Löschen"
        Me.cmdLoeschen.UseVisualStyleBackColor = False
        '
        'cmdSpeichern
        '
        Me.cmdSpeichern.BackColor = System.Drawing.SystemColors.Control
        Me.cmdSpeichern.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdSpeichern.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdSpeichern.Location = New System.Drawing.Point(24, 448)
        Me.cmdSpeichern.Name = "cmdSpeichern"
        Me.cmdSpeichern.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdSpeichern.Size = New System.Drawing.Size(113, 25)
        Me.cmdSpeichern.TabIndex = 27
        Me.cmdSpeichern.Text = "&Speichern"
        Me.cmdSpeichern.UseVisualStyleBackColor = False
        '
        'txtAnzPaare
        '
        Me.txtAnzPaare.AcceptsReturn = True
        Me.txtAnzPaare.BackColor = System.Drawing.SystemColors.Window
        Me.txtAnzPaare.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtAnzPaare.Enabled = False
        Me.txtAnzPaare.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtAnzPaare.Location = New System.Drawing.Point(152, 80)
        Me.txtAnzPaare.MaxLength = 0
        Me.txtAnzPaare.Name = "txtAnzPaare"
        Me.txtAnzPaare.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtAnzPaare.Size = New System.Drawing.Size(57, 20)
        Me.txtAnzPaare.TabIndex = 8
        '
        'stbMeldung
        '
        Me.stbMeldung.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.stbMeldung.Location = New System.Drawing.Point(0, 556)
        Me.stbMeldung.Name = "stbMeldung"
        Me.stbMeldung.OcxState = CType(resources.GetObject("stbMeldung.OcxState"), System.Windows.Forms.AxHost.State)
        Me.stbMeldung.Size = New System.Drawing.Size(614, 17)
        Me.stbMeldung.TabIndex = 43
        '
        'lblUrkundenname
        '
        Me.lblUrkundenname.BackColor = System.Drawing.SystemColors.Control
        Me.lblUrkundenname.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblUrkundenname.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblUrkundenname.Location = New System.Drawing.Point(8, 320)
        Me.lblUrkundenname.Name = "lblUrkundenname"
        Me.lblUrkundenname.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblUrkundenname.Size = New System.Drawing.Size(134, 17)
        Me.lblUrkundenname.TabIndex = 61
        Me.lblUrkundenname.Text = "Urkundendatei:"
        Me.lblUrkundenname.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblTaenze
        '
        Me.lblTaenze.BackColor = System.Drawing.SystemColors.Control
        Me.lblTaenze.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblTaenze.ForeColor = System.Drawing.SystemColors.GrayText
        Me.lblTaenze.Location = New System.Drawing.Point(208, 224)
        Me.lblTaenze.Name = "lblTaenze"
        Me.lblTaenze.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblTaenze.Size = New System.Drawing.Size(177, 17)
        Me.lblTaenze.TabIndex = 59
        '
        'lblNenngeldBetrag
        '
        Me.lblNenngeldBetrag.BackColor = System.Drawing.SystemColors.Control
        Me.lblNenngeldBetrag.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblNenngeldBetrag.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblNenngeldBetrag.Location = New System.Drawing.Point(8, 370)
        Me.lblNenngeldBetrag.Name = "lblNenngeldBetrag"
        Me.lblNenngeldBetrag.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblNenngeldBetrag.Size = New System.Drawing.Size(134, 17)
        Me.lblNenngeldBetrag.TabIndex = 58
        Me.lblNenngeldBetrag.Text = "Nenngeld:"
        Me.lblNenngeldBetrag.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label12
        '
        Me.Label12.BackColor = System.Drawing.SystemColors.Control
        Me.Label12.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label12.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label12.Location = New System.Drawing.Point(184, 248)
        Me.Label12.Name = "Label12"
        Me.Label12.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label12.Size = New System.Drawing.Size(166, 17)
        Me.Label12.TabIndex = 55
        Me.Label12.Text = "Klasse startet mit 0 Paaren:"
        '
        'Label15
        '
        Me.Label15.BackColor = System.Drawing.SystemColors.Control
        Me.Label15.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label15.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label15.Location = New System.Drawing.Point(8, 296)
        Me.Label15.Name = "Label15"
        Me.Label15.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label15.Size = New System.Drawing.Size(134, 17)
        Me.Label15.TabIndex = 52
        Me.Label15.Text = "zusammengelegt mit:"
        Me.Label15.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblStream
        '
        Me.lblStream.BackColor = System.Drawing.SystemColors.Control
        Me.lblStream.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblStream.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblStream.Location = New System.Drawing.Point(304, 296)
        Me.lblStream.Name = "lblStream"
        Me.lblStream.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblStream.Size = New System.Drawing.Size(62, 17)
        Me.lblStream.TabIndex = 51
        Me.lblStream.Text = "Fläche:"
        Me.lblStream.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblFlaeche
        '
        Me.lblFlaeche.BackColor = System.Drawing.SystemColors.Control
        Me.lblFlaeche.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblFlaeche.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblFlaeche.Location = New System.Drawing.Point(304, 272)
        Me.lblFlaeche.Name = "lblFlaeche"
        Me.lblFlaeche.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblFlaeche.Size = New System.Drawing.Size(62, 17)
        Me.lblFlaeche.TabIndex = 49
        Me.lblFlaeche.Text = "WR-Panel:"
        Me.lblFlaeche.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label11
        '
        Me.Label11.BackColor = System.Drawing.SystemColors.Control
        Me.Label11.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label11.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label11.Location = New System.Drawing.Point(8, 272)
        Me.Label11.Name = "Label11"
        Me.Label11.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label11.Size = New System.Drawing.Size(134, 17)
        Me.Label11.TabIndex = 24
        Me.Label11.Text = "Punktemethode:"
        Me.Label11.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label10
        '
        Me.Label10.BackColor = System.Drawing.SystemColors.Control
        Me.Label10.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label10.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label10.Location = New System.Drawing.Point(8, 200)
        Me.Label10.Name = "Label10"
        Me.Label10.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label10.Size = New System.Drawing.Size(134, 17)
        Me.Label10.TabIndex = 18
        Me.Label10.Text = "Disziplin:"
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label9
        '
        Me.Label9.BackColor = System.Drawing.SystemColors.Control
        Me.Label9.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label9.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label9.Location = New System.Drawing.Point(8, 104)
        Me.Label9.Name = "Label9"
        Me.Label9.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label9.Size = New System.Drawing.Size(134, 17)
        Me.Label9.TabIndex = 9
        Me.Label9.Text = "Turnierart:"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label7
        '
        Me.Label7.BackColor = System.Drawing.SystemColors.Control
        Me.Label7.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label7.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label7.Location = New System.Drawing.Point(8, 56)
        Me.Label7.Name = "Label7"
        Me.Label7.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label7.Size = New System.Drawing.Size(134, 17)
        Me.Label7.TabIndex = 5
        Me.Label7.Text = "Klasse:"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.SystemColors.Control
        Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1.Location = New System.Drawing.Point(8, 32)
        Me.Label1.Name = "Label1"
        Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label1.Size = New System.Drawing.Size(134, 17)
        Me.Label1.TabIndex = 3
        Me.Label1.Text = "Altersklasse:"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label8
        '
        Me.Label8.BackColor = System.Drawing.SystemColors.Control
        Me.Label8.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label8.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label8.Location = New System.Drawing.Point(8, 224)
        Me.Label8.Name = "Label8"
        Me.Label8.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label8.Size = New System.Drawing.Size(134, 17)
        Me.Label8.TabIndex = 20
        Me.Label8.Text = "Anz. Tänze:"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblNennungsschluss
        '
        Me.lblNennungsschluss.BackColor = System.Drawing.SystemColors.Control
        Me.lblNennungsschluss.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblNennungsschluss.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblNennungsschluss.Location = New System.Drawing.Point(8, 248)
        Me.lblNennungsschluss.Name = "lblNennungsschluss"
        Me.lblNennungsschluss.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblNennungsschluss.Size = New System.Drawing.Size(134, 17)
        Me.lblNennungsschluss.TabIndex = 22
        Me.lblNennungsschluss.Text = "Nennungsschluß:"
        Me.lblNennungsschluss.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label6
        '
        Me.Label6.BackColor = System.Drawing.SystemColors.Control
        Me.Label6.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label6.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label6.Location = New System.Drawing.Point(8, 176)
        Me.Label6.Name = "Label6"
        Me.Label6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label6.Size = New System.Drawing.Size(134, 17)
        Me.Label6.TabIndex = 16
        Me.Label6.Text = "Startnummer Beginn:"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label5
        '
        Me.Label5.BackColor = System.Drawing.SystemColors.Control
        Me.Label5.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label5.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label5.Location = New System.Drawing.Point(8, 152)
        Me.Label5.Name = "Label5"
        Me.Label5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label5.Size = New System.Drawing.Size(134, 17)
        Me.Label5.TabIndex = 14
        Me.Label5.Text = "Anzahl Runden:"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label4
        '
        Me.Label4.BackColor = System.Drawing.SystemColors.Control
        Me.Label4.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label4.Location = New System.Drawing.Point(8, 128)
        Me.Label4.Name = "Label4"
        Me.Label4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label4.Size = New System.Drawing.Size(134, 17)
        Me.Label4.TabIndex = 11
        Me.Label4.Text = "norm./max.Pa./Heat:"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label3
        '
        Me.Label3.BackColor = System.Drawing.SystemColors.Control
        Me.Label3.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label3.Location = New System.Drawing.Point(8, 80)
        Me.Label3.Name = "Label3"
        Me.Label3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label3.Size = New System.Drawing.Size(134, 17)
        Me.Label3.TabIndex = 7
        Me.Label3.Text = "Anzahl der Paare:"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.SystemColors.Control
        Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label2.Location = New System.Drawing.Point(8, 8)
        Me.Label2.Name = "Label2"
        Me.Label2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label2.Size = New System.Drawing.Size(134, 17)
        Me.Label2.TabIndex = 0
        Me.Label2.Text = "Nr. / Zeile:"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Grid1
        '
        Me.Grid1.AllowUserToAddRows = False
        Me.Grid1.AllowUserToDeleteRows = False
        Me.Grid1.AllowUserToResizeRows = False
        Me.Grid1.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.Grid1.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Column1, Me.Column2})
        Me.Grid1.Location = New System.Drawing.Point(300, 135)
        Me.Grid1.Name = "Grid1"
        Me.Grid1.Size = New System.Drawing.Size(300, 102)
        Me.Grid1.TabIndex = 64
        '
        'Column1
        '
        Me.Column1.HeaderText = "Column1"
        Me.Column1.Name = "Column1"
        '
        'Column2
        '
        Me.Column2.HeaderText = "Column2"
        Me.Column2.Name = "Column2"
        '
        'Label13
        '
        Me.Label13.BackColor = System.Drawing.SystemColors.Control
        Me.Label13.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label13.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label13.Location = New System.Drawing.Point(13, 396)
        Me.Label13.Name = "Label13"
        Me.Label13.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label13.Size = New System.Drawing.Size(134, 17)
        Me.Label13.TabIndex = 66
        Me.Label13.Text = "Anz. WR:"
        Me.Label13.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'cmdSternchenpaare
        '
        Me.cmdSternchenpaare.BackColor = System.Drawing.SystemColors.Control
        Me.cmdSternchenpaare.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdSternchenpaare.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdSternchenpaare.Location = New System.Drawing.Point(494, 401)
        Me.cmdSternchenpaare.Name = "cmdSternchenpaare"
        Me.cmdSternchenpaare.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdSternchenpaare.Size = New System.Drawing.Size(105, 25)
        Me.cmdSternchenpaare.TabIndex = 67
        Me.cmdSternchenpaare.Text = "Sternchenpaare"
        Me.cmdSternchenpaare.UseVisualStyleBackColor = False
        '
        'cmdPlaetzeAnpassen
        '
        Me.cmdPlaetzeAnpassen.BackColor = System.Drawing.SystemColors.Control
        Me.cmdPlaetzeAnpassen.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdPlaetzeAnpassen.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdPlaetzeAnpassen.Location = New System.Drawing.Point(494, 432)
        Me.cmdPlaetzeAnpassen.Name = "cmdPlaetzeAnpassen"
        Me.cmdPlaetzeAnpassen.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdPlaetzeAnpassen.Size = New System.Drawing.Size(105, 25)
        Me.cmdPlaetzeAnpassen.TabIndex = 68
        Me.cmdPlaetzeAnpassen.Text = "Plätze anpassen"
        Me.cmdPlaetzeAnpassen.UseVisualStyleBackColor = False
        '
        'chkKlasseWirdDurchgefuehrt
        '
        Me.chkKlasseWirdDurchgefuehrt.BackColor = System.Drawing.SystemColors.Control
        Me.chkKlasseWirdDurchgefuehrt.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkKlasseWirdDurchgefuehrt.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkKlasseWirdDurchgefuehrt.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkKlasseWirdDurchgefuehrt.Location = New System.Drawing.Point(240, 398)
        Me.chkKlasseWirdDurchgefuehrt.Name = "chkKlasseWirdDurchgefuehrt"
        Me.chkKlasseWirdDurchgefuehrt.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkKlasseWirdDurchgefuehrt.Size = New System.Drawing.Size(177, 17)
        Me.chkKlasseWirdDurchgefuehrt.TabIndex = 69
        Me.chkKlasseWirdDurchgefuehrt.Text = "Klasse wird durchgeführt:"
        Me.chkKlasseWirdDurchgefuehrt.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkKlasseWirdDurchgefuehrt.UseVisualStyleBackColor = False
        '
        'Label14
        '
        Me.Label14.BackColor = System.Drawing.SystemColors.Control
        Me.Label14.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label14.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label14.Location = New System.Drawing.Point(8, 344)
        Me.Label14.Name = "Label14"
        Me.Label14.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label14.Size = New System.Drawing.Size(134, 17)
        Me.Label14.TabIndex = 71
        Me.Label14.Text = "Klassenbezeichnung:"
        Me.Label14.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'cmdKlassenbezeichnungRuecksetzen
        '
        Me.cmdKlassenbezeichnungRuecksetzen.Location = New System.Drawing.Point(425, 344)
        Me.cmdKlassenbezeichnungRuecksetzen.Name = "cmdKlassenbezeichnungRuecksetzen"
        Me.cmdKlassenbezeichnungRuecksetzen.Size = New System.Drawing.Size(57, 19)
        Me.cmdKlassenbezeichnungRuecksetzen.TabIndex = 72
        Me.cmdKlassenbezeichnungRuecksetzen.Text = "<- Std."
        Me.cmdKlassenbezeichnungRuecksetzen.UseVisualStyleBackColor = True
        '
        'Label16
        '
        Me.Label16.BackColor = System.Drawing.SystemColors.Control
        Me.Label16.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label16.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label16.Location = New System.Drawing.Point(8, 421)
        Me.Label16.Name = "Label16"
        Me.Label16.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label16.Size = New System.Drawing.Size(134, 17)
        Me.Label16.TabIndex = 74
        Me.Label16.Text = "Chairman"
        Me.Label16.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txtChairman
        '
        Me.txtChairman.AcceptsReturn = True
        Me.txtChairman.BackColor = System.Drawing.SystemColors.Window
        Me.txtChairman.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtChairman.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtChairman.Location = New System.Drawing.Point(152, 418)
        Me.txtChairman.MaxLength = 0
        Me.txtChairman.Name = "txtChairman"
        Me.txtChairman.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtChairman.Size = New System.Drawing.Size(49, 20)
        Me.txtChairman.TabIndex = 75
        '
        'Label17
        '
        Me.Label17.BackColor = System.Drawing.SystemColors.Control
        Me.Label17.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label17.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label17.Location = New System.Drawing.Point(200, 421)
        Me.Label17.Name = "Label17"
        Me.Label17.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label17.Size = New System.Drawing.Size(177, 17)
        Me.Label17.TabIndex = 76
        Me.Label17.Text = "(Panel angeben, nicht Name!)"
        '
        'frmTurnierklassen
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(614, 573)
        Me.Controls.Add(Me.Label17)
        Me.Controls.Add(Me.txtChairman)
        Me.Controls.Add(Me.Label16)
        Me.Controls.Add(Me.cmdKlassenbezeichnungRuecksetzen)
        Me.Controls.Add(Me.txtKlassenbezeichnungLang)
        Me.Controls.Add(Me.Label14)
        Me.Controls.Add(Me.chkKlasseWirdDurchgefuehrt)
        Me.Controls.Add(Me.cmdPlaetzeAnpassen)
        Me.Controls.Add(Me.cmdSternchenpaare)
        Me.Controls.Add(Me.Label13)
        Me.Controls.Add(Me.txtAnzWR)
        Me.Controls.Add(Me.Grid1)
        Me.Controls.Add(Me.chkPalmGesamtmarksAnzeigen)
        Me.Controls.Add(Me.txtUrkundenname)
        Me.Controls.Add(Me.txtNenngeldBetrag)
        Me.Controls.Add(Me.chkKlassenstartNullPaare)
        Me.Controls.Add(Me.cmdRuDatenErstellen)
        Me.Controls.Add(Me.cmdCheckIn)
        Me.Controls.Add(Me.cboZusammenMit)
        Me.Controls.Add(Me.txtStream)
        Me.Controls.Add(Me.txtFlaeche)
        Me.Controls.Add(Me.cmdPaarKopieren)
        Me.Controls.Add(Me.Text1)
        Me.Controls.Add(Me.cmdSonderzustand)
        Me.Controls.Add(Me.txtStichrundeAuswtg)
        Me.Controls.Add(Me.txtStichrundeWtg)
        Me.Controls.Add(Me.cboPunktemethode)
        Me.Controls.Add(Me.cmdDefault)
        Me.Controls.Add(Me.cmdLast)
        Me.Controls.Add(Me.cmdFirst)
        Me.Controls.Add(Me.cmdRundenteinteilung)
        Me.Controls.Add(Me.cmdWertung)
        Me.Controls.Add(Me.cmdNennung)
        Me.Controls.Add(Me.chkNennungsschluss)
        Me.Controls.Add(Me.txtAnzTaenze)
        Me.Controls.Add(Me.txtMinStartnummer)
        Me.Controls.Add(Me.txtZeile)
        Me.Controls.Add(Me.cmdBrowse)
        Me.Controls.Add(Me.txtAnzMaxHeat)
        Me.Controls.Add(Me.txtAnzMinHeat)
        Me.Controls.Add(Me.cboDisziplin)
        Me.Controls.Add(Me.cboTurnierart)
        Me.Controls.Add(Me.cboKlasse)
        Me.Controls.Add(Me.cboAlter)
        Me.Controls.Add(Me.txtAnzRunden)
        Me.Controls.Add(Me.cmdPrev)
        Me.Controls.Add(Me.cmdNext)
        Me.Controls.Add(Me.txtNr)
        Me.Controls.Add(Me.cmdNeu)
        Me.Controls.Add(Me.cmdListeDrucken)
        Me.Controls.Add(Me.cmdAbbrechen)
        Me.Controls.Add(Me.cmdLoeschen)
        Me.Controls.Add(Me.cmdSpeichern)
        Me.Controls.Add(Me.txtAnzPaare)
        Me.Controls.Add(Me.stbMeldung)
        Me.Controls.Add(Me.lblUrkundenname)
        Me.Controls.Add(Me.lblTaenze)
        Me.Controls.Add(Me.lblNenngeldBetrag)
        Me.Controls.Add(Me.Label12)
        Me.Controls.Add(Me.Label15)
        Me.Controls.Add(Me.lblStream)
        Me.Controls.Add(Me.lblFlaeche)
        Me.Controls.Add(Me.Label11)
        Me.Controls.Add(Me.Label10)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.lblNennungsschluss)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.ForeColor = System.Drawing.SystemColors.WindowText
        Me.KeyPreview = True
        Me.Location = New System.Drawing.Point(54, 23)
        Me.Name = "frmTurnierklassen"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Turnierklassen"
        CType(Me.stbMeldung, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Grid1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
#End Region
End Class
