' Moves each couple at indexes iweiterVon to iweiterBis of tabMarkWertung into the next round of
' the current event and clears its place range. For a tie-break round, or for redance participants
' whose next round type is KZ_Redance or "K", it also writes the next round number into that
' couple's row in tblStichrundenTN.
Partial Module Wertung
	
	
	Public Sub WeitergekommeneSchreiben(ByRef iweiterVon As Object, ByRef iweiterBis As Object, ByRef RedanceTeilnehmerSchreiben As Object, ByRef ArtNaechsteRunde As Object, ByRef KZ_Redance As Object, ByRef i As Object)
		
		Dim SQLX, dbRet As Long
		
		' Because i is passed ByRef, the caller's own variable serves as the loop counter and is
		' left changed.
		For i = iweiterVon To iweiterBis
			
			TTN.Nr = Aktuell.Nr
			TTN.Zeile = Aktuell.Zeile
			TTN.Paar = tabMarkWertung(i).Startnummer
			TTN.SeekNr()
			' Example: in round 2 with RundenWeiter 1, the couple is saved with Runde 3 and places
			' 0.
			TTN.PlatzVon = 0
			TTN.PlatzBis = 0
			TTN.Runde = Aktuell.Runde + Aktuell.RundenWeiter
			TTN.Save()
			'8.1.0.0 (221129) Neuberechnung Ausscheiden
			If Aktuell.Stichrunde > 0 Or (RedanceTeilnehmerSchreiben And ArtNaechsteRunde = KZ_Redance) Or (RedanceTeilnehmerSchreiben And ArtNaechsteRunde = "K") Then
				With tblStichrundenTN
					'8.1.0.0 (221129) Neuberechnung Ausscheiden
					.FindFirst("Nr = " & Aktuell.Nr & " AND Zeile = " & Aktuell.Zeile & " AND Startnummer = " & tabMarkWertung(i).Startnummer)
					' With no match, a new row is keyed by Nr, Zeile and Startnummer; otherwise
					' the found row is edited.
					If tblStichrundenTN.NoMatch = True Then
						SQLX = DbXAddNew(tblStichrundenTN)
						If Not SQLX Then 'ERR_db_XAddNew
						End If
						DbKonToTbl(tblStichrundenTN, Aktuell.Nr, "Nr")
						DbKonToTbl(tblStichrundenTN, Aktuell.Zeile, "Zeile")
						DbKonToTbl(tblStichrundenTN, tabMarkWertung(i).Startnummer, "Startnummer")
					Else 
						SQLX = DbXEdit(tblStichrundenTN)
						If Not SQLX Then 'ERR_db_XEdit
						End If
					End If
				'8.1.0.0 (221129) Neuberechnung Ausscheiden
					DbKonToTbl(tblStichrundenTN, Aktuell.Runde + 1, "Stichrunde")
					SQLX = DbXUpdate(tblStichrundenTN)
					If Not SQLX Then 'ERR_db_XUpdate
					End If
				End With
			End If
			
			
		Next 
	End Sub
End Module
