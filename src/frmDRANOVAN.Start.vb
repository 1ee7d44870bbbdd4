Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports System.IO
Imports System.Threading
Imports System.Environment
Imports System.Data.OleDb
Imports ADODB
Imports DAO
Imports System.Net.Sockets

Imports CrystalDecisions.Shared
Imports CrystalDecisions.CrystalReports.Engine

Partial Friend Class frmDRANOVAN
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Startup order matters: ini settings first, then the MySQL service and ODBC driver checks,
    ''' then the database open and round restore, then the UI, and background threads last. The
    ''' method returns early on STARTOVER, on a missing DIREKT data folder, or when the open is
    ''' refused. It ends the process outright when the service or driver is missing.
    ''' </summary>
    Private Sub frmDRANOVAN_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        Dim FileSearcher As New FileSearcher
        Dim FileList As New ArrayList
        Dim intInCheckInAnwesend As Integer
        Dim strCheckIn As String
        Dim strFehler As String
        Dim rc As Long
        Dim i As Short
        Dim MbVersion As Short
        Dim KVPAbk_Klub As Short
        Dim MinutenDbBackup As Short
        Dim strHost As String
        Dim strODBCDatabase As String
        Dim strODBCUID As String
        Dim strODBCPassword As String
        Dim strODBCDriver As String
        Dim strODBCOption As String

        'Wenn xEntwicklung= 1 VB-Controls sichtbar
        Dim strKey As String
        Dim strDefault As String
        Dim strIniFile As String
        Dim strReturn As String
        Dim IniLong As Long
        Dim PlatzSumme As Integer
        Dim rs As DAO.Recordset
        Dim strSQL As String
        Dim typStammdaten As cTurnierstammdaten
        Dim watcher As FileSystemWatcher
        Dim StartTimer1 As String

        strKey = "Entwicklung"
        strDefault = "0"
        strIniFile = ""
        ' Val turns a missing or non-numeric value into 0. Further down, 0 hides the development
        ' menus, 1 shows everything, and any other value also opens the debug window.
        xEntwicklung = Val(PrivIniLesen(strKey, strDefault, strIniFile))
        ''''''''''''''''''''''''''''''''''''''''''''
        Aktuell.Entwicklung = xEntwicklung
        ''''''''''''''''''''''''''''''''''''''''''''
        strKey = "DebugLevel"
        strDefault = "9999"
        strIniFile = ""
        glbDebugLevel = PrivIniLesen(strKey, strDefault, strIniFile)
        ' 9999 only comes back when DebugLevel is absent, which marks a first start. Writing 0
        ' back means this block, including the database creation, runs once per ini file.
        If glbDebugLevel = 9999 Then
            'Debug-Level init
            glbDebugLevel = 0
            strKey = "DebugLevel"
            strDefault = glbDebugLevel
            strIniFile = ""
            Call PrivIniSchreiben(strKey, strDefault, strIniFile)
            glbDebugLevel = strDefault

            'DRANOVAN-Datenbank hinter Linux nach MUSCLE-Synchro erzeugen
            Dim strPfad As String
            strPfad = System.Environment.GetEnvironmentVariable("programfiles")
            ' Only the first mysql.exe found under the program files folder is used. Without that
            ' folder, or if none is found, no database is created and startup goes on.
            If strPfad <> "" Then FileList = FileSearcher.Search(strPfad, "mysql.exe")
            If FileList.Count > 0 Then
                strFehler = """" & FileList(0).name & """" & " -uroot -proot -e ""CREATE DATABASE dranovan;"" "
                ' With Wait set to True, Shell blocks for up to 100000 ms (100 s) and returns 0 if
                ' the client finished, or its process ID if it timed out. The CREATE DATABASE must
                ' run before the SOURCE call, which targets that database.
                strReturn = Shell(strFehler, AppWinStyle.NormalFocus, True, 100000)
                ' DRANOVAN-init.sql is a relative name, so it is looked up in the current working
                ' directory, not the program folder.
                strFehler = """" & FileList(0).name & """" & " dranovan -uroot -proot -e ""SOURCE DRANOVAN-init.sql"" "
                strReturn = Shell(strFehler, AppWinStyle.NormalFocus, True, 100000)
            End If
        End If

        strKey = "StopAlleSchleifen"
        strDefault = "0"
        strIniFile = ""
        ' SLAVE workstations override this to True further down, whatever the ini says.
        glbStopAlleSchleifen = PrivIniLesen(strKey, strDefault, strIniFile)
        chkStopAlleSchleifen.Checked = glbStopAlleSchleifen
        Timer3.Enabled = False ' Aktualisieren der StartListe Wettkämpfe

        MsgHeader = "Turnier-Auswertungs-System"
        ''''''''''''''''''''''''''''''''''''''''''''

        hITimer = 0 'Account-Abbighskontrolle
        ''''''''''''''''''''''''''''''''''''''''''''
        'Array initialiseren
        ReDim glbTabellen(1)

        ''''''''''''''''''''''''''''''''''''''''''''
        'Abbruch durch Schalter
        If Command() = "STARTOVER" Then
            ' Command() returns the whole argument string, so only the exact argument STARTOVER
            ' triggers this. The database has not been opened at this point.
            MessageBox.Show("Programminitialisierung wegen Parameter STARTOVER abgebrochen!")
            Exit Sub
        End If

        '''''''''''''''''''''''''''''''''''''''''''''
        ' Timer1 = Check PC-Access
        Timer1.Enabled = False

        Aktuell.Seriennummer = PrivIniLesen("Seriennummer", "11111111", "")
        ' Stores 1 on every start before "Mehrflaechenversion" is read back below. The stream
        ' controls are hidden only when that read yields 0.
        Call PrivIniSchreiben("Mehrflaechenversion", "1", "") ' Fehler in Version 6.0.11 aufgetreten

        Aktuell.DbAnbindungArt = PrivIniLesen("DbAnbindungArt", "ODBC", "")
        ' Only a bare "3" is rewritten to "OPTION=3". The connect string below appends the option
        ' only when it contains "=", so a bare "3" would otherwise be dropped.
        If PrivIniLesen("DbODBCOption", "OPTION=3", "") = "3" Then
            ' In Access Chinesische Zeichen mit chinesischer Lokalisierung anzeigen
            Call PrivIniSchreiben("DbODBCOption", "OPTION=3", "")
        End If

        strHost = PrivIniLesen("DbODBCServer", "localhost", "")

        ' The service check runs only for a local server. For a remote server, or with the MYSQLOK
        ' argument, it is skipped.
        If strHost = "localhost" Then
            ' Prüfung ob MySQL-Server als Dienst vorhanden ist
            If My.Computer.Registry.GetValue("HKEY_LOCAL_MACHINE\SYSTEM\ControlSet001\Services\MySQL\", "Start", Nothing) Is Nothing And Not Command() = "MYSQLOK" Then

                'Prüfen, ob 32 oder 64 Bit-Version
                'HKEY_LOCAL_MACHINE\SOFTWARE\Wow6432Node\Classes\.jpg

                MessageBox.Show("MySQL-Datenbankserver nicht installiert!", "DRANOVAN-Initialisierung", MessageBoxButtons.OK, MessageBoxIcon.Error)
                ' A key under Wow6432Node is taken as a sign of 64-bit Windows. It only picks
                ' which download hint is shown.
                If My.Computer.Registry.GetValue("HKEY_LOCAL_MACHINE\SOFTWARE\Wow6432Node\Classes\.jpg", "Content Type", Nothing) Is Nothing Then
                    MessageBox.Show("Bitte installieren Sie die 32-Bit-Version von http://www.mysql.de -> Downloads (GA) -> MySQL Community Server", "DRANOVAN-Initialisierung", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Else
                    MessageBox.Show("Bitte installieren Sie die 64-Bit-Version von http://www.mysql.de -> Downloads (GA) -> MySQL Community Server", "DRANOVAN-Initialisierung", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End If
                ' End terminates the process at once, without closing forms or running further
                ' Load code.
                MessageBox.Show("DRANOVAN wird beendet!", "DRANOVAN-Initialisierung", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End
            End If
        End If

        strODBCDriver = ""
        ' When both drivers are registered, the 5.1 block below runs second and wins. In both
        ' blocks an existing DbODBCDriver ini entry takes precedence over the default name.
        If My.Computer.Registry.GetValue("HKEY_LOCAL_MACHINE\SOFTWARE\ODBC\ODBCINST.INI\ODBC Drivers\", "MySQL ODBC 3.51 Driver", Nothing) Is Nothing Then
            'MySQL ODBC 5.1
        Else
            'MySQL ODBC 3.51
            strODBCDriver = PrivIniLesen("DbODBCDriver", "{MySQL ODBC 3.51 Driver}", "")
            strODBCOption = PrivIniLesen("DbODBCOption", "OPTION=3", "")
        End If

        If My.Computer.Registry.GetValue("HKEY_LOCAL_MACHINE\SOFTWARE\ODBC\ODBCINST.INI\ODBC Drivers\", "MySQL ODBC 5.1 Driver", Nothing) Is Nothing Then
        Else
            'MySQL ODBC 5.1
            strODBCDriver = PrivIniLesen("DbODBCDriver", "{MySQL ODBC 5.1 Driver}", "")
            strODBCOption = PrivIniLesen("DbODBCOption", "OPTION=3", "")
        End If

        ' Empty when neither driver is registered, or when the ini entry is set to an empty value.
        If strODBCDriver = "" Then
            MessageBox.Show("Kein MySQL-ODBC-Treiber {MySQL ODBC 3.51 oder 5.1 Driver} installiert!", "DRANOVAN-Initialisierung", MessageBoxButtons.OK, MessageBoxIcon.Error)
            If My.Computer.Registry.GetValue("HKEY_LOCAL_MACHINE\SOFTWARE\Wow6432Node\Classes\.jpg", "Content Type", Nothing) = Nothing Then
                MessageBox.Show("Bitte installieren Sie die 32-Bit-Version von http://www.mysql.de -> Downloads (GA) - > MySQL Connectors", "DRANOVAN-Initialisierung", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Else
                MessageBox.Show("Bitte installieren Sie die 64-Bit-Version von http://www.mysql.de -> Downloads (GA) - > MySQL Connectors", "DRANOVAN-Initialisierung", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
            MessageBox.Show("DRANOVAN wird beendet!", "DRANOVAN-Initialisierung", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End
        End If

        strODBCDatabase = PrivIniLesen("DbODBCDatabase", "dranovan", "")
        strODBCUID = PrivIniLesen("DbODBCUID", "root", "")
        strODBCPassword = PrivIniLesen("DbODBCPassword", "root", "")
        ' Example with database "dranovan" and host "localhost":
        ' "ODBC;DATABASE=dranovan;UID=<user>;PWD=<password>;SERVER=localhost;OPTION=3". The driver name
        ' only gates startup and is not part of this string.
        Aktuell.DbODBCString = "ODBC;DATABASE=" & strODBCDatabase & ";UID=" & strODBCUID & ";PWD=" & strODBCPassword & ";SERVER=" & strHost
        If InStr(strODBCOption, "=") > 0 Then
            ' Hier weitere Zusätze eintragen, z.B. chinesische Lokalisierung
            Aktuell.DbODBCString = Aktuell.DbODBCString & ";" & strODBCOption
        End If

        ' Only an empty value falls back to the program folder. Any other value is used as a
        ' prefix with file names appended directly, so it must end in a backslash.
        DRANOVANDbName = PrivIniLesen("DataDir", "%AppPath", "")
        If DRANOVANDbName = "" Then DRANOVANDbName = My.Application.Info.DirectoryPath & "\"
        DRANOVANReportPfad = PrivIniLesen("ReportDir", "%AppPath", "")
        If DRANOVANReportPfad = "" Then DRANOVANReportPfad = My.Application.Info.DirectoryPath & "\"

        txtProgrammverzeichnis.Text = My.Application.Info.DirectoryPath & "\"
        ' GetLastWriteTime gives 01.01.1601 if DRANOVAN.EXE is not in the program folder under that
        ' name.
        txtProgrammVersion.Text = File.GetLastWriteTime(My.Application.Info.DirectoryPath & "\DRANOVAN.EXE")

        ' The log file lives in the data directory, so it follows DataDir.
        LogDateiName = DRANOVANDbName & PrivIniLesen("LogDateiname", "DRANOVANLog.txt", "")
        Aktuell.StartNetShareScan = PrivIniLesen("StartNetShareScan", "N", "")
        Aktuell.WorkstationType = PrivIniLesen("WorkstationType", "MASTER", "")
        Select Case Aktuell.WorkstationType
            Case "MASTER"
            ' A SLAVE stops all loops regardless of the StopAlleSchleifen setting.
            Case "SLAVE"
                glbStopAlleSchleifen = True
                chkStopAlleSchleifen.Checked = glbStopAlleSchleifen
            ' An invalid type only produces a warning and startup continues. The status grid is
            ' then never hidden at the end, because that requires MASTER.
            Case Else
                MessageBox.Show("[WorkstationType] ungültig: [" & Aktuell.WorkstationType & "] gefunden. Gültig ist [MASTER] oder [SLAVE].", "DRANOVAN", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Select

        ' The folder check applies only to DIREKT. For ODBC the path is not checked.
        If Aktuell.DbAnbindungArt = "DIREKT" Then
            If Not My.Computer.FileSystem.DirectoryExists(DRANOVANDbName) Then
                X = DoMsg(31061, DRANOVANDbName, Nothing) 'OBROVIK_Library
                Exit Sub
            End If
        End If

        dbDRANOVAN = DbXOpenDatabase(DRANOVANDbName & "DRANOVAN.MDB", Nothing, "DRANOVAN", "")

        If dbDRANOVAN Is Nothing Then
            rc = DoMsg(31061, strHost, Nothing) 'OBROVIK-Library

            rc = DoMsg(31088, "DbODBCServer", Nothing)
            ' On Yes the configuration dialog runs, the settings are re-read, and the open is
            ' retried once.
            If rc = vbYes Then

                Call frmKonfiguration.ShowDialog()

                'Speichter frei machen, Destruktor starten
                Call frmKonfiguration.Dispose()


                'neu: DRANOVAN.ini auslesen
                strODBCDriver = PrivIniLesen("DbODBCDriver", "{MySQL ODBC 3.51 Driver}", "")
                ' These defaults differ from the first attempt, so a key missing after
                ' configuration yields a visibly undefined value instead of root/dranovan.
                strHost = PrivIniLesen("DbODBCServer", "localhost", "")
                strODBCDatabase = PrivIniLesen("DbODBCDatabase", "***UNDEFINIERT***", "")
                strODBCUID = PrivIniLesen("DbODBCUID", "***UNDEFINIERT***", "")
                strODBCPassword = PrivIniLesen("DbODBCPassword", "***UNDEFINIERT***", "")
                strODBCOption = PrivIniLesen("DbODBCOption", "", "")

                Aktuell.DbODBCString = "ODBC;DATABASE=" & strODBCDatabase & ";UID=" & strODBCUID & ";PWD=" & strODBCPassword & ";SERVER=" & strHost
                dbDRANOVAN = DbXOpenDatabase(DRANOVANDbName & "DRANOVAN.MDB", Nothing, "DRANOVAN", "")
                If dbDRANOVAN Is Nothing Then
                    Call DoMsg(31079, "DRANOVAN", Nothing)
                    Exit Sub
                End If

            Else
                rc = DoMsg(31098, strHost, Nothing) 'OBROVIK_Library '! BUG für mehrere Param !
                ' Startup continues only when the user answers Yes.
                If rc <> vbYes Then
                    Call DoMsg(31079, "Öffnen der DRANOVAN-Datenbank", Nothing)
                    Exit Sub
                End If
            End If
        End If

        DbName = DRANOVANDbName

        Call FontStammdatenLesen()

        ' neu, Test in Lesen Programm Initial
        Select Case Aktuell.DbAnbindungArt
            Case "DIREKT"

                'Programm Initialisierung
                Call VersionCheck(DbName & "DRANOVAN.MDB")
            Case "ODBC"


                'Programm Initialisierung
                Call VersionCheck(DbName & "DRANOVAN.MDB")
            Case Else

                'Programm Initialisierung
                Call VersionCheck(DbName & "DRANOVAN.MDB")
        End Select

        Call FensterPosLesen(Me, Nothing, Nothing)

        '''''
        ' damit Zugriff aus anderen Programmen moeglich
        glbDRANOVANForm = Me

        Aktuell.PDAWertungenErzeugen = PrivIniLesen("PDAWertungenErzeugen", "N", "")
        If Aktuell.PDAWertungenErzeugen = "J" Then
            BackColor = Color.Red
            MessageBox.Show("ACHTUNG: Variable PDAWertungenErzeugen = J, damit Testwertungen für PDAs erzeugt werden!")
        End If
        Aktuell.Nr = Val(PrivIniLesen("Nr", "1", ""))
        Aktuell.Zeile = Val(PrivIniLesen("Zeile", "1", ""))
        Aktuell.Runde = Val(PrivIniLesen("Runde", "1", ""))
        Aktuell.Stream = Val(PrivIniLesen("Stream", "1", ""))
        Aktuell.WRZettelnElektronisch = Val(PrivIniLesen("WRZettelnElektronisch", "0", ""))
        ' Nr read as 0, or as a non-numeric value, falls back to the highest tournament number,
        ' with line, round and stream reset to 1.
        If Aktuell.Nr > 0 Then
            Call AktuelleRundeSchreiben(Aktuell.Nr, Aktuell.Zeile, Aktuell.Runde, Aktuell.Stream)
        Else

            ' MAX over an empty table still returns one row holding NULL, so how an empty table
            ' ends up depends on DbTblToKon.
            strSQL = "SELECT MAX(nr) AS maxNr FROM turnier_stammdaten;"
            rs = DbXOpenRecordset(dbDRANOVAN, strSQL, DAO.RecordsetTypeEnum.dbOpenSnapshot, Me, Nothing, 0, Nothing)

            If rs.RecordCount > 0 Then
                Call DbTblToKon(rs, IniLong, "maxNr")
            Else
                IniLong = 0
            End If
            Call DbXCloseRecordset(rs)

            Aktuell.Nr = IniLong
            Aktuell.Zeile = 1 'oldrounds
            Aktuell.Runde = 1 'oldrounds
            Aktuell.Stream = 1 'oldrounds
            Aktuell.WRZettelnElektronisch = 0 'oldrounds
            ' Writes the restored or fallback values back so the headline and log below use them.
            Call AktuelleRundeSchreiben(Aktuell.Nr, Aktuell.Zeile, Aktuell.Runde, Aktuell.Stream) 'TT
        End If

        ' Log : Programmstart: 
        Call LogfileSchreiben("PS", "Programmstart", "", "", Aktuell.Nr, Aktuell.Zeile, Aktuell.Runde, 0)

        'Log-Table
        glbToTblLogSchreiben = 0

        ' 0 is the production setting. Only values other than 0 and 1 open the debug window.
        Select Case xEntwicklung
            Case 0
                mnuPaareSortieren.Visible = False
                mnuTurnierkalender.Visible = False
                mnuPreisArten.Visible = False
                mnuSprachen.Visible = False
                mnuDbLeersetzen.Visible = False
                mnuDBRepair.Visible = False
                mnuBackup.Visible = False
                mnuPaareProKlasse.Visible = False
                mnuToolZeitplanErrechnen.Visible = False
                mnuStrich.Visible = False
                mnuTesthilfen.Visible = False
                mnuHeatanzeige.Visible = False
                mnuErgebnisFestschreiben.Visible = False
                mnuDbOeffnen.Visible = False
            Case 1
            Case Else

                'Debugfenster
                frmDebug.Show()
                glbDebugForm = frmDebug
        End Select

        'Version Mehrflächenturniere
        MbVersion = Val(PrivIniLesen("Mehrflaechenversion", "0", ""))
        If MbVersion = 0 Then
            lblStream.Visible = False
            txtStream.Visible = False
            For i = 0 To 4
                lblHeartbeat(i).Visible = False
            Next i
        End If

        'KVPA-Liste
        KVPAbk_Klub = Val(PrivIniLesen("KVPAbk_Klub", "1", ""))

        'Intervall für Datenbank-Backup
        MinutenDbBackup = Val(PrivIniLesen("MinutenDbBackup", "0", ""))
        ' 0 disables backups. Only the label is set here.
        If MinutenDbBackup = 0 Then txtBackup.Text = "Es werden keine Backups erstellt"

        'Leitungsname
        Aktuell.IPAdrMainPort = PrivIniLesen("PortMain", "17900", "")
        txtUsername.Text = GetWorkstationInfo("USERNAME")
        txtComputername.Text = GetWorkstationInfo("COMPUTERNAME")
        If Aktuell.DbAnbindungArt = "ODBC" Then
            txtHost.Text = strHost & " : " & strODBCDatabase
            txtDatenverzeichnis.Text = PrivIniLesen("DataDir", "- unbekannt -", "")
        Else
            txtHost.Text = "n/a"
            txtDatenverzeichnis.Text = PrivIniLesen("DataDir", "- unbekannt -", "")
        End If
        txtReportverzeichnis.Text = PrivIniLesen("ReportDir", "- unbekannt -", "")
        txtStream.Text = PrivIniLesen("Stream", "- unbekannt -", "")

        Aktuell.CheckInType = PrivIniLesen("CheckInType", "1", "")
        ' Under Option Strict Off, a non-numeric ini value throws InvalidCastException when
        ' converted to Integer.
        intInCheckInAnwesend = PrivIniLesen("CheckInAnwesend", "0", "")
        Select Case intInCheckInAnwesend
            Case 0
                strCheckIn = ""
            Case 1
                strCheckIn = " (Check In = anwesend)"
            Case Else
                strCheckIn = " (Check In-Type unbekannt [" & intInCheckInAnwesend & "]"
        End Select
        ' Any type other than 1 or 2 is shown as normal and reset to 1.
        Select Case Aktuell.CheckInType
            Case 1
                txtCheckInType.Text = "normal" & strCheckIn
            Case 2
                txtCheckInType.Text = "Grossveranstaltung" & strCheckIn
            Case Else
                txtCheckInType.Text = "normal" & strCheckIn
                Aktuell.CheckInType = 1
        End Select

        '''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        'performance Log
        '''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        Aktuell.LogPerformance = PrivIniLesen("LogPerformance", "0", "")
        Call AktuelleRundeInHeadline(Aktuell.Nr, Aktuell.Zeile, Aktuell.Runde)
        ' The placing check only runs when scores exist for the current tournament. A placing sum
        ' of 0 means no places have been entered yet.
        strSQL = "SELECT Nr FROM wertung WHERE Nr = " & Aktuell.Nr & ";"
        rs = DbXOpenRecordset(dbDRANOVAN, strSQL, DAO.RecordsetTypeEnum.dbOpenSnapshot, Me, Nothing, 0, Nothing)
        If rs.RecordCount > 0 Then
            Call DbXCloseRecordset(rs)
            strSQL = "SELECT sum(platz) AS PlatzSumme FROM turnier_teilnehmer WHERE Nr = " & Aktuell.Nr & ";"
            rs = DbXOpenRecordset(dbDRANOVAN, strSQL, DAO.RecordsetTypeEnum.dbOpenSnapshot, Me, Nothing, 0, Nothing)
            Call DbTblToKon(rs, PlatzSumme, "PlatzSumme")
            If PlatzSumme = 0 Then
                Call DoMsg(31091, Nothing, Nothing) 'noplist
            End If
        End If

        ' Turns off the cross-thread check for all controls, so the socket, share and card threads
        ' and the watcher callbacks can update controls directly. It must stay before any of those
        ' threads start.
        Control.CheckForIllegalCrossThreadCalls = False
        Dim StartInterprogrammkommunikation As String
        StartInterprogrammkommunikation = PrivIniLesen("StartInterprogrammkommunikation", "N", "")
        If StartInterprogrammkommunikation = "J" Then
            'started the WinSock Connection on a another thread
            'Sleep function called so that Thread would give time to
            'WinSSockConnectionOpen(Inbound) Function running on another
            'thread as it is also making WS connection and thus can help
            'some socket error otherwise

            trd = New Thread(AddressOf WinSockConnectionOpenInbound)
            ' Background threads do not keep the process alive after the main form closes.
            trd.IsBackground = True  'V6.0.38
            trd.Priority = ThreadPriority.Lowest
            trd.Start()
            Sleep(500) 'OBROVIK-Library
        End If

        'Record-locking bei Multiuserinbetriebnahme
        Call ZugriffVermerken()

        StartTimer1 = PrivIniLesen("StartTimer1", "N", "")
        If StartTimer1 = "J" Then
            ' 10000 ms means PC access is checked every 10 seconds.
            Me.Timer1.Interval = 10000
            Me.Timer1.Enabled = True
        Else
            Me.Timer1.Enabled = False
        End If

        'grdPDAStatus : Anzeige PDA-Status
        grdPDAStatus.ColumnCount = 16

        ' 16 columns: "Weg" at index 0 plus A to O at indexes 1 to 15. Index -1 is given the blank
        ' header.
        grdPDAStatus.RowCount = 7
        ' Kopfzeile
        GridHeaderSetup(grdPDAStatus, -1, " ", 0, grdPDAStatus.Font.SizeInPoints * 4, Color.WhiteSmoke)
        ' The width scales with the grid font. At 8.25 pt, "Weg" gets 33 and each letter column
        ' about 24.75.
        GridHeaderSetup(grdPDAStatus, 0, "Weg", 0, grdPDAStatus.Font.SizeInPoints * 4, Color.WhiteSmoke)
        GridHeaderSetup(grdPDAStatus, 1, "A", 0, grdPDAStatus.Font.SizeInPoints * 3, Color.WhiteSmoke)
        GridHeaderSetup(grdPDAStatus, 2, "B", 0, grdPDAStatus.Font.SizeInPoints * 3, Color.WhiteSmoke)
        GridHeaderSetup(grdPDAStatus, 3, "C", 0, grdPDAStatus.Font.SizeInPoints * 3, Color.WhiteSmoke)
        GridHeaderSetup(grdPDAStatus, 4, "D", 0, grdPDAStatus.Font.SizeInPoints * 3, Color.WhiteSmoke)
        GridHeaderSetup(grdPDAStatus, 5, "E", 0, grdPDAStatus.Font.SizeInPoints * 3, Color.WhiteSmoke)
        GridHeaderSetup(grdPDAStatus, 6, "F", 0, grdPDAStatus.Font.SizeInPoints * 3, Color.WhiteSmoke)
        GridHeaderSetup(grdPDAStatus, 7, "G", 0, grdPDAStatus.Font.SizeInPoints * 3, Color.WhiteSmoke)
        GridHeaderSetup(grdPDAStatus, 8, "H", 0, grdPDAStatus.Font.SizeInPoints * 3, Color.WhiteSmoke)
        GridHeaderSetup(grdPDAStatus, 9, "I", 0, grdPDAStatus.Font.SizeInPoints * 3, Color.WhiteSmoke)
        GridHeaderSetup(grdPDAStatus, 10, "J", 0, grdPDAStatus.Font.SizeInPoints * 3, Color.WhiteSmoke)
        GridHeaderSetup(grdPDAStatus, 11, "K", 0, grdPDAStatus.Font.SizeInPoints * 3, Color.WhiteSmoke)
        GridHeaderSetup(grdPDAStatus, 12, "L", 0, grdPDAStatus.Font.SizeInPoints * 3, Color.WhiteSmoke)
        GridHeaderSetup(grdPDAStatus, 13, "M", 0, grdPDAStatus.Font.SizeInPoints * 3, Color.WhiteSmoke)
        GridHeaderSetup(grdPDAStatus, 14, "N", 0, grdPDAStatus.Font.SizeInPoints * 3, Color.WhiteSmoke)
        GridHeaderSetup(grdPDAStatus, 15, "O", 0, grdPDAStatus.Font.SizeInPoints * 3, Color.WhiteSmoke)

        ''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        ' Starten der Threads zum Wechselspeichermedien finden
        ' Anzahl der Wechselspeicher bestimmen und Threads entsprechend erzeugen

        typStammdaten = New cTurnierstammdaten
        Try
            ' One thread per removable medium, numbered 1 to AnzWRMax. Numbers above 15 get no
            ' thread.
            If Aktuell.StartNetShareScan = "J" Then
                typStammdaten.Nr = Aktuell.Nr
                ' SeekNr loads the current tournament's master data, which supplies AnzWRMax. If
                ' it fails, the Catch below reports it and no share thread starts.
                typStammdaten.SeekNr()

                If typStammdaten.AnzWRMax > 0 Then
                    'Wechselspeicher nr : 1  "Wechselspeichermedium 1"
                    Dim trd1 As System.Threading.Thread
                    trd1 = New Thread(AddressOf NetShareScannenCont)
                    trd1.IsBackground = True  'V6.0.38
                    ' Kann im Eventviewer nachgeschaut werden, falls Threadying nicht funktioniert
                    trd1.Priority = ThreadPriority.Normal '100029: ErrNo=10: Invalid argument (The priority bit defined by the mask 0x0ff0c0ff of thread 3076 cannot be set to 99. Limited to: 49)
                    ' Each thread receives its medium number, counting from 1, as the start
                    ' argument.
                    trd1.Start(1)
                End If
                If typStammdaten.AnzWRMax > 1 Then
                    'Wechselspeicher nr : 2  "Wechselspeichermedium 2"
                    Dim trd2 As System.Threading.Thread
                    trd2 = New Thread(AddressOf NetShareScannenCont)
                    trd2.IsBackground = True  'V6.0.38
                    ' Kann im Eventviewer nachgeschaut werden, falls Threadying nicht funktioniert
                    trd2.Priority = ThreadPriority.Normal '100029: ErrNo=10: Invalid argument (The priority bit defined by the mask 0x0ff0c0ff of thread 3076 cannot be set to 99. Limited to: 49)
                    trd2.Start(2)
                End If
                If typStammdaten.AnzWRMax > 2 Then
                    'Wechselspeicher nr : 3  "Wechselspeichermedium 3"
                    Dim trd3 As System.Threading.Thread
                    trd3 = New Thread(AddressOf NetShareScannenCont)
                    trd3.IsBackground = True  'V6.0.38
                    ' Kann im Eventviewer nachgeschaut werden, falls Threadying nicht funktioniert
                    trd3.Priority = ThreadPriority.Normal '100029: ErrNo=10: Invalid argument (The priority bit defined by the mask 0x0ff0c0ff of thread 3076 cannot be set to 99. Limited to: 49)
                    trd3.Start(3)
                End If
                If typStammdaten.AnzWRMax > 3 Then
                    'Wechselspeicher nr : 4  "Wechselspeichermedium 4"
                    Dim trd4 As System.Threading.Thread
                    trd4 = New Thread(AddressOf NetShareScannenCont)
                    trd4.IsBackground = True  'V6.0.38
                    ' Kann im Eventviewer nachgeschaut werden, falls Threadying nicht funktioniert
                    trd4.Priority = ThreadPriority.Normal '100029: ErrNo=10: Invalid argument (The priority bit defined by the mask 0x0ff0c0ff of thread 3076 cannot be set to 99. Limited to: 49)
                    trd4.Start(4)
                End If
                If typStammdaten.AnzWRMax > 4 Then
                    'Wechselspeicher nr : 5  "Wechselspeichermedium 5"
                    Dim trd5 As System.Threading.Thread
                    trd5 = New Thread(AddressOf NetShareScannenCont)
                    trd5.IsBackground = True  'V6.0.38
                    ' Kann im Eventviewer nachgeschaut werden, falls Threadying nicht funktioniert
                    trd5.Priority = ThreadPriority.Normal '100029: ErrNo=10: Invalid argument (The priority bit defined by the mask 0x0ff0c0ff of thread 3076 cannot be set to 99. Limited to: 49)
                    trd5.Start(5)
                End If
                If typStammdaten.AnzWRMax > 5 Then
                    'Wechselspeicher nr : 6  "Wechselspeichermedium 6"
                    Dim trd6 As System.Threading.Thread
                    trd6 = New Thread(AddressOf NetShareScannenCont)
                    trd6.IsBackground = True  'V6.0.38
                    ' Kann im Eventviewer nachgeschaut werden, falls Threadying nicht funktioniert
                    trd6.Priority = ThreadPriority.Normal '100029: ErrNo=10: Invalid argument (The priority bit defined by the mask 0x0ff0c0ff of thread 3076 cannot be set to 99. Limited to: 49)
                    trd6.Start(6)
                End If
                If typStammdaten.AnzWRMax > 6 Then
                    'Wechselspeicher nr : 7  "Wechselspeichermedium 7"
                    Dim trd7 As System.Threading.Thread
                    trd7 = New Thread(AddressOf NetShareScannenCont)
                    trd7.IsBackground = True  'V6.0.38
                    ' Kann im Eventviewer nachgeschaut werden, falls Threadying nicht funktioniert
                    trd7.Priority = ThreadPriority.Normal '100029: ErrNo=10: Invalid argument (The priority bit defined by the mask 0x0ff0c0ff of thread 3076 cannot be set to 99. Limited to: 49)
                    trd7.Start(7)
                End If
                If typStammdaten.AnzWRMax > 7 Then
                    'Wechselspeicher nr : 8  "Wechselspeichermedium 8"
                    Dim trd8 As System.Threading.Thread
                    trd8 = New Thread(AddressOf NetShareScannenCont)
                    trd8.IsBackground = True  'V6.0.38
                    ' Kann im Eventviewer nachgeschaut werden, falls Threadying nicht funktioniert
                    trd8.Priority = ThreadPriority.Normal '100029: ErrNo=10: Invalid argument (The priority bit defined by the mask 0x0ff0c0ff of thread 3076 cannot be set to 99. Limited to: 49)
                    trd8.Start(8)
                End If
                If typStammdaten.AnzWRMax > 8 Then
                    'Wechselspeicher nr : 9  "Wechselspeichermedium 9"
                    Dim trd9 As System.Threading.Thread
                    trd9 = New Thread(AddressOf NetShareScannenCont)
                    trd9.IsBackground = True  'V6.0.38
                    ' Kann im Eventviewer nachgeschaut werden, falls Threadying nicht funktioniert
                    trd9.Priority = ThreadPriority.Normal '100029: ErrNo=10: Invalid argument (The priority bit defined by the mask 0x0ff0c0ff of thread 3076 cannot be set to 99. Limited to: 49)
                    trd9.Start(9)
                End If
                If typStammdaten.AnzWRMax > 9 Then
                    'Wechselspeicher nr : 10  "Wechselspeichermedium 10"
                    Dim trd10 As System.Threading.Thread
                    trd10 = New Thread(AddressOf NetShareScannenCont)
                    trd10.IsBackground = True  'V6.0.38
                    ' Kann im Eventviewer nachgeschaut werden, falls Threadying nicht funktioniert
                    trd10.Priority = ThreadPriority.Normal '100029: ErrNo=10: Invalid argument (The priority bit defined by the mask 0x0ff0c0ff of thread 3076 cannot be set to 99. Limited to: 49)
                    trd10.Start(10)
                End If
                If typStammdaten.AnzWRMax > 10 Then
                    'Wechselspeicher nr : 11  "Wechselspeichermedium 11"
                    Dim trd11 As System.Threading.Thread
                    trd11 = New Thread(AddressOf NetShareScannenCont)
                    trd11.IsBackground = True  'V6.0.38
                    ' Kann im Eventviewer nachgeschaut werden, falls Threadying nicht funktioniert
                    trd11.Priority = ThreadPriority.Normal '100029: ErrNo=10: Invalid argument (The priority bit defined by the mask 0x0ff0c0ff of thread 3076 cannot be set to 99. Limited to: 49)
                    trd11.Start(11)
                End If
                If typStammdaten.AnzWRMax > 11 Then
                    'Wechselspeicher nr : 12  "Wechselspeichermedium 12"
                    Dim trd12 As System.Threading.Thread
                    trd12 = New Thread(AddressOf NetShareScannenCont)
                    trd12.IsBackground = True  'V6.0.38
                    ' Kann im Eventviewer nachgeschaut werden, falls Threadying nicht funktioniert
                    trd12.Priority = ThreadPriority.Normal '100029: ErrNo=10: Invalid argument (The priority bit defined by the mask 0x0ff0c0ff of thread 3076 cannot be set to 99. Limited to: 49)
                    trd12.Start(12)
                End If
                If typStammdaten.AnzWRMax > 12 Then
                    'Wechselspeicher nr : 13  "Wechselspeichermedium 13"
                    Dim trd13 As System.Threading.Thread
                    trd13 = New Thread(AddressOf NetShareScannenCont)
                    trd13.IsBackground = True  'V6.0.38
                    ' Kann im Eventviewer nachgeschaut werden, falls Threadying nicht funktioniert
                    trd13.Priority = ThreadPriority.Normal '100029: ErrNo=10: Invalid argument (The priority bit defined by the mask 0x0ff0c0ff of thread 3076 cannot be set to 99. Limited to: 49)
                    trd13.Start(13)
                End If
                If typStammdaten.AnzWRMax > 13 Then
                    'Wechselspeicher nr : 14  "Wechselspeichermedium 14"
                    Dim trd14 As System.Threading.Thread
                    trd14 = New Thread(AddressOf NetShareScannenCont)
                    trd14.IsBackground = True  'V6.0.38
                    ' Kann im Eventviewer nachgeschaut werden, falls Threadying nicht funktioniert
                    trd14.Priority = ThreadPriority.Normal '100029: ErrNo=10: Invalid argument (The priority bit defined by the mask 0x0ff0c0ff of thread 3076 cannot be set to 99. Limited to: 49)
                    trd14.Start(14)
                End If
                If typStammdaten.AnzWRMax > 14 Then
                    'Wechselspeicher nr : 15  "Wechselspeichermedium 15"
                    Dim trd15 As System.Threading.Thread
                    trd15 = New Thread(AddressOf NetShareScannenCont)
                    trd15.IsBackground = True  'V6.0.38
                    ' Kann im Eventviewer nachgeschaut werden, falls Threadying nicht funktioniert
                    trd15.Priority = ThreadPriority.Normal '100029: ErrNo=10: Invalid argument (The priority bit defined by the mask 0x0ff0c0ff of thread 3076 cannot be set to 99. Limited to: 49)
                    trd15.Start(15)
                End If
            End If

        Catch et As Exception

            ' Any error will come here.
            MessageBox.Show("Fehler beim Aufruf der NetShare-Threads " & et.Message)

        End Try

        Dim StartSDScan As String
        Dim StartSDTimer2 As String
        Dim StartSDWatch As String
        StartSDScan = PrivIniLesen("StartSDScan", "N", "")
        StartSDWatch = PrivIniLesen("StartSDWatch", "N", "")
        If StartSDScan = "J" Then
            ' The card scan runs as a single background thread at lowest priority, so it never
            ' delays the UI thread.
            trdSDKarten = New System.Threading.Thread(AddressOf SDKarteScannenCont)
            trdSDKarten.IsBackground = True  'V6.0.38
            ' Kann im Eventviewer nachgeschaut werden, falls Threading nicht funktioniert
            trdSDKarten.Priority = ThreadPriority.Lowest
            trdSDKarten.Start()
        End If
        ' With no card drive set up there is no folder to watch.
        If StartSDWatch = "J" And PrivIniLesen("PDASDKarteLaufwerk", "***NICHTDEFINIERT***", "") <> "***NICHTDEFINIERT***" Then
            watcher = New FileSystemWatcher()

            ' Setting Path throws ArgumentException if the folder does not exist. This happens
            ' outside the Try above, so a card folder that is missing aborts the rest of Load.
            watcher.Path = PrivIniLesen("PDASDKarteLaufwerk", "***NICHTDEFINIERT***", "")
            watcher.Filter = "DRANOVAN-PDA.txt"

            ' All three change kinds go to the same handler. FileSystemWatcher raises them on
            ' thread-pool threads, which relies on the cross-thread setting above.
            AddHandler watcher.Changed, AddressOf OnChanged
            AddHandler watcher.Created, AddressOf OnChanged
            AddHandler watcher.Deleted, AddressOf OnChanged

            AddHandler watcher.Error, AddressOf OnError

            watcher.EnableRaisingEvents = True
        End If
        StartSDTimer2 = PrivIniLesen("StartSDTimer2", "N", "")
        If StartSDTimer2 = "J" Then
            Timer2.Enabled = True
        Else
            Timer2.Enabled = False
        End If

        ' Reads the ini again instead of the variables. The status display is hidden only on a
        ' MASTER with every scan method off, and it also checks "stop all loops".
        If PrivIniLesen("StartNetShareScan", "N", "") = "N" And PrivIniLesen("StartSDScan", "N", "") = "N" And PrivIniLesen("StartSDTimer2", "N", "") = "N" And PrivIniLesen("StartSDWatch", "N", "") = "N" And Aktuell.WorkstationType = "MASTER" Then
            grdPDAStatus.Visible = False
            chkStopAlleSchleifen.Visible = False
            chkStopAlleSchleifen.Checked = True

            cmdStatusNeuLesen.Visible = False
            txtSyncStatus.Visible = False
        End If
    End Sub

    ' Thread start of the interprogram link: listens on the PortMain setting read in Load.
    Private Sub WinSockConnectionOpenInbound()
        AsynchronousSocket.OpenInbound(Aktuell.IPAdrMainPort)
    End Sub

    ' A change of DRANOVAN-PDA.txt on the card runs one scan, as the "Status neu lesen" button does.
    Private Sub OnChanged(ByVal source As Object, ByVal e As FileSystemEventArgs)
        SDKarteScannen("ONCE", False, 0)
    End Sub

    Private Sub OnError(ByVal source As Object, ByVal e As ErrorEventArgs)
        txtSyncStatus.Text = "[OnError]: " & e.GetException().Message
    End Sub
End Class
