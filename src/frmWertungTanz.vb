' Collects and stores judges' marks per dance for one round of a tournament class, reading the
' round's settings either from the open frmTurnierklassen window or from the database. In the
' marks layouts ("M" and "A") the grid has one row per judge and one column per couple, and the
' Next and Previous buttons step through the dances; in layout "X" one judge is shown at a time,
' with one row per dance. Load builds the columns through GridMitStartnummernFuellen, and
' WertungLesen fills the grid from the Wertung table. Edits pass through CellValidated or
' Text1_Leave into MarksAddieren and WRichterMarksAddieren, which rewrite the total cells;
' cmdSpeichern_Click writes the grid back and cmdWertungenAddieren_Click totals each couple's
' marks in the database. The fields hRow and hCol act as a shared cell cursor that the helpers
' overwrite, so callers save and restore them around each call.
Option Explicit On

Imports Microsoft.VisualBasic.Compatibility
Imports ComctlLib
Imports DAO

''' <summary>
''' Keeps its open DAO recordsets and grid state for as long as the form is open; most methods take
''' the current dance, judge and couple from fields rather than from parameters.
''' </summary>
Friend Class frmWertungTanz
	Inherits System.Windows.Forms.Form
	
	''' <summary>
	''' Lookup helpers for class, round and person: each is used by setting its key properties and
	''' calling SeekNr, after which its properties hold the found record.
	''' </summary>
	Dim TK As New cTurnierklassen
	Dim TR As New cTurnierrunden
    ''' <summary>
    ''' dsTurnierteilnehmer holds the couples that become grid columns and is reopened by each
    ''' GridMitStartnummernFuellen call; dsWertungsrichter is the judges list that Next and Previous
    ''' walk in layout "X".
    ''' </summary>
    Dim dsTurnierteilnehmer, tblTurnierteilnehmer, dsTaenze, dsWertung, dsWertungsrichter As DAO.Recordset
	Dim EP As New cEinzelperson
	
	''' <summary>
	''' Value of the judge record's "Name" field, used as the person number for the EP lookup that
	''' supplies the full name.
	''' </summary>
	Dim hWRNr As Integer
	''' <summary>
	''' Current judge's Buchstabe as a number: Chr(iWR + 64) turns 1 into "A" and 2 into "B", and in
	''' layout "X" it selects the judge's rows in Wertung.
	''' </summary>
	Dim iWR As Short
    ''' <summary>
    ''' The grid's text editing control, held only while EinsWeiter is on, so that its KeyDown can
    ''' be handled here.
    ''' </summary>
    Dim WithEvents _EditingTextbox As DataGridViewTextBoxEditingControl

	''' <summary>
	''' Shared cell cursor: MarksAddieren, WRichterMarksAddieren and WertungLesen read and overwrite
	''' both values, so a caller that needs its own position saves it first and restores it
	''' afterwards.
	''' </summary>
	Dim hRow, hCol As Integer
	
	Const ASC_ENTER As Short = 13
    Const ASC_TAB As Short = 9
	''' <summary>
	''' Rows below the judges: Summe, Aufst. and SZ. Loops over judge rows only stop at RowCount -
	''' AnzZeilenKeineMarks - 1.
	''' </summary>
	Const AnzZeilenKeineMarks As Short = 3
    ''' <summary>
    ''' Offset of the SZ row from the bottom; at 0 the SZ row is RowCount - 1.
    ''' </summary>
    Const ZeileSonderzustand As Short = 0
	''' <summary>
	''' Columns holding no marks in the marks layouts: column 0 with the labels and the last column
	''' with the judge totals.
	''' </summary>
	Const AnzSpaltenKeineMarks As Short = 2
	
	Dim twips_per_pixel As Short
	''' <summary>
	''' Form and grid sizes from the previous layout pass; Resize scales the grid by how far the
	''' form changed relative to these.
	''' </summary>
	Dim hFormWeiteAlt, hFormHoeheAlt As Integer
	Dim hGridWeiteAlt, hGridHoeheAlt As Integer
	
	''' <summary>
	''' Dances of the round, indexed from 1; ReDim Taenze(10) in Load leaves room for ten, matching
	''' the Platz_01 to Platz_10 columns of Wertung.
	''' </summary>
	Dim Taenze() As typeTaenze
	''' <summary>
	''' iTanz is the 1-based index of the dance shown in the marks layouts and picks the Platz_
	''' column that is read and written.
	''' </summary>
	Dim iTanz, iStartnummer As Short
	''' <summary>
	''' Last criterion built in Load; the Load error handler shows it when nothing matches.
	''' </summary>
	Dim Kriterium As String
	
	Dim MarkWertung() As Short
	Dim hAktRunde As Short
    ''' <summary>
    ''' Set on any change in Text1 and cleared after saving or reading.
    ''' </summary>
    Dim Text1Changed As Short
    ''' <summary>
    ''' False until a save finishes without error; Cancel and the add-up button ask before going on
    ''' while it is False.
    ''' </summary>
    Dim DatenGespeichert As Boolean

    Dim tblWertung As DAO.Recordset
    Dim tblAbkuerzung As DAO.Recordset

    ''' <summary>
    ''' EinsWeiter turns on one-key entry that moves to the next cell; while IsInitializing is true
    ''' Resize does nothing.
    ''' </summary>
    Dim EinsWeiter, IsInitializing As Boolean
    ''' <summary>
    ''' -1 (VB's True) when each entry in Text1 is a single character, after which focus returns to
    ''' the grid.
    ''' </summary>
    Dim Einstellig As Short
	
	''' <summary>
	''' Nonzero while totals are being recomputed, so the Text1 handlers ignore keys and focus
	''' changes raised by that work.
	''' </summary>
	Dim KeineEingabe As Short
	
	''' <summary>
	''' Scratch value for DoMsg answers and other results that are not used further.
	''' </summary>
	Dim X As Short
	''' <summary>
	''' Per-column totals from MarksAddieren, indexed by grid column and sized in Load to
	''' Aktuell.AnzPaare so couple columns 1 to that count fit.
	''' </summary>
	Dim tabMarkWertung() As typeMarkWertung
	''' <summary>
	''' Rundenart of the current round; for re-entry, "S", "K" and the KZRedance kind take their
	''' couples from Stichrunde_Teilnehmer.
	''' </summary>
	Dim Rundenart As String
	''' <summary>
	''' Round type read from the ini key KZ_Redance, "H" when the key is not set.
	''' </summary>
	Dim KZRedance As String
	
	Dim grdFixedRows As Integer
	Dim grdFixedCols As Integer
	
	'Vorgaben als Array bearbeiten
	Dim tabGPP(0, 0, 0) As Short

    ''' <summary>
    ''' Rebuilds the couple columns and returns hSpalte + 1, which Load stores in Wertung.AnzPaare
    ''' and uses to place the "Summe" header. With chkRundeneinteilung checked the couples of the
    ''' current dance come in heat order; otherwise the couples of the round come in Paar order.
    ''' Column 0 stays for labels and one column after the couples is left for the judge totals. For
    ''' five couples hSpalte runs 1 to 5, ColumnCount ends at 7 and 7 is returned: column 0 labels,
    ''' 1–5 couples, 6 totals. With no couples the loop does not run and 2 is returned.
    ''' </summary>
    Public Function GridMitStartnummernFuellen() As Integer
        Dim hFarbe As System.Drawing.Color
        Dim hHeat, hHeatAlt As Integer
        Dim hSpalte, iSpalte As Integer
        Dim hKriterium As String

        On Error GoTo Fehlerbehandlung
        Select Case chkRundeneinteilung.CheckState
            Case System.Windows.Forms.CheckState.Unchecked
                ' Only the tags "" and "NACHERFASSUNG" build a query here.
                Select Case glbWertungTanzTag
                    Case ""
                        hKriterium = "SELECT * FROM Turnier_Teilnehmer  WHERE Nr = " & Trim(Str(Aktuell.Nr)) & _
                                    " AND Zeile = " & Trim(Str(Aktuell.Zeile)) & _
                                    " AND Runde = " & Trim(Str(Aktuell.Runde)) & _
                                    " ORDER BY Paar;"
                    Case "NACHERFASSUNG"
                        ' Re-entry for an ordinary round takes couples of this round and every
                        ' later one (Runde >=); "S", "K" and the KZRedance kind use
                        ' Stichrunde_Teilnehmer instead.
                        If Rundenart <> "S" And Rundenart <> KZRedance And Rundenart <> "K" Then
                            hKriterium = "SELECT * FROM Turnier_Teilnehmer WHERE Nr = " & Trim(Str(Aktuell.Nr)) & _
                                        " AND Zeile = " & Trim(Str(Aktuell.Zeile)) & _
                                        " AND Runde >= " & Trim(Str(Aktuell.Runde))
                        Else
                            ' Startnummer is aliased to Paar so the header step below can read the
                            ' field "Paar" from either table.
                            hKriterium = "SELECT *, Startnummer as Paar " & _
                                        "FROM Stichrunde_Teilnehmer " & _
                                        "WHERE Nr = " & Val(txtTurnier.Text) & _
                                        " AND Zeile = " & Trim(Str(Aktuell.Zeile)) & _
                                        " AND Stichrunde = " & Trim(Str(Aktuell.Runde)) & _
                                        " ORDER BY Nr, Zeile, Startnummer;"
                        End If
                End Select
                dsTurnierteilnehmer = DbXOpenRecordset(dbDRANOVAN, hKriterium, DAO.RecordsetTypeEnum.dbOpenDynaset, DBNull.Value, Nothing, 0)
                dsTurnierteilnehmer.MoveFirst()
            Case System.Windows.Forms.CheckState.Checked
                ' Heat split: only the couples of the dance in txtTanzNr, ordered by heat and then
                ' by their order within it, so columns appear in dancing order.
                hKriterium = "SELECT * FROM Turnier_Rundeneinteilung  WHERE Nr = " & Trim(Str(Aktuell.Nr)) & _
                            " AND Zeile = " & Trim(Str(Aktuell.Zeile)) & _
                            " AND Runde = " & Trim(Str(Aktuell.Runde)) & _
                            " AND Tanz = " & Val(txtTanzNr.Text) & _
                            " ORDER BY Heat, Reihenfolge;"
                dsTurnierteilnehmer = DbXOpenRecordset(dbDRANOVAN, hKriterium, DAO.RecordsetTypeEnum.dbOpenDynaset, DBNull.Value, Nothing, 0)
                ' An empty heat list leaves the recordset at EOF, so the loop below adds no
                ' column.
                If dsTurnierteilnehmer.RecordCount > 0 Then
                    dsTurnierteilnehmer.MoveFirst()
                End If
            Case Else
                ' Indeterminate state: the whole table is opened and FindFirst positions on the
                ' first couple of the round; the loop then reads on from that record.
                dsTurnierteilnehmer = dbDRANOVAN.CreateDynaset("Turnier_Teilnehmer")
                Kriterium = "[Nr] = " & Trim(Str(Aktuell.Nr)) & _
                            " AND [Zeile] = " & Trim(Str(Aktuell.Zeile)) & _
                            " AND [Runde] = " & Trim(Str(Aktuell.Runde))
                dsTurnierteilnehmer.FindFirst(Kriterium)
        End Select

        ' WertungLesen finds a couple's column by the name Str(Startnummer), so names from an
        ' earlier fill are cleared first to keep an old column from matching.
        For iSpalte = 0 To Grid1.ColumnCount - 1
            Grid1.Columns(iSpalte).Name = ""
        Next iSpalte

        hRow = 0
        hSpalte = 1
        hHeatAlt = 0
        Do While Not dsTurnierteilnehmer.EOF
            ' Grows the grid by one column per couple while always leaving one more column after
            ' it for the totals.
            Grid1.ColumnCount = hSpalte + 2
            hCol = hSpalte
            Select Case chkRundeneinteilung.CheckState
                Case System.Windows.Forms.CheckState.Unchecked
                    GridHeaderSetup(Grid1, hCol, Str(dsTurnierteilnehmer.Fields("Paar").Value), 0, Grid1.Font.SizeInPoints * 4, System.Drawing.Color.WhiteSmoke)
                Case System.Windows.Forms.CheckState.Checked
                    ' Header colors alternate between WhiteSmoke and LightGray each time the heat
                    ' number changes. hFarbe starts as the empty color, so the first new heat gets
                    ' WhiteSmoke: heats 1, 1, 2, 2, 3 give WhiteSmoke, WhiteSmoke, LightGray,
                    ' LightGray, WhiteSmoke.
                    DbTblToKon(dsTurnierteilnehmer, hHeat, "Heat")
                    If hHeat <> hHeatAlt Then
                        hHeatAlt = hHeat
                        If hFarbe = System.Drawing.Color.WhiteSmoke Then
                            hFarbe = System.Drawing.Color.LightGray
                        Else
                            hFarbe = System.Drawing.Color.WhiteSmoke
                        End If
                    End If
                    ' Heat rows carry the couple in Startnummer rather than Paar.
                    GridHeaderSetup(Grid1, hCol, Str(dsTurnierteilnehmer.Fields("Startnummer").Value), 0, Grid1.Font.SizeInPoints * 4, hFarbe)
                Case Else
                    GridHeaderSetup(Grid1, hCol, Str(dsTurnierteilnehmer.Fields("Paar").Value), 0, Grid1.Font.SizeInPoints * 4, System.Drawing.Color.WhiteSmoke)
            End Select
            hSpalte = hSpalte + 1
            dsTurnierteilnehmer.MoveNext()
        Loop

        GridMitStartnummernFuellen = hSpalte + 1
        Exit Function

Fehlerbehandlung:
        ' After the message execution continues with the next statement, so one failing header
        ' does not stop the loop.
        MsgBox("Fehler in GridMitStartnummernFuellen")
        Resume Next
    End Function

    ''' <summary>
    ''' Indeterminate is treated like checked. Einstellig holds -1 as VB's True so that If
    ''' Einstellig tests it directly.
    ''' </summary>
    Private Sub chkEinstellig_CheckStateChanged(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs) Handles chkEinstellig.CheckStateChanged
        Select Case chkEinstellig.CheckState
            Case System.Windows.Forms.CheckState.Unchecked
                Einstellig = 0
                EinsWeiter = False
            Case System.Windows.Forms.CheckState.Checked
                Einstellig = -1
                EinsWeiter = True
            Case Else
                Einstellig = -1
                EinsWeiter = True
        End Select
    End Sub

    Private Sub chkRundeneinteilung_CheckStateChanged(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs) Handles chkRundeneinteilung.CheckStateChanged
        ' Only checking rebuilds the columns in heat order and reloads the marks; unchecking
        ' leaves the current columns until the next rebuild.
        Select Case chkRundeneinteilung.CheckState
            Case System.Windows.Forms.CheckState.Unchecked
            Case System.Windows.Forms.CheckState.Checked
                Dim hAnz As Integer
                hAnz = GridMitStartnummernFuellen()
                WertungLesen()
        End Select
    End Sub

    Private Sub cmdAbbrechen_Click(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs) Handles cmdAbbrechen.Click
        ' Unsaved marks make DoMsg ask first; answering No keeps the form open.
        If DatenGespeichert = False Then
            X = DoMsg(31045, "", Nothing)
            If X = vbNo Then Exit Sub
        End If

        Try
            Close()
        Catch excp As Exception
            MessageBox.Show("[mnuTurniere_Click]: " & Err.Number & ": " & Err.Description)
        Finally
        End Try
    End Sub

    ''' <summary>
    ''' Clears every cell from column 1 on, including the total and SZ rows and the judge totals
    ''' column, and puts the cursor on the first mark cell; nothing is written to the database until
    ''' a save.
    ''' </summary>
    Private Sub cmdMaskeLoeschen_Click(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs) Handles cmdMaskeLoeschen.Click
        Dim Spalte As Object
        Dim Zeile As Integer
        Dim ErrorText As String

        For Spalte = 1 To Grid1.ColumnCount - 1
            For Zeile = 0 To Grid1.RowCount - 1
                Grid1.Item(Spalte, Zeile).value = ""
            Next Zeile
        Next Spalte
        Grid1.Focus()
        Grid1.CurrentCell = Grid1.Item(1, 0)


        'Tabelle GPP für Plaetze verwalten
        Select Case Wertung.Wertungsart
            ' The marks layouts keep no place table, so they stop here.
            Case "M", "A"
                Exit Sub
            Case "PO", "PV", "PZ", "PE"
                ' Place layouts start with a fresh tabGPP, indexed by dance, couple and judge, so
                ' the duplicate check in GleichePlaetzePruefen no longer sees the cleared places.
                ReDim tabGPP(Wertung.AnzTaenze, Aktuell.AnzPaare, Wertung.AnzWRichter)
            Case Else

        End Select

    End Sub

    ''' <summary>
    ''' Saves first, so the marks of the dance or judge being left are written before the grid is
    ''' reloaded for the next one.
    ''' </summary>
    Private Sub cmdNext_Click(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs) Handles cmdNext.Click
        cmdSpeichern.PerformClick()

        Select Case Wertung.Wertungsart
            Case "M", "A"
                ' Stays on the last dance when already there.
                iTanz = iTanz + 1
                If iTanz > Wertung.AnzTaenze Then iTanz = Wertung.AnzTaenze
                txtTanz.Text = Taenze(iTanz).Text
                txtTanzNr.Text = CStr(iTanz)
            Case "X"
                ' At the end of the judges list it moves back to the last judge, so Next there
                ' reloads the same judge.
                dsWertungsrichter.MoveNext()
                If dsWertungsrichter.EOF Then
                    dsWertungsrichter.MoveLast()
                End If

                ' The judge's "Name" field holds the number used to look up the person's full name
                ' through EP.
                DbTblToKon(dsWertungsrichter, hWRNr, "Name")
                DbTblToKon(dsWertungsrichter, iWR, "Buchstabe")

                EP.Nr = hWRNr
                EP.SeekNr()
                If EP.Proc_Status = 0 Then
                    txtTanz.Text = EP.GesName
                    ' Buchstabe 1 shows as "A", 2 as "B" and so on.
                    txtStartnummer.Text = CStr(Chr(iWR + 64))
                Else
                    txtTanz.Text = "???"
                End If
                txtTanzNr.Text = CStr(iTanz)
            Case "PV", "PO", "PZ", "PE"
                X = DoMsg(31010, "Wertung / Next_Click (" & Wertung.Wertungsart & ")", Nothing)
            Case Else
                X = DoMsg(31010, "Wertung / Next_Click (" & Wertung.Wertungsart & ")", Nothing)
        End Select

        'Wertung-Grid auflisten
        Select Case chkRundeneinteilung.CheckState
            Case System.Windows.Forms.CheckState.Unchecked
            ' With heats the columns depend on the dance, so they are rebuilt before the marks are
            ' read.
            Case System.Windows.Forms.CheckState.Checked
                X = GridMitStartnummernFuellen()
        End Select
        ' Reads the stored marks of the new dance or judge into the grid.
        WertungLesen()
    End Sub

    ''' <summary>
    ''' Counterpart of cmdNext_Click: saves, then moves back one dance or judge, stopping at the
    ''' first.
    ''' </summary>
    Private Sub cmdPrev_Click(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs) Handles cmdPrev.Click
        cmdSpeichern_Click(cmdSpeichern, New System.EventArgs())

        Select Case Wertung.Wertungsart
            Case "M", "A"
                iTanz = iTanz - 1
                ' iTanz never goes below 1.
                If iTanz = 0 Then iTanz = 1
                txtTanz.Text = Taenze(iTanz).Text
                txtTanz.Refresh()
                txtTanzNr.Text = CStr(iTanz)
            Case "X"
                dsWertungsrichter.MovePrevious()
                If dsWertungsrichter.BOF Then
                    dsWertungsrichter.MoveFirst()
                End If

                DbTblToKon(dsWertungsrichter, hWRNr, "Name")
                DbTblToKon(dsWertungsrichter, iWR, "Buchstabe")

                EP.Nr = hWRNr
                EP.SeekNr()
                If EP.Proc_Status = 0 Then
                    txtTanz.Text = EP.GesName
                    txtStartnummer.Text = CStr(Chr(iWR + 64))
                Else
                    txtTanz.Text = "???"
                    txtStartnummer.Text = "?"
                End If
                txtTanzNr.Text = CStr(iTanz)
            Case "PV", "PO", "PZ", "PE"
                X = DoMsg(31010, "Wertung / cmdPrev_Click (" & Wertung.Wertungsart & ")", Nothing)
            Case Else
                X = DoMsg(31010, "Wertung / cmdPrev_Click (" & Wertung.Wertungsart & ")", Nothing)
        End Select

        'Wertung-Grid auflisten
        Select Case chkRundeneinteilung.CheckState
            Case System.Windows.Forms.CheckState.Unchecked
            Case System.Windows.Forms.CheckState.Checked
                X = GridMitStartnummernFuellen()
        End Select
        WertungLesen()
    End Sub

    ''' <summary>
    ''' Writes the grid to the Wertung table, one row per judge and couple with a Platz_ column per
    ''' dance. Errors do not stop the loops (see the handler at the end); whether everything went
    ''' through is kept in DatenGespeichert.
    ''' </summary>
    Private Sub cmdSpeichern_Click(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs) Handles cmdSpeichern.Click
        Dim xSpalte, xTanz, xWR As Short
        Dim i As Object
        Dim vStartnummer As Short
        Dim vMark As Double
        Dim dFehler As Long, dAnzahl As Long
        Dim command As String
        Dim dbCnt As Integer
        Dim ftWertungsdatum As String
        Dim bFehler As Boolean

        Dim TWE As New cTurnierwertung

        'SQL Insert oder Update
        command = ""
        ' With dbCnt at 1 every mark goes through the SQL statement below rather than through
        ' cTurnierwertung.
        dbCnt = 1

        On Error GoTo Fehlerbehandlung
        Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

        ' tblWertung is opened as a table on the Skating_Index index; layout "X" searches it, and
        ' it is closed again after the loops.
        tblWertung = DbXOpenRecordset(dbDRANOVAN, "Wertung", DAO.RecordsetTypeEnum.dbOpenTable, Me, "Skating_Index", 0)

        'Wertungsdatum entsprechend der Runde erstellen - Marks, Ausscheidung
        ftWertungsdatum = ""
        ' Tanz_str lists the round's dance abbreviations in order, separated by ";": abbreviations
        ' A, B and C give "A;B;C".
        For i = 1 To Wertung.AnzTaenze
            If ftWertungsdatum <> "" Then
                ftWertungsdatum = ftWertungsdatum & ";"
            End If
            ftWertungsdatum = ftWertungsdatum & Taenze(i).Abk
        Next i


        Select Case Wertung.Wertungsart
            Case "M", "A"

                dFehler = 0
                ' Judge xWR is on grid row xWR - 1; columns 1 to ColumnCount - 2 are the couples,
                ' so the last column with the judge's total is not stored.
                For xWR = 1 To Wertung.AnzWRichter
                    For xSpalte = 1 To Grid1.ColumnCount - 2
                        hRow = 0
                        hCol = xSpalte
                        ' The couple's start number is read from its column header.
                        vStartnummer = Val(Grid1.Columns(hCol).HeaderText.ToString)

                        hRow = xWR - 1

                        ' An empty cell is stored as mark 0.
                        If Convert.ToString(Grid1.Item(hCol, hRow).Value) = "" Then
                            vMark = 0
                        Else
                            vMark = CDbl(Grid1.Item(hCol, hRow).Value.ToString)
                        End If

                        If dbCnt = 1 Then

                            ' INSERT … SET … ON DUPLICATE KEY UPDATE is MySQL syntax, sent
                            ' unchanged by dbSQLPassThrough. One statement creates the
                            ' judge/couple row or, when it exists, overwrites only this dance's
                            ' Platz column and Tanz_str, so the other dances' marks stay as they
                            ' were. For iTanz 3 the column is Platz_03.
                            command = "INSERT INTO Wertung SET "
                            command = command & "Nr = " & Val(txtTurnier.Text) & ", "
                            command = command & "    Zeile = " & Val(txtStartklasse.Text) & ", "
                            command = command & "    Runde = " & Val(txtRunde.Text) & ", "
                            command = command & "    Startnummer = " & CShort(vStartnummer) & ", "
                            command = command & "    WRichter = " & CShort(xWR) & ", "
                            command = command & "    Platz_" & VB6.Format(iTanz, "00") & " = " & DbVarToTbl(vMark, "DOUBLE") & ", "
                            ' Doubling each single quote keeps a quote in an abbreviation from
                            ' ending the SQL string literal.
                            command = command & "    Tanz_str = '" & Replace(ftWertungsdatum, "'", "''") & "' "
                            command = command & "ON DUPLICATE KEY UPDATE "
                            command = command & "    Platz_" & VB6.Format(iTanz, "00") & " = " & DbVarToTbl(vMark, "DOUBLE") & ", "
                            command = command & "    Tanz_str = '" & Replace(ftWertungsdatum, "'", "''") & "';"

                            DbXExecute(dbDRANOVAN, command, DAO.RecordsetOptionEnum.dbSQLPassThrough, dAnzahl)
                            ' A statement that touched no row is reported together with its full
                            ' SQL text.
                            If dAnzahl = 0 Then
                                MsgBox("Wie das jetzt? cmdSpeichern_Click - 0 Sätze bearbeitet" & vbCrLf & command)
                            End If
                        Else

                            TWE.Nr = CLng(txtTurnier.Text)
                            TWE.Zeile = CInt(txtStartklasse.Text)
                            TWE.Runde = CInt(txtRunde.Text)
                            TWE.WRNr = CShort(xWR)
                            TWE.Startnummer = CShort(vStartnummer)
                            TWE.SeekNrDirekt()

                            OpenToTblLogDatei()
                            glbToTblLog = ""

                            TWE.Tanz = iTanz
                            TWE.Wertung = Grid1.Item(hCol, hRow).Value
                            TWE.Tanz_Str = ftWertungsdatum
                            TWE.Save()
                        End If

                        ' dFehler counts the marks processed so far, shown live in the status bar.
                        dFehler = dFehler + 1
                        stbMeldung.Panels(1).Text = CStr(dFehler) & " Wertungen gespeichert"
                    Next
                Next

            Case "X"
                ' Layout "X" holds the single judge iWR; grid row xTanz holds dance xTanz and is
                ' stored in its Platz_ column.
                For xTanz = 1 To Wertung.AnzTaenze
                    For i = 1 To Grid1.ColumnCount - 1
                        hRow = 0
                        hCol = i
                        vStartnummer = Val(Grid1.Columns(hCol).HeaderText.ToString)

                        With tblWertung
                            ' FindFirst decides between adding a new row and editing the existing
                            ' one for this judge and couple.
                            .FindFirst("Nr = " & Val(txtTurnier.Text) & " AND Zeile = " & Val(txtStartklasse.Text) & " AND Runde = " & Val(txtRunde.Text) & " AND WRichter = " & iWR & " AND Startnummer = " & CShort(vStartnummer))

                            If tblWertung.NoMatch Then
                                ' A failed add, edit or update leaves the sub at once, before the
                                ' recordset is closed and the cursor reset, and without setting
                                ' DatenGespeichert.
                                If DbXAddNew(tblWertung) = False Then Exit Sub
                            Else
                                If DbXEdit(tblWertung) = False Then Exit Sub
                            End If

                            DbCtlToTbl(tblWertung, txtTurnier, "Nr")
                            DbCtlToTbl(tblWertung, txtStartklasse, "Zeile")
                            DbCtlToTbl(tblWertung, txtRunde, "Runde")
                            DbKonToTbl(tblWertung, vStartnummer, "Startnummer")
                            DbKonToTbl(tblWertung, Str(iWR), "WRichter")

                            hRow = xTanz
                            DbKonToTbl(tblWertung, Grid1.Item(hCol, hRow).Value, "Platz_" & VB6.Format(xTanz, "00"))
                            DbKonToTbl(tblWertung, ftWertungsdatum, "Tanz_str")
                            If DbXUpdate(tblWertung) = False Then Exit Sub
                        End With

                    Next i
                Next xTanz
            Case "PV", "PO", "PZ", "PE"
                X = DoMsg(31010, "Wertung / cmdSpeichern_Click (" & Wertung.Wertungsart & ")", Nothing)
            Case Else
                X = DoMsg(31010, "Wertung / cmdSpeichern_Click (" & Wertung.Wertungsart & ")", Nothing)
        End Select
        DbXCloseRecordset(tblWertung)

        Cursor.Current = System.Windows.Forms.Cursors.Default

        Text1Changed = 0
        ' Only a run in which no error reached the handler marks the data as saved.
        DatenGespeichert = Not bFehler
        If bFehler Then MsgBox("Fehler beim Speichern: nicht alle Wertungen wurden gespeichert")
        Exit Sub

' Any error resumes at the statement after the one that failed, so saving continues with the next
' mark. DatenGespeichert then stays False and a message is shown at the end.
Fehlerbehandlung:
        Select Case Err.Number
            Case 0
            Case Else
                bFehler = True
                Resume Next
        End Select
    End Sub

    ''' <summary>
    ''' Sets the Mark column of every judge and couple row of the round to the sum of its dance
    ''' columns in the database; the grid itself is not changed.
    ''' </summary>
    Private Sub cmdWertungenAddieren_Click(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs) Handles cmdWertungenAddieren.Click
        Dim cmdText As String


        On Error GoTo Fehlerbehandlung
        Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

        cmdText = "SELECT * FROM Wertung WHERE Nr = " & Val(txtTurnier.Text) & " AND Zeile = " & Val(txtStartklasse.Text) & " AND Runde = " & Val(txtRunde.Text)
        dsWertung = DbXOpenRecordset(dbDRANOVAN, cmdText, DAO.RecordsetTypeEnum.dbOpenDynaset, "WERTUNGTANZ-Add", Nothing, 0)
        DbXCloseRecordset(dsWertung)
        ' The sum uses only stored marks, so unsaved grid values would be left out; answering No
        ' stops before any change.
        If DatenGespeichert = False Then
            X = DoMsg(31045, "", Nothing)
            If X = vbNo Then
                Cursor.Current = System.Windows.Forms.Cursors.Default

                Exit Sub
            End If
        End If


        ' Mark is the total of all ten Platz columns, for every judge and couple of the round. For
        ' example, marks 1, 0, 1, 1, 0 in five dances and 0 in the rest give 3. The columns of
        ' dances not saved hold their default 0.
        cmdText = "UPDATE wertung" & _
                " SET Mark = Platz_01 + Platz_02 + Platz_03 + " & _
                "           Platz_04 + Platz_05 + Platz_06 + Platz_07 + " & _
                "           Platz_08 + Platz_09 + Platz_10" & _
                " WHERE Nr = " & Val(txtTurnier.Text) & _
                "  AND Zeile = " & Val(txtStartklasse.Text) & _
                "  AND Runde = " & Val(txtRunde.Text) & _
                ";"
        ' dbSQLPassThrough sends the statement to the server unchanged.
        DbXExecute(dbDRANOVAN, cmdText, DAO.RecordsetOptionEnum.dbSQLPassThrough, 0)

        Cursor.Current = System.Windows.Forms.Cursors.Default

        Exit Sub

Fehlerbehandlung:
        Select Case Err.Number
            Case 0
            Case Else
                Cursor.Current = System.Windows.Forms.Cursors.Default
                MsgBox("Fehler in cmdWertungenAddieren_Click: " & Err.Description)
                Exit Sub
        End Select


    End Sub

    ''' <summary>
    ''' Escape acts like the Cancel button, including its question about unsaved marks.
    ''' </summary>
    Private Sub frmWertungTanz_KeyPress(ByVal eventSender As Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles MyBase.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)



        Select Case KeyAscii
            Case System.Windows.Forms.Keys.Escape
                cmdAbbrechen_Click(cmdAbbrechen, New System.EventArgs())

            Case Else

        End Select
        ' Writes the key back; a zero KeyAscii would mark it as handled.
        eventArgs.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If

    End Sub

    ''' <summary>
    ''' Builds the form for the round in Aktuell: reads class and round settings, sizes the arrays,
    ''' lays out the grid for the marks layouts or layout "X" and finally loads the stored marks.
    ''' Settings come from frmTurnierklassen when that window is open, otherwise from the database
    ''' through TK and HPTR.
    ''' </summary>
    Private Sub frmWertungTanz_Load(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        Dim xAlter, xKlasse, xDisziplin, xTurnierart As Integer
        Dim xAnzTaenze, xFlaeche As Short
        Dim xForm As Boolean
        Dim xZaehler As Short

        Dim HPTR As New cTurnierrunden

        Dim grid_style As System.Windows.Forms.DataGridViewCellStyle

        ' Starting sizes for the proportional resize in frmWertungTanz_Resize.
        hFormWeiteAlt = Me.Width
        hFormHoeheAlt = Me.Height
        hGridWeiteAlt = Grid1.Width
        hGridHoeheAlt = Grid1.Height

        'Fensterposition lesen und setzen
        FensterPosLesen(Me)

        'Logfile schreiben
        LogfileSchreiben("WT", "", "", "", Aktuell.Nr, Aktuell.Zeile, Aktuell.Runde, 0)

        'Grid-Zentrieren
        grid_style = New DataGridViewCellStyle(Grid1.DefaultCellStyle)
        With grid_style
            .Alignment = DataGridViewContentAlignment.MiddleCenter
        End With

        Grid1.DefaultCellStyle = grid_style
        Grid1.ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter


        'Marks / Gesamt
        KZRedance = PrivIniLesen("KZ_Redance", "H", "")

        ' Both entry aids start switched on, and EinsWeiter and Einstellig are set to match the
        ' boxes.
        chkEinsWeiter.CheckState = System.Windows.Forms.CheckState.Checked
        Select Case chkEinsWeiter.CheckState
            Case System.Windows.Forms.CheckState.Unchecked
                EinsWeiter = False
            Case System.Windows.Forms.CheckState.Checked
                EinsWeiter = True
            Case Else
                EinsWeiter = True
        End Select

        chkEinstellig.CheckState = System.Windows.Forms.CheckState.Checked
        Select Case chkEinstellig.CheckState
            Case System.Windows.Forms.CheckState.Unchecked
                Einstellig = 0
            Case System.Windows.Forms.CheckState.Checked
                Einstellig = -1
            Case Else
                Einstellig = -1
        End Select

        'Turnierklassen auf dem Schirm ?
        If FensterSichtbar("frmTurnierklassen") Then
            xForm = True
            ' Warns when frmTurnierklassen shows a different class line than the one being scored.
            If Aktuell.Zeile <> frmTurnierklassen.txtZeile.Text Then
                X = DoMsg(31034, "", Nothing)
            End If
        Else
            xForm = False
        End If

        ' Room for dances 1 to 10; index 0 is not used.
        ReDim Taenze(10)

        DatenGespeichert = False

        If xForm Then
            xAlter = VB6.GetItemData(frmTurnierklassen.cboAlter, frmTurnierklassen.cboAlter.SelectedIndex)
            xKlasse = VB6.GetItemData(frmTurnierklassen.cboKlasse, frmTurnierklassen.cboKlasse.SelectedIndex)
            xDisziplin = VB6.GetItemData(frmTurnierklassen.cboDisziplin, frmTurnierklassen.cboDisziplin.SelectedIndex)
            xTurnierart = VB6.GetItemData(frmTurnierklassen.cboTurnierart, frmTurnierklassen.cboTurnierart.SelectedIndex)
            xAnzTaenze = CShort(frmTurnierklassen.txtAnzTaenze.Text)
            xFlaeche = CShort(frmTurnierklassen.txtFlaeche.Text)
        Else
            TK.Nr = Aktuell.Nr
            TK.Zeile = Aktuell.Zeile
            TK.SeekNr()
            xAlter = TK.AlterNr
            xKlasse = TK.KlasseNr
            xDisziplin = TK.DisziplinNr
            xTurnierart = TK.TurnierartNr
            xFlaeche = TK.Flaeche
        End If
        dsTaenze = DbXOpenRecordset(dbDRANOVAN, "Taenze", DAO.RecordsetTypeEnum.dbOpenDynaset, Me, "", 0)
        tblAbkuerzung = DbXOpenRecordset(dbDRANOVAN, "Abkuerzung", DAO.RecordsetTypeEnum.dbOpenTable, Me, "Abkuerzung_Index", 0)
        tblTurnierteilnehmer = DbXOpenRecordset(dbDRANOVAN, "Turnier_Teilnehmer", DAO.RecordsetTypeEnum.dbOpenTable, Me, "Turnier_Teilnehmer_Index", 0)

        If xForm Then
            txtTurnier.Text = frmTurnierklassen.txtNr.Text
            txtStartklasse.Text = frmTurnierklassen.txtZeile.Text
            txtRunde.Text = CStr(Aktuell.Runde)
        Else
            txtTurnier.Text = CStr(Aktuell.Nr)
            txtStartklasse.Text = CStr(Aktuell.Zeile)
            txtRunde.Text = CStr(Aktuell.Runde)
        End If

        ' The round record supplies Rundenart and the dance count of this round.
        HPTR.Nr = txtTurnier.Text
        HPTR.Zeile = txtStartklasse.Text
        HPTR.Runde = txtRunde.Text
        HPTR.SeekNr()
        Rundenart = HPTR.Rundenart
        xAnzTaenze = HPTR.AnzTaenze

        Select Case glbWertungTanzTag
            Case ""
                Kriterium = "SELECT * FROM Turnier_Teilnehmer WHERE Nr = " & Trim(Str(Aktuell.Nr)) & _
                                    " AND Zeile = " & Trim(Str(Aktuell.Zeile)) & _
                                    " AND Runde = " & Trim(Str(Aktuell.Runde))

            Case "NACHERFASSUNG"
                If Rundenart <> "S" And Rundenart <> KZRedance And Rundenart <> "K" Then
                    Kriterium = "SELECT * FROM Turnier_Teilnehmer WHERE Nr = " & Trim(Str(Aktuell.Nr)) & _
                                        " AND Zeile = " & Trim(Str(Aktuell.Zeile)) & _
                                        " AND Runde >= " & Trim(Str(Aktuell.Runde))
                Else
                    Kriterium = "SELECT *, Startnummer as Paar " & _
                                "FROM Stichrunde_Teilnehmer " & _
                                "WHERE Nr = " & Val(txtTurnier.Text) & _
                                " AND Zeile = " & Trim(Str(Aktuell.Zeile)) & _
                                " AND Stichrunde = " & Trim(Str(Aktuell.Runde)) & _
                                " ORDER BY Nr, Zeile, Startnummer;"

                End If


            ' An unknown tag only shows a message; Kriterium keeps its earlier value.
            Case Else
                X = DoMsg(31010, "Wertung pro Tanz / Form_Load / me.tag = [" & Me.Tag & "]", Nothing)

        End Select

        ' This couple list is used for counting; GridMitStartnummernFuellen opens its own.
        dsTurnierteilnehmer = dbDRANOVAN.CreateDynaset(Kriterium)

        On Error GoTo Load_E
        ' A dynaset's RecordCount is only complete after MoveLast, so moving to the end gives the
        ' true couple count; an empty result fails here and goes to Load_E.
        dsTurnierteilnehmer.MoveLast()
        Aktuell.AnzPaare = CShort(dsTurnierteilnehmer.RecordCount)
        txtAnzPaare.Text = CStr(Aktuell.AnzPaare)

        'MarkPlatz-Array anhängen
        ReDim tabMarkWertung(Aktuell.AnzPaare)


        ' Judges of the tournament on this floor, in letter order. Kriterium is reused, so a
        ' failure at the MoveFirst below reports this query in Load_E.
        Kriterium = "SELECT * FROM Turnier_Wertungsrichter WHERE Nr = " & Val(txtTurnier.Text) & _
                    " AND Flaeche = " & CStr(xFlaeche) & _
                    " ORDER BY Buchstabe;"
        dsWertungsrichter = DbXOpenRecordset(dbDRANOVAN, Kriterium, DAO.RecordsetTypeEnum.dbOpenDynaset, Me, Nothing, 0)
        dsWertungsrichter.MoveFirst()

        txtRunde.Text = CStr(Aktuell.Runde)

        If xForm Then
            Select Case glbWertungTanzTag
                Case ""
                    ' frmTurnierklassen's grid has one row per round: row Runde - 1 holds the
                    ' Wertungsart in column 1 and the Auswertungsart in column 2.
                    Wertung.Wertungsart = frmTurnierklassen.Grid1.Item(1, CInt(txtRunde.Text) - 1).Value.ToString
                Case "NACHERFASSUNG"
                    ' Re-entry always uses layout "A".
                    Wertung.Wertungsart = "A"
                Case Else
                    Wertung.Wertungsart = frmTurnierklassen.Grid1.Item(1, CInt(txtRunde.Text) - 1).Value.ToString
            End Select
            Wertung.Auswertungsart = frmTurnierklassen.Grid1.Item(2, CInt(txtRunde.Text) - 1).Value.ToString
            Wertung.AnzFinalPaare = CShort(frmTurnierklassen.txtAnzPaare.Text)
            xAnzTaenze = CShort(frmTurnierklassen.txtAnzTaenze.Text)
            Wertung.AnzWRichter = CShort(frmTurnierklassen.txtAnzWR.Text)
        Else
            HPTR.Nr = Aktuell.Nr
            TK.Nr = Aktuell.Nr
            HPTR.Zeile = Aktuell.Zeile
            TK.Zeile = Aktuell.Zeile
            TK.SeekNr()
            HPTR.Runde = Aktuell.Runde
            HPTR.SeekNr()
            Wertung.Wertungsart = HPTR.Wertungsart
            Select Case glbWertungTanzTag
                Case ""
                    Wertung.Wertungsart = HPTR.Wertungsart
                Case "NACHERFASSUNG"
                    Wertung.Wertungsart = "A"
                Case Else
                    Wertung.Wertungsart = HPTR.Wertungsart
            End Select
            Wertung.Auswertungsart = HPTR.Auswertungsart
            Wertung.AnzFinalPaare = CShort(HPTR.AnzPaareRunde)
            xAnzTaenze = HPTR.AnzTaenze
            Wertung.AnzWRichter = TK.AnzWR
        End If

        Select Case Wertung.Wertungsart
            Case "M", "A"
                ' The ini key WertungTanzSuspendLayout, "J" by default, decides whether grid
                ' layout is suspended while the grid is built.
                Dim vorgabe As String = PrivIniLesen("WertungTanzSuspendLayout", "J", "")
                If (vorgabe = "J") Then
                    Grid1.SuspendLayout()
                End If


                ' tabGPP is indexed by dance, couple column and judge, each starting at 1.
                ReDim tabGPP(xAnzTaenze, Aktuell.AnzPaare, Wertung.AnzWRichter)

                ' One row per judge plus the Summe, Aufst. and SZ rows: five judges give rows 0–4
                ' labelled A–E, then 5 Summe, 6 Aufst. and 7 SZ.
                Grid1.RowCount = Wertung.AnzWRichter + AnzZeilenKeineMarks
                Grid1.ColumnCount = 3
                GridHeaderSetup(Grid1, -1, " ", 0, 0, System.Drawing.Color.WhiteSmoke)
                hCol = 0
                For xZaehler = 1 To Wertung.AnzWRichter
                    hRow = xZaehler - 1
                    Grid1.Item(hCol, hRow).Value = Chr(xZaehler + 64)
                Next
                hRow = Wertung.AnzWRichter + 1 - 1
                Grid1.Item(hCol, hRow).Value = "Summe"
                hRow = Wertung.AnzWRichter + 2 - 1
                Grid1.Item(hCol, hRow).Value = "Aufst."
                hRow = Wertung.AnzWRichter + 3 - 1
                Grid1.Item(hCol, hRow).Value = "SZ"
                GridHeaderSetup(Grid1, 0, "", 0, Grid1.Font.SizeInPoints * 8, System.Drawing.Color.WhiteSmoke)

                ' Wertung.AnzPaare receives the column count, not the number of couples; that
                ' count minus 1 is the last column, headed "Summe" next.
                Wertung.AnzPaare = GridMitStartnummernFuellen()

                'Marks
                GridHeaderSetup(Grid1, Wertung.AnzPaare - 1, "Summe", 0, Grid1.Font.SizeInPoints * 8, System.Drawing.Color.WhiteSmoke)

                ' Fills Taenze with the round's dances and their count.
                TaenzeErmitteln(xAlter, xKlasse, xDisziplin, xTurnierart, Taenze, xAnzTaenze, , , Aktuell.Nr, Aktuell.Zeile, Aktuell.Runde)

                iTanz = 1
                txtTanz.Text = Taenze(iTanz).Text
                txtTanz.Enabled = False
                lblTanz.Enabled = True
                lblStartnummer.Enabled = False
                txtStartnummer.Enabled = False
                cmdPrev.Text = "&vorheriger Tanz"
                cmdNext.Text = "&nächster Tanz"
                cmdPrev.Visible = True
                cmdNext.Visible = True
                txtTanzNr.Text = CStr(1)
                Me.Text = "Einzelwertung pro Tanz - Marks"

                Grid1.ResumeLayout()
                Grid1.Update()

            ' Layout "X" has one row per dance and one more row than the marks layout: row 0 stays
            ' unlabelled, dances take rows 1 to n, then Summe, Aufst. and SZ; five dances give
            ' rows 0 to 8.
            Case "X"
                ReDim tabGPP(xAnzTaenze, Aktuell.AnzPaare, Wertung.AnzWRichter)
                Grid1.RowCount = xAnzTaenze + AnzZeilenKeineMarks + 1
                Grid1.ColumnCount = 3
                hRow = 0
                xZaehler = GridMitStartnummernFuellen()
                TaenzeErmitteln(xAlter, xKlasse, xDisziplin, xTurnierart, Taenze, xAnzTaenze, , , Aktuell.Nr, Aktuell.Zeile, Aktuell.Runde)
                hCol = 0
                For xZaehler = 1 To xAnzTaenze
                    hRow = xZaehler
                    Grid1.Item(hCol, hRow).Value = Taenze(xZaehler).Abk
                Next
                hRow = xAnzTaenze + 1
                Grid1.Item(hCol, hRow).Value = "Summe"
                hRow = xAnzTaenze + 2
                Grid1.Item(hCol, hRow).Value = "Aufst."
                hRow = xAnzTaenze + 3
                Grid1.Item(hCol, hRow).Value = "SZ"

                Grid1.Columns(0).Width = 2000

                iStartnummer = 1
                                
                txtTanz.Enabled = False
                lblTanz.Text = "Wertungsrichter"
                lblTanz.Enabled = False
                txtStartnummer.Text = ""
                lblStartnummer.Text = "Buchstabe"
                lblStartnummer.Enabled = False
                txtStartnummer.Enabled = False

                ' Shows the first judge of the list, as cmdNext_Click does for later ones.
                DbTblToKon(dsWertungsrichter, hWRNr, "Name")
                DbTblToKon(dsWertungsrichter, iWR, "Buchstabe")

                EP.Nr = hWRNr
                EP.SeekNr()
                If EP.Proc_Status = 0 Then
                    txtTanz.Text = EP.GesName
                    txtStartnummer.Text = CStr(Chr(iWR + 64))
                Else
                    txtTanz.Text = "???"
                    txtStartnummer.Text = "?"
                End If
                cmdPrev.Text = "&vorheriger WR"
                cmdNext.Text = "&nächster WR"
                cmdPrev.Visible = True
                cmdNext.Visible = True
                txtTanzNr.Text = CStr(1)
                Me.Text = "Einzelwertung pro Tanz - Ausscheidungsrunde"
            Case "PO", "PV", "PZ", "PE"
                X = DoMsg(31010, "Einzelwertungen hier nicht möglich!!!! - Wertung pro Tanz / Form_Load", Nothing)
            Case Else
                X = DoMsg(31010, "Wertung pro Tanz / Form_Load", Nothing)
                frmWertung.Text = "Wertung - unbekannt"

        End Select

        ' Reads the stored marks and puts the cursor on the first mark cell; KeineEingabe is
        ' cleared last, so entry is taken only once everything is built.
        hRow = 1
        hCol = 1
        WertungLesen()
        Grid1.CurrentCell = Grid1.Item(1, 0)
        KeineEingabe = 0
        Exit Sub

' 3021 is DAO's "no current record" error. No couple matches the criterion, so it is shown and the
' form closes. Any other error shows its description, and Resume Next continues with the following
' statement.
Load_E:
        Select Case Err.Number
            Case 3021
                MsgBox("Folgendes Kriterium ist nicht erfüllt: " & Kriterium)
                Me.Close()
                Exit Sub
            Case Else
                X = DoMsg(31010, "Wertung-Load: " & Err.Description, Nothing)
                Resume Next
        End Select
    End Sub

    ''' <summary>
    ''' Resizes the grid with the form so the margin around it stays fixed. wid_delta is the part of
    ''' the form width not taken by the grid; since hFormWeiteAlt - wid_delta equals the old grid
    ''' width, the new width comes out as the new form width minus that margin. Form 800 and grid
    ''' 700 (margin 100), widened to 900, gives 700 * 800 / 700 = 800. Height is scaled the same
    ''' way, and the new sizes become the reference for the next resize.
    ''' </summary>
    Private Sub frmWertungTanz_Resize(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Resize
        If IsInitializing Then Exit Sub

        Dim wid_delta, hei_delta As Short
        wid_delta = hFormWeiteAlt - hGridWeiteAlt
        hei_delta = hFormHoeheAlt - hGridHoeheAlt

        Grid1.Width = (Grid1.Width * (Me.Width - wid_delta)) / (hFormWeiteAlt - wid_delta)
        Grid1.Height = (Grid1.Height * (Height - hei_delta)) / (hFormHoeheAlt - hei_delta)

        hFormWeiteAlt = Me.Width
        hFormHoeheAlt = Me.Height
        hGridWeiteAlt = Grid1.Width
        hGridHoeheAlt = Grid1.Height



    End Sub

    ''' <summary>
    ''' Stores the window position and leaves "Turnier/Zeile/Runde", such as "12/3/2", in
    ''' lblLastAccess.
    ''' </summary>
    Private Sub frmWertungTanz_FormClosed(ByVal eventSender As Object, ByVal eventArgs As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
        FensterPosSchreiben(Me)
        lblLastAccess.Text = Trim(txtTurnier.Text) & "/" & Trim(txtStartklasse.Text) & "/" & Trim(txtRunde.Text)
    End Sub
	
	''' <summary>
	''' Looks for another couple given the same place by the same judge in the same dance, then
	''' records the new place. X is the dance, Y the couple and Z the judge index into tabGPP. Each
	''' other couple A holding a nonzero place equal to xPlatz raises a message naming the dance,
	''' couple and judge letter; every other A stores xPlatz at (X, Y, Z). A place of 0 never
	''' matches, so it is always stored.
	''' </summary>
	Private Sub GleichePlaetzePruefen(ByRef X As Short, ByRef Y As Short, ByRef Z As Short, ByRef xPlatz As Short)
		Dim A As Short
		For A = 1 To UBound(tabGPP, 2)
			If tabGPP(X, A, Z) = xPlatz And tabGPP(X, A, Z) <> 0 And A <> Y Then
				MsgBox("Doppelte Wertung gefunden: " & Taenze(X).Abk & " / " & Str(A) & ". Paar / WR " & CStr(Chr(Z + 64)))
			Else
				tabGPP(X, Y, Z) = xPlatz
			End If
		Next 
	End Sub
	
    ''' <summary>
    ''' Totals the marks of couple column hCol, records them in tabMarkWertung(hCol) and, for Ziel
    ''' "GRID", writes the total into the Summe row. Column 0 and columns past the array's end are
    ''' skipped.
    ''' </summary>
    Private Sub MarksAddieren(ByRef Ziel As String)
        Dim X As Short
        Dim xMark As Short
        Dim mFehler As String

        If hCol = 0 Then Exit Sub
        If hCol > UBound(tabMarkWertung) Then Exit Sub

        xMark = 0
        ' Sums every row above the three non-mark rows: with five judges (RowCount 8) rows 0 to 4.
        ' Val reads the leading number, so a flagged "2?" counts 2 and an empty cell 0.
        For X = 0 To Grid1.RowCount - AnzZeilenKeineMarks - 1
            hRow = X
            xMark = xMark + Val(Grid1.Item(hCol, hRow).Value)
        Next X

        ' The SZ row is the last row.
        hRow = Grid1.RowCount - 1 - ZeileSonderzustand

        mFehler = Trim(UCase(Grid1.Item(hCol, hRow).Value))

        tabMarkWertung(hCol).SZ = mFehler

        hRow = 0
        tabMarkWertung(hCol).Startnummer = Val(Grid1.Columns(hCol).HeaderText.ToString)

        ' SZ "L" sets the counted marks to 0 while AnzMarksTats keeps the real total: 3 marks with
        ' "L" give AnzMarks 0 and AnzMarksTats 3.
        If mFehler = "L" Then
            tabMarkWertung(hCol).AnzMarks = 0
        Else
            tabMarkWertung(hCol).AnzMarks = xMark
        End If

        tabMarkWertung(hCol).AnzMarksTats = xMark
        tabMarkWertung(hCol).Spalte = hCol

        ' RowCount - 3 is the Summe row, row 5 with five judges.
        hRow = Grid1.RowCount - AnzZeilenKeineMarks

        Select Case Ziel
            Case "GRID"
                Grid1.Item(hCol, hRow).Value = Trim(Str(xMark))
            Case "PRINTER"
                MsgBox("PRINTER geht nicht mehr")
        End Select
    End Sub

    ''' <summary>
    ''' Text1Changed is Short, so True is stored as -1.
    ''' </summary>
    Private Sub Text1_TextChanged(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs) Handles Text1.TextChanged
        Text1Changed = True
    End Sub

    ''' <summary>
    ''' Reads the key and modifiers but takes no action on the arrow keys; only KeineEingabe ends it
    ''' early.
    ''' </summary>
    Private Sub Text1_KeyDown(ByVal eventSender As Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles Text1.KeyDown
        Dim KeyCode As Short = eventArgs.KeyCode
        Dim Shift As Short = eventArgs.KeyData \ &H10000

        If KeineEingabe Then Exit Sub
        Select Case KeyCode
            Case System.Windows.Forms.Keys.Left
            Case System.Windows.Forms.Keys.Right
            Case System.Windows.Forms.Keys.Up
            Case System.Windows.Forms.Keys.Down
        End Select
    End Sub

    Private Sub Text1_KeyPress(ByVal eventSender As Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles Text1.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        Dim hWert As Integer

        If KeineEingabe Then Exit Sub
        ' Enter returns focus to the grid, which leaves Text1 and stores its value through
        ' Text1_Leave; the key itself is swallowed.
        If KeyAscii = System.Windows.Forms.Keys.Return Then
            Grid1.Focus()
            KeyAscii = 0

            If chkEinsWeiter.CheckState = System.Windows.Forms.CheckState.Checked Then
                EinsWeiter = True
            End If

        Else
            ' Outside the SZ row the text stays numeric: the key is appended to the current number
            ' and read back by Val. Text "1" plus key "2" gives Val(" 12") = 12; a letter gives
            ' Val(" 1x") = 1, so it is dropped. On the SZ row any character is taken as typed.
            If hRow <> Grid1.RowCount - ZeileSonderzustand - 1 Then
                hWert = Val(Str(Val(Text1.Text)) & Chr(KeyAscii))
            Else
                hWert = 99999
            End If

            ' A zero entry empties the box and returns focus to the grid.
            If hWert = 0 Then
                Text1.Text = ""
                Grid1.Focus()
            End If

            If hRow <> Grid1.RowCount - ZeileSonderzustand - 1 Then
                Text1.Text = Trim(Str(hWert))
            Else
                Text1.Text = Text1.Text & Chr(KeyAscii)
            End If

            ' The text was set above, so the key itself is suppressed.
            KeyAscii = 0

            ' In single-digit mode one character completes the entry.
            If Einstellig Then
                If Len(Trim(Text1.Text)) = 1 Then
                    Grid1.Focus()
                    EinsWeiter = True
                End If
            End If
        End If

        eventArgs.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub

    'Mark addieren
    Private Sub Text1_Leave(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs) Handles Text1.Leave
        Dim xRow As Object
        Dim xCol As Short
        Dim X As Short

        If KeineEingabe Then Exit Sub

        ' An empty Tag means the box still belongs to cell (hCol, hRow), so its text is copied
        ' back there and the box is hidden; the Tag is then cleared for the next use.
        If Text1.Tag = "" Then
            Grid1.Item(hCol, hRow).Value = Text1.Text
            Text1.SelectionStart = 0
            Text1.Visible = False
        End If

        Text1.Tag = ""

        Select Case Wertung.Wertungsart
            Case "M"
                ' In layout "M" a mark is 0 or 1, so anything larger is kept but flagged with "?"
                ' (2 becomes "2?"); other values are normalised through Val, except on the SZ row,
                ' which holds letters.
                If Val(Grid1.Item(hCol, hRow).Value) > 1 Then
                    Grid1.Item(hCol, hRow).Value = Trim(Str(Val(Grid1.Item(hCol, hRow).Value))) & "?"
                Else
                    If hRow <> Grid1.RowCount - ZeileSonderzustand - 1 Then
                        Grid1.Item(hCol, hRow).Value = CStr(Val(Grid1.Item(hCol, hRow).Value))
                    End If
                End If

                ' The helpers overwrite hRow and hCol, so the position is saved here and restored
                ' after; KeineEingabe blocks input while the totals are rewritten.
                xRow = hRow
                xCol = hCol
                stbMeldung.Panels(1).Text = "Working ..."
                KeineEingabe = True

                MarksAddieren("GRID")
                hRow = xRow
                WRichterMarksAddieren("GRID", hRow)

                hRow = xRow
                hCol = xCol
                stbMeldung.Panels(1).Text = ""
                KeineEingabe = False

            ' Layout "A" takes any number without a check and only updates the totals.
            Case "A"
                xRow = hRow
                xCol = hCol
                stbMeldung.Panels(1).Text = "Working ..."
                KeineEingabe = True

                MarksAddieren("GRID")
                hRow = xRow
                WRichterMarksAddieren("GRID", hRow)

                hRow = xRow
                hCol = xCol
                stbMeldung.Panels(1).Text = ""
                KeineEingabe = False

            Case "PO", "PV", "PZ", "PE"
                X = DoMsg(31010, "WertungTanz / Text1 (" & Wertung.Wertungsart & ")", Nothing)
            Case Else
                X = DoMsg(31010, "WertungTanz / Text1 (" & Wertung.Wertungsart & ")", Nothing)
        End Select
    End Sub

    ''' <summary>
    ''' Leaving the round box resets the grid of the marks layouts to judges plus three rows and
    ''' couples plus two columns.
    ''' </summary>
    Private Sub txtRunde_Leave(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs) Handles txtRunde.Leave
        'Wertung-Grid auflisten
        If Wertung.Wertungsart = "M" Or Wertung.Wertungsart = "A" Then
            Grid1.RowCount = Wertung.AnzWRichter + AnzZeilenKeineMarks
            Grid1.ColumnCount = Aktuell.AnzPaare + AnzSpaltenKeineMarks
            Exit Sub
        End If

    End Sub

    ''' <summary>
    ''' Fills the grid from the Wertung table for the current dance (marks layouts) or the current
    ''' judge (layout "X") and recomputes every total. It relies on the columns built by
    ''' GridMitStartnummernFuellen, since cells are found by column header or name.
    ''' </summary>
    Private Sub WertungLesen()
        Dim xSpalte, Y As Short
        Dim iSpalte As Object
        Dim tmpMark As String
        Dim tmpStartnummer, tmpWRichter As Int64
        Dim xStartnummer As Short

        Dim TTN As New cTurnierteilnehmer


        On Error GoTo WertungLesenTanz_E
        Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

        Select Case Wertung.Wertungsart

            Case "PV", "PO", "PZ", "PE"
                X = DoMsg(31010, "WertungTanz / WertungLesen (" & Wertung.Wertungsart & ") hier nicht erlaubt", Nothing)

            Case "M", "A"
                Dim xSZ As String
                ' A snapshot of every judge and couple row of the round.
                tblWertung = DbXOpenRecordset(dbDRANOVAN, "SELECT * FROM Wertung WHERE Nr = " & Val(txtTurnier.Text) & "  AND Zeile = " & Val(txtStartklasse.Text) & "  AND Runde = " & Val(txtRunde.Text), DAO.RecordsetTypeEnum.dbOpenSnapshot, Me, "", 0)
                While (tblWertung.EOF = False)
                    With tblWertung
                        DbTblToKon(tblWertung, tmpWRichter, "WRichter")
                        DbTblToKon(tblWertung, tmpStartnummer, "Startnummer")
                        DbTblToKon(tblWertung, tmpMark, "Platz_" & VB6.Format(iTanz, "00"))
                        ' Judge WRichter sits on row WRichter - 1.
                        hRow = tmpWRichter - 1
                        ' The column is found by the name Str(Startnummer), which carries a
                        ' leading space, such as " 17"; a stored couple without such a column
                        ' raises an error handled below.
                        Grid1.Item(Str(tmpStartnummer), hRow).Value = Trim(tmpMark)
                    End With
                    tblWertung.MoveNext()
                End While

                ' Rebuilds each judge's total; rows below the judges return early inside
                ' WRichterMarksAddieren.
                For hRow = 0 To Grid1.RowCount - 1
                    WRichterMarksAddieren("GRID", hRow)
                Next

                ' For each couple column the Sonderzustand from Turnier_Teilnehmer is put into the
                ' SZ row before its total is built, so MarksAddieren sees a state such as "L".
                For xSpalte = 1 To Grid1.ColumnCount - AnzSpaltenKeineMarks
                    hRow = 0
                    hCol = xSpalte
                    xStartnummer = Val(Grid1.Columns(hCol).HeaderText.ToString)
                    hRow = Grid1.RowCount - 1 - ZeileSonderzustand

                    TTN.Nr = CInt(txtTurnier.Text)
                    TTN.Zeile = CInt(txtStartklasse.Text)
                    TTN.Paar = xStartnummer
                    TTN.SeekNr()

                    ' Proc_Status 1 from the lookup marks the SZ cell with "?".
                    If TTN.Proc_Status = 1 Then
                        Grid1.Item(hCol, hRow).Value = "?"
                    Else
                        xSZ = TTN.Sonderzustand
                        Grid1.Item(hCol, hRow).Value = Trim(xSZ)
                    End If

                    MarksAddieren("GRID")
                Next


            Case "X"
                tblWertung = DbXOpenRecordset(dbDRANOVAN, "SELECT * FROM Wertung WHERE Nr = " & Val(txtTurnier.Text) & "  AND Zeile = " & Val(txtStartklasse.Text) & "  AND Runde = " & Val(txtRunde.Text), DAO.RecordsetTypeEnum.dbOpenSnapshot, Me, "", 0)
                ' For each dance row Y and each couple the current judge's record is looked up; a
                ' couple without one shows "?".
                For Y = 1 To Wertung.AnzTaenze
                    For iSpalte = 1 To Grid1.ColumnCount - AnzSpaltenKeineMarks
                        hRow = 0
                        hCol = iSpalte

                        xStartnummer = Val(Grid1.Columns(hCol).HeaderText.ToString)
                        tblWertung.FindFirst("Nr = " & Val(txtTurnier.Text) & " AND Zeile = " & Val(txtStartklasse.Text) & " AND Runde = " & Val(txtRunde.Text) & " AND WRichter = " & CInt(iWR) & " AND Startnummer = " & CInt(xStartnummer))

                        hRow = Y
                        If tblWertung.NoMatch Then
                            Grid1.Item(hCol, hRow).Value = "?"
                        Else
                            ' The mark is also kept in tabGPP by dance, couple column and judge.
                            DbTblToKon(tblWertung, tmpMark, "Platz_" & VB6.Format(Y, "00"))
                            Grid1.Item(hCol, hRow).Value = Trim(tmpMark)
                            'GradePlacedParaer brauchen wir bei der Auswertung
                            tabGPP(Y, hCol, iWR) = Val(tmpMark)
                        End If

                        MarksAddieren("GRID")
                    Next
                Next
            Case Else
                X = DoMsg(31010, "WertungTanz / WertungLesen (" & Wertung.Wertungsart & ")", Nothing)
        End Select

        DbXCloseRecordset(tblWertung)

        Cursor.Current = System.Windows.Forms.Cursors.Default
        Text1Changed = 0
        Exit Sub
WertungLesenTanz_E:
        MessageBox.Show("[WertungLesenTanz]: " & Err.Number & ": " & Err.Description)

        ' The user may retry: answer 6 (vbYes) repeats the failing statement, anything else
        ' continues with the next one.
        HWS.Antwort = DoMsg(31051, Nothing, Nothing)

        Select Case HWS.Antwort
            Case 6
                Resume
            Case Else
                Resume Next
        End Select

    End Sub

    ''' <summary>
    ''' Totals judge row xRow over the couple columns, writes the total into the last column and, in
    ''' layout "M", colors it pink when it differs from the number of marks the judge had to give.
    ''' Rows below the judges are ignored.
    ''' </summary>
    Private Sub WRichterMarksAddieren(ByRef Ziel As String, ByVal xRow As Integer)
        Dim Y As Long
        Dim xMarkWRichter As Short
        Dim xSpalte As Short

        If xRow > Grid1.RowCount - AnzZeilenKeineMarks - 1 Then Exit Sub

        ' The marks to give come from column 3 of frmTurnierklassen's round row when that window
        ' is open, otherwise from the round record.
        If FensterSichtbar("frmTurnierklassen") Then
            Y = Val(frmTurnierklassen.Grid1.Item(3, CInt(txtRunde.Text) - 1).Value)
        Else
            TR.Nr = Aktuell.Nr
            TR.Zeile = Aktuell.Zeile
            TR.Runde = Aktuell.Runde
            TR.SeekNr()
            Y = TR.MarksZuVergeben
        End If


        xMarkWRichter = 0
        For xSpalte = 1 To Grid1.ColumnCount - AnzSpaltenKeineMarks
            hCol = xSpalte
            xMarkWRichter = xMarkWRichter + Val(Grid1.Item(hCol, xRow).Value)
        Next xSpalte

        hCol = Grid1.ColumnCount - 1
        ' The total goes into the last column, column 6 with five couples.
        Grid1.Item(hCol, xRow).Value = Trim(Str(xMarkWRichter))

        hCol = Grid1.ColumnCount - 1
        Select Case Ziel
            Case "GRID"
                Select Case Wertung.Wertungsart
                    Case "M"
                        ' With six marks to give, a total of 5 or 7 shows pink. The reset to white
                        ' addresses hRow; each caller in this form sets hRow to xRow first, so
                        ' both branches color the same cell.
                        If Y <> xMarkWRichter Then
                            Grid1.Item(hCol, xRow).Style.BackColor = System.Drawing.Color.Pink
                        Else
                            Grid1.Item(hCol, hRow).Style.BackColor = System.Drawing.Color.White
                        End If
                    Case "A"
                        Grid1.Item(hCol, xRow).Style.BackColor = System.Drawing.Color.White
                    Case Else
                        X = DoMsg(31010, "WertungTanz / WRichterMarksAddieren - Wertungsart = " & Wertung.Wertungsart, Nothing)
                End Select

            Case "PRINTER"

        End Select
    End Sub


    ''' <summary>
    ''' Drops the editing control when editing ends, so its KeyDown no longer fires for a cell that
    ''' is not being edited.
    ''' </summary>
    Private Sub Grid1_CellEndEdit(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles Grid1.CellEndEdit
        If EinsWeiter Then
            _EditingTextbox = Nothing
        End If
    End Sub

    ''' <summary>
    ''' Runs after a grid cell is validated: checks the value for the current layout and updates the
    ''' totals or the place table. Column 0 holds labels and is never checked.
    ''' </summary>
    Private Sub Grid1_CellValidated(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles Grid1.CellValidated

        Dim xRow As Object
        Dim X, Y, Z As Short
        Dim xPlatz As Short

        If xEntwicklung > 5 Then frmDebug.lblMeldungen.Text = frmDebug.lblMeldungen.Text & vbCrLf & "in Test1_LostFocus - Beginn"

        'Erste Zeile keine Eingabemöglichkeit
        If e.ColumnIndex = 0 Then Exit Sub

        hCol = e.ColumnIndex
        hRow = e.RowIndex

        'Überprüfung der Validität
        Select Case Wertung.Wertungsart
            Case "M"
                ' Only judge rows are checked; the total and SZ rows are skipped.
                If hRow > Grid1.RowCount - AnzZeilenKeineMarks - 1 Then Exit Sub
                If Val(Grid1.Item(e.ColumnIndex, e.RowIndex).Value) > 1 Then
                    Grid1.Item(e.ColumnIndex, e.RowIndex).Value = Trim(Str(Val(Grid1.Item(e.ColumnIndex, e.RowIndex).Value))) & "?"
                Else
                    If hRow <> Grid1.RowCount - ZeileSonderzustand - 1 Then
                        Grid1.Item(e.ColumnIndex, e.RowIndex).Value = CStr(Val(Grid1.Item(e.ColumnIndex, e.RowIndex).Value))
                    End If
                End If

                ' hRow and hCol are saved and restored around the helpers, which move them.
                xRow = hRow
                X = hCol
                MarksAddieren("GRID")
                hRow = xRow
                WRichterMarksAddieren("GRID", hRow)
                hRow = xRow
                hCol = X
                stbMeldung.Panels(1).Text = ""
            Case "A"
                xRow = hRow
                X = hCol
                stbMeldung.Panels(1).Text = "Working ..."

                MarksAddieren("GRID")
                hRow = xRow
                WRichterMarksAddieren("GRID", hRow)
                hRow = xRow
                hCol = X
                stbMeldung.Panels(1).Text = ""
            ' Places above the number of couples are flagged with "?". The place layouts index
            ' tabGPP differently: "PO" by current dance, row as couple and column as judge; "PV"
            ' by row as dance, iStartnummer as couple and column as judge; "PZ" by row as dance,
            ' column as couple and iWR as judge.
            Case "PO"
                If Val(Grid1.Item(hCol, hRow).Value) > Aktuell.AnzPaare Then
                    Grid1.Item(e.ColumnIndex, e.RowIndex).Value = Trim(Str(Val(Grid1.Item(e.ColumnIndex, e.RowIndex).Value))) & "?"
                Else
                    Grid1.Item(hCol, hRow).Value = CStr(Val(Grid1.Item(hCol, hRow).Value))
                End If

                X = iTanz
                Y = hRow
                Z = hCol

                If xEntwicklung > 5 Then frmDebug.lblMeldungen.Text = frmDebug.lblMeldungen.Text & vbCrLf & "in Text1_LostFocus - vor Prüfung"

                ' Val reads the number before a "?" flag, so "7?" is checked as place 7.
                xPlatz = CShort(Val(Grid1.Item(e.ColumnIndex, e.RowIndex).Value))
                GleichePlaetzePruefen(X, Y, Z, xPlatz)

                If xEntwicklung > 5 Then frmDebug.lblMeldungen.Text = frmDebug.lblMeldungen.Text & vbCrLf & "in Text1_LostFocus - nach Prüfung"

            Case "PV"
                If Val(Grid1.Item(e.ColumnIndex, e.RowIndex).Value) > Aktuell.AnzPaare Then
                    Grid1.Item(e.ColumnIndex, e.RowIndex).Value = Trim(Str(Val(Grid1.Item(e.ColumnIndex, e.RowIndex).Value))) & "?"
                Else
                    Grid1.Item(e.ColumnIndex, e.RowIndex).Value = CStr(Val(Grid1.Item(e.ColumnIndex, e.RowIndex).Value))
                End If

                X = CShort(hRow)
                Y = iStartnummer
                Z = hCol
                If xEntwicklung > 5 Then frmDebug.lblMeldungen.Text = frmDebug.lblMeldungen.Text & vbCrLf & "in Text1_LostFocus - vor Prüfung"

                xPlatz = CShort(Val(Grid1.Item(e.ColumnIndex, e.RowIndex).Value))
                GleichePlaetzePruefen(X, Y, Z, xPlatz)

                If xEntwicklung > 5 Then frmDebug.lblMeldungen.Text = frmDebug.lblMeldungen.Text & vbCrLf & "in Text1_LostFocus - nach Prüfung"

            Case "PZ"

                If Val(Grid1.Item(hCol, hRow).Value) > Aktuell.AnzPaare Then
                    Grid1.Item(e.ColumnIndex, e.RowIndex).Value = Trim(Str(Val(Grid1.Item(e.ColumnIndex, e.RowIndex).Value))) & "?"
                Else
                    Grid1.Item(e.ColumnIndex, e.RowIndex).Value = CStr(Val(Grid1.Item(e.ColumnIndex, e.RowIndex).Value))
                End If

                X = CShort(hRow)
                Y = CShort(hCol)
                Z = iWR
                If xEntwicklung > 5 Then frmDebug.lblMeldungen.Text = frmDebug.lblMeldungen.Text & vbCrLf & "in Text1_LostFocus - vor Prüfung"

                xPlatz = CShort(Val(Grid1.Item(e.ColumnIndex, e.RowIndex).Value))
                GleichePlaetzePruefen(X, Y, Z, xPlatz)

                If xEntwicklung > 5 Then frmDebug.lblMeldungen.Text = frmDebug.lblMeldungen.Text & vbCrLf & "in Text1_LostFocus - nach Prüfung"

            Case "PE"
                MessageBox.Show("[Grid1_CellValidated]: PE kann hier nicht sein")
            Case Else
                MsgBox("Grid1 / CellValidated")
        End Select
    End Sub

    Private Sub chkRundeneinteilung_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkRundeneinteilung.CheckedChanged

    End Sub

    ''' <summary>
    ''' Keeps the text editing control while EinsWeiter is on, so _EditingTextbox_KeyDown receives
    ''' its keys.
    ''' </summary>
    Private Sub Grid1_EditingControlShowing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewEditingControlShowingEventArgs) Handles Grid1.EditingControlShowing
        If EinsWeiter Then
            _EditingTextbox = TryCast(e.Control, DataGridViewTextBoxEditingControl)
        End If
    End Sub

    ''' <summary>
    ''' Maps a key to its digit or letter, or "" for any other key. The number pad is shifted onto
    ''' the digit codes: NumPad7 is 103, and 103 - 96 + 48 = 55 is "7". D0–D9 and A–Z already carry
    ''' the codes of their characters, so letters come out upper case whatever Shift does.
    ''' </summary>
    Private Function TastenZeichen(ByVal Taste As Keys) As String
        If Taste >= Keys.NumPad0 And Taste <= Keys.NumPad9 Then Return CStr(Chr(CInt(Taste) - CInt(Keys.NumPad0) + 48))
        If (Taste >= Keys.D0 And Taste <= Keys.D9) Or (Taste >= Keys.A And Taste <= Keys.Z) Then Return CStr(Chr(CInt(Taste)))
        Return ""
    End Function

    ''' <summary>
    ''' While EinsWeiter is on, a digit or letter key in the editing box is written straight into
    ''' the current cell and the cursor jumps to the next mark cell, moving right and then down a
    ''' row.
    ''' </summary>
    Private Sub _EditingTextbox_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles _EditingTextbox.KeyDown
        If EinsWeiter Then

            ' Keys without a digit or letter, such as arrows or Shift alone, keep their normal
            ' handling.
            If TastenZeichen(e.KeyCode) = "" Then Exit Sub
            hCol = Grid1.CurrentCellAddress.X
            hRow = Grid1.CurrentCellAddress.Y
            ' The key's digit or letter becomes the cell value, so one key press is one entry.
            Grid1.Item(hCol, hRow).Value = TastenZeichen(e.KeyCode)

            ' In the marks layouts the last column is the judge total, so after the last couple
            ' column the cursor wraps to column 1 of the next judge row and stays on the last
            ' judge row. With four couples (ColumnCount 6), column 4 of row 2 leads to column 1 of
            ' row 3.
            If (Wertung.Wertungsart = "M" Or Wertung.Wertungsart = "A") And hCol = Grid1.ColumnCount - 2 Then
                Grid1.FirstDisplayedScrollingColumnIndex = 1
                hCol = 1
                If hRow < Grid1.RowCount - AnzZeilenKeineMarks - 1 Then
                    hRow = hRow + 1
                End If
            Else
                ' Other layouts wrap after the last column in the same way.
                If hCol = Grid1.ColumnCount - 1 Then
                    Grid1.FirstDisplayedScrollingColumnIndex = 1
                    hCol = 1
                    If hRow < Grid1.RowCount - AnzZeilenKeineMarks - 1 Then
                        hRow = hRow + 1
                    End If
                Else
                    hCol = hCol + 1
                    ' Keeps the cursor in view: once it is more than ten columns past the first
                    ' visible one, the view scrolls so column hCol - 8 comes first; first visible
                    ' 1 and hCol 12 give first visible 4.
                    If hCol > Grid1.FirstDisplayedScrollingColumnIndex + 10 Then
                        If hCol - 8 < 0 Then
                            Grid1.FirstDisplayedScrollingColumnIndex = 0
                        Else
                            Grid1.FirstDisplayedScrollingColumnIndex = hCol - 8
                        End If
                    End If
                End If
            End If
            Grid1.CurrentCell = Grid1.Item(hCol, hRow)
            e.Handled = False

        End If
    End Sub

End Class
