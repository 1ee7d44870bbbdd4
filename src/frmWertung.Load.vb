' Prepares the scoring window for one round, given the current tournament, class line and round
' held in Aktuell. The class parameters come from the visible frmTurnierklassen when it is open,
' otherwise from the TK record; dance count and scoring type come from the TR round record. The
' code opens the participant and judge recordsets and fills Taenze through TaenzeErmitteln. It
' then builds Grid1 in one of five layouts chosen by Wertung.Wertungsart, sizes tabGPP or
' tabMarkWertung, and finally loads any stored scores through WertungLesen. Two error labels are
' used: one for the load as a whole, and a stricter one once queries that may return no rows are
' run.
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6

Partial Friend Class frmWertung
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs once on form load and depends on Aktuell.Nr, Aktuell.Zeile and Aktuell.Runde already
    ''' being set by the caller; every later query and record seek is keyed on these three values.
    ''' </summary>
    Private Sub frmWertung_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        Dim i As Short
        Dim j As Integer
        Dim hText As String
        Dim AlterNr As Integer
        Dim KlasseNr As Integer
        Dim DisziplinNr As Integer
        Dim Flaeche As Short
        Dim TurnierartNr As Integer
        Dim HFontCur As DataGridViewCellStyle
        Dim tmpText As String
        Dim bTurnierklassenAusloeser As Boolean

        ' Until the participant count is taken, any runtime error goes to LoadErr, which reports
        ' it and resumes at the next statement, so loading carries on past a failed step.
        On Error GoTo LoadErr

        ' Writes a log entry tagged "WG" carrying the current tournament, line and round.
        Call LogfileSchreiben("WG", "", "", "", Aktuell.Nr, Aktuell.Zeile, Aktuell.Runde, 0)

        Grid1.AllowUserToAddRows = False

        ' Val turns a missing or non-numeric ini value into 0, which takes the Case 0 branch
        ' below.
        xEntwicklung = Val(PrivIniLesen("Entwicklung", "0", ""))

        ' Entwicklungsmeldung:
        If xEntwicklung > 5 Then frmDebug.lblMeldungen.Text = "frmWertung: Fenster ist geladen" & vbNewLine & frmDebug.lblMeldungen.Text

        ' Bei Entwicklung==0 keine Buttons aktivieren.
        ' Alle anderen Entwicklungsgrade sind zu debuggen.
        '-----------------
        Select Case xEntwicklung
            ' At level 0 the two extra buttons are hidden; any other level leaves them as the
            ' designer set them.
            Case 0
                cmdEinzelwertungNacherfassung.Visible = False
                cmdWeiter.Visible = False
            Case Else
        End Select
        '-----------------
        chkEinsWeiter.CheckState = System.Windows.Forms.CheckState.Checked
        ' Because the checkbox was set to Checked just before, this mapping always sets EinsWeiter
        ' to True on load; it only matters if the starting state is changed.
        Select Case chkEinsWeiter.CheckState
            Case 0 : EinsWeiter = False
            Case 1 : EinsWeiter = True
            Case Else : EinsWeiter = True
        End Select
        '-----------------
        chkEinstellig.CheckState = System.Windows.Forms.CheckState.Checked
        ' Same pattern as above: Einstellig is True after load because the box was just checked.
        Select Case chkEinstellig.CheckState
            Case 0 : Einstellig = False
            Case 1 : Einstellig = True
            Case Else : Einstellig = True
        End Select
        ' Records the starting form and grid sizes in shared fields so other code can compare the
        ' current sizes against them.
        hFormWeiteAlt = Width
        hFormHoeheAlt = Height
        hGridWeiteAlt = Grid1.Width
        hGridHoeheAlt = Grid1.Height

        ' Entwicklungsmeldung:
        If xEntwicklung > 5 Then frmDebug.lblMeldungen.Text = "--- jetzt geht Debug los ---"

        ' Restores the saved window position before the grid is built.
        Call FensterPosLesen(Me, Nothing, Nothing)

        ' Grid-Zentrierung horizontal und vertikal
        '--------------
        HFontCur = New DataGridViewCellStyle(Grid1.DefaultCellStyle)
        ' The style is a copy of the grid default, so only alignment and colour change; assigning
        ' it back below is what makes the change take effect.
        With HFontCur
            .Alignment = DataGridViewContentAlignment.MiddleCenter
            .ForeColor = Color.Black
        End With
        Grid1.DefaultCellStyle = HFontCur

        Grid1.ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter

        Grid1.Refresh()
        '--------------

        If FensterSichtbar("frmTurnierklassen") Then
            bTurnierklassenAusloeser = True
            ' When the class window shows a different line than Aktuell.Zeile, message 31034 is
            ' shown, but loading still continues with Aktuell's values.
            If (Aktuell.Zeile <> frmTurnierklassen.txtZeile.Text) Then X = DoMsg(31034, "", Nothing)
        Else
            'Wertung gilt für alle Zeilen
            bTurnierklassenAusloeser = False
        End If

        ' Taenze is indexed from 1, so bounds 0 to 10 leave room for up to 10 dances.
        ReDim Taenze(10) ' maximal 10 Tänze
        DatenGespeichert = False

        ' The class parameters are taken either from the open class window's combo item data or
        ' from the stored TK record. Both branches seek TR with the same key, so the dance count
        ' always comes from the stored round.
        If bTurnierklassenAusloeser Then
            AlterNr = VB6.GetItemData(frmTurnierklassen.cboAlter, frmTurnierklassen.cboAlter.SelectedIndex)
            KlasseNr = VB6.GetItemData(frmTurnierklassen.cboKlasse, frmTurnierklassen.cboKlasse.SelectedIndex)
            DisziplinNr = VB6.GetItemData(frmTurnierklassen.cboDisziplin, frmTurnierklassen.cboDisziplin.SelectedIndex)
            TurnierartNr = VB6.GetItemData(frmTurnierklassen.cboTurnierart, frmTurnierklassen.cboTurnierart.SelectedIndex)
            ' Flaeche is converted from the text box; non-numeric text raises an error that
            ' LoadErr reports and then skips.
            Flaeche = CShort(frmTurnierklassen.txtFlaeche.Text)

            TR.Nr = Aktuell.Nr
            TR.Zeile = Aktuell.Zeile
            TR.Runde = Aktuell.Runde
            TR.SeekNr()
            Wertung.AnzTaenze = TR.AnzTaenze
        Else
            TK.Nr = Aktuell.Nr
            TK.Zeile = Aktuell.Zeile
            TK.SeekNr()
            AlterNr = TK.AlterNr
            KlasseNr = TK.KlasseNr
            DisziplinNr = TK.DisziplinNr
            TurnierartNr = TK.TurnierartNr
            Flaeche = TK.Flaeche

            TR.Nr = Aktuell.Nr
            TR.Zeile = Aktuell.Zeile
            TR.Runde = Aktuell.Runde
            TR.SeekNr()
            Wertung.AnzTaenze = TR.AnzTaenze
        End If

        ' These three table recordsets stay open on the form for use by the other scoring
        ' routines.
        dsTaenze = DbXOpenRecordset(dbDRANOVAN, "Taenze", DAO.RecordsetTypeEnum.dbOpenDynaset, Me, "", 0, Nothing)
        tblAbkuerzung = DbXOpenRecordset(dbDRANOVAN, "Abkuerzung", DAO.RecordsetTypeEnum.dbOpenTable, Me, "Abkuerzung_Index", 0, Nothing)

        tblTurnierteilnehmer = DbXOpenRecordset(dbDRANOVAN, "Turnier_Teilnehmer", DAO.RecordsetTypeEnum.dbOpenTable, Me, "Turnier_Teilnehmer_Index", 0, Nothing)

        ' The header boxes show the class window's tournament and line when it triggered the load,
        ' otherwise Aktuell's values; the round always comes from Aktuell.
        If bTurnierklassenAusloeser Then
            txtTurnier.Text = frmTurnierklassen.txtNr.Text
            txtStartklasse.Text = frmTurnierklassen.txtZeile.Text
            txtRunde.Text = CStr(Aktuell.Runde)
        Else
            txtTurnier.Text = CStr(Aktuell.Nr)
            txtStartklasse.Text = CStr(Aktuell.Zeile)
            txtRunde.Text = CStr(Aktuell.Runde)
        End If

        ' Val, Str and Trim turn text into a clean number: "12" becomes 12, Str gives " 12" with a
        ' leading sign space, and Trim leaves "12". Empty or non-numeric text becomes 0.
        Kriterium = "SELECT * FROM Turnier_Teilnehmer WHERE " & "Nr = " & Trim(Str(Val(txtTurnier.Text))) & " AND " & "Zeile = " & Trim(Str(Val(txtStartklasse.Text))) & " AND " & "Runde = " & Trim(Str(Val(txtRunde.Text)))
        dsTurnierteilnehmer = dbDRANOVAN.CreateDynaset(Kriterium)

        ' From here a 3021 error (no current record) means an empty result; NoWRCrit then shows
        ' the failing query and closes the form.
        On Error GoTo NoWRCrit
        ' MoveLast is needed so that RecordCount gives the full count of a DAO dynaset; on an
        ' empty set it raises 3021.
        dsTurnierteilnehmer.MoveLast()
        Aktuell.AnzPaare = dsTurnierteilnehmer.RecordCount
        txtAnzPaare.Text = CStr(Aktuell.AnzPaare)
        ' tabMarkWertung gets one slot per pair, with index 0 as well.
        ReDim tabMarkWertung(Aktuell.AnzPaare)

        ' Judges are read for the tournament and the floor found above, ordered by letter, so the
        ' first record is judge "A" when the letters start there.
        Kriterium = "SELECT * FROM Turnier_Wertungsrichter WHERE " & "Nr = " & Trim(Str(Val(txtTurnier.Text))) & " AND " & "Flaeche = " & CStr(Flaeche) & " ORDER BY " & "Buchstabe;"
        dsWertungsrichter = DbXOpenRecordset(dbDRANOVAN, Kriterium, DAO.RecordsetTypeEnum.dbOpenDynaset, Me, Nothing, 0, Nothing)
        ' With no judges on that floor, MoveFirst raises 3021; Kriterium then still holds this
        ' judge query, which the message shows.
        dsWertungsrichter.MoveFirst()

        ' nur übergangsweise:
        txtRunde.Text = CStr(Aktuell.Runde)

        If bTurnierklassenAusloeser Then
            ' The class window's grid has one row per round, so round 2 reads row 1; column 1
            ' holds the scoring type and column 2 the evaluation type.
            Wertung.Wertungsart = frmTurnierklassen.Grid1(1, CInt(txtRunde.Text) - 1).Value.ToString
            Wertung.Auswertungsart = frmTurnierklassen.Grid1(2, CInt(txtRunde.Text) - 1).Value.ToString
            Wertung.AnzFinalPaare = CShort(frmTurnierklassen.txtAnzPaare.Text)
            Wertung.AnzWRichter = CShort(frmTurnierklassen.txtAnzWR.Text)

            TR.Nr = Aktuell.Nr

        Else
            TR.Nr = Aktuell.Nr
            TK.Nr = Aktuell.Nr
            TR.Zeile = Aktuell.Zeile
            TK.Zeile = Aktuell.Zeile
            TK.SeekNr()
            TR.Runde = Aktuell.Runde
            TR.SeekNr()

            ' Without the class window, scoring type, evaluation type, pair count for the round
            ' and judge count come from the stored TR and TK records seeked just above.
            Wertung.Wertungsart = TR.Wertungsart
            Wertung.Auswertungsart = TR.Auswertungsart
            Wertung.AnzFinalPaare = TR.AnzPaareRunde
            Wertung.AnzWRichter = TK.AnzWR
        End If

        ' Fills Taenze from index 1 for this age group, class, discipline and tournament type; the
        ' grid labels and txtTanz below read from it.
        Call TaenzeErmitteln(AlterNr, KlasseNr, DisziplinNr, TurnierartNr, Taenze, Wertung.AnzTaenze, "", "", Aktuell.Nr, Aktuell.Zeile, Aktuell.Runde)

        hText = "SELECT * FROM Turnier_Teilnehmer " & " WHERE " & "Nr = " & Trim(Str(Aktuell.Nr)) & _
          " AND Zeile = " & Trim(Str(Aktuell.Zeile)) & _
          " AND Runde = " & Trim(Str(Aktuell.Runde)) & _
          " ORDER BY Reihenfolge, Paar;"
        ' The count query is closed and reopened sorted by Reihenfolge, then Paar, so grid rows or
        ' columns follow the starting order.
        dsTurnierteilnehmer.Close()
        dsTurnierteilnehmer = DbXOpenRecordset(dbDRANOVAN, hText, DAO.RecordsetTypeEnum.dbOpenDynaset, System.DBNull.Value, Nothing, 0, Nothing)
        dsTurnierteilnehmer.MoveFirst()

        ' Each case builds its own grid layout and sets which navigation buttons and labels are
        ' active; an unknown code only shows a message.
        Select Case Wertung.Wertungsart
            Case "M", "A"
                ' Marks layout: one row per judge, then three summary rows. With 4 judges there
                ' are 7 rows: A to D at indexes 0 to 3, then Summe at 4, Aufst. at 5 and SZ at 6.
                Grid1.RowCount = Wertung.AnzWRichter + 3
                Grid1.ColumnCount = 3

                Call GridHeaderSetup(Grid1, -1, " ", "0", 0, Color.WhiteSmoke)
                hCol = 0
                For i = 1 To Wertung.AnzWRichter
                    hRow = i - 1
                    ' Chr(i + 64) gives the judge letter: 1 becomes "A", 2 becomes "B", and so on.
                    Grid1(0, hRow).Value = Chr(i + 64)
                Next i
                hRow = Wertung.AnzWRichter + 1
                Grid1(0, hRow - 1).Value = "Summe"
                hRow = Wertung.AnzWRichter + 2
                Grid1(0, hRow - 1).Value = "Aufst."
                hRow = Wertung.AnzWRichter + 3
                Grid1(0, hRow - 1).Value = "SZ"
                Call GridHeaderSetup(Grid1, 0, "", "0", CShort(Grid1.Font.SizeInPoints * 8), Color.WhiteSmoke)
                hRow = 0
                i = 1
                For j = 0 To Grid1.ColumnCount - 1
                    Grid1.Columns(j).Name = ""
                Next

                ' Adds one column per pair. The count is always one more than the pair column, so
                ' after the loop one extra column remains for the total.
                Do Until dsTurnierteilnehmer.EOF()
                    Grid1.ColumnCount = i + 2
                    hCol = i
                    tmpText = Str(dsTurnierteilnehmer!Paar)
                    Call GridHeaderSetup(Grid1, hCol, tmpText, "0", CShort(Grid1.Font.SizeInPoints * 4), Color.WhiteSmoke)

                    i = i + 1
                    dsTurnierteilnehmer.MoveNext()
                Loop

                ' With 5 pairs, the pairs take columns 1 to 5, i ends at 6 and the grid has 7
                ' columns, so "Summe" is placed in column 6.
                Call GridHeaderSetup(Grid1, i, "Summe", "0", CShort(Grid1.Font.SizeInPoints * 8), Color.WhiteSmoke)

                ' Wertung.AnzPaare is set to i, which is the pair count plus one (6 for 5 pairs).
                Wertung.AnzPaare = i

                lblStartnummer.Enabled = False
                txtStartnummer.Enabled = False
                cmdNext.Visible = False
                cmdPrev.Visible = False
                lblTanz.Text = ""
                lblTanz.Enabled = False
                txtTanz.Text = ""
                txtTanz.Enabled = False
                lblStartnummer.Text = ""
                lblStartnummer.Enabled = False
                txtStartnummer.Text = ""
                txtStartnummer.Enabled = False
                cmdWertungOnline.Enabled = True
                cmdWertungOnline.Visible = True

                Me.Text = "Wertung - Marks"
            ' Open placing: one column per judge and one row per pair, scored one dance at a time
            ' starting at dance 1.
            Case "PO"
                'Aufbau-Reihenfolge:            Abfolge der Eingabe:
                '        1. Tanz --> alle Paare 's am besten von 1 bis max aufwärtszählen
                '        2. Tanz --> alle Paare 's...
                'Wertung:
                'Block:      Toleranz:   Anzahl Elemente:    Block         Zeile            Spalte
                'Tänze       min. -               AnzTänze            1 bis AnzTänze   -                1 (oder 0)
                'Paare       min. 30%           AnzPaare          -                AnzTänze+1  1 bis AnzPaare
                'WR           min. 50%          Anzwr                -                    -                    1 bis AnzWR

                'alt:            tabGPP(AnzTänze, AnzPaare, AnzWRichter)
                'neu: (1)    tabGPP(Abfolge, Startnummer, Wertungsrichter)
                'besser:    tabGPP(TanzNr., Startnummer, Wertungsrichter)

                ReDim tabGPP(Wertung.AnzTaenze, Aktuell.AnzPaare, Wertung.AnzWRichter)

                ' Rows start at zero and are added one per pair in the loop below, so an empty
                ' participant set leaves an empty grid.
                Grid1.ColumnCount = Wertung.AnzWRichter + 1
                Grid1.RowCount = 0

                Call GridHeaderSetup(Grid1, -1, " ", "0", 0, Color.WhiteSmoke)

                For i = 1 To Wertung.AnzWRichter
                    hCol = i
                    Call GridHeaderSetup(Grid1, i, Chr(i + 64), "0", CShort(Grid1.Font.SizeInPoints * 4), Color.WhiteSmoke)
                Next i

                hCol = 0
                i = 0
                Do Until dsTurnierteilnehmer.EOF()
                    hRow = i
                    Grid1.RowCount = i + 1
                    Grid1.Item(hCol, hRow).Value = Str(dsTurnierteilnehmer!Paar)
                    i = i + 1
                    dsTurnierteilnehmer.MoveNext()
                Loop

                ' iTanz is the dance being entered; the next and previous buttons step through it.
                iTanz = 1

                txtTanz.Text = Taenze(iTanz).Text
                txtTanz.Enabled = False
                lblTanz.Text = "Tanz"
                lblTanz.Enabled = True
                lblStartnummer.Text = ""
                lblStartnummer.Enabled = False
                txtStartnummer.Enabled = False

                cmdPrev.Text = "&vorheriger Tanz"
                cmdNext.Text = "&nächster Tanz"
                cmdPrev.Visible = True
                cmdNext.Visible = True
                cmdWertungOnline.Visible = False

                Me.Text = "Wertung - Platz offen"
            ' Hidden placing: one row per dance and one column per judge, scored one pair at a
            ' time.
            Case "PV"

                'Aufbau-Reihenfolge:            Abfolge der Eingabe:
                '        alle Paare 's            1. Paar --> alle Tänze 's
                '        max. Range              2. Paar --> alle Tänze 's.....
                'Wertung:
                'Block:      Toleranz:   Anzahl Elemente:    Block                Zeile                Spalte
                'Tänze       min. -               AnzTänze            -                    1 bis AnzTänze   1 bis AnzTänze
                'Paare       min. 70%           AnzPaare          -                    -                    1 bis AnzPaare
                'WR           min. 50%          AnzWR                -                    -                    1 bis AnzWR

                'alt:            tabGPP(AnzTänze, AnzPaare, AnzWRichter)
                'neu:        tabGPP(Startnummer, Abfolge, Wertungsrichter)
                'besser     tabGPP(TanzNr., Startnummer, Wertungsrichter)()

                ReDim tabGPP(Wertung.AnzTaenze, Aktuell.AnzPaare, Wertung.AnzWRichter)

                ' RowCount allows one row past the dances; only rows 0 to AnzTaenze - 1 get a
                ' dance abbreviation.
                Grid1.RowCount = Wertung.AnzTaenze + 1
                Grid1.ColumnCount = Wertung.AnzWRichter + 1

                Call GridHeaderSetup(Grid1, -1, " ", "0", 0, Color.WhiteSmoke)

                hRow = 0
                For i = 1 To Wertung.AnzWRichter
                    hCol = i
                    Call GridHeaderSetup(Grid1, i, Chr(i + 64), "0", CShort(Grid1.Font.SizeInPoints * 6), Color.WhiteSmoke)
                Next i

                hCol = 0
                For i = 1 To Wertung.AnzTaenze
                    hRow = i - 1
                    Grid1.Item(hCol, hRow).Value = Taenze(i).Abk
                Next i

                Grid1.Columns(0).Width = 200

                iStartnummer = 1
                txtTanz.Text = ""
                txtTanz.Enabled = False
                lblTanz.Text = ""
                lblTanz.Enabled = False
                lblStartnummer.Text = "Startnummer"
                lblStartnummer.Enabled = True
                txtStartnummer.Enabled = False
                ' No loop has walked the participants in this case, so the recordset still points
                ' at the first pair after MoveFirst; its number is shown as the current pair.
                If Not dsTurnierteilnehmer.EOF() Then
                    txtStartnummer.Text = Str(dsTurnierteilnehmer!Paar)
                Else
                    txtStartnummer.Text = "???"
                End If

                cmdPrev.Text = "&vorheriges Paar"
                cmdNext.Text = "&nächstes Paar"
                cmdPrev.Visible = True
                cmdNext.Visible = True
                cmdWertungOnline.Visible = False

                Me.Text = "Wertung - Platz verdeckt"
            ' Judge-sheet layout: one row per dance and one column per pair, scored one judge at a
            ' time.
            Case "PZ"         'PlatzZettel (Kopf)
                ReDim tabGPP(Wertung.AnzTaenze, Aktuell.AnzPaare, Wertung.AnzWRichter)
                Grid1.RowCount = Wertung.AnzTaenze

                Grid1.ColumnCount = 1
                Call GridHeaderSetup(Grid1, -1, " ", "0", 0, Color.WhiteSmoke)
                hRow = 0
                i = 1
                Do Until dsTurnierteilnehmer.EOF()
                    Grid1.ColumnCount = i + 1
                    Call GridHeaderSetup(Grid1, i, Str(dsTurnierteilnehmer!Paar), "0", CShort(Grid1.Font.SizeInPoints * 4), Color.WhiteSmoke)
                    i = i + 1
                    dsTurnierteilnehmer.MoveNext()
                Loop
                For i = 1 To Wertung.AnzTaenze
                    Grid1.Item(0, i - 1).Value = Taenze(i).Abk
                Next i

                Grid1.Columns(0).Width = 200

                iStartnummer = 1
                txtTanz.Enabled = False
                lblTanz.Text = "Wertungsrichter"
                lblTanz.Enabled = False
                txtStartnummer.Text = ""
                lblStartnummer.Text = "Buchstabe"
                lblStartnummer.Enabled = False

                txtStartnummer.Enabled = False
                ' Reads the "Name" and "Buchstabe" fields of the current judge record, which is
                ' the first after MoveFirst, into hWRNr and iWR.
                Call DbTblToKon(dsWertungsrichter, hWRNr, "Name")
                Call DbTblToKon(dsWertungsrichter, iWR, "Buchstabe")

                ' A Proc_Status of 0 after the seek means the judge's person record was found;
                ' otherwise placeholders are shown.
                EP.Nr = hWRNr
                EP.SeekNr()
                If EP.Proc_Status = 0 Then
                    txtTanz.Text = EP.GesName
                    txtStartnummer.Text = Chr(iWR + 64)
                Else
                    txtTanz.Text = "???"
                    txtStartnummer.Text = "?"
                End If

                cmdPrev.Text = "&vorheriger WR"
                cmdNext.Text = "&nächster WR"
                cmdPrev.Visible = True
                cmdNext.Visible = True
                cmdWertungOnline.Visible = False

                Me.Text = "Wertung - Platz Wertungsrichterzettel"

            ' Per-dance judge sheets: one row per judge and one column per pair, scored one dance
            ' at a time.
            Case "PE"         'PlatzZettel (Einzel)
                'Aufbau-Reihenfolge:            Abfolge der Eingabe:
                '        alle Paare 's            1. Paar --> alle Tänze 's
                '        max. Range              2. Paar --> alle Tänze 's.....
                'Wertung:
                'Block:      Toleranz:   Anzahl Elemente:    Block                Zeile                Spalte
                'Tänze       min. -               AnzTänze            -                    1 bis AnzTänze   1 bis AnzTänze
                'Paare       min. 70%           AnzPaare          -                    -                    1 bis AnzPaare
                'WR           min. 50%          AnzWR                -                    -                    1 bis AnzWR

                'alt:            tabGPP(AnzTänze, AnzPaare, AnzWRichter)
                'neu:        tabGPP(Startnummer, Abfolge, Wertungsrichter)
                'besser     tabGPP(TanzNr., Startnummer, Wertungsrichter)()

                ReDim tabGPP(Wertung.AnzTaenze, Aktuell.AnzPaare, Wertung.AnzWRichter)

                ' Only judges fill the rows, so no summary rows follow as they do in the marks
                ' layout.
                Grid1.RowCount = Wertung.AnzWRichter

                Grid1.ColumnCount = 1

                Call GridHeaderSetup(Grid1, -1, " ", "0", 0, Color.WhiteSmoke)

                hCol = 0
                For i = 1 To Wertung.AnzWRichter
                    hRow = i - 1
                    Grid1.Item(0, hRow).Value = Chr(i + 64)
                Next i

                Call GridHeaderSetup(Grid1, 0, "", "0", CShort(Grid1.Font.SizeInPoints * 8), Color.WhiteSmoke)

                hRow = 0
                i = 1
                Do Until dsTurnierteilnehmer.EOF()
                    Grid1.ColumnCount = i + 1
                    hCol = i
                    Call GridHeaderSetup(Grid1, hCol, Str(dsTurnierteilnehmer!Paar), "0", CShort(Grid1.Font.SizeInPoints * 4), Color.WhiteSmoke)
                    i = i + 1
                    dsTurnierteilnehmer.MoveNext()
                Loop
                ' As in the marks case, Wertung.AnzPaare is left at the pair count plus one.
                Wertung.AnzPaare = i

                iTanz = 1

                lblStartnummer.Enabled = False
                txtStartnummer.Enabled = False
                cmdPrev.Text = "&vorheriger Tanz"
                cmdNext.Text = "&nächster Tanz"
                cmdNext.Visible = True
                cmdPrev.Visible = True

                lblTanz.Text = "Tanz"
                lblTanz.Enabled = False
                txtTanz.Text = Taenze(iTanz).Text
                txtTanz.Enabled = False
                lblStartnummer.Text = ""
                lblStartnummer.Enabled = False
                txtStartnummer.Text = ""
                txtStartnummer.Enabled = False
                cmdWertungOnline.Enabled = True
                cmdWertungOnline.Visible = True

                Me.Text = "Wertung - Platz Wertungsrichterzetteln nach jedem Tanz"
            ' Unknown scoring codes give a grid with no layout, but loading still goes on to
            ' WertungLesen.
            Case Else
                X = DoMsg(31010, "Wertung / Form_Load", Nothing)
                Me.Text = "Wertung - unbekannt"
        End Select

        ' 1st Paar & 1st Tanz as the current items
        hRow = 1 : hCol = 1
        ' WertungLesen fills the grid with stored scores, using the layout, counters and
        ' recordsets set up above.
        Call WertungLesen()
        ' Selects column 1 of row 0, the first score cell beside the label column.
        Grid1.CurrentCell = Grid1.Item(1, 0)

        Exit Sub

NoWRCrit:
        Select Case Err.Number
            ' Error 3021 means the last query found no record; the query text is shown and the
            ' form closes.
            Case 3021
                MsgBox("Folgendes Kriterium ist nicht erfüllt: " & Kriterium)
                Me.Close()
            Case Else
                X = DoMsg(31010, "Wertung-Load - Fehler: " & Err.Description, Nothing)
                ' Other errors are reported and loading continues at the next statement.
                Resume Next
        End Select
        Exit Sub
        Resume
        Resume

' Handles errors from the start of the load; each one is reported and skipped with Resume Next.
LoadErr:
        Select Case Err.Number
            Case Else
                X = DoMsg(31010, "Wertung-Load - Fehler: " & Err.Description, Nothing)
                Resume Next
        End Select
    End Sub
End Class
