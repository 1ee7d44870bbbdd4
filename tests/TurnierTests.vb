Imports System.Linq

''' <summary>Issue 16 (tournament setup, jobs 17-32), issue 9 (saving a class) and the
''' frmTurnierklassen handlers of issue 12. Test data: tournament numbers 930000-930099.</summary>
Public Class TurnierTests

    ''' <summary>Opens a modal form through its caller, runs the work on it once it shows and no
    ''' message box of its Load is open any more, then closes it.</summary>
    Private Shared Sub ImDialog(Of T As Form)(ByVal oeffnen As Action, ByVal arbeit As Action(Of T))
        Dim fehler As Exception = Nothing
        Dim ruhig As Integer = 0
        Dim uhr As New Timer With {.Interval = 150}
        AddHandler uhr.Tick, Sub()
                                 Dim f = Application.OpenForms.OfType(Of T)().FirstOrDefault()
                                 Dim meldung = Application.OpenForms.Cast(Of Form)().Any(Function(m) m.GetType().GetField("msgbox_text", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic) IsNot Nothing)
                                 If f Is Nothing OrElse Not f.Visible OrElse meldung Then ruhig = 0 : Return
                                 ruhig += 1
                                 If ruhig < 2 Then Return
                                 uhr.Stop()
                                 Try
                                     arbeit(f)
                                 Catch ex As Exception
                                     fehler = ex
                                 End Try
                                 f.Close()
                             End Sub
        uhr.Start()
        Try
            oeffnen()
        Finally
            uhr.Stop()
            uhr.Dispose()
        End Try
        If fehler IsNot Nothing Then Throw New Exception("im Dialog: " & fehler.Message, fehler)
    End Sub

    ''' <summary>Removes tournament nr from every table the tests fill.</summary>
    Private Shared Sub Aufraeumen(ByVal ParamArray nummern() As Integer)
        For Each nr In nummern
            For Each t In {"turnier_stammdaten", "turnier_klassen", "turnier_runden", "turnier_abfolge", "turnier_teilnehmer", "turnier_wertungsrichter"}
                Sql("DELETE FROM " & t & " WHERE nr = ?", nr)
            Next
        Next
    End Sub

    ''' <summary>A code of the code lists (rounds grid: WA, AA, RA). The program keeps code numbers
    ''' in Short, so a missing code is made with a small number of its own.</summary>
    Private Shared Function Code(ByVal art As String, ByVal abk As String, ByVal nr As Integer) As Integer
        Sql("INSERT IGNORE INTO abkuerzung (nr, abk, text, art) VALUES (?, ?, ?, ?)", nr, abk, art & " " & abk, art)
        Return CInt(Sql("SELECT nr FROM abkuerzung WHERE art = ? AND abk = ?", art, abk))
    End Function

    Private Shared Sub TurnierMitKlasse(ByVal nr As Integer)
        Aufraeumen(nr)
        Sql("INSERT INTO turnier_stammdaten (nr, ort, anz_wrichter, anzflaechen, datum) VALUES (?, 'T16 Ort', 5, 1, '2030-05-01')", nr)
        Sql("INSERT INTO turnier_klassen (nr, zeile, anz_runden, anz_paare, flaeche, stream, bezeichnung_lang) VALUES (?, 1, 1, 0, 1, 1, 'T16 Klasse')", nr)
        Sql("INSERT INTO turnier_runden (nr, zeile, runde, art_wtg, art_auswtg, art_runde, anz_vergebene_marks) VALUES (?, 1, 1, ?, ?, ?, 0)",
            nr, Code("WA", "A", 31611), Code("AA", "S", 31612), Code("RA", "F", 31610))
    End Sub

    ' ---- classes of a tournament (job 19, issue 9) ----

    <Fact>
    Public Sub KlasseSpeichernSchreibtZeileUndRunden()
        Programm.Starten()
        Const Nr As Integer = 930001
        TurnierMitKlasse(Nr)
        ' the tree's "Aktuelles Turnier (= Default)": a new class goes to the current tournament
        Meldungen.Beantworten(Sub() AktuelleRundeSchreiben(Nr, 1, 1, 1))
        Dim texte = Meldungen.Beantworten(Sub() ImDialog(Of frmTurnierklassen)(
            Sub()
                Dim f As New frmTurnierklassen With {.openNr = Nr, .openZeile = 1}
                f.ShowDialog()
                f.Dispose()
            End Sub,
            Sub(f)
                Assert.Equal("T16 Klasse", f.txtKlassenbezeichnungLang.Text)
                Assert.Equal("F", CStr(f.Grid1(6, 0).Value))
                f.txtAnzMaxHeat.Text = "7"
                f.txtKlassenbezeichnungLang.Text = "T16 geändert"
                f.cmdSpeichern.PerformClick()
                ' a new class is numbered after the highest line and written on save
                f.cmdNeu.PerformClick()
                Assert.Equal("2", f.txtZeile.Text)
                f.txtKlassenbezeichnungLang.Text = "T16 neu"
                f.cmdSpeichern.PerformClick()
            End Sub))
        Assert.Equal(7, CInt(Sql("SELECT anz_max_heat FROM turnier_klassen WHERE nr = ? AND zeile = 1", Nr)))
        Assert.Equal("T16 geändert", CStr(Sql("SELECT bezeichnung_lang FROM turnier_klassen WHERE nr = ? AND zeile = 1", Nr)))
        Assert.Equal(CStr(Code("RA", "F", 31610)), CStr(Sql("SELECT art_runde FROM turnier_runden WHERE nr = ? AND zeile = 1 AND runde = 1", Nr)).Trim())
        Assert.True(1L = CLng(Sql("SELECT COUNT(*) FROM turnier_abfolge WHERE nr = ? AND zeile = 1 AND runde = 1", Nr)), String.Join("|", texte))
        Assert.Equal("T16 neu", CStr(Sql("SELECT bezeichnung_lang FROM turnier_klassen WHERE nr = ? AND zeile = 2", Nr)))
    End Sub

    <Fact>
    Public Sub KlasseLoeschenAusDemBaum()
        Programm.Starten()
        Const Nr As Integer = 930002
        TurnierMitKlasse(Nr)
        Sql("INSERT INTO turnier_klassen (nr, zeile, bezeichnung_lang) VALUES (?, 2, 'T16 zweite')", Nr)
        Dim baum As New frmTreeTurniere
        Dim typ = GetType(frmTreeTurniere)
        typ.GetField("hTreeNr", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).SetValue(baum, CStr(Nr))
        typ.GetField("hTreeZeile", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).SetValue(baum, "2")
        Dim texte = Meldungen.Beantworten(Sub() ImDialog(Of frmTurnierklassen)(
            Sub() typ.GetMethod("mnuKlasseLoeschen_Click", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(baum, {Nothing, EventArgs.Empty}),
            Sub(f) Assert.Equal("1", f.txtZeile.Text)))
        baum.Dispose()
        Assert.Contains(texte, Function(t) t.StartsWith("Q31003"))
        Assert.Equal(0L, CLng(Sql("SELECT COUNT(*) FROM turnier_klassen WHERE nr = ? AND zeile = 2", Nr)))
        Assert.Equal(1L, CLng(Sql("SELECT COUNT(*) FROM turnier_klassen WHERE nr = ? AND zeile = 1", Nr)))
    End Sub

    <Fact>
    Public Sub RundendatenAusPaarzahl()
        Programm.Starten()
        Const Nr As Integer = 930003
        TurnierMitKlasse(Nr)
        Sql("DELETE FROM turnier_runden WHERE nr = ?", Nr)
        Dim fragen = Meldungen.Beantworten(Sub() ImDialog(Of frmTurnierklassen)(
            Sub()
                Dim f As New frmTurnierklassen With {.openNr = Nr, .openZeile = 1}
                f.ShowDialog()
                f.Dispose()
            End Sub,
            Sub(f)
                f.txtAnzPaare.Text = "20"
                f.cmdRuDatenErstellen.PerformClick()
                Assert.Equal("3", f.txtAnzRunden.Text)
                Assert.Equal(3, f.Grid1.RowCount)
            End Sub))
        ' 20 couples: 3 rounds; the first a preliminary (99), the last the final (101) with no marks
        Assert.Contains("Anzahl der Runden von 1 auf 3 ändern?", fragen)
        Assert.Equal("99", CStr(Sql("SELECT art_runde FROM turnier_runden WHERE nr = ? AND runde = 1", Nr)))
        Assert.Equal(12, CInt(Sql("SELECT paare_weiter FROM turnier_runden WHERE nr = ? AND runde = 1", Nr)))
        Assert.Equal(6, CInt(Sql("SELECT anz_vergebene_marks FROM turnier_runden WHERE nr = ? AND runde = 2", Nr)))
        Assert.Equal("101", CStr(Sql("SELECT art_runde FROM turnier_runden WHERE nr = ? AND runde = 3", Nr)))
    End Sub

    <Fact>
    Public Sub KlassenfelderFolgenDerEingabe()
        Programm.Starten()
        Const Nr As Integer = 930004
        TurnierMitKlasse(Nr)
        Meldungen.Beantworten(Sub() ImDialog(Of frmTurnierklassen)(
            Sub()
                Dim f As New frmTurnierklassen With {.openNr = Nr, .openZeile = 1}
                f.ShowDialog()
                f.Dispose()
            End Sub,
            Sub(f)
                f.Activate()
                Assert.True(f.chkKlasseWirdDurchgefuehrt.Checked)
                f.txtFlaeche.Text = "0"
                Assert.False(f.chkKlasseWirdDurchgefuehrt.Checked)
                Assert.True(f.txtAnzRunden.Focus())
                f.txtAnzRunden.Text = "2"
                Assert.True(f.txtKlassenbezeichnungLang.Focus())
                Assert.Equal(2, f.Grid1.RowCount)
                Assert.Equal("F", CStr(f.Grid1(6, 0).Value))
            End Sub))
    End Sub

    ' ---- tournament master data (job 18) ----

    <Fact>
    Public Sub TurnierSpeichernUndLoeschenMitAllenTeilen()
        Dim haupt = Programm.Starten()
        Const Nr As Integer = 930010
        TurnierMitKlasse(Nr)
        Sql("INSERT INTO turnier_teilnehmer (nr, zeile, paar) VALUES (?, 1, 1)", Nr)
        Sql("INSERT INTO turnier_abfolge (nr, zeile, runde) VALUES (?, 1, 1)", Nr)
        Sql("UPDATE turnier_stammdaten SET sprache = ? WHERE nr = ?", Code("SP", "T16", 31613), Nr)
        Meldungen.Beantworten(Sub() AktuelleRundeSchreiben(Nr, 1, 1, 1))
        Dim texte = Meldungen.Beantworten(Sub() ImDialog(Of frmTurnierstammdaten)(
            Sub() haupt.mnuTurniere_Click(Nothing, Nothing),
            Sub(f)
                Assert.Equal(Nr, CInt(Val(f.txtNr.Text)))
                f.txtOrt.Text = "T16 Neustadt"
                f.txtAnzWRichter.Text = "7"
                f.cmdSpeichern.PerformClick()
                Assert.Equal("T16 Neustadt", CStr(Sql("SELECT ort FROM turnier_stammdaten WHERE nr = ?", Nr)))
                Assert.Equal(7, CInt(Sql("SELECT anz_wrichter FROM turnier_stammdaten WHERE nr = ?", Nr)))
                f.cmdLoeschen.PerformClick()
            End Sub))
        Assert.Contains(texte, Function(t) t.StartsWith("Q31003"))
        For Each t In {"turnier_stammdaten", "turnier_klassen", "turnier_runden", "turnier_teilnehmer", "turnier_abfolge"}
            Assert.Equal(0L, CLng(Sql("SELECT COUNT(*) FROM " & t & " WHERE nr = ?", Nr)))
        Next
    End Sub
End Class
