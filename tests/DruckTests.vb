Imports System.Reflection

''' <summary>Lists, result prints and exports. Test data: 31500-31599, codes 9601-9614.</summary>
Public Class DruckTests
    ''' <summary>
    ''' Every row the setup inserts and every file name the tests expect carries this tournament
    ''' number. It lies inside the 31500-31599 range that TurnierAnlegen clears, so each test starts
    ''' from the same rows.
    ''' </summary>
    Private Const Nr As Integer = 31501

    ''' <summary>A tournament of one class with a final of three couples, three judges and their marks.</summary>
    Private Shared Sub TurnierAnlegen()
        ' The program has to be started before any table is touched, because the tests read and
        ' write through its database and settings.
        Programm.Starten()
        ' messages of the start-up (other tests' data) are not this test's
        Meldungen.Texte.Clear()
        ' Clearing the whole test range first makes the setup repeatable: the inserts below use
        ' fixed keys and would otherwise collide with rows left by an earlier run. Results written
        ' by a previous print would also change what the next print shows.
        For Each t In {"turnier_stammdaten", "turnier_klassen", "turnier_teilnehmer", "turnier_runden", "turnier_abfolge", "turnier_wertungsrichter", "wertung", "turnier_ergebnisdruck", "turnier_rundeneinteilung", "turnier_ergebnisprotanz", "turnier_ergebnisr10r11"}
            Sql("DELETE FROM " & t & " WHERE nr BETWEEN 31500 AND 31599")
        Next
        ' The person ranges hold the men 31501-31503, the ladies 31511-31513 and the judges
        ' 31521-31523 inserted below.
        Sql("DELETE FROM einzelperson WHERE nr BETWEEN 31500 AND 31599")
        Sql("DELETE FROM person WHERE nr BETWEEN 31500 AND 31599")
        ' The codes 9601-9614 used below all fall inside 9600-9699.
        Sql("DELETE FROM abkuerzung WHERE nr BETWEEN 9600 AND 9699")
        Sql("DELETE FROM taenze WHERE nr BETWEEN 9600 AND 9699")
        Sql("DELETE FROM turnier_wr_klasse WHERE nr BETWEEN 31500 AND 31599")
        ' age, class, discipline, kind, language, state
        Sql("INSERT INTO abkuerzung (nr, abk, text, texten, art) VALUES (9601, 'ALLG', 'Allgemein', 'Adult', 'DRUCKTEST'), (9602, 'A', 'A-Klasse', 'A class', 'DRUCKTEST'), " &
            "(9603, 'STD', 'Standard', 'Standard', 'DRUCKTEST'), (9604, 'OP', 'Open', 'Open', 'DRUCKTEST'), (9605, 'DE', 'Deutsch', 'German', 'DRUCKTEST'), (9606, 'STMK', 'Steiermark', 'Styria', 'DRUCKTEST')")
        ' The tournament's language is code 9605, with three judges planned and one dance floor.
        ' DatenexportSchreibtDateienUndUebertraegtSie later raises the judge count to five.
        Sql("INSERT INTO turnier_stammdaten (nr, sprache, bezeichnung, ort, veranstaltungsort, datum, veranstalter, anz_wrichter, anzflaechen) VALUES (?, 9605, 'Drucktest-Turnier', 'Graz', 'Stadthalle', '2024-05-04', 'TSC Graz', 3, 1)", Nr)
        ' The class row points at the age, class, discipline and kind codes 9601-9604. Its English
        ' long name is the heading the overall result expects at the end of
        ' ErgebnisdruckPaarFuegtHtmlListenZusammen.
        Sql("INSERT INTO turnier_klassen (nr, zeile, `alter`, klasse, disziplin, turnierart, bezeichnung_lang, bezeichnung_kurz, anz_runden, anz_paare, anz_taenze, anz_wrichter, flaeche, bezeichnung_lang_en) VALUES (?, 1, 9601, 9602, 9603, 9604, 'Allgemeine A Standard', 'A STD', 1, 3, 2, 3, 1, 'Adult A Standard')", Nr)
        ' The only round is a final of three couples. Its kinds and its two dances come from Abk,
        ' which reuses existing codes, and taenze_in_runde joins the two dance codes with ";".
        Sql("INSERT INTO turnier_runden (nr, zeile, runde, art_runde, art_wtg, art_auswtg, bez_runde, taenze_in_runde, paare_weiter, anz_paare_gestartet, anz_paare_im_finale) VALUES (?, 1, 1, ?, ?, ?, 'Finale', ?, 0, 3, 3)",
            Nr, Abk("RA", "F", "Finale", 9610), Abk("WA", "A", "Platzierung", 9611), Abk("AA", "S", "Skating", 9612), Abk("TA", "LW", "Langsamer Walzer", 9613) & ";" & Abk("TA", "TG", "Tango", 9614))
        ' Abk is called here with an empty text, but the dance codes were already created on the
        ' round's line, so this lookup finds them and inserts nothing.
        Sql("INSERT INTO taenze (nr, zeile, tanz, alternr, klasse, disziplin, turnierart) VALUES (9601, 1, ?, 9601, 9602, 9603, 9604), (9602, 2, ?, 9601, 9602, 9603, 9604)", Abk("TA", "LW", "", 9613), Abk("TA", "TG", "", 9614))
        Sql("INSERT INTO turnier_abfolge (nr, zeile, runde, uhrzeit, dauer, stream, reihenfolge, anz_paare_runde) VALUES (?, 1, 1, '14:00:00', '00:10:00', 1, 1, 3)", Nr)
        ' These two person rows act as the clubs that the couples' club column refers to.
        Sql("INSERT INTO person (nr, zuname, vorname) VALUES (31501, 'TSC Graz', ''), (31502, 'TC Linz', '')")
        ' Each pass builds one couple from a man at 31500 + i and a lady at 31510 + i. For i = 2
        ' that is couple 102, Herr2 with Dame2, club 31502, place 2 and no promotion; only couple
        ' 101 gets "J".
        For i = 1 To 3
            Sql("INSERT INTO einzelperson (nr, zuname, vorname, geschlecht, nation) VALUES (?, ?, 'Hans', 'M', 'AUT')", 31500 + i, "Herr" & i)
            Sql("INSERT INTO einzelperson (nr, zuname, vorname, geschlecht, nation) VALUES (?, ?, 'Eva', 'W', 'AUT')", 31510 + i, "Dame" & i)
            Sql("INSERT INTO turnier_teilnehmer (nr, zeile, paar, herr, dame, club, bundesland, platz, platzbis, runde, aufstieg, reihenfolge, anwesend, checkedin) VALUES (?, 1, ?, ?, ?, ?, 9606, ?, ?, 1, ?, ?, 1, 1)",
                Nr, 100 + i, 31500 + i, 31510 + i, If(i = 2, 31502, 31501), i, i, If(i = 1, "J", "N"), i)
            ' Each couple is put into heat 1 for both dances. The judges' sheets depend on these
            ' rows.
            Sql("INSERT INTO turnier_rundeneinteilung (nr, zeile, runde, tanz, heat, startnummer, reihenfolge) VALUES (?, 1, 1, 1, 1, ?, ?), (?, 1, 1, 2, 1, ?, ?)", Nr, 100 + i, i, Nr, 100 + i, i)
        Next
        ' judges are kept per tournament and area (Zeile 0), as frmTurnierWertungsrichter stores them
        For w = 1 To 3
            ' Chr(64 + w) gives the judge letters, so w = 1 makes the name "RichterA" and w = 3
            ' makes "RichterC".
            Sql("INSERT INTO einzelperson (nr, zuname, vorname, nation, klub, bundesland) VALUES (?, ?, 'Richter', 'AUT', 31501, 9606)", 31520 + w, "Richter" & Chr(64 + w))
            Sql("INSERT INTO turnier_wertungsrichter (nr, zeile, flaeche, buchstabe, name, sprache_nr) VALUES (?, 0, 1, ?, ?, 9605)", Nr, w, 31520 + w)
            ' Each judge is assigned to class row 1 as well, in addition to the tournament-wide
            ' judge row above.
            Sql("INSERT INTO turnier_wr_klasse (nr, zeile, wrichter) VALUES (?, 1, ?)", Nr, w)
            For i = 1 To 3
                ' Every judge gives couple 100 + i the place i in both dances, so the marks agree
                ' unanimously on the order 101, 102, 103.
                Sql("INSERT INTO wertung (nr, zeile, runde, wrichter, startnummer, mark, platz_01, platz_02) VALUES (?, 1, 1, ?, ?, 0, ?, ?)", Nr, w, 100 + i, i, i)
            Next
        Next
    End Sub

    ' An abbreviation's number: the existing row of that kind, or a new one under the given number.
    Private Shared Function Abk(ByVal art As String, ByVal kurz As String, ByVal text As String, ByVal neu As Integer) As Integer
        ' Sql returns Nothing when no row matches. The lookup goes by kind and short form, not by
        ' number, so a matching row outside 9600-9699 is reused and is never deleted by the setup.
        Dim vorhanden = Sql("SELECT nr FROM abkuerzung WHERE art = ? AND abk = ?", art, kurz)
        If vorhanden IsNot Nothing Then Return CInt(vorhanden)
        ' A new code gets the same text in both languages.
        Sql("INSERT INTO abkuerzung (nr, abk, text, texten, art) VALUES (?, ?, ?, ?, ?)", neu, kurz, text, text, art)
        Return neu
    End Function

    ''' <summary>
    ''' Opens frmWertungDrucken as the tournament tree's "Drucken" does, starts list `liste` and
    ''' returns the reports it opened in frmCRViewer (window title and rows), closing them.
    ''' </summary>
    Private Shared Function ListeDrucken(ByVal liste As Integer, Optional ByVal runde As String = "1", Optional ByVal berichte As Integer = 1, Optional ByVal warten As Integer = 20, Optional ByVal einzeln As Boolean = False, Optional ByVal zeile As Integer = 1, Optional ByVal danach As Action(Of frmWertungDrucken) = Nothing) As List(Of DataTable)
        ' Both the side thread and the waiting loop below add viewers' rows to this list.
        Dim gefunden As New List(Of DataTable)
        ' frmWertungDrucken reads the tournament, class row and round from these globals, as the
        ' tournament tree sets them.
        glbDruckenNr = Nr
        glbDruckenZeile = zeile
        glbDruckenRunde = 0
        Using f As New frmWertungDrucken
            ' Meldungen.Beantworten answers the message boxes raised while the dialog runs.
            ' ImDialog gets the call that shows the dialog modally and the steps to run on the
            ' open window.
            Meldungen.Beantworten(Sub() ImDialog(Of frmWertungDrucken)(
                Sub() f.ShowDialog(),
                Sub(w)
                    Aktivieren(w)
                    w.txtRunde.Text = runde
                    w.cboListen.SelectedIndex = liste
                    ' the user leaves the list box for the start button
                    GetType(Control).GetMethod("OnLeave", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(w.cboListen, {EventArgs.Empty})
                    w.chkEinzeltaenze.Checked = einzeln
                    ' one by one, each report opens once the one before is closed: they are closed beside the start until it returns
                    Dim fertig As Boolean = False
                    Dim neben As New Threading.Thread(
                        Sub()
                            Do Until fertig
                                ' OpenForms is copied first, because closing a viewer changes that
                                ' collection while it is being walked.
                                For Each v In New ArrayList(Application.OpenForms).OfType(Of frmCRViewer)()
                                    Try
                                        ' Bericht gives up after ten seconds and returns Nothing.
                                        ' The viewer is then closed anyway, so that the next
                                        ' report in the series can open.
                                        Dim t = Bericht(v)
                                        If t Is Nothing Then v.Invoke(Sub() v.Close())
                                        gefunden.Add(t)
                                    Catch ex As Exception When TypeOf ex Is ObjectDisposedException OrElse TypeOf ex Is InvalidOperationException
                                    End Try
                                Next
                                Threading.Thread.Sleep(100)
                            Loop
                        End Sub)
                    If einzeln Then neben.Start()
                    ' In single-dance mode the handler returns only after every report has been
                    ' closed, which is why the side thread must already be running.
                    w.cmdStart_Click(Nothing, Nothing)
                    ' The hook sees the dialog after the start, for example to check the selected
                    ' row entry, as ErgebnisdruckPaarFuegtHtmlListenZusammen does.
                    If danach IsNot Nothing Then danach(w)
                    fertig = True
                    If einzeln Then neben.Join()
                    ' The function waits up to warten seconds for berichte viewers. With berichte
                    ' = 0 the loop is skipped at once, for lists that only write files.
                    Dim bis = Now.AddSeconds(warten)
                    Do While gefunden.Count < berichte AndAlso Now < bis
                        ' DoEvents lets the dialog's pending messages run, so that viewers opened
                        ' by the start get shown.
                        Application.DoEvents()
                        For Each v In New ArrayList(Application.OpenForms).OfType(Of frmCRViewer)()
                            gefunden.Add(Bericht(v))
                        Next
                        Threading.Thread.Sleep(100)
                    Loop
                End Sub))
        End Using
        ' The list can hold more entries than berichte when several viewers were open at once.
        Return gefunden
    End Function

    ' Xvfb has no window manager, so a shown window is never activated: raise Activated as Windows does.
    Private Shared Sub Aktivieren(ByVal f As Form)
        ' OnActivated is protected, so the event is raised through reflection.
        GetType(Form).GetMethod("OnActivated", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(f, {EventArgs.Empty})
    End Sub

    ' The rows a viewer shows (TableName = its window title), and the viewer closed. The viewer loads on its own
    ' thread, and Mono can run this Invoke between its grid's data and its title: the title holds a "/" once set.
    Private Shared Function Bericht(ByVal v As frmCRViewer) As DataTable
        Dim t As DataTable = Nothing
        ' The viewer is polled every 100 ms for at most ten seconds.
        Dim bis = Now.AddSeconds(10)
        Do
            v.Invoke(Sub()
                         ' The rows are read from the first DataGridView inside the report
                         ' control, on the viewer's own thread.
                         Dim grid = v.crvReport.Controls.OfType(Of DataGridView)().First()
                         Dim daten = TryCast(grid.DataSource, DataTable)
                         If daten IsNot Nothing AndAlso v.Text.Contains("/") Then
                             ' The table is copied because closing the viewer right after takes
                             ' its grid and data source with it.
                             t = daten.Copy()
                             t.TableName = v.Text
                             v.Close()
                         End If
                     End Sub)
            ' Nothing comes back when the data or the title never appeared within the ten seconds.
            If t IsNot Nothing OrElse Now > bis Then Exit Do
            Threading.Thread.Sleep(100)
        Loop
        Return t
    End Function

    <Fact>
    Public Sub StarterlisteKommtImViewerAn()
        TurnierAnlegen()
        ' List index 0 is the starters' list; the defaults wait for one viewer for up to 20
        ' seconds.
        Dim b = ListeDrucken(0)
        Assert.Single(b)
        Assert.StartsWith("Starterliste/3/", b(0).TableName)
        Assert.Equal({101, 102, 103}, b(0).Rows.Cast(Of DataRow)().Select(Function(r) CInt(r("paar"))).OrderBy(Function(x) x).ToArray())
        Assert.True(Meldungen.Texte.Count = 0, String.Join(" | ", Meldungen.Texte))
        ' The messages are cleared so that later tests start without them.
        Meldungen.Texte.Clear()
    End Sub

    <Fact>
    Public Sub DatenexportSchreibtDateienUndUebertraegtSie()
        TurnierAnlegen()
        ' frmExport works on the tournament set in Aktuell.
        Aktuell.Nr = Nr
        Dim ftpOrdner = "/srv/dranovan-ftp/verband/31501"
        Dim archiv = Programm.DatenOrdner & "HTMLArchiv/31501"
        ' The upload folder, the archive and the local export files are removed first, so the
        ' assertions see only this run's files.
        For Each d In {ftpOrdner, archiv}
            If IO.Directory.Exists(d) Then IO.Directory.Delete(d, True)
        Next
        For Each d In IO.Directory.GetFiles(Programm.DatenOrdner, "DRANOVAN_31501_*")
            IO.File.Delete(d)
        Next
        PrivIniSchreiben("ExportFTPAdresse", "ftp://127.0.0.1:2021/", "")
        ' With offset 0 the file names keep 31501. ErgebnisdruckPaarFuegtHtmlListenZusammen shows
        ' that offset 1000 turns them into 32501.
        PrivIniSchreiben("OffsetNennungsDb", "0", "")
        ' five judges planned, three entered
        Sql("UPDATE turnier_stammdaten SET anz_wrichter = 5 WHERE nr = ?", Nr)
        Dim f As New frmExport
        Dim texte = Meldungen.Beantworten(Sub()
                                  f.Show()
                                  f.chkNennungsmodulDRANOVAN.Checked = True
                                  f.chkHTMLNews.Checked = True
                                  f.chkProDanceTeilnehmer.Checked = True
                                  f.chkGartaFenTurnierkartei.Checked = True
                                  f.chkHTMLDatenUebertragen.Checked = True
                                  f.txtOETSVTKID.Text = "4711"
                                  f.cmdStart.PerformClick()
                              End Sub)
        ' the tournament card number is kept with the tournament
        Assert.Equal("4711", CStr(Sql("SELECT oetsvtkid FROM turnier_stammdaten WHERE nr = ?", Nr)))
        ' The export keeps the planned count of five and does not overwrite it with the three
        ' judges entered.
        Assert.Equal(5, CInt(Sql("SELECT anz_wrichter FROM turnier_stammdaten WHERE nr = ?", Nr)))
        ' After the transfer, no export file stays in the data folder.
        Assert.Empty(IO.Directory.GetFiles(Programm.DatenOrdner, "DRANOVAN_31501_*"))
        Dim hochgeladen = IO.Directory.GetFiles(ftpOrdner).Select(Function(d) IO.Path.GetFileName(d)).ToList()
        Assert.Contains("DRANOVAN_31501_Nennungsmodul.csv", hochgeladen)
        Assert.Contains("DRANOVAN_31501_ProDance_Teilnehmer.csv", hochgeladen)
        Assert.Contains("DRANOVAN_31501_gartafen_ergebnis_4711.csv", hochgeladen)
        ' The entry module's line starts with the short forms of age, class and discipline.
        Assert.Contains("ALLG A STD;", IO.File.ReadAllText(ftpOrdner & "/DRANOVAN_31501_Nennungsmodul.csv"))
        Dim news = IO.File.ReadAllText(ftpOrdner & "/DRANOVAN_31501_News.HTM")
        Assert.Contains("Herr1", news)
        ' The archive holds one file for each uploaded one.
        Assert.Equal(hochgeladen.Count, IO.Directory.GetFiles(archiv).Length)
        Assert.Empty(texte)
        f.Close()
    End Sub

    <Fact>
    Public Sub ReportStartDrucktAufDemStandarddrucker()
        TurnierAnlegen()
        ' cups-pdf, the default printer, writes each job as a PDF file into ~/PDF
        Dim pdf = IO.Path.Combine(Environment.GetEnvironmentVariable("HOME"), "PDF")
        ' Files already in the folder are counted, so that only a new job counts as a print.
        Dim vorher = If(IO.Directory.Exists(pdf), IO.Directory.GetFiles(pdf).Length, 0)
        Dim p As Utilities.ReportParameter
        p.SQLStmt = "SELECT * FROM qTurnierteilnehmer WHERE Nr = " & Nr
        p.ReportName = DRANOVANReportPfad & "tu-paare.rpt"
        p.WindowTitel = "Starterliste"
        ' With destination "1", ReportStart prints instead of opening a viewer, which is what this
        ' test checks.
        p.ReportDestination = "1"
        p.FreieParameter = ""
        Dim texte = Meldungen.Beantworten(Sub() ReportStart(p))
        Assert.Empty(texte)
        Dim bis = Now.AddSeconds(30)
        ' The test polls every half second, for at most 30 seconds, until a new file appears.
        Do While (Not IO.Directory.Exists(pdf) OrElse IO.Directory.GetFiles(pdf).Length = vorher) AndAlso Now < bis
            Threading.Thread.Sleep(500)
        Loop
        Assert.True(IO.Directory.GetFiles(pdf).Length > vorher)
    End Sub

    <Fact>
    Public Sub WdsfExportMeldetTeilnehmerUndErgebnisse()
        TurnierAnlegen()
        ' Only a class with a WDSF competition id is sent.
        Sql("UPDATE turnier_klassen SET wdsf_competition_id = '55501' WHERE nr = ?", Nr)
        ' Only couples 101 and 102 get a WDSF id such as "rls-101". Couple 103 has none and is
        ' expected to stay unregistered.
        Sql("UPDATE turnier_teilnehmer SET wdsf_paar_id = CONCAT('rls-', paar) WHERE nr = ? AND paar < 103", Nr)
        Aktuell.Nr = Nr
        Aktuell.Zeile = 1
        Using dienst As New WDSF.WdsfDienst
            ' The program is pointed at the loopback service, whose port is chosen freely for each
            ' run.
            PrivIniSchreiben("wdsfresturi", dienst.Adresse, "")
            Dim f As New frmExportWDSF
            Dim texte = Meldungen.Beantworten(Sub()
                                                  f.Show()
                                                  ' The three buttons register the couples, then send
                                                  ' their results, then set the competition's status,
                                                  ' in that order.
                                                  f.cmdTeilnehmer.PerformClick()
                                                  f.cmdErgebnis.PerformClick()
                                                  f.cmdStatus.PerformClick()
                                              End Sub)
            Assert.Empty(texte)
            ' couples with a WDSF id are registered; the id the service gave is kept with the couple
            Assert.Equal(2, dienst.Teilnehmer.Count)
            Dim id = CStr(Sql("SELECT wdsf_paar_id_temp FROM turnier_teilnehmer WHERE nr = ? AND paar = 102", Nr))
            Assert.True(dienst.Teilnehmer.ContainsKey(id))
            ' Rank 2 matches couple 102's place in the setup, sent by a PUT that replaced the
            ' participant's POST document.
            Assert.Equal("2", dienst.Teilnehmer(id).GetElementsByTagName("rank")(0).InnerText)
            Assert.Equal("rls-102", dienst.Teilnehmer(id).GetElementsByTagName("coupleId")(0).InnerText)
            Assert.Equal("Closed", dienst.Bewerbsstatus("55501"))
            f.Close()
        End Using
    End Sub

    <Fact>
    Public Sub ErgebnisdruckPaarFuegtHtmlListenZusammen()
        TurnierAnlegen()
        ' The cover template is copied into the data folder, where the overall print reads it.
        IO.File.Copy(Programm.ReportOrdner & "DRANOVAN_DECKBLATT_TEMPLATE.HTM", Programm.DatenOrdner & "DRANOVAN_DECKBLATT_TEMPLATE.HTM", True)
        ' the HTML lists: judges' marks and skating of the final (13), overall result of all couples (32)
        ListeDrucken(13, "1", 0, 0)
        ListeDrucken(32, "1", 0, 0)
        Assert.Contains("Richter RichterB", IO.File.ReadAllText(Programm.DatenOrdner & "DRANOVAN_31501_WE_01_01.HTM"))
        Assert.Contains("Herr3", IO.File.ReadAllText(Programm.DatenOrdner & "DRANOVAN_31501_WG_01.HTM"))
        ' with a number offset the pages carry the offset number once, and the tournament's data
        Dim offset = PrivIniLesen("OffsetNennungsDb", "0", "")
        ' The offset is saved first and restored in Finally, so that a failing print cannot leave
        ' 1000 behind for other tests.
        PrivIniSchreiben("OffsetNennungsDb", "1000", "")
        Try
            ListeDrucken(13, "1", 0, 0)
        Finally
            PrivIniSchreiben("OffsetNennungsDb", offset, "")
        End Try
        ' 31501 + 1000 gives the number 32501 in the file name.
        Assert.Contains("Richter RichterB", IO.File.ReadAllText(Programm.DatenOrdner & "DRANOVAN_32501_WE_01_01.HTM"))
        ' all rows without a round: the pages of each round, and the all-rows entry stays for the next start
        IO.File.Delete(Programm.DatenOrdner & "DRANOVAN_31501_WE_01_01.HTM")
        ' Row -1 with an empty round selects all rows. The hook checks that the list box still has
        ' the all-rows entry selected after the start.
        ListeDrucken(13, "", 0, 0, zeile:=-1, danach:=Sub(w) Assert.Equal(-1, Microsoft.VisualBasic.Compatibility.VB6.GetItemData(w.cboZeile, w.cboZeile.SelectedIndex)))
        Assert.True(IO.File.Exists(Programm.DatenOrdner & "DRANOVAN_31501_WE_01_01.HTM"))
        PrivIniSchreiben("VeranstaltungMehrtaegig", Nr & "T0T0", "")
        Dim f As New frmErgebnisEinzelpaarAusdrucken
        Dim texte = Meldungen.Beantworten(Sub()
                                              f.Show()
                                              ' The competition is found from start number 102,
                                              ' and then the whole competition is printed.
                                              f.txtStartnummer1.Text = "102"
                                              f.cmdBewerbErmitteln1.PerformClick()
                                              f.chkGanzerBewerb1.Checked = True
                                              f.cmdDrucken1.PerformClick()
                                          End Sub)
        Assert.Empty(texte)
        Dim gesamt = IO.File.ReadAllText(Programm.DatenOrdner & "DRANOVAN_31501_01_GESAMTERGEBNIS.HTM")
        Assert.Contains("<h1 style=""text-align:center; margin-top:30%"">Adult A Standard</h1>", gesamt)
        Assert.Contains("Herr3", gesamt)
        ' The cover heading has to come before the first page break, so the cover is the first
        ' page.
        Assert.True(gesamt.IndexOf("Adult A Standard") < gesamt.IndexOf("page-break-before"))
        f.Close()
    End Sub
    <Fact>
    Public Sub GesamtergebnisProTeilnehmerZeigtAllePaare()
        TurnierAnlegen()
        ' List 29 shows one report per participant, and its wertungsrichter column carries the
        ' couple numbers 101-103.
        Dim b = ListeDrucken(29)
        Assert.Single(b)
        Assert.Equal({101, 102, 103}, b(0).Rows.Cast(Of DataRow)().Select(Function(r) CInt(r("wertungsrichter"))).Distinct().OrderBy(Function(x) x).ToArray())
        ' the same final as round 2: each couple's header row (Tanz -200 + 2 * 20) gets its names
        For Each t In {"turnier_runden", "turnier_rundeneinteilung", "wertung", "turnier_abfolge", "turnier_teilnehmer"}
            ' Every table holding the round is moved to round 2, so the same final is printed as
            ' round 2.
            Sql("UPDATE " & t & " SET runde = 2 WHERE nr = ?", Nr)
        Next
        b = ListeDrucken(29, "2")
        ' Header row -160 of couple 101 must hold the names as first name and surname, with the
        ' couple number in brackets.
        Assert.Equal("Hans Herr1 / Eva Dame1 (101)", b(0).Rows.Cast(Of DataRow)().Single(Function(r) CInt(r("tanz")) = -160 AndAlso CInt(r("wertungsrichter")) = 101)("feld_01"))
    End Sub

    <Fact>
    Public Sub SkatingReportZeigtPlaetzeProTanzUndPlatz()
        TurnierAnlegen()
        ' 101 (1st, 2nd) and 102 (2nd, 1st) tie on 3 and on rule 10; rule 11 placed them
        Dim lw = {1, 2, 3}, tg = {2, 1, 3}
        For i = 1 To 3
            ' Place columns are written as strings. The LW and TG places add up to 3 for 101, 3
            ' for 102 and 6 for 103.
            Sql("INSERT INTO turnier_ergebnisprotanz (nr, zeile, runde, startnummer, tanz, plazierung, tanz_str) VALUES (?, 1, 1, ?, 1, ?, 'LW'), (?, 1, 1, ?, 2, ?, 'TG')", Nr, 100 + i, CStr(lw(i - 1)), Nr, 100 + i, CStr(tg(i - 1)))
            ' Couple 103 gets "***" in both rule columns, while the tied couples 101 and 102 get
            ' the rule 10 and rule 11 details.
            Sql("INSERT INTO turnier_ergebnisr10r11 (nr, zeile, runde, startnummer, r10, r10r11) VALUES (?, 1, 1, ?, ?, ?)", Nr, 100 + i,
                If(i < 3, "9700#01-9900#00-0000#00-0000#", "***"), If(i < 3, "R10/9700#01-9900#00-0000#00-0000#/R11/9700#004-994#000-000#000-000#", "***"))
        Next
        ListeDrucken(13, "1", 0, 0)
        ' Tags and runs of whitespace collapse into single spaces, so the assertions can match
        ' rows as plain text.
        Dim inhalt = Function(d As String) Text.RegularExpressions.Regex.Replace(IO.File.ReadAllText(Programm.DatenOrdner & d), "(<[^>]*>|\s)+", " ")
        Dim ws = inhalt("DRANOVAN_31501_WS_01_01.HTM")
        Assert.Contains(" LW TG ", ws)
        ' Each row reads couple, LW place, TG place, sum and final place; 101 and 102 both sum to
        ' 3.
        Assert.Contains(" 101 1 2 3 1. Platz ", ws)
        Assert.Contains(" 102 2 1 3 2. Platz ", ws)
        Assert.Contains(" 103 3 3 6 3. Platz ", ws)
        Assert.Contains(" 101: Regel 11 ", inhalt("DRANOVAN_31501_WE_01_01.HTM"))
    End Sub

    <Fact>
    Public Sub ErgebnislisteMitEinzelnenWertungsrichtern()
        TurnierAnlegen()
        ' List 10 opens one report per judge, one after another, so the single-dance mode collects
        ' them beside the start.
        Dim b = ListeDrucken(10, berichte:=3, einzeln:=True)
        ' Names that are not strings, such as null cells, count as empty. Only the judges' names
        ' are kept from each report.
        Dim richter = b.Select(Function(t) String.Join("|", t.Rows.Cast(Of DataRow)().Select(Function(r) If(TypeOf r("wertungsrichter_name") Is String, CStr(r("wertungsrichter_name")), "")).Where(Function(n) n.Contains("Richter")).Distinct()))
        ' Each name is the judge's letter, three spaces, then first name and surname.
        Assert.Equal({"A   Richter RichterA", "B   Richter RichterB", "C   Richter RichterC"}, richter.OrderBy(Function(n) n).ToArray())
    End Sub

    <Fact>
    Public Sub WertungsrichterzettelFuerJedenRichter()
        TurnierAnlegen()
        ' leaving the list box sets the dances 1 to 99; the sheets need heats (turnier_rundeneinteilung)
        Dim b = ListeDrucken(8)
        Assert.Single(b)
        Dim zeilen = b(0).Rows.Cast(Of DataRow)()
        ' The whole sheet set for three judges arrives in one report of 15 rows.
        Assert.Equal(15, zeilen.Count())
        Assert.Equal({1, 2, 3}, zeilen.Select(Function(r) CInt(r("wertungsrichter"))).Distinct().OrderBy(Function(x) x).ToArray())
        ' The Tango sheet of judge B lists couple 103 in its third couple column.
        Assert.Contains(zeilen, Function(r) CStr(r("wertungsrichter_name")) = "B - Richter RichterB" AndAlso CStr(r("tanz_name")) = "Tango" AndAlso CStr(r("paar_03")) = "103")
        Assert.True(Meldungen.Texte.Count = 0, String.Join(" | ", Meldungen.Texte))
        ' without a round only the message is shown, and no sheet
        Assert.Empty(ListeDrucken(8, "", 0, 0))
        Assert.Equal({"F31074: Das Feld [Runde] muss einen gültigen Wert enthalten!"}, Meldungen.Texte)
    End Sub

    <Fact>
    Public Sub FormationslisteUndStatistikZeigenDieTeilnehmer()
        TurnierAnlegen()
        ' 35: its report lies with the other reports; 40: qStatistik with the partners' nations
        For Each liste In {35, 40}
            Dim b = ListeDrucken(liste)
            Assert.Single(b)
            Assert.Equal({101, 102, 103}, b(0).Rows.Cast(Of DataRow)().Select(Function(r) CInt(r("paar"))).OrderBy(Function(x) x).ToArray())
        Next
        Assert.True(Meldungen.Texte.Count = 0, String.Join(" | ", Meldungen.Texte))
    End Sub

    <Fact>
    Public Sub StartnummernAusDerBefuelltenStartnummernliste()
        TurnierAnlegen()
        ' Numbers 101-104 are recreated so the filled list starts from exactly these four.
        Sql("DELETE FROM startnummernbasis WHERE startnummer BETWEEN 101 AND 104")
        Sql("INSERT INTO startnummernbasis (startnummer) VALUES (101), (102), (103), (104)")
        Aktuell.Nr = Nr
        Dim f As New frmStartnummernlisteBefuellen
        Meldungen.Beantworten(Sub()
                                  f.Show()
                                  f.txtNr.Text = CStr(Nr)
                                  ' No reserve numbers and no empty numbers are asked for, so only
                                  ' the couples' numbers can be used.
                                  f.txtAnzReserve.Text = "0"
                                  f.txtLeereNummern.Text = "0"
                                  f.cmdStarten.PerformClick()
                                  f.Close()
                              End Sub)
        ' Messages from filling the list are dropped, and only those of the print are left.
        Meldungen.Texte.Clear()
        Dim b = ListeDrucken(45)
        Assert.Single(b)
        ' Only start numbers 101-104 are looked at, since the list can hold other numbers of the
        ' base table.
        Dim zeilen = b(0).Rows.Cast(Of DataRow)().Where(Function(r) CInt(r("startnummer")) > 100 AndAlso CInt(r("startnummer")) < 105).ToList()
        ' a number without a couple and without reserve stays off the list
        Assert.Equal({101, 102, 103}, zeilen.Select(Function(r) CInt(r("startnummer"))).ToArray())
        Assert.All(zeilen, Sub(r) Assert.Equal("Allgemeine A Standard", CStr(r("bewerb"))))
        Assert.All(zeilen, Sub(r) Assert.Equal("Drucktest-Turnier", CStr(r("turnierbezeichnung"))))
        ' The base rows are removed again, so other tests do not see them.
        Sql("DELETE FROM startnummernbasis WHERE startnummer BETWEEN 101 AND 104")
    End Sub

    <Fact>
    Public Sub StartnummernlisteBefuellenMeldetLeereListe()
        ' This test needs no tournament. It only empties the start number base so that the filling
        ' finds nothing to delete.
        Dim haupt = Programm.Starten()
        Sql("DELETE FROM startnummernbasis")
        Dim texte = Meldungen.Beantworten(Sub() ImDialog(Of frmStartnummernlisteBefuellen)(Sub() haupt.mnuStartnummernlisteBefuellen.PerformClick(),
                                                                                          Sub(f) f.cmdStarten.PerformClick()))
        ' The message names the routine and reports that the delete touched no rows.
        Assert.Contains("[StartnummernlisteBefuellen_Starten]: Beim Löschen keine Datensätze modifiziert!", texte)
    End Sub

    <Fact>
    Public Sub ProDanceExportSchreibtDieRundeNachTaenzen()
        TurnierAnlegen()
        Dim datei = Programm.DatenOrdner & "DRANOVAN_31501_ProDance_Ergebnis_01_01.csv"
        ' An old export file is removed, so that its absence after the first print means
        ' something.
        If IO.File.Exists(datei) Then IO.File.Delete(datei)
        Sql("DELETE FROM turnier_ergebnisprotanz WHERE nr = ?", Nr)
        ' the places per dance as the skating evaluation keeps them
        For i = 1 To 3
            ' Each couple i gets place i in both dances.
            Sql("INSERT INTO turnier_ergebnisprotanz (nr, zeile, runde, startnummer, tanz, plazierung, tanz_str) VALUES (?, 1, 1, ?, 1, ?, 'LW'), (?, 1, 1, ?, 2, ?, 'TG')", Nr, 100 + i, CStr(i), Nr, 100 + i, CStr(i))
        Next
        PrivIniSchreiben("OffsetNennungsDb", "0", "")
        ' without a round nothing is written
        ListeDrucken(46, "", 0, 0)
        ' Without a round no file is written, and exactly one message is shown.
        Assert.False(IO.File.Exists(datei))
        Assert.Single(Meldungen.Texte)
        Meldungen.Texte.Clear()
        ListeDrucken(46, "1", 0, 0)
        Dim zeilen = IO.File.ReadAllLines(datei)
        ' The test expects exactly seven lines in the file.
        Assert.Equal(7, zeilen.Length)
        ' This line matches the TG row inserted for i = 2: tournament 31501, row 1, round 1,
        ' couple 102, dance 2, TG, place 2.
        Assert.Contains("31501;1;1;102;2;TG;2", zeilen)
        Assert.Empty(Meldungen.Texte)
        ' The per-dance places are removed again, so later prints do not see them.
        Sql("DELETE FROM turnier_ergebnisprotanz WHERE nr = ?", Nr)
    End Sub
End Class
