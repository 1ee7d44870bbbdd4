' Evaluates the current round by the skating system and commits its result to the database.
' SkatingWertung runs the evaluation steps and then either copies start numbers and places into
' the caller's array as an intermediate result, or calls skatErgebnisFestschreiben.
' skatErgebnisFestschreiben reads tournament, class and round data for Aktuell, then writes each
' couple's place, points and advancement. For each couple it also calls ErgebnisProTanzSchreiben
' to store the summary strings and per-dance places. All of them share module state filled by the
' evaluation steps, such as Aktuell, Startnummer, PlatzGes, PlatzTanz, AnzTaenze, TTN and TKL.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports Microsoft.VisualBasic.Compatibility
Partial Module Wertung

	''' <summary>
	''' Writes the result of the round in Aktuell and expects Startnummer, PlatzGes, PlatzTanz and
	''' the summary strings to be filled for indexes 1 to Aktuell.AnzPaare. A tie-break round
	''' (Stichrunde &gt; 0) only moves couples on or places them; otherwise places are turned into
	''' points and the sequence moves to the next round.
	''' </summary>
	Public Sub skatErgebnisFestschreiben()

		Dim AnzPaareGestartet As Integer
		Dim AlterNr As Integer
		Dim KlasseNr, DisziplinNr As Integer
		Dim Disziplin As String
		Dim TurnierartNr As Integer
		Dim PunkteMethode As Integer
		Dim PunkteVor As Short
		Dim Aufstieg As String
		Dim AufstiegLa As String
		Dim USql As String
		Dim aff As Long

		Dim TSD, TSDT As cTurnierstammdaten
		Dim TR As cTurnierrunden


		Dim AnzPaareInklDieseRunde As Integer
		Dim i, j As Integer
		Dim ff As Short
		Dim k As Short
		Dim Platz As Short
		Dim PaareFinale As Short
		Dim Sprache As String
		Dim TaenzeV() As typeTaenze
		Dim Rundenart As String
		Dim Rundenstatus As String
		Dim auff As Boolean
		Dim Aktion As String
		Dim Wert As String
		Dim Msg As String
		Dim OK As Boolean

		TSD = New cTurnierstammdaten
		TR = New cTurnierrunden

		TSD.Nr = Aktuell.Nr
		TSD.SeekNr()
		Sprache = TSD.SpracheAbk

		TKL.Nr = Aktuell.Nr
		TKL.Zeile = Aktuell.Zeile
		TKL.SeekNr()
		AnzPaareGestartet = TKL.AnzPaareGestartet
		AlterNr = TKL.AlterNr
		KlasseNr = TKL.KlasseNr
		DisziplinNr = TKL.DisziplinNr
		Disziplin = TKL.Disziplin
		TurnierartNr = TKL.TurnierartNr
		PaareFinale = TKL.AnzPaareGestartet
		PunkteMethode = TKL.PunkteMethode

		TR.Nr = Aktuell.Nr
		TR.Zeile = Aktuell.Zeile
		TR.Runde = Aktuell.Runde
		TR.SeekNr()
		Rundenart = TR.Rundenart
		AnzPaareInklDieseRunde = TR.AnzPaareInklDieseRunde

		' Die Tänze ermitteln
		PaareFinale = AnzPaareGestartet
		' TaenzeErmitteln fills TaenzeV and the shared AnzTaenze, which ErgebnisProTanzSchreiben
		' uses as its loop bound, so it must run before any couple is written.
		Call TaenzeErmitteln(AlterNr, KlasseNr, DisziplinNr, TurnierartNr, TaenzeV, AnzTaenze, Sprache, "", Aktuell.Nr, Aktuell.Zeile, Aktuell.Runde)


		If Aktuell.Stichrunde > 0 Then
			' Paare, die von der Stichrunde eine Runde weiterkommen
			For k = 1 To Aktuell.PaareWeiter
				TTN.Nr = Aktuell.Nr
				TTN.Zeile = Aktuell.Zeile
				TTN.Paar = Startnummer(k)
				TTN.SeekNr()
				' A couple with Proc_Status 1 is left unchanged apart from a message, but its
				' dance results are still written below.
				If TTN.Proc_Status = 1 Then
					X = DoMsg(31010, "Paar: " & Str(Startnummer(k)), Nothing)
				Else
					TTN.Runde = Aktuell.Runde + 1
					TTN.Save()
				End If

				Call ErgebnisProTanzSchreiben(k, TaenzeV)
			Next k

			' Restliche Paare kommen immer aus der Vorrunde
			For k = Aktuell.PaareWeiter + 1 To Aktuell.AnzPaare
				' Losers are placed after the PaareWeiterLR couples that already went through:
				' with PaareWeiterLR 6 and PaareWeiter 2, the couple at k = 3 gets place 6 + 3 - 2
				' = 7.
				Platz = Aktuell.PaareWeiterLR + k - Aktuell.PaareWeiter
				TTN.Nr = Aktuell.Nr
				TTN.Zeile = Aktuell.Zeile
				TTN.Paar = Startnummer(k)
				TTN.SeekNr()
				If TTN.Proc_Status = 1 Then
					X = DoMsg(31010, "Paar: " & Str(Startnummer(k)), Nothing)
				Else
					TTN.PlatzVon = Platz
					TTN.Runde = Aktuell.Runde
					TTN.Save()
				End If

				Call ErgebnisProTanzSchreiben(k, TaenzeV)
			Next k

			' Aktuelle Runde weiterschreiben
			Call AktuelleRundeSchreiben(Aktuell.Nr, Aktuell.Zeile, Aktuell.Runde + 1, Aktuell.Stream)

			' Once the next round is current, the tie-break state is cleared in memory and in the
			' private ini values StichR and PaareWeiterLR.
			Aktuell.Stichrunde = 0
			Aktion = "StichR" : Wert = "0" : Call PrivIniSchreiben(Aktion, Wert, "")

			Wert = "PaareWeiterLR" : Call PrivIniSchreiben(Wert, "0", "")

		Else
			' ======================================================================================================================
			' Keine Stichrunce
			' ======================================================================================================================
			For k = 1 To Aktuell.AnzPaare
				TTN.Nr = Aktuell.Nr
				TTN.Zeile = Aktuell.Zeile
				TTN.Paar = Startnummer(k)
				TTN.SeekNrDirekt()

				If TTN.Proc_Status = 1 Then
					X = DoMsg(31010, "Paar: " & Str(Startnummer(k)), Nothing)
				Else
					Platz = PlatzGes(k)
					' In a round of kind "K" the round place is shifted into the whole field: with
					' AnzPaareInklDieseRunde 20 and AnzFinalPaare 6, j is 14, so round place 1 is
					' stored as 15.
					If Rundenart = "K" Then
						j = AnzPaareInklDieseRunde - AnzFinalPaare
					Else
						j = 0
					End If

					Platz = Platz + j
					TTN.PlatzVon = Platz

					' Gibt an, um wieviele Plätze ein Paar absteigt
					ff = PaareFinale - Platz

					' Disziplin chooses the point set: STA fills the standard fields, LA the La
					' fields, KO and KOMBI both, and any other value gets zero points and "n/a".
					Select Case Disziplin
						' Es wird nur das Hauptturnier gewertet. Die Aufstiegsrunde
						' wird von einem anderen Programm übernommen
						Case "STA"
							Call PunkteErrechnen(PunkteMethode, Platz, PaareFinale, ff, TTN.PunkteNotw, TTN.PunkteVor, PunkteVor, Aufstieg, TTN.AnzStartsVor, TTN.AnzStartsNotw, TTN.KlasseNeu)
							TTN.Punkte = PunkteVor
							TTN.Aufstieg = Aufstieg
							TTN.PunkteLa = 0
							TTN.AufstiegLa = ""

							' Adds this result's points and one start to rows of the same
							' tournament for the same man and woman that still have Punkte 0 and
							' need points; it runs before TTN.Save.
							USql = "UPDATE turnier_teilnehmer SET AnzStartsVor = AnzStartsVor + 1," & _
							"     PunkteVor = PunkteVor + " & PunkteVor & _
							" WHERE Punkte = 0" & _
							"   AND punkte_notw > 0" & _
							"   AND Nr = " & Aktuell.Nr & _
							"  AND Herr = " & TTN.HerrNr & _
							"  AND Dame = " & TTN.DameNr & ";"
							Call DbXExecute(dbDRANOVAN, USql, 2, 64, "skatErgebnisFestschreiben.001")

						Case "LA"
							Call PunkteErrechnen(PunkteMethode, Platz, PaareFinale, ff, TTN.PunkteNotwLa, TTN.PunkteVorLa, PunkteVor, Aufstieg, TTN.AnzStartsVorLa, TTN.AnzStartsNotwLa, TTN.KlasseNeuLa)
							TTN.Punkte = 0
							TTN.PunkteLa = PunkteVor
							TTN.Aufstieg = ""
							TTN.AufstiegLa = Aufstieg

							USql = "UPDATE turnier_teilnehmer SET anz_starts_vor_la = anz_starts_vor_la + 1," & _
							"     punkte_vor_la= punkte_vor_la + " & PunkteVor & _
							" WHERE Punkte = 0" & _
							"   AND punkte_notw_la > 0" & _
							"   AND Nr = " & Aktuell.Nr & _
							"  AND Herr = " & TTN.HerrNr & _
							"  AND Dame = " & TTN.DameNr & ";"
							Call DbXExecute(dbDRANOVAN, USql, 2, 64, "skatErgebnisFestschreiben.001")

						Case "KO", "KOMBI"
							Call PunkteErrechnen(PunkteMethode, Platz, PaareFinale, ff, TTN.PunkteNotw, TTN.PunkteVor, PunkteVor, Aufstieg, TTN.AnzStartsVor, TTN.AnzStartsNotw, TTN.KlasseNeu)
							Call PunkteErrechnen(PunkteMethode, Platz, PaareFinale, ff, TTN.PunkteNotwLa, TTN.PunkteVorLa, PunkteVor, AufstiegLa, TTN.AnzStartsVorLa, TTN.AnzStartsNotwLa, TTN.KlasseNeuLa)
							TTN.Punkte = PunkteVor
							TTN.PunkteLa = PunkteVor
							TTN.Aufstieg = Aufstieg
							TTN.AufstiegLa = AufstiegLa

							USql = "UPDATE turnier_teilnehmer SET AnzStartsVor = AnzStartsVor + 1," & _
							"     PunkteVor = PunkteVor + " & PunkteVor & _
							" WHERE Punkte = 0" & _
							"   AND punkte_notw > 0" & _
							"   AND Nr = " & Aktuell.Nr & _
							"  AND Herr = " & TTN.HerrNr & _
							"  AND Dame = " & TTN.DameNr & ";"
							Call DbXExecute(dbDRANOVAN, USql, 2, 64, "skatErgebnisFestschreiben.001")

							USql = "UPDATE turnier_teilnehmer SET anz_starts_vor_la = anz_starts_vor_la + 1," & _
							"     punkte_vor_la= punkte_vor_la + " & PunkteVor & _
							" WHERE Punkte = 0" & _
							"   AND punkte_notw_la > 0" & _
							"   AND Nr = " & Aktuell.Nr & _
							"  AND Herr = " & TTN.HerrNr & _
							"  AND Dame = " & TTN.DameNr & ";"
							Call DbXExecute(dbDRANOVAN, USql, 2, 64, "skatErgebnisFestschreiben.001")

						Case Else
							TTN.Punkte = 0
							TTN.PunkteLa = 0
							TTN.Aufstieg = "n/a"
							TTN.AufstiegLa = "n/a"

					End Select

					TTN.Save()
				End If

				Call ErgebnisProTanzSchreiben(k, TaenzeV)
			Next k

			' The round is marked with status 'W' before the next round is looked up.
			USql = "UPDATE Turnier_Abfolge SET Status = 'W'" & _
			" WHERE Nr = " & Aktuell.Nr & _
			"  AND Zeile = " & Aktuell.Zeile & _
			"  AND Runde = " & Aktuell.Runde & ";"
			Call DbXExecute(dbDRANOVAN, USql, 0, aff, Nothing)

			auff = False
			Call NaechsteRundeErmitteln(Aktuell.Nr, Aktuell.Zeile, Aktuell.Runde, Aktuell.Stream, auff, 0, 0, 0)

			TR.Nr = Aktuell.Nr
			TR.Zeile = Aktuell.Zeile
			TR.Runde = Aktuell.Runde
			TR.SeekNr()

			' Rounds with Ablaufstatus "F" are skipped until a round with another status is found,
			' or until no further round is found.
			Do While TR.Ablaufstatus = "F"
				' Each pass re-reads TR for the value of Aktuell.Runde after
				' NaechsteRundeErmitteln; a False return ends the skipping at the last round
				' reached.
				If Not NaechsteRundeErmitteln(Aktuell.Nr, Aktuell.Zeile, Aktuell.Runde, Aktuell.Stream, False, 0, 0, 0) Then Exit Do

				TR.Nr = Aktuell.Nr
				TR.Zeile = Aktuell.Zeile
				TR.Runde = Aktuell.Runde
				TR.SeekNr()
			Loop

			' The round reached after skipping is written as the current round.
			Call AktuelleRundeSchreiben(Aktuell.Nr, Aktuell.Zeile, Aktuell.Runde, Aktuell.Stream)

		End If

	End Sub

	''' <summary>
	''' Stores one couple's results, where i indexes Startnummer and the result arrays and Taenze
	''' supplies the dance abbreviation for each dance number.
	''' </summary>
	Public Sub ErgebnisProTanzSchreiben(ByRef i As Integer, ByRef Taenze() As typeTaenze)

		Dim aff As Long
		Dim USql As String
		Dim OK As Boolean

		' Empty summary strings become "***" in the shared arrays themselves, not only in the
		' statement.
		If SummestringR10(i) = "" Then SummestringR10(i) = "***"
		If SummestringR11(i) = "" Then SummestringR11(i) = "***"

		' Update first, insert if aff is 0, so one row per tournament, row, start number and round
		' exists afterwards. Single quotes are doubled to keep the string literals intact.
		USql = "UPDATE Turnier_ErgebnisR10R11 SET R10 = '" & Replace(SummestringR10(i), "'", "''") & "'," & _
		"     R10R11 = '" & Replace(SummestringR11(i), "'", "''") & "'" & _
		" WHERE Nr = " & Aktuell.Nr & _
		"  AND Zeile = " & Aktuell.Zeile & _
		"  AND Startnummer = " & Startnummer(i) & _
		"  AND Runde = " & Aktuell.Runde & ";"
		Call DbXExecute(dbDRANOVAN, USql, 0, aff, Nothing)

		If aff = 0 Then

			USql = "INSERT INTO Turnier_ErgebnisR10R11 (Nr, Zeile, Startnummer, Runde, R10, R10R11)" & _
			" VALUES (" & Aktuell.Nr & ", " & Aktuell.Zeile & ", " & Startnummer(i) & ", " & Aktuell.Runde & ", '" & Replace(SummestringR10(i), "'", "''") & "', '" & Replace(SummestringR11(i), "'", "''") & "');"
			Call DbXExecute(dbDRANOVAN, USql, 0, aff, Nothing)
		End If


		' Plazierungen pro Tanz
		For Tanz = 1 To AnzTaenze

			' Same update-then-insert pattern per dance 1 to AnzTaenze, keyed also by Tanz; Art is
			' always 'P' and Mark always 0.
			USql = "UPDATE Turnier_ErgebnisProTanz SET Art = 'P'," & _
			"     Mark = 0," & _
			"     Plazierung = '" & PlatzTanz(i, Tanz) & "'," & _
			"     [R07-R09] = '" & Replace(Platzstring(i, Tanz), "'", "''") & "'," & _
			"     Tanz_str = '" & Replace(Taenze(Tanz).Abk, "'", "''") & "'" & _
			" WHERE Nr = " & Aktuell.Nr & _
			"  AND Zeile = " & Aktuell.Zeile & _
			"  AND Startnummer = " & Startnummer(i) & _
			"  AND Runde = " & Aktuell.Runde & _
			"  AND Tanz = " & Tanz & ";"
			Call DbXExecute(dbDRANOVAN, USql, 0, aff, Nothing)
			If aff = 0 Then

				USql = "INSERT INTO Turnier_ErgebnisProTanz (Nr, Zeile, Startnummer, Runde, Tanz, " & _
				" Art, Mark, Plazierung, [R07-R09], Tanz_str)" & _
				" VALUES (" & Aktuell.Nr & ", " & Aktuell.Zeile & ", " & Startnummer(i) & ", " & Aktuell.Runde & ", " & Tanz & _
				", 'P', 0, '" & PlatzTanz(i, Tanz) & "', '" & Replace(Platzstring(i, Tanz), "'", "''") & "', '" & Replace(Taenze(Tanz).Abk, "'", "''") & "');"
				Call DbXExecute(dbDRANOVAN, USql, 0, aff, Nothing)
			End If
		Next Tanz

	End Sub

	''' ----------------------------------------------------------------------------------------------------
	''' <summary>
	''' Wertung für Skating
	''' </summary>
	''' ----------------------------------------------------------------------------------------------------
	Public Sub SkatingWertung(ByVal xArt As String, ByRef xErgebnis(,) As Double)

		Dim vI, vTanz As Integer

		Select Case xArt
			' Row vI gets the start number in column 0, the place in each dance in columns 1 to
			' AnzTaenze and the overall place in column AnzTaenze + 1, so the caller's array must
			' be at least AnzPaare by AnzTaenze + 1. Nothing is written to the database.
			Case "ZWISCHENERGEBNIS"
				' Ratings are read, place counts built, each dance sorted and then the overall
				' result sorted, in the same order in both cases.
				Call WertungAusDbLesen()
				Call PlatzanzahlBilden()
				Call ErgebnisProTanzSortieren()
				Call ErgebnisAlleTaenzeSortieren()

				For vI = 1 To Aktuell.AnzPaare
					xErgebnis(vI, 0) = Startnummer(vI)
					xErgebnis(vI, AnzTaenze + 1) = PlatzGes(vI)

					For vTanz = 1 To AnzTaenze
						xErgebnis(vI, vTanz) = PlatzTanz(vI, vTanz)
					Next vTanz
				Next vI

			' An empty xArt runs the same evaluation and then commits it through
			' skatErgebnisFestschreiben.
			Case ""
				Call WertungAusDbLesen()
				Call PlatzanzahlBilden()
				Call ErgebnisProTanzSortieren()
				Call ErgebnisAlleTaenzeSortieren()
				Call skatErgebnisFestschreiben()

			' Any other value only shows a message; nothing is computed or written.
			Case Else
				MessageBox.Show("Unbekannte Behandlung [" & xArt & "] bei der Skating-Wertung in SkatingWertung.")
		End Select

	End Sub

End Module
