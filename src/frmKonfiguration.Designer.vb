<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmKonfiguration
    Inherits System.Windows.Forms.Form

    'Das Formular überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Wird vom Windows Form-Designer benötigt.
    Private components As System.ComponentModel.IContainer

    'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.tabAllgemeines = New System.Windows.Forms.TabPage()
        Me.txtTreeNrBis = New System.Windows.Forms.TextBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.txtTreeNrVon = New System.Windows.Forms.TextBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.txtStream = New System.Windows.Forms.TextBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.txtRunde = New System.Windows.Forms.TextBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.txtZeile = New System.Windows.Forms.TextBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.txtNr = New System.Windows.Forms.TextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.tabDatenbank = New System.Windows.Forms.TabPage()
        Me.txtSysDir = New System.Windows.Forms.TextBox()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.txtBackupDir = New System.Windows.Forms.TextBox()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.txtReportDir = New System.Windows.Forms.TextBox()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.txtDbODBCDriver = New System.Windows.Forms.TextBox()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.txtDbODBCDatabase = New System.Windows.Forms.TextBox()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.txtDbODBCPassword = New System.Windows.Forms.TextBox()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.txtDbODBCUID = New System.Windows.Forms.TextBox()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.txtDbODBCOption = New System.Windows.Forms.TextBox()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.txtNennungDbOffset = New System.Windows.Forms.TextBox()
        Me.lblDbAnbindungArt = New System.Windows.Forms.Label()
        Me.txtDbAnbindungArt = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.txtDbODBCServer = New System.Windows.Forms.TextBox()
        Me.txtDataDir = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.tabAblauf = New System.Windows.Forms.TabPage()
        Me.lblHTMLOutput = New System.Windows.Forms.Label()
        Me.cboHTMLOutput = New System.Windows.Forms.ComboBox()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.cboNachnennungKlub = New System.Windows.Forms.ComboBox()
        Me.txtVeranstaltungMehrtaegig = New System.Windows.Forms.TextBox()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.cboCheckInType = New System.Windows.Forms.ComboBox()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.cboCheckInAnwesend = New System.Windows.Forms.ComboBox()
        Me.txtCheckInMehrtaegig = New System.Windows.Forms.TextBox()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.cboWRZettelnElektronisch = New System.Windows.Forms.ComboBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.cboAutoAblaufNonStop = New System.Windows.Forms.ComboBox()
        Me.cboAutoAblauf = New System.Windows.Forms.ComboBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.txtAutoAblaufSekunden = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.tabLogging = New System.Windows.Forms.TabPage()
        Me.Label31 = New System.Windows.Forms.Label()
        Me.txtFunkDebug = New System.Windows.Forms.TextBox()
        Me.Label30 = New System.Windows.Forms.Label()
        Me.txtFunkLog = New System.Windows.Forms.TextBox()
        Me.Label29 = New System.Windows.Forms.Label()
        Me.txtEntwicklung = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.txtDebugLevel = New System.Windows.Forms.TextBox()
        Me.tabAnzeigetafeln = New System.Windows.Forms.TabPage()
        Me.Label39 = New System.Windows.Forms.Label()
        Me.txtRemoteAktuellDateiname = New System.Windows.Forms.TextBox()
        Me.Label38 = New System.Windows.Forms.Label()
        Me.txtRemoteAktuellDateinameLokal = New System.Windows.Forms.TextBox()
        Me.Label37 = New System.Windows.Forms.Label()
        Me.txtHeatanzeigeFontColor = New System.Windows.Forms.TextBox()
        Me.Label36 = New System.Windows.Forms.Label()
        Me.txtHeatanzeigeBgColor = New System.Windows.Forms.TextBox()
        Me.Label35 = New System.Windows.Forms.Label()
        Me.txtRemoteAnzeigeInterval = New System.Windows.Forms.TextBox()
        Me.Label34 = New System.Windows.Forms.Label()
        Me.txtRemoteAnzeigeDateinameGrafik = New System.Windows.Forms.TextBox()
        Me.Label33 = New System.Windows.Forms.Label()
        Me.txtRemoteAnzeigeDateiname = New System.Windows.Forms.TextBox()
        Me.Label32 = New System.Windows.Forms.Label()
        Me.txtRemoteAnzeigeDateinameLokal = New System.Windows.Forms.TextBox()
        Me.tabDiverses = New System.Windows.Forms.TabPage()
        Me.Label44 = New System.Windows.Forms.Label()
        Me.txtStartnummernTasten2 = New System.Windows.Forms.TextBox()
        Me.Label43 = New System.Windows.Forms.Label()
        Me.txtStartnummernTasten1 = New System.Windows.Forms.TextBox()
        Me.Label42 = New System.Windows.Forms.Label()
        Me.txtProDanceBasisDir = New System.Windows.Forms.TextBox()
        Me.tabPDAAnbindung = New System.Windows.Forms.TabPage()
        Me.cboPDAWertungSofortErmitteln = New System.Windows.Forms.ComboBox()
        Me.Label49 = New System.Windows.Forms.Label()
        Me.cboStartSDTimer2 = New System.Windows.Forms.ComboBox()
        Me.Label48 = New System.Windows.Forms.Label()
        Me.cboStartSDWatch = New System.Windows.Forms.ComboBox()
        Me.Label47 = New System.Windows.Forms.Label()
        Me.cboStartNetShareScan = New System.Windows.Forms.ComboBox()
        Me.Label46 = New System.Windows.Forms.Label()
        Me.cboStartSDScan = New System.Windows.Forms.ComboBox()
        Me.Label45 = New System.Windows.Forms.Label()
        Me.tabNichtAendern = New System.Windows.Forms.TabPage()
        Me.Label41 = New System.Windows.Forms.Label()
        Me.cmdSpeichern = New System.Windows.Forms.Button()
        Me.cmdAbbrechen = New System.Windows.Forms.Button()
        Me.TabControl1.SuspendLayout()
        Me.tabAllgemeines.SuspendLayout()
        Me.tabDatenbank.SuspendLayout()
        Me.tabAblauf.SuspendLayout()
        Me.tabLogging.SuspendLayout()
        Me.tabAnzeigetafeln.SuspendLayout()
        Me.tabDiverses.SuspendLayout()
        Me.tabPDAAnbindung.SuspendLayout()
        Me.tabNichtAendern.SuspendLayout()
        Me.SuspendLayout()
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.tabAllgemeines)
        Me.TabControl1.Controls.Add(Me.tabDatenbank)
        Me.TabControl1.Controls.Add(Me.tabAblauf)
        Me.TabControl1.Controls.Add(Me.tabLogging)
        Me.TabControl1.Controls.Add(Me.tabAnzeigetafeln)
        Me.TabControl1.Controls.Add(Me.tabDiverses)
        Me.TabControl1.Controls.Add(Me.tabPDAAnbindung)
        Me.TabControl1.Controls.Add(Me.tabNichtAendern)
        Me.TabControl1.Location = New System.Drawing.Point(12, 12)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(550, 371)
        Me.TabControl1.TabIndex = 16
        '
        'tabAllgemeines
        '
        Me.tabAllgemeines.Controls.Add(Me.txtTreeNrBis)
        Me.tabAllgemeines.Controls.Add(Me.Label12)
        Me.tabAllgemeines.Controls.Add(Me.txtTreeNrVon)
        Me.tabAllgemeines.Controls.Add(Me.Label11)
        Me.tabAllgemeines.Controls.Add(Me.txtStream)
        Me.tabAllgemeines.Controls.Add(Me.Label10)
        Me.tabAllgemeines.Controls.Add(Me.txtRunde)
        Me.tabAllgemeines.Controls.Add(Me.Label9)
        Me.tabAllgemeines.Controls.Add(Me.txtZeile)
        Me.tabAllgemeines.Controls.Add(Me.Label8)
        Me.tabAllgemeines.Controls.Add(Me.txtNr)
        Me.tabAllgemeines.Controls.Add(Me.Label7)
        Me.tabAllgemeines.Location = New System.Drawing.Point(4, 22)
        Me.tabAllgemeines.Name = "tabAllgemeines"
        Me.tabAllgemeines.Padding = New System.Windows.Forms.Padding(3)
        Me.tabAllgemeines.Size = New System.Drawing.Size(542, 345)
        Me.tabAllgemeines.TabIndex = 0
        Me.tabAllgemeines.Text = "Allgemeines"
        Me.tabAllgemeines.UseVisualStyleBackColor = True
        '
        'txtTreeNrBis
        '
        Me.txtTreeNrBis.Location = New System.Drawing.Point(131, 157)
        Me.txtTreeNrBis.Name = "txtTreeNrBis"
        Me.txtTreeNrBis.Size = New System.Drawing.Size(135, 20)
        Me.txtTreeNrBis.TabIndex = 26
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(15, 160)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(59, 13)
        Me.Label12.TabIndex = 27
        Me.Label12.Text = "Tree-Nr bis"
        '
        'txtTreeNrVon
        '
        Me.txtTreeNrVon.Location = New System.Drawing.Point(131, 131)
        Me.txtTreeNrVon.Name = "txtTreeNrVon"
        Me.txtTreeNrVon.Size = New System.Drawing.Size(135, 20)
        Me.txtTreeNrVon.TabIndex = 24
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(15, 134)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(64, 13)
        Me.Label11.TabIndex = 25
        Me.Label11.Text = "Tree-Nr von"
        '
        'txtStream
        '
        Me.txtStream.Location = New System.Drawing.Point(131, 89)
        Me.txtStream.Name = "txtStream"
        Me.txtStream.Size = New System.Drawing.Size(135, 20)
        Me.txtStream.TabIndex = 22
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(15, 92)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(40, 13)
        Me.Label10.TabIndex = 23
        Me.Label10.Text = "Stream"
        '
        'txtRunde
        '
        Me.txtRunde.Location = New System.Drawing.Point(131, 63)
        Me.txtRunde.Name = "txtRunde"
        Me.txtRunde.Size = New System.Drawing.Size(135, 20)
        Me.txtRunde.TabIndex = 20
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(15, 66)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(75, 13)
        Me.Label9.TabIndex = 21
        Me.Label9.Text = "Turnier-Runde"
        '
        'txtZeile
        '
        Me.txtZeile.Location = New System.Drawing.Point(131, 37)
        Me.txtZeile.Name = "txtZeile"
        Me.txtZeile.Size = New System.Drawing.Size(135, 20)
        Me.txtZeile.TabIndex = 18
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(15, 40)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(66, 13)
        Me.Label8.TabIndex = 19
        Me.Label8.Text = "Turnier-Zeile"
        '
        'txtNr
        '
        Me.txtNr.Location = New System.Drawing.Point(131, 11)
        Me.txtNr.Name = "txtNr"
        Me.txtNr.Size = New System.Drawing.Size(135, 20)
        Me.txtNr.TabIndex = 16
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(15, 14)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(82, 13)
        Me.Label7.TabIndex = 17
        Me.Label7.Text = "Turnier-Nummer"
        '
        'tabDatenbank
        '
        Me.tabDatenbank.Controls.Add(Me.txtSysDir)
        Me.tabDatenbank.Controls.Add(Me.Label21)
        Me.tabDatenbank.Controls.Add(Me.txtBackupDir)
        Me.tabDatenbank.Controls.Add(Me.Label20)
        Me.tabDatenbank.Controls.Add(Me.txtReportDir)
        Me.tabDatenbank.Controls.Add(Me.Label19)
        Me.tabDatenbank.Controls.Add(Me.Label18)
        Me.tabDatenbank.Controls.Add(Me.txtDbODBCDriver)
        Me.tabDatenbank.Controls.Add(Me.Label17)
        Me.tabDatenbank.Controls.Add(Me.txtDbODBCDatabase)
        Me.tabDatenbank.Controls.Add(Me.Label16)
        Me.tabDatenbank.Controls.Add(Me.txtDbODBCPassword)
        Me.tabDatenbank.Controls.Add(Me.Label15)
        Me.tabDatenbank.Controls.Add(Me.txtDbODBCUID)
        Me.tabDatenbank.Controls.Add(Me.Label14)
        Me.tabDatenbank.Controls.Add(Me.txtDbODBCOption)
        Me.tabDatenbank.Controls.Add(Me.Label13)
        Me.tabDatenbank.Controls.Add(Me.txtNennungDbOffset)
        Me.tabDatenbank.Controls.Add(Me.lblDbAnbindungArt)
        Me.tabDatenbank.Controls.Add(Me.txtDbAnbindungArt)
        Me.tabDatenbank.Controls.Add(Me.Label5)
        Me.tabDatenbank.Controls.Add(Me.txtDbODBCServer)
        Me.tabDatenbank.Controls.Add(Me.txtDataDir)
        Me.tabDatenbank.Controls.Add(Me.Label4)
        Me.tabDatenbank.Location = New System.Drawing.Point(4, 22)
        Me.tabDatenbank.Name = "tabDatenbank"
        Me.tabDatenbank.Padding = New System.Windows.Forms.Padding(3)
        Me.tabDatenbank.Size = New System.Drawing.Size(542, 345)
        Me.tabDatenbank.TabIndex = 1
        Me.tabDatenbank.Text = "Datenbank"
        Me.tabDatenbank.UseVisualStyleBackColor = True
        '
        'txtSysDir
        '
        Me.txtSysDir.Location = New System.Drawing.Point(391, 61)
        Me.txtSysDir.Name = "txtSysDir"
        Me.txtSysDir.Size = New System.Drawing.Size(135, 20)
        Me.txtSysDir.TabIndex = 40
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.Location = New System.Drawing.Point(275, 64)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(37, 13)
        Me.Label21.TabIndex = 41
        Me.Label21.Text = "SysDir"
        '
        'txtBackupDir
        '
        Me.txtBackupDir.Location = New System.Drawing.Point(391, 87)
        Me.txtBackupDir.Name = "txtBackupDir"
        Me.txtBackupDir.Size = New System.Drawing.Size(135, 20)
        Me.txtBackupDir.TabIndex = 38
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Location = New System.Drawing.Point(275, 90)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(57, 13)
        Me.Label20.TabIndex = 39
        Me.Label20.Text = "BackupDir"
        '
        'txtReportDir
        '
        Me.txtReportDir.Location = New System.Drawing.Point(391, 113)
        Me.txtReportDir.Name = "txtReportDir"
        Me.txtReportDir.Size = New System.Drawing.Size(135, 20)
        Me.txtReportDir.TabIndex = 36
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Location = New System.Drawing.Point(275, 116)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(52, 13)
        Me.Label19.TabIndex = 37
        Me.Label19.Text = "ReportDir"
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Location = New System.Drawing.Point(9, 63)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(79, 13)
        Me.Label18.TabIndex = 35
        Me.Label18.Text = "DbODBCDriver"
        '
        'txtDbODBCDriver
        '
        Me.txtDbODBCDriver.Location = New System.Drawing.Point(125, 60)
        Me.txtDbODBCDriver.Name = "txtDbODBCDriver"
        Me.txtDbODBCDriver.Size = New System.Drawing.Size(135, 20)
        Me.txtDbODBCDriver.TabIndex = 34
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Location = New System.Drawing.Point(9, 89)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(97, 13)
        Me.Label17.TabIndex = 33
        Me.Label17.Text = "DbODBCDatabase"
        '
        'txtDbODBCDatabase
        '
        Me.txtDbODBCDatabase.Location = New System.Drawing.Point(125, 86)
        Me.txtDbODBCDatabase.Name = "txtDbODBCDatabase"
        Me.txtDbODBCDatabase.Size = New System.Drawing.Size(135, 20)
        Me.txtDbODBCDatabase.TabIndex = 32
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(9, 167)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(97, 13)
        Me.Label16.TabIndex = 31
        Me.Label16.Text = "DbODBCPassword"
        '
        'txtDbODBCPassword
        '
        Me.txtDbODBCPassword.Location = New System.Drawing.Point(125, 164)
        Me.txtDbODBCPassword.Name = "txtDbODBCPassword"
        Me.txtDbODBCPassword.Size = New System.Drawing.Size(135, 20)
        Me.txtDbODBCPassword.TabIndex = 30
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(9, 141)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(70, 13)
        Me.Label15.TabIndex = 29
        Me.Label15.Text = "DbODBCUID"
        '
        'txtDbODBCUID
        '
        Me.txtDbODBCUID.Location = New System.Drawing.Point(125, 138)
        Me.txtDbODBCUID.Name = "txtDbODBCUID"
        Me.txtDbODBCUID.Size = New System.Drawing.Size(135, 20)
        Me.txtDbODBCUID.TabIndex = 28
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(9, 115)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(82, 13)
        Me.Label14.TabIndex = 27
        Me.Label14.Text = "DbODBCOption"
        '
        'txtDbODBCOption
        '
        Me.txtDbODBCOption.Location = New System.Drawing.Point(125, 112)
        Me.txtDbODBCOption.Name = "txtDbODBCOption"
        Me.txtDbODBCOption.Size = New System.Drawing.Size(135, 20)
        Me.txtDbODBCOption.TabIndex = 26
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(275, 12)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(99, 13)
        Me.Label13.TabIndex = 25
        Me.Label13.Text = "Nennung-Db Offset"
        '
        'txtNennungDbOffset
        '
        Me.txtNennungDbOffset.Location = New System.Drawing.Point(391, 9)
        Me.txtNennungDbOffset.Name = "txtNennungDbOffset"
        Me.txtNennungDbOffset.Size = New System.Drawing.Size(135, 20)
        Me.txtNennungDbOffset.TabIndex = 24
        '
        'lblDbAnbindungArt
        '
        Me.lblDbAnbindungArt.AutoSize = True
        Me.lblDbAnbindungArt.Location = New System.Drawing.Point(9, 9)
        Me.lblDbAnbindungArt.Name = "lblDbAnbindungArt"
        Me.lblDbAnbindungArt.Size = New System.Drawing.Size(85, 13)
        Me.lblDbAnbindungArt.TabIndex = 19
        Me.lblDbAnbindungArt.Text = "DbAnbindungArt"
        '
        'txtDbAnbindungArt
        '
        Me.txtDbAnbindungArt.Location = New System.Drawing.Point(125, 6)
        Me.txtDbAnbindungArt.Name = "txtDbAnbindungArt"
        Me.txtDbAnbindungArt.Size = New System.Drawing.Size(135, 20)
        Me.txtDbAnbindungArt.TabIndex = 18
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(9, 37)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(82, 13)
        Me.Label5.TabIndex = 23
        Me.Label5.Text = "DbODBCServer"
        '
        'txtDbODBCServer
        '
        Me.txtDbODBCServer.Location = New System.Drawing.Point(125, 34)
        Me.txtDbODBCServer.Name = "txtDbODBCServer"
        Me.txtDbODBCServer.Size = New System.Drawing.Size(135, 20)
        Me.txtDbODBCServer.TabIndex = 22
        '
        'txtDataDir
        '
        Me.txtDataDir.Location = New System.Drawing.Point(391, 35)
        Me.txtDataDir.Name = "txtDataDir"
        Me.txtDataDir.Size = New System.Drawing.Size(135, 20)
        Me.txtDataDir.TabIndex = 20
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(275, 38)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(43, 13)
        Me.Label4.TabIndex = 21
        Me.Label4.Text = "DataDir"
        '
        'tabAblauf
        '
        Me.tabAblauf.Controls.Add(Me.lblHTMLOutput)
        Me.tabAblauf.Controls.Add(Me.cboHTMLOutput)
        Me.tabAblauf.Controls.Add(Me.Label27)
        Me.tabAblauf.Controls.Add(Me.cboNachnennungKlub)
        Me.tabAblauf.Controls.Add(Me.txtVeranstaltungMehrtaegig)
        Me.tabAblauf.Controls.Add(Me.Label26)
        Me.tabAblauf.Controls.Add(Me.Label25)
        Me.tabAblauf.Controls.Add(Me.cboCheckInType)
        Me.tabAblauf.Controls.Add(Me.Label24)
        Me.tabAblauf.Controls.Add(Me.cboCheckInAnwesend)
        Me.tabAblauf.Controls.Add(Me.txtCheckInMehrtaegig)
        Me.tabAblauf.Controls.Add(Me.Label23)
        Me.tabAblauf.Controls.Add(Me.Label22)
        Me.tabAblauf.Controls.Add(Me.cboWRZettelnElektronisch)
        Me.tabAblauf.Controls.Add(Me.Label1)
        Me.tabAblauf.Controls.Add(Me.cboAutoAblaufNonStop)
        Me.tabAblauf.Controls.Add(Me.cboAutoAblauf)
        Me.tabAblauf.Controls.Add(Me.Label3)
        Me.tabAblauf.Controls.Add(Me.txtAutoAblaufSekunden)
        Me.tabAblauf.Controls.Add(Me.Label2)
        Me.tabAblauf.Location = New System.Drawing.Point(4, 22)
        Me.tabAblauf.Name = "tabAblauf"
        Me.tabAblauf.Size = New System.Drawing.Size(542, 345)
        Me.tabAblauf.TabIndex = 4
        Me.tabAblauf.Text = "Ablauf"
        Me.tabAblauf.UseVisualStyleBackColor = True
        '
        'lblHTMLOutput
        '
        Me.lblHTMLOutput.AutoSize = True
        Me.lblHTMLOutput.Location = New System.Drawing.Point(11, 229)
        Me.lblHTMLOutput.Name = "lblHTMLOutput"
        Me.lblHTMLOutput.Size = New System.Drawing.Size(82, 13)
        Me.lblHTMLOutput.TabIndex = 34
        Me.lblHTMLOutput.Text = "HTML-Ausgabe"
        '
        'cboHTMLOutput
        '
        Me.cboHTMLOutput.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboHTMLOutput.FormattingEnabled = True
        Me.cboHTMLOutput.Location = New System.Drawing.Point(127, 225)
        Me.cboHTMLOutput.MaxDropDownItems = 2
        Me.cboHTMLOutput.Name = "cboHTMLOutput"
        Me.cboHTMLOutput.Size = New System.Drawing.Size(392, 21)
        Me.cboHTMLOutput.TabIndex = 35
        '
        'Label27
        '
        Me.Label27.AutoSize = True
        Me.Label27.Location = New System.Drawing.Point(10, 202)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(122, 13)
        Me.Label27.TabIndex = 32
        Me.Label27.Text = "Klub bei Nachnennung?"
        '
        'cboNachnennungKlub
        '
        Me.cboNachnennungKlub.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboNachnennungKlub.FormattingEnabled = True
        Me.cboNachnennungKlub.Location = New System.Drawing.Point(126, 198)
        Me.cboNachnennungKlub.MaxDropDownItems = 2
        Me.cboNachnennungKlub.Name = "cboNachnennungKlub"
        Me.cboNachnennungKlub.Size = New System.Drawing.Size(393, 21)
        Me.cboNachnennungKlub.TabIndex = 33
        '
        'txtVeranstaltungMehrtaegig
        '
        Me.txtVeranstaltungMehrtaegig.Location = New System.Drawing.Point(384, 121)
        Me.txtVeranstaltungMehrtaegig.Name = "txtVeranstaltungMehrtaegig"
        Me.txtVeranstaltungMehrtaegig.Size = New System.Drawing.Size(135, 20)
        Me.txtVeranstaltungMehrtaegig.TabIndex = 30
        '
        'Label26
        '
        Me.Label26.AutoSize = True
        Me.Label26.Location = New System.Drawing.Point(268, 124)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(95, 13)
        Me.Label26.TabIndex = 31
        Me.Label26.Text = "Veranst. mehrtägig"
        '
        'Label25
        '
        Me.Label25.AutoSize = True
        Me.Label25.Location = New System.Drawing.Point(10, 175)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(77, 13)
        Me.Label25.TabIndex = 28
        Me.Label25.Text = "Check In Type"
        '
        'cboCheckInType
        '
        Me.cboCheckInType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboCheckInType.FormattingEnabled = True
        Me.cboCheckInType.Location = New System.Drawing.Point(126, 171)
        Me.cboCheckInType.MaxDropDownItems = 2
        Me.cboCheckInType.Name = "cboCheckInType"
        Me.cboCheckInType.Size = New System.Drawing.Size(393, 21)
        Me.cboCheckInType.TabIndex = 29
        '
        'Label24
        '
        Me.Label24.AutoSize = True
        Me.Label24.Location = New System.Drawing.Point(10, 148)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(103, 13)
        Me.Label24.TabIndex = 26
        Me.Label24.Text = "Check In Anwesend"
        '
        'cboCheckInAnwesend
        '
        Me.cboCheckInAnwesend.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboCheckInAnwesend.FormattingEnabled = True
        Me.cboCheckInAnwesend.Location = New System.Drawing.Point(126, 144)
        Me.cboCheckInAnwesend.MaxDropDownItems = 2
        Me.cboCheckInAnwesend.Name = "cboCheckInAnwesend"
        Me.cboCheckInAnwesend.Size = New System.Drawing.Size(393, 21)
        Me.cboCheckInAnwesend.TabIndex = 27
        '
        'txtCheckInMehrtaegig
        '
        Me.txtCheckInMehrtaegig.Location = New System.Drawing.Point(126, 118)
        Me.txtCheckInMehrtaegig.Name = "txtCheckInMehrtaegig"
        Me.txtCheckInMehrtaegig.Size = New System.Drawing.Size(135, 20)
        Me.txtCheckInMehrtaegig.TabIndex = 24
        '
        'Label23
        '
        Me.Label23.AutoSize = True
        Me.Label23.Location = New System.Drawing.Point(10, 121)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(99, 13)
        Me.Label23.TabIndex = 25
        Me.Label23.Text = "Check-In mehrtägig"
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.Location = New System.Drawing.Point(11, 95)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(94, 13)
        Me.Label22.TabIndex = 22
        Me.Label22.Text = "WR-Zetteln elektr."
        '
        'cboWRZettelnElektronisch
        '
        Me.cboWRZettelnElektronisch.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboWRZettelnElektronisch.FormattingEnabled = True
        Me.cboWRZettelnElektronisch.Location = New System.Drawing.Point(127, 91)
        Me.cboWRZettelnElektronisch.MaxDropDownItems = 2
        Me.cboWRZettelnElektronisch.Name = "cboWRZettelnElektronisch"
        Me.cboWRZettelnElektronisch.Size = New System.Drawing.Size(392, 21)
        Me.cboWRZettelnElektronisch.TabIndex = 23
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(11, 68)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(101, 13)
        Me.Label1.TabIndex = 18
        Me.Label1.Text = "AutoAblaufNonStop"
        '
        'cboAutoAblaufNonStop
        '
        Me.cboAutoAblaufNonStop.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboAutoAblaufNonStop.FormattingEnabled = True
        Me.cboAutoAblaufNonStop.Location = New System.Drawing.Point(127, 64)
        Me.cboAutoAblaufNonStop.MaxDropDownItems = 2
        Me.cboAutoAblaufNonStop.Name = "cboAutoAblaufNonStop"
        Me.cboAutoAblaufNonStop.Size = New System.Drawing.Size(392, 21)
        Me.cboAutoAblaufNonStop.TabIndex = 21
        '
        'cboAutoAblauf
        '
        Me.cboAutoAblauf.AutoCompleteCustomSource.AddRange(New String() {"0", "1"})
        Me.cboAutoAblauf.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboAutoAblauf.FormattingEnabled = True
        Me.cboAutoAblauf.Location = New System.Drawing.Point(127, 39)
        Me.cboAutoAblauf.MaxDropDownItems = 2
        Me.cboAutoAblauf.Name = "cboAutoAblauf"
        Me.cboAutoAblauf.Size = New System.Drawing.Size(392, 21)
        Me.cboAutoAblauf.TabIndex = 20
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(11, 42)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(59, 13)
        Me.Label3.TabIndex = 19
        Me.Label3.Text = "AutoAblauf"
        '
        'txtAutoAblaufSekunden
        '
        Me.txtAutoAblaufSekunden.Location = New System.Drawing.Point(126, 13)
        Me.txtAutoAblaufSekunden.Name = "txtAutoAblaufSekunden"
        Me.txtAutoAblaufSekunden.Size = New System.Drawing.Size(135, 20)
        Me.txtAutoAblaufSekunden.TabIndex = 6
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(10, 16)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(108, 13)
        Me.Label2.TabIndex = 7
        Me.Label2.Text = "AutoAblaufSekunden"
        '
        'tabLogging
        '
        Me.tabLogging.Controls.Add(Me.Label31)
        Me.tabLogging.Controls.Add(Me.txtFunkDebug)
        Me.tabLogging.Controls.Add(Me.Label30)
        Me.tabLogging.Controls.Add(Me.txtFunkLog)
        Me.tabLogging.Controls.Add(Me.Label29)
        Me.tabLogging.Controls.Add(Me.txtEntwicklung)
        Me.tabLogging.Controls.Add(Me.Label6)
        Me.tabLogging.Controls.Add(Me.txtDebugLevel)
        Me.tabLogging.Location = New System.Drawing.Point(4, 22)
        Me.tabLogging.Name = "tabLogging"
        Me.tabLogging.Size = New System.Drawing.Size(542, 345)
        Me.tabLogging.TabIndex = 5
        Me.tabLogging.Text = "Logging"
        Me.tabLogging.UseVisualStyleBackColor = True
        '
        'Label31
        '
        Me.Label31.AutoSize = True
        Me.Label31.Location = New System.Drawing.Point(15, 45)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(66, 13)
        Me.Label31.TabIndex = 23
        Me.Label31.Text = "Funk-Debug"
        '
        'txtFunkDebug
        '
        Me.txtFunkDebug.Location = New System.Drawing.Point(131, 42)
        Me.txtFunkDebug.Name = "txtFunkDebug"
        Me.txtFunkDebug.Size = New System.Drawing.Size(135, 20)
        Me.txtFunkDebug.TabIndex = 22
        '
        'Label30
        '
        Me.Label30.AutoSize = True
        Me.Label30.Location = New System.Drawing.Point(15, 71)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(52, 13)
        Me.Label30.TabIndex = 21
        Me.Label30.Text = "Funk-Log"
        '
        'txtFunkLog
        '
        Me.txtFunkLog.Location = New System.Drawing.Point(131, 68)
        Me.txtFunkLog.Name = "txtFunkLog"
        Me.txtFunkLog.Size = New System.Drawing.Size(135, 20)
        Me.txtFunkLog.TabIndex = 20
        '
        'Label29
        '
        Me.Label29.AutoSize = True
        Me.Label29.Location = New System.Drawing.Point(15, 97)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(65, 13)
        Me.Label29.TabIndex = 19
        Me.Label29.Text = "Entwicklung"
        '
        'txtEntwicklung
        '
        Me.txtEntwicklung.Location = New System.Drawing.Point(131, 94)
        Me.txtEntwicklung.Name = "txtEntwicklung"
        Me.txtEntwicklung.Size = New System.Drawing.Size(135, 20)
        Me.txtEntwicklung.TabIndex = 18
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(15, 19)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(65, 13)
        Me.Label6.TabIndex = 17
        Me.Label6.Text = "DebugLevel"
        '
        'txtDebugLevel
        '
        Me.txtDebugLevel.Location = New System.Drawing.Point(131, 16)
        Me.txtDebugLevel.Name = "txtDebugLevel"
        Me.txtDebugLevel.Size = New System.Drawing.Size(135, 20)
        Me.txtDebugLevel.TabIndex = 16
        '
        'tabAnzeigetafeln
        '
        Me.tabAnzeigetafeln.Controls.Add(Me.Label39)
        Me.tabAnzeigetafeln.Controls.Add(Me.txtRemoteAktuellDateiname)
        Me.tabAnzeigetafeln.Controls.Add(Me.Label38)
        Me.tabAnzeigetafeln.Controls.Add(Me.txtRemoteAktuellDateinameLokal)
        Me.tabAnzeigetafeln.Controls.Add(Me.Label37)
        Me.tabAnzeigetafeln.Controls.Add(Me.txtHeatanzeigeFontColor)
        Me.tabAnzeigetafeln.Controls.Add(Me.Label36)
        Me.tabAnzeigetafeln.Controls.Add(Me.txtHeatanzeigeBgColor)
        Me.tabAnzeigetafeln.Controls.Add(Me.Label35)
        Me.tabAnzeigetafeln.Controls.Add(Me.txtRemoteAnzeigeInterval)
        Me.tabAnzeigetafeln.Controls.Add(Me.Label34)
        Me.tabAnzeigetafeln.Controls.Add(Me.txtRemoteAnzeigeDateinameGrafik)
        Me.tabAnzeigetafeln.Controls.Add(Me.Label33)
        Me.tabAnzeigetafeln.Controls.Add(Me.txtRemoteAnzeigeDateiname)
        Me.tabAnzeigetafeln.Controls.Add(Me.Label32)
        Me.tabAnzeigetafeln.Controls.Add(Me.txtRemoteAnzeigeDateinameLokal)
        Me.tabAnzeigetafeln.Location = New System.Drawing.Point(4, 22)
        Me.tabAnzeigetafeln.Name = "tabAnzeigetafeln"
        Me.tabAnzeigetafeln.Size = New System.Drawing.Size(542, 345)
        Me.tabAnzeigetafeln.TabIndex = 3
        Me.tabAnzeigetafeln.Text = "Anzeigetafeln"
        Me.tabAnzeigetafeln.UseVisualStyleBackColor = True
        '
        'Label39
        '
        Me.Label39.AutoSize = True
        Me.Label39.Location = New System.Drawing.Point(12, 201)
        Me.Label39.Name = "Label39"
        Me.Label39.Size = New System.Drawing.Size(127, 13)
        Me.Label39.TabIndex = 33
        Me.Label39.Text = "RemoteAktuellDateiname"
        '
        'txtRemoteAktuellDateiname
        '
        Me.txtRemoteAktuellDateiname.Location = New System.Drawing.Point(177, 198)
        Me.txtRemoteAktuellDateiname.Name = "txtRemoteAktuellDateiname"
        Me.txtRemoteAktuellDateiname.Size = New System.Drawing.Size(344, 20)
        Me.txtRemoteAktuellDateiname.TabIndex = 32
        '
        'Label38
        '
        Me.Label38.AutoSize = True
        Me.Label38.Location = New System.Drawing.Point(12, 175)
        Me.Label38.Name = "Label38"
        Me.Label38.Size = New System.Drawing.Size(153, 13)
        Me.Label38.TabIndex = 31
        Me.Label38.Text = "RemoteAktuellDateinameLokal"
        '
        'txtRemoteAktuellDateinameLokal
        '
        Me.txtRemoteAktuellDateinameLokal.Location = New System.Drawing.Point(177, 172)
        Me.txtRemoteAktuellDateinameLokal.Name = "txtRemoteAktuellDateinameLokal"
        Me.txtRemoteAktuellDateinameLokal.Size = New System.Drawing.Size(344, 20)
        Me.txtRemoteAktuellDateinameLokal.TabIndex = 30
        '
        'Label37
        '
        Me.Label37.AutoSize = True
        Me.Label37.Location = New System.Drawing.Point(12, 149)
        Me.Label37.Name = "Label37"
        Me.Label37.Size = New System.Drawing.Size(112, 13)
        Me.Label37.TabIndex = 29
        Me.Label37.Text = "HeatanzeigeFontColor"
        '
        'txtHeatanzeigeFontColor
        '
        Me.txtHeatanzeigeFontColor.Location = New System.Drawing.Point(177, 146)
        Me.txtHeatanzeigeFontColor.Name = "txtHeatanzeigeFontColor"
        Me.txtHeatanzeigeFontColor.Size = New System.Drawing.Size(344, 20)
        Me.txtHeatanzeigeFontColor.TabIndex = 28
        '
        'Label36
        '
        Me.Label36.AutoSize = True
        Me.Label36.Location = New System.Drawing.Point(12, 123)
        Me.Label36.Name = "Label36"
        Me.Label36.Size = New System.Drawing.Size(104, 13)
        Me.Label36.TabIndex = 27
        Me.Label36.Text = "HeatanzeigeBgColor"
        '
        'txtHeatanzeigeBgColor
        '
        Me.txtHeatanzeigeBgColor.Location = New System.Drawing.Point(177, 120)
        Me.txtHeatanzeigeBgColor.Name = "txtHeatanzeigeBgColor"
        Me.txtHeatanzeigeBgColor.Size = New System.Drawing.Size(344, 20)
        Me.txtHeatanzeigeBgColor.TabIndex = 26
        '
        'Label35
        '
        Me.Label35.AutoSize = True
        Me.Label35.Location = New System.Drawing.Point(12, 97)
        Me.Label35.Name = "Label35"
        Me.Label35.Size = New System.Drawing.Size(117, 13)
        Me.Label35.TabIndex = 25
        Me.Label35.Text = "RemoteAnzeigeInterval"
        '
        'txtRemoteAnzeigeInterval
        '
        Me.txtRemoteAnzeigeInterval.Location = New System.Drawing.Point(177, 94)
        Me.txtRemoteAnzeigeInterval.Name = "txtRemoteAnzeigeInterval"
        Me.txtRemoteAnzeigeInterval.Size = New System.Drawing.Size(344, 20)
        Me.txtRemoteAnzeigeInterval.TabIndex = 24
        '
        'Label34
        '
        Me.Label34.AutoSize = True
        Me.Label34.Location = New System.Drawing.Point(12, 71)
        Me.Label34.Name = "Label34"
        Me.Label34.Size = New System.Drawing.Size(161, 13)
        Me.Label34.TabIndex = 23
        Me.Label34.Text = "RemoteAnzeigeDateinameGrafik"
        '
        'txtRemoteAnzeigeDateinameGrafik
        '
        Me.txtRemoteAnzeigeDateinameGrafik.Location = New System.Drawing.Point(177, 68)
        Me.txtRemoteAnzeigeDateinameGrafik.Name = "txtRemoteAnzeigeDateinameGrafik"
        Me.txtRemoteAnzeigeDateinameGrafik.Size = New System.Drawing.Size(344, 20)
        Me.txtRemoteAnzeigeDateinameGrafik.TabIndex = 22
        '
        'Label33
        '
        Me.Label33.AutoSize = True
        Me.Label33.Location = New System.Drawing.Point(12, 45)
        Me.Label33.Name = "Label33"
        Me.Label33.Size = New System.Drawing.Size(133, 13)
        Me.Label33.TabIndex = 21
        Me.Label33.Text = "RemoteAnzeigeDateiname"
        '
        'txtRemoteAnzeigeDateiname
        '
        Me.txtRemoteAnzeigeDateiname.Location = New System.Drawing.Point(177, 42)
        Me.txtRemoteAnzeigeDateiname.Name = "txtRemoteAnzeigeDateiname"
        Me.txtRemoteAnzeigeDateiname.Size = New System.Drawing.Size(344, 20)
        Me.txtRemoteAnzeigeDateiname.TabIndex = 20
        '
        'Label32
        '
        Me.Label32.AutoSize = True
        Me.Label32.Location = New System.Drawing.Point(12, 19)
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New System.Drawing.Size(159, 13)
        Me.Label32.TabIndex = 19
        Me.Label32.Text = "RemoteAnzeigeDateinameLokal"
        '
        'txtRemoteAnzeigeDateinameLokal
        '
        Me.txtRemoteAnzeigeDateinameLokal.Location = New System.Drawing.Point(177, 16)
        Me.txtRemoteAnzeigeDateinameLokal.Name = "txtRemoteAnzeigeDateinameLokal"
        Me.txtRemoteAnzeigeDateinameLokal.Size = New System.Drawing.Size(344, 20)
        Me.txtRemoteAnzeigeDateinameLokal.TabIndex = 18
        '
        'tabDiverses
        '
        Me.tabDiverses.Controls.Add(Me.Label44)
        Me.tabDiverses.Controls.Add(Me.txtStartnummernTasten2)
        Me.tabDiverses.Controls.Add(Me.Label43)
        Me.tabDiverses.Controls.Add(Me.txtStartnummernTasten1)
        Me.tabDiverses.Controls.Add(Me.Label42)
        Me.tabDiverses.Controls.Add(Me.txtProDanceBasisDir)
        Me.tabDiverses.Location = New System.Drawing.Point(4, 22)
        Me.tabDiverses.Name = "tabDiverses"
        Me.tabDiverses.Size = New System.Drawing.Size(542, 345)
        Me.tabDiverses.TabIndex = 6
        Me.tabDiverses.Text = "Diverses"
        Me.tabDiverses.UseVisualStyleBackColor = True
        '
        'Label44
        '
        Me.Label44.AutoSize = True
        Me.Label44.Location = New System.Drawing.Point(14, 75)
        Me.Label44.Name = "Label44"
        Me.Label44.Size = New System.Drawing.Size(111, 13)
        Me.Label44.TabIndex = 25
        Me.Label44.Text = "StartnummernTasten2"
        '
        'txtStartnummernTasten2
        '
        Me.txtStartnummernTasten2.Location = New System.Drawing.Point(179, 72)
        Me.txtStartnummernTasten2.Name = "txtStartnummernTasten2"
        Me.txtStartnummernTasten2.Size = New System.Drawing.Size(344, 20)
        Me.txtStartnummernTasten2.TabIndex = 24
        '
        'Label43
        '
        Me.Label43.AutoSize = True
        Me.Label43.Location = New System.Drawing.Point(14, 49)
        Me.Label43.Name = "Label43"
        Me.Label43.Size = New System.Drawing.Size(111, 13)
        Me.Label43.TabIndex = 23
        Me.Label43.Text = "StartnummernTasten1"
        '
        'txtStartnummernTasten1
        '
        Me.txtStartnummernTasten1.Location = New System.Drawing.Point(179, 46)
        Me.txtStartnummernTasten1.Name = "txtStartnummernTasten1"
        Me.txtStartnummernTasten1.Size = New System.Drawing.Size(344, 20)
        Me.txtStartnummernTasten1.TabIndex = 22
        '
        'Label42
        '
        Me.Label42.AutoSize = True
        Me.Label42.Location = New System.Drawing.Point(14, 23)
        Me.Label42.Name = "Label42"
        Me.Label42.Size = New System.Drawing.Size(93, 13)
        Me.Label42.TabIndex = 21
        Me.Label42.Text = "ProDanceBasisDir"
        '
        'txtProDanceBasisDir
        '
        Me.txtProDanceBasisDir.Location = New System.Drawing.Point(179, 20)
        Me.txtProDanceBasisDir.Name = "txtProDanceBasisDir"
        Me.txtProDanceBasisDir.Size = New System.Drawing.Size(344, 20)
        Me.txtProDanceBasisDir.TabIndex = 20
        '
        'tabPDAAnbindung
        '
        Me.tabPDAAnbindung.Controls.Add(Me.cboPDAWertungSofortErmitteln)
        Me.tabPDAAnbindung.Controls.Add(Me.Label49)
        Me.tabPDAAnbindung.Controls.Add(Me.cboStartSDTimer2)
        Me.tabPDAAnbindung.Controls.Add(Me.Label48)
        Me.tabPDAAnbindung.Controls.Add(Me.cboStartSDWatch)
        Me.tabPDAAnbindung.Controls.Add(Me.Label47)
        Me.tabPDAAnbindung.Controls.Add(Me.cboStartNetShareScan)
        Me.tabPDAAnbindung.Controls.Add(Me.Label46)
        Me.tabPDAAnbindung.Controls.Add(Me.cboStartSDScan)
        Me.tabPDAAnbindung.Controls.Add(Me.Label45)
        Me.tabPDAAnbindung.Location = New System.Drawing.Point(4, 22)
        Me.tabPDAAnbindung.Name = "tabPDAAnbindung"
        Me.tabPDAAnbindung.Size = New System.Drawing.Size(542, 345)
        Me.tabPDAAnbindung.TabIndex = 2
        Me.tabPDAAnbindung.Text = "PDA-Anbindung"
        Me.tabPDAAnbindung.UseVisualStyleBackColor = True
        '
        'cboPDAWertungSofortErmitteln
        '
        Me.cboPDAWertungSofortErmitteln.AutoCompleteCustomSource.AddRange(New String() {"0", "1"})
        Me.cboPDAWertungSofortErmitteln.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboPDAWertungSofortErmitteln.FormattingEnabled = True
        Me.cboPDAWertungSofortErmitteln.Location = New System.Drawing.Point(126, 171)
        Me.cboPDAWertungSofortErmitteln.MaxDropDownItems = 2
        Me.cboPDAWertungSofortErmitteln.Name = "cboPDAWertungSofortErmitteln"
        Me.cboPDAWertungSofortErmitteln.Size = New System.Drawing.Size(90, 21)
        Me.cboPDAWertungSofortErmitteln.TabIndex = 30
        '
        'Label49
        '
        Me.Label49.AutoSize = True
        Me.Label49.Location = New System.Drawing.Point(10, 174)
        Me.Label49.Name = "Label49"
        Me.Label49.Size = New System.Drawing.Size(123, 13)
        Me.Label49.TabIndex = 29
        Me.Label49.Text = "PDA-Wtg sofort ermitteln"
        '
        'cboStartSDTimer2
        '
        Me.cboStartSDTimer2.AutoCompleteCustomSource.AddRange(New String() {"0", "1"})
        Me.cboStartSDTimer2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboStartSDTimer2.FormattingEnabled = True
        Me.cboStartSDTimer2.Location = New System.Drawing.Point(126, 72)
        Me.cboStartSDTimer2.MaxDropDownItems = 2
        Me.cboStartSDTimer2.Name = "cboStartSDTimer2"
        Me.cboStartSDTimer2.Size = New System.Drawing.Size(90, 21)
        Me.cboStartSDTimer2.TabIndex = 28
        '
        'Label48
        '
        Me.Label48.AutoSize = True
        Me.Label48.Location = New System.Drawing.Point(10, 75)
        Me.Label48.Name = "Label48"
        Me.Label48.Size = New System.Drawing.Size(82, 13)
        Me.Label48.TabIndex = 27
        Me.Label48.Text = "Start SD-Timer2"
        '
        'cboStartSDWatch
        '
        Me.cboStartSDWatch.AutoCompleteCustomSource.AddRange(New String() {"0", "1"})
        Me.cboStartSDWatch.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboStartSDWatch.FormattingEnabled = True
        Me.cboStartSDWatch.Location = New System.Drawing.Point(126, 45)
        Me.cboStartSDWatch.MaxDropDownItems = 2
        Me.cboStartSDWatch.Name = "cboStartSDWatch"
        Me.cboStartSDWatch.Size = New System.Drawing.Size(90, 21)
        Me.cboStartSDWatch.TabIndex = 26
        '
        'Label47
        '
        Me.Label47.AutoSize = True
        Me.Label47.Location = New System.Drawing.Point(10, 48)
        Me.Label47.Name = "Label47"
        Me.Label47.Size = New System.Drawing.Size(82, 13)
        Me.Label47.TabIndex = 25
        Me.Label47.Text = "Start SD-Watch"
        '
        'cboStartNetShareScan
        '
        Me.cboStartNetShareScan.AutoCompleteCustomSource.AddRange(New String() {"0", "1"})
        Me.cboStartNetShareScan.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboStartNetShareScan.FormattingEnabled = True
        Me.cboStartNetShareScan.Location = New System.Drawing.Point(426, 21)
        Me.cboStartNetShareScan.MaxDropDownItems = 2
        Me.cboStartNetShareScan.Name = "cboStartNetShareScan"
        Me.cboStartNetShareScan.Size = New System.Drawing.Size(90, 21)
        Me.cboStartNetShareScan.TabIndex = 24
        '
        'Label46
        '
        Me.Label46.AutoSize = True
        Me.Label46.Location = New System.Drawing.Point(310, 24)
        Me.Label46.Name = "Label46"
        Me.Label46.Size = New System.Drawing.Size(105, 13)
        Me.Label46.TabIndex = 23
        Me.Label46.Text = "Start NetShare-Scan"
        '
        'cboStartSDScan
        '
        Me.cboStartSDScan.AutoCompleteCustomSource.AddRange(New String() {"0", "1"})
        Me.cboStartSDScan.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboStartSDScan.FormattingEnabled = True
        Me.cboStartSDScan.Location = New System.Drawing.Point(126, 18)
        Me.cboStartSDScan.MaxDropDownItems = 2
        Me.cboStartSDScan.Name = "cboStartSDScan"
        Me.cboStartSDScan.Size = New System.Drawing.Size(90, 21)
        Me.cboStartSDScan.TabIndex = 22
        '
        'Label45
        '
        Me.Label45.AutoSize = True
        Me.Label45.Location = New System.Drawing.Point(10, 21)
        Me.Label45.Name = "Label45"
        Me.Label45.Size = New System.Drawing.Size(75, 13)
        Me.Label45.TabIndex = 21
        Me.Label45.Text = "Start SD-Scan"
        '
        'tabNichtAendern
        '
        Me.tabNichtAendern.Controls.Add(Me.Label41)
        Me.tabNichtAendern.Location = New System.Drawing.Point(4, 22)
        Me.tabNichtAendern.Name = "tabNichtAendern"
        Me.tabNichtAendern.Size = New System.Drawing.Size(542, 345)
        Me.tabNichtAendern.TabIndex = 7
        Me.tabNichtAendern.Text = "Nicht ändern!"
        Me.tabNichtAendern.UseVisualStyleBackColor = True
        '
        'Label41
        '
        Me.Label41.AutoSize = True
        Me.Label41.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label41.Location = New System.Drawing.Point(148, 162)
        Me.Label41.Name = "Label41"
        Me.Label41.Size = New System.Drawing.Size(247, 20)
        Me.Label41.TabIndex = 1
        Me.Label41.Text = "Derzeit noch nicht in Verwendung"
        '
        'cmdSpeichern
        '
        Me.cmdSpeichern.Location = New System.Drawing.Point(16, 389)
        Me.cmdSpeichern.Name = "cmdSpeichern"
        Me.cmdSpeichern.Size = New System.Drawing.Size(122, 25)
        Me.cmdSpeichern.TabIndex = 17
        Me.cmdSpeichern.Text = "&Speichern"
        Me.cmdSpeichern.UseVisualStyleBackColor = True
        '
        'cmdAbbrechen
        '
        Me.cmdAbbrechen.Location = New System.Drawing.Point(385, 389)
        Me.cmdAbbrechen.Name = "cmdAbbrechen"
        Me.cmdAbbrechen.Size = New System.Drawing.Size(122, 25)
        Me.cmdAbbrechen.TabIndex = 18
        Me.cmdAbbrechen.Text = "&Abbrechen"
        Me.cmdAbbrechen.UseVisualStyleBackColor = True
        '
        'frmKonfiguration
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(574, 426)
        Me.Controls.Add(Me.cmdAbbrechen)
        Me.Controls.Add(Me.cmdSpeichern)
        Me.Controls.Add(Me.TabControl1)
        Me.Name = "frmKonfiguration"
        Me.Text = "Konfiguration"
        Me.TabControl1.ResumeLayout(False)
        Me.tabAllgemeines.ResumeLayout(False)
        Me.tabAllgemeines.PerformLayout()
        Me.tabDatenbank.ResumeLayout(False)
        Me.tabDatenbank.PerformLayout()
        Me.tabAblauf.ResumeLayout(False)
        Me.tabAblauf.PerformLayout()
        Me.tabLogging.ResumeLayout(False)
        Me.tabLogging.PerformLayout()
        Me.tabAnzeigetafeln.ResumeLayout(False)
        Me.tabAnzeigetafeln.PerformLayout()
        Me.tabDiverses.ResumeLayout(False)
        Me.tabDiverses.PerformLayout()
        Me.tabPDAAnbindung.ResumeLayout(False)
        Me.tabPDAAnbindung.PerformLayout()
        Me.tabNichtAendern.ResumeLayout(False)
        Me.tabNichtAendern.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents tabAllgemeines As System.Windows.Forms.TabPage
    Friend WithEvents tabDatenbank As System.Windows.Forms.TabPage
    Friend WithEvents tabPDAAnbindung As System.Windows.Forms.TabPage
    Friend WithEvents tabAnzeigetafeln As System.Windows.Forms.TabPage
    Friend WithEvents txtRunde As System.Windows.Forms.TextBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents txtZeile As System.Windows.Forms.TextBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents txtNr As System.Windows.Forms.TextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents lblDbAnbindungArt As System.Windows.Forms.Label
    Friend WithEvents txtDbAnbindungArt As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents txtDbODBCServer As System.Windows.Forms.TextBox
    Friend WithEvents txtDataDir As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents txtStream As System.Windows.Forms.TextBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents cmdSpeichern As System.Windows.Forms.Button
    Friend WithEvents cmdAbbrechen As System.Windows.Forms.Button
    Friend WithEvents tabAblauf As System.Windows.Forms.TabPage
    Friend WithEvents txtAutoAblaufSekunden As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents tabLogging As System.Windows.Forms.TabPage
    Friend WithEvents tabDiverses As System.Windows.Forms.TabPage
    Friend WithEvents tabNichtAendern As System.Windows.Forms.TabPage
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents txtDebugLevel As System.Windows.Forms.TextBox
    Friend WithEvents txtTreeNrBis As System.Windows.Forms.TextBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents txtTreeNrVon As System.Windows.Forms.TextBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents cboAutoAblaufNonStop As System.Windows.Forms.ComboBox
    Friend WithEvents cboAutoAblauf As System.Windows.Forms.ComboBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents txtNennungDbOffset As System.Windows.Forms.TextBox
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents txtDbODBCDriver As System.Windows.Forms.TextBox
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents txtDbODBCDatabase As System.Windows.Forms.TextBox
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents txtDbODBCPassword As System.Windows.Forms.TextBox
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents txtDbODBCUID As System.Windows.Forms.TextBox
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents txtDbODBCOption As System.Windows.Forms.TextBox
    Friend WithEvents txtSysDir As System.Windows.Forms.TextBox
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents txtBackupDir As System.Windows.Forms.TextBox
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents txtReportDir As System.Windows.Forms.TextBox
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents cboWRZettelnElektronisch As System.Windows.Forms.ComboBox
    Friend WithEvents txtCheckInMehrtaegig As System.Windows.Forms.TextBox
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents cboCheckInAnwesend As System.Windows.Forms.ComboBox
    Friend WithEvents Label25 As System.Windows.Forms.Label
    Friend WithEvents cboCheckInType As System.Windows.Forms.ComboBox
    Friend WithEvents txtVeranstaltungMehrtaegig As System.Windows.Forms.TextBox
    Friend WithEvents Label26 As System.Windows.Forms.Label
    Friend WithEvents Label27 As System.Windows.Forms.Label
    Friend WithEvents cboNachnennungKlub As System.Windows.Forms.ComboBox
    Friend WithEvents lblHTMLOutput As System.Windows.Forms.Label
    Friend WithEvents cboHTMLOutput As System.Windows.Forms.ComboBox
    Friend WithEvents Label31 As System.Windows.Forms.Label
    Friend WithEvents txtFunkDebug As System.Windows.Forms.TextBox
    Friend WithEvents Label30 As System.Windows.Forms.Label
    Friend WithEvents txtFunkLog As System.Windows.Forms.TextBox
    Friend WithEvents Label29 As System.Windows.Forms.Label
    Friend WithEvents txtEntwicklung As System.Windows.Forms.TextBox
    Friend WithEvents Label34 As System.Windows.Forms.Label
    Friend WithEvents txtRemoteAnzeigeDateinameGrafik As System.Windows.Forms.TextBox
    Friend WithEvents Label33 As System.Windows.Forms.Label
    Friend WithEvents txtRemoteAnzeigeDateiname As System.Windows.Forms.TextBox
    Friend WithEvents Label32 As System.Windows.Forms.Label
    Friend WithEvents txtRemoteAnzeigeDateinameLokal As System.Windows.Forms.TextBox
    Friend WithEvents Label39 As System.Windows.Forms.Label
    Friend WithEvents txtRemoteAktuellDateiname As System.Windows.Forms.TextBox
    Friend WithEvents Label38 As System.Windows.Forms.Label
    Friend WithEvents txtRemoteAktuellDateinameLokal As System.Windows.Forms.TextBox
    Friend WithEvents Label37 As System.Windows.Forms.Label
    Friend WithEvents txtHeatanzeigeFontColor As System.Windows.Forms.TextBox
    Friend WithEvents Label36 As System.Windows.Forms.Label
    Friend WithEvents txtHeatanzeigeBgColor As System.Windows.Forms.TextBox
    Friend WithEvents Label35 As System.Windows.Forms.Label
    Friend WithEvents txtRemoteAnzeigeInterval As System.Windows.Forms.TextBox
    Friend WithEvents Label41 As System.Windows.Forms.Label
    Friend WithEvents Label43 As System.Windows.Forms.Label
    Friend WithEvents txtStartnummernTasten1 As System.Windows.Forms.TextBox
    Friend WithEvents Label42 As System.Windows.Forms.Label
    Friend WithEvents txtProDanceBasisDir As System.Windows.Forms.TextBox
    Friend WithEvents Label44 As System.Windows.Forms.Label
    Friend WithEvents txtStartnummernTasten2 As System.Windows.Forms.TextBox
    Friend WithEvents cboStartSDScan As System.Windows.Forms.ComboBox
    Friend WithEvents Label45 As System.Windows.Forms.Label
    Friend WithEvents cboStartNetShareScan As System.Windows.Forms.ComboBox
    Friend WithEvents Label46 As System.Windows.Forms.Label
    Friend WithEvents cboStartSDTimer2 As System.Windows.Forms.ComboBox
    Friend WithEvents Label48 As System.Windows.Forms.Label
    Friend WithEvents cboStartSDWatch As System.Windows.Forms.ComboBox
    Friend WithEvents Label47 As System.Windows.Forms.Label
    Friend WithEvents cboPDAWertungSofortErmitteln As System.Windows.Forms.ComboBox
    Friend WithEvents Label49 As System.Windows.Forms.Label
End Class
