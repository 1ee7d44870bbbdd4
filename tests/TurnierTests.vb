Imports System.Linq

''' <summary>Tournament setup, saving a class and the
''' frmTurnierklassen handlers. Test data: tournament numbers 31200-31299.</summary>
Public Class TurnierTests

    ''' <summary>Removes tournament nr from every table the tests fill.</summary>
    Private Shared Sub Aufraeumen(ByVal ParamArray nummern() As Integer)
        ' Each number is cleared from all six tables that the tests write. This lets a test
        ' rebuild its tournament from nothing, even after an earlier run stopped halfway. Table
        ' names cannot be bound as parameters, so they are joined into the statement from this
        ' fixed list.
        For Each nr In nummern
            For Each t In {"turnier_stammdaten", "turnier_klassen", "turnier_runden", "turnier_abfolge", "turnier_teilnehmer", "turnier_wertungsrichter"}
                Sql("DELETE FROM " & t & " WHERE nr = ?", nr)
            Next
        Next
    End Sub

    ''' <summary>A code of the code lists (rounds grid: WA, AA, RA). The program keeps code numbers
    ''' in Short, so a missing code is made with a small number of its own.</summary>
    Private Shared Function Code(ByVal art As String, ByVal abk As String, ByVal nr As Integer) As Integer
        ' INSERT IGNORE leaves any row already there untouched. The SELECT then reads the number
        ' back by art and abk. The caller gets whatever number the table holds for that pair,
        ' which is not necessarily nr.
        Sql("INSERT IGNORE INTO abkuerzung (nr, abk, text, art) VALUES (?, ?, ?, ?)", nr, abk, art & " " & abk, art)
        Return CInt(Sql("SELECT nr FROM abkuerzung WHERE art = ? AND abk = ?", art, abk))
    End Function

    Private Shared Sub TurnierMitKlasse(ByVal nr As Integer)
        Aufraeumen(nr)
        Sql("INSERT INTO turnier_stammdaten (nr, ort, anz_wrichter, anzflaechen, datum) VALUES (?, 'T16 Ort', 5, 1, '2030-05-01')", nr)
        Sql("INSERT INTO turnier_klassen (nr, zeile, anz_runden, anz_paare, flaeche, stream, bezeichnung_lang) VALUES (?, 1, 1, 0, 1, 1, 'T16 Klasse')", nr)
        ' The three Code calls are arguments, so they run first and make sure the codes exist
        ' before the round row points at them.
        Sql("INSERT INTO turnier_runden (nr, zeile, runde, art_wtg, art_auswtg, art_runde, anz_vergebene_marks) VALUES (?, 1, 1, ?, ?, ?, 0)",
            nr, Code("WA", "A", 31611), Code("AA", "S", 31612), Code("RA", "F", 31610))
    End Sub

    ''' <summary>Opens the class form on class 1 of tournament nr as the tree does, works on it and
    ''' answers its message boxes with antwort; returns their texts.</summary>
    Private Shared Function KlasseBearbeiten(ByVal nr As Integer, ByVal arbeit As Action(Of frmTurnierklassen), Optional ByVal antwort As DialogResult = DialogResult.Yes) As List(Of String)
        ' The open action creates the class form and shows it modally. ImDialog runs arbeit on the
        ' form, and the form is disposed once ShowDialog returns. Every message box raised along
        ' the way is answered with antwort, which is Yes unless the caller passes another result.
        Return Meldungen.Beantworten(Sub() ImDialog(Of frmTurnierklassen)(
            Sub()
                ' openNr and openZeile are set before ShowDialog, so the form loads class 1 of nr
                ' when it opens.
                Dim f As New frmTurnierklassen With {.openNr = nr, .openZeile = 1}
                f.ShowDialog()
                f.Dispose()
            End Sub, arbeit), antwort)
    End Function

    ''' <summary>The class's age group, class, discipline and kind, as a real tournament has them (the status pass looks them up).</summary>
    Private Shared Sub KlassenCodes(ByVal nr As Integer)
        ' The WHERE has only nr, so every class of the tournament gets the same four codes. The
        ' column `alter` is quoted because ALTER is an SQL keyword.
        Sql("UPDATE turnier_klassen SET `alter` = ?, klasse = ?, disziplin = ?, turnierart = ? WHERE nr = ?",
            Code("AK", "T16", 31252), Code("K", "T16", 31253), Code("D", "T16", 31250), Code("A", "T16", 31254), nr)
    End Sub

    ' ---- classes of a tournament ----

    <Fact>
    Public Sub KlasseSpeichernSchreibtZeileUndRunden()
        Programm.Starten()
        Const Nr As Integer = 31223
        TurnierMitKlasse(Nr)
        ' the tree's "Aktuelles Turnier (= Default)": a new class goes to the current tournament
        Meldungen.Beantworten(Sub() AktuelleRundeSchreiben(Nr, 1, 1, 1))
        ' The default instance of the master-data form keeps its text between tests, so its number
        ' field is emptied here.
        Global.DRANOVAN.My.MyProject.Forms.frmTurnierstammdaten.txtNr.Text = ""
        Dim texte = KlasseBearbeiten(Nr,
            Sub(f)
                Assert.Equal("T16 Klasse", f.txtKlassenbezeichnungLang.Text)
                ' Column 6 of the first grid row shows the round kind, F, from the RA code that
                ' TurnierMitKlasse wrote.
                Assert.Equal("F", CStr(f.Grid1(6, 0).Value))
                ' The heat count is typed here and checked in the database only after the form has
                ' closed.
                f.txtAnzMaxHeat.Text = "7"
                f.txtKlassenbezeichnungLang.Text = "T16 geändert"
                f.cmdSpeichern.PerformClick()
                ' a new class is numbered after the highest line and written on save
                f.cmdNeu.PerformClick()
                Assert.Equal("2", f.txtZeile.Text)
                f.txtKlassenbezeichnungLang.Text = "T16 neu"
                f.cmdSpeichern.PerformClick()
            End Sub)
        ' These checks run after KlasseBearbeiten has returned, so they see what the save and the
        ' closing of the form left behind.
        Assert.Equal(7, CInt(Sql("SELECT anz_max_heat FROM turnier_klassen WHERE nr = ? AND zeile = 1", Nr)))
        Assert.Equal("T16 geändert", CStr(Sql("SELECT bezeichnung_lang FROM turnier_klassen WHERE nr = ? AND zeile = 1", Nr)))
        ' The round kind must survive the save unchanged. The stored value is trimmed so padding
        ' in the text cannot fail the comparison.
        Assert.Equal(CStr(Code("RA", "F", 31610)), CStr(Sql("SELECT art_runde FROM turnier_runden WHERE nr = ? AND zeile = 1 AND runde = 1", Nr)).Trim())
        ' Exactly one running-order row must exist for class 1, round 1. The collected message
        ' texts are the failure message, to show what the form reported.
        Assert.True(1L = CLng(Sql("SELECT COUNT(*) FROM turnier_abfolge WHERE nr = ? AND zeile = 1 AND runde = 1", Nr)), String.Join("|", texte))
        Assert.Equal("T16 neu", CStr(Sql("SELECT bezeichnung_lang FROM turnier_klassen WHERE nr = ? AND zeile = 2", Nr)))
    End Sub

    <Fact>
    Public Sub KlasseLoeschenAusDemBaum()
        Programm.Starten()
        Const Nr As Integer = 31224
        TurnierMitKlasse(Nr)
        Sql("INSERT INTO turnier_klassen (nr, zeile, bezeichnung_lang) VALUES (?, 2, 'T16 zweite')", Nr)
        ' The tree form is never shown; only its chosen tournament and class are set.
        Dim baum = BaumAuf(Nr, "2")
        Dim texte = Meldungen.Beantworten(Sub() ImDialog(Of frmTurnierklassen)(
            Sub() Klick(baum, "mnuKlasseLoeschen_Click"),
            Sub(f) Assert.Equal("1", f.txtZeile.Text)))
        baum.Dispose()
        ' The question starting Q31003 must have been shown during the delete.
        Assert.Contains(texte, Function(t) t.StartsWith("Q31003"))
        Assert.Equal(0L, CLng(Sql("SELECT COUNT(*) FROM turnier_klassen WHERE nr = ? AND zeile = 2", Nr)))
        Assert.Equal(1L, CLng(Sql("SELECT COUNT(*) FROM turnier_klassen WHERE nr = ? AND zeile = 1", Nr)))

        ' the tournament's only class: the form starts a new class in its place
        baum = BaumAuf(Nr, "1")
        ' Here the master-data form names this tournament, unlike in the save test.
        Global.DRANOVAN.My.MyProject.Forms.frmTurnierstammdaten.txtNr.Text = CStr(Nr)
        Meldungen.Beantworten(Sub() ImDialog(Of frmTurnierklassen)(
            Sub() Klick(baum, "mnuKlasseLoeschen_Click"),
            Sub(f)
                Assert.Equal("", f.txtKlassenbezeichnungLang.Text)
                Assert.Equal("1", f.txtZeile.Text)
            End Sub))
        baum.Dispose()
        ' Emptied again so the shared default form does not carry this number into other tests.
        Global.DRANOVAN.My.MyProject.Forms.frmTurnierstammdaten.txtNr.Text = ""
        ' No row with the old class name remains.
        Assert.Equal(0L, CLng(Sql("SELECT COUNT(*) FROM turnier_klassen WHERE nr = ? AND bezeichnung_lang = 'T16 Klasse'", Nr)))
    End Sub

    ''' <summary>
    ''' Toggling "class takes place" from the tree must change the floor and leave the other class
    ''' columns alone.
    ''' </summary>
    <Fact>
    Public Sub KlasseFindetStattUmschaltenBehaeltDenStream()
        Programm.Starten()
        Const Nr As Integer = 31228
        TurnierMitKlasse(Nr)
        ' Stream 2 and chairman 3 differ from the setup values, so any overwrite by the toggle
        ' would show.
        Sql("UPDATE turnier_klassen SET stream = 2, chairman = 3 WHERE nr = ?", Nr)
        Dim baum = BaumAuf(Nr, "1")
        Meldungen.Beantworten(Sub() Klick(baum, "mnuKlasseFindetStatt_Click"))
        baum.Dispose()
        ' The class was on floor 1 and is now on floor 0. The class form also treats floor 0 as
        ' not held.
        Assert.Equal(0, CInt(Sql("SELECT flaeche FROM turnier_klassen WHERE nr = ? AND zeile = 1", Nr)))
        Assert.Equal(2, CInt(Sql("SELECT stream FROM turnier_klassen WHERE nr = ? AND zeile = 1", Nr)))
        Assert.Equal(3, CInt(Sql("SELECT chairman FROM turnier_klassen WHERE nr = ? AND zeile = 1", Nr)))
    End Sub

    ''' <summary>
    ''' Builds round data from a couple count. With 20 couples the question to raise the round count
    ''' from 1 to 3 is answered Yes.
    ''' </summary>
    <Fact>
    Public Sub RundendatenAusPaarzahl()
        Programm.Starten()
        Const Nr As Integer = 31225
        TurnierMitKlasse(Nr)
        ' The setup round is removed so all round rows come from the button.
        Sql("DELETE FROM turnier_runden WHERE nr = ?", Nr)
        Dim fragen = KlasseBearbeiten(Nr,
            Sub(f)
                f.txtAnzPaare.Text = "20"
                f.cmdRuDatenErstellen.PerformClick()
                Assert.Equal("3", f.txtAnzRunden.Text)
                Assert.Equal(3, f.Grid1.RowCount)
                ' 20 couples: 3 rounds; the first a preliminary (99), the last the final (101) with no marks.
                ' Read before the form closes: closing saves the grid's round codes over these.
                Assert.Equal("99", CStr(Sql("SELECT art_runde FROM turnier_runden WHERE nr = ? AND runde = 1", Nr)))
                ' In the first round, 12 of the 20 couples go on.
                Assert.Equal(12, CInt(Sql("SELECT paare_weiter FROM turnier_runden WHERE nr = ? AND runde = 1", Nr)))
                ' In the middle round, 6 marks are given.
                Assert.Equal(6, CInt(Sql("SELECT anz_vergebene_marks FROM turnier_runden WHERE nr = ? AND runde = 2", Nr)))
                Assert.Equal("101", CStr(Sql("SELECT art_runde FROM turnier_runden WHERE nr = ? AND runde = 3", Nr)))
            End Sub)
        ' This question came from the button, and its Yes answer is what made the count 3.
        Assert.Contains("Anzahl der Runden von 1 auf 3 ändern?", fragen)
    End Sub

    ''' <summary>No to that question keeps the round count, and the rounds written are as many.</summary>
    <Fact>
    Public Sub RundendatenMitBehaltenerRundenzahl()
        Programm.Starten()
        Const Nr As Integer = 31231
        TurnierMitKlasse(Nr)
        Sql("DELETE FROM turnier_runden WHERE nr = ?", Nr)
        ' The same 20 couples, but the question is answered No, so the count stays at 1 and only
        ' one round row is written.
        KlasseBearbeiten(Nr,
            Sub(f)
                f.txtAnzPaare.Text = "20"
                f.cmdRuDatenErstellen.PerformClick()
                Assert.Equal("1", f.txtAnzRunden.Text)
                Assert.Equal(1L, CLng(Sql("SELECT COUNT(*) FROM turnier_runden WHERE nr = ?", Nr)))
            End Sub, DialogResult.No)
    End Sub

    ''' <summary>
    ''' The check box and the rounds grid follow the user's typing without a save.
    ''' </summary>
    <Fact>
    Public Sub KlassenfelderFolgenDerEingabe()
        Programm.Starten()
        Const Nr As Integer = 31226
        TurnierMitKlasse(Nr)
        KlasseBearbeiten(Nr,
            Sub(f)
                ' The form is activated first; Focus only returns True when the control really
                ' takes the focus.
                f.Activate()
                Assert.True(f.chkKlasseWirdDurchgefuehrt.Checked)
                ' Floor 0 clears the "class takes place" check box straight away.
                f.txtFlaeche.Text = "0"
                Assert.False(f.chkKlasseWirdDurchgefuehrt.Checked)
                ' The round count is typed while that box has the focus, and then the focus moves
                ' on, as a user would do. Afterwards the grid has 2 rows.
                Assert.True(f.txtAnzRunden.Focus())
                f.txtAnzRunden.Text = "2"
                Assert.True(f.txtKlassenbezeichnungLang.Focus())
                Assert.Equal(2, f.Grid1.RowCount)
                ' The first row keeps its round kind F after the grid has grown.
                Assert.Equal("F", CStr(f.Grid1(6, 0).Value))
            End Sub)
    End Sub

    ' ---- tournament master data ----

    <Fact>
    Public Sub TurnierSpeichernUndLoeschenMitAllenTeilen()
        ' A tournament with participants, a running order and a language is edited, saved and then
        ' deleted from the master-data form.
        Dim haupt = Programm.Starten()
        Const Nr As Integer = 31227
        TurnierMitKlasse(Nr)
        ' Rows in participants and running order are added so the delete can be checked there too.
        Sql("INSERT INTO turnier_teilnehmer (nr, zeile, paar) VALUES (?, 1, 1)", Nr)
        Sql("INSERT INTO turnier_abfolge (nr, zeile, runde) VALUES (?, 1, 1)", Nr)
        Sql("UPDATE turnier_stammdaten SET sprache = ? WHERE nr = ?", Code("SP", "T16", 31613), Nr)
        Meldungen.Beantworten(Sub() AktuelleRundeSchreiben(Nr, 1, 1, 1))
        Dim texte = Meldungen.Beantworten(Sub() ImDialog(Of frmTurnierstammdaten)(
            Sub() haupt.mnuTurniere_Click(Nothing, Nothing),
            Sub(f)
                ' Val reads the leading number of the field's text.
                Assert.Equal(Nr, CInt(Val(f.txtNr.Text)))
                ' the date is shown and saved back in the German form the program uses
                Assert.Equal("01.05.2030", f.txtDatum.Text)
                f.txtOrt.Text = "T16 Neustadt"
                f.txtAnzWRichter.Text = "7"
                f.cmdSpeichern.PerformClick()
                Assert.Equal("T16 Neustadt", CStr(Sql("SELECT ort FROM turnier_stammdaten WHERE nr = ?", Nr)))
                ' A VB date literal is month/day/year, so this is 1 May 2030, the same date that
                ' is shown as 01.05.2030.
                Assert.Equal(#5/1/2030#, CDate(Sql("SELECT datum FROM turnier_stammdaten WHERE nr = ?", Nr)))
                Assert.Equal(7, CInt(Sql("SELECT anz_wrichter FROM turnier_stammdaten WHERE nr = ?", Nr)))
                f.cmdLoeschen.PerformClick()
            End Sub))
        ' Deleting asks the Q31003 question, and the default answer carries it out.
        Assert.Contains(texte, Function(t) t.StartsWith("Q31003"))
        ' Each of these five tables must be empty for the number. The judges table is not checked.
        For Each t In {"turnier_stammdaten", "turnier_klassen", "turnier_runden", "turnier_teilnehmer", "turnier_abfolge"}
            Assert.Equal(0L, CLng(Sql("SELECT COUNT(*) FROM " & t & " WHERE nr = ?", Nr)))
        Next
    End Sub
    ' ---- tournament setup; test data: tournaments, persons and codes 31200-31299 ----

    Private Shared ReadOnly Privat As Reflection.BindingFlags = Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Public

    ''' <summary>Calls a handler of a form by name (most handlers are Private).</summary>
    Private Shared Sub Klick(ByVal f As Object, ByVal handler As String)
        ' The handler is called with a Nothing sender and EventArgs.Empty. A name that does not
        ' exist makes GetMethod return Nothing, and the Invoke then throws. An overloaded name
        ' makes GetMethod throw AmbiguousMatchException.
        f.GetType().GetMethod(handler, Privat).Invoke(f, {Nothing, EventArgs.Empty})
    End Sub

    ''' <summary>The tournament tree with tournament nr (and class zeile) as its chosen node.</summary>
    Private Shared Function BaumAuf(ByVal nr As Integer, Optional ByVal zeile As String = Nothing) As frmTreeTurniere
        ' The form is created but not shown; the caller disposes of it. The private fields take
        ' text, so nr is passed as a string.
        Dim baum As New frmTreeTurniere
        GetType(frmTreeTurniere).GetField("hTreeNr", Privat).SetValue(baum, CStr(nr))
        ' Without zeile, the class field keeps whatever value the form starts with.
        If zeile IsNot Nothing Then GetType(frmTreeTurniere).GetField("hTreeZeile", Privat).SetValue(baum, zeile)
        Return baum
    End Function

    Private Shared Sub Person(ByVal nr As Integer, ByVal zuname As String, Optional ByVal status As String = "W")
        ' The person is deleted first, so a rerun does not collide with its own row. The first
        ' name is always T16, and status defaults to W.
        Sql("DELETE FROM einzelperson WHERE nr = ?", nr)
        Sql("INSERT INTO einzelperson (nr, zuname, vorname, status) VALUES (?, ?, 'T16', ?)", nr, zuname, status)
    End Sub

    Private Shared Sub Paar(ByVal nr As Integer, ByVal zeile As Integer, ByVal paar As Integer, ByVal herr As Integer, ByVal dame As Integer)
        ' The couple is entered in round 1 of class zeile. Passing herr and dame as 0 gives a
        ' couple with no persons.
        Sql("INSERT INTO turnier_teilnehmer (nr, zeile, paar, herr, dame, runde) VALUES (?, ?, ?, ?, ?, 1)", nr, zeile, paar, herr, dame)
    End Sub

    ''' <summary>
    ''' A judge is entered through the tree. The question the form asks is answered No.
    ''' </summary>
    <Fact>
    Public Sub WertungsrichterAusDemBaumErfassen()
        Programm.Starten()
        Const Nr As Integer = 31200
        TurnierMitKlasse(Nr)
        Person(31200, "T16 Richterin")
        Dim baum = BaumAuf(Nr)
        Dim texte = Meldungen.Beantworten(Sub() ImDialog(Of frmTurnierWertungsrichter)(
            Sub() Klick(baum, "mnuWertungsrichter_Click"),
            Sub(f)
                ' no judge yet: the form opens on a new record of this tournament
                Assert.Equal(CStr(Nr), f.txtNr.Text)
                ' Judge letter 2. The check below finds the judge under buchstabe = 2.
                f.txtWRNr.Text = "2"
                ' The person is chosen by the text shown in the list, not by a fixed index.
                f.cboName.SelectedIndex = f.cboName.FindString("T16 Richterin")
                f.cmdSpeichern.PerformClick()
            End Sub), DialogResult.No)
        baum.Dispose()
        ' The name column holds the person's number as text, so the judge is found as "31200" on
        ' floor 1, letter 2.
        Assert.True(CStr(Sql("SELECT name FROM turnier_wertungsrichter WHERE nr = ? AND flaeche = 1 AND buchstabe = 2", Nr)) = "31200", String.Join("|", texte))
    End Sub

    <Fact>
    Public Sub WertungsrichterZeigtDieGeraete()
        Programm.Starten()
        Const Nr As Integer = 31229
        TurnierMitKlasse(Nr)
        ' The device row uses the same number as the tournament, so the judges form lists it for
        ' this tournament.
        Sql("DELETE FROM pda_hw_kennung WHERE nr = 31229")
        Sql("INSERT INTO pda_hw_kennung (nr, hw_kennung) VALUES (31229, 'T16-PDA-229')")
        Dim baum = BaumAuf(Nr)
        Dim texte = Meldungen.Beantworten(Sub() ImDialog(Of frmTurnierWertungsrichter)(
            Sub() Klick(baum, "mnuWertungsrichter_Click"),
            Sub(f) Assert.True(f.cboPDAHWKennungSpezifisch.FindStringExact("T16-PDA-229") >= 0)), DialogResult.No)
        baum.Dispose()
        ' No message box at all may appear while the form opens and closes.
        Assert.True(texte.Count = 0, String.Join("|", texte))
    End Sub

    <Fact>
    Public Sub WertungsrichterOhneGueltigenNamen()
        Programm.Starten()
        Const Nr As Integer = 31222
        TurnierMitKlasse(Nr)
        Dim baum = BaumAuf(Nr)
        ' a name typed that is not in the list: the conversion error is reported, not thrown
        Dim texte = Meldungen.Beantworten(Sub() ImDialog(Of frmTurnierWertungsrichter)(
            Sub() Klick(baum, "mnuWertungsrichter_Click"),
            Sub(f)
                f.txtWRNr.Text = "1"
                ' Index -1 leaves no person chosen, so saving has to convert a name that is not in
                ' the list.
                f.cboName.SelectedIndex = -1
                f.cmdSpeichern.PerformClick()
            End Sub), DialogResult.No)
        baum.Dispose()
        ' The F31067 text must name the INTEGER conversion of the ComboBox, and the Q31051
        ' question must follow it.
        Assert.Contains(texte, Function(t) t.StartsWith("F31067") AndAlso t.Contains("[INTEGER]: System.Windows.Forms.ComboBox"))
        Assert.Contains(texte, Function(t) t.StartsWith("Q31051"))
    End Sub

    <Fact>
    Public Sub TurnierdatenKopieren()
        Dim haupt = Programm.Starten()
        TurnierMitKlasse(31201)
        ' The target number is cleared first, so every row found under it afterwards was written
        ' by the copy.
        Aufraeumen(31202)
        Dim texte = Meldungen.Beantworten(Sub() ImDialog(Of frmToolDatenKopieren)(
            Sub() haupt.mnuToolDatenKopieren_Click(Nothing, Nothing),
            Sub(f)
                f.txtNrAlt.Text = "31201"
                f.txtNrNeu.Text = "31202"
                f.chkTurnierStammdaten.Checked = True
                f.chkKlassenStammdaten.Checked = True
                f.chkRundenStammdaten.Checked = True
                ' The copy handler is private, so it is called by name.
                Klick(f, "cmdKopieren_Click")
                ' One class was copied.
                Assert.Equal("1", f.lblAnzKlassenSD.Text)
            End Sub))
        Assert.True("T16 Ort" = CStr(Sql("SELECT ort FROM turnier_stammdaten WHERE nr = 31202")), String.Join("|", texte))
        Assert.Equal("T16 Klasse", CStr(Sql("SELECT bezeichnung_lang FROM turnier_klassen WHERE nr = 31202 AND zeile = 1")))
        Assert.Equal(1L, CLng(Sql("SELECT COUNT(*) FROM turnier_runden WHERE nr = 31202")))
    End Sub

    ''' <summary>
    ''' Three judges are sorted by surname, and their letters are renumbered in that order.
    ''' </summary>
    <Fact>
    Public Sub WertungsrichterNachNamenSortieren()
        Dim haupt = Programm.Starten()
        Const Nr As Integer = 31203
        TurnierMitKlasse(Nr)
        Person(31203, "T16 Cäsar") : Person(31204, "T16 Anton") : Person(31205, "T16 Berta")
        For Each wr In {31203, 31204, 31205}
            ' Letters come from the person numbers. 31203 Cäsar gets 1, 31204 Anton gets 2, and
            ' 31205 Berta gets 3. Sorting by surname must turn this into Anton 1, Berta 2, Cäsar
            ' 3.
            Sql("INSERT INTO turnier_wertungsrichter (nr, zeile, flaeche, buchstabe, name) VALUES (?, 0, 1, ?, ?)", Nr, wr - 31202, CStr(wr))
        Next
        ' This tournament is made the current one, which the menu forms work on.
        Meldungen.Beantworten(Sub() AktuelleRundeSchreiben(Nr, 1, 1, 1))
        Meldungen.Beantworten(Sub() ImDialog(Of frmWRSortieren)(
            Sub() haupt.mnuWRSortieren_Click(Nothing, Nothing),
            Sub(f) f.cmdSortieren.PerformClick()))
        Assert.Equal(1, CInt(Sql("SELECT buchstabe FROM turnier_wertungsrichter WHERE nr = ? AND name = '31204'", Nr)))
        Assert.Equal(2, CInt(Sql("SELECT buchstabe FROM turnier_wertungsrichter WHERE nr = ? AND name = '31205'", Nr)))
        Assert.Equal(3, CInt(Sql("SELECT buchstabe FROM turnier_wertungsrichter WHERE nr = ? AND name = '31203'", Nr)))
    End Sub

    <Fact>
    Public Sub ChairmanPinSpeichern()
        Dim haupt = Programm.Starten()
        Const Nr As Integer = 31204
        TurnierMitKlasse(Nr)
        Person(31206, "T16 Vorsitz")
        ' A judge of art CM is the chairman that the form lists first.
        Sql("INSERT INTO turnier_wertungsrichter (nr, zeile, flaeche, buchstabe, name, art) VALUES (?, 0, 1, 1, '31206', 'CM')", Nr)
        Meldungen.Beantworten(Sub() AktuelleRundeSchreiben(Nr, 1, 1, 1))
        Dim texte = Meldungen.Beantworten(Sub() ImDialog(Of frmChairman)(
            Sub() haupt.mnuStartnummerAendern_Click(Nothing, Nothing),
            Sub(f)
                f.cboChairman.SelectedIndex = 0
                ' differing entries store nothing
                f.txtChairmanPIN1.Text = "1234" : f.txtChairmanPIN2.Text = "1243"
                f.cmdSpeichernPIN.PerformClick()
                ' After two differing entries the pin column is still NULL.
                Assert.True(IsDBNull(Sql("SELECT pin FROM turnier_wertungsrichter WHERE nr = ?", Nr)))
                f.txtChairmanPIN2.Text = "1234"
                f.cmdSpeichernPIN.PerformClick()
            End Sub))
        Assert.Contains("PIN unterschiedlich / PIN differs", texte)
        ' The matching pair is stored. The expected number is what the form writes for the digits
        ' typed.
        Assert.Equal(449, CInt(Sql("SELECT pin FROM turnier_wertungsrichter WHERE nr = ?", Nr)))
    End Sub

    <Fact>
    Public Sub DefaultRundeSetzen()
        Dim haupt = Programm.Starten()
        Const Nr As Integer = 31205
        TurnierMitKlasse(Nr)
        ' Class 2 has stream 1 of its own, while its running-order row says stream 3.
        Sql("INSERT INTO turnier_klassen (nr, zeile, bezeichnung_lang, stream) VALUES (?, 2, 'T16 zweite', 1)", Nr)
        Sql("INSERT INTO turnier_abfolge (nr, zeile, runde, stream) VALUES (?, 2, 1, 3)", Nr)
        ' The stored defaults point at class 2, round 1, so the form preselects that class.
        PrivIniSchreiben("Nr", CStr(Nr), "") : PrivIniSchreiben("Zeile", "2", "") : PrivIniSchreiben("Runde", "1", "")
        Meldungen.Beantworten(Sub() ImDialog(Of frmDefault)(
            Sub() haupt.mnuDefault_Click(Nothing, Nothing),
            Sub(f)
                Assert.Equal(2, f.cboZeile.Items.Count)
                ' The selected entry's item data is the class line, 2.
                Assert.Equal(2, CInt(Microsoft.VisualBasic.Compatibility.VB6.GetItemData(f.cboZeile, f.cboZeile.SelectedIndex)))
                Klick(f, "cmdSpeichern_Click")
            End Sub))
        ' the stream comes from the round's running order
        Assert.Equal(Nr, CInt(Aktuell.Nr))
        Assert.Equal(2, CInt(Aktuell.Zeile))
        ' The running order's 3 wins over the class's 1.
        Assert.Equal(3, CInt(Aktuell.Stream))
    End Sub

    <Fact>
    Public Sub StartgeldErrechnen()
        Dim haupt = Programm.Starten()
        Const Nr As Integer = 31206
        TurnierMitKlasse(Nr)
        ' The second class the same couple is entered in.
        Sql("INSERT INTO turnier_klassen (nr, zeile, bezeichnung_lang) VALUES (?, 2, 'T16 zweite')", Nr)
        ' a fee with cents, stored whatever the decimal sign of the system
        Sql("UPDATE turnier_klassen SET nenngeldbetrag = 20, nenngeld2betrag = 12.5 WHERE nr = ?", Nr)
        Person(31210, "T16 Herr", "M") : Person(31211, "T16 Dame")
        ' Couples 5 and 6 share the same man and lady, so they are one couple in two classes.
        Paar(Nr, 1, 5, 31210, 31211) : Paar(Nr, 2, 6, 31210, 31211)
        ' An empty value turns off the multi-day check-in setting for the fee run.
        PrivIniSchreiben("CheckInMehrtaegig", "", "")
        Meldungen.Beantworten(Sub() AktuelleRundeSchreiben(Nr, 1, 1, 1))
        Dim texte = Meldungen.Beantworten(Sub() Klick(haupt, "mnuStartgeldErrechnen_Click"))
        Assert.Contains("Nenngeld wurde für Turnier " & Nr & " ermittelt!", texte)
        ' a couple pays the full fee once and the second fee for every further class
        Assert.Equal(20.0, CDbl(Sql("SELECT nenngeld_betrag FROM turnier_teilnehmer WHERE nr = ? AND zeile = 1", Nr)))
        Assert.Equal(12.5, CDbl(Sql("SELECT nenngeld_betrag FROM turnier_teilnehmer WHERE nr = ? AND zeile = 2", Nr)))
    End Sub

    <Fact>
    Public Sub StartnummernlisteBefuellen()
        Dim haupt = Programm.Starten()
        Const Nr As Integer = 31207
        TurnierMitKlasse(Nr)
        ' The couple holds start number 31250, the first of the four base numbers.
        Paar(Nr, 1, 31250, 0, 0)
        Sql("DELETE FROM startnummernbasis WHERE startnummer BETWEEN 31250 AND 31254")
        ' The base list holds four numbers. One is used, one is a reserve, one is blank and one
        ' stays empty.
        Sql("INSERT INTO startnummernbasis (startnummer) VALUES (31250), (31251), (31252), (31253)")
        Meldungen.Beantworten(Sub() AktuelleRundeSchreiben(Nr, 1, 1, 1))
        Try
            Meldungen.Beantworten(Sub() ImDialog(Of frmStartnummernlisteBefuellen)(
                Sub() Klick(haupt, "mnuStartnummernlisteBefuellen_Click"),
                Sub(f)
                    ' One reserve number and one blank number after the used ones.
                    f.txtAnzReserve.Text = "1"
                    f.txtLeereNummern.Text = "1"
                    Klick(f, "cmdStarten_Click")
                End Sub))
            ' Each NULL column becomes '-', so "|" means two empty strings, not NULLs.
            Dim bewerb = Function(s As Integer) CStr(Sql("SELECT CONCAT(IFNULL(bewerb, '-'), '|', IFNULL(bewerb_kurz, '-')) FROM startnummernbasis WHERE startnummer = ?", s))
            Assert.StartsWith("T16 Klasse|", bewerb(31250))
            ' one reserve number keeps the class, then one blank line, then nothing
            Assert.StartsWith("T16 Klasse|", bewerb(31251))
            ' 31252 is the blank line: no class, and a placeholder in the short field.
            Assert.Equal("|Bewerb: __________", bewerb(31252))
            Assert.Equal("|", bewerb(31253))
        Finally
            ' startnummernbasis is not covered by Aufraeumen, so these rows are removed even when
            ' an assert fails.
            Sql("DELETE FROM startnummernbasis WHERE startnummer BETWEEN 31250 AND 31254")
        End Try
    End Sub

    <Fact>
    Public Sub ZeitplanErrechnen()
        Dim haupt = Programm.Starten()
        Const Nr As Integer = 31208
        TurnierMitKlasse(Nr)
        ' Only round 1 has a fixed time, 14:00. All the others follow from durations.
        Sql("INSERT INTO turnier_abfolge (nr, zeile, runde, stream, reihenfolge, uhrzeit, uhrzeit_art, dauer) VALUES (?, 1, 1, 1, 1, '14:00:00', 'FIX', '00:30:00')", Nr)
        ' Round 2 starts when round 1 ends: 14:00 + 0:30 = 14:30.
        Sql("INSERT INTO turnier_abfolge (nr, zeile, runde, stream, reihenfolge, dauer) VALUES (?, 1, 2, 1, 2, '00:45:00')", Nr)
        ' Round 3 starts at 14:30 + 0:45 = 15:15.
        Sql("INSERT INTO turnier_abfolge (nr, zeile, runde, stream, reihenfolge, dauer) VALUES (?, 1, 3, 1, 3, '00:10:00')", Nr)
        ' class 1's round 4 follows round 1 of class 2, which is stored after it
        Sql("INSERT INTO turnier_abfolge (nr, zeile, runde, stream, reihenfolge, dauer) VALUES (?, 1, 4, 1, 5, '00:20:00')", Nr)
        ' Position 4 comes before class 1's round 4, which is at position 5. So this round starts
        ' at 15:15 + 0:10 = 15:25, and round 4 at 15:25 + 0:05 = 15:30.
        Sql("INSERT INTO turnier_abfolge (nr, zeile, runde, stream, reihenfolge, dauer) VALUES (?, 2, 1, 1, 4, '00:05:00')", Nr)
        Meldungen.Beantworten(Sub() AktuelleRundeSchreiben(Nr, 1, 1, 1))
        Dim texte = Meldungen.Beantworten(Sub() haupt.mnuToolZeitplanErrechnen_Click(Nothing, Nothing))
        ' The times are read as CHAR so they compare as plain text.
        Assert.True("14:30:00" = CStr(Sql("SELECT CAST(uhrzeit AS CHAR) FROM turnier_abfolge WHERE nr = ? AND runde = 2", Nr)), String.Join("|", texte))
        Assert.Equal("15:15:00", CStr(Sql("SELECT CAST(uhrzeit AS CHAR) FROM turnier_abfolge WHERE nr = ? AND runde = 3", Nr)))
        Assert.Equal("15:25:00", CStr(Sql("SELECT CAST(uhrzeit AS CHAR) FROM turnier_abfolge WHERE nr = ? AND runde = 1 AND zeile = 2", Nr)))
        Assert.Equal("15:30:00", CStr(Sql("SELECT CAST(uhrzeit AS CHAR) FROM turnier_abfolge WHERE nr = ? AND runde = 4", Nr)))
    End Sub

    ''' <summary>
    ''' Turnier > Ablaufplan after Tools > Einstellungen was opened and cancelled on a settings home without
    ''' AutoAblaufSekunden: the window shows the stream's row, its timer tick (called here, so the test
    ''' does not race the first one) fills the status and sets the 10 s interval, and Abbrechen closes it.
    ''' </summary>
    <Fact>
    Public Sub TurnierabfolgeZeigtDenStream()
        Dim haupt = Programm.Starten()
        Const Nr As Integer = 31209
        TurnierMitKlasse(Nr)
        ' Status L in the only running-order row; the check below expects to find it in column 15.
        Sql("INSERT INTO turnier_abfolge (nr, zeile, runde, stream, reihenfolge, status) VALUES (?, 1, 1, 1, 1, 'L')", Nr)
        ' The status pass looks up these codes, so they are set as a real tournament has them.
        KlassenCodes(Nr)
        Meldungen.Beantworten(Sub() AktuelleRundeSchreiben(Nr, 1, 1, 1))
        PrivIniSchreiben("Stream", "1", "") : PrivIniSchreiben("AutoAblauf", "0", "")
        ' The value is written to the ini and then deleted from the VB settings store. This gives
        ' the settings home without AutoAblaufSekunden that the summary describes.
        PrivIniSchreiben("AutoAblaufSekunden", "10", "") : DeleteSetting("DRANOVAN", "WinDRANOVAN", "AutoAblaufSekunden")
        Meldungen.Beantworten(Sub() ImDialog(Of frmKonfiguration)(
            Sub() Klick(haupt, "mnuKonfiguration_Click_2"),
            Sub(f) f.cmdAbbrechen.PerformClick()))
        Dim texte = Meldungen.Beantworten(Sub() ImDialog(Of frmTurnierabfolge)(
            Sub() haupt.mnuAblauf_Click(Nothing, Nothing),
            Sub(f)
                ' One header row and one row for the stream.
                Assert.Equal(2, f.grdAbfolge.Rows)
                f.grdAbfolge.Row = 1 : f.grdAbfolge.Col = 0
                Assert.Equal(CStr(Nr), f.grdAbfolge.Text)
                Assert.Equal("Start", f.cmdStopSofort.Text)
                ' Calling the tick directly means the asserts do not depend on when the timer
                ' first fires.
                Klick(f, "Timer1_Tick")
                ' 10000 ms is the 10 s interval.
                Assert.Equal(10000, f.Timer1.Interval)
                f.grdAbfolge.Row = 1 : f.grdAbfolge.Col = 15
                Assert.Equal("L", f.grdAbfolge.Text)
                Dim zu = False
                ' The flag shows that Abbrechen really closed the window.
                AddHandler f.FormClosed, Sub() zu = True
                f.cmdAbbrechen.PerformClick()
                Assert.True(zu)
            End Sub))
        ' Empty means no message box appeared in the whole run.
        Assert.True(texte.Count = 0, String.Join(" || ", texte))
    End Sub

    <Fact>
    Public Sub TurnierabfolgeSchliessenWaehrendDesStatuslaufs()
        Dim haupt = Programm.Starten()
        Const Nr As Integer = 31230
        TurnierMitKlasse(Nr)
        KlassenCodes(Nr)
        ' Eight rounds give the status pass enough rows that the close can land while it is
        ' running.
        For r = 1 To 8
            Sql("INSERT INTO turnier_abfolge (nr, zeile, runde, stream, reihenfolge) VALUES (?, 1, ?, 1, ?)", Nr, r, r)
        Next
        Meldungen.Beantworten(Sub() AktuelleRundeSchreiben(Nr, 1, 1, 1))
        PrivIniSchreiben("Stream", "1", "") : PrivIniSchreiben("AutoAblauf", "0", "") : PrivIniSchreiben("AutoAblaufSekunden", "10", "")
        ' the window is closed while a tick's status pass lets events through (DoEvents)
        Dim f = Global.DRANOVAN.My.MyProject.Forms.frmTurnierabfolge
        Dim imLauf = GetType(frmTurnierabfolge).GetField("hInGridFuellenStatus", Privat)
        Dim geschlossen As Boolean = False
        ' After 30 seconds the window is closed even if no pass was caught. geschlossen then stays
        ' False and the test fails.
        Dim bis = Now.AddSeconds(30)
        ' A Windows Forms timer ticks on the UI thread, so its handler runs inside the DoEvents of
        ' the pass.
        Dim uhr As New Timer With {.Interval = 5}
        ' tried again on each tick until the window has closed: Mono drops a Close() while a box is up in it
        AddHandler uhr.Tick, Sub()
                                 ' Nothing happens until the form is visible. After that it waits
                                 ' until a pass is running, or until the deadline has passed.
                                 If Not f.Visible OrElse Not (CBool(imLauf.GetValue(f)) OrElse Now > bis) Then Return
                                 ' This records whether the pass was really running when Close was
                                 ' called.
                                 geschlossen = CBool(imLauf.GetValue(f))
                                 f.Close()
                             End Sub
        uhr.Start()
        ' The call returns only after the window has closed, so the timer above is what ends it.
        Dim texte = Meldungen.Beantworten(Sub() haupt.mnuAblauf_Click(Nothing, Nothing))
        uhr.Dispose()
        ' The window's own timer must be stopped once it has closed.
        Assert.False(f.Timer1.Enabled)
        f.Dispose()
        Assert.True(geschlossen)
        ' no box from a closed recordset (3420), which the pass would otherwise show without end
        Assert.DoesNotContain(texte, Function(t) t.Contains("3420"))
    End Sub

    <Fact>
    Public Sub AblaufautomatisationSchaltetDieRundeWeiter()
        Programm.Starten()
        Const Nr As Integer = 31210
        TurnierMitKlasse(Nr)
        ' The discipline and the round kind are the two keys the automation step is matched on.
        Dim disziplin = Code("D", "T16", 31250)
        Dim vorrunde = Code("RA", "V16", 31251)
        Sql("UPDATE turnier_klassen SET disziplin = ? WHERE nr = ?", disziplin, Nr)
        Sql("UPDATE turnier_runden SET art_runde = ? WHERE nr = ?", vorrunde, Nr)
        ' Round 1 is waiting (W) and round 2 has no status yet. After the step they should be F
        ' and B.
        Sql("INSERT INTO turnier_abfolge (nr, zeile, runde, status) VALUES (?, 1, 1, 'W'), (?, 1, 2, NULL)", Nr, Nr)
        Sql("DELETE FROM autoablauf WHERE lfdnr = 31250")
        ' One step of art X for event W, matching this class's discipline and round kind. The
        ' round kind is stored as text.
        Sql("INSERT INTO autoablauf (lfdnr, art, param1, anmerkung, disziplin, rundenart, event) VALUES (31250, 'X', '0', 'T16 Schritt', ?, ?, 'W')", disziplin, CStr(vorrunde))
        PrivIniSchreiben("AutoAblaufNonStop", "0", "")
        ' Emptied so no stop point set by other code halts the run.
        Aktuell.StopNach = ""
        Try
            ' The automation form takes its start as nr;class;round;status from this field of the
            ' running-order form.
            Global.DRANOVAN.My.MyProject.Forms.frmTurnierabfolge.txtParam.Text = Nr & ";1;1;W"
            Dim f As New frmAblaufautomatisation
            Dim texte = Meldungen.Beantworten(Sub()
                                                  f.Show()
                                                  f.cmdStart.PerformClick()
                                              End Sub)
            ' The form disposes of itself after the run, and the message texts show why if it did
            ' not.
            Assert.True(f.IsDisposed, String.Join("|", texte))
            ' a rated round that is no final is done and opens the next round
            Assert.Equal("F", CStr(Sql("SELECT status FROM turnier_abfolge WHERE nr = ? AND runde = 1", Nr)))
            Assert.Equal("B", CStr(Sql("SELECT status FROM turnier_abfolge WHERE nr = ? AND runde = 2", Nr)))
        Finally
            ' The step row is outside Aufraeumen's tables, so it is removed here.
            Sql("DELETE FROM autoablauf WHERE lfdnr = 31250")
        End Try
    End Sub

    <Fact>
    Public Sub AblaufautomatisationOhneSchritteAendertNichts()
        Programm.Starten()
        Const Nr As Integer = 31219
        TurnierMitKlasse(Nr)
        ' There is no automation step for this round's discipline and round kind, so the run has
        ' nothing to do.
        Sql("INSERT INTO turnier_abfolge (nr, zeile, runde, status) VALUES (?, 1, 1, 'W')", Nr)
        PrivIniSchreiben("AutoAblaufNonStop", "0", "")
        Global.DRANOVAN.My.MyProject.Forms.frmTurnierabfolge.txtParam.Text = Nr & ";1;1;W"
        Dim f As New frmAblaufautomatisation
        Dim texte = Meldungen.Beantworten(Sub()
                                              f.Show()
                                              f.cmdStart.PerformClick()
                                          End Sub)
        Assert.True(f.IsDisposed)
        ' The message number 31072 may appear at the start or inside the text.
        Assert.Contains(texte, Function(t) t.StartsWith("Q31072") OrElse t.Contains("31072"))
        ' The status stays W.
        Assert.Equal("W", CStr(Sql("SELECT status FROM turnier_abfolge WHERE nr = ? AND runde = 1", Nr)))
    End Sub

    <Fact>
    Public Sub PaareInDieWartendeKlasseKopieren()
        Programm.Starten()
        Const Nr As Integer = 31211
        TurnierMitKlasse(Nr)
        ' Class 2 is the waiting class that receives the copied couple.
        Sql("INSERT INTO turnier_klassen (nr, zeile, bezeichnung_lang) VALUES (?, 2, 'T16 Ziel')", Nr)
        Paar(Nr, 1, 7, 0, 0)
        Paar(Nr, 1, 8, 0, 0)
        ' Couple 7 has 5 points now and 12 from before, after 3 earlier starts.
        Sql("UPDATE turnier_teilnehmer SET punkte = 5, punktevor = 12, anz_starts_vor = 3, platz = 1 WHERE nr = ? AND paar = 7", Nr)
        Sql("UPDATE turnier_teilnehmer SET platz = 2 WHERE nr = ? AND paar = 8", Nr)
        PrivIniSchreiben("Nr", CStr(Nr), "")
        ' The source class line, read from this global by the copy form.
        glbAutoPaareKopierenZeile = "1"
        ' The target is class 2, round 1, with status T.
        Global.DRANOVAN.My.MyProject.Forms.frmTurnierabfolge.txtParam.Text = Nr & ";2;1;T"
        Dim f As New frmAutoPaareKopieren
        Dim texte = Meldungen.Beantworten(Sub()
                                              f.Show()
                                              ' One header row and couples 7 and 8.
                                              Assert.Equal(3, f.grdPaare.Rows)
                                              f.grdPaare.Row = 1 : f.grdPaare.Col = 1
                                              Assert.Equal("7", f.grdPaare.Text)
                                              ' An x in column 4 ticks couple 7. Couple 8 stays
                                              ' unticked.
                                              f.grdPaare.Col = 4 : f.grdPaare.Text = "x"
                                              Klick(f, "cmdKopieren_Click")
                                              f.Close()
                                          End Sub, DialogResult.No)
        ' only the ticked couple is asked about
        Assert.Single(texte.Where(Function(t) t.StartsWith("Ist das Paar ")))
        Assert.Contains(texte, Function(t) t.StartsWith("Ist das Paar 7 "))
        ' the couple stays in its old class: its points and starts are carried on
        Assert.Equal(17.0, CDbl(Sql("SELECT punktevor FROM turnier_teilnehmer WHERE nr = ? AND zeile = 2 AND paar = 7", Nr)))
        Assert.Equal(4, CInt(Sql("SELECT anz_starts_vor FROM turnier_teilnehmer WHERE nr = ? AND zeile = 2 AND paar = 7", Nr)))
        Assert.Equal(0.0, CDbl(Sql("SELECT punkte FROM turnier_teilnehmer WHERE nr = ? AND zeile = 2 AND paar = 7", Nr)))
        ' The unticked couple 8 is not copied.
        Assert.Equal(0L, CLng(Sql("SELECT COUNT(*) FROM turnier_teilnehmer WHERE nr = ? AND zeile = 2 AND paar = 8", Nr)))
    End Sub

    <Fact>
    Public Sub AblaufErstellenListetDieKlassen()
        Dim haupt = Programm.Starten()
        Const Nr As Integer = 31212
        TurnierMitKlasse(Nr)
        Sql("INSERT INTO turnier_klassen (nr, zeile, bezeichnung_lang) VALUES (?, 2, 'T16 zweite')", Nr)
        Meldungen.Beantworten(Sub() AktuelleRundeSchreiben(Nr, 1, 1, 1))
        Dim erwartet As String = ""
        ' The expected label is worked out outside the form, and any message box it raises is
        ' answered.
        Meldungen.Beantworten(Sub() erwartet = TurnierklasseBezeichnung(Nr, 2, "B"))
        Meldungen.Beantworten(Sub() ImDialog(Of frmAblaufErstellen)(
            Sub() haupt.mnuAblaufErstellen_Click(Nothing, Nothing),
            Sub(f)
                ' Grid row 2 is the second class, since row 0 is the header.
                f.grdKlassen.Row = 2 : f.grdKlassen.Col = 0
                Assert.Equal(erwartet, f.grdKlassen.CtlText)
                Assert.Equal(3, f.grdKlassen.Rows)
            End Sub))
    End Sub

    <Fact>
    Public Sub DoppelstartsErmitteln()
        Dim haupt = Programm.Starten()
        Const Nr As Integer = 31213
        TurnierMitKlasse(Nr)
        Sql("INSERT INTO turnier_klassen (nr, zeile, bezeichnung_lang) VALUES (?, 2, 'T16 zweite')", Nr)
        Person(31212, "T16 Doppel", "M") : Person(31213, "T16 Partnerin") : Person(31214, "T16 Einzel", "M")
        ' Man 31212 and lady 31213 start together as couples 11 and 12. Couple 13 has another man
        ' with the same lady.
        Paar(Nr, 1, 11, 31212, 31213) : Paar(Nr, 2, 12, 31212, 31213) : Paar(Nr, 2, 13, 31214, 31213)
        Meldungen.Beantworten(Sub() AktuelleRundeSchreiben(Nr, 1, 1, 1))
        Meldungen.Beantworten(Sub() ImDialog(Of frmDoppelstartsErmitteln)(
            Sub() haupt.mnuDoppelstartsErmitteln_Click(Nothing, Nothing),
            Sub(f)
                ' One header row plus couples 11 and 12. Couple 13 is not listed.
                Assert.Equal(3, f.Grid1.Rows)
                f.Grid1.Row = 1 : f.Grid1.Col = 0
                Assert.Equal("11", f.Grid1.CtlText)
                f.Grid1.Row = 2
                Assert.Equal("12", f.Grid1.CtlText)
                f.Grid1.Col = 2
                ' Column 2 names the class of the second start.
                Assert.Equal(TurnierklasseBezeichnung(Nr, 2, "B"), f.Grid1.CtlText)
            End Sub))
    End Sub

    <Fact>
    Public Sub FreieStartnummernSuchen()
        Dim haupt = Programm.Starten()
        TurnierMitKlasse(31214)
        TurnierMitKlasse(31215)
        Paar(31214, 1, 1, 0, 0) : Paar(31215, 1, 4, 0, 0)
        ' Rows under this number are cleared, so the count below can only find rows the search
        ' itself wrote.
        Sql("DELETE FROM turnier_teilnehmer WHERE nr = 17457")
        Dim texte = Meldungen.Beantworten(Sub() ImDialog(Of frmFreieStartnummern)(
            Sub() haupt.mnuFreieStartnummern_Click(Nothing, Nothing),
            Sub(f)
                ' Two tournaments are searched, with their numbers separated by a semicolon.
                f.txtNr.Text = "31214;31215"
                f.cmdStarten_Click(Nothing, Nothing)
            End Sub))
        Assert.True(texte.Count = 0, String.Join(" || ", texte))
        ' The search writes nothing: no rows under that number, and the two test couples are
        ' unchanged.
        Assert.Equal(0L, CLng(Sql("SELECT COUNT(*) FROM turnier_teilnehmer WHERE nr = 17457")))
        Assert.Equal(2L, CLng(Sql("SELECT COUNT(*) FROM turnier_teilnehmer WHERE nr IN (31214, 31215)")))
    End Sub

    <Fact>
    Public Sub PaareProKlasseZaehlen()
        Dim haupt = Programm.Starten()
        Const Nr As Integer = 31216
        TurnierMitKlasse(Nr)
        Paar(Nr, 1, 1, 0, 0) : Paar(Nr, 1, 2, 0, 0) : Paar(Nr, 1, 3, 0, 0)
        ' Couple 3 moves on to round 2, which leaves two couples in round 1.
        Sql("UPDATE turnier_teilnehmer SET runde = 2 WHERE nr = ? AND paar = 3", Nr)
        Meldungen.Beantworten(Sub() ImDialog(Of frmPaareProKlasse)(
            Sub() haupt.mnuPaareProKlasse_Click(Nothing, Nothing),
            Sub(f)
                f.txtNr.Text = CStr(Nr) : f.txtZeile.Text = "1" : f.txtRunde.Text = "1"
                Klick(f, "cmdErmitteln_Click")
                Assert.Equal("2", f.txtAnzahlPaare.Text)
                ' no couple in the round: the count shows zero
                f.txtRunde.Text = "5"
                Klick(f, "cmdErmitteln_Click")
                Assert.Equal("0", f.txtAnzahlPaare.Text)
                ' an empty field counts as round 0, without an exception
                f.txtAnzahlPaare.Text = ""
                f.txtRunde.Text = ""
                Klick(f, "cmdErmitteln_Click")
                Assert.Equal("0", f.txtAnzahlPaare.Text)
            End Sub))
    End Sub

    <Fact>
    Public Sub StartnummernTauschen()
        Dim haupt = Programm.Starten()
        Const Nr As Integer = 31217
        TurnierMitKlasse(Nr)
        Paar(Nr, 1, 5, 0, 0) : Paar(Nr, 1, 7, 0, 0)
        ' One person row holds start number 5, so the swap shows in that table too.
        Sql("DELETE FROM turnier_teilnehmer_einzelperson WHERE nr = ?", Nr)
        Sql("INSERT INTO turnier_teilnehmer_einzelperson (nr, zeile, startnummer) VALUES (?, 1, 5)", Nr)
        Meldungen.Beantworten(Sub() ImDialog(Of frmToolStartnummerAendern)(
            Sub() haupt.mnuToolStartnummerAendern.PerformClick(),
            Sub(f)
                f.txtNr.Text = CStr(Nr)
                ' Leaving the number field loads the tournament's classes into cboZeile.
                Klick(f, "txtNr_Leave")
                f.cboZeile.SelectedIndex = 0
                ' These two rows swap 5 and 7 both ways.
                f.txtStartnummerAlt(0).Text = "5" : f.txtStartnummerNeu(0).Text = "7"
                f.txtStartnummerAlt(1).Text = "7" : f.txtStartnummerNeu(1).Text = "5"
                Klick(f, "cmdDurchfuehren_Click")
                ' The first row's match count.
                Assert.Equal("2", f.lblAnzTreffer(0).Text)
                ' a later row's new number is no number: no start number changes
                f.txtStartnummerNeu(1).Text = "x"
                Klick(f, "cmdDurchfuehren_Click")
            End Sub))
        ' Both numbers were swapped, so the set of numbers is still 5 and 7.
        Assert.Equal("5|7", CStr(Sql("SELECT GROUP_CONCAT(paar ORDER BY paar SEPARATOR '|') FROM turnier_teilnehmer WHERE nr = ?", Nr)))
        ' The person row moved from 5 to 7. A second swap would have set it back to 5, so the 7
        ' also shows the run with x changed nothing.
        Assert.Equal(7, CInt(Sql("SELECT startnummer FROM turnier_teilnehmer_einzelperson WHERE nr = ?", Nr)))
    End Sub

    <Fact>
    Public Sub KlassenstartZeigtDieAktuelleKlasse()
        Dim haupt = Programm.Starten()
        Const Nr As Integer = 31218
        TurnierMitKlasse(Nr)
        Sql("INSERT INTO turnier_klassen (nr, zeile, bezeichnung_lang) VALUES (?, 2, 'T16 zweite')", Nr)
        ' The stored defaults name class 2 and round 3, and the form should preselect them.
        PrivIniSchreiben("Nr", CStr(Nr), "") : PrivIniSchreiben("Zeile", "2", "") : PrivIniSchreiben("Runde", "3", "")
        Meldungen.Beantworten(Sub() ImDialog(Of frmKlassenstart)(
            Sub() haupt.mnuKlassenstart.PerformClick(),
            Sub(f)
                Assert.Equal(2, f.cboZeile.Items.Count)
                Assert.Equal(2, CInt(Microsoft.VisualBasic.Compatibility.VB6.GetItemData(f.cboZeile, f.cboZeile.SelectedIndex)))
                Assert.Equal("3", f.txtRunde.Text)
            End Sub))
    End Sub

    <Fact>
    Public Sub NeuesTurnierAnlegen()
        Dim haupt = Programm.Starten()
        ' a new tournament is numbered after the highest number inside the set range
        TurnierMitKlasse(31220)
        ' 31220 is taken and 31221 is free, so the new tournament must get 31221.
        Aufraeumen(31221)
        PrivIniSchreiben("NrNeuerSatzVon", "31220", "") : PrivIniSchreiben("NrNeuerSatzBis", "31221", "")
        ' This makes sure the language code exists. Its list text is art & " " & abk, which is "SP
        ' T16".
        Code("SP", "T16", 31613)
        Dim texte = Meldungen.Beantworten(Sub() ImDialog(Of frmTurnierstammdaten)(
            Sub() haupt.mnuTurniere_Click(Nothing, Nothing),
            Sub(f)
                f.cmdNeu_Click(Nothing, Nothing)
                ' codes are kept in Short: a language with a small number
                f.cboSprache.SelectedIndex = f.cboSprache.FindStringExact("SP T16")
                f.txtOrt.Text = "T16 Neuort"
                f.txtDatum.Text = "01.06.2030"
                f.cmdSpeichern.PerformClick()
            End Sub))
        ' The number range is reset to 1-999 for the following tests.
        PrivIniSchreiben("NrNeuerSatzVon", "1", "") : PrivIniSchreiben("NrNeuerSatzBis", "999", "")
        Assert.True("T16 Neuort" = CStr(Sql("SELECT ort FROM turnier_stammdaten WHERE nr = 31221")), String.Join("|", texte))
        ' The German date typed in the form is stored as 2030-06-01.
        Assert.Equal("2030-06-01", CDate(Sql("SELECT datum FROM turnier_stammdaten WHERE nr = 31221")).ToString("yyyy-MM-dd"))
        Assert.Equal(31613, CInt(Sql("SELECT sprache FROM turnier_stammdaten WHERE nr = 31221")))
    End Sub
End Class
