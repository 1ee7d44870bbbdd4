Imports System.Linq

''' <summary>The main window: start-up (frmDRANOVAN_Load), VersionCheck, settings,
''' heartbeat, Timer1, main-menu items. Test data: tournaments 31000-31099.</summary>
Public Class StartTests

    ' lets the form's events (sockets, timers) run until the condition holds
    Private Shared Function Warten(ByVal bedingung As Func(Of Boolean), Optional ByVal sekunden As Integer = 10) As Boolean
        Dim ende As Date = Now.AddSeconds(sekunden)
        While Not bedingung() AndAlso Now < ende
            Application.DoEvents()
            Threading.Thread.Sleep(20)
        End While
        Return bedingung()
    End Function

    <Fact>
    Public Sub StartSchreibtLogUndZugriff()
        Dim vorher As Long = CLng(Sql("SELECT COUNT(*) FROM turnier_log WHERE art = 'PS'"))
        Dim fenster = Programm.Starten()
        Assert.NotNull(fenster)
        Assert.StartsWith("Turnier-Auswertungs-System", fenster.Text)
        Assert.True(CLng(Sql("SELECT COUNT(*) FROM turnier_log WHERE art = 'PS'")) >= Math.Max(vorher, 1))
        Assert.True(CLng(Sql("SELECT COUNT(*) FROM zugriff WHERE workstation = ? AND last_access > NOW() - INTERVAL 1 HOUR", GetWorkstationInfo("COMPUTERNAME"))) > 0)
    End Sub

    ''' <summary>An older version row runs the upgrade (DBNEU) and is raised to 11.15; a current one stays.</summary>
    <Theory>
    <InlineData(11.15)>
    <InlineData(11.1)>
    Public Sub VersionCheckHebtAlteVersionAn(ByVal version As Double)
        Programm.Starten()
        Sql("UPDATE version SET versionsnummer = ? WHERE nr = 1", version)
        Assert.Empty(Meldungen.Beantworten(Sub() VersionCheck(DRANOVANDbName & "DRANOVAN.MDB")))
        Assert.Equal(11.15, Math.Round(CDbl(Sql("SELECT versionsnummer FROM version WHERE nr = 1")), 2))
    End Sub

    ''' <summary>frmKonfiguration saves under the names start-up reads.</summary>
    <Fact>
    Public Sub KonfigurationSpeichertUnterDenNamenDesStarts()
        Programm.Starten()
        Dim alt = {"TreeNrVon", "TreeNrBis", "BackupDir", "SysDir", "DataDir"}.ToDictionary(Function(k) k, Function(k) PrivIniLesen(k, "", ""))
        DeleteSetting("DRANOVAN", "WinDRANOVAN", "DbAnbindungArt")
        Try
            Using f As New frmKonfiguration
                f.Show()
                Assert.Equal("DIREKT", f.txtDbAnbindungArt.Text)
                f.txtDbAnbindungArt.Text = "ODBC"
                f.txtTreeNrVon.Text = "31000"
                f.txtTreeNrBis.Text = "31099"
                f.txtDbODBCServer.Text = "127.0.0.1" : f.txtDbODBCDatabase.Text = "dranovan"
                f.txtDbODBCUID.Text = "root" : f.txtDbODBCPassword.Text = "root"
                Assert.Empty(Meldungen.Beantworten(Sub() f.cmdSpeichern.PerformClick()))
            End Using
            Assert.Equal("ODBC", PrivIniLesen("DbAnbindungArt", "***", ""))
            Assert.Equal("31000", PrivIniLesen("TreeNrVon", "***", ""))
            Assert.Equal("31099", PrivIniLesen("TreeNrBis", "***", ""))
            Assert.Equal(CStr(Aktuell.Stream), PrivIniLesen("Stream", "***", ""))
        Finally
            PrivIniSchreiben("DbAnbindungArt", "ODBC", "")
            For Each k In alt : PrivIniSchreiben(k.Key, k.Value, "") : Next
        End Try
    End Sub

    ''' <summary>A start with StartInterprogrammkommunikation=J listens on PortMain; the heartbeat
    ''' ZugriffVermerken sends reaches it over loopback and is taken apart by Tag_Extract, which writes to
    ''' frmDebug (shown with Entwicklung > 1).</summary>
    <Fact>
    Public Sub HeartbeatErreichtDenListenerUndDasDebugfenster()
        Dim haupt = Programm.Starten()
        Dim frei As New Net.Sockets.TcpListener(Net.IPAddress.Loopback, 0)
        frei.Start()
        Dim port As Integer = CType(frei.LocalEndpoint, Net.IPEndPoint).Port
        frei.Stop()
        Dim portAlt = PrivIniLesen("PortMain", "17900", "")
        Dim rundeAlt = {Aktuell.Nr, Aktuell.Zeile, Aktuell.Runde}
        Sql("DELETE FROM turnier_stammdaten WHERE nr BETWEEN 31000 AND 31099")
        Sql("INSERT INTO turnier_stammdaten (nr, bezeichnung, anz_wrichter) VALUES (31001, 'Starttest', 2)")
        PrivIniSchreiben("Nr", "31001", "") : PrivIniSchreiben("Zeile", "1", "") : PrivIniSchreiben("Runde", "1", "")
        PrivIniSchreiben("PortMain", CStr(port), "")
        PrivIniSchreiben("StartInterprogrammkommunikation", "J", "")
        PrivIniSchreiben("Entwicklung", "2", "")
        Dim zweites As New frmDRANOVAN
        Try
            Assert.Empty(Meldungen.Beantworten(Sub() zweites.Show()))
            Assert.True(glbDebugForm.Visible)
            Assert.True(Warten(Function() glbDebugForm.lblMeldungen.Text.Contains("[Tag_Extract] - <evt>st:")), glbDebugForm.lblMeldungen.Text)
            Assert.Contains("#cn:" & GetWorkstationInfo("COMPUTERNAME") & "</evt>", glbDebugForm.lblMeldungen.Text)
            ' a client that leaves without a closing tag, then one whose text goes on after the tag:
            ' the listener takes the second, reads its tag, and closes the connection
            Dim adresse = Net.Dns.Resolve(Net.Dns.GetHostName()).AddressList(0)
            Using stumm As New Net.Sockets.TcpClient()
                stumm.Connect(adresse, port)
            End Using
            Using gast As New Net.Sockets.TcpClient()
                gast.Connect(adresse, port)
                gast.ReceiveTimeout = 10000
                Dim daten = Text.Encoding.ASCII.GetBytes("<evt>a</evt>Rest")
                gast.GetStream().Write(daten, 0, daten.Length)
                Assert.Equal(0, gast.GetStream().Read(New Byte(99) {}, 0, 100))
            End Using
            ' SendMessage, waiting for the answer, gets the peer's reply; a next call whose peer answers nothing gets none
            Dim gegen As New Net.Sockets.TcpListener(Net.IPAddress.Any, 0)
            gegen.Start()
            Aktuell.IPAdrMainPort = CType(gegen.LocalEndpoint, Net.IPEndPoint).Port
            Dim peer = Threading.Tasks.Task.Run(Sub()
                                                    For Each antwort As String In {"ok", ""}
                                                        Using c = gegen.AcceptTcpClient()
                                                            c.GetStream().Read(New Byte(99) {}, 0, 100)
                                                            c.GetStream().Write(Text.Encoding.ASCII.GetBytes(antwort), 0, antwort.Length)
                                                        End Using
                                                    Next
                                                End Sub)
            Dim antworten As New List(Of String)
            Assert.Empty(Meldungen.Beantworten(Sub()
                                                   antworten.Add(AsynchronousSocket.SendMessage("<evt>a</evt>", True))
                                                   antworten.Add(AsynchronousSocket.SendMessage("<evt>b</evt>", True))
                                               End Sub))
            Assert.Equal({"ok", ""}, antworten)
            gegen.Stop()
        Finally
            Aktuell.IPAdrMainPort = port
            PrivIniSchreiben("StartInterprogrammkommunikation", "N", "")
            PrivIniSchreiben("Entwicklung", "0", "")
            PrivIniSchreiben("PortMain", portAlt, "")
            Aktuell.Entwicklung = 0
            glbDebugForm.Close()
            glbDRANOVANForm = haupt
            Aktuell.Nr = rundeAlt(0) : Aktuell.Zeile = rundeAlt(1) : Aktuell.Runde = rundeAlt(2)
            zweites.Close()
        End Try
    End Sub

    ''' <summary>Timer1's backup check asks the free space of a backup folder off the data folder, without an exception.</summary>
    <Fact>
    Public Sub Timer1PrueftBackupPlatzOhneFehler()
        Dim haupt = Programm.Starten()
        Dim altDir = PrivIniLesen("BackupDir", "***", "")
        PrivIniSchreiben("BackupDir", Programm.DatenOrdner & "backup\", "")
        Dim fehler As Exception = Nothing
        Dim fang As New Threading.ThreadExceptionEventHandler(Sub(s, e) fehler = e.Exception)
        AddHandler Application.ThreadException, fang
        Dim vorher As Object = Sql("SELECT MAX(last_access) FROM zugriff WHERE workstation = ?", GetWorkstationInfo("COMPUTERNAME"))
        Threading.Thread.Sleep(1100)
        haupt.txtBackup.Text = ""
        haupt.Timer1.Interval = 50
        haupt.Timer1.Enabled = True
        Try
            Assert.True(Warten(Function() Not Sql("SELECT MAX(last_access) FROM zugriff WHERE workstation = ?", GetWorkstationInfo("COMPUTERNAME")).Equals(vorher) OrElse fehler IsNot Nothing))
            Assert.Null(fehler)
            Assert.NotEqual("Backuplaufwerk ungültig oder nicht lesbar!!!!", haupt.txtBackup.Text)
        Finally
            haupt.Timer1.Enabled = False
            RemoveHandler Application.ThreadException, fang
            PrivIniSchreiben("BackupDir", altDir, "")
        End Try
    End Sub

    ''' <summary>A backup folder that is the data folder itself keeps its backups: their free space is asked too.</summary>
    <Fact>
    Public Sub Timer1BackupImDatenordnerBehaeltDieBackups()
        Dim haupt = Programm.Starten()
        Dim alt = {"BackupDir", "MinutenDbBackup"}.ToDictionary(Function(k) k, Function(k) PrivIniLesen(k, "0", ""))
        PrivIniSchreiben("BackupDir", Programm.DatenOrdner, "")
        PrivIniSchreiben("MinutenDbBackup", "1", "")
        ' the database file the timer measures, where the program looks for it
        Dim mdb = ExtractPfad(DRANOVANDbName) & "DRANOVAN.MDB"
        Dim mdbNeu = Not IO.File.Exists(mdb)
        If mdbNeu Then IO.File.WriteAllText(mdb, "Daten")
        IO.File.WriteAllText(Programm.DatenOrdner & "DRANOVAN_T99.MDB", "alt")
        ' one tick of the timer, as its interval would run it
        Dim ticken As Action = Sub() Meldungen.Beantworten(Sub() haupt.GetType().GetMethod("Timer1_Tick", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(haupt, {Nothing, EventArgs.Empty}))
        Try
            ticken()
            Assert.True(IO.File.Exists(Programm.DatenOrdner & "DRANOVAN_T99.MDB"))
            ' a cycle of 60 minutes, the last backup 90 minutes ago: a backup is made
            Dim kopien = Function() IO.Directory.GetFiles(Programm.DatenOrdner, "DRANOVAN_*.MDB").Where(Function(d) Not d.EndsWith("_T99.MDB")).ToList()
            kopien().ForEach(Sub(d) IO.File.Delete(d))
            PrivIniSchreiben("MinutenDbBackup", "60", "")
            haupt.GetType().GetField("hLastBackup", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).SetValue(haupt, Now.AddMinutes(-90))
            ticken()
            Assert.Single(kopien())
            ' no room for one more copy: old backups are deleted only until the database file fits,
            ' here two of 32 MB and a database file 16 MB larger than the free space
            Dim grosse = {"DRANOVAN_T01.MDB", "DRANOVAN_T02.MDB"}.Select(Function(d) Programm.DatenOrdner & d).ToList()
            grosse.ForEach(Sub(d) IO.File.WriteAllBytes(d, New Byte(32 * 1024 * 1024 - 1) {}))
            Using s = IO.File.Open(mdb, IO.FileMode.Open)
                s.SetLength(GetFreeDiskSpace(ExtractLaufwerk(Programm.DatenOrdner)) + 16 * 1024 * 1024)
            End Using
            ticken()
            Assert.Single(grosse.Where(Function(d) IO.File.Exists(d)))
        Finally
            For Each k In alt : PrivIniSchreiben(k.Key, k.Value, "") : Next
            If mdbNeu Then IO.File.Delete(mdb)
            For Each d In IO.Directory.GetFiles(Programm.DatenOrdner, "DRANOVAN_*.MDB")
                IO.File.Delete(d)
            Next
        End Try
    End Sub

    ''' <summary>A start with the card watcher on and no card drive set up runs the whole start-up.</summary>
    <Fact>
    Public Sub StartMitKartenwaechterOhneKartenlaufwerk()
        Dim haupt = Programm.Starten()
        Dim alt = PrivIniLesen("PDASDKarteLaufwerk", "***NICHTDEFINIERT***", "")
        PrivIniSchreiben("PDASDKarteLaufwerk", "***NICHTDEFINIERT***", "")
        PrivIniSchreiben("StartSDWatch", "J", "")
        Dim fehler As Exception = Nothing
        Dim fang As New Threading.ThreadExceptionEventHandler(Sub(s, e) fehler = e.Exception)
        AddHandler Application.ThreadException, fang
        Dim zweites As New frmDRANOVAN
        Try
            Meldungen.Beantworten(Sub() zweites.Show())
            Assert.Null(fehler)
        Finally
            RemoveHandler Application.ThreadException, fang
            PrivIniSchreiben("StartSDWatch", "N", "")
            PrivIniSchreiben("PDASDKarteLaufwerk", alt, "")
            glbDRANOVANForm = haupt
            zweites.Close()
        End Try
    End Sub

    ''' <summary>Main-menu items that had no handler open their forms.</summary>
    <Fact>
    Public Sub MenuepunkteOeffnenIhreFormulare()
        Dim haupt = Programm.Starten()
        Dim gesehen As New List(Of String)
        ' forms other tests left open are not the menu's
        Dim vorher = Application.OpenForms.Cast(Of Form)().ToList()
        Dim zu As New List(Of Form)
        Dim uhr As New Timer With {.Interval = 150}
        AddHandler uhr.Tick, Sub()
                                 If ImLaden() Then Return
                                 For Each f As Form In New ArrayList(Application.OpenForms)
                                     If vorher.Contains(f) OrElse Not f.Visible OrElse Not f.Name.StartsWith("frm") Then Continue For
                                     ' a form still open is closed again, not counted again: Mono drops a Close() while a box is up in it
                                     If Not zu.Contains(f) Then zu.Add(f) : gesehen.Add(If(TypeOf f Is frmAbkuerzung, f.Text, f.Name))
                                     f.Close()
                                 Next
                             End Sub
        uhr.Start()
        Try
            For Each punkt In {haupt.mnuKlubs, haupt.mnuEinzelpersonen, haupt.mnuDisziplin, haupt.mnuInfo}
                Meldungen.Beantworten(Sub() punkt.PerformClick())
            Next
        Finally
            uhr.Stop()
            uhr.Dispose()
        End Try
        Assert.Equal({"frmKlubs", "frmPersonen", "Disziplinen", "frmAbout"}, gesehen)
    End Sub

    ''' <summary>"PDA: WertungDb löschen" reaches its own Case branch, not "unbekannte Routine".</summary>
    <Fact>
    Public Sub PdaWertungDbLoeschenFragtNachDerWertungDb()
        Dim haupt = Programm.Starten()
        haupt.grdPDAStatus(0, 0).Value = "1/1"
        haupt.grdPDAStatus.ClearSelection()
        haupt.grdPDAStatus(1, 0).Selected = True
        Dim texte = Meldungen.Beantworten(Sub() haupt.mnuPDAWertungDbLoeschen.PerformClick(), DialogResult.No)
        Assert.Contains(texte, Function(t) t.Contains("die WertungDb gelöscht werden?"))
    End Sub
End Class
