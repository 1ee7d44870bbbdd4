Imports System.Reflection

''' <summary>Issues 19, 6, 11 and 10: lists, result prints and exports (jobs 55-60).</summary>
Public Class DruckTests
    Private Const Nr As Integer = 960001

    ''' <summary>A tournament of one class with a final of three couples, three judges and their marks.</summary>
    Private Shared Sub TurnierAnlegen()
        Programm.Starten()
        For Each t In {"turnier_stammdaten", "turnier_klassen", "turnier_teilnehmer", "turnier_runden", "turnier_abfolge", "turnier_wertungsrichter", "wertung", "turnier_ergebnisdruck", "turnier_rundeneinteilung"}
            Sql("DELETE FROM " & t & " WHERE nr BETWEEN 960000 AND 960099")
        Next
        Sql("DELETE FROM einzelperson WHERE nr BETWEEN 960000 AND 960099")
        Sql("DELETE FROM person WHERE nr BETWEEN 960000 AND 960099")
        Sql("DELETE FROM abkuerzung WHERE nr BETWEEN 960000 AND 960099")
        ' age, class, discipline, kind, language, state
        Sql("INSERT INTO abkuerzung (nr, abk, text, texten, art) VALUES (960001, 'ALLG', 'Allgemein', 'Adult', 'DRUCKTEST'), (960002, 'A', 'A-Klasse', 'A class', 'DRUCKTEST'), " &
            "(960003, 'STD', 'Standard', 'Standard', 'DRUCKTEST'), (960004, 'OP', 'Open', 'Open', 'DRUCKTEST'), (960005, 'DE', 'Deutsch', 'German', 'DRUCKTEST'), (960006, 'STMK', 'Steiermark', 'Styria', 'DRUCKTEST')")
        Sql("INSERT INTO turnier_stammdaten (nr, sprache, bezeichnung, ort, veranstaltungsort, datum, veranstalter, anz_wrichter, anzflaechen) VALUES (?, 960005, 'Drucktest-Turnier', 'Graz', 'Stadthalle', '2024-05-04', 'TSC Graz', 3, 1)", Nr)
        Sql("INSERT INTO turnier_klassen (nr, zeile, `alter`, klasse, disziplin, turnierart, bezeichnung_lang, bezeichnung_kurz, anz_runden, anz_paare, anz_taenze, anz_wrichter, flaeche) VALUES (?, 1, 960001, 960002, 960003, 960004, 'Allgemeine A Standard', 'A STD', 1, 3, 2, 3, 1)", Nr)
        Sql("INSERT INTO turnier_runden (nr, zeile, runde, art_runde, art_wtg, art_auswtg, bez_runde, taenze_in_runde, paare_weiter, anz_paare_gestartet, anz_paare_im_finale) VALUES (?, 1, 1, ?, ?, ?, 'Finale', ?, 0, 3, 3)",
            Nr, Abk("RA", "F", "Finale", 960010), Abk("WA", "A", "Platzierung", 960011), Abk("AA", "S", "Skating", 960012), Abk("TA", "LW", "Langsamer Walzer", 960013) & ";" & Abk("TA", "TG", "Tango", 960014))
        Sql("INSERT INTO person (nr, zuname, vorname) VALUES (960001, 'TSC Graz', ''), (960002, 'TC Linz', '')")
        For i = 1 To 3
            Sql("INSERT INTO einzelperson (nr, zuname, vorname, geschlecht, nation) VALUES (?, ?, 'Hans', 'M', 'AUT')", 960000 + i, "Herr" & i)
            Sql("INSERT INTO einzelperson (nr, zuname, vorname, geschlecht, nation) VALUES (?, ?, 'Eva', 'W', 'AUT')", 960010 + i, "Dame" & i)
            Sql("INSERT INTO turnier_teilnehmer (nr, zeile, paar, herr, dame, club, bundesland, platz, platzbis, runde, aufstieg, reihenfolge, anwesend, checkedin) VALUES (?, 1, ?, ?, ?, ?, 960006, ?, ?, 1, ?, ?, 1, 1)",
                Nr, 100 + i, 960000 + i, 960010 + i, If(i = 2, 960002, 960001), i, i, If(i = 1, "J", "N"), i)
        Next
        For w = 1 To 3
            Sql("INSERT INTO einzelperson (nr, zuname, vorname, nation) VALUES (?, ?, 'Richter', 'AUT')", 960020 + w, "Richter" & Chr(64 + w))
            Sql("INSERT INTO turnier_wertungsrichter (nr, zeile, flaeche, buchstabe, name) VALUES (?, 1, 1, ?, ?)", Nr, w, 960020 + w)
            For i = 1 To 3
                Sql("INSERT INTO wertung (nr, zeile, runde, wrichter, startnummer, mark, platz_01, platz_02) VALUES (?, 1, 1, ?, ?, 0, ?, ?)", Nr, w, 100 + i, i, i)
            Next
        Next
    End Sub

    ' An abbreviation's number: the existing row of that kind, or a new one under the given number.
    Private Shared Function Abk(ByVal art As String, ByVal kurz As String, ByVal text As String, ByVal neu As Integer) As Integer
        Dim vorhanden = Sql("SELECT nr FROM abkuerzung WHERE art = ? AND abk = ?", art, kurz)
        If vorhanden IsNot Nothing Then Return CInt(vorhanden)
        Sql("INSERT INTO abkuerzung (nr, abk, text, texten, art) VALUES (?, ?, ?, ?, ?)", neu, kurz, text, text, art)
        Return neu
    End Function

    ''' <summary>
    ''' Opens frmWertungDrucken as the tournament tree's "Drucken" does, starts list `liste` and
    ''' returns the reports it opened in frmCRViewer (window title and rows), closing them.
    ''' </summary>
    Private Shared Function ListeDrucken(ByVal liste As Integer, Optional ByVal runde As String = "1", Optional ByVal berichte As Integer = 1, Optional ByVal warten As Integer = 20) As List(Of DataTable)
        Dim gefunden As New List(Of DataTable)
        glbDruckenNr = Nr
        glbDruckenZeile = 1
        glbDruckenRunde = 0
        Using f As New frmWertungDrucken
            Dim uhr As New Timer With {.Interval = 300}
            AddHandler uhr.Tick, Sub()
                                     uhr.Stop()
                                     Aktivieren(f)
                                     f.txtRunde.Text = runde
                                     f.cboListen.SelectedIndex = liste
                                     f.cmdStart_Click(Nothing, Nothing)
                                     Dim bis = Now.AddSeconds(warten)
                                     Do While gefunden.Count < berichte AndAlso Now < bis
                                         Application.DoEvents()
                                         For Each v In New ArrayList(Application.OpenForms).OfType(Of frmCRViewer)()
                                             gefunden.Add(Bericht(v))
                                         Next
                                         Threading.Thread.Sleep(100)
                                     Loop
                                     If f.Visible Then f.Close()
                                 End Sub
            Meldungen.Beantworten(Sub()
                                      uhr.Start()
                                      f.ShowDialog()
                                  End Sub)
            uhr.Dispose()
        End Using
        Return gefunden
    End Function

    ' Xvfb has no window manager, so a shown window is never activated: raise Activated as Windows does.
    Private Shared Sub Aktivieren(ByVal f As Form)
        GetType(Form).GetMethod("OnActivated", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(f, {EventArgs.Empty})
    End Sub

    ' The rows a viewer shows (TableName = its window title), and the viewer closed.
    Private Shared Function Bericht(ByVal v As frmCRViewer) As DataTable
        Dim t As DataTable = Nothing
        Dim bis = Now.AddSeconds(10)
        Do
            v.Invoke(Sub()
                         Dim grid = v.crvReport.Controls.OfType(Of DataGridView)().First()
                         t = TryCast(grid.DataSource, DataTable)
                         If t IsNot Nothing Then
                             t = t.Copy()
                             t.TableName = v.Text
                             v.Close()
                         End If
                     End Sub)
            If t IsNot Nothing OrElse Now > bis Then Exit Do
            Threading.Thread.Sleep(100)
        Loop
        Return t
    End Function

    <Fact>
    Public Sub ZZSweep()
        TurnierAnlegen()
        For i = CInt(Environment.GetEnvironmentVariable("VON")) To CInt(Environment.GetEnvironmentVariable("BIS"))
            Meldungen.Texte.Clear()
            Dim vorher = IO.Directory.GetFiles(Programm.DatenOrdner).ToDictionary(Function(x) x, Function(x) IO.File.GetLastWriteTime(x))
            Dim b As List(Of DataTable) = Nothing
            Try
                b = ListeDrucken(i, "1", 1, 4)
            Catch ex As Exception
                Console.WriteLine("LIST " & i & " EXC " & ex.ToString().Split(Chr(10)).Take(4).Aggregate(Function(a, c) a & c))
            End Try
            Console.WriteLine("LIST " & i & " viewers: " & If(b Is Nothing, "-", String.Join(" ; ", b.Select(Function(t) If(t Is Nothing, "null", t.TableName & " rows=" & t.Rows.Count)))))
            For Each d In IO.Directory.GetFiles(Programm.DatenOrdner)
                If Not vorher.ContainsKey(d) OrElse vorher(d) <> IO.File.GetLastWriteTime(d) Then Console.WriteLine("LIST " & i & " file: " & d & " " & New IO.FileInfo(d).Length)
            Next
            For Each m In Meldungen.Texte
                Console.WriteLine("LIST " & i & " msg: " & m)
            Next
        Next
    End Sub

    <Fact>
    Public Sub StarterlisteKommtImViewerAn()
        TurnierAnlegen()
        Dim b = ListeDrucken(0)
        Assert.Single(b)
        Assert.StartsWith("Starterliste/3/", b(0).TableName)
        Assert.Equal({101, 102, 103}, b(0).Rows.Cast(Of DataRow)().Select(Function(r) CInt(r("paar"))).OrderBy(Function(x) x).ToArray())
        Assert.True(Meldungen.Texte.Count = 0, String.Join(" | ", Meldungen.Texte))
        Meldungen.Texte.Clear()
    End Sub
End Class
