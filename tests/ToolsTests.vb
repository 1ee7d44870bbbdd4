Imports System.Reflection
Imports DRANOVAN

''' <summary>Tools and administration, test data 31800-31899.</summary>
Public Class ToolsTests

    ' a handler of the form, as its control raises it
    Private Shared Sub Ereignis(ByVal f As Form, ByVal name As String, ByVal e As EventArgs)
        Try
            f.GetType().GetMethod(name, BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public).Invoke(f, New Object() {f, e})
        Catch ex As TargetInvocationException
            Throw ex.InnerException
        End Try
    End Sub

    ' lets the form's events (sockets, timers) run until the condition holds
    Private Shared Function Warten(ByVal bedingung As Func(Of Boolean), Optional ByVal sekunden As Integer = 10) As Boolean
        Dim ende As Date = Now.AddSeconds(sekunden)
        While Not bedingung() AndAlso Now < ende
            Application.DoEvents()
            Threading.Thread.Sleep(20)
        End While
        Return bedingung()
    End Function

    ''' <summary>Testhilfen > Paare erzeugen: couples from the persons read with DbTblToKon, written with DbXUpdate.</summary>
    <Fact>
    Public Sub TestpaareErzeugenUndRuecksetzen()
        Programm.Starten()
        Const Nr As Integer = 31801
        Sql("DELETE FROM turnier_teilnehmer WHERE nr = ?", Nr)
        Sql("DELETE FROM turnier_klassen WHERE nr = ?", Nr)
        Sql("DELETE FROM einzelperson WHERE nr BETWEEN 31800 AND 31899")
        Sql("INSERT INTO turnier_klassen (nr, zeile, `alter`, klasse, disziplin, turnierart, min_startnummer, anz_paare) VALUES (?, 1, -1, -1, -1, -1, 100, 0), (?, 2, -1, -1, -1, -1, 100, 0)", Nr, Nr)
        ' each couple takes at least one man: with more of ours than couples, the last couples are ours
        Dim andere As Integer = CInt(Sql("SELECT COUNT(*) FROM einzelperson WHERE geschlecht = 'M'"))
        Dim anzahl As Integer = andere + 3
        For i As Integer = 0 To anzahl
            Sql("INSERT INTO einzelperson (nr, zuname, geschlecht, klub, bundesland, tanzt_mit) VALUES (?, 'Herr', 'M', ?, 7, ?)", 31800 + 2 * i + 1, CStr(40 + i), 31800 + 2 * i + 2)
            Sql("INSERT INTO einzelperson (nr, zuname, geschlecht) VALUES (?, 'Dame', 'W')", 31800 + 2 * i + 2)
        Next
        Dim f As New frmTestPaareErzeugen
        Try
            Dim texte = Meldungen.Beantworten(Sub()
                                                  f.Show()
                                                  f.txtNr.Text = CStr(Nr)
                                                  Ereignis(f, "txtNr_Leave", EventArgs.Empty)
                                                  f.cboZeile.SelectedIndex = 0
                                                  f.txtAnzPaare.Text = CStr(anzahl)
                                                  f.cmdStart.PerformClick()
                                              End Sub)
            Assert.Empty(texte)
            Assert.Equal(CLng(anzahl), CLng(Sql("SELECT COUNT(*) FROM turnier_teilnehmer WHERE nr = ? AND zeile = 1 AND platz = 0 AND runde = 1", Nr)))
            Assert.Equal(CLng(anzahl), CLng(Sql("SELECT anz_paare FROM turnier_klassen WHERE nr = ? AND zeile = 1", Nr)))
            ' our men bring their partner, club and state
            Assert.True(CLng(Sql("SELECT COUNT(*) FROM turnier_teilnehmer t JOIN einzelperson h ON h.nr = t.herr WHERE t.nr = ? AND h.nr BETWEEN 31800 AND 31899 AND t.dame = h.tanzt_mit AND t.club = h.klub AND t.bundesland = h.bundesland", Nr)) >= 2)
            Assert.Equal(0L, CLng(Sql("SELECT COUNT(*) FROM turnier_teilnehmer t JOIN einzelperson h ON h.nr = t.herr WHERE t.nr = ? AND h.nr BETWEEN 31800 AND 31899 AND NOT (t.dame = h.tanzt_mit AND t.club = h.klub)", Nr)))
            ' more couples than there are men: the couples end with the persons
            Dim personen As Integer = CInt(Sql("SELECT COUNT(*) FROM einzelperson"))
            Assert.Empty(Meldungen.Beantworten(Sub()
                                                   f.txtAnzPaare.Text = CStr(anzahl + personen)
                                                   f.cmdStart.PerformClick()
                                               End Sub))
            Assert.InRange(CInt(Sql("SELECT COUNT(*) FROM turnier_teilnehmer WHERE nr = ?", Nr)), anzahl + 1, anzahl + personen - 1)

            Sql("UPDATE turnier_teilnehmer SET platz = 5, runde = 3 WHERE nr = ?", Nr)
            Meldungen.Beantworten(Sub() f.cmdRuecksetzen.PerformClick())
            Assert.Equal(0L, CLng(Sql("SELECT COUNT(*) FROM turnier_teilnehmer WHERE nr = ? AND (platz <> 0 OR runde <> 1)", Nr)))
            ' a class without couples: no couple is reset, not even the first of the table
            Sql("INSERT INTO turnier_teilnehmer (nr, zeile, paar, platz, runde) VALUES (?, 1, 1, 5, 3)", -Nr)
            f.cboZeile.SelectedIndex = 1
            Assert.Empty(Meldungen.Beantworten(Sub() f.cmdRuecksetzen.PerformClick()))
            Assert.Equal(5, CInt(Sql("SELECT platz FROM turnier_teilnehmer WHERE nr = ?", -Nr)))
        Finally
            f.Close()
            Sql("DELETE FROM turnier_teilnehmer WHERE nr IN (?, ?)", Nr, -Nr)
            Sql("DELETE FROM turnier_klassen WHERE nr = ?", Nr)
            Sql("DELETE FROM einzelperson WHERE nr BETWEEN 31800 AND 31899")
        End Try
    End Sub

    ''' <summary>Testhilfen > Paare erzeugen, "Wertung erzeugen": each judge marks every couple of the round within the round's budget.</summary>
    <Fact>
    Public Sub TestwertungErzeugen()
        Programm.Starten()
        Const Nr As Integer = 31803
        For Each t In {"turnier_teilnehmer", "turnier_klassen", "turnier_runden", "wertung"}
            Sql("DELETE FROM " & t & " WHERE nr = ?", Nr)
        Next
        Sql("DELETE FROM abkuerzung WHERE nr BETWEEN 31800 AND 31899")
        Sql("INSERT INTO abkuerzung (nr, text, abk, art) VALUES (31831, 'Langsamer Walzer', 'LW', 'T'), (31832, 'Tango', 'TG', 'T')")
        Sql("INSERT INTO turnier_klassen (nr, zeile, `alter`, klasse, disziplin, turnierart, anz_wrichter) VALUES (?, 1, -1, -1, -1, -1, 3)", Nr)
        Sql("INSERT INTO turnier_runden (nr, zeile, runde, art_runde, art_wtg, art_auswtg, anz_vergebene_marks, taenze_in_runde) VALUES (?, 1, 1, -1, -1, -1, 3, '31831;31832')", Nr)
        For paar = 101 To 104
            Sql("INSERT INTO turnier_teilnehmer (nr, zeile, paar, runde) VALUES (?, 1, ?, 1)", Nr, paar)
        Next
        Dim f As New frmTestPaareErzeugen
        Try
            f.Show()
            f.txtNr.Text = CStr(Nr)
            Ereignis(f, "txtNr_Leave", EventArgs.Empty)
            f.cboZeile.SelectedIndex = 0
            f.txtRunde.Text = "1"
            Dim texte = Meldungen.Beantworten(Sub() f.cmdWertungErzeugen.PerformClick())
            Assert.True(texte.Count = 0, String.Join(" | ", texte))
            Assert.Equal(12L, CLng(Sql("SELECT COUNT(*) FROM wertung WHERE nr = ? AND zeile = 1 AND runde = 1 AND wrichter BETWEEN 1 AND 3 AND startnummer BETWEEN 101 AND 104 AND mark BETWEEN 0 AND 2", Nr)))
            ' 2 dances, 3 marks each: no judge gives more than 6
            Assert.Equal(0L, CLng(Sql("SELECT COUNT(*) FROM (SELECT wrichter FROM wertung WHERE nr = ? GROUP BY wrichter HAVING SUM(mark) > 6 OR SUM(mark) < 4) j", Nr)))
            ' a round no couple has reached: no marks
            Sql("INSERT INTO turnier_runden (nr, zeile, runde, art_runde, art_wtg, art_auswtg, anz_vergebene_marks, taenze_in_runde) VALUES (?, 1, 2, -1, -1, -1, 3, '31831;31832')", Nr)
            f.txtRunde.Text = "2"
            Assert.Empty(Meldungen.Beantworten(Sub() f.cmdWertungErzeugen.PerformClick()))
            Assert.Equal(0L, CLng(Sql("SELECT COUNT(*) FROM wertung WHERE nr = ? AND runde = 2", Nr)))
        Finally
            f.Close()
            For Each t In {"turnier_teilnehmer", "turnier_klassen", "turnier_runden", "wertung"}
                Sql("DELETE FROM " & t & " WHERE nr = ?", Nr)
            Next
            Sql("DELETE FROM abkuerzung WHERE nr BETWEEN 31800 AND 31899")
        End Try
    End Sub

    ''' <summary>Tools > Testdaten löschen: the scores of the current tournament, class and round go, others stay.</summary>
    <Fact>
    Public Sub TestdatenLoeschenUeberDasMenue()
        Dim haupt = Programm.Starten()
        Const Nr As Integer = 31802
        For Each t In {"wertung", "turnier_ergebnisprotanz", "turnier_ergebnisr10r11", "stichrunde_teilnehmer"}
            Sql("DELETE FROM " & t & " WHERE nr = ?", Nr)
        Next
        For Each runde In {1, 2}
            Sql("INSERT INTO wertung (nr, zeile, runde, wrichter, startnummer, mark) VALUES (?, 1, ?, 1, 101, 1)", Nr, runde)
            Sql("INSERT INTO turnier_ergebnisprotanz (nr, zeile, runde, startnummer, tanz) VALUES (?, 1, ?, 101, 1)", Nr, runde)
            Sql("INSERT INTO turnier_ergebnisr10r11 (nr, zeile, runde, startnummer) VALUES (?, 1, ?, 101)", Nr, runde)
            Sql("INSERT INTO stichrunde_teilnehmer (nr, zeile, startnummer, stichrunde) VALUES (?, 1, ?, ?)", Nr, 100 + runde, runde)
        Next
        Dim alt = Global_Renamed.Aktuell
        Global_Renamed.Aktuell.Nr = Nr : Global_Renamed.Aktuell.Zeile = 1 : Global_Renamed.Aktuell.Runde = 2
        Dim meldung As String = Nothing
        Try
            ImDialog(Of frmWertungLoeschen)(Sub() haupt.mnuTestdatenLoeschen_Click(Nothing, Nothing),
                                            Sub(w)
                                                w.cmdLoeschen.PerformClick()
                                                meldung = w.lblMeldung.Text
                                            End Sub)
            Assert.Contains("31802", meldung)
            For Each t In {"wertung", "turnier_ergebnisprotanz", "turnier_ergebnisr10r11"}
                Assert.Equal(0L, CLng(Sql("SELECT COUNT(*) FROM " & t & " WHERE nr = ? AND runde = 2", Nr)))
                Assert.Equal(1L, CLng(Sql("SELECT COUNT(*) FROM " & t & " WHERE nr = ? AND runde = 1", Nr)))
            Next
            Assert.Equal(0L, CLng(Sql("SELECT COUNT(*) FROM stichrunde_teilnehmer WHERE nr = ? AND stichrunde = 2", Nr)))
            Assert.Equal(1L, CLng(Sql("SELECT COUNT(*) FROM stichrunde_teilnehmer WHERE nr = ? AND stichrunde = 1", Nr)))
        Finally
            Global_Renamed.Aktuell = alt
            For Each t In {"wertung", "turnier_ergebnisprotanz", "turnier_ergebnisr10r11", "stichrunde_teilnehmer"}
                Sql("DELETE FROM " & t & " WHERE nr = ?", Nr)
            Next
        End Try
    End Sub

    ''' <summary>Testhilfen > Testformular (frmKommunikation) hosts, a second form joins the port the host shows; they talk over loopback.</summary>
    <Fact>
    Public Sub KommunikationHostUndJoin()
        Programm.Starten().frmTestformula.PerformClick()
        Dim host = Application.OpenForms.OfType(Of frmKommunikation)().Single()
        Dim gast As New frmKommunikation
        Try
            gast.Show()
            ' a join while no one hosts fails; the buttons are free again for the next try
            gast.txtIP.Text = "127.0.0.1"
            Dim texte = Meldungen.Beantworten(Sub() gast.cmdJoin.PerformClick())
            texte.AddRange(Meldungen.Beantworten(Sub() Assert.True(Warten(Function() gast.cmdJoin.Enabled AndAlso gast.cmdHost.Enabled AndAlso gast.txtIP.Enabled))))
            Assert.Single(texte)
            Assert.StartsWith("Fehler 0: ", texte(0))
            host.cmdHost.PerformClick()
            Assert.Equal("Cancel ...", host.cmdHost.Text)
            gast.txtIP.Text = host.txtIP.Text
            gast.cmdJoin.PerformClick()
            Assert.True(Warten(Function() gast.Text = "Connected ... Outgoing" AndAlso host.txtChat.Text = vbNewLine & "Y"), "Verbindung: " & gast.Text & " / " & host.Text & " / " & host.txtChat.Text)
            Assert.Equal("Connected ... Incoming", host.Text)
            Assert.Equal("Disconnect", gast.cmdHost.Text)
            gast.txtSend.Text = "Hallo"
            Ereignis(gast, "txtSend_KeyPress", New KeyPressEventArgs(Chr(13)))
            Assert.Equal("", gast.txtSend.Text)
            ' each message is added to the chat
            Assert.True(Warten(Function() host.txtChat.Text = vbNewLine & "Y" & vbNewLine & "Opponent:  Hallo"), host.txtChat.Text)
        Finally
            host.Winsock.Close() : gast.Winsock.Close()
            host.Close() : gast.Close()
        End Try
    End Sub

    ''' <summary>Testhilfen > Seriennummer: the serial is stored with the check digit the form computes, and read back.</summary>
    <Fact>
    Public Sub SeriennummerMitPruefziffer()
        Programm.Starten()
        Dim altSerie = PrivIniLesen("Seriennummer", "", "")
        Dim altKey = PrivIniLesen("Key", "", "")
        Try
            Dim f As New frmSeriennummer
            f.Show()
            f.txtSeriennummer.Text = "1234567"
            f.txtKey.Text = " 12 "
            f.cmdSpeichern.PerformClick()
            Assert.False(f.Visible)
            ' key "12": digit sums of 5*1 and 6*2 are 5 and 3, of "53" 8
            Assert.Equal("12345678", PrivIniLesen("Seriennummer", "", ""))
            Assert.Equal("12", PrivIniLesen("Key", "", ""))
            Dim g As New frmSeriennummer
            g.Show()
            Assert.Equal("1234567", g.txtSeriennummer.Text)
            Assert.Equal("12", g.txtKey.Text)
            g.Close()
            ' the placeholder serial shows empty fields
            PrivIniSchreiben("Seriennummer", "11111111", "")
            Dim h As New frmSeriennummer
            h.Show()
            Assert.Equal("", h.txtSeriennummer.Text & h.txtKey.Text)
            h.Close()
        Finally
            PrivIniSchreiben("Seriennummer", altSerie, "")
            PrivIniSchreiben("Key", altKey, "")
        End Try
    End Sub

    ''' <summary>Tools > INI-Editor (frmIni): a chosen key is shown and saved; without a key nothing is saved.</summary>
    <Fact>
    Public Sub IniEditorZeigtUndSpeichert()
        Dim haupt = Programm.Starten()
        Dim alt = PrivIniLesen("MinutenDbBackup", "***", "")
        Try
            ImDialog(Of frmIni)(
                Sub() haupt.mnuIni.PerformClick(),
                Sub(f)
                    Assert.Contains("DbODBCDatabase", f.cboParameter.Items.Cast(Of Object).Select(Function(o) CStr(o)))
                    Assert.Equal("", f.txtInhalt.Text)
                    f.txtInhalt.Text = "99"
                    f.cmdSpeichern.PerformClick()
                    PrivIniSchreiben("MinutenDbBackup", "17", "")
                    f.cboParameter.SelectedItem = "MinutenDbBackup"
                    Ereignis(f, "cboParameter_Leave", EventArgs.Empty)
                    Assert.Equal("17", f.txtInhalt.Text)
                    f.txtInhalt.Text = "23"
                    f.cmdSpeichern.PerformClick()
                    Assert.Equal("23", PrivIniLesen("MinutenDbBackup", "***", ""))
                End Sub)
        Finally
            PrivIniSchreiben("MinutenDbBackup", alt, "")
        End Try
    End Sub

    ''' <summary>Tools > Einstellungen on a settings home without CheckInType saves start-up's own default 1.</summary>
    <Fact>
    Public Sub EinstellungenOhneCheckInTypeSpeichernDenStartwert()
        Dim haupt = Programm.Starten()
        Dim alt = {"DataDir", "SysDir", "BackupDir", "ReportDir", "Runde", "ProDanceBasisDir", "StartnummernTasten1"}.ToDictionary(Function(k) k, Function(k) PrivIniLesen(k, "", ""))
        PrivIniSchreiben("CheckInType", "2", "") : DeleteSetting("DRANOVAN", "WinDRANOVAN", "CheckInType")
        ' an empty round opens and saves; an existing empty folder named without a closing slash is kept
        PrivIniSchreiben("Runde", "", "")
        Dim leer = IO.Path.Combine(IO.Path.GetTempPath(), "dranovan-leer")
        IO.Directory.CreateDirectory(leer)
        Try
            Meldungen.Beantworten(Sub() ImDialog(Of frmKonfiguration)(
                Sub() Ereignis(haupt, "mnuKonfiguration_Click_2", EventArgs.Empty),
                Sub(f)
                    f.txtSysDir.Text = leer
                    f.txtProDanceBasisDir.Text = "/tmp/prodance/"
                    f.txtStartnummernTasten1.Text = "1;2;3;4;5;6;7;8"
                    f.cmdSpeichern.PerformClick()
                End Sub))
            Assert.Equal("1", PrivIniLesen("CheckInType", "***", ""))
            Assert.Equal(leer, PrivIniLesen("SysDir", "***", ""))
            Assert.Equal("/tmp/prodance/", PrivIniLesen("ProDanceBasisDir", "***", ""))
            Assert.Equal("1;2;3;4;5;6;7;8", PrivIniLesen("StartnummernTasten1", "***", ""))
        Finally
            For Each k In alt : PrivIniSchreiben(k.Key, k.Value, "") : Next
        End Try
    End Sub

    ''' <summary>Copy.CopyFile (frmBackup): a copy, and the message when the source is missing.</summary>
    <Fact>
    Public Sub BackupKopiert()
        Programm.Starten()
        Dim von = IO.Path.Combine(IO.Path.GetTempPath(), "dranovan-backup-von")
        Dim nach = IO.Path.Combine(IO.Path.GetTempPath(), "dranovan-backup-nach")
        IO.Directory.CreateDirectory(von) : IO.Directory.CreateDirectory(nach)
        IO.File.WriteAllText(IO.Path.Combine(von, "DRANOVAN.MDB"), "Daten")
        IO.File.Delete(IO.Path.Combine(nach, "DRANOVAN.MDB"))
        Assert.True(Copy.CopyFile(von, nach & "/", "DRANOVAN.MDB", "DRANOVAN.MDB"))
        Assert.Equal("Daten", IO.File.ReadAllText(IO.Path.Combine(nach, "DRANOVAN.MDB")))
        ' the form's fixed network drive is not there: the copy reports it
        Dim f As New frmBackup
        f.Show()
        Dim texte = Meldungen.Beantworten(Sub() f.cmdKopieren.PerformClick(), DialogResult.OK)
        Assert.Single(texte)
        f.Close()
    End Sub

    ''' <summary>Hilfe > Info: name, version and serial; the system information tool is looked up in the registry.</summary>
    <Fact>
    Public Sub InfoZeigtProgrammUndSeriennummer()
        Programm.Starten()
        Dim f As New frmAbout
        f.Show()
        Assert.Equal(New ApplicationServices.AssemblyInfo(GetType(frmAbout).Assembly).ProductName, f.ProgName.Text)
        Assert.StartsWith("Version ", f.ProgVersion.Text)
        Assert.EndsWith(" vom 06. 10. 2014", f.ProgVersion.Text)
        Assert.StartsWith("Seriennummer: ", f.lblSeriennummer.Text)
        ' no such key here: QueryValueEx's error path gives Nothing
        Assert.Null(RegistryHandling.RegistryQueryValue("Software\Microsoft\shared tools\MSINFO", "Path"))
        f.OK.PerformClick()
        Assert.False(f.Visible)
    End Sub

    ''' <summary>Testhilfen > Datenbank zurücksetzen (Verteilung): tournament data and persons go, abbreviations and version stay.</summary>
    <Fact>
    Public Sub DatenbankZuruecksetzenUeberDasMenue()
        Dim haupt = Programm.Starten()
        Const Nr As Integer = 31851
        Sql("DELETE FROM abkuerzung WHERE nr = ?", Nr)
        Sql("INSERT INTO abkuerzung (nr, text, abk, art) VALUES (?, 'Bleibt', 'B31851', 'T')", Nr)
        Sql("INSERT INTO einzelperson (nr, zuname, geschlecht) VALUES (?, 'Weg', 'M')", Nr)
        Sql("INSERT INTO person (zuname) VALUES ('Klub 31851')")
        Sql("INSERT INTO turnier_stammdaten (nr, bezeichnung) VALUES (?, 'Weg')", Nr)
        Sql("INSERT INTO turnier_klassen (nr, zeile) VALUES (?, 1)", Nr)
        Sql("INSERT INTO wertung (nr, zeile, runde, wrichter, startnummer, mark) VALUES (?, 1, 1, 1, 101, 1)", Nr)
        Try
            Assert.Empty(Meldungen.Beantworten(Sub() haupt.mnuDatenbankZuruecksetzen_Click(Nothing, Nothing)))
            For Each t In {"einzelperson", "person", "turnier_stammdaten", "turnier_klassen", "wertung"}
                Assert.Equal(0L, CLng(Sql("SELECT COUNT(*) FROM " & t)))
            Next
            Assert.Equal("Bleibt", CStr(Sql("SELECT text FROM abkuerzung WHERE nr = ?", Nr)))
            Assert.Equal(1L, CLng(Sql("SELECT COUNT(*) FROM version WHERE nr = 1")))
        Finally
            Sql("DELETE FROM abkuerzung WHERE nr = ?", Nr)
        End Try
    End Sub

    ''' <summary>Tools > Systemdatenbank prüfen: the error log table gets its primary key on Nr back.</summary>
    <Fact>
    Public Sub SystemdatenbankPruefenSetztPrimaerschluessel()
        Dim haupt = Programm.Starten()
        Dim schluessel = Function() Sql("SELECT GROUP_CONCAT(column_name) FROM information_schema.statistics WHERE table_schema = DATABASE() AND table_name = 'fehler' AND index_name = 'PRIMARY'")
        ' Nr stays a key through a unique index while the primary key is gone
        Sql("ALTER TABLE fehler ADD UNIQUE KEY t31850 (nr), DROP PRIMARY KEY")
        Try
            Assert.IsType(Of DBNull)(schluessel())
            ' no key to drop: the program reports the first statement and adds the key without dropping
            Dim texte = Meldungen.Beantworten(Sub() haupt.mnuSysDbPruefen_Click(Nothing, Nothing), DialogResult.OK)
            Assert.Equal("nr", CStr(schluessel()))
            Assert.True(texte.Count = 1 AndAlso texte(0).Contains("DROP PRIMARY KEY"), String.Join(" | ", texte))
            ' with the key there the check runs silently
            Assert.Empty(Meldungen.Beantworten(Sub() haupt.mnuSysDbPruefen_Click(Nothing, Nothing), DialogResult.OK))
            Assert.Equal("nr", CStr(schluessel()))
        Finally
            If TypeOf schluessel() Is DBNull Then Sql("ALTER TABLE fehler ADD PRIMARY KEY (nr)")
            Sql("ALTER TABLE fehler DROP INDEX IF EXISTS t31850")
        End Try
    End Sub

    ''' <summary>Tools > Datenbank prüfen: a missing table is made again from DRANOVAN-init.sql.</summary>
    <Fact>
    Public Sub DatenbankPruefenLegtFehlendeTabelleAn()
        Dim haupt = Programm.Starten()
        Sql("DROP TABLE IF EXISTS interface_stammdaten")
        Try
            Assert.Empty(Meldungen.Beantworten(Sub() haupt.mnuDbPruefen_Click(Nothing, Nothing), DialogResult.OK))
            Assert.Equal(1L, CLng(Sql("SELECT COUNT(*) FROM information_schema.tables WHERE table_schema = DATABASE() AND table_name = 'interface_stammdaten'")))
        Finally
            Sql("CREATE TABLE IF NOT EXISTS `interface_stammdaten` (`nr` INT NOT NULL, `name` VARCHAR(30), `type` INT, PRIMARY KEY (`nr`))")
        End Try
    End Sub

    ''' <summary>Tools > Datenbank bereinigen: repairing a Jet file fails on MariaDB; the program reports it and goes on.</summary>
    <Fact>
    Public Sub DatenbankBereinigenMeldetUndLaeuftWeiter()
        Dim haupt = Programm.Starten()
        Dim neu = Global_Renamed.DRANOVANDbName & "DRANOVAN.NEW"
        IO.File.Delete(neu)
        Dim texte = Meldungen.Beantworten(Sub() haupt.mnuDBRepair_Click(Nothing, Nothing), DialogResult.OK)
        Assert.True(texte.Count = 1 AndAlso texte(0).Contains("DRANOVAN.MDB"), String.Join(" | ", texte))
        ' a leftover .NEW file stops it before the database is touched
        IO.File.WriteAllText(neu, "")
        Try
            texte = Meldungen.Beantworten(Sub() haupt.mnuDBRepair_Click(Nothing, Nothing), DialogResult.OK)
            Assert.Equal({"Neue Datei hat bereits existiert (" & neu & ")"}, texte.ToArray())
        Finally
            IO.File.Delete(neu)
        End Try
        ' the job goes on: the open database still reads
        Assert.Equal(1L, CLng(Global_Renamed.dbDRANOVAN.OpenRecordset("SELECT COUNT(*) FROM version WHERE nr = 1").Fields(0).Value))
        Assert.True(haupt.Visible)
    End Sub

    ''' <summary>Datei > Datenbank öffnen: the program's database is opened anew and reads.</summary>
    <Fact>
    Public Sub DatenbankOeffnen()
        Dim haupt = Programm.Starten()
        Dim alt = Global_Renamed.dbDRANOVAN
        Assert.Empty(Meldungen.Beantworten(Sub() haupt.mnuDbOeffnen_Click(Nothing, Nothing)))
        Assert.NotSame(alt, Global_Renamed.dbDRANOVAN)
        Assert.Equal(1L, CLng(Global_Renamed.dbDRANOVAN.OpenRecordset("SELECT COUNT(*) FROM version WHERE nr = 1").Fields(0).Value))
    End Sub

    ''' <summary>Datei > Programm beenden closes the main window (the test cancels the close so the run goes on).</summary>
    <Fact>
    Public Sub ProgrammBeendenSchliesstHauptfenster()
        Dim haupt = Programm.Starten()
        Dim gefragt As Boolean = False
        Dim halt As FormClosingEventHandler = Sub(s, e)
                                                  gefragt = True
                                                  e.Cancel = True
                                              End Sub
        AddHandler haupt.FormClosing, halt
        Try
            haupt.mnuBeenden.PerformClick()
        Finally
            RemoveHandler haupt.FormClosing, halt
        End Try
        Assert.True(gefragt)
        Assert.True(haupt.Visible AndAlso Not haupt.IsDisposed)
    End Sub
End Class
