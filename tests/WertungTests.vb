Imports DRANOVAN

''' <summary>
''' Running a tournament and scoring (frmWertung and the Wertung module). The rounds
''' are small and made up; the right result of each is worked out by hand in its comment.
''' Tournament numbers, persons and codes 31400-31499.
''' </summary>
Public Class WertungTests

    ''' <summary>Number of an abbreviation (Art, Abk), made if missing.</summary>
    Private Shared Function Abk(ByVal art As String, ByVal kurz As String, Optional ByVal nr As Object = Nothing) As Integer
        Sql("INSERT IGNORE INTO abkuerzung (nr, art, abk, text) VALUES (?, ?, ?, ?)", nr, art, kurz, kurz)
        Return CInt(Sql("SELECT nr FROM abkuerzung WHERE art = ? AND abk = ?", art, kurz))
    End Function

    ''' <summary>A tournament with one class of the given judges and couples, all in round 1.</summary>
    Private Shared Sub Turnier(ByVal nr As Integer, ByVal anzWR As Integer, ByVal paare() As Integer)
        For Each t In {"wertung", "turnier_teilnehmer", "turnier_runden", "turnier_abfolge", "turnier_klassen", "turnier_stammdaten",
                       "stichrunde_teilnehmer", "turnier_ergebnisprotanz", "turnier_ergebnisr10r11", "turnier_wertungsrichter",
                       "turnier_rundeneinteilung", "turnier_heats"}
            Sql("DELETE FROM " & t & " WHERE nr = ?", nr)
        Next
        Sql("INSERT INTO turnier_stammdaten (nr, ort, sprache) VALUES (?, 'Testort', ?)", nr, Abk("SP", "DE"))
        Sql("INSERT INTO turnier_klassen (nr, zeile, `alter`, klasse, disziplin, turnierart, anz_wrichter, flaeche, punktemethode, stream, anz_runden) VALUES (?, 1, ?, ?, ?, ?, ?, 1, -1, 1, 1)",
            nr, Abk("AL", "JUN"), Abk("KL", "D"), Abk("DI", "TEST"), Abk("TU", "OFFEN", 31490), anzWR)
        For b = 1 To anzWR
            Sql("INSERT INTO turnier_wertungsrichter (nr, zeile, flaeche, buchstabe, sprache_nr) VALUES (?, 0, 1, ?, ?)", nr, b, Abk("SP", "DE"))
        Next
        For i = 0 To paare.Length - 1
            Sql("INSERT INTO turnier_teilnehmer (nr, zeile, paar, runde, herr, dame, reihenfolge) VALUES (?, 1, ?, 1, ?, ?, ?)", nr, paare(i), 31450 + i, 31470 + i, i + 1)
        Next
    End Sub

    ''' <summary>A round of the class: kind (F, V, S), entry and evaluation method, marks, couples on.</summary>
    Private Shared Sub Runde(ByVal nr As Integer, ByVal runde As Integer, ByVal art As String, ByVal wtg As String, ByVal auswtg As String,
                             ByVal marks As Integer, ByVal weiter As Integer, ByVal taenze() As String)
        Dim liste As String = ""
        For Each t In taenze
            liste &= Abk("TA", t) & ";"
        Next
        Sql("INSERT INTO turnier_runden (nr, zeile, runde, art_runde, art_wtg, art_auswtg, anz_vergebene_marks, paare_weiter, runden_weiter, taenze_in_runde) VALUES (?, 1, ?, ?, ?, ?, ?, ?, 1, ?)",
            nr, runde, Abk("RA", art), Abk("WA", wtg), Abk("AA", auswtg), marks, weiter, liste & "=")
        Sql("INSERT INTO turnier_abfolge (nr, zeile, runde, stream, reihenfolge, status) VALUES (?, 1, ?, 1, ?, '')", nr, runde, runde)
        Sql("UPDATE turnier_klassen SET anz_runden = (SELECT COUNT(*) FROM turnier_runden WHERE nr = ? AND zeile = 1) WHERE nr = ? AND zeile = 1", nr, nr)
    End Sub

    ''' <summary>Places of one judge for one couple, one per dance (Paarwertung).</summary>
    Private Shared Sub Plaetze(ByVal nr As Integer, ByVal runde As Integer, ByVal wr As Integer, ByVal paar As Integer, ByVal ParamArray platz() As Integer)
        Dim felder As String = "", werte As String = ""
        Dim args As New List(Of Object) From {nr, runde, wr, paar}
        For t = 1 To platz.Length
            felder &= ", platz_" & t.ToString("00")
            werte &= ", ?"
            args.Add(platz(t - 1))
        Next
        Sql("INSERT INTO wertung (nr, zeile, runde, wrichter, startnummer, art, mark" & felder & ") VALUES (?, 1, ?, ?, ?, 'P', 0" & werte & ")", args.ToArray())
    End Sub

    ''' <summary>Crosses of one judge in a mark round: the couples he marks get 1, the others 0.</summary>
    Private Shared Sub Kreuze(ByVal nr As Integer, ByVal runde As Integer, ByVal wr As Integer, ByVal paare() As Integer, ByVal ParamArray gekreuzt() As Integer)
        For Each p In paare
            Sql("INSERT INTO wertung (nr, zeile, runde, wrichter, startnummer, art, mark) VALUES (?, 1, ?, ?, ?, 'M', ?)", nr, runde, wr, p, If(Array.IndexOf(gekreuzt, p) >= 0, 1, 0))
        Next
    End Sub

    ''' <summary>Makes the given round current, as the tree does before frmWertung opens.</summary>
    Private Shared Sub Aktuell(ByVal nr As Integer, ByVal runde As Short, ByVal anzPaare As Short, Optional ByVal weiter As Short = 0)
        Programm.Starten()
        PrivIniSchreiben("RemoteAktuellDateiname", DatenOrdner & "RemoteAktuell.ini", "")
        Global_Renamed.Aktuell.Nr = nr
        Global_Renamed.Aktuell.Zeile = 1
        Global_Renamed.Aktuell.Runde = runde
        Global_Renamed.Aktuell.Stream = 1
        Global_Renamed.Aktuell.AnzPaare = anzPaare
        Global_Renamed.Aktuell.PaareWeiter = weiter
        Global_Renamed.Aktuell.RundenWeiter = "1"
        Global_Renamed.Aktuell.Stichrunde = 0
    End Sub

    ''' <summary>Interim skating result as frmWertung's "Zwischenwertung" asks for it: start number → total place.</summary>
    Private Shared Function Zwischenergebnis(ByVal anzPaare As Integer) As Dictionary(Of Integer, Double)
        Dim erg(99, 99) As Double
        Dim texte = Meldungen.Beantworten(Sub() Wertung.SkatingWertung("ZWISCHENERGEBNIS", erg))
        Assert.True(texte.Count = 0, String.Join(" | ", texte))
        Dim plaetze As New Dictionary(Of Integer, Double)
        For i = 1 To anzPaare
            plaetze(CInt(erg(i, 0))) = erg(i, Wertung.AnzTaenze + 1)
        Next
        Return plaetze
    End Function

    ' ---------------------------------------------------------------------------------------------
    ' Skating (finals)
    ' ---------------------------------------------------------------------------------------------

    ''' <summary>
    ''' One dance, three judges. 101: 1,1,2 has the majority (2 of 3) for 1st; 102: 2,2,1 reaches
    ''' it at 2nd; 103: 3,3,3 is 3rd.
    ''' </summary>
    <Fact>
    Public Sub SkatingKlareMehrheit()
        Const nr As Integer = 31401
        Turnier(nr, 3, {101, 102, 103})
        Runde(nr, 1, "F", "P", "S", 0, 0, {"LW"})
        Plaetze(nr, 1, 1, 101, 1) : Plaetze(nr, 1, 2, 101, 1) : Plaetze(nr, 1, 3, 101, 2)
        Plaetze(nr, 1, 1, 102, 2) : Plaetze(nr, 1, 2, 102, 2) : Plaetze(nr, 1, 3, 102, 1)
        Plaetze(nr, 1, 1, 103, 3) : Plaetze(nr, 1, 2, 103, 3) : Plaetze(nr, 1, 3, 103, 3)
        Aktuell(nr, 1, 3)
        Dim p = Zwischenergebnis(3)
        Assert.Equal(1.0, p(101))
        Assert.Equal(2.0, p(102))
        Assert.Equal(3.0, p(103))
    End Sub

    ''' <summary>
    ''' Three dances, places per dance (all judges agree): 201: 1,1,4 = 6; 202: 2,2,2 = 6;
    ''' 203: 3,3,1 = 7; 204: 4,4,3 = 11. 201 and 202 tie on 6 for 1st; rule 10 counts the 1st
    ''' places: 201 has two, 202 none, so 201 is 1st and 202 2nd.
    ''' </summary>
    <Fact>
    Public Sub SkatingRegel10()
        Const nr As Integer = 31402
        Turnier(nr, 3, {201, 202, 203, 204})
        Runde(nr, 1, "F", "P", "S", 0, 0, {"LW", "T", "WW"})
        For wr = 1 To 3
            Plaetze(nr, 1, wr, 201, 1, 1, 4)
            Plaetze(nr, 1, wr, 202, 2, 2, 2)
            Plaetze(nr, 1, wr, 203, 3, 3, 1)
            Plaetze(nr, 1, wr, 204, 4, 4, 3)
        Next
        Aktuell(nr, 1, 4)
        Dim p = Zwischenergebnis(4)
        Assert.Equal(1.0, p(201))
        Assert.Equal(2.0, p(202))
        Assert.Equal(3.0, p(203))
        Assert.Equal(4.0, p(204))
    End Sub

    ''' <summary>
    ''' A combined (KOMBI) final evaluated for good: 401 (1st) still needs points in the main
    ''' discipline, so its start there is counted. The round after it in the stream does not take
    ''' place (status F) and is the last one, so the evaluation stops there.
    ''' </summary>
    <Fact>
    Public Sub SkatingFinaleKombiBisZurLetztenRunde()
        Const nr As Integer = 31404
        Turnier(nr, 3, {401, 402})
        Runde(nr, 1, "F", "P", "S", 0, 0, {"LW"})
        Runde(nr, 2, "F", "P", "S", 0, 0, {"LW"})
        Sql("UPDATE turnier_abfolge SET status = 'F' WHERE nr = ? AND runde = 2", nr)
        Sql("UPDATE turnier_klassen SET disziplin = ? WHERE nr = ?", Abk("DI", "KOMBI"), nr)
        Sql("UPDATE turnier_teilnehmer SET punkte = 0, punkte_notw = 10, anzstartsvor = 0 WHERE nr = ?", nr)
        For wr = 1 To 3
            Plaetze(nr, 1, wr, 401, 1) : Plaetze(nr, 1, wr, 402, 2)
        Next
        Aktuell(nr, 1, 2)
        Dim erg(99, 99) As Double
        Dim texte = Meldungen.Beantworten(Sub() Wertung.SkatingWertung("", erg))
        Assert.True(texte.Count = 0, String.Join(" | ", texte))
        Assert.Equal(2S, Global_Renamed.Aktuell.Runde)
        Assert.Equal(1.0, CDbl(Sql("SELECT anzstartsvor FROM turnier_teilnehmer WHERE nr = ? AND paar = 401", nr)))
    End Sub

    ''' <summary>
    ''' Two dances, three judges. Dance 1: 301 gets 1,1,1, 302 2,2,2. Dance 2: 302 gets 1,1,2,
    ''' 301 2,2,1. So 301 and 302 have places 1+2 = 3 each and one 1st place each (rule 10 ties).
    ''' Rule 11 takes all six marks as one dance (majority 4): 301 has four 1sts, 302 two, so 301
    ''' is 1st. 303 (all 3rd) is 3rd.
    ''' </summary>
    <Fact>
    Public Sub SkatingRegel11()
        Const nr As Integer = 31403
        Turnier(nr, 3, {301, 302, 303})
        Runde(nr, 1, "F", "P", "S", 0, 0, {"LW", "T"})
        Plaetze(nr, 1, 1, 301, 1, 2) : Plaetze(nr, 1, 2, 301, 1, 2) : Plaetze(nr, 1, 3, 301, 1, 1)
        Plaetze(nr, 1, 1, 302, 2, 1) : Plaetze(nr, 1, 2, 302, 2, 1) : Plaetze(nr, 1, 3, 302, 2, 2)
        For wr = 1 To 3
            Plaetze(nr, 1, wr, 303, 3, 3)
        Next
        Aktuell(nr, 1, 3)
        Dim p = Zwischenergebnis(3)
        Assert.Equal(1.0, p(301))
        Assert.Equal(2.0, p(302))
        Assert.Equal(3.0, p(303))
    End Sub

    ' ---------------------------------------------------------------------------------------------
    ' Mark rounds (preliminary rounds): crosses and who goes on
    ' ---------------------------------------------------------------------------------------------

    ''' <summary>Six couples, three judges with three crosses each, three couples to go on; round 2 is the final.</summary>
    Private Shared ReadOnly Sechs() As Integer = {401, 402, 403, 404, 405, 406}

    Private Shared Sub Vorrunde(ByVal nr As Integer)
        Turnier(nr, 3, Sechs)
        Abk("RA", "S")
        Runde(nr, 1, "V", "M", "M", 3, 3, {"LW"})
        Runde(nr, 2, "F", "P", "S", 0, 0, {"LW"})
        Sql("UPDATE turnier_runden SET bez_runde = 'Finale' WHERE nr = ? AND runde = 2", nr)
    End Sub

    ''' <summary>
    ''' Runs the evaluation as frmWertung's "Wertung starten" does for a mark round; a tie dialog
    ''' (frmStichrundeNotwendig) is answered with the given choice and OK.
    ''' </summary>
    Private Shared Function Markwertung(Optional ByVal wahl As String = "") As List(Of String)
        Dim dialog As String = Nothing
        Dim uhr As New Timer With {.Interval = 200}
        AddHandler uhr.Tick, Sub()
                                 For Each f As Form In New ArrayList(Application.OpenForms)
                                     Dim d = TryCast(f, frmStichrundeNotwendig)
                                     If d Is Nothing OrElse Not d.Visible Then Continue For
                                     dialog = d.lblText1.Text
                                     Select Case wahl
                                         Case "A" : d.optAllePaare.Checked = True
                                         Case "K" : d.optKeinPaar.Checked = True
                                         Case "S" : d.optStichrunde.Checked = True
                                     End Select
                                     d.cmdOK.PerformClick()
                                 Next
                             End Sub
        uhr.Start()
        Try
            Dim texte = Meldungen.Beantworten(Sub() Wertung.MarkWertung(), DialogResult.No)
            If wahl = "" Then Assert.Null(dialog) Else Assert.True(dialog IsNot Nothing, String.Join(" | ", texte))
            Return texte
        Finally
            uhr.Dispose()
        End Try
    End Function

    Private Shared Function Teilnehmer(ByVal nr As Integer, ByVal paar As Integer) As String
        Return CStr(Sql("SELECT CONCAT(runde, '/', IFNULL(platz, 0), '-', IFNULL(platzbis, 0)) FROM turnier_teilnehmer WHERE nr = ? AND zeile = 1 AND paar = ?", nr, paar))
    End Function

    ''' <summary>
    ''' Crosses: 401 3, 402 3, 403 2, 404 1, 405 0, 406 0. The cut after the 3rd couple falls
    ''' between 2 and 1 crosses: 401-403 go on to round 2, 404 is 4th, 405 and 406 share 5th-6th.
    ''' The round is marked scored and round 2 becomes current.
    ''' </summary>
    <Fact>
    Public Sub MarkwertungKreuzeUndWeitergekommene()
        Const nr As Integer = 31410
        Vorrunde(nr)
        Kreuze(nr, 1, 1, Sechs, 401, 402, 403)
        Kreuze(nr, 1, 2, Sechs, 401, 402, 404)
        Kreuze(nr, 1, 3, Sechs, 401, 402, 403)
        Aktuell(nr, 1, 6, 3)
        Dim texte = Markwertung()
        Assert.True(texte.Count = 0, String.Join(" | ", texte))
        Assert.Equal("2/0-0", Teilnehmer(nr, 401))
        Assert.Equal("2/0-0", Teilnehmer(nr, 402))
        Assert.Equal("2/0-0", Teilnehmer(nr, 403))
        Assert.Equal("1/4-4", Teilnehmer(nr, 404))
        Assert.Equal("1/5-6", Teilnehmer(nr, 405))
        Assert.Equal("1/5-6", Teilnehmer(nr, 406))
        Assert.Equal("W", CStr(Sql("SELECT status FROM turnier_abfolge WHERE nr = ? AND zeile = 1 AND runde = 1", nr)))
        Assert.Equal(2S, Global_Renamed.Aktuell.Runde)
    End Sub

    ''' <summary>The preliminary round of the two tie tests: crosses 401 3, 402-404 2, 405 and 406 0, three go on.</summary>
    Private Shared Sub GleichstandAmSchnitt(ByVal nr As Integer)
        Vorrunde(nr)
        Kreuze(nr, 1, 1, Sechs, 401, 402, 403)
        Kreuze(nr, 1, 2, Sechs, 401, 402, 404)
        Kreuze(nr, 1, 3, Sechs, 401, 403, 404)
        Aktuell(nr, 1, 6, 3)
    End Sub

    ''' <summary>
    ''' Crosses: 401 3, 402 2, 403 2, 404 2, 405 0, 406 0. Three go on, but 402-404 tie at the cut
    ''' (places 2-4). The dialog is answered "all tied couples go on": 401-404 reach round 2,
    ''' 405 and 406 share 5th-6th.
    ''' </summary>
    <Fact>
    Public Sub MarkwertungGleichstandAmSchnittAlleWeiter()
        Const nr As Integer = 31411
        GleichstandAmSchnitt(nr)
        Dim texte = Markwertung("A")
        Assert.True(texte.Count = 0, String.Join(" | ", texte))
        For Each p In {401, 402, 403, 404}
            Assert.Equal("2/0-0", Teilnehmer(nr, p))
        Next
        Assert.Equal("1/5-6", Teilnehmer(nr, 405))
        Assert.Equal("1/5-6", Teilnehmer(nr, 406))
    End Sub

    ''' <summary>
    ''' The same tie answered "Stichrunde": a tie-break round is put in as round 2 (the final moves
    ''' to round 3), 401 goes straight to the final, 402-404 dance the tie-break for the
    ''' 3 - 2 + 1 = 2 places left, 405 and 406 share 5th-6th.
    ''' </summary>
    <Fact>
    Public Sub MarkwertungStichrunde()
        Const nr As Integer = 31412
        GleichstandAmSchnitt(nr)
        Dim texte = Markwertung("S")
        Assert.True(texte.Count = 0, String.Join(" | ", texte))
        Assert.Equal("Finale", CStr(Sql("SELECT bez_runde FROM turnier_runden WHERE nr = ? AND zeile = 1 AND runde = 3", nr)))
        Assert.Equal(Abk("RA", "S"), CInt(Sql("SELECT art_runde FROM turnier_runden WHERE nr = ? AND zeile = 1 AND runde = 2", nr)))
        Assert.Equal(2, CInt(Sql("SELECT paare_weiter FROM turnier_runden WHERE nr = ? AND zeile = 1 AND runde = 2", nr)))
        Assert.Equal("3/0-0", Teilnehmer(nr, 401))
        Assert.Equal("402,403,404", CStr(Sql("SELECT GROUP_CONCAT(startnummer ORDER BY startnummer) FROM stichrunde_teilnehmer WHERE nr = ? AND zeile = 1 AND stichrunde = 2", nr)))
        Assert.Equal("1/5-6", Teilnehmer(nr, 405))
        Assert.Equal("1/5-6", Teilnehmer(nr, 406))
    End Sub

    ' ---------------------------------------------------------------------------------------------
    ' frmWertung: enter, save and evaluate a round as the tree's "Wertung erfassen" opens it
    ' ---------------------------------------------------------------------------------------------

    ''' <summary>Opens frmWertung on the given round as frmTreeTurniere does (current round, then the form).</summary>
    Private Shared Function WertungOeffnen(ByVal nr As Integer, ByVal runde As Short) As frmWertung
        Aktuell(nr, runde, 0)
        Dim f As frmWertung = Nothing
        Dim texte = Meldungen.Beantworten(Sub()
                                              AktuelleRundeSchreiben(nr, 1S, runde, 1S)
                                              f = New frmWertung
                                              f.Show()
                                          End Sub)
        Assert.True(texte.Count = 0, String.Join(" | ", texte))
        Return f
    End Function

    ''' <summary>
    ''' The judges' crosses typed into the grid (a row per judge, a column per couple), saved and
    ''' evaluated with "Wertung starten": 401 3, 402 3, 403 2, 404 1, 405 and 406 none; three go on.
    ''' </summary>
    <Fact>
    Public Sub FrmWertungKreuzeSpeichernUndWerten()
        Const nr As Integer = 31420
        Vorrunde(nr)
        Dim f = WertungOeffnen(nr, 1)
        Try
            Assert.Equal("6", f.txtAnzPaare.Text)
            ' the judges' letters are drawn in black, not in an empty colour
            Assert.Equal(Drawing.Color.Black, f.Grid1(0, 0).InheritedStyle.ForeColor)
            Dim kreuze = {({401, 402, 403}), ({401, 402, 404}), ({401, 402, 403})}
            For wr = 0 To 2
                For c = 1 To 6
                    Dim paar = CInt(Val(f.Grid1.Columns(c).HeaderText))
                    f.Grid1(c, wr).Value = If(Array.IndexOf(kreuze(wr), paar) >= 0, "1", "0")
                Next
            Next
            ' saving asks whether to start the evaluation, and Yes runs "Wertung starten"
            Dim texte = Meldungen.Beantworten(Sub() f.cmdSpeichern.PerformClick(), DialogResult.Yes)
            Assert.Equal({"Q31059: Alle Wertungen sind erfasst - Wertung starten?"}, texte.ToArray())
            Assert.Equal(9.0, CDbl(Sql("SELECT SUM(mark) FROM wertung WHERE nr = ? AND zeile = 1 AND runde = 1", nr)))
            Assert.Equal(3.0, CDbl(Sql("SELECT SUM(mark) FROM wertung WHERE nr = ? AND zeile = 1 AND runde = 1 AND startnummer = 401", nr)))
        Finally
            f.Close()
        End Try
        Assert.Equal("2/0-0", Teilnehmer(nr, 403))
        Assert.Equal("1/4-4", Teilnehmer(nr, 404))
        Assert.Equal("1/5-6", Teilnehmer(nr, 405))
        Assert.Equal("W", CStr(Sql("SELECT status FROM turnier_abfolge WHERE nr = ? AND zeile = 1 AND runde = 1", nr)))
    End Sub

    ''' <summary>
    ''' "Wertung starten" on round 1 while an earlier wrong run left round 2 current (404 on, 403
    ''' 4th): the round is set back to 1 and evaluated again, 403 goes on and 404 is 4th.
    ''' </summary>
    <Fact>
    Public Sub FrmWertungWertetNichtAktuelleRunde()
        Const nr As Integer = 31423
        Vorrunde(nr)
        Kreuze(nr, 1, 1, Sechs, 401, 402, 403)
        Kreuze(nr, 1, 2, Sechs, 401, 402, 404)
        Kreuze(nr, 1, 3, Sechs, 401, 402, 403)
        Dim f = WertungOeffnen(nr, 1)
        Sql("UPDATE turnier_teilnehmer SET runde = 2 WHERE nr = ? AND paar IN (401, 402, 404)", nr)
        Sql("UPDATE turnier_teilnehmer SET platz = 4, platzbis = 4 WHERE nr = ? AND paar = 403", nr)
        AktuelleRundeSchreiben(nr, 1S, 2S, 1S)
        Try
            Dim texte = Meldungen.Beantworten(Sub() f.cmdWertung.PerformClick())
            Assert.Equal({"I31040", "Q31045"}, texte.Select(Function(t) t.Substring(0, 6)).ToArray())
        Finally
            f.Close()
        End Try
        Assert.Equal("2/0-0", Teilnehmer(nr, 403))
        Assert.Equal("1/4-4", Teilnehmer(nr, 404))
    End Sub

    ''' <summary>
    ''' frmMeldung: in a final entered by places (a row per couple, a column per judge),
    ''' judge A giving place 1 to two couples opens frmMeldung with the doubled mark.
    ''' </summary>
    <Fact>
    Public Sub FrmWertungDoppelteWertungZeigtFrmMeldung()
        Const nr As Integer = 31421
        Turnier(nr, 3, {101, 102, 103})
        Runde(nr, 1, "F", "PO", "S", 0, 0, {"LW"})
        Dim f = WertungOeffnen(nr, 1)
        Dim meldung As String = Nothing
        Dim uhr As New Timer With {.Interval = 200}
        AddHandler uhr.Tick, Sub()
                                 For Each m As Form In New ArrayList(Application.OpenForms)
                                     Dim d = TryCast(m, frmMeldung)
                                     If d Is Nothing OrElse Not d.Visible Then Continue For
                                     meldung = d.lblMeldung.Text
                                     d.cmdOK.PerformClick()
                                 Next
                             End Sub
        Dim pruefen = GetType(frmWertung).GetMethod("Grid1_CellValidated", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic)
        uhr.Start()
        Try
            f.Grid1(1, 0).Value = "1"
            pruefen.Invoke(f, {f.Grid1, New DataGridViewCellEventArgs(1, 0)})
            Assert.Null(meldung)
            f.Grid1(1, 1).Value = "1"
            pruefen.Invoke(f, {f.Grid1, New DataGridViewCellEventArgs(1, 1)})
        Finally
            uhr.Dispose()
            f.Close()
        End Try
        Assert.NotNull(meldung)
        Assert.StartsWith("(1) Doppelte Wertung gefunden: LW /  1. Paar / WR A", meldung)
    End Sub

    ''' <summary>A final entered by places with every place typed in (judge A-C: couples 101-103 1st-3rd): Speichern offers the evaluation.</summary>
    <Fact>
    Public Sub FrmWertungPlaetzeVollstaendigBietetWertungAn()
        Const nr As Integer = 31422
        Turnier(nr, 3, {101, 102, 103})
        Runde(nr, 1, "F", "PO", "S", 0, 0, {"LW"})
        Dim f = WertungOeffnen(nr, 1)
        Dim pruefen = GetType(frmWertung).GetMethod("Grid1_CellValidated", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic)
        Try
            For r = 0 To 2
                For c = 1 To 3
                    f.Grid1(c, r).Value = CStr(r + 1)
                    pruefen.Invoke(f, {f.Grid1, New DataGridViewCellEventArgs(c, r)})
                Next
            Next
            Dim texte = Meldungen.Beantworten(Sub() f.cmdSpeichern.PerformClick(), DialogResult.No)
            Assert.Equal({"Q31059: Alle Wertungen sind erfasst - Wertung starten?"}, texte.ToArray())
        Finally
            f.Close()
        End Try
    End Sub

    ''' <summary>Tools > Ergebnis festschreiben copies the tournament's couples with their names, places and the class's
    ''' age, class and discipline codes (three aliases of Abkuerzung) into Ergebnisse.</summary>
    <Fact>
    Public Sub ErgebnisFestschreibenSchreibtErgebnisse()
        Const nr As Integer = 31430
        Turnier(nr, 3, {101, 102})
        Runde(nr, 1, "F", "PO", "S", 0, 0, {"LW"})
        Sql("DELETE FROM ergebnisse WHERE turnier = ?", nr)
        Sql("DELETE FROM einzelperson WHERE nr BETWEEN 31450 AND 31499")
        For Each p In {31450, 31451, 31470, 31471}
            Sql("INSERT INTO einzelperson (nr, vorname, zuname) VALUES (?, ?, ?)", p, "V" & p, "Z" & p)
        Next
        Sql("UPDATE turnier_teilnehmer SET platz = 1 WHERE nr = ? AND paar = 101", nr)
        Sql("UPDATE turnier_teilnehmer SET platz = 2 WHERE nr = ? AND paar = 102", nr)
        Aktuell(nr, 1, 2)
        PrivIniSchreiben("Nr", CStr(nr), "")
        PrivIniSchreiben("Zeile", "1", "")
        Dim f As New frmErgebnisFestschreiben
        Try
            Dim texte = Meldungen.Beantworten(Sub()
                                                  f.Show()
                                                  f.cmdStarten.PerformClick()
                                              End Sub)
            Assert.True(texte.Count = 0, String.Join(" | ", texte))
        Finally
            f.Close()
        End Try
        Assert.Equal("V31450 Z31450 / V31470 Z31470 / 1", CStr(Sql("SELECT CONCAT(strherrvorname, ' ', strherrzuname, ' / ', strdamevorname, ' ', strdamezuname, ' / ', platz) FROM ergebnisse WHERE turnier = ? ORDER BY platz LIMIT 1", nr)))
        Assert.Equal(2L, CLng(Sql("SELECT COUNT(*) FROM ergebnisse WHERE turnier = ?", nr)))
        Assert.Equal("JUN/D/TEST", CStr(Sql("SELECT CONCAT(stralter, '/', strklasse, '/', strdisziplin) FROM ergebnisse WHERE turnier = ? LIMIT 1", nr)))
    End Sub

    ' ---------------------------------------------------------------------------------------------
    ' Heats and round allocation (frmHeatErstellen), tournaments 31431-31449
    ' ---------------------------------------------------------------------------------------------

    ''' <summary>The rows of the report viewers the action opens (window title: rows), the viewers closed.</summary>
    Private Shared Function Berichte(ByVal anzahl As Integer, ByVal aktion As Action) As Dictionary(Of String, DataTable)
        Dim gefunden As New Dictionary(Of String, DataTable)
        Meldungen.Beantworten(aktion)
        Dim bis = Now.AddSeconds(20)
        Do While gefunden.Count < anzahl AndAlso Now < bis
            Application.DoEvents()
            For Each v In New ArrayList(Application.OpenForms).OfType(Of frmCRViewer)()
                v.Invoke(Sub()
                             Dim t = TryCast(v.crvReport.Controls.OfType(Of DataGridView)().FirstOrDefault()?.DataSource, DataTable)
                             If t Is Nothing Then Return
                             gefunden(v.Text) = t.Copy()
                             v.Close()
                         End Sub)
            Next
            Threading.Thread.Sleep(100)
        Loop
        Return gefunden
    End Function

    ''' <summary>
    ''' Six couples, at most three a heat, two dances, judges' device files asked for. Pattern 31440
    ''' takes every couple in dance 1 ("1") and every other one in dance 2 ("10"): dance 1 heat 1 is
    ''' 401-403, heat 2 404-406; dance 2 heat 1 401, 403, 405, heat 2 the rest. Printing shows the
    ''' allocation and the heats per couple; "RF -> Heateint." copies a couple's running order.
    ''' </summary>
    <Fact>
    Public Sub HeatsEinteilenDruckenUndReihenfolge()
        Const nr As Integer = 31431
        Turnier(nr, 2, Sechs)
        Runde(nr, 1, "V", "M", "M", 3, 3, {"LW", "T"})
        Sql("UPDATE turnier_klassen SET anz_max_heat = 3 WHERE nr = ?", nr)
        Sql("DELETE FROM heat_logik WHERE muster_nr = 31440")
        Sql("INSERT INTO heat_logik (muster_nr, zeile, muster) VALUES (31440, 1, '1'), (31440, 2, '10')")
        Aktuell(nr, 1, 6, 3)
        PrivIniSchreiben("PDADatenSchreiben", "J", "")
        PrivIniSchreiben("PalmDatenSchreiben", "J", "")
        For Each d In IO.Directory.GetFiles(DatenOrdner, nr & "*")
            IO.File.Delete(d)
        Next
        Dim f As New frmHeatErstellen
        Try
            Dim texte = Meldungen.Beantworten(Sub()
                                                  f.Show()
                                                  f.txtMuster.Text = "31440"
                                                  f.cmdEinteilen_Click(Nothing, Nothing)
                                              End Sub)
            Assert.True(texte.Count = 0, String.Join(" | ", texte))
            Assert.Equal("Heat 1: 401 402 403|Heat 2: 404 405 406|Heat 1: 401 403 405|Heat 2: 402 404 406",
                         CStr(Sql("SELECT GROUP_CONCAT(paare ORDER BY tanz, heat SEPARATOR '|') FROM turnier_heats WHERE nr = ? AND zeile = 1 AND runde = 1", nr)))
            Assert.Equal(2, CInt(Sql("SELECT heat FROM turnier_rundeneinteilung WHERE nr = ? AND tanz = 2 AND startnummer = 402", nr)))
            For wr = 1 To 2
                Assert.Contains("#nr=31431#z=1#r=1#wr=" & wr, IO.File.ReadAllText(DatenOrdner & nr & "0101" & wr.ToString("00") & "DRANOVAN_WertungDB.txt"))
                Assert.True(IO.File.Exists(DatenOrdner & nr & "0101" & wr.ToString("00") & "WertungDB.pdb"))
            Next

            ' the heats per couple come as a second report on a second thread; Mono's font lookup is not safe for two at once
            f.chkHeatsProPaarDrucken.Checked = False
            Dim b = Berichte(1, Sub() f.cmdDrucken_Click(Nothing, Nothing))
            Assert.Equal(12, b.Single().Value.Rows.Count)
            Assert.Equal(3L, b.Single().Value.Select("tanz = 2 AND heat = 1 AND startnummer IN (401, 403, 405)").LongLength)

            Sql("UPDATE turnier_teilnehmer SET reihenfolge = 9 WHERE nr = ? AND paar = 405", nr)
            Meldungen.Beantworten(Sub() f.cmdReihenfolgeHeateinteilung.PerformClick())
            Assert.Equal("9,9", CStr(Sql("SELECT GROUP_CONCAT(reihenfolge) FROM turnier_rundeneinteilung WHERE nr = ? AND startnummer = 405", nr)))
        Finally
            f.Close()
        End Try
    End Sub

    ''' <summary>Tools > "Heateinteilung löschen" deletes the heats of the current round once confirmed; other rounds keep theirs.</summary>
    <Fact>
    Public Sub HeateinteilungLoeschen()
        Const nr As Integer = 31434
        Turnier(nr, 2, Sechs)
        For r = 1 To 2
            Sql("INSERT INTO turnier_heats (nr, zeile, runde, tanz, heat, paare) VALUES (?, 1, ?, 1, 1, '401 402')", nr, r)
            Sql("INSERT INTO turnier_rundeneinteilung (nr, zeile, runde, tanz, heat, startnummer) VALUES (?, 1, ?, 1, 1, 401)", nr, r)
        Next
        Aktuell(nr, 1, 6)
        Dim haupt = Programm.Starten()
        Meldungen.Beantworten(Sub() haupt.mnuHeatLoeschen.PerformClick(), DialogResult.No)
        Assert.Equal(2L, CLng(Sql("SELECT COUNT(*) FROM turnier_heats WHERE nr = ?", nr)))
        Dim texte = Meldungen.Beantworten(Sub() haupt.mnuHeatLoeschen.PerformClick())
        Assert.Contains("Turnier 31434, Klasse 1, Runde 1", String.Join(" | ", texte))
        Assert.Equal("2/2", CStr(Sql("SELECT CONCAT((SELECT GROUP_CONCAT(runde) FROM turnier_heats WHERE nr = ?), '/', (SELECT GROUP_CONCAT(runde) FROM turnier_rundeneinteilung WHERE nr = ?))", nr, nr)))
    End Sub

    ''' <summary>
    ''' Tools > Runde setzen back to round 1 after a mark round: every couple is in round 1 again
    ''' without place, the tie-break entries and (confirmed) the marks of round 1 on are gone, and
    ''' round 1 is the current round.
    ''' </summary>
    <Fact>
    Public Sub RundeSetzenNimmtWertungZurueck()
        Const nr As Integer = 31432
        Vorrunde(nr)
        Kreuze(nr, 1, 1, Sechs, 401, 402, 403)
        Sql("UPDATE turnier_teilnehmer SET runde = 2 WHERE nr = ? AND paar IN (401, 402, 403)", nr)
        Sql("UPDATE turnier_teilnehmer SET platz = 4, platzbis = 6 WHERE nr = ? AND runde = 1", nr)
        Sql("INSERT INTO stichrunde_teilnehmer (nr, zeile, stichrunde, startnummer) VALUES (?, 1, 2, 404)", nr)
        Aktuell(nr, 2, 3)
        PrivIniSchreiben("Nr", CStr(nr), "")
        PrivIniSchreiben("Zeile", "1", "")
        PrivIniSchreiben("Runde", "2", "")
        Dim f As New frmRundeSetzen
        Try
            Dim texte = Meldungen.Beantworten(Sub()
                                                  f.Show()
                                                  f.txtRunde.Text = "1"
                                                  f.chkWertungenLoeschen.Checked = True
                                                  f.cmdStarten_Click(Nothing, Nothing)
                                              End Sub)
            Assert.Equal(1, texte.Count)
            Assert.Equal("6", f.lblAnzWertungenGeloescht.Text)
        Finally
            f.Close()
        End Try
        For Each p In Sechs
            Assert.Equal("1/0-0", Teilnehmer(nr, p))
        Next
        Assert.Equal(0L, CLng(Sql("SELECT COUNT(*) FROM wertung WHERE nr = ?", nr)))
        Assert.Equal(0L, CLng(Sql("SELECT COUNT(*) FROM stichrunde_teilnehmer WHERE nr = ?", nr)))
        Assert.Equal(1S, Global_Renamed.Aktuell.Runde)
    End Sub

    ''' <summary>
    ''' The next round through the stream: from round 1 to round 2, round 1's couples on become
    ''' PaareWeiterLR; from the last round to round 1 of the next class no previous round is read.
    ''' </summary>
    <Fact>
    Public Sub NaechsteRundeUeberDenStream()
        Const nr As Integer = 31467
        Vorrunde(nr)
        Sql("INSERT INTO turnier_klassen (nr, zeile, anz_runden, stream) VALUES (?, 2, 1, 1)", nr)
        Sql("INSERT INTO turnier_runden (nr, zeile, runde, paare_weiter) VALUES (?, 2, 1, 2)", nr)
        Sql("INSERT INTO turnier_abfolge (nr, zeile, runde, stream, reihenfolge, status) VALUES (?, 2, 1, 1, 3, '')", nr)
        Aktuell(nr, 1, 6)
        Assert.Empty(Meldungen.Beantworten(Sub() NaechsteRundeErmitteln(nr, 1S, 1S, 1S)))
        Assert.Equal(2S, Global_Renamed.Aktuell.Runde)
        Assert.Equal(3S, Global_Renamed.Aktuell.PaareWeiterLR)
        Assert.Empty(Meldungen.Beantworten(Sub() NaechsteRundeErmitteln(nr, 1S, 2S, 1S)))
        Assert.Equal(2S, Global_Renamed.Aktuell.Zeile)
        Assert.Equal(2S, Global_Renamed.Aktuell.PaareWeiterLR)
    End Sub

    ''' <summary>
    ''' "Defaultdaten lesen" takes the current round from the remote file (round 2, the final),
    ''' writes it as the current round (and to the remote file) and starts Timer3; while the final has
    ''' no places, a tick prints nothing, then it prints the result once.
    ''' </summary>
    <Fact>
    Public Sub DefaultdatenLesenStartetFinaldruck()
        Const nr As Integer = 31433
        Vorrunde(nr)
        Sql("UPDATE turnier_teilnehmer SET runde = 2 WHERE nr = ? AND paar IN (401, 402, 403)", nr)
        Aktuell(nr, 1, 6)
        Dim haupt = Programm.Starten()
        Dim lokal = DatenOrdner & "RemoteAktuellLokal.ini"
        IO.File.WriteAllLines(lokal, {"Nr=" & nr, "Zeile=1", "Runde=2"})
        PrivIniSchreiben("RemoteAktuellDateinameLokal", lokal, "")
        Dim texte = Meldungen.Beantworten(Sub() haupt.cmdDefaultdatenLesen.PerformClick())
        Assert.True(texte.Count = 0, String.Join(" | ", texte))
        Assert.Equal(nr, Global_Renamed.Aktuell.Nr)
        Assert.Equal(2S, Global_Renamed.Aktuell.Runde)
        Assert.Contains("Runde=2", IO.File.ReadAllText(DatenOrdner & "RemoteAktuell.ini"))
        Assert.True(haupt.Timer3.Enabled)
        Dim tick = GetType(frmDRANOVAN).GetMethod("Timer3_Tick", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic)
        haupt.Timer3.Enabled = False
        tick.Invoke(haupt, {Nothing, EventArgs.Empty})
        Assert.Empty(New ArrayList(Application.OpenForms).OfType(Of frmWertungDrucken)())
        ' once the final has its places, a tick prints the result (list 17) and stops the timer
        Sql("UPDATE turnier_teilnehmer SET platz = paar - 400 WHERE nr = ? AND runde = 2", nr)
        ' no print from the tournament tree before (its tournament would be the one printed)
        glbDruckenNr = 0
        haupt.Timer3.Enabled = True
        Dim b = Berichte(1, Sub() tick.Invoke(haupt, {Nothing, EventArgs.Empty}))
        Assert.Equal(3, b.Single().Value.Select("nr = " & nr & " AND runde = 2").Length)
        Assert.False(haupt.Timer3.Enabled)
        For Each f In New ArrayList(Application.OpenForms).OfType(Of frmWertungDrucken)()
            f.Close()
        Next
    End Sub

    ' ---------------------------------------------------------------------------------------------
    ' Single scores, special states, individual results, results history (tournaments 31460-31469)
    ' ---------------------------------------------------------------------------------------------

    ''' <summary>Selects the combo entry whose item data is the given number.</summary>
    Private Shared Sub Waehlen(ByVal cbo As ComboBox, ByVal nr As Integer)
        For i = 0 To cbo.Items.Count - 1
            If Microsoft.VisualBasic.Compatibility.VB6.GetItemData(cbo, i) = nr Then cbo.SelectedIndex = i : Return
        Next
        Assert.True(False, "nicht in der Liste: " & nr)
    End Sub

    ''' <summary>
    ''' frmWertung's "Einzelwertungen" on a mark round opens frmWertungTanz: crosses typed for the
    ''' first dance (judge 1 crosses 401-403, judges 2 and 3 401 and 402) are saved into Platz_01
    ''' of one wertung row per judge and couple.
    ''' </summary>
    <Fact>
    Public Sub WertungTanzSpeichertEinzelwertungen()
        Const nr As Integer = 31460
        Vorrunde(nr)
        Dim w = WertungOeffnen(nr, 1)
        Dim f As frmWertungTanz = Nothing
        Try
            Dim texte = Meldungen.Beantworten(Sub()
                                                  f = New frmWertungTanz
                                                  f.Show()
                                              End Sub)
            Assert.True(texte.Count = 0, String.Join(" | ", texte))
            For wr = 0 To 2
                For c = 1 To f.Grid1.ColumnCount - 2
                    Dim paar = CInt(Val(f.Grid1.Columns(c).HeaderText))
                    f.Grid1(c, wr).Value = If(paar <= If(wr = 0, 403, 402), "1", "")
                Next
            Next
            texte = Meldungen.Beantworten(Sub() f.cmdSpeichern.PerformClick())
            Assert.True(texte.Count = 0, String.Join(" | ", texte))
        Finally
            If f IsNot Nothing Then f.Close()
            w.Close()
        End Try
        Assert.Equal(18L, CLng(Sql("SELECT COUNT(*) FROM wertung WHERE nr = ? AND zeile = 1 AND runde = 1", nr)))
        Assert.Equal("401:3,402:3,403:1,404:0,405:0,406:0", CStr(Sql("SELECT GROUP_CONCAT(CONCAT(startnummer, ':', s) ORDER BY startnummer) FROM (SELECT startnummer, SUM(platz_01) s FROM wertung WHERE nr = ? AND zeile = 1 AND runde = 1 GROUP BY startnummer) x", nr)))
    End Sub

    ''' <summary>
    ''' "Wertungen addieren" in frmWertungTanz (opened by frmWertung's "Einzelwertungen") with judge
    ''' 1's crosses of the one dance saved (Platz_01: 401-403): the marks are the sums, and
    ''' frmWertung's grid shows them (401: 1, 404: 0).
    ''' </summary>
    <Fact>
    Public Sub WertungTanzWertungenAddieren()
        Const nr As Integer = 31465
        Vorrunde(nr)
        For Each p In Sechs
            Sql("INSERT INTO wertung (nr, zeile, runde, wrichter, startnummer, platz_01) VALUES (?, 1, 1, 1, ?, ?)", nr, p, If(p <= 403, 1, 0))
        Next
        Dim w = WertungOeffnen(nr, 1)
        Try
            Meldungen.Beantworten(Sub() ImDialog(Of frmWertungTanz)(Sub() w.cmdEinzelwertungen.PerformClick(), Sub(f) f.cmdWertungenAddieren.PerformClick()))
            Assert.Equal("1/0", CStr(w.Grid1(" 401", 0).Value) & "/" & CStr(w.Grid1(" 404", 0).Value))
        Finally
            w.Close()
        End Try
        Assert.Equal(3.0, CDbl(Sql("SELECT SUM(mark) FROM wertung WHERE nr = ? AND mark IS NOT NULL", nr)))
    End Sub

    ''' <summary>
    ''' frmTurnierklassen's "Sonderzustand" opens frmSonderzustand on the class: the grid shows the
    ''' couples of the class with their special state (101 "L"); "Aktualisieren" writes a changed
    ''' state back, and "Start" moves the withdrawn couple (L) to the last places and the others up.
    ''' </summary>
    <Fact>
    Public Sub SonderzustandSpeichernUndPlaetzeVerschieben()
        Const nr As Integer = 31461
        Turnier(nr, 3, {101, 102, 103})
        For i = 1 To 3
            Sql("UPDATE turnier_teilnehmer SET platz = ?, platzbis = ? WHERE nr = ? AND paar = ?", i, i, nr, 100 + i)
        Next
        Sql("UPDATE turnier_teilnehmer SET sonderzustand = 'L' WHERE nr = ? AND paar = 101", nr)
        Aktuell(nr, 1, 3)
        PrivIniSchreiben("Nr", CStr(nr), "")
        PrivIniSchreiben("Zeile", "1", "")
        Dim f As New frmSonderzustand
        Try
            Dim texte = Meldungen.Beantworten(Sub()
                                                  f.Show()
                                                  Dim t = DirectCast(f.DBGrid1.DataSource, DataTable)
                                                  Assert.Equal(3, t.Rows.Count)
                                                  Assert.Equal("L", CStr(t.Select("paar = 101")(0)("sonderzustand")))
                                                  t.Select("paar = 103")(0)("sonderzustand") = "A"
                                                  f.cmdRetrieve.PerformClick()
                                                  f.cmdStart.PerformClick()
                                              End Sub)
            Assert.True(texte.Count = 0, String.Join(" | ", texte))
        Finally
            f.Close()
        End Try
        Assert.Equal("101:3-3:L,102:1-1:,103:2-2:A", CStr(Sql("SELECT GROUP_CONCAT(CONCAT(paar, ':', platz, '-', platzbis, ':', IFNULL(sonderzustand, '')) ORDER BY paar) FROM turnier_teilnehmer WHERE nr = ?", nr)))
    End Sub

    ''' <summary>frmSonderzustand: a state typed into the grid (102 "A") is written by "speichern + beenden".</summary>
    <Fact>
    Public Sub SonderzustandSpeichernBeenden()
        Const nr As Integer = 31466
        Turnier(nr, 3, {101, 102})
        Aktuell(nr, 1, 2)
        PrivIniSchreiben("Nr", CStr(nr), "")
        ' a stored row the tournament doesn't have: the first row is shown
        PrivIniSchreiben("Zeile", "9", "")
        Dim f As New frmSonderzustand
        Try
            Dim texte = Meldungen.Beantworten(Sub()
                                                  f.Show()
                                                  DirectCast(f.DBGrid1.DataSource, DataTable).Select("paar = 102")(0)("sonderzustand") = "A"
                                                  f.cmdSpeichernBeenden.PerformClick()
                                              End Sub)
            Assert.True(texte.Count = 0, String.Join(" | ", texte))
        Finally
            f.Dispose()
        End Try
        Assert.Equal("101:,102:A", CStr(Sql("SELECT GROUP_CONCAT(CONCAT(paar, ':', IFNULL(sonderzustand, '')) ORDER BY paar) FROM turnier_teilnehmer WHERE nr = ?", nr)))
    End Sub

    ''' <summary>Raises a form's Private event handler (Leave, Enter) by name.</summary>
    Private Shared Sub Ereignis(ByVal f As Form, ByVal handler As String)
        f.GetType().GetMethod(handler, Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(f, {Nothing, EventArgs.Empty})
    End Sub

    ''' <summary>Persons 31480 (M) and 31481 (W) for the results forms.</summary>
    Private Shared Sub Personen()
        Sql("DELETE FROM einzelperson WHERE nr IN (31480, 31481)")
        Sql("INSERT INTO einzelperson (nr, vorname, zuname, geschlecht) VALUES (31480, 'Hans', 'Zett31480', 'M'), (31481, 'Grete', 'Zett31481', 'W')")
    End Sub

    ''' <summary>
    ''' Turnier > Einzelergebnisse (frmEinzelergebnisse), on couple 1 of tournament 31462: "Neu" couple 7,
    ''' the listed gentleman brings his partner (Leave), "Speichern" twice writes couple 7 and leaves couple 1
    ''' as it was; "Neu" couple 8 with a gentleman and a state typed new makes him a person of that state
    ''' and enters his number.
    ''' </summary>
    <Fact>
    Public Sub EinzelergebnisSpeichern()
        Const nr As Integer = 31462
        Sql("DELETE FROM turnier_teilnehmer WHERE nr = ?", nr)
        Sql("DELETE FROM einzelperson WHERE zuname = 'Neu31462'")
        Sql("DELETE FROM abkuerzung WHERE art = 'BL' AND text = 'Land31462'")
        Personen()
        Sql("UPDATE einzelperson SET tanzt_mit = 31481 WHERE nr = 31480")
        Sql("INSERT INTO turnier_teilnehmer (nr, zeile, paar, herr, dame, platz) VALUES (?, 1, 1, -1, -1, 1)", nr)
        Dim haupt = Programm.Starten()
        ' "No" to any box, so a repeated question ends at once
        Dim texte = Meldungen.Beantworten(Sub() ImDialog(Of frmEinzelergebnisse)(
            Sub() haupt.mnuEinzelergebnisse.PerformClick(),
            Sub(f)
                f.txtNr.Text = CStr(nr)
                Ereignis(f, "txtNr_Leave")
                f.cmdNeu.PerformClick()
                f.txtNr.Text = CStr(nr)
                f.txtZeile.Text = "1"
                f.txtPaar.Text = "7"
                Waehlen(f.cboHerr, 31480)
                Ereignis(f, "cboHerr_Leave")
                Assert.Equal(31481, Microsoft.VisualBasic.Compatibility.VB6.GetItemData(f.cboDame, f.cboDame.SelectedIndex))
                f.txtPlatz.Text = "2"
                f.cmdSpeichern.PerformClick()
                f.cmdSpeichern.PerformClick()
                f.cmdNeu.PerformClick()
                f.txtNr.Text = CStr(nr)
                f.txtZeile.Text = "1"
                f.txtPaar.Text = "8"
                f.cboHerr.Text = "Neu31462 Norbert"
                Ereignis(f, "cboHerr_Leave")
                f.cboBundesland.Text = "Land31462"
                Ereignis(f, "cboBundesland_Leave")
                Waehlen(f.cboDame, 31481)
                f.txtPlatz.Text = "3"
                f.cmdSpeichern.PerformClick()
                ' the new couple is stored: navigation is free again
                Assert.True(f.cmdFirst.Enabled AndAlso f.cmdPrev.Enabled AndAlso f.cmdNext.Enabled AndAlso f.cmdLast.Enabled)
            End Sub), DialogResult.No)
        Assert.True(texte.Count = 0, String.Join(" | ", texte))
        Dim neu = CInt(Sql("SELECT nr FROM einzelperson WHERE zuname = 'Neu31462' AND vorname = 'Norbert' AND geschlecht = 'M'"))
        Assert.Equal(CStr(Sql("SELECT nr FROM abkuerzung WHERE art = 'BL' AND text = 'Land31462'")), CStr(Sql("SELECT bundesland FROM einzelperson WHERE nr = ?", neu)))
        Assert.Equal("1/-1/-1/1,7/31480/31481/2,8/" & neu & "/31481/3", CStr(Sql("SELECT GROUP_CONCAT(CONCAT(paar, '/', herr, '/', dame, '/', platz) ORDER BY paar) FROM turnier_teilnehmer WHERE nr = ? AND zeile = 1", nr)))
    End Sub

    ''' <summary>frmEinzelergebnisse: "Laden" of an existing couple, a changed point count, "Speichern" rewrites that row.</summary>
    <Fact>
    Public Sub EinzelergebnisAendern()
        Const nr As Integer = 31464
        Sql("DELETE FROM turnier_teilnehmer WHERE nr = ?", nr)
        Personen()
        Sql("INSERT INTO turnier_teilnehmer (nr, zeile, paar, herr, dame, platz, punkte) VALUES (?, 1, 7, 31480, 31481, 2, 5), (?, 1, 8, 31480, 31481, 3, 4), (?, 1, 9, 31480, 31481, 1, 9)", nr, nr, nr)
        Programm.Starten()
        Dim f As New frmEinzelergebnisse
        Try
            Dim texte = Meldungen.Beantworten(Sub()
                                                  f.Show()
                                                  f.txtNr.Text = CStr(nr)
                                                  f.txtZeile.Text = "1"
                                                  f.txtPaar.Text = "7"
                                                  f.cmdRecordsLaden.PerformClick()
                                                  Assert.Equal("5", f.txtPunkte.Text)
                                                  f.txtPunkte.Text = "6"
                                                  f.cmdSpeichern.PerformClick()
                                                  ' ">>" shows the class's last couple
                                                  f.cmdLast.PerformClick()
                                                  Assert.Equal("9", f.txtPaar.Text)
                                              End Sub)
            Assert.True(texte.Count = 0, String.Join(" | ", texte))
        Finally
            f.Close()
        End Try
        Assert.Equal("7/2/6,8/3/4,9/1/9", CStr(Sql("SELECT GROUP_CONCAT(CONCAT(paar, '/', platz, '/', punkte) ORDER BY paar) FROM turnier_teilnehmer WHERE nr = ?", nr)))
    End Sub

    ''' <summary>
    ''' Turnier > Ergebnisse (frmErgebnisse): "Neu", tournament 31463 with the couple, place 3 of 8
    ''' and 5 points, "Speichern" (cmdSpeichern_Click) adds the ergebnisse row; ">>" then saves that new
    ''' row again, not the row shown before "Neu".
    ''' </summary>
    <Fact>
    Public Sub ErgebnisseSpeichern()
        Const nr As Integer = 31463
        Sql("DELETE FROM ergebnisse WHERE turnier = ?", nr)
        Sql("DELETE FROM turnier_stammdaten WHERE nr = ?", nr)
        Sql("INSERT INTO turnier_stammdaten (nr, ort) VALUES (?, 'Testort')", nr)
        Sql("DELETE FROM turnier_klassen WHERE nr = ?", nr)
        Sql("INSERT INTO turnier_klassen (nr, zeile, klasse) VALUES (?, 1, 31463)", nr)
        Personen()
        Dim haupt = Programm.Starten()
        Dim texte = Meldungen.Beantworten(Sub() ImDialog(Of frmErgebnisse)(
            Sub() haupt.mnuErgebnisse.PerformClick(),
            Sub(f)
                f.cmdNeu.PerformClick()
                Waehlen(f.cboTurnier, nr)
                Ereignis(f, "cboKlasse_Enter")
                Waehlen(f.cboKlasse, 31463)
                Waehlen(f.cboHerr, 31480)
                Waehlen(f.cboDame, 31481)
                f.txtPlatz.Text = "3"
                f.txtGesPaare.Text = "8"
                f.txtPunkte.Text = "5"
                f.cmdSpeichern.PerformClick()
                f.cmdLast.PerformClick()
            End Sub))
        Assert.True(texte.Count = 0, String.Join(" | ", texte))
        Assert.Equal("31463/31480/31481/3/8/5", CStr(Sql("SELECT GROUP_CONCAT(CONCAT(klasse, '/', herr, '/', dame, '/', platz, '/', paare_ges, '/', punkte)) FROM ergebnisse WHERE turnier = ?", nr)))
    End Sub

End Class
