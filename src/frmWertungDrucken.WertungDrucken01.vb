' Writes the HTML cells for one round of one couple's result sheet to the open file FNr. It loads
' the round record through TRU and matches each round-1 dance to its position in this round's
' dance list. That position is the row index into hWertungen. Each dance column gets one cell per
' judge and a shaded result cell, followed by a closing total cell. For scoring type "M" the marks
' are summed, and otherwise each dance's placement is read from Turnier_ErgebnisProTanz. A caller
' passing hTR = 0 gets a leading "<tr>", and hTR is reset to 0 at the end.
Option Strict Off
Option Explicit On
Partial Friend Class frmWertungDrucken
	Inherits System.Windows.Forms.Form
	
	''' <summary>
	''' Most ByRef parameters act as outputs or scratch space, so the caller sees hWertungsart, the
	''' dance arrays and counts, i, iTanzTemp, hSummeMarks, hZeile, hPlatzTanz and hSummeMarksAlleWR
	''' changed after the call.
	''' </summary>
	Public Sub WertungDrucken01(ByVal xNr As Long, ByVal xZeile As Long, ByRef hRundeAlt As Integer, ByRef FNr As Integer, ByRef hTR As Integer, ByRef hWertungsart As String, ByRef hSummeMarksAlleWR As Integer, ByVal hAnzTaenze As Integer, ByRef hTanzStrRunde1 As String, ByRef hTanzStrFinale As String, ByRef hTaenzeRunde1() As String, ByRef i As Integer, ByRef hAnzTaenzeRunde1 As Integer, ByRef hTaenzeFinale() As String, ByRef hAnzTaenzeFinale As Integer, ByRef iTanzTemp As Integer, ByRef hSummeMarks As Integer, ByRef hZeile As String, ByRef hPlatzTanz As Integer, ByRef hWertungen(,) As Double, ByRef gBackColor03 As String, ByVal gBackColor04 As String, ByRef hAnzWR As Integer, ByRef hPlatzVon As Integer, ByRef hStartnummer As Long, ByVal TKL As cTurnierklassen)
		Dim TAPr As DAO.Recordset
		Dim j As Integer
		Dim jWR As Integer
		Dim SQL As String
		Dim hj01 As Integer
		Dim iTanzTemp2 As Integer
		On Error GoTo ErrorHandler
		
		' The key fields must be set before SeekNr(), because Wertungsart and BezRunde are read
		' from TRU right afterwards.
		TRU.Nr = xNr
		TRU.Zeile = Val(CStr(xZeile))
		TRU.Runde = hRundeAlt
		TRU.SeekNr()
		hWertungsart = TRU.Wertungsart
		
		' With more than five dances, two dances share each column. For example, 8 dances give
		' Int(9/2) = 4 columns with jWR = 4, so column 1 pairs dance 1 with dance 5.
		If hAnzTaenze > 5 Then
			hj01 = Int((hAnzTaenze + 1) / 2)
			jWR = hj01
		Else
			hj01 = hAnzTaenze
			jWR = 0
		End If
		
		If hTR = 0 Then
			Call SeqFileWrite(FNr, ConvertANSItoHTML("<tr>"))
		End If
		' A round without a name is labelled with its number and a dot, for example "2.".
		If TRU.BezRunde = "" Then
			Call SeqFileWrite(FNr, ConvertANSItoHTML("<td>" & Trim(hRundeAlt) & ".</td>"))
		Else
			Call SeqFileWrite(FNr, ConvertANSItoHTML("<td>" & TRU.BezRunde & "</td>"))
		End If
		
		'Alle Tänze des Startbuchs (Startnummer From) durchlaufen
		hSummeMarksAlleWR = 0
		For iTanz = 1 To hj01
			
			'Reihenfolge der Tänze ermitteln
			If hWertungsart = "PZ" Or hWertungsart = "PO" Or hWertungsart = "PV" Or hWertungsart = "PE" Or hWertungsart = "M" Then
				' The base order comes from the class's fixed dance order if it has one, and
				' otherwise from judge 1's record for round 1.
				If TKL.ReihenfolgeTaenze = "" Then
					SQL = "SELECT Tanz_str FROM Wertung WHERE Nr = " & xNr & "  AND Zeile = " & Val(CStr(xZeile)) & "  AND Runde = 1   AND WRichter = 1;"
					TAPr = DbXOpenRecordset(dbDRANOVAN, SQL, DAO.RecordsetTypeEnum.dbOpenSnapshot, Me, Nothing, 0, Nothing)
					If TAPr.RecordCount > 0 Then
						Call DbTblToKon(TAPr, hTanzStrRunde1, "Tanz_str")
					Else
						hTanzStrRunde1 = ""
					End If
				Else
					hTanzStrRunde1 = TKL.ReihenfolgeTaenze
				End If
				Call DbXCloseRecordset(TAPr)
				
				SQL = "SELECT Tanz_str FROM Wertung WHERE Nr = " & xNr & "  AND Zeile = " & Val(CStr(xZeile)) & "  AND Runde = " & hRundeAlt & "  AND WRichter = 1;"
				TAPr = DbXOpenRecordset(dbDRANOVAN, SQL, DAO.RecordsetTypeEnum.dbOpenSnapshot, Me, Nothing, 0, Nothing)
				If TAPr.RecordCount > 0 Then
					Call DbTblToKon(TAPr, hTanzStrFinale, "Tanz_str")
				Else
					hTanzStrFinale = ""
				End If
				i = 1
				
				Call DbXCloseRecordset(TAPr)
				
				'Sortierung der Tänze entsprechend Runde 1
				'Array mit den Tänzen der Runde 1 und separate Strings erzeugen
				ReDim Preserve hTaenzeRunde1(1)
				hTaenzeRunde1(i) = ExtractFldFromStr(hTanzStrRunde1, i, ";")
				' Fields are read one by one until ExtractFldFromStr returns the marker "\\\", so
				' the count is i - 1. For example, "LW;TG;QU" gives 3.
				Do Until hTaenzeRunde1(i) = "\\\"
					i = i + 1
					If UBound(hTaenzeRunde1) < i Then
						ReDim Preserve hTaenzeRunde1(i)
					End If
					hTaenzeRunde1(i) = ExtractFldFromStr(hTanzStrRunde1, i, ";")
				Loop 
				hAnzTaenzeRunde1 = i - 1
				
				'Array mit den Tänzen der Finalrunde und separate Strings erzeugen
				i = 1
				ReDim Preserve hTaenzeFinale(1)
				hTaenzeFinale(i) = ExtractFldFromStr(hTanzStrFinale, i, ";")
				Do Until hTaenzeFinale(i) = "\\\"
					i = i + 1
					If UBound(hTaenzeFinale) < i Then
						ReDim Preserve hTaenzeFinale(i)
					End If
					hTaenzeFinale(i) = ExtractFldFromStr(hTanzStrFinale, i, ";")
				Loop 
				hAnzTaenzeFinale = i - 1
				
				iTanzTemp = 0
				' This finds where the column's round-1 dance sits in this round's list. That
				' index, and not the column number, selects the row of hWertungen and the Tanz
				' value in the query below.
				For i = 1 To hAnzTaenzeFinale
					If hTaenzeRunde1(iTanz) = hTaenzeFinale(i) Then
						iTanzTemp = i
						Exit For
					End If
				Next i
				
				' If there is no match, the problem is logged and one extra slot is appended to
				' the array with the larger upper bound. The new slot's index becomes iTanzTemp.
				If iTanzTemp = 0 Then
					Call LogfileSchreiben("WD01", "Tanz nicht gefunden " & hTaenzeRunde1(iTanz), 0, "", Aktuell.Nr, Aktuell.Zeile, Aktuell.Runde, 0)
					If UBound(hTaenzeRunde1) < UBound(hTaenzeFinale) Then
						iTanzTemp = hAnzTaenzeRunde1 + 1
						ReDim Preserve hTaenzeRunde1(iTanzTemp)
						hTaenzeRunde1(iTanzTemp) = hTaenzeFinale(iTanz)
					Else
						iTanzTemp = hAnzTaenzeFinale + 1
						ReDim Preserve hTaenzeFinale(iTanzTemp)
						hTaenzeFinale(iTanzTemp) = hTaenzeRunde1(iTanz)
					End If
				End If
				
			End If 'Tanzordnung
			
			iTanzTemp2 = 0
			' The bounds checks skip the second dance of the last column when the dance count is
			' odd. For example, with 7 dances, column 4 would need dance 8.
			If jWR > 0 AndAlso hWertungsart = "M" AndAlso iTanz + jWR <= hAnzTaenze AndAlso iTanz + jWR <= UBound(hTaenzeRunde1) Then
				For i = 1 To hAnzTaenzeFinale
					If hTaenzeRunde1(iTanz + jWR) = hTaenzeFinale(i) Then
						iTanzTemp2 = i
						Exit For
					End If
				Next i
			End If
			
			hSummeMarks = 0
			hZeile = ""
			For j = 1 To hAnzWR
				Select Case hWertungsart
					Case "M"
						' A value of 1 marks the judge's cross, shown as the judge letter: judge 1
						' is "A", judge 2 is "B".
						If hWertungen(iTanzTemp, j) = 1 Then
							hZeile = hZeile & "<td>" & Chr(j + 64)
						Else
							hZeile = hZeile & "<td>&nbsp;"
						End If
						' In paired columns both dances share one cell, separated by "<br>". The
						' "&nbsp;" keeps the two lines aligned.
						If jWR > 0 Then
							If iTanzTemp2 > 0 AndAlso hWertungen(iTanzTemp2, j) = 1 Then
								hZeile = hZeile & "<br>" & Chr(j + 64)
							Else
								hZeile = hZeile & "<br>&nbsp;"
							End If
						End If
						' Adds up the stored values for the first-half dance and, if present, the
						' second-half dance.
						hSummeMarks = hSummeMarks + hWertungen(iTanzTemp, j)
						If iTanzTemp2 > 0 Then
							hSummeMarks = hSummeMarks + hWertungen(iTanzTemp2, j)
						End If
					Case Else
						' Other scoring types print each judge's stored value unchanged.
						hZeile = hZeile & "<td>" & Trim(hWertungen(iTanzTemp, j))
				End Select
			Next j
			Select Case hWertungsart
				Case "M"
					' The running total across all columns feeds the closing cell.
					hSummeMarksAlleWR = hSummeMarksAlleWR + hSummeMarks
					'Summe Marks über mehr als 1 Runde aufsummieren
					
					hZeile = hZeile & "<td bgcolor='" & gBackColor04 & "'><i>" & Trim(hSummeMarks) & "</i>"
					Call SeqFileWrite(FNr, ConvertANSItoHTML(hZeile))
				Case Else
					'Platz des Tanzes ermitteln
					
					SQL = "SELECT * FROM Turnier_ErgebnisProTanz WHERE Nr = " & xNr & "   AND Zeile = " & Val(CStr(xZeile)) & "   AND Startnummer = " & hStartnummer & "   AND Runde = " & hRundeAlt & "  AND Tanz = " & iTanzTemp & ";"
					TAPr = DbXOpenRecordset(dbDRANOVAN, SQL, DAO.RecordsetTypeEnum.dbOpenSnapshot, Me, Nothing, 0, Nothing)
					' A missing per-dance result row is shown as placement 99.
					If TAPr.RecordCount = 0 Then
						hPlatzTanz = 99
					Else
						Call DbTblToKon(TAPr, hPlatzTanz, "Plazierung")
					End If
					hZeile = hZeile & "<td bgcolor='" & gBackColor04 & "'><i>" & Trim(hPlatzTanz) & "</i>"
					Call SeqFileWrite(FNr, ConvertANSItoHTML(hZeile))
					Call DbXCloseRecordset(TAPr)
			End Select
			
			Call SeqFileWrite(FNr, ConvertANSItoHTML("</td>"))
		Next iTanz
		' The closing cell holds the total of marks for "M" and otherwise the caller's hPlatzVon.
		Call SeqFileWrite(FNr, ConvertANSItoHTML("<td align=center><i>"))
		Select Case hWertungsart
			Case "M"
				Call SeqFileWrite(FNr, ConvertANSItoHTML(Trim(hSummeMarksAlleWR)))
			Case Else
				Call SeqFileWrite(FNr, ConvertANSItoHTML(Trim(hPlatzVon)))
		End Select
		Call SeqFileWrite(FNr, ConvertANSItoHTML("</i>"))
		' Resetting hTR makes the next call open a new row.
		hTR = 0
		Exit Sub
		
ErrorHandler: 
		' Error 1 falls through to End Sub, leaving the row as far as it was written. Any other
		' error shows a message and continues with the next statement.
		Select Case Err.Number
			Case 1 'Paar fehlt
			Case Else
				MessageBox.Show(Name & ": " & Err.Number & ": " & Err.Description)
				Resume Next
		End Select
	End Sub
End Class
