Imports System.Reflection
Imports DRANOVAN
Imports Xunit

''' <summary>
''' Entries, imports (frmImport) and check-in (frmCheckIn, the check-in hub), tournaments 31300-31399 (persons, clubs and abbreviations with ids 31300-31399).
''' </summary>
Public Class NennungenTests

    ''' <summary>
    ''' Tournament number used by every test. It lies inside the 31300-31399 range that the
    ''' constructor clears, so its rows never survive from one test to the next.
    ''' </summary>
    Private Const TNr As Integer = 31301

    ''' <summary>
    ''' xUnit builds a new instance for each test, so this body resets the database and the ini
    ''' before every single test, including after a test that failed halfway.
    ''' </summary>
    Public Sub New()
        Programm.Starten()
        ' Each listed table is cleared by its nr column for the whole test range. The tests count
        ' rows with COUNT(*) and GROUP_CONCAT over nr = TNr, and leftovers from an earlier run
        ' would change those results.
        For Each t In {"turnier_teilnehmer", "turnier_klassen", "turnier_stammdaten", "turnier_wertungsrichter", "turnier_abfolge", "einzelperson", "person", "abkuerzung"}
            Sql("DELETE FROM " & t & " WHERE nr BETWEEN 31300 AND 31399")
        Next
        ' Persons that imports create get numbers outside the test range. They are found instead
        ' by the 'Nt' surname prefix that every test name carries.
        Sql("DELETE FROM einzelperson WHERE zuname LIKE 'Nt%'")
        Sql("DELETE FROM person WHERE zuname LIKE 'Nt%'")
        ' WDSF rows have no nr in the test range and are matched by the 'NT' prefix of the MINs
        ' that the WDSF tests write.
        Sql("DELETE FROM wdsf_paare WHERE herr_min LIKE 'NT%'")
        Sql("DELETE FROM wdsf_weltrangliste WHERE min_herr LIKE 'NT%'")
        ' Emptied without a filter, because the import tests assert the total row count of this
        ' table.
        Sql("DELETE FROM import_teilnehmer")
        ' One tournament with an entry fee of 0 and one class (zeile 1, floor 1, not merged with
        ' another class). This is the starting point for every test; tests that need a second
        ' class add it themselves.
        Sql("INSERT INTO turnier_stammdaten (nr, bezeichnung, nenngeld) VALUES (?, 'Nennungen-Test', 0)", TNr)
        Sql("INSERT INTO turnier_klassen (nr, zeile, bezeichnung_lang, flaeche, zusammen_mit) VALUES (?, 1, 'Nt Klasse 1', 1, 0)", TNr)
        ' Both the ini entry and Aktuell.Nr point at TNr. The FTP import test switches Aktuell.Nr
        ' away and restores it to this value afterwards.
        PrivIniSchreiben("Nr", CStr(TNr), "")
        Aktuell.Nr = TNr
    End Sub

    ''' <summary>Runs a handler the form keeps private, as the control's event would.</summary>
    Private Shared Function Ausloesen(ByVal f As Object, ByVal handler As String, Optional ByVal antwort As DialogResult = DialogResult.Yes) As List(Of String)
        ' GetMethod searches public and non-public instance methods by name, so private handlers
        ' are reachable. A wrong name makes GetMethod return Nothing and the call fails with a
        ' NullReferenceException. The handler must take exactly two parameters (sender, e).
        ' Exceptions from the handler arrive wrapped in a TargetInvocationException. The returned
        ' list holds the message texts that Beantworten collected while answering with antwort.
        Return Meldungen.Beantworten(Sub() f.GetType().GetMethod(handler, BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public).Invoke(f, {Nothing, EventArgs.Empty}), antwort)
    End Function

    ''' <summary>Runs the action; the first open form of type T that it shows modally gets pruefen and is closed.</summary>
    Private Shared Function MitDialog(Of T As Form)(ByVal aktion As Action, ByVal pruefen As Action(Of T)) As Boolean
        ' Holds the one dialog that was handled. Once it is set, the tick only retries the close
        ' and no further form is examined.
        Dim gesehen As Form = Nothing
        ' A WinForms timer ticks through the UI message loop. Its ticks therefore also run while
        ' aktion is blocked inside the dialog's modal loop, which is what lets the test reach the
        ' dialog.
        Dim uhr As New Timer With {.Interval = 200}
        AddHandler uhr.Tick, Sub()
                                 ' the close is tried again until the dialog has closed: Mono drops a Close() while a box is up in it
                                 If gesehen IsNot Nothing Then
                                     If gesehen.Visible Then gesehen.Close()
                                     Return
                                 End If
                                 ' Iterates a copy, because closing a form changes
                                 ' Application.OpenForms, and enumerating the live collection
                                 ' after a change would throw.
                                 For Each f As Form In New ArrayList(Application.OpenForms)
                                     ' Only a modal form of type T counts. A form that appears
                                     ' while ImLaden() reports true is left for a later tick, so
                                     ' pruefen sees a fully loaded dialog.
                                     If TypeOf f Is T AndAlso f.Modal AndAlso gesehen Is Nothing AndAlso Not ImLaden() Then
                                         gesehen = f
                                         ' The timer is paused while pruefen runs. pruefen may
                                         ' click buttons that pump messages, and a tick firing
                                         ' inside it would re-enter this handler.
                                         uhr.Stop()
                                         Try
                                             pruefen(DirectCast(f, T))
                                         Finally
                                             ' Closing in Finally ends the modal loop even when an
                                             ' assertion in pruefen throws. Without it, aktion
                                             ' would never return and the test would hang. The
                                             ' restarted timer then keeps retrying the close.
                                             f.Close()
                                             uhr.Start()
                                         End Try
                                     End If
                                 Next
                             End Sub
        uhr.Start()
        Try
            ' aktion blocks here until the dialog it opened has been closed by the tick handler.
            Meldungen.Beantworten(aktion)
        Finally
            ' Stopped and disposed even if aktion throws, so no tick from this call can touch
            ' forms in later tests.
            uhr.Stop()
            uhr.Dispose()
        End Try
        ' a dialog's form is not disposed by Close; left to the finalizer it would reach its disposed owner
        If gesehen IsNot Nothing Then gesehen.Dispose()
        ' False means no matching modal dialog appeared during aktion. The callers assert True, so
        ' a missing dialog fails the test.
        Return gesehen IsNot Nothing
    End Function

    ''' <summary>A couple with start number paar (below 40) in class 1; the man is person 31300 + 2 * paar, the lady the next.</summary>
    Private Shared Sub PaarAnlegen(ByVal paar As Integer, ByVal herr As String, ByVal dame As String)
        ' Example: couple 5 gets the man 31310 and the lady 31311; couple 3 gets 31306/31307.
        ' Keeping paar below 40 keeps both persons inside the range the constructor deletes.
        Dim h = 31300 + 2 * paar
        Sql("INSERT INTO einzelperson (nr, zuname, vorname, geschlecht) VALUES (?, ?, 'Hans', 'M'), (?, ?, 'Eva', 'W')", h, herr, h + 1, dame)
        ' Every created couple starts not checked in, not excused, in round 1 of class 1.
        Sql("INSERT INTO turnier_teilnehmer (nr, zeile, paar, herr, dame, checkedin, entschuldigt, runde) VALUES (?, 1, ?, ?, ?, 0, 0, 1)", TNr, paar, h, h + 1)
    End Sub

    ''' <summary>Selects the combo entry whose ItemData is nr.</summary>
    Private Shared Sub Waehlen(ByVal c As ComboBox, ByVal nr As Integer)
        For i = 0 To c.Items.Count - 1
            ' GetItemData reads the number stored with entry i. The first matching entry is
            ' selected and the search stops.
            If Microsoft.VisualBasic.Compatibility.VB6.GetItemData(c, i) = nr Then c.SelectedIndex = i : Return
        Next
        ' Failing here names the missing number, instead of letting the test save whatever entry
        ' happened to be selected.
        Throw New Xunit.Sdk.XunitException("nicht in der Liste: " & nr)
    End Sub

    ''' <summary>Opens the entries of class 1 as the tournament tree does (without ShowDialog).</summary>
    Private Shared Function NennungenOeffnen() As frmNennungen
        ' The globals are set before the form is created, so it opens on class 1 of TNr.
        ' Schliessen resets them to 0.
        glbNennungenNr = TNr
        glbNennungenZeile = 1
        Dim f As New frmNennungen
        ' Show instead of ShowDialog returns at once, so the test can drive the form. Boxes raised
        ' while the form loads are answered.
        Meldungen.Beantworten(Sub() f.Show())
        Return f
    End Function

    Private Shared Sub Schliessen(ByVal f As Form)
        ' Closing can raise boxes of its own, so it runs under Beantworten. The globals are
        ' cleared afterwards so no later form picks them up.
        Meldungen.Beantworten(Sub() f.Close())
        glbNennungenNr = 0
        glbNennungenZeile = 0
    End Sub

    ''' <summary>
    ''' Writes to the separate entries database that the frmImport entries import reads from; the
    ''' constructor does not clean that database. Values bind in order to the ? markers. The p0, p1,
    ''' ... names only need to be unique, because ODBC binds positionally.
    ''' </summary>
    Private Shared Sub NennungsDb(ByVal text As String, ByVal ParamArray werte() As Object)
        ' One connection per statement, closed by Using, so no open connection is left behind
        ' between tests.
        Using con As New Odbc.OdbcConnection("DSN=Nennungen_MySQL;UID=root;PWD=root")
            con.Open()
            Using cmd As New Odbc.OdbcCommand(text, con)
                For Each w In werte
                    cmd.Parameters.AddWithValue("p" & cmd.Parameters.Count, w)
                Next
                cmd.ExecuteNonQuery()
            End Using
        End Using
    End Sub

    <Fact>
    Public Sub ImportAusNennungsDbFuelltImportTeilnehmer()
        ' The external database is not touched by the constructor, so this test removes its own
        ' 'Nt-' and 'Nt' rows first.
        NennungsDb("DELETE FROM T_Paar_Turnier WHERE Turniername LIKE 'Nt-%'")
        NennungsDb("DELETE FROM T_Turniere WHERE Turnier LIKE 'Nt-%'")
        NennungsDb("DELETE FROM T_Paar WHERE Paar_ID LIKE 'Nt-%'")
        NennungsDb("DELETE FROM klubs WHERE name LIKE 'Nt%'")
        ' Links the external tournament to TNr through DRANOVANNr. TurnierNr 1 is what later shows
        ' up as startklasse_nr 1.
        NennungsDb("INSERT INTO T_Turniere (Turnier, TurnierNr, DRANOVANNr) VALUES ('Nt-Standard', 1, ?)", TNr)
        ' fremdkey01 '31377' matches code_6 31377 of the local club person inserted below. That is
        ' how klub_nr of the first couple resolves to that person's nr.
        NennungsDb("INSERT INTO klubs (name, fremdkey01) VALUES ('Nt TSC', '31377')")
        NennungsDb("INSERT INTO T_Paar (Paar_ID, HNachname, HVorname, DNachname, DVorname, klub) VALUES ('Nt-1', 'Ntmaier', 'Karl', 'Ntmaier', 'Anna', 'Nt TSC')")
        ' 'Nt Unbekannt' has no row in klubs, so this couple's club cannot be resolved.
        NennungsDb("INSERT INTO T_Paar (Paar_ID, HNachname, HVorname, DNachname, DVorname, klub) VALUES ('Nt-2', 'Ntberg', 'Olaf', 'Ntberg', 'Ida', 'Nt Unbekannt')")
        NennungsDb("INSERT INTO T_Paar_Turnier (Turniername, Paar_ID, Startnummer, eingecheckt) VALUES ('Nt-Standard', 'Nt-1', 17, 1)")
        NennungsDb("INSERT INTO T_Paar_Turnier (Turniername, Paar_ID, Startnummer, eingecheckt) VALUES ('Nt-Standard', 'Nt-2', 1001, 0)")
        Sql("INSERT INTO person (nr, zuname, code_1, code_6) VALUES (31360, 'Nt TSC', 1, 31377)")
        ' Read back through Sql so the assertion compares values of the same type that Sql returns
        ' for klub_nr.
        Dim klub = Sql("SELECT nr FROM person WHERE zuname = 'Nt TSC'")

        Using f As New frmImport
            Meldungen.Beantworten(Sub() f.Show())
            f.cmdImportNennungsDB.PerformClick()
        End Using

        ' Both couples arrive, including the one with the unknown club and the moved start number.
        Assert.Equal(2, CInt(Sql("SELECT COUNT(*) FROM import_teilnehmer")))
        ' All fields of the first couple must match on one row: the club mapped from fremdkey01,
        ' start number 17 unchanged, class 1 and the checked-in flag.
        Assert.Equal(klub, Sql("SELECT klub_nr FROM import_teilnehmer WHERE herr_zuname = 'Ntmaier' AND startnummer = 17 AND startklasse_nr = 1 AND eingecheckt = 1"))
        ' an unknown club stays 0 for the mapping; start number 1001 becomes the first free 2001
        Assert.Equal(0, CInt(Sql("SELECT klub_nr FROM import_teilnehmer WHERE herr_zuname = 'Ntberg' AND startnummer = 2001")))
    End Sub

    <Fact>
    Public Sub ZuordnenStartnummernUndStartLegenPaareAn()
        ' The target club that the imported 'Nt Klub' rows are assigned to by hand in the club
        ' grid.
        Sql("INSERT INTO person (nr, zuname, code_1) VALUES (31361, 'Nt Klub', 1)")
        Dim klub = Sql("SELECT nr FROM person WHERE zuname = 'Nt Klub'")
        ' Surnames and first names arrive in capitals, with class and club still unmapped (0). The
        ' final assertion expects 'Nthuber'/'Max'/'Lea', so the start step rewrites them with an
        ' initial capital.
        Sql("INSERT INTO import_teilnehmer (herr_zuname, herr_vorname, dame_zuname, dame_vorname, klub_name, klub_nr, startklasse, startklasse_nr, startnummer) VALUES ('NTHUBER', 'MAX', 'NTHUBER', 'LEA', 'Nt Klub', 0, 'Standard A', 0, 0)")
        ' A second entry without a lady in class 'Latein'. That class is never mapped, so this
        ' entry is not imported and the status bar reports it.
        Sql("INSERT INTO import_teilnehmer (herr_zuname, herr_vorname, klub_name, klub_nr, startklasse, startklasse_nr, startnummer) VALUES ('Ntohne', 'Tom', 'Nt Klub', 0, 'Latein', 0, 0)")

        ' The whole form session runs inside one Beantworten, so every box raised by any of the
        ' clicks is answered.
        Meldungen.Beantworten(Sub()
          Using f As New frmImport
            f.Show()
            f.cmdKlassen.PerformClick()
            ' grdQuelle lists 'Latein', 'Standard A'; grdZiel the class (Zeile 1)
            f.grdQuelle.Row = 1
            ' Maps the chosen source class to the only target class.
            f.grdZiel.Row = 0
            f.cmdZuordnen.PerformClick()
            f.cmdKlubs.PerformClick()
            ' Moves the target grid to the row whose column 1 shows the club's nr. If no row
            ' matches, the loop leaves the grid on its last row.
            f.grdQuelle.Row = 0
            For i = 0 To f.grdZiel.Rows - 1
                f.grdZiel.Row = i : f.grdZiel.Col = 1
                If f.grdZiel.Text = CStr(klub) Then Exit For
            Next
            f.cmdZuordnen.PerformClick()
            ' Start numbers are handed out before the start, because the class and club mappings
            ' and a start number are what the start step writes into turnier_teilnehmer.
            f.cmdStartnummernVergeben.PerformClick()
            f.txtNr.Text = CStr(TNr)
            f.cmdStart.PerformClick()
            Assert.Contains("1 ohne Klasse", f.stbMeldung.Text)
          End Using
        End Sub)

        ' Only the couple with a mapped class was written to the tournament.
        Assert.Equal(1, CInt(Sql("SELECT COUNT(*) FROM turnier_teilnehmer WHERE nr = ?", TNr)))
        ' The joins check that the man and the lady were stored as persons in the normalised
        ' spelling and that the couple carries the mapped club.
        Assert.Equal(klub, Sql("SELECT tt.club FROM turnier_teilnehmer tt JOIN einzelperson h ON h.nr = tt.herr JOIN einzelperson d ON d.nr = tt.dame WHERE tt.nr = ? AND tt.zeile = 1 AND tt.paar >= 1 AND h.zuname = 'Nthuber' AND h.vorname = 'Max' AND d.vorname = 'Lea'", TNr))
    End Sub

    <Fact>
    Public Sub BundeslaenderOhneNummerWerdenZumZuordnenAngeboten()
        ' the entries-database import writes 0 for a state it could not resolve
        Sql("INSERT INTO import_teilnehmer (herr_zuname, bundesland_abk, bundesland_nr) VALUES ('Ntland', 'NtX', 0)")
        Using f As New frmImport
            Meldungen.Beantworten(Sub() f.Show())
            ' Listing the states offers the one that has abbreviation 'NtX' and number 0 as the
            ' first source row.
            Ausloesen(f, "cmdBundeslaender_Click")
            f.grdQuelle.Row = 0 : f.grdQuelle.Col = 0
            Assert.Equal("NtX", f.grdQuelle.Text)
            ' a state whose code is there already gets that code's number
            Sql("INSERT INTO abkuerzung (nr, art, abk, text) VALUES (31386, 'BL', 'NTX', 'NtX'), (31399, 'BL', 'NTZ', 'NtZ')")
            ' The expected result is 31386, the code whose abbreviation and text both correspond
            ' to 'NtX'. The second code 31399 must not be chosen.
            Ausloesen(f, "cmdNeuAnlegen_Click")
        End Using
        Assert.Equal(31386, CInt(Sql("SELECT bundesland_nr FROM import_teilnehmer WHERE herr_zuname = 'Ntland'")))
    End Sub

    <Fact>
    Public Sub DateiImportNachFeldzuordnung()
        ' Interface definitions are not cleared by the constructor, so definition 31301 is rebuilt
        ' here.
        Sql("DELETE FROM interface_feld WHERE nr = 31301")
        Sql("DELETE FROM interface_stammdaten WHERE nr = 31301")
        Sql("INSERT INTO interface_stammdaten (nr, name, type) VALUES (31301, 'ÖTSV-Nennungen', 2)")
        ' Field 1 also carries the begin and end markers: only lines between 'BEGINN' and 'ENDE'
        ' are read.
        Sql("INSERT INTO interface_feld (nr, zeile, ziel_tabelle, ziel_feld, quell_start, beginn_bedingung, ende_bedingung) VALUES (31301, 1, 'Import_Teilnehmer', 'Startnummer', 1, 'BEGINN', 'ENDE')")
        Sql("INSERT INTO interface_feld (nr, zeile, ziel_tabelle, ziel_feld, quell_start) VALUES (31301, 2, 'Import_Teilnehmer', 'Herr_Zuname', 2)")
        ' Column 3 is normalised: its text is looked up in Person.Zuname, and the matching Nr is
        ' stored as Klub_Nr.
        Sql("INSERT INTO interface_feld (nr, zeile, ziel_tabelle, ziel_feld, quell_start, normalisieren, norm_tabelle, norm_feld, norm_key) VALUES (31301, 3, 'Import_Teilnehmer', 'Klub_Nr', 3, 'J', 'Person', 'Zuname', 'Nr')")
        Sql("INSERT INTO person (nr, zuname, code_1) VALUES (31362, 'Nt Datei-Klub', 1)")
        Dim klub = Sql("SELECT nr FROM person WHERE zuname = 'Nt Datei-Klub'")
        Dim datei = IO.Path.Combine(DatenOrdner, "nt-nennungen.csv")
        ' Worked example: the header before BEGINN and '33;...' after ENDE are skipped.
        ' '31;Ntdatei;Nt Datei-Klub' becomes start number 31 with club 31362. '32;Ntzwei;' gives a
        ' second row, which is why the count is 2.
        IO.File.WriteAllLines(datei, {"Kopf;Zeile", "BEGINN", "31;Ntdatei;Nt Datei-Klub", "32;Ntzwei;", "ENDE", "33;Ntnachende;"})

        Using f As New frmImport
            Meldungen.Beantworten(Sub() f.Show())
            f.txtDateiname.Text = datei
            Meldungen.Beantworten(Sub() f.cmdDateiImportieren.PerformClick())
        End Using

        Assert.Equal(2, CInt(Sql("SELECT COUNT(*) FROM import_teilnehmer")))
        Assert.Equal(klub, Sql("SELECT klub_nr FROM import_teilnehmer WHERE startnummer = 31 AND herr_zuname = 'Ntdatei'"))
    End Sub

    <Fact>
    Public Sub WertungsrichterImportAusDatei()
        Dim datei = IO.Path.Combine(DatenOrdner, "nt-wr.csv")
        ' Example: 'A' becomes letter 1 and 'C' letter 3. The first judge has no fourth column and
        ' lands on floor 1 with zeile 0. The second names floor 2 explicitly.
        IO.File.WriteAllLines(datei, {"Buchstabe;Zuname;Vorname", "A;Ntrichter;Rita", "C;Ntrichterb;Bert;2"})
        Using f As New frmImport
            Meldungen.Beantworten(Sub() f.Show())
            f.txtWRImportierenDateiname.Text = datei
            f.cmdWRImportieren.PerformClick()
        End Using
        ' The judge is stored as a person and linked through w.name. The assertion joins back to
        ' that person to read the surname.
        Assert.Equal("Ntrichter", Sql("SELECT e.zuname FROM turnier_wertungsrichter w JOIN einzelperson e ON e.nr = w.name WHERE w.nr = ? AND w.zeile = 0 AND w.flaeche = 1 AND w.buchstabe = 1", TNr))
        Assert.Equal("Ntrichterb", Sql("SELECT e.zuname FROM turnier_wertungsrichter w JOIN einzelperson e ON e.nr = w.name WHERE w.nr = ? AND w.flaeche = 2 AND w.buchstabe = 3", TNr))
    End Sub

    <Fact>
    Public Sub CheckInEinesPaaresUeberDasGrid()
        PaarAnlegen(5, "Ntcheck", "Ntcheck")
        PaarAnlegen(6, "Ntzweit", "Ntzweit")
        ' Check-in type and class are set before the form is created, as CheckInOeffnen also does.
        Aktuell.CheckInType = 1
        glbCheckInZeile = 1
        Dim f As New frmCheckIn
        Try
            Meldungen.Beantworten(Sub() f.Show())
            ' row 1 is couple 5 (sorted by Paar): check in, then excuse couple 6
            f.grdPaare.Row = 1 : f.grdPaare.Col = 4
            Ausloesen(f, "grdPaare_ClickEvent")
            f.grdPaare.Row = 2 : f.grdPaare.Col = 5
            Ausloesen(f, "grdPaare_ClickEvent")
            ' Only couple 5 counts as checked in; the excused couple 6 adds nothing to the leading
            ' count.
            Assert.StartsWith("1 + 0", f.lblEingecheckt.Text)
        Finally
            ' Closing in Finally keeps a failed assertion from leaving the form open for the next
            ' test.
            f.Close()
        End Try
        Assert.Equal(1, CInt(Sql("SELECT checkedin FROM turnier_teilnehmer WHERE nr = ? AND paar = 5", TNr)))
        Assert.Equal(0, CInt(Sql("SELECT entschuldigt FROM turnier_teilnehmer WHERE nr = ? AND paar = 5", TNr)))
        Assert.Equal(1, CInt(Sql("SELECT entschuldigt FROM turnier_teilnehmer WHERE nr = ? AND paar = 6", TNr)))
    End Sub

    ''' <summary>With presence as check-in (CheckInAnwesend 1), a couple checked in and present counts once.</summary>
    <Fact>
    Public Sub CheckInMitAnwesenheitZaehltDasPaarEinmal()
        PaarAnlegen(5, "Ntcheck", "Ntcheck")
        ' The couple is both checked in and present, the case that could otherwise be counted
        ' twice.
        Sql("UPDATE turnier_teilnehmer SET checkedin = 1, anwesend = 1 WHERE nr = ? AND paar = 5", TNr)
        ' The ini outlives the test instance and is not reset by the constructor, so Finally
        ' writes 0 back.
        PrivIniSchreiben("CheckInAnwesend", "1", "")
        Dim f As frmCheckIn = Nothing
        Try
            f = CheckInOeffnen()
            Assert.StartsWith("1 + 0", f.lblEingecheckt.Text)
        Finally
            PrivIniSchreiben("CheckInAnwesend", "0", "")
            If f IsNot Nothing Then f.Close()
        End Try
    End Sub

    <Fact>
    Public Sub CheckInTyp2ZeigtDasAngeklicktePaarSeinerKlasse()
        ' A second class on the same floor. Couples 7 and 8 are moved into it, while couple 6
        ' stays in class 1.
        Sql("INSERT INTO turnier_klassen (nr, zeile, bezeichnung_lang, flaeche, zusammen_mit) VALUES (?, 2, 'Nt Klasse 2', 1, 0)", TNr)
        PaarAnlegen(6, "Ntklein", "Ntklein")
        PaarAnlegen(7, "Ntgross", "Ntgross")
        PaarAnlegen(8, "Ntgrosz", "Ntgrosz")
        Sql("UPDATE turnier_teilnehmer SET zeile = 2 WHERE nr = ? AND paar > 6", TNr)
        Aktuell.CheckInType = 2
        ' Aktuell.Zeile points at class 1 while the check-in shows class 2. The dialog must open
        ' the clicked couple's own class, not the current one.
        Aktuell.Zeile = 1
        glbCheckInZeile = 2
        Dim f As New frmCheckIn
        Try
            Meldungen.Beantworten(Sub() f.Show())
            ' Row 2 of class 2 is couple 8, after couple 7 in row 1.
            f.grdPaare.Row = 2 : f.grdPaare.Col = 1
            Dim gezeigt As String = Nothing
            ' The combo shows the man as surname and first name separated by a space, which gives
            ' the expected 'Ntgrosz' entry.
            Assert.True(MitDialog(Of frmNennungen)(Sub() Ausloesen(f, "grdPaare_ClickEvent"), Sub(n) gezeigt = n.txtZeile.Text & "/" & n.txtPaar.Text & "/" & n.cboHerr.Text))
            Assert.Equal("2/8/Ntgrosz Hans", gezeigt)
        Finally
            ' CheckInType is a shared setting, so it is put back to 1 for the other check-in
            ' tests.
            Aktuell.CheckInType = 1
            f.Close()
        End Try
    End Sub

    <Fact>
    Public Sub StartnummernAusDemCheckInHub()
        ' Couple 12 (persons 31324/31325) in class 1. Its start number 12 gets a fresh row in
        ' startnummernbasis, since the constructor does not clean that table.
        PaarAnlegen(12, "Ntstart", "Ntstart")
        Sql("DELETE FROM startnummernbasis WHERE startnummer = 12")
        Sql("INSERT INTO startnummernbasis (startnummer) VALUES (12)")
        Dim hub As New frmCheckInEntryNeu
        Try
            Meldungen.Beantworten(Sub() hub.Show())
            ' The hub opens the filling dialog modally, and the test starts the fill from inside
            ' it.
            Assert.True(MitDialog(Of frmStartnummernlisteBefuellen)(Sub() hub.cmdStartnummern.PerformClick(),
                                                                    Sub(s) s.cmdStarten.PerformClick()))
        Finally
            hub.Close()
        End Try
        ' The fill wrote the class name of start number 12 into bewerb.
        Assert.Equal("Nt Klasse 1", Sql("SELECT bewerb FROM startnummernbasis WHERE startnummer = 12"))
    End Sub

    <Fact>
    Public Sub NennungenSortierenAusDemTurnierbaum()
        PaarAnlegen(3, "Ntzorro", "Ntzorro")
        PaarAnlegen(4, "Ntanton", "Ntanton")
        Dim baum As New frmTreeTurniere
        Try
            ' The tree's private selection fields take strings. Setting them stands in for
            ' selecting class 1 of TNr in the tree, which is never shown.
            baum.GetType().GetField("hTreeNr", BindingFlags.Instance Or BindingFlags.NonPublic).SetValue(baum, CStr(TNr))
            baum.GetType().GetField("hTreeZeile", BindingFlags.Instance Or BindingFlags.NonPublic).SetValue(baum, "1")
            ' The sort dialog opens modally from the menu handler and is started inside it.
            Assert.True(MitDialog(Of frmPaareSortieren)(Sub() Ausloesen(baum, "mnuNennungenSortieren_Click"),
                                                        Sub(s) s.cmdSortieren.PerformClick()))
        Finally
            ' Dispose instead of Close, because the tree form was never shown.
            baum.Dispose()
        End Try
        ' Couple 4 ('Ntanton') comes first and couple 3 ('Ntzorro') second, which matches the
        ' alphabetical order of the surnames.
        Assert.Equal(1, CInt(Sql("SELECT reihenfolge FROM turnier_teilnehmer WHERE nr = ? AND paar = 4", TNr)))
        Assert.Equal(2, CInt(Sql("SELECT reihenfolge FROM turnier_teilnehmer WHERE nr = ? AND paar = 3", TNr)))
    End Sub

    <Fact>
    Public Sub NennungenBlaetternNeuUndSpeichern()
        PaarAnlegen(3, "Ntaaa", "Ntaaa")
        PaarAnlegen(4, "Ntbbb", "Ntbbb")
        ' Two free persons that are not in any couple, for the new entry to pick in the combos.
        Sql("INSERT INTO einzelperson (nr, zuname, vorname, geschlecht) VALUES (31390, 'Ntneu', 'Paul', 'M'), (31391, 'Ntneu', 'Pia', 'W')")
        Dim f = NennungenOeffnen()
        Try
            ' The form opens on the lowest couple of the class.
            Assert.Equal("3", f.txtPaar.Text)
            Ausloesen(f, "cmdNext_Click")
            Assert.Equal("4", f.txtPaar.Text)
            Ausloesen(f, "cmdNeu_Click")
            ' The number offered for the new entry is read before saving, because it is needed to
            ' find the saved row.
            Dim neu = f.txtPaar.Text
            Waehlen(f.cboHerr, 31390)
            Waehlen(f.cboDame, 31391)
            Ausloesen(f, "cmdSpeichern_Click")
            Assert.Equal(31390, CInt(Sql("SELECT herr FROM turnier_teilnehmer WHERE nr = ? AND zeile = 1 AND paar = ?", TNr, CInt(neu))))
        Finally
            Schliessen(f)
        End Try
        ' Saving the new couple also records the lady as the man's partner.
        Assert.Equal(31391, CInt(Sql("SELECT tanzt_mit FROM einzelperson WHERE nr = 31390")))
    End Sub

    <Fact>
    Public Sub NennungAendernSpeichertDasGezeigtePaar()
        PaarAnlegen(3, "Ntaaa", "Ntaaa")
        Dim f = NennungenOeffnen()
        Try
            f.txtPunkteVor.Text = "12"
            ' Changing a field of the shown couple and saving raises no message at all.
            Assert.Empty(Ausloesen(f, "cmdSpeichern_Click"))
        Finally
            Schliessen(f)
        End Try
        Assert.Equal(12, CInt(Sql("SELECT punktevor FROM turnier_teilnehmer WHERE nr = ? AND zeile = 1 AND paar = 3", TNr)))
    End Sub

    <Fact>
    Public Sub NennungenUeberDasKlassenendeMeldetUndKehrtZumErstenZurueck()
        PaarAnlegen(3, "Ntaaa", "Ntaaa")
        PaarAnlegen(4, "Ntbbb", "Ntbbb")
        Dim f = NennungenOeffnen()
        Try
            ' The first Next reaches couple 4, the last of the class. The second runs past the
            ' end, raises a message and goes back to couple 3.
            Ausloesen(f, "cmdNext_Click")
            Dim texte = Ausloesen(f, "cmdNext_Click")
            Assert.Contains(texte, Function(t) t.Contains("31007"))
            Assert.Equal("3", f.txtPaar.Text)
        Finally
            Schliessen(f)
        End Try
    End Sub

    <Fact>
    Public Sub NennungStreichenLegtSieUnterZeilePlus9000Ab()
        PaarAnlegen(3, "Ntaaa", "Ntaaa")
        PaarAnlegen(4, "Ntbbb", "Ntbbb")
        Dim f = NennungenOeffnen()
        Try
            ' The form opens on couple 3, so that is the couple struck.
            Ausloesen(f, "cmdStreichen_Click")
        Finally
            Schliessen(f)
        End Try
        ' Worked example: class 1 plus 9000 gives zeile 9001. Man 31306 is 31300 + 2 * 3, so the
        ' whole row moved.
        Assert.Equal(31306, CInt(Sql("SELECT herr FROM turnier_teilnehmer WHERE nr = ? AND zeile = 9001 AND paar = 3", TNr)))
        Assert.Equal(0, CInt(Sql("SELECT COUNT(*) FROM turnier_teilnehmer WHERE nr = ? AND zeile = 1 AND paar = 3", TNr)))
        Assert.Equal(1, CInt(Sql("SELECT COUNT(*) FROM turnier_teilnehmer WHERE nr = ? AND zeile = 1 AND paar = 4", TNr)))
    End Sub

    <Fact>
    Public Sub NennungenStreichenLautCheckInNimmtNurEntschuldigte()
        PaarAnlegen(3, "Ntaaa", "Ntaaa")
        PaarAnlegen(4, "Ntbbb", "Ntbbb")
        Sql("UPDATE turnier_teilnehmer SET entschuldigt = 1 WHERE nr = ? AND paar = 4", TNr)
        Dim f = NennungenOeffnen()
        Try
            Ausloesen(f, "cmdStreichenCheckIn_Click")
        Finally
            Schliessen(f)
        End Try
        ' Only the excused couple 4 moves to 9001; couple 3 stays in class 1.
        Assert.Equal("1:3,9001:4", Sql("SELECT GROUP_CONCAT(zeile, ':', paar ORDER BY zeile) FROM turnier_teilnehmer WHERE nr = ?", TNr))
    End Sub



    <Fact>
    Public Sub AblaufImportAusAocDatei()
        ' The class's external key 'NT7' is what the tournament column of the schedule file is
        ' matched against.
        Sql("UPDATE turnier_klassen SET fremdkey = 'NT7' WHERE nr = ? AND zeile = 1", TNr)
        Dim datei = IO.Path.Combine(DatenOrdner, "nt-aoc.csv")
        ' Worked example: begin 14:30, round 2, tournament NT7. The expected row has key 'NT7/2'
        ' (class key, slash, round), stream 1 and time 14:30.
        IO.File.WriteAllLines(datei, {"Beginn;Ende;;;Runde;Turnier", "14:30;14:45;;;2;NT7;;;;;;;;A;E"})
        Using f As New frmImport
            Meldungen.Beantworten(Sub() f.Show())
            f.txtAblaufImportierenAOC.Text = datei
            ' The floor box is emptied first to trigger the refusal.
            f.txtAblaufImportierenAOCFlaeche.Text = ""
            ' without the floor the import refuses with its own message
            Assert.Contains(Ausloesen(f, "cmdAblaufImportierenAOC_Click"), Function(t) t.StartsWith("Bitte Fläche"))
            f.txtAblaufImportierenAOCFlaeche.Text = "E"
            Ausloesen(f, "cmdAblaufImportierenAOC_Click")
            Assert.Equal("NT7/2 1 14:30:00", Sql("SELECT CONCAT(fremdschluessel, ' ', stream, ' ', TIME(uhrzeit)) FROM turnier_abfolge WHERE nr = ? AND zeile = 1 AND runde = 2", TNr))
            ' the same row again, moved: the schedule row of its key is updated
            IO.File.WriteAllLines(datei, {"Beginn;Ende;;;Runde;Turnier", "15:00;15:15;;;2;NT7;;;;;;;;A;E"})
            Ausloesen(f, "cmdAblaufImportierenAOC_Click")
        End Using
        ' The key is looked up across all tournaments. A single value with 15:00 shows the earlier
        ' row was updated, not added twice.
        Assert.Equal("NT7/2 1 15:00:00", Sql("SELECT GROUP_CONCAT(fremdschluessel, ' ', stream, ' ', TIME(uhrzeit)) FROM turnier_abfolge WHERE fremdschluessel = 'NT7/2'"))
    End Sub

    <Fact>
    Public Sub AbgleichMitDenPaarenDesVerbands()
        ' The man's key is 0 and the lady's is NULL; the expected result shows both are treated as
        ' missing.
        Sql("INSERT INTO einzelperson (nr, zuname, vorname, geschlecht, gartafennr) VALUES (31392, 'Ntgarta', 'Gerd', 'M', 0), (31393, 'Ntgarta', 'Gila', 'W', NULL)")
        IO.File.WriteAllLines("/srv/dranovan-ftp/verband/gartafen_paare.csv",
            {"Herr;Vorname;Dame;Vorname;Klub;BL;Art;Disz;AK;AG;Kl;TKIDHerr;TKIDDame", "Ntgarta;Gerd;Ntgarta;Gila;Nt Klub;W;;;;;;31355;31356"})
        ' FTP settings that the import reads from the ini.
        PrivIniSchreiben("GartaFenFTPAdresse", "ftp://127.0.0.1:2021", "")
        PrivIniSchreiben("GartaFenFTPUID", "nt", "")
        Using f As New frmImport
            Meldungen.Beantworten(Sub() f.Show())
            Ausloesen(f, "cmdGartaFenPaareAbgleichen_Click")
        End Using
        ' Both persons now carry the keys from the federation file, in the order of their nr.
        Assert.Equal("31355/31356", Sql("SELECT GROUP_CONCAT(gartafennr ORDER BY nr SEPARATOR '/') FROM einzelperson WHERE nr IN (31392, 31393)"))
    End Sub

    <Fact>
    Public Sub PaarschluesselAusDerVerbandsdateiZuordnen()
        ' The class abbreviations 'NtD' and 'NtB' back class 1 and class 2.
        Sql("INSERT INTO abkuerzung (nr, art, abk, text) VALUES (31390, 'BL', 'W', 'Wien'), (31391, 'K', 'NtD', 'Nt Standard D'), (31389, 'K', 'NtB', 'Nt Breitensport')")
        Sql("INSERT INTO person (nr, zuname) VALUES (31394, 'Nt Klub')")
        Sql("INSERT INTO einzelperson (nr, zuname, vorname, geschlecht, gartafennr) VALUES (31396, 'Ntschluessel', 'Karl', 'M', 0), (31397, 'Ntschluessel', 'Kati', 'W', 4711), (31398, 'Ntbreit', 'Bert', 'M', 0)")
        ' Class 2 uses the 'NtB' class, which the existing comment below calls the recreational
        ' class.
        Sql("INSERT INTO turnier_klassen (nr, zeile, bezeichnung_lang, klasse) VALUES (?, 2, 'Nt Klasse 2', 31389)", TNr)
        Sql("UPDATE turnier_klassen SET klasse = 31391 WHERE nr = ? AND zeile = 1", TNr)
        ' Couple 7 in class 1 has a man without a key and a lady who has one. Couple 8 in class 2
        ' shares that lady and has another man without a key.
        Sql("INSERT INTO turnier_teilnehmer (nr, zeile, paar, herr, dame, club, bundesland, runde) VALUES (?, 1, 7, 31396, 31397, 31394, 31390, 1), (?, 2, 8, 31398, 31397, 31394, 31390, 1)", TNr, TNr)
        ' This file is read locally next to the database, not downloaded.
        IO.File.WriteAllLines(DRANOVANDbName & "gartafen_paare.csv", {"Ntschluessel;Karl;Ntschluessel;Kati;Nt Klub;W;;;;;;31355;31356"})
        Using f As New frmImport
            Meldungen.Beantworten(Sub() f.Show())
            Ausloesen(f, "cmdPaarschluessel_Click")
            ' only the man without a key, not the lady who has one nor the couple of the recreational class
            Dim namen As New List(Of String)
            Dim zeile = 0
            ' Walking from the bottom up leaves zeile on the topmost non-empty row. With exactly
            ' one expected name, the collection order does not matter.
            For i = f.grdQuelle.Rows - 1 To 0 Step -1
                f.grdQuelle.Row = i
                If f.grdQuelle.Text <> "" Then namen.Add(f.grdQuelle.Text) : zeile = i
            Next
            Assert.Equal({"Ntschluessel, Karl (Nt Klub)"}, namen)
            f.grdQuelle.Row = zeile
            ' Maps the listed man to the file's couple in target row 0.
            f.grdZiel.Row = 0
            Ausloesen(f, "cmdZuordnen_Click")
        End Using
        ' The man receives the TKIDHerr value.
        Assert.Equal(31355, CInt(Sql("SELECT gartafennr FROM einzelperson WHERE nr = 31396")))
    End Sub

    ''' <summary>Opens the check-in of class 1 as the hub does.</summary>
    Private Shared Function CheckInOeffnen() As frmCheckIn
        ' Same setup as the grid check-in test: type 1, class 1.
        Aktuell.CheckInType = 1
        glbCheckInZeile = 1
        Dim f As New frmCheckIn
        Meldungen.Beantworten(Sub() f.Show())
        Return f
    End Function


    <Fact>
    Public Sub CheckInBezahltUeberDasGrid()
        PaarAnlegen(5, "Ntzahl", "Ntzahl")
        Dim f = CheckInOeffnen()
        Try
            ' Column 8 is the paid column.
            f.grdPaare.Row = 1 : f.grdPaare.Col = 8
            Ausloesen(f, "grdPaare_ClickEvent")
        Finally
            f.Close()
        End Try
        ' Only non-zero is checked, not a specific value for "paid".
        Assert.NotEqual(0, CInt(Sql("SELECT nenngeld_bezahlt FROM turnier_teilnehmer WHERE nr = ? AND paar = 5", TNr)))
    End Sub


    <Fact>
    Public Sub CheckInNachnennungOeffnetDieNennungen()
        PaarAnlegen(3, "Ntaaa", "Ntaaa")
        Dim f = CheckInOeffnen()
        Try
            Dim nr As String = Nothing
            ' The late entry opens the entry form modally on the current tournament.
            Assert.True(MitDialog(Of frmNennungen)(Sub() Ausloesen(f, "cmdNachnennung_Click"), Sub(n) nr = n.txtNr.Text))
            Assert.Equal(CStr(TNr), nr)
        Finally
            f.Close()
        End Try
    End Sub

    <Fact>
    Public Sub SternchenAusDerWeltrangliste()
        ' Age group 'NTS2' and discipline 'NTL' for class 1; the ranking rows use 'NTS' and '02'
        ' with 'NTL'.
        Sql("INSERT INTO abkuerzung (nr, art, abk, text) VALUES (31305, 'AK', 'NTS2', 'Nt Senioren 2'), (31306, 'D', 'NTL', 'Nt Latein')")
        Sql("UPDATE turnier_klassen SET `alter` = 31305, disziplin = 31306 WHERE nr = ? AND zeile = 1", TNr)
        PaarAnlegen(3, "Ntaaa", "Ntaaa")
        PaarAnlegen(4, "Ntbbb", "Ntbbb")
        PaarAnlegen(5, "Ntccc", "Ntccc")
        ' Couples 3 to 5 are persons 31306-31311. Each gets a MIN of 'NT' plus its nr.
        Sql("UPDATE einzelperson SET wdsf_min = CONCAT('NT', nr) WHERE nr BETWEEN 31306 AND 31311")
        Sql("INSERT INTO wdsf_weltrangliste (rang, min_herr, min_dame, altersklasse, altersgruppe, disziplin) VALUES (7, 'NT31306', 'NT31307', 'NTS', '02', 'NTL'), (9, 'NT31308', 'NT31309', 'NTS', '02', 'NTL'), (1, 'NT31310', 'NT31311', 'NTS', '02', 'STD')")
        Dim f = CheckInOeffnen()
        Try
            ' One couple is to be seeded into round 2.
            f.txtAnzPaareGesetzt.Text = "1"
            f.txtPaareSetzenInRunde.Text = "2"
            Ausloesen(f, "cmdSternchenSetzen_Click")
        Finally
            f.Close()
        End Try
        ' couple 5 is ranked in another discipline only
        Assert.Equal("3:7:2:2,4:9:1:0,5:-:1:0", Sql("SELECT GROUP_CONCAT(paar, ':', IFNULL(wdsf_rls_rang, '-'), ':', runde, ':', IFNULL(gesetzt_fuer_runde, 0) ORDER BY paar) FROM turnier_teilnehmer WHERE nr = ?", TNr))
    End Sub

    <Fact>
    Public Sub WdsfCheckInNachMinSuchenUndBezahlen()
        ' Couple 5 has no MINs and couple 6 (31312/31313) has them, so the search has to pick
        ' couple 6.
        PaarAnlegen(5, "Ntvorher", "Ntvorher")
        PaarAnlegen(6, "Ntwdsf", "Ntwdsf")
        Sql("UPDATE einzelperson SET wdsf_min = CONCAT('NT', nr) WHERE nr IN (31312, 31313)")
        Sql("INSERT INTO wdsf_paare (herr_min, dame_min) VALUES ('NT31312', 'NT31313')")
        ' These ini settings outlive the test, so the test writes its own values first.
        PrivIniSchreiben("CheckInMehrtaegig", "", "")
        PrivIniSchreiben("CheckInAnwesend", "0", "")
        PrivIniSchreiben("CheckInWDSFSelf", "0", "")
        Dim f As New frmWDSFCheckInSuche
        Try
            Meldungen.Beantworten(Sub() f.Show())
            f.txtMINherr.Text = "NT31312"
            f.txtMINdame.Text = "NT31313"
            Dim paar As String = Nothing
            ' A found couple opens in the entry form, which must show couple 6.
            Assert.True(MitDialog(Of frmNennungen)(Sub() Ausloesen(f, "cmdSuchen_Click"), Sub(n) paar = n.txtPaar.Text))
            Assert.Equal("6", paar)
            Ausloesen(f, "cmdBezahlt_Click")
            ' a couple the federation does not know is refused
            f.txtMINdame.Text = "NT00000"
            Assert.Contains(Ausloesen(f, "cmdSuchen_Click"), Function(t) t.StartsWith("Couple with these 2 MINs not found"))
        Finally
            f.Close()
        End Try
        ' After the search and the payment, couple 6 is both paid and checked in.
        Assert.Equal("1/1", Sql("SELECT CONCAT(nenngeld_bezahlt <> 0, '/', checkedin <> 0) FROM turnier_teilnehmer WHERE nr = ? AND paar = 6", TNr))
    End Sub

    <Fact>
    Public Sub WdsfNenngeldZeigtDieKlasse()
        ' Couple 9 is persons 31318/31319.
        PaarAnlegen(9, "Ntfee", "Ntfee")
        Sql("UPDATE turnier_klassen SET klassenbezeichnung_kurz = 'NtK1' WHERE nr = ? AND zeile = 1", TNr)
        Sql("UPDATE einzelperson SET wdsf_min = CONCAT('NT', nr) WHERE nr IN (31318, 31319)")
        Sql("INSERT INTO wdsf_paare (herr_min, dame_min) VALUES ('NT31318', 'NT31319')")
        PrivIniSchreiben("CheckInMehrtaegig", "", "")
        PrivIniSchreiben("CheckInWDSFSelf", "0", "")
        Dim f As New frmWDSFCheckInSuche
        Try
            Meldungen.Beantworten(Sub() f.Show())
            f.txtMINherr.Text = "NT31318"
            f.txtMINdame.Text = "NT31319"
            ' The entry-fee lookup raises no message, and its first row shows the class's short
            ' name.
            Assert.Empty(Ausloesen(f, "cmdEntryFee_Click"))
            Assert.Equal("NtK1", CStr(f.gridKlassen.Rows(0).Cells(0).Value))
        Finally
            f.Close()
        End Try
    End Sub

    <Fact>
    Public Sub CheckInAbschliessenDrucktDieKontrollliste()
        PaarAnlegen(3, "Ntaaa", "Ntaaa")
        ' The closing form reads the class from the ini.
        PrivIniSchreiben("Zeile", "1", "")
        Dim f As New frmCheckInAbschliessen
        Try
            Meldungen.Beantworten(Sub() f.Show())
            Assert.Empty(Ausloesen(f, "cmdBrowse_Click"))
            Dim v As frmCRViewer = Nothing
            ' The report viewer is not modal, so the test polls for it for up to 20 seconds.
            ' Meanwhile it pumps messages with DoEvents so the viewer can be created.
            Dim bis = Now.AddSeconds(20)
            Do While v Is Nothing AndAlso Now < bis
                Application.DoEvents()
                Threading.Thread.Sleep(100)
                v = New ArrayList(Application.OpenForms).OfType(Of frmCRViewer)().FirstOrDefault()
            Loop
            Assert.NotNull(v)
            ' Invoke runs the close on the thread that owns the viewer's handle.
            v.Invoke(Sub() v.Close())
        Finally
            f.Close()
        End Try
    End Sub

    <Fact>
    Public Sub CheckInAbschliessenEntschuldigtDieNichtEingechecktenUndSchliesstDieNennung()
        PaarAnlegen(3, "Ntaaa", "Ntaaa")
        PaarAnlegen(4, "Ntbbb", "Ntbbb")
        Sql("UPDATE turnier_teilnehmer SET checkedin = 1 WHERE nr = ? AND paar = 3", TNr)
        PrivIniSchreiben("Zeile", "1", "")
        ' The closing form also takes the round from the ini.
        PrivIniSchreiben("Runde", "1", "")
        Dim f As New frmCheckInAbschliessen
        Try
            Meldungen.Beantworten(Sub() f.Show())
            Ausloesen(f, "cmdStarten_Click")
            Assert.Equal("Anz. entschuldigte Paare: 1", f.lblAnzSaetze.Text)
        Finally
            f.Close()
        End Try
        ' The couple that was not checked in (4) is excused, and the class is closed for entries.
        Assert.Equal("3:0,4:1", Sql("SELECT GROUP_CONCAT(paar, ':', entschuldigt ORDER BY paar) FROM turnier_teilnehmer WHERE nr = ?", TNr))
        Assert.Equal(1, CInt(Sql("SELECT nennungsschluss FROM turnier_klassen WHERE nr = ? AND zeile = 1", TNr)))
    End Sub

    <Fact>
    Public Sub PaarInEineAndereKlasseKopieren()
        ' The target class 2 starts its numbering at start number 1.
        Sql("INSERT INTO turnier_klassen (nr, zeile, bezeichnung_lang, flaeche, zusammen_mit, min_startnummer) VALUES (?, 2, 'Nt Klasse 2', 1, 0, 1)", TNr)
        PaarAnlegen(8, "Ntkopie", "Ntkopie")
        ' The source couple has points, previous starts and a place. These values allow checking
        ' which of them carry over to the copy.
        Sql("UPDATE turnier_teilnehmer SET punktevor = 10, punkte = 4, anz_starts_vor = 3, punkte_notw = 0, platz = 2 WHERE nr = ? AND paar = 8", TNr)
        PrivIniSchreiben("Zeile", "1", "")
        Dim f As New frmTeilnehmerKopieren
        Try
            Meldungen.Beantworten(Sub() f.Show())
            Waehlen(f.cboZeile, 1)
            f.txtPaar.Text = "8"
            f.txtNrNeu.Text = CStr(TNr)
            Waehlen(f.cboZeileNeu, 2)
            ' An empty new number lets the copy take its own number. The assertion therefore finds
            ' the copy by the man, 31316.
            f.txtPaarNeu.Text = ""
            ' The box raised by the copy is answered No.
            Ausloesen(f, "cboKopieren_Click", DialogResult.No)
        Finally
            f.Close()
        End Try
        ' the couple keeps its class; its points and starts so far carry over, results do not
        Assert.Equal("14/4/0/1", Sql("SELECT CONCAT(punktevor, '/', anz_starts_vor, '/', platz, '/', runde) FROM turnier_teilnehmer WHERE nr = ? AND zeile = 2 AND herr = 31316", TNr))
        ' The original entry stays in class 1.
        Assert.Equal(1, CInt(Sql("SELECT COUNT(*) FROM turnier_teilnehmer WHERE nr = ? AND zeile = 1 AND paar = 8", TNr)))
    End Sub

    <Fact>
    Public Sub TurnierImportAusDerVerbandsdateiUeberFtp()
        Const Nr2 As Integer = 31302
        Sql("INSERT INTO turnier_stammdaten (nr, bezeichnung, nenngeld, datum) VALUES (?, 'Nt Import', 0, '2026-05-01')", Nr2)
        ' INSERT IGNORE leaves any row that already exists with these numbers in place. The final
        ' assertion looks up 'ALG' by abbreviation rather than by number.
        Sql("INSERT IGNORE INTO abkuerzung (nr, art, abk, text) VALUES (31300, 'AK', 'ALG', 'Nt Allgemein'), (31303, 'A', 'BW', 'Nt Bewerb')")
        Sql("INSERT INTO abkuerzung (nr, art, abk, text) VALUES (31301, 'K', 'NTA', 'Nt A-Klasse'), (31302, 'D', 'NTS', 'Nt Standard')")
        IO.File.WriteAllLines("/srv/dranovan-ftp/verband/gartafen_turniere_31302.csv",
            {"SATZ;INHALT", "TSD;VERANSTALTER=Nt Verein", "TSD;ORT=Ntstadt", "TKL;1;x;ALG;;NTA;NTS", "TKL;2;x;ALG;;NTA;NTS", "FUNKT;TL=Nt Leiter", "FUNKT;BS=Nt Beisitz"})
        PrivIniSchreiben("StammdatenFTPAdresse", "ftp://127.0.0.1:2021", "")
        PrivIniSchreiben("StammdatenFTPUID", "nt", "")
        ' The import works on the current tournament, which is restored to TNr in Finally.
        Aktuell.Nr = Nr2
        ' the saved date goes through the user's regional format (day.month.year)
        Dim kultur = Threading.Thread.CurrentThread.CurrentCulture
        Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("de-DE")
        ' the program's next free file number, as its own file reads take it
        Dim datei = "/srv/dranovan-ftp/verband/gartafen_turniere_31302.csv"
        ' Opening and closing the file yields the next free file number. If the import left its
        ' file open, the number would be higher afterwards.
        Dim frei = Function()
                       Dim n = SeqFileOpen(datei, "INPUT", "READ")
                       SeqFileClose(n)
                       Return n
                   End Function
        Dim vorher = frei()
        Try
            Using f As New frmImport
                Meldungen.Beantworten(Sub() f.Show())
                f.txtTKNr.Text = CStr(Nr2)
                ' The box raised by the import is answered No, and the import may raise no other
                ' message.
                Assert.Empty(Ausloesen(f, "cmdTurnierImportieren_Click", DialogResult.No))
            End Using
            ' the file read is closed again
            Assert.Equal(vorher, frei())
        Finally
            Threading.Thread.CurrentThread.CurrentCulture = kultur
            Aktuell.Nr = TNr
        End Try
        ' Organiser, place, the tournament's federation number, the leader and the first assessor
        ' all come from the file.
        Assert.Equal("Nt Verein/Ntstadt/31302/Nt Leiter/Nt Beisitz", Sql("SELECT CONCAT(veranstalter, '/', ort, '/', oetsvtkid, '/', turnierleiter, '/', beisitzer_1) FROM turnier_stammdaten WHERE nr = ?", Nr2))
        ' Both classes resolve their abbreviations to the codes inserted above.
        Assert.Equal(2, CInt(Sql("SELECT COUNT(*) FROM turnier_klassen WHERE nr = ? AND klasse = 31301 AND disziplin = 31302 AND `alter` = (SELECT nr FROM abkuerzung WHERE art = 'AK' AND abk = 'ALG')", Nr2)))
    End Sub

    <Fact>
    Public Sub TurnierImportOhneDateiAmServerEndetMitDerMeldung()
        PrivIniSchreiben("StammdatenFTPAdresse", "ftp://127.0.0.1:2021", "")
        PrivIniSchreiben("StammdatenFTPUID", "nt", "")
        Using f As New frmImport
            Meldungen.Beantworten(Sub() f.Show())
            ' No file exists on the server for 31303.
            f.txtTKNr.Text = "31303"
            Assert.Empty(Ausloesen(f, "cmdTurnierImportieren_Click", DialogResult.No))
        End Using
        ' The missing file is reported in the main form's status bar and not in a box.
        Assert.EndsWith("gartafen_turniere_31303.csv nicht gefunden!", Programm.Starten().stbMeldung.Text)
    End Sub

    <Fact>
    Public Sub CheckInStreichtEntschuldigte()
        PaarAnlegen(3, "Ntaaa", "Ntaaa")
        PaarAnlegen(4, "Ntbbb", "Ntbbb")
        ' Only the excused couple 3 is struck from the check-in.
        Sql("UPDATE turnier_teilnehmer SET entschuldigt = 1 WHERE nr = ? AND paar = 3", TNr)
        Dim f = CheckInOeffnen()
        Try
            Ausloesen(f, "cmdTeilnehmerStreichen_Click")
        Finally
            f.Close()
        End Try
        ' Couple 3 moves to zeile 9001 and couple 4 stays in class 1.
        Assert.Equal("1:4,9001:3", Sql("SELECT GROUP_CONCAT(zeile, ':', paar ORDER BY zeile) FROM turnier_teilnehmer WHERE nr = ?", TNr))
    End Sub

    <Fact>
    Public Sub CheckInAlleEincheckenLaesstEntschuldigte()
        PaarAnlegen(3, "Ntaaa", "Ntaaa")
        PaarAnlegen(4, "Ntbbb", "Ntbbb")
        ' Couple 4 is excused and must not be checked in by the bulk action.
        Sql("UPDATE turnier_teilnehmer SET entschuldigt = 1 WHERE nr = ? AND paar = 4", TNr)
        Dim f = CheckInOeffnen()
        Try
            Ausloesen(f, "cmdAlleEinchecken_Click")
            Assert.StartsWith("1 + 0", f.lblEingecheckt.Text)
        Finally
            f.Close()
        End Try
        ' Couple 3 is checked in; excused couple 4 is not.
        Assert.Equal("3:1,4:0", Sql("SELECT GROUP_CONCAT(paar, ':', checkedin ORDER BY paar) FROM turnier_teilnehmer WHERE nr = ? AND zeile = 1", TNr))
    End Sub
End Class
