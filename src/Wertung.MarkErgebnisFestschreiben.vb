Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic

Imports System.IO

Partial Module Wertung

	Sub markErgebnisFestschreiben()
		'Weitergekommene Paare nach markErgebnis festschreiben

		Dim SQL As String
		Dim MarkKleinerGleich As Integer
		Dim MarkGroesserGleich As Integer
		Dim j As Integer
		Dim Msg As String
		Dim olngAntwort As Long
		Dim neueTurnierrunde As New cTurnierrunden
		'
		Dim artRundeA As Integer 'Art-Runde der Abschlussrunde
		Dim kzRedance As String 'Kennzeichen, ob Redance (Redance längste Marks vs. kürzeste Marks) J /N
		Dim artRunde As Integer 'Art der Runde + wett
		Dim rstMark As DAO.Recordset
		Dim strError As String 'Fehlerbehandlung
		Dim AktRunde As Short
		Dim abkAktuell As String
		Dim abk As String
		Dim Abschluss As Boolean
		Dim WeitergekommeneImmerAbfragen As Long
		Dim AlterNr As Integer
		Dim KlasseNr As Integer
		Dim DisziplinNr As Integer
		Dim Disziplin As String
		Dim AnzPaareGestartet As Short
		Dim PunkteMethode As Integer
		Dim newSeite As Object
		Dim Po As Short
		Dim PaareWeiterAlt As Object
		Dim Zeile As Short
		Dim WeiterAusgeschiedene As Object
		Dim Runde As Short
		Dim intNN As Short
		Dim intWP As Short
		Dim markEinstellung As Object
		Dim intEWP As Short
		Dim minMarksKL2 As Short
		Dim AnzahlDatensaetze As Long

		' This positions TKL on the current tournament class. Its fields are read further down.
		TKL.Nr = Aktuell.Nr
		TKL.Zeile = Aktuell.Zeile
		TKL.SeekNr()

		SQL = "SELECT * FROM Turnier_Runden WHERE Nr = " & Aktuell.Nr & " AND Zeile = " & Aktuell.Zeile & " ORDER BY Runde;"
		tblTurnierrunden = DbXOpenRecordset(dbDRANOVAN, SQL, DAO.RecordsetTypeEnum.dbOpenDynaset, DBNull.Value, "", 0, Nothing)
		tblAbkuerzung = DbXOpenRecordset(dbDRANOVAN, "Abkuerzung", DAO.RecordsetTypeEnum.dbOpenDynaset, "markErgebnisFestschreiben", "", 0, Nothing)

		tblStichrundenTN = DbXOpenRecordset(dbDRANOVAN, "Stichrunde_Teilnehmer", DAO.RecordsetTypeEnum.dbOpenTable, DBNull.Value, "", 0, Nothing)

		'#### zunächst die Weitergekommene Paare der aktuellen Runde FESTSCHREIBEN #######

		Abschluss = False
		tblTurnierrunden.FindFirst("Nr = " & Aktuell.Nr & " AND Zeile = " & Aktuell.Zeile & " AND Runde = " & Aktuell.Runde)
		If tblTurnierrunden.NoMatch Then
			X = DoMsg(31010, "Runde: " & Str(Aktuell.Nr) & "/" & Str(aktuell.Zeile) & "/" & Str(Aktuell.Runde), Nothing)
		End If


        ' A value of 1 means the tie dialog is always shown, tie or not.
        WeitergekommeneImmerAbfragen = TKL.WeitergekommeneImmerAbfragen


		'Seit Einführung von Weitergekommene immer abfragen(ja/nein/nur bei Stichrunde) gibt es insgeheim eine "Zusatzrunde"! Mit der turnier_abfolge übereinstimmen
		Call DbTblToKon(tblTurnierrunden, artRunde, "Art_Runde")
		'Abkürzung + wett bereitstellen
		abkAktuell = AbkErmitteln(tblAbkuerzung, artRunde, "ABK", "", "")

		'Bei der letzten Runde (weiterAusgeschiedene="") wird nicht weitergespielt!
		If abkAktuell <> "F" Then
			'ArtRunde der tatsächlichen Abschlussrunde(nicht turnier_abfolge!) bestimmen
			tblTurnierrunden.FindFirst("Nr = " & Aktuell.Nr & " AND Zeile = " & Aktuell.Zeile & " AND Runde = " & Aktuell.Runde + 1)
			' A missing next round produces a message and leaves the next-round abbreviation empty,
			' as for the final round.
			If tblTurnierrunden.NoMatch Then
				X = DoMsg(31010, "Runde: " & Str(Aktuell.Nr) & "/" & Str(aktuell.Zeile) & "/" & Str(Aktuell.Runde), Nothing)
				artRundeA = 0
				abk = ""
			Else
				Call DbTblToKon(tblTurnierrunden, artRundeA, "Art_Runde")
				'Abkürzung + wett bereitstellen
				abk = AbkErmitteln(tblAbkuerzung, artRundeA, "ABK", "", "")
			End If
		Else
			' The final round has no following round, so the next-round abbreviation stays empty.
			artRundeA = 0
			abk = ""
		End If

		AlterNr = TKL.AlterNr

		'Klassenzugehörigkeit und Disziplin (für Wertungen relevant)
		KlasseNr = TKL.KlasseNr
		DisziplinNr = TKL.DisziplinNr
		Disziplin = TKL.Disziplin

		'Startende des Turniers aus dessen Klassendatei. wird als Paarung in der aktuellen Runde generiert!
		AnzPaareGestartet = TKL.AnzPaareGestartet

		'Punktevergabemethode KL 2=Mark/ 1=Punkte/ 0=Markgerät/ -1=Kegelx
		PunkteMethode = TKL.PunkteMethode

		' This reads the redance abbreviation from ini section "H". Next-round abbreviations are
		' compared against it.
		kzRedance = privIniLesen("KZ_Redance", "H", "")

		' There is no couple beyond the cut-off, so there is nothing to tie-break. The tie check
		' below would also read past the end of the array.
		If UBound(tabMarkWertung) <= Aktuell.PaareWeiter Then
			'#### eine Runde weniger spielen(Abschlussrunde liefert weniger als anzNeuePaare) 
			Call WertungFestschreiben(newSeite, Po, abk, kzRedance, Abschluss, PaareWeiterAlt, abkAktuell, Zeile, WeiterAusgeschiedene, Runde, intNN, AnzPaareGestartet, intWP, markEinstellung, intEWP, PunkteMethode, minMarksKL2, Disziplin)
		Else
			' A tie at the cut-off is when the last advancing couple and the first couple below it
			' have the same number of marks. A setting of 1 opens the dialog even without a tie.
			' The guard above keeps index PaareWeiter + 1 inside tabMarkWertung.
			If (tabMarkWertung(Aktuell.PaareWeiter).AnzMarks = tabMarkWertung(Aktuell.PaareWeiter + 1).AnzMarks) Or (WeitergekommeneImmerAbfragen = 1) Then
				Call LogfileSchreiben("ME", "markErgebnisFestschreiben", "Weiter mit Marks=" & Trim(tabMarkWertung(Aktuell.PaareWeiter + 1).AnzMarks), "", Aktuell.Nr, Aktuell.Zeile, Aktuell.Runde, 0)
				stichIVon = StichrundenpaareFeststellen(tabMarkWertung, Aktuell.PaareWeiter, "VON")
				stichIBis = StichrundenpaareFeststellen(tabMarkWertung, Aktuell.PaareWeiter, "BIS")
				' Without a real tie, the range shrinks to a single position, so the dialog offers
				' no group of tied couples.
				If tabMarkWertung(Aktuell.PaareWeiter).AnzMarks <> tabMarkWertung(Aktuell.PaareWeiter + 1).AnzMarks Then stichIVon = stichIBis
				frmStichrundeNotwendig.ShowDialog()
				frmStichrundeNotwendig.Dispose()
				Call LogfileSchreiben("ME", "Markergebnis/Stichrunde-Aktuell/Von/Bis", stichArtWeiter & "#" & Aktuell.PaareWeiter.ToString & "#" & stichIVon.ToString & "-" & stichIBis.ToString, "", Aktuell.Nr, Aktuell.Zeile, Aktuell.Runde, 0)
				PaareWeiterAlt = Aktuell.PaareWeiter
				Select Case stichArtWeiter
					' All tied couples advance. For example, PaareWeiter = 6 with couples 5 to 8
					' tied gives PaareWeiter = 8.
					Case "A" 'Aufstieg==> die Bis-Paare werden weitergekommen
						Aktuell.PaareWeiter = stichIBis
						newSeite = 1
						Po = Aktuell.PaareWeiter
						Call WeitergekommeneSchreiben(newSeite, Po, Abschluss, abk, kzRedance, PaareWeiterAlt)
						' If the next round is the redance or "K" round, advancing couples are
						' written a second time as final couples instead of writing eliminated
						' couples.
						If abk <> kzRedance And abk <> "K" Then
							'bei der Abschlussrunde  gibt es kein Argument
							Call AusgeschiedeneSchreiben(abkAktuell, kzRedance, Zeile, PaareWeiterAlt, WeiterAusgeschiedene, Runde, intNN, AnzPaareGestartet, intWP, markEinstellung, intEWP, PunkteMethode, minMarksKL2, Disziplin)
						Else
							' RundenWeiter is held as a string, so the arithmetic goes through
							' CDbl. Each decrement must be matched by the increment after the
							' write, or the global round counter drifts.
							Aktuell.RundenWeiter = CStr(CDbl(Aktuell.RundenWeiter) - 1)
							newSeite = Aktuell.PaareWeiter + 1 'letztes weitergekommenes Paar
							Po = AnzFinalPaare 'letzteRunde: zunächst soviel wie nötig
							Abschluss = True
							Call WeitergekommeneSchreiben(newSeite, Po, Abschluss, abk, kzRedance, PaareWeiterAlt)
							Abschluss = False
							Aktuell.RundenWeiter = CStr(CDbl(Aktuell.RundenWeiter) + 1)
						End If
						Call CheckAnzWeiterNaechsteRunde()

					Case "K" 'KE ==> die Von-Paare kommen weiter
						' All tied couples drop out. For example, PaareWeiter = 6 with couples 5
						' to 8 tied gives PaareWeiter = 4.
						Aktuell.PaareWeiter = stichIVon - 1
						newSeite = 1
						Po = Aktuell.PaareWeiter
						Call WeitergekommeneSchreiben(newSeite, Po, Abschluss, abk, kzRedance, PaareWeiterAlt)
						If abk <> kzRedance And abk <> "K" Then
							'bei der Abschlussrunde  gibt es kein Argument
							Call AusgeschiedeneSchreiben(abkAktuell, kzRedance, Zeile, PaareWeiterAlt, WeiterAusgeschiedene, Runde, intNN, AnzPaareGestartet, intWP, markEinstellung, intEWP, PunkteMethode, minMarksKL2, Disziplin)
						Else
							Aktuell.RundenWeiter = CStr(CDbl(Aktuell.RundenWeiter) - 1)
							newSeite = Aktuell.PaareWeiter + 1 'letztes weitergekommenes Paar
							Po = AnzFinalPaare 'letzteRunde: zunächst soviel wie nötig
							Call WeitergekommeneSchreiben(newSeite, Po, Abschluss, abk, kzRedance, PaareWeiterAlt)
							Aktuell.RundenWeiter = CStr(CDbl(Aktuell.RundenWeiter) + 1)
						End If

					Case "S" 'Stichrunde Nur bei automatischer Stichrunden-Generierung
						'Aktuellen Stichrunden Datensatz erstellen entspr. StichRunden Art; Update Stichrunde_Teilnehmer
						Call StichrundeRundendaten()
						' This saves the cut-off before it is overwritten below. It is persisted
						' at the end of this branch.
						Aktuell.PaareWeiterLR = Aktuell.PaareWeiter 'für Weitergekommen-Schreiben bei Abschlussrunde bereitstellen

						'Runde ist ausgespielt: 7" 3 oder 4 2 mehr ==> Weitergekommene sind eine Runde früher
						'bei KE bleibt ein PAAR hängen!
						Aktuell.PaareWeiter = stichIVon - 1
						AktRunde = Aktuell.Runde
						newSeite = 1
						Po = Aktuell.PaareWeiter
						' The couples above the tie (1 to stichIVon - 1) are written into the next
						' round, so Runde is raised only for this write.
						Aktuell.Runde = Aktuell.Runde + 1
						Call WeitergekommeneSchreiben(newSeite, Po, Abschluss, abk, kzRedance, PaareWeiterAlt)
						'stichrunde => weitergekommene nur schreiben !
						Aktuell.Stichrunde = 1
						newSeite = stichIVon
						Po = stichIBis
						' The tied couples von to bis are written against the current round with
						' Stichrunde = 1, which makes them the tie-break round's field.
						Aktuell.Runde = Aktuell.Runde - 1
						Call WeitergekommeneSchreiben(newSeite, Po, Abschluss, abk, kzRedance, PaareWeiterAlt)
						' This restores the exact saved round, so later code sees the unchanged
						' current round.
						Aktuell.Runde = AktRunde
						Aktuell.PaareWeiter = stichIBis   '  + Differenz wird wieder dazuaddiert
						'AUSGESCHIEDENE schreiben bei K (oder Weiter-Ausgeschiedene schreiben "")
						If abk <> kzRedance And abk <> "K" Then
							Call AusgeschiedeneSchreiben(abkAktuell, kzRedance, Zeile, PaareWeiterAlt, WeiterAusgeschiedene, Runde, intNN, AnzPaareGestartet, intWP, markEinstellung, intEWP, PunkteMethode, minMarksKL2, Disziplin)
						Else
							Aktuell.RundenWeiter = CStr(CDbl(Aktuell.RundenWeiter) - 1)
							newSeite = Aktuell.PaareWeiter + 1 'letztes weitergekommenes Paar
							Po = AnzFinalPaare 'letzteRunde: zunächst soviel wie nötig
							Call WeitergekommeneSchreiben(newSeite, Po, Abschluss, abk, kzRedance, PaareWeiterAlt)
							Aktuell.RundenWeiter = CStr(CDbl(Aktuell.RundenWeiter) + 1)
						End If

						'Rundendaten-Datei da nur 1 Gruppe.
						Call privIniSchreiben("StichR", "1", "")
						Call privIniSchreiben("PaareWeiterLR", Str(Aktuell.PaareWeiterLR), "")


					Case "Z" 'Zusatzrunde Keine Stichrunde mehr nötig!

						'Aktuellen Zusatzrunden Datensatz erstellen entspr. Runden Art; Update Stichrunde_Teilnehmer
						Call ZusatzrundeRundendaten()
						Aktuell.PaareWeiter = stichIBis   '  + Differenz wird wieder dazuaddiert

						newSeite = 1
						Po = Aktuell.PaareWeiter
						Call WeitergekommeneSchreiben(newSeite, Po, Abschluss, abk, kzRedance, PaareWeiterAlt)
						'AUSGESCHIEDENE schreiben bei K (oder Weiter-Ausgeschiedene schreiben "")
						If abk <> kzRedance And abk <> "K" Then
							Call AusgeschiedeneSchreiben(abkAktuell, kzRedance, Zeile, PaareWeiterAlt, WeiterAusgeschiedene, Runde, intNN, AnzPaareGestartet, intWP, markEinstellung, intEWP, PunkteMethode, minMarksKL2, Disziplin)
						Else
							Aktuell.RundenWeiter = CStr(CDbl(Aktuell.RundenWeiter) - 1)
							newSeite = Aktuell.PaareWeiter + 1 'letztes weitergekommenes Paar
							Po = AnzFinalPaare 'letzteRunde: zunächst soviel wie nötig
							Abschluss = True
							Call WeitergekommeneSchreiben(newSeite, Po, Abschluss, abk, kzRedance, PaareWeiterAlt)
							Abschluss = False
							Aktuell.RundenWeiter = CStr(CDbl(Aktuell.RundenWeiter) + 1)
						End If
						Call CheckAnzWeiterNaechsteRunde()
					Case Else
						' An unknown kind changes no couples, but the round is still set to status
						' 'W' below.
						MsgBox("Unbekannte Stichrundenart")
				End Select
			Else
				'#### ganz normale Runde ohne Stichrunde und ohne wenigerspielen ############
				Call WertungFestschreiben(newSeite, Po, abk, kzRedance, Abschluss, PaareWeiterAlt, abkAktuell, Zeile, WeiterAusgeschiedene, Runde, intNN, AnzPaareGestartet, intWP, markEinstellung, intEWP, PunkteMethode, minMarksKL2, Disziplin)
			End If 'Stichrunde
		End If

		SQL = ""
		Call LogfileSchreiben("ME", "Markergebnis weitergekommene Paare", Aktuell.PaareWeiter.ToString, "", Aktuell.Nr, Aktuell.Zeile, Aktuell.Runde, 0)


		'aktuelle Runde mit Status "W" festschreiben

		SQL = "UPDATE turnier_abfolge SET status = 'W' WHERE nr = " & Aktuell.Nr & "  AND zeile = " & Aktuell.Zeile & "  AND runde = " & Aktuell.Runde & ";"
		' This marks the current round as scored in the sequence.
		Call DbXExecute(dbDRANOVAN, SQL, 0, AnzahlDatensaetze, Nothing)

		'%%%% Marks testen ob Ausgeschiedene und Weitergekommene Paare Marks haben. 1. und 2. höchten Markwerte ermitteln
		' Weitergekommene haben die höchsten Marks, Ausgeschiedene die geringsten Markszahlen!
		'% Fehlermeldung, wenn weitergekommene Marks <= Ausgeschiedene Marks Runde_AK
		MarkKleinerGleich = 0
		MarkGroesserGleich = 0

		' This finds the highest mark total among couples who stayed in this round, that is, the
		' eliminated couples.
		SQL = "SELECT MAX(marksumme) AS maxMarksumme FROM qTurnierteilnehmer_Marksumme WHERE nr = " & Trim(CStr(Aktuell.Nr)) & "  AND Zeile = " & Trim(CStr(Aktuell.Zeile)) & "  AND TTNRunde = " & Trim(CStr(Aktuell.Runde)) & "  AND WRunde = " & Trim(CStr(Aktuell.Runde)) & ";"
		rstMark = DbXOpenRecordset(dbDRANOVAN, SQL, DAO.RecordsetTypeEnum.dbOpenSnapshot, "markErgebnisFestschreiben", Nothing, 0, Nothing)
		If rstMark.RecordCount > 0 Then
			Call DbTblToKon(rstMark, MarkKleinerGleich, "maxMarksumme")
		Else
			' Without a result row, 9999 ensures the comparison below reports a conflict.
			MarkKleinerGleich = 9999
		End If
		DbXCloseRecordset(rstMark)

		' This finds the lowest mark total among couples now entered for the next round, counting
		' only marks from this round.
		SQL = "SELECT MIN(marksumme) AS minMarksumme FROM qTurnierteilnehmer_Marksumme WHERE nr = " & Trim(CStr(Aktuell.Nr)) & "  AND Zeile = " & Trim(CStr(Aktuell.Zeile)) & "  AND TTNRunde = " & Trim(CStr(Aktuell.Runde + 1)) & "  AND WRunde = " & Trim(CStr(Aktuell.Runde)) & ";"
		rstMark = DbXOpenRecordset(dbDRANOVAN, SQL, DAO.RecordsetTypeEnum.dbOpenSnapshot, "markErgebnisFestschreiben", Nothing, 0, Nothing)
		If rstMark.RecordCount > 0 Then
			Call DbTblToKon(rstMark, MarkGroesserGleich, "minMarksumme")
		Else
			MarkGroesserGleich = 0
		End If
		DbXCloseRecordset(rstMark)


		' Advancing couples must have strictly more marks than every eliminated couple. For
		' example, eliminated max 5 and advanced min 5 triggers the warning.
		If MarkKleinerGleich >= MarkGroesserGleich Then
			Msg = "ACHTUNG: Maximale Marks der Ausgeschiedenen " & "in Runde " & Trim(CStr(Aktuell.Runde)) & " = " & Trim(CStr(MarkKleinerGleich)) _
		   & ", aber Paare mit " & Trim(CStr(MarkGroesserGleich)) & " Marks in der " & Trim(CStr(Aktuell.Runde + 1)) & " weitergekommen!"
			Call MsgBox(Msg, MsgBoxStyle.Critical, "DRANOVAN - FEHLER")

			' The default button is No, so pressing Enter keeps the program running.
			olngAntwort = MessageBox.Show("Soll DRANOVAN beendet werden?", "DRANOVAN", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2)
			If olngAntwort = MsgBoxResult.Yes Then
				MessageBox.Show("DRANOVAN wird beendet!", "DRANOVAN", MessageBoxButtons.OK, MessageBoxIcon.Stop)
				' The log entry has to come before End, because End stops the process at once
				' without running further code.
				Call LogfileSchreiben("ME", "Programmabbruch wegen Mark-Fehler", Msg, "", Aktuell.Nr, Aktuell.Zeile, Aktuell.Runde, 0)
				End
			Else
				Call LogfileSchreiben("ME", "Programm trotz Mark-Fehlers nicht abgebrochen", Msg, "", Aktuell.Nr, Aktuell.Zeile, Aktuell.Runde, 0)
			End If
		End If
		'eigentliche Nächste Runde ermitteln: es wird garantiert die letzte Runde in der Tabelle Turnier_Runden geliefert. Kann aber nicht solange gespielt werden!
		strError = "Keine gültige Runde mit Status <> 'F' gefunden (100 Versuche). Aktuell auf letzte Runde in der Abfolge gesetzt. Ermitteln der nächsten Runde"

		' This moves on to the next round in the sequence.
		Call NaechsteRundeErmitteln(aktuell.Nr, aktuell.Zeile, aktuell.Runde, aktuell.Stream, False, 0, 0, 0)

		neueTurnierrunde.Nr = aktuell.Nr
		neueTurnierrunde.Zeile = aktuell.Zeile
		neueTurnierrunde.Runde = aktuell.Runde
		neueTurnierrunde.SeekNr()

		j = 0
		' Rounds whose Ablaufstatus is "F" are skipped. The count of 100 bounds the loop if every
		' following round has that status.
		Do While neueTurnierrunde.Ablaufstatus = "F" And j < 100
			Call NaechsteRundeErmitteln(aktuell.Nr, aktuell.Zeile, aktuell.Runde, aktuell.Stream, False, 0, 0, 0)
			neueTurnierrunde.Nr = aktuell.Nr
			neueTurnierrunde.Zeile = aktuell.Zeile
			neueTurnierrunde.Runde = aktuell.Runde
			neueTurnierrunde.SeekNr()
			j = j + 1
		Loop

		' j reaching 100 is reported as not finding a usable round.
		If j = 100 Then
			Call DoMsg(31079, strError, Nothing)
		End If

		' This persists the round that has now been reached as the current round.
		Call AktuelleRundeSchreiben(Aktuell.Nr, Aktuell.Zeile, Aktuell.Runde, Aktuell.Stream)


		' This closes the recordset opened at the start of this routine.
		tblStichrundenTN.Close()

	End Sub

End Module
