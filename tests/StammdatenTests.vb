Imports System.Linq

''' <summary>Master data (code lists, dances per class, clubs, persons, points, schedule,
''' calendar, prize basis) and the helper dialogs frmBrowseDaten, frmDate, frmNewPath.
''' Test data: numeric keys 31100-31199, text keys starting with 'T15'.</summary>
Public Class StammdatenTests

    ' ---- code lists (frmAbkuerzung through the main window's menu handlers) ----

    <Fact>
    Public Sub TanzNeuSpeichernBlaetternLoeschen()
        Dim haupt = Programm.Starten()
        ' a value handed over to a list with no record yet starts the new record with it
        Sql("DELETE FROM abkuerzung WHERE art = 'T15LEER'")
        ' The value is set before the dialog opens; the form reads it while opening, and the check
        ' further down expects it to be used up afterwards.
        HWS.xDatenuebergabe = "T15Q"
        ' Beantworten runs the given action and returns the message texts raised during it, which
        ' the assertions then check. ImDialog opens the dialog with its first argument and drives
        ' the open form with its second.
        Meldungen.Beantworten(
            Sub() ImDialog(Of frmAbkuerzung)(Sub() Call New frmAbkuerzung().AbkuerzungErfassen(DRANOVANDbName & "DRANOVAN.MDB", "", "", "Leer", "Abkürzung;Text", "T15LEER"),
                Sub(f) Assert.Equal("T15Q", f.txtAbk.Text)))
        ' The handover must be cleared once the form has used it. If it were left set, the
        ' assertion fails here.
        Assert.Equal("", HWS.xDatenuebergabe)
        Sql("DELETE FROM abkuerzung WHERE abk LIKE 'T15%'")
        ' Only A and C exist, so the new B is made later in the gap between them. The steps below
        ' expect T15C to be the last record of Art T and T15A to come right before it.
        Sql("INSERT INTO abkuerzung (abk, text, art) VALUES ('T15A', 'T15 Erster', 'T'), ('T15C', 'T15 Dritter', 'T')")
        Dim texte = Meldungen.Beantworten(
            Sub() ImDialog(Of frmAbkuerzung)(Sub() haupt.mnuTaenze_Click(Nothing, Nothing),
                Sub(f)
                    Assert.Equal("Tänze", f.Text)
                    f.cmdLast.PerformClick()
                    Assert.Equal("T15C", f.txtAbk.Text)
                    ' Moving forward from the last record keeps T15C and raises the I31007 message
                    ' asserted at the end.
                    f.cmdNext.PerformClick()
                    Assert.Equal("T15C", f.txtAbk.Text)
                    f.cmdPrev.PerformClick()
                    Assert.Equal("T15A", f.txtAbk.Text)
                    ' The edited text is not saved explicitly. Moving to the next record stores
                    ' it, which the query on T15A proves.
                    f.txtText.Text = "T15 Erster geändert"
                    f.cmdNext.PerformClick()
                    ' From T15A the next record is T15C. The delete asks Q31003, and once that is
                    ' answered the record is gone (count 0 below) and the form falls back to T15A.
                    f.cmdLoeschen.PerformClick()
                    Assert.Equal("T15A", f.txtAbk.Text)
                    f.cmdNeu.PerformClick()
                    ' A new record takes its Art from the form's list, here "T" for dances.
                    Assert.Equal("T", f.txtArt.Text)
                    f.txtAbk.Text = "T15B"
                    f.txtText.Text = "T15 Zweiter"
                    ' The English text goes to the column texten.
                    f.txtTextEN.Text = "T15 second"
                    f.cmdSpeichern.PerformClick()
                End Sub))
        Assert.Equal("T15 Erster geändert", CStr(Sql("SELECT text FROM abkuerzung WHERE art = 'T' AND abk = 'T15A'")))
        Assert.Equal(0L, CLng(Sql("SELECT COUNT(*) FROM abkuerzung WHERE abk = 'T15C'")))
        Assert.Equal("T15 second", CStr(Sql("SELECT texten FROM abkuerzung WHERE art = 'T' AND abk = 'T15B'")))
        Assert.Contains("I31007: Kein weiterer Datensatz vorhanden", texte)
        Assert.Contains("Q31003: Datensatz wirklich löschen?", texte)
    End Sub
    ''' <summary>Makes one code of each Art and returns their Nr by Art.</summary>
    Private Shared Function Codes(ByVal ParamArray arten() As String) As Dictionary(Of String, Integer)
        Dim nr As New Dictionary(Of String, Integer)
        For Each art In arten
            Sql("INSERT INTO abkuerzung (abk, text, art) VALUES (?, ?, ?)", "T15" & art, "T15 Code " & art, art)
            nr(art) = CInt(Sql("SELECT nr FROM abkuerzung WHERE art = ? AND abk = ?", art, "T15" & art))
        Next
        Return nr
    End Function

    Private Shared Sub Waehlen(ByVal cbo As ComboBox, ByVal text As String)
        ' FindStringExact gives -1 when the text is missing. That clears the selection, so the
        ' assertion below, with the text as its message, names the entry that was not found.
        cbo.SelectedIndex = cbo.FindStringExact(text)
        Assert.True(cbo.SelectedIndex >= 0, text)
    End Sub

    ' ---- dances per class (frmTaenze, frmTaenzeBrowse) ----

    <Fact>
    Public Sub TanzProKlasseSpeichernNurMitAllenFeldern()
        Dim haupt = Programm.Starten()
        ' The join removes dance rows that reference T15 codes from earlier runs, including rows
        ' saved by the dialog under numbers outside 31100–31199. The codes can only be deleted
        ' after that.
        Sql("DELETE t FROM taenze t JOIN abkuerzung a ON a.nr = t.tanz WHERE a.abk LIKE 'T15%'")
        Sql("DELETE FROM abkuerzung WHERE abk LIKE 'T15%'")
        Dim nr = Codes("AK", "K", "D", "A", "T")
        ' A row with these codes already exists. So the count on alternr below starts at 1, and
        ' any row saved by the first attempt would raise it.
        Sql("INSERT INTO taenze (nr, zeile, tanz, alternr, klasse, disziplin, turnierart) VALUES (31100, 1, ?, ?, ?, ?, ?)", nr("T"), nr("AK"), nr("K"), nr("D"), nr("A"))
        Dim texte = Meldungen.Beantworten(
            Sub() ImDialog(Of frmTaenze)(Sub() haupt.mnuTaenzeKlasse_Click(Nothing, Nothing),
                Sub(f)
                    f.cmdNeu.PerformClick()
                    f.txtZeile.Text = "3"
                    Waehlen(f.cboAlter, "T15 Code AK")
                    Waehlen(f.cboKlasse, "T15 Code K")
                    Waehlen(f.cboDisziplin, "T15 Code D")
                    Waehlen(f.cboTurnierart, "T15 Code A")
                    ' All fields are filled except the dance, so the first save must be refused.
                    f.cboTanz.SelectedIndex = -1
                    f.cmdSpeichern.PerformClick()
                    ' Still only the prepared row: the refused save wrote nothing.
                    Assert.Equal(1L, CLng(Sql("SELECT COUNT(*) FROM taenze WHERE alternr = ?", nr("AK"))))
                    Waehlen(f.cboTanz, "T15 Code T")
                    ' Same record, now with the dance chosen; this save goes through without a
                    ' message.
                    f.cmdSpeichern.PerformClick()
                End Sub))
        ' Exactly one message in the whole dialog, the missing-field notice. The second save
        ' therefore raised none.
        Assert.Equal({"Zumindest ein Feld ist nicht ausgefüllt, Datensatz wurde daher nicht gespeichert!"}, texte.ToArray())
        Assert.Equal(1L, CLng(Sql("SELECT COUNT(*) FROM taenze WHERE zeile = 3 AND tanz = ? AND alternr = ? AND klasse = ? AND disziplin = ? AND turnierart = ?",
                                  nr("T"), nr("AK"), nr("K"), nr("D"), nr("A"))))
        ' Removes the prepared row. The row the dialog saved is removed by the join at the start
        ' of the next run.
        Sql("DELETE FROM taenze WHERE nr BETWEEN 31100 AND 31199")
    End Sub
    ' ---- clubs and persons ----

    <Fact>
    Public Sub KlubNeuUndAendern()
        Programm.Starten()
        Sql("DELETE FROM person WHERE vorname LIKE 'T15%'")
        Dim f As New frmKlubs
        Dim texte = Meldungen.Beantworten(
            Sub()
                f.Show()
                f.cmdNeu.PerformClick()
                f.txtVorname.Text = "T15 TSC"
                f.txtName.Text = "T15 Grün-Gold"
                ' Saving a new club fills txtNr with the number the database gave it, which the
                ' next line compares.
                f.cmdSpeichern.PerformClick()
                Assert.Equal(CLng(Sql("SELECT nr FROM person WHERE vorname = 'T15 TSC'")), CLng(f.txtNr.Text))
                f.txtName.Text = "T15 Blau-Weiß"
                ' The second save with the shown number updates the same record. The count of one
                ' below shows no second record was added.
                f.cmdSpeichern.PerformClick()
            End Sub)
        Assert.Empty(texte)
        ' an emptied number: the unknown number is told, and saving stores nothing
        texte = Meldungen.Beantworten(
            Sub()
                ' Without a number the save finds no record. It reports this once (Assert.Single)
                ' and neither inserts "T15 Rot" nor changes the saved name.
                f.txtNr.Text = ""
                f.txtName.Text = "T15 Rot"
                f.cmdSpeichern.PerformClick()
                f.Close()
            End Sub)
        Assert.Single(texte)
        Assert.Equal(0L, CLng(Sql("SELECT COUNT(*) FROM person WHERE zuname = 'T15 Rot'")))
        Assert.Equal("T15 Blau-Weiß", CStr(Sql("SELECT zuname FROM person WHERE vorname = 'T15 TSC'")))
        Assert.Equal(1L, CLng(Sql("SELECT COUNT(*) FROM person WHERE vorname = 'T15 TSC'")))
        ' a club list that takes no new record: "Neu" shows the error once and returns
        Dim g As New frmKlubs
        texte = Meldungen.Beantworten(
            Sub()
                g.Show()
                ' Reflection replaces the form's private recordset with a DAO snapshot. A snapshot
                ' cannot be edited, so adding a record fails, and the form's error handler reports
                ' it with the "[cmdNeu]: " prefix.
                GetType(frmKlubs).GetField("rsKlubs", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).SetValue(g,
                    DbXOpenRecordset(dbDRANOVAN, "SELECT * FROM person", DAO.RecordsetTypeEnum.dbOpenSnapshot, Nothing, Nothing, 0, Nothing))
                g.cmdNeu.PerformClick()
                g.Close()
            End Sub)
        Assert.Single(texte)
        Assert.StartsWith("[cmdNeu]: ", texte(0))
    End Sub

    <Fact>
    Public Sub PersonNeuMitKlubBundeslandUndNation()
        Programm.Starten()
        Sql("DELETE FROM einzelperson WHERE zuname LIKE 'T15%'")
        Sql("DELETE FROM person WHERE vorname LIKE 'T15%'")
        Sql("DELETE FROM abkuerzung WHERE abk LIKE 'T15%'")
        Dim nr = Codes("BL", "NA")
        Sql("INSERT INTO person (zuname, vorname) VALUES ('T15 Klub Personen', 'T15 TC')")
        ' A known number, 31499, is prepared for the digit-by-digit lookup further down.
        Sql("INSERT INTO einzelperson (nr, zuname) VALUES (31499, 'T15Nummer')")
        Dim klub = CLng(Sql("SELECT nr FROM person WHERE vorname = 'T15 TC'"))
        Dim f As New frmPersonen
        Dim texte = Meldungen.Beantworten(
            Sub()
                f.Show()
                f.cmdNeu.PerformClick()
                f.txtZuname.Text = "T15Muster"
                f.txtVorname.Text = "Erika"
                ' Entered in lower case; the stored value is checked as "W".
                f.txtGeschlecht.Text = "w"
                Waehlen(f.cboKlub, "T15 Klub Personen")
                Waehlen(f.cboBundesland, "T15 Code BL")
                Waehlen(f.cboNation, "T15 Code NA")
                f.cmdSpeichern.PerformClick()
                ' a number typed digit by digit is looked up when the box is left
                Ereignis(f, "txtNr_Enter")
                ' Each partial number such as 3 or 314 passes through the text box. The empty
                ' message list at the end shows none of them raised a message before the box was
                ' left.
                For Each teil In {"3", "31", "314", "3149", "31499"} : f.txtNr.Text = teil : Next
                Ereignis(f, "txtNr_Leave")
                Assert.Equal("T15Nummer", f.txtZuname.Text)
                f.Close()
            End Sub)
        Assert.Empty(texte)
        Dim nrPerson = CLng(Sql("SELECT nr FROM einzelperson WHERE zuname = 'T15Muster'"))
        Assert.Equal("W", CStr(Sql("SELECT geschlecht FROM einzelperson WHERE nr = ?", nrPerson)))
        ' The club number is compared as text, whatever type the column returns.
        Assert.Equal(CStr(klub), CStr(Sql("SELECT klub FROM einzelperson WHERE nr = ?", nrPerson)))
        Assert.Equal(nr("BL"), CInt(Sql("SELECT bundesland FROM einzelperson WHERE nr = ?", nrPerson)))
        Assert.Equal(CStr(nr("NA")), CStr(Sql("SELECT nation FROM einzelperson WHERE nr = ?", nrPerson)))
        ' The minimum number is "8" followed by the person number padded to seven digits. Person
        ' 1234 gives "80001234".
        Assert.Equal("8" & nrPerson.ToString("D7"), CStr(Sql("SELECT wdsf_min FROM einzelperson WHERE nr = ?", nrPerson)))
        ' With no partner chosen the new person is stored with -1.
        Assert.Equal(-1, CInt(Sql("SELECT tanzt_mit FROM einzelperson WHERE nr = ?", nrPerson)))
    End Sub

    <Fact>
    Public Sub PersonMitPartnerNeu()
        Programm.Starten()
        Sql("DELETE FROM einzelperson WHERE zuname LIKE 'T15%'")
        ' The partner starts unlinked, with -1.
        Sql("INSERT INTO einzelperson (zuname, vorname, tanzt_mit) VALUES ('T15Partnerin', 'Erika', -1)")
        Dim f As New frmPersonen
        Dim texte = Meldungen.Beantworten(
            Sub()
                f.Show()
                f.cmdNeu.PerformClick()
                f.txtZuname.Text = "T15Tänzer"
                f.txtVorname.Text = "Max"
                Waehlen(f.cbotanztmit, "T15Partnerin Erika")
                ' Saving the new dancer with the chosen partner writes his number into the
                ' partner's tanzt_mit, as the last assertion shows.
                f.cmdSpeichern.PerformClick()
                ' After the save the partner list includes the new dancer as "surname first name",
                ' so the list is rebuilt by the save.
                Waehlen(f.cbotanztmit, "T15Tänzer Max")
                f.Close()
            End Sub)
        Assert.Empty(texte)
        Assert.Equal(CInt(Sql("SELECT nr FROM einzelperson WHERE zuname = 'T15Tänzer'")), CInt(Sql("SELECT tanzt_mit FROM einzelperson WHERE zuname = 'T15Partnerin'")))
    End Sub

    ' ---- promotion points, points logic ----

    <Fact>
    Public Sub AufstiegspunkteNeuUndAendern()
        Programm.Starten()
        Sql("DELETE a FROM aufstiegspunkte a JOIN abkuerzung k ON k.nr = a.alternr WHERE k.abk LIKE 'T15%'")
        Sql("DELETE FROM abkuerzung WHERE abk LIKE 'T15%'")
        Dim nr = Codes("AK", "K", "D")
        Dim f As New frmAufstiegspunkte
        Dim texte = Meldungen.Beantworten(
            Sub()
                f.Show()
                f.cmdNeu.PerformClick()
                Waehlen(f.cboAlter, "T15 Code AK")
                Waehlen(f.cboKlasse, "T15 Code K")
                Waehlen(f.cboDisziplin, "T15 Code D")
                f.txtPunkte.Text = "12"
                f.cmdSpeichern.PerformClick()
                f.txtPunkte.Text = "14"
                ' The second save of the same record updates it, so the points read back are 14
                ' and not 12.
                f.cmdSpeichern.PerformClick()
                f.Close()
            End Sub)
        Assert.Empty(texte)
        Assert.Equal(14.0, CDbl(Sql("SELECT punkte FROM aufstiegspunkte WHERE alternr = ? AND klasse = ? AND disziplin = ?", nr("AK"), nr("K"), nr("D"))))
    End Sub

    <Fact>
    Public Sub PunktelogikNeuUndAendern()
        Programm.Starten()
        Sql("DELETE FROM punkte_logik WHERE bezeichnung LIKE 'T15%'")
        Dim f As New frmPunkteLogik
        Dim texte = Meldungen.Beantworten(
            Sub()
                f.Show()
                f.cmdNeu.PerformClick()
                f.txtBezeichnung.Text = "T15 Punkte"
                f.txtMaxPunkte.Text = "18"
                f.txtMaxPlatz.Text = "10"
                f.txtPunkteProPaar.Text = "1"
                f.txtGleichheit.Text = "2"
                f.txtLetzter.Text = "3"
                f.cmdSpeichern.PerformClick()
                f.txtMaxPunkte.Text = "20"
                ' A second save updates the record, so only one "T15 Punkte" row exists and it
                ' holds 20.
                f.cmdSpeichern.PerformClick()
                f.Close()
            End Sub)
        Assert.Empty(texte)
        Assert.Equal(1L, CLng(Sql("SELECT COUNT(*) FROM punkte_logik WHERE bezeichnung = 'T15 Punkte'")))
        Assert.Equal(20.0, CDbl(Sql("SELECT maxpunkte FROM punkte_logik WHERE bezeichnung = 'T15 Punkte'")))
        ' the tie rule (1 or 2) and the points for the last place are numbers
        Assert.Equal("2 3", CStr(Sql("SELECT CONCAT(gleichheit, ' ', letzter) FROM punkte_logik WHERE bezeichnung = 'T15 Punkte'")))
    End Sub
    ' ---- schedule entry grid, tournament calendar, prize basis ----

    <Fact>
    Public Sub AblaufeingabeSpeichertUeberDataAdapter()
        Programm.Starten()
        Sql("DELETE FROM turnier_abfolge WHERE nr = 31100")
        ' Three rows for tournament 31100, the third with stream 0. The grid is expected to show
        ' only the first two.
        Sql("INSERT INTO turnier_abfolge (nr, zeile, runde, stream, reihenfolge, dauer) VALUES (31100, 1, 1, 1, 1, '00:10:00'), (31100, 2, 1, 1, 2, '00:12:00'), (31100, 3, 1, 0, 3, '00:05:00')")
        Dim alt = Global_Renamed.Aktuell.Nr
        ' The form loads the schedule of the current tournament. The old number is restored in
        ' Finally, so a failing assertion does not leave it changed for other tests.
        Global_Renamed.Aktuell.Nr = 31100
        Try
            Dim f As New frmAblaufeingabe
            Dim texte = Meldungen.Beantworten(
                Sub()
                    f.Show()
                    ' The new-row placeholder of the grid is not counted.
                    Assert.Equal(2, f.DBGrid1.Rows.Cast(Of DataGridViewRow)().Count(Function(r) Not r.IsNewRow))
                    f.DBGrid1.CurrentCell = f.DBGrid1.Rows(0).Cells("dauer")
                    f.DBGrid1.BeginEdit(True)
                    ' Text in the editing control is still a pending edit.
                    f.DBGrid1.EditingControl.Text = "00:25:00"
                    ' Moving the current cell to another row commits the pending edit to the
                    ' grid's data. Without this step the save would not see "00:25:00".
                    f.DBGrid1.CurrentCell = f.DBGrid1.Rows(1).Cells("dauer")
                    f.cmdSpeichern.PerformClick()
                    f.Close()
                End Sub)
            Assert.Empty(texte)
        Finally
            Global_Renamed.Aktuell.Nr = alt
        End Try
        Assert.Equal("00:25:00", CStr(Sql("SELECT CAST(dauer AS CHAR) FROM turnier_abfolge WHERE nr = 31100 AND zeile = 1")))
        ' The untouched second row keeps its value, so the save writes back only what changed.
        Assert.Equal("00:12:00", CStr(Sql("SELECT CAST(dauer AS CHAR) FROM turnier_abfolge WHERE nr = 31100 AND zeile = 2")))
    End Sub

    <Fact>
    Public Sub TurnierkalenderAendertTurnier()
        Dim haupt = Programm.Starten()
        Sql("DELETE FROM turnier_stammdaten WHERE nr = 31100")
        Sql("DELETE FROM adresse WHERE name1 LIKE 'T15%'")
        Sql("INSERT INTO turnier_stammdaten (nr, ort, datum, klassen) VALUES (31100, 'T15 Ort', '2025-03-01', 'D C')")
        ' Two halls with different postcodes, so the place list can be checked for filtering by
        ' postcode.
        Sql("INSERT INTO adresse (name1, plz) VALUES ('T15 Halle', 4020), ('T15 Saal', 1010)")
        Dim halle = CLng(Sql("SELECT nr FROM adresse WHERE name1 = 'T15 Halle'"))
        Dim alt = Global_Renamed.Aktuell.Nr
        Global_Renamed.Aktuell.Nr = 31100
        Try
            Dim texte = Meldungen.Beantworten(
                Sub() ImDialog(Of frmTurnierkalender)(Sub() haupt.mnuTurnierkalender_Click(Nothing, Nothing),
                    Sub(f)
                        Assert.Equal("31100", f.txtNr.Text)
                        Assert.Equal("D C", f.txtKlassen.Text)
                        f.txtKlassen.Text = "D C B"
                        ' With postcode 4020 entered, focusing the place box fills it only with
                        ' places of that postcode. "T15 Saal" (1010) is therefore not offered.
                        f.txtPLZ.Text = "4020"
                        f.ActiveControl = f.cboTurnierort
                        Assert.Equal(-1, f.cboTurnierort.FindStringExact("T15 Saal"))
                        Waehlen(f.cboTurnierort, "T15 Halle")
                        f.cmdSpeichern.PerformClick()
                    End Sub))
            Assert.True(texte.Count = 0, String.Join(" | ", texte))
        Finally
            Global_Renamed.Aktuell.Nr = alt
        End Try
        Assert.Equal("D C B", CStr(Sql("SELECT klassen FROM turnier_stammdaten WHERE nr = 31100")))
        ' The place is stored as the address number, not its name.
        Assert.Equal(CStr(halle), CStr(Sql("SELECT turnierort FROM turnier_stammdaten WHERE nr = 31100")))
    End Sub

    <Fact>
    Public Sub PreisbasisNeuUndAendern()
        Programm.Starten()
        Sql("DELETE FROM turnier_preisebasis WHERE nr = 31100")
        ' The prize form takes the tournament number from the default instance of the master data
        ' form, as the first check in the dialog shows.
        Global.DRANOVAN.My.MyProject.Forms.frmTurnierstammdaten.txtNr.Text = "31100"
        Dim texte = Meldungen.Beantworten(
            Sub() ImDialog(Of frmTurnierPreiseBasis)(Sub() Global.DRANOVAN.My.MyProject.Forms.frmTurnierPreiseBasis.ShowDialog(),
                Sub(f)
                    Assert.Equal("31100", f.txtNr.Text)
                    ' This choice is stored as type 2, the value the final query filters on.
                    Waehlen(f.cboType, "erhalten alle Finalisten")
                    f.txtPlatz.Text = "1"
                    f.txtText.Text = "T15 Pokal"
                    f.cmdSpeichern.PerformClick()
                    f.txtText.Text = "T15 Pokal und Urkunde"
                    ' The second save changes the same place-1 record instead of adding one.
                    f.cmdSpeichern.PerformClick()
                End Sub))
        Assert.Empty(texte)
        Assert.Equal("T15 Pokal und Urkunde", CStr(Sql("SELECT text FROM turnier_preisebasis WHERE nr = 31100 AND platz = 1 AND type = 2")))
    End Sub
    ' ---- helper dialogs ----

    ''' <summary>Raises a control's own Click or DoubleClick, as a mouse click on it does.</summary>
    Private Shared Sub Klicken(ByVal c As Control, Optional ByVal doppelt As Boolean = False)
        ' OnClick and OnDoubleClick are protected, so they are called through reflection. They
        ' raise the Click or DoubleClick event, so the form's handlers for those events run.
        GetType(Control).GetMethod(If(doppelt, "OnDoubleClick", "OnClick"), Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(c, {EventArgs.Empty})
    End Sub

    <Fact>
    Public Sub DatumWaehlenUeberTageslabel()
        Programm.Starten()
        ' the program's own locale: day.month.year
        Dim kultur = Threading.Thread.CurrentThread.CurrentCulture
        ' The date string below is written day.month.year and has to be read in that order.
        Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("de-DE")
        Dim d As Object = "12.03.2025"
        Dim ergebnis As Object = Nothing
        Dim texte As List(Of String)
        Try
            texte = Meldungen.Beantworten(
            Sub() ImDialog(Of frmDate)(Sub() ergebnis = Calendar.GetDate(d),
                Sub(f)
                    ' The month view has 37 day labels, indexes 0 to 36. A day number appears on
                    ' only one of them, so First finds the label showing that day.
                    Dim tag20 = Enumerable.Range(0, 37).Select(Function(i) f.lblDay(CShort(i))).First(Function(l) l.Text = "20")
                    Dim tag12 = Enumerable.Range(0, 37).Select(Function(i) f.lblDay(CShort(i))).First(Function(l) l.Text = "12")
                    ' The day passed in is marked with a Fixed3D border.
                    Assert.Equal(BorderStyle.Fixed3D, tag12.BorderStyle)
                    Klicken(tag20)
                    Assert.Equal(BorderStyle.Fixed3D, tag20.BorderStyle)
                    ' A single click moves the mark: the new day gets the border and the old one
                    ' loses it.
                    Assert.Equal(BorderStyle.None, tag12.BorderStyle)
                    ' The double click takes the marked day as the result, which the date check
                    ' below reads.
                    Klicken(tag20, True)
                End Sub))
        Finally
            ' The previous culture is restored even when an assertion fails, so later tests parse
            ' dates as before.
            Threading.Thread.CurrentThread.CurrentCulture = kultur
        End Try
        Assert.Empty(texte)
        Assert.Equal(New Date(2025, 3, 20), CDate(ergebnis))
    End Sub

    ''' <summary>Runs a form's own event handler, as the event it handles does.</summary>
    Private Shared Sub Ereignis(ByVal f As Form, ByVal handler As String)
        ' The handler is private, so it is found by name with NonPublic binding. It is passed
        ' Nothing as sender, so it must not rely on the sender.
        f.GetType().GetMethod(handler, Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(f, {Nothing, EventArgs.Empty})
    End Sub

    ''' <summary>Searches in the open frmBrowseDaten, clicks the row whose first column is nr, closes it and returns the numbers found.</summary>
    Private Shared Function SuchenUndWaehlen(ByVal suche As String, ByVal nr As Long) As String()
        ' Single fails unless exactly one browse window is open, so the caller must have opened it
        ' just before.
        Dim b = Application.OpenForms.OfType(Of frmBrowseDaten)().Single()
        Try
            b.txtSuchbegriff.Text = suche
            b.cmdStart.PerformClick()
            Dim zeilen As New List(Of String)
            ' Row 0 is the header, so results start at row 1. Rows with an empty first column are
            ' skipped.
            For i = 1 To b.grdAuswahl.Rows - 1
                b.grdAuswahl.Row = i
                b.grdAuswahl.Col = 0
                If b.grdAuswahl.CtlText <> "" Then zeilen.Add(b.grdAuswahl.CtlText)
            Next
            ' List indexes start at 0 and grid rows at 1, after the header. For example, with
            ' found numbers "5" and "7" and nr 7, the index is 1 and the row is 2. If nr is not
            ' found, the row becomes 0, the header.
            b.grdAuswahl.Row = zeilen.IndexOf(CStr(nr)) + 1
            b.grdAuswahl.Col = 2
            Ereignis(b, "grdAuswahl_ClickEvent")
            ' The found numbers are returned so callers can check how many rows the search
            ' produced.
            Return zeilen.ToArray()
        Finally
            ' The browse window is closed even when the search or click fails, so the next test
            ' finds none open.
            b.Close()
        End Try
    End Function

    <Fact>
    Public Sub KlubSuchenUndWaehlen()
        Programm.Starten()
        Sql("DELETE FROM person WHERE vorname LIKE 'T15%'")
        Sql("INSERT INTO person (zuname, vorname) VALUES ('T15 Such Eins', 'T15 TSC'), ('T15 Such Zwei', 'T15 TSC'), ('T15 Anders', 'T15 TSC')")
        Dim zwei = CLng(Sql("SELECT nr FROM person WHERE zuname = 'T15 Such Zwei'"))
        Dim f As New frmKlubs
        Dim zeilen As String() = Nothing
        Dim texte = Meldungen.Beantworten(
            Sub()
                f.Show()
                f.cmdBrowse.PerformClick()
                ' The trailing * matches the two "Such" clubs but not "T15 Anders", so two rows
                ' are expected.
                zeilen = SuchenUndWaehlen("T15 Such*", zwei)
                Assert.Equal(CStr(zwei), f.txtNr.Text)
                Assert.Equal("T15 Such Zwei", f.txtName.Text)
                f.Close()
            End Sub)
        Assert.Empty(texte)
        Assert.Equal(2, zeilen.Length)
    End Sub

    <Fact>
    Public Sub CodeSuchenGibtNummerZurueck()
        Dim haupt = Programm.Starten()
        Sql("DELETE FROM abkuerzung WHERE abk LIKE 'T15%'")
        Dim nr = Codes("T", "SZ")
        ' A third dance code whose text does not start with "T15 Code", so the search must leave
        ' it out.
        Sql("INSERT INTO abkuerzung (abk, text, art) VALUES ('T15Z', 'T15 Zuletzt', 'T')")
        Dim zeilen As String() = Nothing
        Dim texte = Meldungen.Beantworten(
            Sub() ImDialog(Of frmAbkuerzung)(Sub() haupt.mnuTaenze_Click(Nothing, Nothing),
                Sub(f)
                    ' The form first shows another record, so the test can see that the chosen
                    ' search result replaces it.
                    f.cmdLast.PerformClick()
                    f.cmdSuchen.PerformClick()
                    zeilen = SuchenUndWaehlen("T15 Code*", nr("T"))
                    Assert.Equal(CStr(nr("T")), f.txtNr.Text)
                    Assert.Equal("T15T", f.txtAbk.Text)
                End Sub))
        Assert.Empty(texte)
        ' the search runs over the whole table, not only the form's own Art
        Assert.Equal({CStr(nr("T")), CStr(nr("SZ"))}, zeilen.OrderBy(Function(z) CLng(z)).ToArray())
    End Sub

    <Fact>
    Public Sub TanzlisteKlickZeigtEintrag()
        Dim haupt = Programm.Starten()
        Sql("DELETE t FROM taenze t JOIN abkuerzung a ON a.nr = t.tanz WHERE a.abk LIKE 'T15%'")
        Sql("DELETE FROM abkuerzung WHERE abk LIKE 'T15%'")
        Dim nr = Codes("AK", "K", "D", "A", "T")
        For zeile = 1 To 2
            ' No nr is given, so the database assigns one. The numbers are read back by row and
            ' dance in the next line.
            Sql("INSERT INTO taenze (zeile, tanz, alternr, klasse, disziplin, turnierart) VALUES (?, ?, ?, ?, ?, ?)", zeile, nr("T"), nr("AK"), nr("K"), nr("D"), nr("A"))
        Next
        Dim ersterUndZweiter = {1, 2}.Select(Function(z) CStr(Sql("SELECT nr FROM taenze WHERE zeile = ? AND tanz = ?", z, nr("T")))).ToArray()
        Meldungen.Beantworten(
            Sub() ImDialog(Of frmTaenze)(Sub() haupt.mnuTaenzeKlasse_Click(Nothing, Nothing),
                Sub(f)
                    ' Finds the grid row whose first column shows the given number, makes it
                    ' current, runs the grid's click handler and returns the messages that click
                    ' raised.
                    Dim klick = Function(satz As String) As List(Of String)
                                    f.grdTaenze.Col = 0
                                    ' The search sets Row for each candidate while comparing. The
                                    ' final assignment then sets the first matching row.
                                    f.grdTaenze.Row = Enumerable.Range(1, f.grdTaenze.Rows - 1).First(
                                        Function(i)
                                            f.grdTaenze.Row = i
                                            Return f.grdTaenze._Text = satz
                                        End Function)
                                    Return Meldungen.Beantworten(Sub() Ereignis(f, "grdTaenze_ClickEvent"))
                                End Function
                    ' the click saves the shown entry first: whatever the table starts with, then our first row
                    klick(ersterUndZweiter(0))
                    ' The second click saves the entry shown after the first click and raises no
                    ' message.
                    Assert.Empty(klick(ersterUndZweiter(1)))
                    Assert.Equal(ersterUndZweiter(1), f.txtNr.Text)
                    Assert.Equal("2", f.txtZeile.Text)
                    Assert.Equal("T15 Code K", f.cboKlasse.Text)
                    Assert.Equal("T15 Code T", f.cboTanz.Text)
                End Sub))
    End Sub

    <Fact>
    Public Sub TanzBrowseGitterWaechstMitFenster()
        Dim haupt = Programm.Starten()
        Meldungen.Beantworten(
            Sub() ImDialog(Of frmTaenze)(Sub() haupt.mnuTaenzeKlasse_Click(Nothing, Nothing),
                Sub(f) ImDialog(Of frmTaenzeBrowse)(Sub() f.cmdBrowse.PerformClick(),
                    Sub(b)
                        Dim breite = b.DBGrid1.Width, hoehe = b.DBGrid1.Height
                        ' The window grows by 100 by 40.
                        b.Size = New Drawing.Size(b.Width + 100, b.Height + 40)
                        ' The grid grows by the same amounts, so it follows both the right and
                        ' bottom edges of the window.
                        Assert.Equal(breite + 100, b.DBGrid1.Width)
                        Assert.Equal(hoehe + 40, b.DBGrid1.Height)
                        ' The cancel button keeps its left edge at the window width minus its own
                        ' width minus 50, so it moves with the right edge.
                        Assert.Equal(b.Width - b.cmdAbbrechen.Width - 50, b.cmdAbbrechen.Left)
                    End Sub)))
    End Sub

    <Fact>
    Public Sub UngueltigerPfadWirdAngelegt()
        Programm.Starten()
        Dim ordner = IO.Path.Combine(IO.Path.GetTempPath(), "t15-neuer-pfad")
        ' The folder must be missing for the dialog to appear. Directory.Delete without the
        ' recursive flag only removes it when it is empty.
        If IO.Directory.Exists(ordner) Then IO.Directory.Delete(ordner)
        Dim datei = ordner & "\liste.txt"
        Dim ergebnis As Short = -1
        Dim texte = Meldungen.Beantworten(
            Sub() ImDialog(Of frmNewPath)(Sub() ergebnis = Utilities.DateiFehler(76, datei),
                Sub(f)
                    ' The dialog offers the file's folder, with a trailing backslash, and names
                    ' the full file in its message.
                    Assert.Equal(ordner & "\", f.txtPfad.Text)
                    Assert.Contains(datei, f.lblMeldung.Text)
                    f.cmdAnlegen.PerformClick()
                End Sub))
        Assert.Empty(texte)
        ' After the folder is created the function returns 0.
        Assert.Equal(0S, ergebnis)
        Assert.True(IO.Directory.Exists(ordner))
        ' The folder is deleted again, so the second call also finds the path missing.
        IO.Directory.Delete(ordner)
        ' "Ändern" with an edited path: the caller's file name gets the new path
        texte = Meldungen.Beantworten(
            Sub() ImDialog(Of frmNewPath)(Sub() Utilities.DateiFehler(76, datei),
                Sub(f)
                    ' An edited path must end in a backslash, because the file name is appended to
                    ' it directly.
                    f.txtPfad.Text = "C:\anders\"
                    f.cmdAendern.PerformClick()
                    f.Close()
                End Sub))
        Assert.Empty(texte)
        ' DateiFehler takes the file name by reference: "C:\anders\" plus the old file name
        ' "liste.txt" gives the new value.
        Assert.Equal("C:\anders\liste.txt", datei)
    End Sub

    <Fact>
    Public Sub DatumMonatBeginntSonntag()
        Programm.Starten()
        Dim kultur = Threading.Thread.CurrentThread.CurrentCulture
        ' the regional orders day-month-year, month-day-year and year-month-day
        For Each name In {"de-DE", "en-US", "sv-SE"}
            Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo(name)
            ' ToShortDateString writes the date in each culture's own order, so GetDate must read
            ' all three orders.
            Dim d As Object = New Date(2025, 6, 10).ToShortDateString()
            Try
                Dim texte = Meldungen.Beantworten(
                    Sub() ImDialog(Of frmDate)(Sub() Calendar.GetDate(d),
                        Sub(f)
                            ' 1 June 2025 is a Sunday: last column of the first row
                            Assert.Equal("1", f.lblDay(6).Text)
                            ' With day 1 at index 6, day n sits at index n + 5, so day 10 is at
                            ' 15.
                            Assert.Equal("10", f.lblDay(15).Text)
                            Assert.Equal(BorderStyle.Fixed3D, f.lblDay(15).BorderStyle)
                            ' Only the given day carries a border; every other label of the 37 has
                            ' none.
                            Assert.Equal(1, Enumerable.Range(0, 37).Count(Function(i) f.lblDay(CShort(i)).BorderStyle <> BorderStyle.None))
                        End Sub))
                Assert.True(texte.Count = 0, name & ": " & String.Join(" | ", texte))
            Finally
                Threading.Thread.CurrentThread.CurrentCulture = kultur
            End Try
        Next
    End Sub

    <Fact>
    Public Sub TurnierkalenderNeuesTurnier()
        Dim haupt = Programm.Starten()
        Sql("DELETE FROM turnier_stammdaten WHERE nr BETWEEN 31150 AND 31199")
        Sql("INSERT INTO turnier_stammdaten (nr, ort, datum, klassen) VALUES (31150, 'T15 Ort', '2025-03-01', 'D')")
        ' The range for new tournament numbers is stored in the private settings. The old values
        ' are saved here and written back in Finally, even when the test fails.
        Dim von = PrivIniLesen("NrNeuerSatzVon", "1", ""), bis = PrivIniLesen("NrNeuerSatzBis", "999", "")
        ' A range of 31150 to 31199, where 31150 is already taken.
        PrivIniSchreiben("NrNeuerSatzVon", "31150", "")
        PrivIniSchreiben("NrNeuerSatzBis", "31199", "")
        Try
            Dim texte = Meldungen.Beantworten(
                Sub() ImDialog(Of frmTurnierkalender)(Sub() haupt.mnuTurnierkalender_Click(Nothing, Nothing),
                    Sub(f)
                        f.cmdNeu.PerformClick()
                        f.txtDatum.Text = "01.05.2025"
                        f.txtKlassen.Text = "T15 neu"
                        f.cmdSpeichern.PerformClick()
                    End Sub))
            Assert.True(texte.Count = 0, String.Join(" | ", texte))
        Finally
            PrivIniSchreiben("NrNeuerSatzVon", von, "")
            PrivIniSchreiben("NrNeuerSatzBis", bis, "")
        End Try
        ' The new tournament got 31151, the next number in the range after the taken 31150.
        Assert.Equal("T15 neu", CStr(Sql("SELECT klassen FROM turnier_stammdaten WHERE nr = 31151")))
        ' Removes both test tournaments, so the range is free for the next run.
        Sql("DELETE FROM turnier_stammdaten WHERE nr BETWEEN 31150 AND 31199")
    End Sub
End Class
