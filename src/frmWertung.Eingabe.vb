' Data-entry form for competition scores, where a hidden text box (Text1) is used as the editor
' for cells of Grid1. Text1_KeyPress filters each keystroke into a number, except in the last grid
' row, which takes raw letters. Text1_Leave writes the value back into the grid and then works
' according to Wertung.Wertungsart. For "M" and "A" it recalculates the column sums through
' MarksAddieren. For the placement modes it checks for duplicate places through
' GleichePlaetzePruefen. The shared fields hRow and hCol carry the current cell between these
' handlers, so callers save and restore them around the recalculation.
Partial Friend Class frmWertung
	Inherits System.Windows.Forms.Form
	
	'Aktuelle Höhe und Breite des Fensters (vor dem Ereignis)
	'Aktuelle Höhe und Breite des Grids (vor dem Ereignis)

	Private Sub frmWertung_Resize(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Me.Resize
		' Skips resizing while the form is still being set up, so the stored sizes are not filled
		' from a half-built layout.
		If IsInitializing Then Exit Sub
		Dim W_Abzug As Short
		Dim H_Abzug As Short
		' The margin between form and grid is taken from the previous sizes, so the grid keeps
		' that margin and only the remaining space is scaled. Example: form 800 and grid 700 give
		' a margin of 100; widening the form to 900 gives 700*800/700 = 800 for the grid.
		W_Abzug = hFormWeiteAlt - hGridWeiteAlt
		H_Abzug = hFormHoeheAlt - hGridHoeheAlt
		If hFormWeiteAlt = 0 Then hFormWeiteAlt = Me.Width
		If hFormHoeheAlt = 0 Then hFormHoeheAlt = Me.Height
		Grid1.Width = (Grid1.Width * (Me.Width - W_Abzug)) / (hFormWeiteAlt - W_Abzug)
		Grid1.Height = (Grid1.Height * (Me.Height - H_Abzug)) / (hFormHoeheAlt - H_Abzug)
		
		' Stores the new sizes so the next Resize event scales from them.
		hFormWeiteAlt = Me.Width
		hFormHoeheAlt = Me.Height
		hGridWeiteAlt = Grid1.Width
		hGridHoeheAlt = Grid1.Height
	End Sub

	Private Sub frmWertung_FormClosed(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
		' Saves the window position, then records which tournament/class/round was last open.
		Call FensterPosSchreiben(Me, Nothing)
		If xEntwicklung > 5 Then frmDebug.lblMeldungen.Text = "frmWertung: Fenster ist entladen" & vbCrLf & frmDebug.lblMeldungen.Text

        lblLastAccess.Text = Trim(txtTurnier.Text) & "/" & Trim(txtStartklasse.Text) & "/" & Trim(txtRunde.Text)
	End Sub
	
	Private Sub GleichePlaetzePruefen(ByRef xTanz As Short, ByRef xPaarIndex As Short, ByRef xWR As Short, ByRef xPlatz As Short, Optional ByRef xGrid As Object = Nothing)
		Dim i As Short

		' Only the upper bounds are checked; indices past them leave the call without any check or
		' store.
		If xTanz > UBound(tabGPP, 1) Or xPaarIndex > UBound(tabGPP, 2) Or xWR > UBound(tabGPP, 3) Then Exit Sub
		
		' Scans every pair for the same dance and judge. A place of 0 counts as empty and never as
		' a duplicate.
		For i = 0 To UBound(tabGPP, 2)
			If tabGPP(xTanz, i, xWR) = xPlatz And tabGPP(xTanz, i, xWR) <> 0 And i <> xPaarIndex Then
				' Shows the pair number 1-based and the judge as a letter, so judge 1 appears as
				' "A".
				frmMeldung.lblMeldung.Text = "(1) Doppelte Wertung gefunden: " & Taenze(xTanz).Abk & " / " & Str(i + 1) & ". Paar / WR " & Chr(xWR + 64)
				frmMeldung.ShowDialog()
			Else
				' Stores the place in the caller's own slot of tabGPP.
				tabGPP(xTanz, xPaarIndex, xWR) = xPlatz
			End If
		Next 
	End Sub
	
	'Mark-Werte in Grid1 addieren und ergebnis in Tabelle "tabMarkWertung" merken
	Private Sub MarksAddieren(ByRef Ziel As String)
		Dim fRow As Short
		Dim xZelle As String
        Dim iTN As Short
        Dim myCell As DataGridViewCell
        Dim lUbound As Short

		'Wenn das Grid noch keinen Wert hat muss nichts gerechnet werden
		If hCol = 0 Then Exit Sub
		' Columns beyond the size of tabMarkWertung are not summed.
		If hCol > UBound(tabMarkWertung) Then Exit Sub
		
		iTN = 0
        ' Sums only the judge rows. With RowCount = AnzWRichter + 3 and 5 judges, RowCount is 8
        ' and rows 0 to 4 are added.
        lUbound = CShort(Grid1.RowCount - 3 - 1)
		For fRow = 0 To lUbound
			hRow = fRow
			iTN = iTN + Val(Grid1.Item(hCol, hRow).Value)
		Next fRow
        ' The last row holds a letter code for the column rather than a mark.
        hRow = Grid1.RowCount - 0 - 1
        myCell = Grid1.Item(hCol, hRow)
        xZelle = UCase(myCell.Value)
        xZelle = Trim(xZelle)
		tabMarkWertung(hCol).SZ = xZelle
        hRow = 0
        ' The column header text is read as the start number.
        tabMarkWertung(hCol).Startnummer = CShort(Val(Grid1.Columns(hCol).HeaderText.ToString))
		
        ' A code "L" sets the counted marks to zero, while AnzMarksTats keeps the actual sum.
        If xZelle = "L" Then
            tabMarkWertung(hCol).AnzMarks = 0
        Else
            tabMarkWertung(hCol).AnzMarks = iTN
        End If
        tabMarkWertung(hCol).AnzMarksTats = iTN
        tabMarkWertung(hCol).Spalte = hCol
		
        ' The sum is written to the first row after the judge rows (row 5 in the example). hRow is
        ' left changed here, which is why Text1_Leave restores it afterwards.
        hRow = (Grid1.RowCount - 3)
		Select Case Ziel
			Case "GRID"
                Grid1.Item(hCol, hRow).Value = Trim(Str(iTN))
			Case "PRINTER"
				MsgBox("PRINTER geht nicht mehr")
		End Select
	End Sub

    Private Sub Text1_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Text1.Enter
        If xEntwicklung > 5 Then frmDebug.lblMeldungen.Text = frmDebug.lblMeldungen.Text & vbCrLf & "in Test1_GotFocus  - Beginn"
    End Sub

    Private Sub Text1_KeyDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles Text1.KeyDown
        Dim KeyCode As Short = eventArgs.KeyCode
        Dim Shift As Short = eventArgs.KeyData \ &H10000

        Select Case KeyCode

            Case System.Windows.Forms.Keys.Left 'Pfeiltaste links pressed
            Case System.Windows.Forms.Keys.Up 'Pfeiltaste hoch pressed
            Case System.Windows.Forms.Keys.Right 'Pfeiltaste rechts pressed
            Case System.Windows.Forms.Keys.Down 'Pfeiltaste runter pressed

        End Select
    End Sub
	
	Private Sub Text1_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles Text1.KeyPress
		Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
		Dim iTN As Integer
		' Enter ends editing by giving focus back to the grid, which fires Text1_Leave. With the
		' checkbox ticked it also sets EinsWeiter.
		If KeyAscii = 13 Then
			Grid1.Focus()
			KeyAscii = 0
			'3.2.99
			If chkEinsWeiter.CheckState = 1 Then
				EinsWeiter = True
			End If
		Else
			If hRow <> Grid1.RowCount - 0 - 1 Then
				' Builds the number by appending the key to the current value. "12" plus "3" gives
				' 123, and a non-digit key leaves 12, because Val stops reading at that key.
				iTN = Val(Str(Val(Text1.Text)) & Chr(KeyAscii))
			Else
				' In the last row, any key passes as the code letter.
				iTN = 99999
			End If
			' A result of 0 clears the box and ends entry.
			If iTN = 0 Then
				Text1.Text = ""
				Grid1.Focus()
			End If
			If hRow <> Grid1.RowCount - 0 - 1 Then
				Text1.Text = Trim(Str(iTN))
			Else
				Text1.Text = Text1.Text & Chr(KeyAscii)
			End If
			KeyAscii = 0
			' In single-digit mode, the first character already completes the entry.
			If Einstellig Then
                If Len(Trim(Text1.Text)) = 1 Then
                    Grid1.Focus()
                    EinsWeiter = True
                End If
			End If
		End If
		eventArgs.KeyChar = Chr(KeyAscii)
		' The text has already been set by hand above, so the key is marked handled to keep the
		' box from inserting it a second time.
		If KeyAscii = 0 Then eventArgs.Handled = True
	End Sub

    Private Sub Text1_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Text1.Leave
        Dim hRowMerk As Object
        Dim hColMerk As Short
        If xEntwicklung > 5 Then frmDebug.lblMeldungen.Text = frmDebug.lblMeldungen.Text & vbCrLf & "in Test1_LostFocus - Beginn"
        ' A non-empty Tag skips writing back into the grid and hiding the editor. Tag is always
        ' cleared afterwards.
        If Text1.Tag = "" Then
            Grid1.Text = Text1.Text
            Text1.SelectionStart = 0
            Text1.Visible = False
        End If
        Text1.Tag = ""
		Select Case Wertung.Wertungsart 'm/a
			Case "M"
				' A mark higher than the number of dances is kept in the cell but flagged with
				' "?".
				If Val(Grid1.Text) > Wertung.AnzTaenze Then
					Grid1.Text = Trim(Str(Val(Grid1.Text))) & "?"
				ElseIf hRow <> Grid1.RowCount - 0 - 1 Then 
					Grid1.Text = Val(Grid1.Text)
				End If
                ' hRow and hCol are saved because MarksAddieren moves hRow, and both are restored
                ' after the recalculation.
                hRowMerk = hRow
                hColMerk = hCol
                stbMeldung.Panels(1).Text = "Working ..."
                MarksAddieren("GRID")
                hRow = hRowMerk
                WRichterMarksAddieren("GRID", Grid1.CurrentCell.RowIndex)
                hRow = hRowMerk
                hCol = hColMerk
                stbMeldung.Panels(1).Text = ""
			Case "A"
                hRowMerk = hRow
                hColMerk = hCol
                stbMeldung.Panels(1).Text = "Working ..."
                MarksAddieren("GRID")
                hRow = hRowMerk
                WRichterMarksAddieren("GRID", Grid1.CurrentCell.RowIndex)
                hRow = hRowMerk
                hCol = hColMerk
                stbMeldung.Panels(1).Text = ""
			Case "PO"
				' A place higher than the number of pairs is flagged with "?".
				If Val(Grid1.Text) > Aktuell.AnzPaare Then
					Grid1.Text = Trim(Str(Val(Grid1.Text))) & "?"
				Else
					Grid1.Text = Val(Grid1.Text)
				End If
				If xEntwicklung > 5 Then frmDebug.lblMeldungen.Text = frmDebug.lblMeldungen.Text & vbCrLf & "in Text1_LostFocus - vor Prüfung"
				' In PO mode, the row is the pair and the column is the judge, for the current
				' dance.
				GleichePlaetzePruefen(iTanz, CShort(hRow), CShort(hCol), CShort(Val(Grid1.Text)), Grid1)
				If xEntwicklung > 5 Then frmDebug.lblMeldungen.Text = frmDebug.lblMeldungen.Text & vbCrLf & "in Text1_LostFocus - nach Prüfung"
			Case "PV"
				If Val(Grid1.Text) > Aktuell.AnzPaare Then
					Grid1.Text = Trim(Str(Val(Grid1.Text))) & "?"
				Else
					Grid1.Text = Val(Grid1.Text)
				End If
				If xEntwicklung > 5 Then frmDebug.lblMeldungen.Text = frmDebug.lblMeldungen.Text & vbCrLf & "in Text1_LostFocus - vor Prüfung"
				' In PV mode, the row is the dance and the column is the judge, for the current
				' start number.
				Call GleichePlaetzePruefen(CShort(hRow), iStartnummer, CShort(hCol), CShort(Val(Grid1.Text)))
				If xEntwicklung > 5 Then frmDebug.lblMeldungen.Text = frmDebug.lblMeldungen.Text & vbCrLf & "in Text1_LostFocus - nach Prüfung"
				
			Case "PZ"
				If Val(Grid1.Text) > Aktuell.AnzPaare Then
					Grid1.Text = Trim(Str(Val(Grid1.Text))) & "?"
				Else
					Grid1.Text = Val(Grid1.Text)
				End If
				If xEntwicklung > 5 Then frmDebug.lblMeldungen.Text = frmDebug.lblMeldungen.Text & vbCrLf & "in Text1_LostFocus - vor Prüfung"
				' In PZ mode, the row is the dance and the column is the pair, for the current
				' judge.
				Call GleichePlaetzePruefen(CShort(hRow), CShort(hCol), iWR, CShort(Val(Grid1.Text)))
				If xEntwicklung > 5 Then frmDebug.lblMeldungen.Text = frmDebug.lblMeldungen.Text & vbCrLf & "in Text1_LostFocus - nach Prüfung"
			Case "PE"
                If Val(Grid1.Text) > Aktuell.AnzPaare Then
                    Grid1.Text = Trim(Str(Val(Grid1.Text))) & "?"
                Else
                    Grid1.Text = Val(Grid1.Text)
                End If
                If xEntwicklung > 5 Then frmDebug.lblMeldungen.Text = frmDebug.lblMeldungen.Text & vbCrLf & "in Text1_LostFocus - vor Prüfung"
                ' In PE mode, the column is the pair and the row is the judge.
                Call GleichePlaetzePruefen(iTanz, CShort(hCol), CShort(hRow), CShort(Val(Grid1.Text)))
                If xEntwicklung > 5 Then frmDebug.lblMeldungen.Text = frmDebug.lblMeldungen.Text & vbCrLf & "in Text1_LostFocus - nach Prüfung"
			Case Else
                MsgBox("Text1 / LostFocus")
		End Select
	End Sub
	
	Private Sub txtRunde_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtRunde.Leave
		If Wertung.Wertungsart = "M" Or Wertung.Wertungsart = "A" Then
			' Sizes the grid as judge rows plus three extra rows, and as one column per pair plus
			' two.
			Grid1.RowCount = Wertung.AnzWRichter + 3
			Grid1.ColumnCount = Aktuell.AnzPaare + 2
		End If
	End Sub
End Class
