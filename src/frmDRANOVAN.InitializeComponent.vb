Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports System.IO.File
Imports System.IO
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Partial Friend Class frmDRANOVAN
	Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmDRANOVAN))
        Dim DataGridViewCellStyle17 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle18 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle19 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.inetDRANOVAN = New AxInetCtlsObjects.AxInet
        Me.txtBackup = New System.Windows.Forms.TextBox
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.txtStream = New System.Windows.Forms.TextBox
        Me.txtHost = New System.Windows.Forms.TextBox
        Me.txtReportverzeichnis = New System.Windows.Forms.TextBox
        Me.txtComputername = New System.Windows.Forms.TextBox
        Me.txtUsername = New System.Windows.Forms.TextBox
        Me.CMDialog1Open = New System.Windows.Forms.OpenFileDialog
        Me._lblHeartbeat_4 = New System.Windows.Forms.Label
        Me._lblHeartbeat_3 = New System.Windows.Forms.Label
        Me._lblHeartbeat_2 = New System.Windows.Forms.Label
        Me._lblHeartbeat_1 = New System.Windows.Forms.Label
        Me._lblHeartbeat_0 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.lblStream = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.lblHeartbeat = New Microsoft.VisualBasic.Compatibility.VB6.LabelArray(Me.components)
        Me.MainMenu1 = New System.Windows.Forms.MenuStrip
        Me.mnuDatei = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuDbOeffnen = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuImport = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuExport = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuExportWDSF = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuStrich = New System.Windows.Forms.ToolStripSeparator
        Me.mnuBeenden = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuTurnierAbwickeln = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuTurnier = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuTurniere = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuEinzelpersonen = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuDefault = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuPaareSortieren = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuListenDrucken = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuTurnierkalender = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuAblauf = New System.Windows.Forms.ToolStripMenuItem
        Me.cmdCheckIn = New System.Windows.Forms.ToolStripMenuItem
        Me.AnzeigetafelToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.PDAToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem
        Me.ErgebnisdruckPaareToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuStammdaten = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuTaenze = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuDisziplin = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuArt = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuKlasse = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuAlter = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuArtWertung = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuArtAuswertung = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuBundesland = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuNation = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuTaenzeKlasse = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuKlubs = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuAufstiegspunkte = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuPunktelogik = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuPreisArten = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuRundenart = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuSonderzustand = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuAblaufeingabe = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuSprachen = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuListen = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuTools = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuKonfiguration = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuStrich9 = New System.Windows.Forms.ToolStripSeparator
        Me.DatenbankToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuDbLeersetzen = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuDbPruefen = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuSysDbPruefen = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuDBRepair = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuBackup = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuStrich2 = New System.Windows.Forms.ToolStripSeparator
        Me.mnuRundeRuecksetzen = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuStartnummerAendern = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuPaareProKlasse = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuHeatLoeschen = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuTestdatenLoeschen = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuToolDatenKopieren = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuToolZeitplanErrechnen = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem2 = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuStartnummernlisteBefuellen = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuStartgeldErrechnen = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuErgebnisFestschreiben = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuFreieStartnummern = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuHeatanzeige = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuDiashow = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuAblaufanzeige = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuAblaufGrafisch = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuToolStartnummerAendern = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuKlassenstart = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuIni = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuEinzelergebnisse = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuErgebnisse = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuDoppelstartsErmitteln = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuAblaufErstellen = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuWRSortieren = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuDatenuebertragen = New System.Windows.Forms.ToolStripMenuItem
        Me.RemoteanzeigeSteuernToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.PDAToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.SDKartePrüfenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuTesthilfen = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuPaareerzeugen = New System.Windows.Forms.ToolStripMenuItem
        Me.frmTestformula = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuSeriennummerErmitteln = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuDatenbankZuruecksetzen = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuHilfe = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuInfo = New System.Windows.Forms.ToolStripMenuItem
        Me.txtProgrammverzeichnis = New System.Windows.Forms.TextBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.txtCheckInType = New System.Windows.Forms.TextBox
        Me.Label8 = New System.Windows.Forms.Label
        Me.txtSyncStatus = New System.Windows.Forms.TextBox
        Me.grdPDAStatus = New System.Windows.Forms.DataGridView
        Me.cmnuSDKarten = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mnuSDKarteRuecksetzen = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuSDKarteZuruecklesen = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuSDKarteAbschliessen = New System.Windows.Forms.ToolStripMenuItem
        Me.HintergrundablaufStartenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.HintergrundablaufStoppenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.PDAAustauschenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator
        Me.mnuPDAPaarHinzufuegen = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuPDAWertungDbLoeschen = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuPDABereinigen = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuPDAMarksAendern = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuMarksPlatzCheck = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator
        Me.mnuFilesAnAllePDAs = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuFilesFuerAllePDAs = New System.Windows.Forms.ToolStripMenuItem
        Me.cmdStatusNeuLesen = New System.Windows.Forms.Button
        Me.Timer2 = New System.Windows.Forms.Timer(Me.components)
        Me.Label9 = New System.Windows.Forms.Label
        Me.txtProgrammVersion = New System.Windows.Forms.TextBox
        Me.ssMeldung = New System.Windows.Forms.StatusStrip
        Me.stbMeldung = New System.Windows.Forms.ToolStripStatusLabel
        Me.ToolStripStatusLabel1 = New System.Windows.Forms.ToolStripStatusLabel
        Me.chkStopAlleSchleifen = New System.Windows.Forms.CheckBox
        Me.cmdStatusNeuLesenAusDb = New System.Windows.Forms.Button
        Me.cmdDefaultdatenLesen = New System.Windows.Forms.Button
        Me.Timer3 = New System.Windows.Forms.Timer(Me.components)
        Me.txtDatenverzeichnis = New System.Windows.Forms.TextBox
        Me.Label10 = New System.Windows.Forms.Label
        CType(Me.inetDRANOVAN, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblHeartbeat, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.MainMenu1.SuspendLayout()
        CType(Me.grdPDAStatus, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.cmnuSDKarten.SuspendLayout()
        Me.ssMeldung.SuspendLayout()
        Me.SuspendLayout()
        '
        'inetDRANOVAN
        '
        Me.inetDRANOVAN.Enabled = True
        Me.inetDRANOVAN.Location = New System.Drawing.Point(593, 108)
        Me.inetDRANOVAN.Name = "inetDRANOVAN"
        Me.inetDRANOVAN.OcxState = CType(resources.GetObject("inetDRANOVAN.OcxState"), System.Windows.Forms.AxHost.State)
        Me.inetDRANOVAN.Size = New System.Drawing.Size(38, 38)
        Me.inetDRANOVAN.TabIndex = 0
        '
        'txtBackup
        '
        Me.txtBackup.AcceptsReturn = True
        Me.txtBackup.BackColor = System.Drawing.SystemColors.Window
        Me.txtBackup.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtBackup.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtBackup.Enabled = False
        Me.txtBackup.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtBackup.Location = New System.Drawing.Point(79, 56)
        Me.txtBackup.MaxLength = 0
        Me.txtBackup.Name = "txtBackup"
        Me.txtBackup.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtBackup.Size = New System.Drawing.Size(91, 13)
        Me.txtBackup.TabIndex = 12
        '
        'Timer1
        '
        Me.Timer1.Interval = 60000
        '
        'txtStream
        '
        Me.txtStream.AcceptsReturn = True
        Me.txtStream.BackColor = System.Drawing.SystemColors.Window
        Me.txtStream.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtStream.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtStream.Enabled = False
        Me.txtStream.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtStream.Location = New System.Drawing.Point(79, 72)
        Me.txtStream.MaxLength = 0
        Me.txtStream.Name = "txtStream"
        Me.txtStream.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtStream.Size = New System.Drawing.Size(33, 13)
        Me.txtStream.TabIndex = 9
        '
        'txtHost
        '
        Me.txtHost.AcceptsReturn = True
        Me.txtHost.BackColor = System.Drawing.SystemColors.Window
        Me.txtHost.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtHost.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtHost.Enabled = False
        Me.txtHost.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtHost.Location = New System.Drawing.Point(239, 24)
        Me.txtHost.MaxLength = 0
        Me.txtHost.Name = "txtHost"
        Me.txtHost.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtHost.Size = New System.Drawing.Size(177, 13)
        Me.txtHost.TabIndex = 6
        '
        'txtReportverzeichnis
        '
        Me.txtReportverzeichnis.AcceptsReturn = True
        Me.txtReportverzeichnis.BackColor = System.Drawing.SystemColors.Window
        Me.txtReportverzeichnis.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtReportverzeichnis.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtReportverzeichnis.Enabled = False
        Me.txtReportverzeichnis.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtReportverzeichnis.Location = New System.Drawing.Point(239, 60)
        Me.txtReportverzeichnis.MaxLength = 0
        Me.txtReportverzeichnis.Name = "txtReportverzeichnis"
        Me.txtReportverzeichnis.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtReportverzeichnis.Size = New System.Drawing.Size(177, 13)
        Me.txtReportverzeichnis.TabIndex = 5
        '
        'txtComputername
        '
        Me.txtComputername.AcceptsReturn = True
        Me.txtComputername.BackColor = System.Drawing.SystemColors.Window
        Me.txtComputername.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtComputername.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtComputername.Enabled = False
        Me.txtComputername.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtComputername.Location = New System.Drawing.Point(79, 40)
        Me.txtComputername.MaxLength = 0
        Me.txtComputername.Name = "txtComputername"
        Me.txtComputername.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtComputername.Size = New System.Drawing.Size(73, 13)
        Me.txtComputername.TabIndex = 3
        '
        'txtUsername
        '
        Me.txtUsername.AcceptsReturn = True
        Me.txtUsername.BackColor = System.Drawing.SystemColors.Window
        Me.txtUsername.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtUsername.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtUsername.Enabled = False
        Me.txtUsername.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtUsername.Location = New System.Drawing.Point(79, 24)
        Me.txtUsername.MaxLength = 0
        Me.txtUsername.Name = "txtUsername"
        Me.txtUsername.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtUsername.Size = New System.Drawing.Size(73, 13)
        Me.txtUsername.TabIndex = 1
        '
        '_lblHeartbeat_4
        '
        Me._lblHeartbeat_4.BackColor = System.Drawing.SystemColors.Control
        Me._lblHeartbeat_4.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblHeartbeat_4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblHeartbeat.SetIndex(Me._lblHeartbeat_4, CType(4, Short))
        Me._lblHeartbeat_4.Location = New System.Drawing.Point(423, 88)
        Me._lblHeartbeat_4.Name = "_lblHeartbeat_4"
        Me._lblHeartbeat_4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblHeartbeat_4.Size = New System.Drawing.Size(249, 17)
        Me._lblHeartbeat_4.TabIndex = 17
        '
        '_lblHeartbeat_3
        '
        Me._lblHeartbeat_3.BackColor = System.Drawing.SystemColors.Control
        Me._lblHeartbeat_3.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblHeartbeat_3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblHeartbeat.SetIndex(Me._lblHeartbeat_3, CType(3, Short))
        Me._lblHeartbeat_3.Location = New System.Drawing.Point(423, 72)
        Me._lblHeartbeat_3.Name = "_lblHeartbeat_3"
        Me._lblHeartbeat_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblHeartbeat_3.Size = New System.Drawing.Size(249, 17)
        Me._lblHeartbeat_3.TabIndex = 16
        '
        '_lblHeartbeat_2
        '
        Me._lblHeartbeat_2.BackColor = System.Drawing.SystemColors.Control
        Me._lblHeartbeat_2.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblHeartbeat_2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblHeartbeat.SetIndex(Me._lblHeartbeat_2, CType(2, Short))
        Me._lblHeartbeat_2.Location = New System.Drawing.Point(423, 56)
        Me._lblHeartbeat_2.Name = "_lblHeartbeat_2"
        Me._lblHeartbeat_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblHeartbeat_2.Size = New System.Drawing.Size(249, 17)
        Me._lblHeartbeat_2.TabIndex = 15
        '
        '_lblHeartbeat_1
        '
        Me._lblHeartbeat_1.BackColor = System.Drawing.SystemColors.Control
        Me._lblHeartbeat_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblHeartbeat_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblHeartbeat.SetIndex(Me._lblHeartbeat_1, CType(1, Short))
        Me._lblHeartbeat_1.Location = New System.Drawing.Point(423, 40)
        Me._lblHeartbeat_1.Name = "_lblHeartbeat_1"
        Me._lblHeartbeat_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblHeartbeat_1.Size = New System.Drawing.Size(249, 17)
        Me._lblHeartbeat_1.TabIndex = 14
        '
        '_lblHeartbeat_0
        '
        Me._lblHeartbeat_0.BackColor = System.Drawing.SystemColors.Control
        Me._lblHeartbeat_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblHeartbeat_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblHeartbeat.SetIndex(Me._lblHeartbeat_0, CType(0, Short))
        Me._lblHeartbeat_0.Location = New System.Drawing.Point(423, 24)
        Me._lblHeartbeat_0.Name = "_lblHeartbeat_0"
        Me._lblHeartbeat_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblHeartbeat_0.Size = New System.Drawing.Size(249, 17)
        Me._lblHeartbeat_0.TabIndex = 13
        '
        'Label6
        '
        Me.Label6.BackColor = System.Drawing.SystemColors.Control
        Me.Label6.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label6.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label6.Location = New System.Drawing.Point(7, 56)
        Me.Label6.Name = "Label6"
        Me.Label6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label6.Size = New System.Drawing.Size(73, 17)
        Me.Label6.TabIndex = 11
        Me.Label6.Text = "Backup:"
        '
        'lblStream
        '
        Me.lblStream.BackColor = System.Drawing.SystemColors.Control
        Me.lblStream.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblStream.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblStream.Location = New System.Drawing.Point(7, 72)
        Me.lblStream.Name = "lblStream"
        Me.lblStream.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblStream.Size = New System.Drawing.Size(73, 17)
        Me.lblStream.TabIndex = 10
        Me.lblStream.Text = "Fläche:"
        '
        'Label4
        '
        Me.Label4.BackColor = System.Drawing.SystemColors.Control
        Me.Label4.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label4.Location = New System.Drawing.Point(167, 24)
        Me.Label4.Name = "Label4"
        Me.Label4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label4.Size = New System.Drawing.Size(73, 17)
        Me.Label4.TabIndex = 8
        Me.Label4.Text = "Host:"
        '
        'Label3
        '
        Me.Label3.BackColor = System.Drawing.SystemColors.Control
        Me.Label3.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label3.Location = New System.Drawing.Point(167, 60)
        Me.Label3.Name = "Label3"
        Me.Label3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label3.Size = New System.Drawing.Size(73, 17)
        Me.Label3.TabIndex = 7
        Me.Label3.Text = "Reportverz.:"
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.SystemColors.Control
        Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label2.Location = New System.Drawing.Point(7, 40)
        Me.Label2.Name = "Label2"
        Me.Label2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label2.Size = New System.Drawing.Size(73, 17)
        Me.Label2.TabIndex = 4
        Me.Label2.Text = "Computer:"
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.SystemColors.Control
        Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1.Location = New System.Drawing.Point(7, 24)
        Me.Label1.Name = "Label1"
        Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label1.Size = New System.Drawing.Size(73, 17)
        Me.Label1.TabIndex = 2
        Me.Label1.Text = "Username:"
        '
        'MainMenu1
        '
        Me.MainMenu1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuDatei, Me.mnuTurnierAbwickeln, Me.mnuTurnier, Me.mnuStammdaten, Me.mnuListen, Me.mnuTools, Me.mnuTesthilfen, Me.mnuHilfe})
        Me.MainMenu1.Location = New System.Drawing.Point(0, 0)
        Me.MainMenu1.Name = "MainMenu1"
        Me.MainMenu1.Size = New System.Drawing.Size(740, 24)
        Me.MainMenu1.TabIndex = 18
        '
        'mnuDatei
        '
        Me.mnuDatei.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuDbOeffnen, Me.mnuImport, Me.mnuExport, Me.mnuExportWDSF, Me.mnuStrich, Me.mnuBeenden})
        Me.mnuDatei.Name = "mnuDatei"
        Me.mnuDatei.Size = New System.Drawing.Size(44, 20)
        Me.mnuDatei.Text = "&Datei"
        '
        'mnuDbOeffnen
        '
        Me.mnuDbOeffnen.Name = "mnuDbOeffnen"
        Me.mnuDbOeffnen.Size = New System.Drawing.Size(212, 22)
        Me.mnuDbOeffnen.Text = "Datenbank ö&ffnen"
        '
        'mnuImport
        '
        Me.mnuImport.Name = "mnuImport"
        Me.mnuImport.Size = New System.Drawing.Size(212, 22)
        Me.mnuImport.Text = "Daten &importieren"
        '
        'mnuExport
        '
        Me.mnuExport.Name = "mnuExport"
        Me.mnuExport.Size = New System.Drawing.Size(212, 22)
        Me.mnuExport.Text = "Daten &exportieren"
        '
        'mnuExportWDSF
        '
        Me.mnuExportWDSF.Name = "mnuExportWDSF"
        Me.mnuExportWDSF.Size = New System.Drawing.Size(212, 22)
        Me.mnuExportWDSF.Text = "Daten exportieren - WDSF"
        '
        'mnuStrich
        '
        Me.mnuStrich.Name = "mnuStrich"
        Me.mnuStrich.Size = New System.Drawing.Size(209, 6)
        '
        'mnuBeenden
        '
        Me.mnuBeenden.Name = "mnuBeenden"
        Me.mnuBeenden.Size = New System.Drawing.Size(212, 22)
        Me.mnuBeenden.Text = "Programm &beenden"
        '
        'mnuTurnierAbwickeln
        '
        Me.mnuTurnierAbwickeln.Name = "mnuTurnierAbwickeln"
        Me.mnuTurnierAbwickeln.Size = New System.Drawing.Size(106, 20)
        Me.mnuTurnierAbwickeln.Text = "Turnier abwickeln!"
        '
        'mnuTurnier
        '
        Me.mnuTurnier.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuTurniere, Me.mnuEinzelpersonen, Me.mnuDefault, Me.mnuPaareSortieren, Me.mnuListenDrucken, Me.mnuTurnierkalender, Me.mnuAblauf, Me.cmdCheckIn, Me.AnzeigetafelToolStripMenuItem, Me.PDAToolStripMenuItem1, Me.ErgebnisdruckPaareToolStripMenuItem, Me.mnuEinzelergebnisse, Me.mnuErgebnisse})
        Me.mnuTurnier.Name = "mnuTurnier"
        Me.mnuTurnier.Size = New System.Drawing.Size(53, 20)
        Me.mnuTurnier.Text = "&Turnier"
        '
        'mnuTurniere
        '
        Me.mnuTurniere.Name = "mnuTurniere"
        Me.mnuTurniere.Size = New System.Drawing.Size(201, 22)
        Me.mnuTurniere.Text = "&Turniere"
        '
        'mnuEinzelpersonen
        '
        Me.mnuEinzelpersonen.Name = "mnuEinzelpersonen"
        Me.mnuEinzelpersonen.Size = New System.Drawing.Size(201, 22)
        Me.mnuEinzelpersonen.Text = "&Einzelpersonen"
        '
        'mnuDefault
        '
        Me.mnuDefault.Name = "mnuDefault"
        Me.mnuDefault.Size = New System.Drawing.Size(201, 22)
        Me.mnuDefault.Text = "Default-Daten festlegen"
        '
        'mnuPaareSortieren
        '
        Me.mnuPaareSortieren.Name = "mnuPaareSortieren"
        Me.mnuPaareSortieren.Size = New System.Drawing.Size(201, 22)
        Me.mnuPaareSortieren.Text = "Paare &sortieren"
        '
        'mnuListenDrucken
        '
        Me.mnuListenDrucken.Name = "mnuListenDrucken"
        Me.mnuListenDrucken.Size = New System.Drawing.Size(201, 22)
        Me.mnuListenDrucken.Text = "Listen &drucken"
        '
        'mnuTurnierkalender
        '
        Me.mnuTurnierkalender.Name = "mnuTurnierkalender"
        Me.mnuTurnierkalender.Size = New System.Drawing.Size(201, 22)
        Me.mnuTurnierkalender.Text = "Turnier&kalender"
        '
        'mnuAblauf
        '
        Me.mnuAblauf.Name = "mnuAblauf"
        Me.mnuAblauf.Size = New System.Drawing.Size(201, 22)
        Me.mnuAblauf.Text = "&Ablaufplan"
        '
        'cmdCheckIn
        '
        Me.cmdCheckIn.Name = "cmdCheckIn"
        Me.cmdCheckIn.Size = New System.Drawing.Size(201, 22)
        Me.cmdCheckIn.Text = "&CheckIn"
        '
        'AnzeigetafelToolStripMenuItem
        '
        Me.AnzeigetafelToolStripMenuItem.Name = "AnzeigetafelToolStripMenuItem"
        Me.AnzeigetafelToolStripMenuItem.Size = New System.Drawing.Size(201, 22)
        Me.AnzeigetafelToolStripMenuItem.Text = "Anzeigetafel"
        '
        'PDAToolStripMenuItem1
        '
        Me.PDAToolStripMenuItem1.Name = "PDAToolStripMenuItem1"
        Me.PDAToolStripMenuItem1.Size = New System.Drawing.Size(201, 22)
        Me.PDAToolStripMenuItem1.Text = "PDA-Tools"
        '
        'ErgebnisdruckPaareToolStripMenuItem
        '
        Me.ErgebnisdruckPaareToolStripMenuItem.Name = "ErgebnisdruckPaareToolStripMenuItem"
        Me.ErgebnisdruckPaareToolStripMenuItem.Size = New System.Drawing.Size(201, 22)
        Me.ErgebnisdruckPaareToolStripMenuItem.Text = "Ergebnisdruck Paare"
        Me.mnuEinzelergebnisse.Name = "mnuEinzelergebnisse"
        Me.mnuEinzelergebnisse.Size = New System.Drawing.Size(201, 22)
        Me.mnuEinzelergebnisse.Text = "Einzelergebnisse"
        Me.mnuErgebnisse.Name = "mnuErgebnisse"
        Me.mnuErgebnisse.Size = New System.Drawing.Size(201, 22)
        Me.mnuErgebnisse.Text = "Ergebnisse"
        '
        'mnuStammdaten
        '
        Me.mnuStammdaten.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuTaenze, Me.mnuDisziplin, Me.mnuArt, Me.mnuKlasse, Me.mnuAlter, Me.mnuArtWertung, Me.mnuArtAuswertung, Me.mnuBundesland, Me.mnuNation, Me.mnuTaenzeKlasse, Me.mnuKlubs, Me.mnuAufstiegspunkte, Me.mnuPunktelogik, Me.mnuPreisArten, Me.mnuRundenart, Me.mnuSonderzustand, Me.mnuAblaufeingabe, Me.mnuSprachen})
        Me.mnuStammdaten.Name = "mnuStammdaten"
        Me.mnuStammdaten.Size = New System.Drawing.Size(79, 20)
        Me.mnuStammdaten.Text = "&Stammdaten"
        '
        'mnuTaenze
        '
        Me.mnuTaenze.Name = "mnuTaenze"
        Me.mnuTaenze.Size = New System.Drawing.Size(180, 22)
        Me.mnuTaenze.Text = "&Tänze"
        '
        'mnuDisziplin
        '
        Me.mnuDisziplin.Name = "mnuDisziplin"
        Me.mnuDisziplin.Size = New System.Drawing.Size(180, 22)
        Me.mnuDisziplin.Text = "&Disziplinen"
        '
        'mnuArt
        '
        Me.mnuArt.Name = "mnuArt"
        Me.mnuArt.Size = New System.Drawing.Size(180, 22)
        Me.mnuArt.Text = "&Turnierart"
        '
        'mnuKlasse
        '
        Me.mnuKlasse.Name = "mnuKlasse"
        Me.mnuKlasse.Size = New System.Drawing.Size(180, 22)
        Me.mnuKlasse.Text = "&Klassen"
        '
        'mnuAlter
        '
        Me.mnuAlter.Name = "mnuAlter"
        Me.mnuAlter.Size = New System.Drawing.Size(180, 22)
        Me.mnuAlter.Text = "Alter"
        '
        'mnuArtWertung
        '
        Me.mnuArtWertung.Name = "mnuArtWertung"
        Me.mnuArtWertung.Size = New System.Drawing.Size(180, 22)
        Me.mnuArtWertung.Text = "Art der Wertung"
        '
        'mnuArtAuswertung
        '
        Me.mnuArtAuswertung.Name = "mnuArtAuswertung"
        Me.mnuArtAuswertung.Size = New System.Drawing.Size(180, 22)
        Me.mnuArtAuswertung.Text = "Art der Auswertung"
        '
        'mnuBundesland
        '
        Me.mnuBundesland.Name = "mnuBundesland"
        Me.mnuBundesland.Size = New System.Drawing.Size(180, 22)
        Me.mnuBundesland.Text = "Bundesland"
        '
        'mnuNation
        '
        Me.mnuNation.Name = "mnuNation"
        Me.mnuNation.Size = New System.Drawing.Size(180, 22)
        Me.mnuNation.Text = "&Nation"
        '
        'mnuTaenzeKlasse
        '
        Me.mnuTaenzeKlasse.Name = "mnuTaenzeKlasse"
        Me.mnuTaenzeKlasse.Size = New System.Drawing.Size(180, 22)
        Me.mnuTaenzeKlasse.Text = "Tänze / Klasse"
        '
        'mnuKlubs
        '
        Me.mnuKlubs.Name = "mnuKlubs"
        Me.mnuKlubs.Size = New System.Drawing.Size(180, 22)
        Me.mnuKlubs.Text = "&Klubs"
        '
        'mnuAufstiegspunkte
        '
        Me.mnuAufstiegspunkte.Name = "mnuAufstiegspunkte"
        Me.mnuAufstiegspunkte.Size = New System.Drawing.Size(180, 22)
        Me.mnuAufstiegspunkte.Text = "&Aufstiegspunkte"
        '
        'mnuPunktelogik
        '
        Me.mnuPunktelogik.Name = "mnuPunktelogik"
        Me.mnuPunktelogik.Size = New System.Drawing.Size(180, 22)
        Me.mnuPunktelogik.Text = "&Punktelogik"
        '
        'mnuPreisArten
        '
        Me.mnuPreisArten.Name = "mnuPreisArten"
        Me.mnuPreisArten.Size = New System.Drawing.Size(180, 22)
        Me.mnuPreisArten.Text = "&Preis-Arten"
        '
        'mnuRundenart
        '
        Me.mnuRundenart.Name = "mnuRundenart"
        Me.mnuRundenart.Size = New System.Drawing.Size(180, 22)
        Me.mnuRundenart.Text = "&Rundenart"
        '
        'mnuSonderzustand
        '
        Me.mnuSonderzustand.Name = "mnuSonderzustand"
        Me.mnuSonderzustand.Size = New System.Drawing.Size(180, 22)
        Me.mnuSonderzustand.Text = "&Sonderzustände"
        '
        'mnuAblaufeingabe
        '
        Me.mnuAblaufeingabe.Name = "mnuAblaufeingabe"
        Me.mnuAblaufeingabe.Size = New System.Drawing.Size(180, 22)
        Me.mnuAblaufeingabe.Text = "&Ablaufeingabe"
        '
        'mnuSprachen
        '
        Me.mnuSprachen.Name = "mnuSprachen"
        Me.mnuSprachen.Size = New System.Drawing.Size(180, 22)
        Me.mnuSprachen.Text = "Spra&chen"
        '
        'mnuListen
        '
        Me.mnuListen.Name = "mnuListen"
        Me.mnuListen.Size = New System.Drawing.Size(47, 20)
        Me.mnuListen.Text = "&Listen"
        Me.mnuListen.Visible = False
        '
        'mnuTools
        '
        Me.mnuTools.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuKonfiguration, Me.mnuIni, Me.mnuStrich9, Me.DatenbankToolStripMenuItem, Me.mnuDbLeersetzen, Me.mnuDbPruefen, Me.mnuSysDbPruefen, Me.mnuDBRepair, Me.mnuBackup, Me.mnuStrich2, Me.mnuRundeRuecksetzen, Me.mnuStartnummerAendern, Me.mnuPaareProKlasse, Me.mnuHeatLoeschen, Me.mnuTestdatenLoeschen, Me.mnuToolDatenKopieren, Me.mnuToolZeitplanErrechnen, Me.ToolStripMenuItem2, Me.mnuStartgeldErrechnen, Me.mnuErgebnisFestschreiben, Me.mnuFreieStartnummern, Me.mnuHeatanzeige, Me.mnuDiashow, Me.mnuAblaufanzeige, Me.mnuAblaufGrafisch, Me.mnuKlassenstart, Me.mnuDoppelstartsErmitteln, Me.mnuAblaufErstellen, Me.mnuWRSortieren, Me.mnuDatenuebertragen, Me.RemoteanzeigeSteuernToolStripMenuItem, Me.PDAToolStripMenuItem})
        Me.mnuTools.Name = "mnuTools"
        Me.mnuTools.Size = New System.Drawing.Size(44, 20)
        Me.mnuTools.Text = "T&ools"
        '
        'mnuKonfiguration
        '
        Me.mnuKonfiguration.Name = "mnuKonfiguration"
        Me.mnuKonfiguration.Size = New System.Drawing.Size(209, 22)
        Me.mnuKonfiguration.Text = "Einstellungen"
        Me.mnuIni.Name = "mnuIni"
        Me.mnuIni.Size = New System.Drawing.Size(209, 22)
        Me.mnuIni.Text = "INI-Editor"
        '
        'mnuStrich9
        '
        Me.mnuStrich9.Name = "mnuStrich9"
        Me.mnuStrich9.Size = New System.Drawing.Size(206, 6)
        '
        'DatenbankToolStripMenuItem
        '
        Me.DatenbankToolStripMenuItem.Name = "DatenbankToolStripMenuItem"
        Me.DatenbankToolStripMenuItem.Size = New System.Drawing.Size(209, 22)
        Me.DatenbankToolStripMenuItem.Text = "Datenbank"
        '
        'mnuDbLeersetzen
        '
        Me.mnuDbLeersetzen.Name = "mnuDbLeersetzen"
        Me.mnuDbLeersetzen.Size = New System.Drawing.Size(209, 22)
        Me.mnuDbLeersetzen.Text = "Datenbank &leersetzen"
        '
        'mnuDbPruefen
        '
        Me.mnuDbPruefen.Name = "mnuDbPruefen"
        Me.mnuDbPruefen.Size = New System.Drawing.Size(209, 22)
        Me.mnuDbPruefen.Text = "Datenbank &prüfen"
        '
        'mnuSysDbPruefen
        '
        Me.mnuSysDbPruefen.Name = "mnuSysDbPruefen"
        Me.mnuSysDbPruefen.Size = New System.Drawing.Size(209, 22)
        Me.mnuSysDbPruefen.Text = "Systemdatenbank p&rüfen"
        '
        'mnuDBRepair
        '
        Me.mnuDBRepair.Name = "mnuDBRepair"
        Me.mnuDBRepair.Size = New System.Drawing.Size(209, 22)
        Me.mnuDBRepair.Text = "Datenbank &bereinigen"
        '
        'mnuBackup
        '
        Me.mnuBackup.Name = "mnuBackup"
        Me.mnuBackup.Size = New System.Drawing.Size(209, 22)
        Me.mnuBackup.Text = "&Backup"
        '
        'mnuStrich2
        '
        Me.mnuStrich2.Name = "mnuStrich2"
        Me.mnuStrich2.Size = New System.Drawing.Size(206, 6)
        '
        'mnuRundeRuecksetzen
        '
        Me.mnuRundeRuecksetzen.Name = "mnuRundeRuecksetzen"
        Me.mnuRundeRuecksetzen.Size = New System.Drawing.Size(209, 22)
        Me.mnuRundeRuecksetzen.Text = "Runde &setzen"
        '
        'mnuStartnummerAendern
        '
        Me.mnuStartnummerAendern.Name = "mnuStartnummerAendern"
        Me.mnuStartnummerAendern.Size = New System.Drawing.Size(209, 22)
        Me.mnuStartnummerAendern.Text = "Chairman-Tools"
        '
        'mnuPaareProKlasse
        '
        Me.mnuPaareProKlasse.Name = "mnuPaareProKlasse"
        Me.mnuPaareProKlasse.Size = New System.Drawing.Size(209, 22)
        Me.mnuPaareProKlasse.Text = "&Paare pro Klasse"
        '
        'mnuHeatLoeschen
        '
        Me.mnuHeatLoeschen.Name = "mnuHeatLoeschen"
        Me.mnuHeatLoeschen.Size = New System.Drawing.Size(209, 22)
        Me.mnuHeatLoeschen.Text = "&Heateinteilung löschen"
        '
        'mnuTestdatenLoeschen
        '
        Me.mnuTestdatenLoeschen.Name = "mnuTestdatenLoeschen"
        Me.mnuTestdatenLoeschen.Size = New System.Drawing.Size(209, 22)
        Me.mnuTestdatenLoeschen.Text = "&Testdaten löschen"
        '
        'mnuToolDatenKopieren
        '
        Me.mnuToolDatenKopieren.Name = "mnuToolDatenKopieren"
        Me.mnuToolDatenKopieren.Size = New System.Drawing.Size(209, 22)
        Me.mnuToolDatenKopieren.Text = "&Daten kopieren"
        '
        'mnuToolZeitplanErrechnen
        '
        Me.mnuToolZeitplanErrechnen.Name = "mnuToolZeitplanErrechnen"
        Me.mnuToolZeitplanErrechnen.Size = New System.Drawing.Size(209, 22)
        Me.mnuToolZeitplanErrechnen.Text = "&Zeitplan errechnen"
        '
        'ToolStripMenuItem2
        '
        Me.ToolStripMenuItem2.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuStartnummernlisteBefuellen, Me.mnuToolStartnummerAendern})
        Me.ToolStripMenuItem2.Name = "ToolStripMenuItem2"
        Me.ToolStripMenuItem2.Size = New System.Drawing.Size(209, 22)
        Me.ToolStripMenuItem2.Text = "Startnummern"
        '
        'mnuStartnummernlisteBefuellen
        '
        Me.mnuStartnummernlisteBefuellen.Name = "mnuStartnummernlisteBefuellen"
        Me.mnuStartnummernlisteBefuellen.Size = New System.Drawing.Size(213, 22)
        Me.mnuStartnummernlisteBefuellen.Text = "Startnummernliste befüllen"
        Me.mnuToolStartnummerAendern.Name = "mnuToolStartnummerAendern"
        Me.mnuToolStartnummerAendern.Size = New System.Drawing.Size(213, 22)
        Me.mnuToolStartnummerAendern.Text = "Startnummern ändern"
        '
        'mnuStartgeldErrechnen
        '
        Me.mnuStartgeldErrechnen.Name = "mnuStartgeldErrechnen"
        Me.mnuStartgeldErrechnen.Size = New System.Drawing.Size(209, 22)
        Me.mnuStartgeldErrechnen.Text = "Startgeld errechnen"
        '
        'mnuErgebnisFestschreiben
        '
        Me.mnuErgebnisFestschreiben.Name = "mnuErgebnisFestschreiben"
        Me.mnuErgebnisFestschreiben.Size = New System.Drawing.Size(209, 22)
        Me.mnuErgebnisFestschreiben.Text = "Ergebnis festschreiben"
        '
        'mnuFreieStartnummern
        '
        Me.mnuFreieStartnummern.Name = "mnuFreieStartnummern"
        Me.mnuFreieStartnummern.Size = New System.Drawing.Size(209, 22)
        Me.mnuFreieStartnummern.Text = "Freie Startnummern"
        '
        'mnuHeatanzeige
        '
        Me.mnuHeatanzeige.Name = "mnuHeatanzeige"
        Me.mnuHeatanzeige.Size = New System.Drawing.Size(209, 22)
        Me.mnuHeatanzeige.Text = "Heat-Anzeige"
        '
        'mnuDiashow
        '
        Me.mnuDiashow.Name = "mnuDiashow"
        Me.mnuDiashow.Size = New System.Drawing.Size(209, 22)
        Me.mnuDiashow.Text = "Diashow"
        '
        'mnuAblaufanzeige
        '
        Me.mnuAblaufanzeige.Name = "mnuAblaufanzeige"
        Me.mnuAblaufanzeige.Size = New System.Drawing.Size(209, 22)
        Me.mnuAblaufanzeige.Text = "Ablaufanzeige"
        Me.mnuAblaufGrafisch.Name = "mnuAblaufGrafisch"
        Me.mnuAblaufGrafisch.Size = New System.Drawing.Size(209, 22)
        Me.mnuAblaufGrafisch.Text = "Ablauf grafisch"
        Me.mnuKlassenstart.Name = "mnuKlassenstart"
        Me.mnuKlassenstart.Size = New System.Drawing.Size(209, 22)
        Me.mnuKlassenstart.Text = "Klassenstart"
        '
        'mnuDoppelstartsErmitteln
        '
        Me.mnuDoppelstartsErmitteln.Name = "mnuDoppelstartsErmitteln"
        Me.mnuDoppelstartsErmitteln.Size = New System.Drawing.Size(209, 22)
        Me.mnuDoppelstartsErmitteln.Text = "&Doppelstarts ermitteln"
        '
        'mnuAblaufErstellen
        '
        Me.mnuAblaufErstellen.Name = "mnuAblaufErstellen"
        Me.mnuAblaufErstellen.Size = New System.Drawing.Size(209, 22)
        Me.mnuAblaufErstellen.Text = "Ablauf erstellen"
        '
        'mnuWRSortieren
        '
        Me.mnuWRSortieren.Name = "mnuWRSortieren"
        Me.mnuWRSortieren.Size = New System.Drawing.Size(209, 22)
        Me.mnuWRSortieren.Text = "Wertungsrichter sortieren"
        '
        'mnuDatenuebertragen
        '
        Me.mnuDatenuebertragen.Name = "mnuDatenuebertragen"
        Me.mnuDatenuebertragen.Size = New System.Drawing.Size(209, 22)
        Me.mnuDatenuebertragen.Text = "Daten übertragen"
        '
        'RemoteanzeigeSteuernToolStripMenuItem
        '
        Me.RemoteanzeigeSteuernToolStripMenuItem.Name = "RemoteanzeigeSteuernToolStripMenuItem"
        Me.RemoteanzeigeSteuernToolStripMenuItem.Size = New System.Drawing.Size(209, 22)
        Me.RemoteanzeigeSteuernToolStripMenuItem.Text = "Remoteanzeige steuern"
        '
        'PDAToolStripMenuItem
        '
        Me.PDAToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.SDKartePrüfenToolStripMenuItem})
        Me.PDAToolStripMenuItem.Name = "PDAToolStripMenuItem"
        Me.PDAToolStripMenuItem.Size = New System.Drawing.Size(209, 22)
        Me.PDAToolStripMenuItem.Text = "PDA"
        '
        'SDKartePrüfenToolStripMenuItem
        '
        Me.SDKartePrüfenToolStripMenuItem.Name = "SDKartePrüfenToolStripMenuItem"
        Me.SDKartePrüfenToolStripMenuItem.Size = New System.Drawing.Size(163, 22)
        Me.SDKartePrüfenToolStripMenuItem.Text = "SD-Karte prüfen"
        '
        'mnuTesthilfen
        '
        Me.mnuTesthilfen.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuPaareerzeugen, Me.frmTestformula, Me.mnuSeriennummerErmitteln, Me.mnuDatenbankZuruecksetzen})
        Me.mnuTesthilfen.Name = "mnuTesthilfen"
        Me.mnuTesthilfen.Size = New System.Drawing.Size(66, 20)
        Me.mnuTesthilfen.Text = "Testh&ilfen"
        '
        'mnuPaareerzeugen
        '
        Me.mnuPaareerzeugen.Name = "mnuPaareerzeugen"
        Me.mnuPaareerzeugen.Size = New System.Drawing.Size(262, 22)
        Me.mnuPaareerzeugen.Text = "&Paare erzeugen"
        '
        'frmTestformula
        '
        Me.frmTestformula.Name = "frmTestformula"
        Me.frmTestformula.Size = New System.Drawing.Size(262, 22)
        Me.frmTestformula.Text = "&Testformular"
        '
        'mnuSeriennummerErmitteln
        '
        Me.mnuSeriennummerErmitteln.Name = "mnuSeriennummerErmitteln"
        Me.mnuSeriennummerErmitteln.Size = New System.Drawing.Size(262, 22)
        Me.mnuSeriennummerErmitteln.Text = "Seriennummer erstellen"
        '
        'mnuDatenbankZuruecksetzen
        '
        Me.mnuDatenbankZuruecksetzen.Name = "mnuDatenbankZuruecksetzen"
        Me.mnuDatenbankZuruecksetzen.Size = New System.Drawing.Size(262, 22)
        Me.mnuDatenbankZuruecksetzen.Text = "Datenbank zurücksetzen (Verteilung)"
        '
        'mnuHilfe
        '
        Me.mnuHilfe.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuInfo})
        Me.mnuHilfe.Name = "mnuHilfe"
        Me.mnuHilfe.Size = New System.Drawing.Size(40, 20)
        Me.mnuHilfe.Text = "&Hilfe"
        '
        'mnuInfo
        '
        Me.mnuInfo.Name = "mnuInfo"
        Me.mnuInfo.Size = New System.Drawing.Size(120, 22)
        Me.mnuInfo.Text = "&Info ..."
        '
        'txtProgrammverzeichnis
        '
        Me.txtProgrammverzeichnis.AcceptsReturn = True
        Me.txtProgrammverzeichnis.BackColor = System.Drawing.SystemColors.Window
        Me.txtProgrammverzeichnis.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtProgrammverzeichnis.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtProgrammverzeichnis.Enabled = False
        Me.txtProgrammverzeichnis.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtProgrammverzeichnis.Location = New System.Drawing.Point(239, 77)
        Me.txtProgrammverzeichnis.MaxLength = 0
        Me.txtProgrammverzeichnis.Name = "txtProgrammverzeichnis"
        Me.txtProgrammverzeichnis.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtProgrammverzeichnis.Size = New System.Drawing.Size(177, 13)
        Me.txtProgrammverzeichnis.TabIndex = 19
        '
        'Label5
        '
        Me.Label5.BackColor = System.Drawing.SystemColors.Control
        Me.Label5.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label5.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label5.Location = New System.Drawing.Point(167, 77)
        Me.Label5.Name = "Label5"
        Me.Label5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label5.Size = New System.Drawing.Size(73, 17)
        Me.Label5.TabIndex = 20
        Me.Label5.Text = "Prog.verz.:"
        '
        'Label7
        '
        Me.Label7.BackColor = System.Drawing.SystemColors.Control
        Me.Label7.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label7.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label7.Location = New System.Drawing.Point(7, 89)
        Me.Label7.Name = "Label7"
        Me.Label7.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label7.Size = New System.Drawing.Size(73, 17)
        Me.Label7.TabIndex = 21
        Me.Label7.Text = "Check-In:"
        '
        'txtCheckInType
        '
        Me.txtCheckInType.AcceptsReturn = True
        Me.txtCheckInType.BackColor = System.Drawing.SystemColors.Window
        Me.txtCheckInType.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtCheckInType.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtCheckInType.Enabled = False
        Me.txtCheckInType.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtCheckInType.Location = New System.Drawing.Point(79, 93)
        Me.txtCheckInType.MaxLength = 0
        Me.txtCheckInType.Name = "txtCheckInType"
        Me.txtCheckInType.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtCheckInType.Size = New System.Drawing.Size(264, 13)
        Me.txtCheckInType.TabIndex = 22
        '
        'Label8
        '
        Me.Label8.BackColor = System.Drawing.SystemColors.Control
        Me.Label8.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label8.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label8.Location = New System.Drawing.Point(7, 125)
        Me.Label8.Name = "Label8"
        Me.Label8.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label8.Size = New System.Drawing.Size(73, 17)
        Me.Label8.TabIndex = 23
        Me.Label8.Text = "Sync-Stat:"
        '
        'txtSyncStatus
        '
        Me.txtSyncStatus.AcceptsReturn = True
        Me.txtSyncStatus.BackColor = System.Drawing.SystemColors.Window
        Me.txtSyncStatus.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtSyncStatus.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtSyncStatus.Enabled = False
        Me.txtSyncStatus.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtSyncStatus.Location = New System.Drawing.Point(79, 125)
        Me.txtSyncStatus.MaxLength = 0
        Me.txtSyncStatus.Name = "txtSyncStatus"
        Me.txtSyncStatus.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtSyncStatus.Size = New System.Drawing.Size(264, 13)
        Me.txtSyncStatus.TabIndex = 24
        '
        'grdPDAStatus
        '
        DataGridViewCellStyle17.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle17.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle17.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle17.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle17.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle17.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle17.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.grdPDAStatus.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle17
        Me.grdPDAStatus.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.grdPDAStatus.ContextMenuStrip = Me.cmnuSDKarten
        DataGridViewCellStyle18.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle18.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle18.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle18.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle18.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle18.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle18.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.grdPDAStatus.DefaultCellStyle = DataGridViewCellStyle18
        Me.grdPDAStatus.Location = New System.Drawing.Point(10, 180)
        Me.grdPDAStatus.Name = "grdPDAStatus"
        DataGridViewCellStyle19.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle19.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle19.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle19.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle19.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle19.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle19.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.grdPDAStatus.RowHeadersDefaultCellStyle = DataGridViewCellStyle19
        Me.grdPDAStatus.Size = New System.Drawing.Size(491, 183)
        Me.grdPDAStatus.TabIndex = 25
        '
        'cmnuSDKarten
        '
        Me.cmnuSDKarten.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuSDKarteRuecksetzen, Me.mnuSDKarteZuruecklesen, Me.mnuSDKarteAbschliessen, Me.HintergrundablaufStartenToolStripMenuItem, Me.HintergrundablaufStoppenToolStripMenuItem, Me.PDAAustauschenToolStripMenuItem, Me.ToolStripSeparator1, Me.mnuPDAPaarHinzufuegen, Me.mnuPDAWertungDbLoeschen, Me.mnuPDABereinigen, Me.mnuPDAMarksAendern, Me.mnuMarksPlatzCheck, Me.ToolStripSeparator2, Me.mnuFilesAnAllePDAs, Me.mnuFilesFuerAllePDAs})
        Me.cmnuSDKarten.Name = "cmnuSDKarten"
        Me.cmnuSDKarten.Size = New System.Drawing.Size(262, 302)
        '
        'mnuSDKarteRuecksetzen
        '
        Me.mnuSDKarteRuecksetzen.Name = "mnuSDKarteRuecksetzen"
        Me.mnuSDKarteRuecksetzen.Size = New System.Drawing.Size(261, 22)
        Me.mnuSDKarteRuecksetzen.Text = "SD-Karte zurücksetzen (1)"
        '
        'mnuSDKarteZuruecklesen
        '
        Me.mnuSDKarteZuruecklesen.Name = "mnuSDKarteZuruecklesen"
        Me.mnuSDKarteZuruecklesen.Size = New System.Drawing.Size(261, 22)
        Me.mnuSDKarteZuruecklesen.Text = "SD-Karte zurücklesen (2)"
        '
        'mnuSDKarteAbschliessen
        '
        Me.mnuSDKarteAbschliessen.Name = "mnuSDKarteAbschliessen"
        Me.mnuSDKarteAbschliessen.Size = New System.Drawing.Size(261, 22)
        Me.mnuSDKarteAbschliessen.Text = "SD-Karte abschließen (99)"
        '
        'HintergrundablaufStartenToolStripMenuItem
        '
        Me.HintergrundablaufStartenToolStripMenuItem.Name = "HintergrundablaufStartenToolStripMenuItem"
        Me.HintergrundablaufStartenToolStripMenuItem.Size = New System.Drawing.Size(261, 22)
        Me.HintergrundablaufStartenToolStripMenuItem.Text = "Hintergrundablauf starten"
        '
        'HintergrundablaufStoppenToolStripMenuItem
        '
        Me.HintergrundablaufStoppenToolStripMenuItem.Name = "HintergrundablaufStoppenToolStripMenuItem"
        Me.HintergrundablaufStoppenToolStripMenuItem.Size = New System.Drawing.Size(261, 22)
        Me.HintergrundablaufStoppenToolStripMenuItem.Text = "Hintergrundablauf stoppen"
        '
        'PDAAustauschenToolStripMenuItem
        '
        Me.PDAAustauschenToolStripMenuItem.Name = "PDAAustauschenToolStripMenuItem"
        Me.PDAAustauschenToolStripMenuItem.Size = New System.Drawing.Size(261, 22)
        Me.PDAAustauschenToolStripMenuItem.Text = "PDA austauschen"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(258, 6)
        '
        'mnuPDAPaarHinzufuegen
        '
        Me.mnuPDAPaarHinzufuegen.Name = "mnuPDAPaarHinzufuegen"
        Me.mnuPDAPaarHinzufuegen.Size = New System.Drawing.Size(261, 22)
        Me.mnuPDAPaarHinzufuegen.Text = "PDA: Paar hinzufügen"
        '
        'mnuPDAWertungDbLoeschen
        '
        Me.mnuPDAWertungDbLoeschen.Name = "mnuPDAWertungDbLoeschen"
        Me.mnuPDAWertungDbLoeschen.Size = New System.Drawing.Size(261, 22)
        Me.mnuPDAWertungDbLoeschen.Text = "PDA: WertungDb löschen"
        '
        'mnuPDABereinigen
        '
        Me.mnuPDABereinigen.Name = "mnuPDABereinigen"
        Me.mnuPDABereinigen.Size = New System.Drawing.Size(261, 22)
        Me.mnuPDABereinigen.Text = "PDA: PDA bereinigen"
        '
        'mnuPDAMarksAendern
        '
        Me.mnuPDAMarksAendern.Name = "mnuPDAMarksAendern"
        Me.mnuPDAMarksAendern.Size = New System.Drawing.Size(261, 22)
        Me.mnuPDAMarksAendern.Text = "PDA: Marks ändern"
        '
        'mnuMarksPlatzCheck
        '
        Me.mnuMarksPlatzCheck.Name = "mnuMarksPlatzCheck"
        Me.mnuMarksPlatzCheck.Size = New System.Drawing.Size(261, 22)
        Me.mnuMarksPlatzCheck.Text = "PDA: Marks-/Platz-Check aus/ein 0/1"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(258, 6)
        '
        'mnuFilesAnAllePDAs
        '
        Me.mnuFilesAnAllePDAs.Name = "mnuFilesAnAllePDAs"
        Me.mnuFilesAnAllePDAs.Size = New System.Drawing.Size(261, 22)
        Me.mnuFilesAnAllePDAs.Text = "File an alle PDAs schicken"
        '
        'mnuFilesFuerAllePDAs
        '
        Me.mnuFilesFuerAllePDAs.Name = "mnuFilesFuerAllePDAs"
        Me.mnuFilesFuerAllePDAs.Size = New System.Drawing.Size(261, 22)
        Me.mnuFilesFuerAllePDAs.Text = "Files für alle PDAs bereitstellen"
        '
        'cmdStatusNeuLesen
        '
        Me.cmdStatusNeuLesen.Location = New System.Drawing.Point(525, 180)
        Me.cmdStatusNeuLesen.Name = "cmdStatusNeuLesen"
        Me.cmdStatusNeuLesen.Size = New System.Drawing.Size(122, 28)
        Me.cmdStatusNeuLesen.TabIndex = 26
        Me.cmdStatusNeuLesen.Text = "Status neu lesen"
        Me.cmdStatusNeuLesen.UseVisualStyleBackColor = True
        '
        'Timer2
        '
        Me.Timer2.Interval = 1000
        '
        'Label9
        '
        Me.Label9.BackColor = System.Drawing.SystemColors.Control
        Me.Label9.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label9.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label9.Location = New System.Drawing.Point(7, 110)
        Me.Label9.Name = "Label9"
        Me.Label9.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label9.Size = New System.Drawing.Size(73, 13)
        Me.Label9.TabIndex = 27
        Me.Label9.Text = "Prog.Version:"
        '
        'txtProgrammVersion
        '
        Me.txtProgrammVersion.AcceptsReturn = True
        Me.txtProgrammVersion.BackColor = System.Drawing.SystemColors.Window
        Me.txtProgrammVersion.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtProgrammVersion.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtProgrammVersion.Enabled = False
        Me.txtProgrammVersion.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtProgrammVersion.Location = New System.Drawing.Point(79, 110)
        Me.txtProgrammVersion.MaxLength = 0
        Me.txtProgrammVersion.Name = "txtProgrammVersion"
        Me.txtProgrammVersion.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtProgrammVersion.Size = New System.Drawing.Size(264, 13)
        Me.txtProgrammVersion.TabIndex = 28
        '
        'ssMeldung
        '
        Me.ssMeldung.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.stbMeldung, Me.ToolStripStatusLabel1})
        Me.ssMeldung.Location = New System.Drawing.Point(0, 366)
        Me.ssMeldung.Name = "ssMeldung"
        Me.ssMeldung.Size = New System.Drawing.Size(740, 22)
        Me.ssMeldung.TabIndex = 29
        Me.ssMeldung.Text = "StatusStrip1"
        '
        'stbMeldung
        '
        Me.stbMeldung.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.stbMeldung.Name = "stbMeldung"
        Me.stbMeldung.Size = New System.Drawing.Size(0, 17)
        '
        'ToolStripStatusLabel1
        '
        Me.ToolStripStatusLabel1.Name = "ToolStripStatusLabel1"
        Me.ToolStripStatusLabel1.Size = New System.Drawing.Size(0, 17)
        '
        'chkStopAlleSchleifen
        '
        Me.chkStopAlleSchleifen.AutoSize = True
        Me.chkStopAlleSchleifen.Location = New System.Drawing.Point(525, 324)
        Me.chkStopAlleSchleifen.Name = "chkStopAlleSchleifen"
        Me.chkStopAlleSchleifen.Size = New System.Drawing.Size(202, 17)
        Me.chkStopAlleSchleifen.TabIndex = 30
        Me.chkStopAlleSchleifen.Text = "Alle Hintergrundabläufe unterbrechen"
        Me.chkStopAlleSchleifen.UseVisualStyleBackColor = True
        '
        'cmdStatusNeuLesenAusDb
        '
        Me.cmdStatusNeuLesenAusDb.Location = New System.Drawing.Point(525, 220)
        Me.cmdStatusNeuLesenAusDb.Name = "cmdStatusNeuLesenAusDb"
        Me.cmdStatusNeuLesenAusDb.Size = New System.Drawing.Size(121, 27)
        Me.cmdStatusNeuLesenAusDb.TabIndex = 31
        Me.cmdStatusNeuLesenAusDb.Text = "Status lesen aus Db"
        Me.cmdStatusNeuLesenAusDb.UseVisualStyleBackColor = True
        '
        'cmdDefaultdatenLesen
        '
        Me.cmdDefaultdatenLesen.Location = New System.Drawing.Point(525, 264)
        Me.cmdDefaultdatenLesen.Name = "cmdDefaultdatenLesen"
        Me.cmdDefaultdatenLesen.Size = New System.Drawing.Size(122, 24)
        Me.cmdDefaultdatenLesen.TabIndex = 32
        Me.cmdDefaultdatenLesen.Text = "Defaultdaten lesen"
        Me.cmdDefaultdatenLesen.UseVisualStyleBackColor = True
        '
        'txtDatenverzeichnis
        '
        Me.txtDatenverzeichnis.AcceptsReturn = True
        Me.txtDatenverzeichnis.BackColor = System.Drawing.SystemColors.Window
        Me.txtDatenverzeichnis.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtDatenverzeichnis.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtDatenverzeichnis.Enabled = False
        Me.txtDatenverzeichnis.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtDatenverzeichnis.Location = New System.Drawing.Point(239, 41)
        Me.txtDatenverzeichnis.MaxLength = 0
        Me.txtDatenverzeichnis.Name = "txtDatenverzeichnis"
        Me.txtDatenverzeichnis.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtDatenverzeichnis.Size = New System.Drawing.Size(177, 13)
        Me.txtDatenverzeichnis.TabIndex = 33
        '
        'Label10
        '
        Me.Label10.BackColor = System.Drawing.SystemColors.Control
        Me.Label10.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label10.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label10.Location = New System.Drawing.Point(167, 41)
        Me.Label10.Name = "Label10"
        Me.Label10.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label10.Size = New System.Drawing.Size(73, 17)
        Me.Label10.TabIndex = 34
        Me.Label10.Text = "Datenverz.:"
        '
        'frmDRANOVAN
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Window
        Me.ClientSize = New System.Drawing.Size(740, 388)
        Me.Controls.Add(Me.txtDatenverzeichnis)
        Me.Controls.Add(Me.Label10)
        Me.Controls.Add(Me.cmdDefaultdatenLesen)
        Me.Controls.Add(Me.cmdStatusNeuLesenAusDb)
        Me.Controls.Add(Me.ssMeldung)
        Me.Controls.Add(Me.txtProgrammVersion)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.chkStopAlleSchleifen)
        Me.Controls.Add(Me.grdPDAStatus)
        Me.Controls.Add(Me.txtSyncStatus)
        Me.Controls.Add(Me.cmdStatusNeuLesen)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.txtCheckInType)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.inetDRANOVAN)
        Me.Controls.Add(Me.txtProgrammverzeichnis)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.txtBackup)
        Me.Controls.Add(Me.txtStream)
        Me.Controls.Add(Me.txtHost)
        Me.Controls.Add(Me.txtComputername)
        Me.Controls.Add(Me.txtReportverzeichnis)
        Me.Controls.Add(Me.txtUsername)
        Me.Controls.Add(Me._lblHeartbeat_4)
        Me.Controls.Add(Me._lblHeartbeat_3)
        Me.Controls.Add(Me._lblHeartbeat_2)
        Me.Controls.Add(Me._lblHeartbeat_1)
        Me.Controls.Add(Me._lblHeartbeat_0)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.lblStream)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.MainMenu1)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Location = New System.Drawing.Point(95, 162)
        Me.Name = "frmDRANOVAN"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Turnier-Auswertungs-System"
        CType(Me.inetDRANOVAN, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblHeartbeat, System.ComponentModel.ISupportInitialize).EndInit()
        Me.MainMenu1.ResumeLayout(False)
        Me.MainMenu1.PerformLayout()
        CType(Me.grdPDAStatus, System.ComponentModel.ISupportInitialize).EndInit()
        Me.cmnuSDKarten.ResumeLayout(False)
        Me.ssMeldung.ResumeLayout(False)
        Me.ssMeldung.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
