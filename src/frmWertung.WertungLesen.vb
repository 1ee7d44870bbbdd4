' Loads stored scores for the tournament, class and round typed into the text boxes into Grid1,
' and lays them out according to Wertung.Wertungsart. For mark scoring it then totals and checks
' each judge's marks. WertungLesen clears the grid, reads Wertung rows through snapshot recordsets
' and, for mark scoring, calls WRichterMarksAddieren per row and MarksAddieren after filling the
' special-status row. The routines share hRow and hCol, which are not declared locally, as the
' current cell, along with the tblWertung recordset and the tabGPP array of numeric place values.
' WertungOnlineErmitteln marks pairs in the second-to-last grid row from the sorted
' tabMarkWertung.
Imports VB = Microsoft.VisualBasic
Imports Microsoft.VisualBasic.Compatibility

Partial Friend Class frmWertung
    Inherits System.Windows.Forms.Form

    Private Sub WertungLesen()
        Dim iStartNr As Short, sWert, sTmp, sSonder, sSQL As String, iCol, iWRichter, iTanzNr As Short
        Dim lRow, lWRichter, lStartnummer As Long
        Dim vRow As Object
        ' Starts at 1, so the test further down takes the branch that reads special states from
        ' Turnier_Teilnehmer.
        Dim lP As Integer = 1
        On Error GoTo hell

        'Waiting
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

        'Grid löschen
        Call Me.cmdMaskeLoeschen_Click(Nothing, Nothing)

        ' Each case fills the grid with its own axes, so the column and row indices below mean
        ' different things per case.
        Select Case Wertung.Wertungsart
            Case "M", "A" 'Markwertung mit oder ohne Alternativzeile
                ' The text box values pass through Val before they go into the SQL, so only
                ' numbers are inserted: "12a" becomes 12, and empty text becomes 0.
                sSQL = "SELECT * FROM Wertung WHERE Nr = " & VB.Val(txtTurnier.Text) & "  AND Zeile = " & VB.Val(txtStartklasse.Text) & "  AND Runde = " & VB.Val(txtRunde.Text) & ";"
                tblWertung = Utilities.DbXOpenRecordset(dbDRANOVAN, sSQL, DAO.RecordsetTypeEnum.dbOpenSnapshot, Me, "", 0, Nothing)
                lRow = 0
                While Not tblWertung.EOF
                    Utilities.DbTblToKon(tblWertung, lWRichter, "WRichter")
                    Utilities.DbTblToKon(tblWertung, lStartnummer, "Startnummer")
                    Utilities.DbTblToKon(tblWertung, sWert, "Mark")
                    ' Each judge has one row, with judge 1 in row 0, and each start number has one
                    ' column, found by name. Str(12) gives " 12" with a leading space, so the
                    ' column names must match that form.
                    hRow = lWRichter - 1
                    Grid1.Item(Str(lStartnummer), hRow).Value = Trim(sWert)
                    tblWertung.MoveNext()
                    lRow = lRow + 1

                    stbMeldung.Panels(1).Text = lRow & " Wertungen gelesen"

                End While

                'Markenpunkte ausrechnen
                For hRow = 0 To Grid1.RowCount - 1
                    Call Me.WRichterMarksAddieren("GRID", hRow)
                Next hRow

                ' Reads the special state for each column from the first one to the third from
                ' last. The column header is the start number, and "?" marks a pair that
                ' TTN.SeekNr could not supply (Proc_Status = 1).
                If lP = 0 Then 'Definietiv Kontrolliert
                    'Markwertungen suchen
                    For iCol = 1 To Grid1.ColumnCount - 1 - 2 'Die negative Kontrollfrage läuft ohne Alternativmarkenspalten !!!!
                        hCol = iCol
                        iStartNr = CShort(VB.Val(CStr(Grid1.Columns(hCol).HeaderText.ToString())))
                        hRow = Grid1.RowCount - 1 - 0 'Markenpunkte nicht mit_einlesen
                        TTN.Nr = txtTurnier.Text
                        TTN.Zeile = txtStartklasse.Text
                        TTN.Paar = iStartNr
                        Call TTN.SeekNr()
                        If TTN.Proc_Status = 1 Then
                            Grid1.Item(hCol, hRow).Value = "?"
                        Else
                            sTmp = TTN.Sonderzustand
                            Grid1.Item(hCol, hRow).Value = Trim(sTmp)
                        End If
                        Call Me.MarksAddieren("GRID")
                        stbMeldung.Panels(1).Text = "Startnummer gelesen: " & iStartNr
                    Next iCol
                Else 'Positivkontrolle reicht aus
                    ' Copies each participant's Sonderzustand into the last grid row under its
                    ' start-number column. MarksAddieren runs after every pair so the totals
                    ' follow each change.
                    sSQL = "SELECT * FROM Turnier_Teilnehmer WHERE Nr = " & VB.Val(txtTurnier.Text) & "  AND Zeile = " & VB.Val(txtStartklasse.Text) & "  AND Runde = " & VB.Val(txtRunde.Text) & ";"
                    tblTurnierteilnehmer = Utilities.DbXOpenRecordset(dbDRANOVAN, sSQL, DAO.RecordsetTypeEnum.dbOpenSnapshot, Me, "", 0, Nothing)
                    While Not tblTurnierteilnehmer.EOF
                        Utilities.DbTblToKon(tblTurnierteilnehmer, lStartnummer, "Paar")
                        Utilities.DbTblToKon(tblTurnierteilnehmer, sSonder, "Sonderzustand")
                        hRow = Grid1.RowCount - 1 - 0 'Markenpunkte nicht mit_einlesen
                        Grid1.Item(Str(lStartnummer), hRow).Value = sSonder
                        Call Me.MarksAddieren("GRID")
                        stbMeldung.Panels(1).Text = "Startnummer gelesen: " & lStartnummer
                        tblTurnierteilnehmer.MoveNext()
                    End While
                    Utilities.DbXCloseRecordset(tblTurnierteilnehmer)
                End If

                stbMeldung.Panels(1).Text = ""

            Case "PV" 'Punktwertung Spalten = WRichter und Vorrunden
                ' Covers one pair only, with one column per judge and one row per dance.
                iStartNr = CShort(VB.Val(txtStartnummer.Text))
                sSQL = "SELECT * FROM Wertung WHERE Nr = " & VB.Val(txtTurnier.Text) & "  AND Zeile = " & VB.Val(txtStartklasse.Text) & "  AND Runde = " & VB.Val(txtRunde.Text) & "  AND Startnummer = " & iStartNr & " ORDER BY WRichter;"
                tblWertung = Utilities.DbXOpenRecordset(dbDRANOVAN, sSQL, DAO.RecordsetTypeEnum.dbOpenSnapshot, Me, "", 0, Nothing)
                lRow = 0
                While Not tblWertung.EOF
                    Utilities.DbTblToKon(tblWertung, iWRichter, "WRichter")
                    hCol = iWRichter

                    For iTanzNr = 1 To Wertung.AnzTaenze
                        hRow = iTanzNr - 1
                        ' Field names are built from the dance number with two digits, so dance 3
                        ' reads Platz_03.
                        Utilities.DbTblToKon(tblWertung, sWert, "Platz_" & VB6.Format(iTanzNr, "00"))
                        Grid1.Item(hCol, hRow).Value = Trim(sWert)
                        tabGPP(iTanzNr - 1, iStartnummer, iWRichter) = VB.Val(sWert)
                    Next iTanzNr

                    tblWertung.MoveNext()
                End While

            Case "PO" 'Punktwertung Spalten = Tänze und Vorrunden (wie Markwertung)

                ' Each grid row is a pair whose start number sits in column 0. One query runs per
                ' pair, and the field is picked by iTanz, so only a single dance is shown.
                For vRow = 0 To Grid1.RowCount - 1
                    hRow = vRow
                    iStartNr = CShort(VB.Val(Grid1.Item(0, hRow).Value))
                    sSQL = "SELECT * FROM Wertung WHERE Nr = " & VB.Val(txtTurnier.Text) & "  AND Zeile = " & VB.Val(txtStartklasse.Text) & "  AND Runde = " & VB.Val(txtRunde.Text) & "  AND Startnummer = " & iStartNr & " ORDER BY WRichter;"
                    ' The recordset from the previous pair is closed before a new one is opened.
                    ' In the first pass there is none from this loop yet.
                    If vRow > 0 Then tblWertung.Close()
                    tblWertung = Utilities.DbXOpenRecordset(dbDRANOVAN, sSQL, DAO.RecordsetTypeEnum.dbOpenSnapshot, Me, "", 0, Nothing)
                    lRow = 0
                    While Not tblWertung.EOF
                        Utilities.DbTblToKon(tblWertung, iWRichter, "WRichter")
                        hCol = iWRichter
                        Utilities.DbTblToKon(tblWertung, sWert, "Platz_" & VB6.Format(iTanz, "00"))
                        Grid1.Item(hCol, hRow).Value = Trim(sWert)
                        tabGPP(iTanz, hRow, iWRichter) = VB.Val(sWert)
                        tblWertung.MoveNext()
                    End While
                Next vRow

            ' Covers the single judge iWR, with rows as dances. Columns are found by the
            ' start-number name, as in the mark case.
            Case "PZ" 'Punktwertung Spalten = Paare und Vorrunden
                sSQL = "SELECT * FROM Wertung WHERE Nr = " & VB.Val(txtTurnier.Text) & "  AND Zeile = " & VB.Val(txtStartklasse.Text) & "  AND Runde = " & VB.Val(txtRunde.Text) & "  AND WRichter = " & iWR & " ORDER BY Startnummer;"
                tblWertung = Utilities.DbXOpenRecordset(dbDRANOVAN, sSQL, DAO.RecordsetTypeEnum.dbOpenSnapshot, Me, "", 0, Nothing)
                lRow = 0
                While Not tblWertung.EOF
                    Utilities.DbTblToKon(tblWertung, iStartNr, "Startnummer")
                    hCol = Grid1.Item(Str(iStartNr), 0).ColumnIndex

                    For iTanzNr = 1 To Wertung.AnzTaenze
                        Utilities.DbTblToKon(tblWertung, sWert, "Platz_" & VB6.Format(iTanzNr, "00"))
                        hRow = iTanzNr - 1
                        Grid1.Item(hCol, hRow).Value = Trim(sWert)
                        tabGPP(iTanzNr - 1, hCol, iWR) = CShort(VB.Val(sWert))
                    Next iTanzNr

                    tblWertung.MoveNext()
                End While

            Case "PE" 'Punktwertung Spalten = Paare und Endrunde

                ' Runs one query per judge and puts judge n in row n-1, with the columns found
                ' from the start number. Only the dance iTanz is read.
                For iWRichter = 1 To Wertung.AnzWRichter
                    hRow = iWRichter - 1
                    sSQL = "SELECT * FROM Wertung WHERE Nr = " & VB.Val(txtTurnier.Text) & "  AND Zeile = " & VB.Val(txtStartklasse.Text) & "  AND Runde = " & VB.Val(txtRunde.Text) & "  AND WRichter = " & iWRichter & " ORDER BY Startnummer;"
                    If iWRichter > 1 Then tblWertung.Close()
                    tblWertung = Utilities.DbXOpenRecordset(dbDRANOVAN, sSQL, DAO.RecordsetTypeEnum.dbOpenSnapshot, Me, "", 0, Nothing)
                    lRow = 0
                    While Not tblWertung.EOF
                        Utilities.DbTblToKon(tblWertung, iStartNr, "Startnummer")
                        hCol = Grid1.Item(Str(iStartNr), 0).ColumnIndex
                        Utilities.DbTblToKon(tblWertung, sWert, "Platz_" & VB6.Format(iTanz, "00"))
                        Grid1.Item(hCol, hRow).Value = Trim(sWert)
                        tabGPP(iTanz - 1, hCol, iWRichter) = VB.Val(sWert)
                        tblWertung.MoveNext()
                    End While
                Next iWRichter


            Case Else
                ' An unknown scoring type is only reported. The grid stays empty.
                X = DoMsg(31010, "Wertung / WertungLesen", Nothing)

        End Select

        ' Closes the recordset opened last. The per-pair and per-judge loops close the earlier
        ' ones themselves.
        tblWertung.Close()
WertungLesenEnde:

        'Waiting
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default

        'eigentlicher Hintergrund des Ganzen:
        Text1Changed = 0

        Exit Sub
hell:
        ' For error 1 the sub returns at once, without the cursor reset and without clearing
        ' Text1Changed.
        Select Case Err.Number
            Case 1
                Exit Sub
        End Select
        Dim sIndex As String, jCol As Integer
        ' Builds the column count, then index and name for each column, so a failed lookup by
        ' start-number name can be compared. Two columns "A" and " 12" give "2---0~~~A***1~~~
        ' 12***".
        sIndex = Trim(Str(Grid1.ColumnCount)) & "---"
        For jCol = 0 To Grid1.ColumnCount - 1
            sIndex = sIndex & Trim(Str(jCol)) & "~~~" & Grid1.Columns(jCol).Name & "***"
        Next jCol
        MessageBox.Show("[WertungLesen]: " & Err.Number & ": " & Err.Description & " / " & sIndex)
        ' Without a recordset there is nothing more to read, so reading stops here.
        If tblWertung Is Nothing Then Resume WertungLesenEnde
        ' Otherwise, loading goes on with the next statement, so one bad record does
        ' not stop the rest from being read.
        Resume Next
    End Sub

    Private Sub WertungOnlineErmitteln()
        Dim i As Short
        Dim iJ As Object
        Dim iB As Short
        On Error GoTo hell

        ' Sorting must come first, because the VON and BIS positions are indices into the sorted
        ' table.
        Call Wertung.MarkWertungSortieren(tabMarkWertung)
        iJ = Wertung.StichrundenpaareFeststellen(tabMarkWertung, Aktuell.PaareWeiter, "VON")
        iB = Wertung.StichrundenpaareFeststellen(tabMarkWertung, Aktuell.PaareWeiter, "BIS")

        ' Writes the results into the second-to-last row, which is above the special-status row.
        hRow = Grid1.RowCount - 2
        For i = 1 To iJ - 1
            hCol = tabMarkWertung(i).Spalte
            Grid1.Item(hCol, hRow).Value = "X"
        Next i
        ' Entries VON to BIS get "S" only when they span more than one entry and BIS is past the
        ' number that advance. With 6 advancing, VON 5 and BIS 7, entries 1–4 get "X" and entries
        ' 5–7 get "S". Otherwise all get "X".
        For i = iJ To iB
            'Stichrunden Paare "S"
            If iJ <> iB And iB > Aktuell.PaareWeiter Then
                hCol = tabMarkWertung(i).Spalte
                Grid1.Item(hCol, hRow).Value = "S"
            Else
                hCol = tabMarkWertung(i).Spalte
                Grid1.Item(hCol, hRow).Value = "X"
            End If
        Next i


        Exit Sub
hell:
        ' Every error skips only the failing statement, so one bad column index leaves that cell
        ' unchanged and marking carries on.
        Resume Next
    End Sub

    Private Sub WRichterMarksAddieren(ByRef Ziel As String, ByVal xRow As Integer)
        Dim i, j, iMarks As Short 'Beliebig viele WRichter und Marken
        'Kontrollen
        On Error GoTo hell

        ' Only rows 0 to RowCount-4 are judge rows. With 10 rows, rows 7–9 are left untouched.
        If xRow > Grid1.RowCount - 3 - 1 Then Exit Sub

        ' The marks each judge must give come from column 3 of the open class window, in the row
        ' for this round. If that window is closed, they come from the TR record of the current
        ' round.
        If FensterSichtbar("frmTurnierklassen") Then
            i = CShort(VB.Val(frmTurnierklassen.Grid1.Item(3, CInt(Me.txtRunde.Text) - 1).Value))
        Else
            TR.Nr = Aktuell.Nr
            TR.Zeile = Aktuell.Zeile
            TR.Runde = Aktuell.Runde
            Call TR.SeekNr()
            i = TR.MarksZuVergeben
        End If
        iMarks = 0
        ' Sums columns 1 to the second from last and skips column 0 and the total column. Val
        ' turns empty or text cells into 0.
        For j = 1 To Grid1.ColumnCount - 2 'Die Marks_Add - Spalte ausfassen !!!!
            hCol = j
            iMarks = iMarks + VB.Val(Grid1.Item(hCol, xRow).Value)
        Next j
        hCol = Grid1.ColumnCount - 1
        Grid1.Item(hCol, xRow).Value = Trim(Str(iMarks))

        hCol = Grid1.ColumnCount - 1
        Select Case Ziel
            Case "GRID"
                Select Case Wertung.Wertungsart
                    Case "M"
                        ' In plain mark scoring a judge must give the set marks in every dance.
                        ' With 6 marks and 3 dances the total must be 18, and any other total
                        ' turns the cell pink. With an alternative row the total is not checked.
                        If i * Wertung.AnzTaenze <> iMarks Then
                            Grid1.Item(hCol, xRow).Style.BackColor = System.Drawing.Color.Pink
                        Else
                            Grid1.Item(hCol, xRow).Style.BackColor = System.Drawing.Color.White
                        End If
                    Case "A"
                        Grid1.Item(hCol, xRow).Style.BackColor = System.Drawing.Color.White
                    Case Else
                        X = DoMsg(31010, "Wertung / WertungLesen (" & Wertung.Wertungsart & ")", Nothing)
                End Select
            ' For the printer target the total is written but no colour is set.
            Case "PRINTER"
        End Select
        Exit Sub
hell:
        MsgBox("WRichterMarksAddieren: " & Err.Description)
        ' Shows the error and carries on with the next statement, so the total can still be
        ' written if only the check failed.
        Resume Next
    End Sub

    Private Sub Grid1_CellEndEdit(sender As Object, e As System.Windows.Forms.DataGridViewCellEventArgs) Handles Grid1.CellEndEdit
        ' When EinsWeiter is set, the reference to the editing text box is released once a cell
        ' edit ends.
        If EinsWeiter Then _EditingTextbox = Nothing
    End Sub

End Class
