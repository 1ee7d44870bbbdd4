' Runs the scoring grid of the Wertung form and its buttons for PDA data, moving to the next round
' and showing an interim result. Each edited cell is checked in CellValidated according to
' Wertung.Wertungsart. It is then either summed again or passed to GleichePlaetzePruefen. The key
' handler allows one character per cell and moves the cursor on. The form-level hCol and hRow
' fields hold the working cell for both handlers, and the validation handler sets them back to the
' validated cell after its summing calls.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Partial Friend Class frmWertung
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Column 0 is never checked. A value that is out of range stays in the cell with "?" appended,
    ''' and Val still reads the leading number of such a value later.
    ''' </summary>
    Private Sub Grid1_CellValidated(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles Grid1.CellValidated

        Dim iTanz, Pl, iStart, WR As Short

        If xEntwicklung > 5 Then frmDebug.lblMeldungen.Text = frmDebug.lblMeldungen.Text & vbCrLf & "in Test1_LostFocus - Beginn"

        If e.ColumnIndex = 0 Then
            Exit Sub
        End If

        hCol = e.ColumnIndex
        hRow = e.RowIndex

        Select Case Wertung.Wertungsart
            Case "M"
                ' For "M" the last three rows are skipped: with RowCount 10, rows 7, 8 and 9 exit
                ' here.
                If hRow > Grid1.RowCount - 3 - 1 Then
                    Exit Sub
                End If
                ' A mark above the number of dances is flagged, so with 5 dances "7" becomes "7?".
                ' Any other entry is rewritten through Val, so "03" becomes "3" and text without a
                ' leading number becomes "0".
                If Val(Grid1.Item(e.ColumnIndex, e.RowIndex).Value) > Wertung.AnzTaenze Then
                    Grid1.Item(e.ColumnIndex, e.RowIndex).Value = Trim(Str(Val(Grid1.Item(e.ColumnIndex, e.RowIndex).Value))) & "?"
                ElseIf Not hRow = Grid1.RowCount - 0 - 1 Then
                    Grid1.Item(e.ColumnIndex, e.RowIndex).Value = CStr(Val(Grid1.Item(e.ColumnIndex, e.RowIndex).Value))
                End If

                ' The row and column are saved because hRow is set back after each summing call
                ' below, and hCol at the end.
                Dim SaveRow As Object = hRow
                Dim SaveCol As Short = hCol

                stbMeldung.Panels(1).Text = "Working ..."

                MarksAddieren("GRID")
                hRow = SaveRow
                ' Judge totals use the grid's current cell row, not e.RowIndex.
                WRichterMarksAddieren("GRID", Grid1.CurrentCell.RowIndex)
                hRow = SaveRow
                hCol = SaveCol

                stbMeldung.Panels(1).Text = ""

            ' "A" has no range check and only sums again.
            Case "A"

                Dim SaveRow As Object = hRow
                Dim SaveCol As Short = hCol

                stbMeldung.Panels(1).Text = "Working ..."

                MarksAddieren("GRID")
                hRow = SaveRow
                WRichterMarksAddieren("GRID", Grid1.CurrentCell.RowIndex)
                hRow = SaveRow
                hCol = SaveCol

                stbMeldung.Panels(1).Text = ""

            ' The limit here is the number of couples. hCol and hRow equal the event's cell at
            ' this point, so both index forms read the same cell.
            Case "PO"
                If Val(Grid1.Item(hCol, hRow).Value) > Aktuell.AnzPaare Then
                    Grid1.Item(e.ColumnIndex, e.RowIndex).Value = Trim(Str(Val(Grid1.Item(e.ColumnIndex, e.RowIndex).Value))) & "?"
                Else
                    Grid1.Item(hCol, hRow).Value = CStr(Val(Grid1.Item(hCol, hRow).Value))
                End If

                iTanz = Me.iTanz
                Pl = hRow
                WR = hCol

                If xEntwicklung > 5 Then frmDebug.lblMeldungen.Text = frmDebug.lblMeldungen.Text & vbCrLf & "in Text1_LostFocus - vor Prüfung"

                ' "PO" passes the dance, row as Pl, column as WR and the grid itself.
                Call GleichePlaetzePruefen(iTanz, Pl, WR, Val(Grid1.Item(e.ColumnIndex, e.RowIndex).Value), Grid1)

                If xEntwicklung > 5 Then frmDebug.lblMeldungen.Text = frmDebug.lblMeldungen.Text & vbCrLf & "in Text1_LostFocus - nach Prüfung"

            Case "PV"

                If Val(Grid1.Item(e.ColumnIndex, e.RowIndex).Value) > Aktuell.AnzPaare Then
                    Grid1.Item(e.ColumnIndex, e.RowIndex).Value = Trim(Str(Val(Grid1.Item(e.ColumnIndex, e.RowIndex).Value))) & "?"
                Else
                    Grid1.Item(e.ColumnIndex, e.RowIndex).Value = CStr(Val(Grid1.Item(e.ColumnIndex, e.RowIndex).Value))
                End If

                Pl = hRow
                iStart = iStartnummer
                WR = hCol

                If xEntwicklung > 5 Then frmDebug.lblMeldungen.Text = frmDebug.lblMeldungen.Text & vbCrLf & "in Text1_LostFocus - vor Prüfung"

                ' "PV" uses a different argument order: row, form start number, column. No grid is
                ' passed.
                Call GleichePlaetzePruefen(Pl, iStart, WR, Val(Grid1.Item(e.ColumnIndex, e.RowIndex).Value), Nothing)

                If xEntwicklung > 5 Then frmDebug.lblMeldungen.Text = frmDebug.lblMeldungen.Text & vbCrLf & "in Text1_LostFocus - nach Prüfung"

            Case "PZ"

                If Val(Grid1.Item(hCol, hRow).Value) > Aktuell.AnzPaare Then
                    Grid1.Item(e.ColumnIndex, e.RowIndex).Value = Trim(Str(Val(Grid1.Item(e.ColumnIndex, e.RowIndex).Value))) & "?"
                Else
                    Grid1.Item(e.ColumnIndex, e.RowIndex).Value = CStr(Val(Grid1.Item(e.ColumnIndex, e.RowIndex).Value))
                End If

                ' In "PZ" the column is the start number and the judge comes from iWR.
                Pl = hRow
                iStart = hCol
                WR = iWR


                If xEntwicklung > 5 Then frmDebug.lblMeldungen.Text = frmDebug.lblMeldungen.Text & vbCrLf & "in Text1_LostFocus - vor Prüfung"

                Call GleichePlaetzePruefen(Pl, iStart, WR, Val(Grid1.Item(e.ColumnIndex, e.RowIndex).Value), Nothing)

                If xEntwicklung > 5 Then frmDebug.lblMeldungen.Text = frmDebug.lblMeldungen.Text & vbCrLf & "in Text1_LostFocus - nach Prüfung"

            Case "PE"

                If Val(Grid1.Item(hCol, hRow).Value) > Aktuell.AnzPaare Then
                    Grid1.Item(e.ColumnIndex, e.RowIndex).Value = Trim(Str(Val(Grid1.Item(e.ColumnIndex, e.RowIndex).Value))) & "?"
                Else
                    Grid1.Item(e.ColumnIndex, e.RowIndex).Value = CStr(Val(Grid1.Item(e.ColumnIndex, e.RowIndex).Value))
                End If

                iTanz = Me.iTanz
                ' "PE" shifts both indices: the cell at column 3, row 4 gives Pl 2 and iStart 5.
                Pl = hCol - 1
                iStart = hRow + 1

                If xEntwicklung > 5 Then frmDebug.lblMeldungen.Text = frmDebug.lblMeldungen.Text & vbCrLf & "in Text1_LostFocus - vor Prüfung"

                Call GleichePlaetzePruefen(iTanz, Pl, iStart, Val(Grid1.Item(e.ColumnIndex, e.RowIndex).Value), Nothing)

                If xEntwicklung > 5 Then frmDebug.lblMeldungen.Text = frmDebug.lblMeldungen.Text & vbCrLf & "in Text1_LostFocus - nach Prüfung"

            ' Any other Wertungsart only shows a message box.
            Case Else
                MsgBox("Grid1 / CellValidated")
        End Select
    End Sub

    Private Sub cmdPDADatenLesen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPDADatenLesen.Click
        ' Tournament, class and round come from the text boxes. Convert.ToInt64 throws on empty or
        ' non-numeric text.
        PDA.WertungDbLesen(Convert.ToInt64(txtTurnier.Text), Convert.ToInt64(txtStartklasse.Text), Convert.ToInt64(txtRunde.Text), 0, 0, 0, 1, "", 99, 0, 1, "888.888.888.888", "n/a", "n/a")
    End Sub

    Private Sub cmdPDADatenAuto_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPDADatenAuto.Click
        ' Starts a single scan pass with the "ONCE" mode.
        PDA.SDKarteScannen("ONCE", False, 0)
    End Sub

    ''' <summary>
    ''' Holding the editor in the WithEvents field connects its KeyDown to the handler below.
    ''' TryCast yields Nothing for other editor types, which leaves no key handler attached.
    ''' </summary>
    Private Sub Grid1_EditingControlShowing(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewEditingControlShowingEventArgs) Handles Grid1.EditingControlShowing

        If EinsWeiter Then
            _EditingTextbox = TryCast(e.Control, DataGridViewTextBoxEditingControl)
        End If

    End Sub

    ''' <summary>
    ''' Only unmodified digit, letter and keypad-digit keys are taken, so Shift+letter is not
    ''' caught. The key's character replaces the cell value, and the cursor moves to the next cell.
    ''' </summary>
    Private Sub _EditingTextbox_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles _EditingTextbox.KeyDown

        If EinsWeiter AndAlso e.Modifiers = Keys.None AndAlso ((e.KeyCode >= Keys.D0 AndAlso e.KeyCode <= Keys.D9) OrElse (e.KeyCode >= Keys.A AndAlso e.KeyCode <= Keys.Z) OrElse (e.KeyCode >= Keys.NumPad0 AndAlso e.KeyCode <= Keys.NumPad9)) Then
            hCol = Grid1.CurrentCellAddress.X
            hRow = Grid1.CurrentCellAddress.Y

            ' Digit keys D0–D9 have key codes 48–57 and letter keys 65–90, which Chr turns into the
            ' typed digit or capital letter; keypad digits are mapped onto the digit codes first.
            Grid1.Item(hCol, hRow).Value = VB.Strings.Chr(If(e.KeyCode >= Keys.NumPad0, CInt(e.KeyCode) - CInt(Keys.NumPad0) + CInt(Keys.D0), CInt(e.KeyCode)))


            ' For "M" and "A" the last column is not entered: with 12 columns, leaving column 10
            ' wraps to column 1. The three bottom rows are also never reached, so with 10 rows the
            ' cursor moves from row 5 to 6 but stays on row 6.
            If (Wertung.Wertungsart = "M" Or Wertung.Wertungsart = "A") And (hCol = Grid1.ColumnCount - 2) Then
                Grid1.FirstDisplayedScrollingColumnIndex = 1
                hCol = 1
                If hRow < Grid1.RowCount - 3 - 1 Then
                    hRow = hRow + 1
                End If
            ElseIf hCol = Grid1.ColumnCount - 1 Then
                Grid1.FirstDisplayedScrollingColumnIndex = 1
                hCol = 1
                If hRow < Grid1.RowCount - 1 Then
                    hRow = hRow + 1
                End If
            Else
                ' The grid scrolls once the column lies more than 10 beyond the first shown
                ' column. With the first shown column at 1, moving to column 12 scrolls to column
                ' 4.
                hCol = hCol + 1
                If hCol > Grid1.FirstDisplayedScrollingColumnIndex + 10 Then
                    If hCol - 8 < 0 Then
                        Grid1.FirstDisplayedScrollingColumnIndex = 0
                    Else
                        Grid1.FirstDisplayedScrollingColumnIndex = hCol - 8
                    End If
                End If
            End If

            ' Moving the current cell ends editing of the old cell, so its CellValidated runs with
            ' the new value.
            Grid1.CurrentCell = Grid1.Item(hCol, hRow)
            e.Handled = False
        End If

    End Sub

    ''' <summary>
    ''' Marks the current step as done, marks its partner row, and then goes on to the next round.
    ''' </summary>
    Private Sub cmdWeiter_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdWeiter.Click
        Dim iTurnier, iStartklasse, iRunde As Integer
        Dim strSQL As String

        iTurnier = txtTurnier.Text
        iStartklasse = txtStartklasse.Text
        iRunde = txtRunde.Text


        ' The current Turnier_Abfolge row, keyed by Nr, Zeile and Runde, gets status 'W'.
        strSQL = "UPDATE Turnier_Abfolge SET Status = 'W' WHERE Nr = " & Aktuell.Nr & "  AND Zeile = " & Aktuell.Zeile & " AND Runde = " & Aktuell.Runde & ";"
        DbXExecute(dbDRANOVAN, strSQL, 0, 0, Nothing)

        ' The row at Zeile + 90 in the same tournament and round gets 'L', so Zeile 3 updates row
        ' 93.
        strSQL = "UPDATE Turnier_Abfolge SET Status = 'L' WHERE Nr = " & Aktuell.Nr & "  AND Zeile = " & Aktuell.Zeile + 90 & " AND Runde = " & Aktuell.Runde & ";"
        DbXExecute(dbDRANOVAN, strSQL, 0, 0, Nothing)

        ' The next round is found before the current round is written.
        NaechsteRundeErmitteln(Aktuell.Nr, Aktuell.Zeile, Aktuell.Runde, Aktuell.Stream, False, 0, 0, 0)

        AktuelleRundeSchreiben(Aktuell.Nr, Aktuell.Zeile, Aktuell.Runde, Aktuell.Stream)

    End Sub

    ''' <summary>
    ''' Builds a table with the couple number in column 0, one column per dance and the place in the
    ''' last column.
    ''' </summary>
    Private Sub cmdZwischenergebnisRechnen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdZwischenergebnisRechnen.Click
        Dim Zeile, Spalte As Integer
        Dim iTeilnehmer As New cTurnierteilnehmer

        grdZwischenergebnis.Visible = True

        ' With 5 dances this gives 7 columns, and the width below becomes 5*30+40+30 = 220.
        grdZwischenergebnis.ColumnCount = Wertung.AnzTaenze + 2
        grdZwischenergebnis.RowCount = Val(txtAnzPaare.Text)
        grdZwischenergebnis.RowHeadersVisible = False
        grdZwischenergebnis.ColumnHeadersHeight = 10


        ' Array rows run from 0 to the number of couples, but only rows 1 and up are shown, each
        ' in grid row Zeile-1.
        ReDim hZwischenergebnis(Val(txtAnzPaare.Text), Wertung.AnzTaenze + 1)

        grdZwischenergebnis.Columns(0).Width = 30

        For Spalte = 1 To Wertung.AnzTaenze
            grdZwischenergebnis.Columns(Spalte).Width = 30
            grdZwischenergebnis.Columns(Spalte).HeaderText = Taenze(Spalte).Abk
            ' Only the first grid row is aligned here; the fill loop below aligns every data cell.
            grdZwischenergebnis.Item(Spalte, 0).Style.Alignment = DataGridViewContentAlignment.MiddleCenter
        Next

        grdZwischenergebnis.Columns(Wertung.AnzTaenze + 1).Width = 30
        grdZwischenergebnis.Columns(Wertung.AnzTaenze + 1).HeaderText = "Pl."

        grdZwischenergebnis.Width = Wertung.AnzTaenze * 30 + 40 + 30
        ' One extra row height for the header. Rows(0) is read, so at least one couple is needed
        ' here.
        grdZwischenergebnis.Height = (Val(txtAnzPaare.Text) + 1) * grdZwischenergebnis.Rows(0).Height

        grdZwischenergebnis.ScrollBars = ScrollBars.None

        ' SkatingWertung fills hZwischenergebnis before it is copied into the grid.
        Call SkatingWertung("ZWISCHENERGEBNIS", hZwischenergebnis)

        For Zeile = 1 To Val(txtAnzPaare.Text)
            grdZwischenergebnis.Item(0, Zeile - 1).Value = hZwischenergebnis(Zeile, 0)
            grdZwischenergebnis.Item(0, Zeile - 1).Style.BackColor = System.Drawing.Color.LightGray
            ' The same participant object is reused for each row, and SeekNr loads the couple
            ' whose name and club become the tooltip.
            iTeilnehmer.Nr = txtTurnier.Text
            iTeilnehmer.Zeile = CInt(txtStartklasse.Text)
            iTeilnehmer.Runde = CInt(txtRunde.Text)
            iTeilnehmer.Paar = hZwischenergebnis(Zeile, 0)
            iTeilnehmer.SeekNr()
            grdZwischenergebnis.Item(0, Zeile - 1).ToolTipText = iTeilnehmer.NamePaarKlub
            For Spalte = 1 To Wertung.AnzTaenze + 1
                grdZwischenergebnis.Item(Spalte, Zeile - 1).Value = hZwischenergebnis(Zeile, Spalte)
                grdZwischenergebnis.Item(Spalte, Zeile - 1).Style.Alignment = DataGridViewContentAlignment.MiddleCenter
                ' The place column is shaded like the couple number column.
                If Spalte = Wertung.AnzTaenze + 1 Then
                    grdZwischenergebnis.Item(Spalte, Zeile - 1).Style.BackColor = System.Drawing.Color.LightGray
                End If
            Next

        Next
    End Sub

End Class
