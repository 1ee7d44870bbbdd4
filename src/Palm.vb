' Builds Palm database (.pdb) files that carry one round's heat schedule to each judge's handheld,
' and records in the database that the round was sent. PalmDateiErstellen loads class, round and
' dance data, then for each judge opens a file, has PalmWriteDbHeader write the 72-byte database
' header, and writes the record list, one 52-byte record per scheduled start and a closing
' judge/round description record. Each piece written to a file is also appended to a string. The
' copy for the requested judge is returned with a length suffix. The action tables are updated for
' that judge, or for all judges when 99 is passed.
Option Strict Off
Option Explicit On

Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6

Module Palm
	''' <summary>
	''' Assembles the database header in a string, writes it to the already open file xDateiNr, and
	''' appends the same bytes to xFunkDb. The name, the three dates, type and creator come from the
	''' arguments. The fields between them are fixed bytes.
	''' </summary>
	Public Function PalmWriteDbHeader _
			(ByRef xDateiNr As Short, _
			ByRef xName As String, _
			ByRef xAttribut As Integer, _
			ByRef xVersion As Integer, _
			ByRef xErstellungsdatum As Object, _
			ByRef xAenderungsdatum As Object, _
			ByRef xModifikation As Integer, _
			ByRef xAppInfoID As Integer, _
			ByRef xSortInfoID As Integer, _
			ByRef xType As String, _
			ByRef xCreator As String, _
			ByRef xSeedID As Integer, _
			ByRef xFunkDb As String) _
			As Boolean
		
		Dim hString As String
		Dim hDbName As String
		Dim hZeit As Double
		
		hDbName = ""
		' The name field is always 32 bytes. A name of 31 or more characters is cut to 31 plus a
		' NUL. A shorter one gets a NUL and spaces, e.g. "WertungDB" (9) gets 1 NUL and 22 spaces.
		If Len(xName) > 31 Then
			hDbName = Left(xName, 31) & Chr(0)
		Else
			hDbName = xName & Chr(0) & Space(31 - Len(xName))
		End If
		
		' Fixed attribute and version bytes follow the name.
		hDbName = hDbName & Chr(0) & Chr(8)
		hDbName = hDbName & Chr(0) & Chr(0)
		
		' The reference date is 4 January 1904, independent of the system's date order. Each
		' time field is the number of seconds since that date.
		hZeit = DateDiff(Microsoft.VisualBasic.DateInterval.Second, DateSerial(1904, 1, 4), xErstellungsdatum)
		hDbName = hDbName & Utilities.ConvertDecimalToHex(hZeit, 4)
		hZeit = DateDiff(Microsoft.VisualBasic.DateInterval.Second, DateSerial(1904, 1, 4), xAenderungsdatum)
		hDbName = hDbName & Utilities.ConvertDecimalToHex(hZeit, 4)
		
		' The third date comes from xModifikation as an OLE Automation day number, so it carries
		' no time of day. The caller passes CInt(Now.ToOADate), which is the current date rounded
		' to the nearest whole day.
		hZeit = DateDiff(Microsoft.VisualBasic.DateInterval.Second, DateSerial(1904, 1, 4), Date.FromOADate(xModifikation))
		hDbName = hDbName & Utilities.ConvertDecimalToHex(hZeit, 4)
		
		' Three fixed four-byte values fill the slots between the dates and the type code.
		hDbName = hDbName & Chr(0) & Chr(0) & Chr(0) & "H"
		hDbName = hDbName & Chr(0) & Chr(0) & Chr(0) & Chr(224)
		hDbName = hDbName & Chr(0) & Chr(0) & Chr(0) & Chr(0)
		
		' Type and creator must be four characters each. Left only shortens longer strings, and a
		' shorter one would shrink the header and shift every offset PalmDateiErstellen computes.
		hDbName = hDbName & Left(xType, 4)
		hDbName = hDbName & Left(xCreator, 4)
		hDbName = hDbName & Chr(0) & Chr(0) & Chr(0) & Chr(0)
		Utilities.BinaryFileWrite(xDateiNr, hDbName)
		
		' Appends rather than assigns, so callers must clear xFunkDb first, as PalmDateiErstellen
		' does.
		xFunkDb = xFunkDb & hDbName
		
	End Function
	
	''' <summary>
	''' Writes one .pdb file per judge of the class for tournament xNr, class row xZeile and round
	''' xRunde, and marks the round and its dances as sent. xWR chooses the judge whose file image
	''' is returned in xString. Output goes only through xString, the files and the database.
	''' </summary>
	Public Function PalmDateiErstellen(ByRef xNr As Integer, ByRef xZeile As Integer, ByRef xRunde As Integer, ByRef xWR As Integer, ByRef xString As String) As Object

		Dim hErg As Long
		Dim hHeat As Integer
		Dim PDADatei As String
		Dim hFolge As Integer
		Dim hPDABodyDaten1 As String
		Dim hHeatOld As Short
		Dim hStart As Integer
		Dim TaenzeTz() As typeTaenze
		Dim hTanz As Integer
		Dim hDBRecLen As Short
		Dim hADiv As Integer
		Dim hAPaa As Integer
		Dim hFillSize As Short
		Dim AnzTaenze As Short
		Dim hAnzWr As Integer
		Dim RecCount As Integer
		Dim hMDisziplin As Integer
		Dim hKlasseBez As String
		Dim TanzString As String
		Dim hFileOutput As String
		Dim FNr As Short
		Dim hPDAHeaderDaten As String
		Dim hPDABodyDaten As String
		Dim hMPaare As Integer
		Dim hTabb As String
		Dim hSatzAnzahl As Integer
		Dim hStartBlock As Integer
		Dim hRunde As String
		Dim hStream As Integer
		Dim hString As String
		Dim hFolgeTanzNr As Integer
		Dim hStrString1 As String
		Dim hDisziplin As String
		Dim hWRBuchstabe As String
		Dim hWRName As String
		Dim i As Integer
		Dim hAnzahlWr As Integer
		Dim hTab As Integer
		Dim hHeaderOK As Integer
		Dim rsTu As DAO.Recordset
		Dim hSQL As String

		Dim TuKlasse As New cTurnierklassen
		Dim TuStamm As New cTurnierstammdaten
		Dim TuWR As New cTurnierwertungsrichter
		Dim TuRunde As New cTurnierrunden

		On Error GoTo Err_DatenAbrufen

		' Reserves room for one list entry beyond RecCount, matching the extra entry written after
		' the entry loop.
		hFillSize = 1

		' The directory is concatenated directly with the file name, so it must end in a path
		' separator.
		hTabb = Utilities.PrivIniLesen("DataDir", "%AppPath", "")

		TuKlasse.Nr = xNr
		TuKlasse.Zeile = xZeile
		TuKlasse.SeekNr()
		hStream = TuKlasse.Stream
		hDisziplin = TuKlasse.TurnierartLangtext
		TuStamm.Nr = xNr
		TuStamm.Proc_AufgerufenVon = "PalmDateiErstellen"
		TuStamm.SeekNr()

		hAnzWr = TuKlasse.AnzWR

		TuRunde.Nr = xNr
		TuRunde.Zeile = xZeile
		TuRunde.Runde = xRunde
		TuRunde.SeekNr()
		hADiv = TuRunde.MarksZuVergeben
		hAPaa = TuRunde.AnzPaareRunde

		hRunde = TuRunde.RundenartBezeichnung

		AnzTaenze = TuRunde.AnzTaenze

		' Kept to 18 characters so that, with its NUL, the round name fits the 19-byte field of
		' the description record.
		If hRunde.Length > 18 Then
			hRunde = Left(hRunde, 18)
		End If

		' Fills TaenzeTz with the round's dances. The loops below read it from index 1 to
		' AnzTaenze, which is passed ByRef.
		TaenzeErmitteln(TuKlasse.AlterNr, TuKlasse.KlasseNr, TuKlasse.DisziplinNr, TuKlasse.TurnierartNr, TaenzeTz, AnzTaenze, Nothing, "", 0, 0, 0)

		hPDABodyDaten = ""

		hPDAHeaderDaten = ""

		' Each pass writes a complete file for judge hAnzahlWr. Only the pass where hAnzahlWr
		' equals xWR feeds the returned image and the text summary.
		For hAnzahlWr = 1 To hAnzWr    'Pro Wertungsrichter eine Datei erstellen

			' For example, tournament 5, class 3, round 2 and judge 4 give 05030204WertungDB.pdb
			' in the data directory.
			hFileOutput = hTabb & VB6.Format(xNr, "00") & VB6.Format(xZeile, "00") & VB6.Format(xRunde, "00") & VB6.Format(hAnzahlWr, "00") & "WertungDB.pdb"
			FNr = Utilities.BinaryFileOpen(hFileOutput, "OUTPUT", "WRITE")

			hPDAHeaderDaten = ""

			' hPDAHeaderDaten is cleared just before this, so the appended header starts this
			' file's copy.
			hHeaderOK = PalmWriteDbHeader(FNr, "WertungDB", 8, 0, Now, Now, CInt(Now.ToOADate), 0, 0, "DATA", "TASC", 0, hPDAHeaderDaten)

			hSQL = "SELECT * FROM Turnier_Rundeneinteilung" & " WHERE Nr = " & xNr & " AND Zeile = " & xZeile & " AND Runde = " & xRunde & " ORDER BY Nr, Zeile, Runde, Tanz, Heat, Reihenfolge;"

			' The ordering by dance, heat and running order is what the running-number logic in
			' the row loop relies on.
			rsTu = Utilities.DbXOpenRecordset(dbDRANOVAN, hSQL, DAO.RecordsetTypeEnum.dbOpenDynaset, System.DBNull.Value, "", 0, Nothing)

			' A four-byte zero and a two-byte record count follow the 72-byte header, making 78
			' bytes before the record list.
			FilePut(FNr, Utilities.ConvertDecimalToHex(0, 4))
			hPDAHeaderDaten = hPDAHeaderDaten & Utilities.ConvertDecimalToHex(0, 4)
			' Counts one record per row of the round plus one more.
			RecCount = rsTu.RecordCount + 1
			FilePut(FNr, Utilities.ConvertDecimalToHex(RecCount, 2))
			hPDAHeaderDaten = hPDAHeaderDaten & Utilities.ConvertDecimalToHex(RecCount, 2)

			' Mod binds after the multiplication, so this is 256 minus (8 × entries) Mod 256,
			' bringing list plus padding to a multiple of 256. With 10 rows, RecCount is 11, 12
			' entries take 96 bytes, padding is 160 and the first record starts at 96 + 160 + 78 =
			' 334. A list that is already a multiple of 256 gets a full 256 bytes of padding, not
			' 0.
			hDBRecLen = 256 - 8 * (RecCount + hFillSize) Mod 256
			hStartBlock = 8 * (RecCount + hFillSize) + hDBRecLen + 78
			hSatzAnzahl = 1
			' Each entry is a four-byte offset, attribute byte &H40 and a three-byte unique ID
			' counting up from &H9EEF02. Offsets step by 52, the size of one start record.
			For i = 1 To RecCount
				FilePut(FNr, Utilities.ConvertDecimalToHex(hStartBlock, 4))
				hPDAHeaderDaten = hPDAHeaderDaten & Utilities.ConvertDecimalToHex(hStartBlock, 4)

				FilePut(FNr, Utilities.ConvertDecimalToHex(&H40, 1))
				hPDAHeaderDaten = hPDAHeaderDaten & Utilities.ConvertDecimalToHex(&H40, 1)
				FilePut(FNr, Utilities.ConvertDecimalToHex(&H9EEF01 + hSatzAnzahl, 3))
				hPDAHeaderDaten = hPDAHeaderDaten & Utilities.ConvertDecimalToHex(&H9EEF01 + hSatzAnzahl, 3)

				hSatzAnzahl = hSatzAnzahl + 1
				hStartBlock = hStartBlock + 52
			Next i

			' One further entry, accounted for by hFillSize in the space computed above.
			FilePut(FNr, Utilities.ConvertDecimalToHex(hStartBlock, 4))
			hPDAHeaderDaten = hPDAHeaderDaten & Utilities.ConvertDecimalToHex(hStartBlock, 4)

			FilePut(FNr, Utilities.ConvertDecimalToHex(&H40, 1))
			hPDAHeaderDaten = hPDAHeaderDaten & Utilities.ConvertDecimalToHex(&H40, 1)
			FilePut(FNr, Utilities.ConvertDecimalToHex(&H9EEF01 + hSatzAnzahl, 3))
			hPDAHeaderDaten = hPDAHeaderDaten & Utilities.ConvertDecimalToHex(&H9EEF01 + hSatzAnzahl, 3)

			hSatzAnzahl = hSatzAnzahl + 1

			hStartBlock = hStartBlock + 78

			' Zero padding so the first record begins at the offset written in the first entry.
			For i = 1 To hDBRecLen
				FilePut(FNr, Utilities.ConvertDecimalToHex(0, 1))
				hPDAHeaderDaten = hPDAHeaderDaten & Utilities.ConvertDecimalToHex(0, 1)
			Next i

			' The text summary is built only for the requested judge. Its fields are separated by
			' '{' and each group ends with ';'.
			If hAnzahlWr = xWR Then
				hPDABodyDaten = hPDABodyDaten & "WR" & VB6.Format(xWR, "000")
				hPDABodyDaten = hPDABodyDaten & "{TU" & VB6.Format(xNr, "0000")
				hPDABodyDaten = hPDABodyDaten & "{KL" & VB6.Format(xZeile, "000")
				hPDABodyDaten = hPDABodyDaten & "{RU" & VB6.Format(xRunde, "000")
				hPDABodyDaten = hPDABodyDaten & ";"
			End If

			If hAnzahlWr = xWR Then hPDABodyDaten1 = ""
			hHeatOld = 0

			rsTu.MoveFirst()

			Do Until rsTu.EOF
				Utilities.DbTblToKon(rsTu, hStart, "Startnummer")
				Utilities.DbTblToKon(rsTu, hTanz, "Tanz")
				Utilities.DbTblToKon(rsTu, hHeat, "Heat")
				' hHeatOld holds the previous row's dance number. hFolge restarts at 1 on the
				' first row and whenever the dance changes, and otherwise counts on across heats.
				' For example, dance 1 with two heats of three couples gives 1 to 6, then dance 2
				' restarts at 1.
				If hHeatOld = 0 Then
					hHeatOld = hTanz
					hFolge = 1
				End If

				If hHeatOld <> hTanz Then
					hHeatOld = hTanz
					hFolge = 1
				End If

				'Wertungsrichter
				hString = Utilities.ConvertDecimalToHex(hAnzahlWr, 4)
				' Each start record is thirteen four-byte values (52 bytes), matching the offset
				' step in the record list. It begins with the judge number.
				FilePut(FNr, hString)
				hPDAHeaderDaten = hPDAHeaderDaten & hString

				'Turnierkennung
				hString = Utilities.ConvertDecimalToHex(xNr, 4)
				FilePut(FNr, hString)
				hPDAHeaderDaten = hPDAHeaderDaten & hString

				'KlassenKennung
				FilePut(FNr, Utilities.ConvertDecimalToHex(xZeile, 4))
				hPDAHeaderDaten = hPDAHeaderDaten & Utilities.ConvertDecimalToHex(xZeile, 4)

				' Rundenkennung
				FilePut(FNr, Utilities.ConvertDecimalToHex(xRunde, 4))
				hPDAHeaderDaten = hPDAHeaderDaten & Utilities.ConvertDecimalToHex(xRunde, 4)

				'QueryStream
				FilePut(FNr, Utilities.ConvertDecimalToHex(hStream, 4))
				hPDAHeaderDaten = hPDAHeaderDaten & Utilities.ConvertDecimalToHex(hStream, 4)

				'Tanzkennung
				FilePut(FNr, Utilities.ConvertDecimalToHex((hTanz), 4))
				hPDAHeaderDaten = hPDAHeaderDaten & Utilities.ConvertDecimalToHex((hTanz), 4)

				'Heatkennung
				FilePut(FNr, Utilities.ConvertDecimalToHex((hHeat), 4))
				hPDAHeaderDaten = hPDAHeaderDaten & Utilities.ConvertDecimalToHex((hHeat), 4)

				'Reihenfolge
				FilePut(FNr, Utilities.ConvertDecimalToHex(hFolge, 4))
				hPDAHeaderDaten = hPDAHeaderDaten & Utilities.ConvertDecimalToHex(hFolge, 4)

				'Startnummer
				FilePut(FNr, Utilities.ConvertDecimalToHex((hStart), 4))
				hPDAHeaderDaten = hPDAHeaderDaten & Utilities.ConvertDecimalToHex((hStart), 4)

				' Evaluation type S writes 2 and, below, the round's couple count. M, A and any
				' other type write 1 and 1.
				Select Case TuRunde.Auswertungsart

					Case "M", "A"
						hMDisziplin = 1
					Case "S"
						hMDisziplin = 2
					Case Else
						hMDisziplin = 1
				End Select

				FilePut(FNr, Utilities.ConvertDecimalToHex(hMDisziplin, 4))
				hPDAHeaderDaten = hPDAHeaderDaten & Utilities.ConvertDecimalToHex(hMDisziplin, 4)

				hFolgeTanzNr = 0
				FilePut(FNr, Utilities.ConvertDecimalToHex(hFolgeTanzNr, 4))
				hPDAHeaderDaten = hPDAHeaderDaten & Utilities.ConvertDecimalToHex(hFolgeTanzNr, 4)

				Select Case TuRunde.Auswertungsart

					Case "M", "A"
						hMPaare = 1
					Case "S"
						hMPaare = TuRunde.AnzPaareRunde
					Case Else
						hMPaare = 1
				End Select

				FilePut(FNr, Utilities.ConvertDecimalToHex(hMPaare, 4))
				hPDAHeaderDaten = hPDAHeaderDaten & Utilities.ConvertDecimalToHex(hMPaare, 4)

				hFolgeTanzNr = 0
				FilePut(FNr, Utilities.ConvertDecimalToHex(hFolgeTanzNr, 4))
				hPDAHeaderDaten = hPDAHeaderDaten & Utilities.ConvertDecimalToHex(hFolgeTanzNr, 4)

				' For example, dance 2, heat 1, order 3, start 117 under type M adds
				' T2{H1{R3{S117{A1{M1;.
				If hAnzahlWr = xWR Then

					hPDABodyDaten1 = hPDABodyDaten1 & "T" & Trim(CStr(hTanz))          'Tanz
					hPDABodyDaten1 = hPDABodyDaten1 & "{H" & Trim(CStr(hHeat))         'Heat
					hPDABodyDaten1 = hPDABodyDaten1 & "{R" & Trim(CStr(hFolge))        'Reihenfolge
					hPDABodyDaten1 = hPDABodyDaten1 & "{S" & Trim(CStr(hStart))        'Startnummer
					hPDABodyDaten1 = hPDABodyDaten1 & "{A" & Trim(CStr(hMDisziplin))   'Ads-Division
					hPDABodyDaten1 = hPDABodyDaten1 & "{M" & Trim(CStr(hMPaare))       'Ads-Paare
					hPDABodyDaten1 = hPDABodyDaten1 & ";"
				End If

				rsTu.MoveNext()

				' Advanced after every row so the next row of the same dance gets the next running
				' number.
				hFolge = hFolge + 1

			Loop
			' Closed per judge because the recordset is reopened at the start of each pass.
			Utilities.DbXCloseRecordset(rsTu)

			' Judge 1 becomes "A", 2 becomes "B". Len is taken before the NUL is added, so letter,
			' NUL and one space make 3 bytes.
			hWRBuchstabe = Chr(hAnzahlWr + 64)
			hWRBuchstabe = hWRBuchstabe & Chr(0) & Space(3 - Len(hWRBuchstabe) - 1)

			FilePut(FNr, hWRBuchstabe)

			hPDAHeaderDaten = hPDAHeaderDaten & hWRBuchstabe

			TuWR.Nr = xNr
			TuWR.Zeile = xZeile
			TuWR.BuchstabeNr = hAnzahlWr
			TuWR.SeekNr()

			hWRName = TuWR.GesName
			hWRName = Left(hWRName, 49)
			' Cut to 49 characters, then NUL and spaces to exactly 50 bytes. For example, a
			' 20-character name gets a NUL and 29 spaces.
			hWRName = hWRName & Chr(0) & Space(50 - Len(hWRName) - 1)

			FilePut(FNr, hWRName)
			hPDAHeaderDaten = hPDAHeaderDaten & hWRName

			FilePut(FNr, Utilities.ConvertDecimalToHex(hADiv, 4))
			hPDAHeaderDaten = hPDAHeaderDaten & Utilities.ConvertDecimalToHex(hADiv, 4)
			FilePut(FNr, Utilities.ConvertDecimalToHex((hAPaa), 4))
			hPDAHeaderDaten = hPDAHeaderDaten & Utilities.ConvertDecimalToHex((hAPaa), 4)

			' The round name, NUL and spaces make 19 bytes, and the flag byte written next makes
			' 20.
			hString = hRunde & Chr(0) & Space(19 - Len(hRunde) - 1)

			FilePut(FNr, hString)

			' "I" when the class is set to show total marks, otherwise a space.
			If TuKlasse.PalmGesamtmarksAnzeigen = True Then
				hStrString1 = "I"
			Else
				hStrString1 = " "
			End If

			FilePut(FNr, hStrString1)

			hPDAHeaderDaten = hPDAHeaderDaten & hString & hStrString1

			FilePut(FNr, Utilities.ConvertDecimalToHex(CInt(AnzTaenze), 4))
			hPDAHeaderDaten = hPDAHeaderDaten & Utilities.ConvertDecimalToHex(CInt(AnzTaenze), 4)

			hTab = 0
			TanzString = ""

			' Abbreviations are written NUL-terminated back to back. hTab counts their bytes so
			' the spaces below make the block 60 bytes, e.g. five two-letter abbreviations use 15
			' bytes and get 45 spaces.
			For i = 1 To AnzTaenze

				hString = Trim(TaenzeTz(i).Abk) & Chr(0)

				FilePut(FNr, hString)

				hPDAHeaderDaten = hPDAHeaderDaten & hString
				TanzString = TanzString & hString

				hTab = hTab + Len(hString)

			Next i

			hString = Space(60 - hTab)

			FilePut(FNr, hString)
			hPDAHeaderDaten = hPDAHeaderDaten & hString

			' Class name plus NUL is cut to 19 characters plus NUL when longer than 20, then
			' padded with spaces to 20 bytes.
			hKlasseBez = TurnierklasseBezeichnung(xNr, xZeile, "B") & Chr(0)
			If Len(hKlasseBez) > 20 Then hKlasseBez = Left(hKlasseBez, 19) & Chr(0)

			FilePut(FNr, hKlasseBez)
			hPDAHeaderDaten = hPDAHeaderDaten & hKlasseBez

			hString = Space(20 - Len(hKlasseBez))
			FilePut(FNr, hString)
			hPDAHeaderDaten = hPDAHeaderDaten & hString

			' A single zero byte ends the description record.
			hString = Utilities.ConvertDecimalToHex(0, 1)
			FilePut(FNr, hString)
			hPDAHeaderDaten = hPDAHeaderDaten & hString

			If hAnzahlWr = xWR Then
				' The summary drops the NUL padding. In the dance list each NUL becomes '}', which
				' keeps the abbreviations separated.
				hPDABodyDaten = hPDABodyDaten & "WB" & Trim(String_Utilities.String_Replace(hWRBuchstabe, Chr(0), ""))
				hPDABodyDaten = hPDABodyDaten & "{WN" & Trim(String_Utilities.String_Replace(hWRName, Chr(0), ""))
				hPDABodyDaten = hPDABodyDaten & "{AM" & Trim(CStr(hADiv))
				hPDABodyDaten = hPDABodyDaten & "{AP" & Trim(CStr(hAPaa))
				hPDABodyDaten = hPDABodyDaten & "{RB" & Trim(String_Utilities.String_Replace(hRunde, Chr(0), ""))
				hPDABodyDaten = hPDABodyDaten & "{AT" & Trim(CStr(CInt(AnzTaenze)))
				hPDABodyDaten = hPDABodyDaten & "{TB" & Trim(String_Utilities.String_Replace(TanzString, Chr(0), "}"))
				hPDABodyDaten = hPDABodyDaten & "{BE" & Trim(String_Utilities.String_Replace(hKlasseBez, Chr(0), ""))

				hPDABodyDaten = hPDABodyDaten & ";"
			End If

			' FNr is reset so the error handler does not close this file a second time.
			Utilities.BinaryFileClose(FNr)
			FNr = 0

			' xWR = 99 updates the action tables for every judge. Otherwise only the requested
			' judge's rows change.
			If xWR = 99 Or hAnzahlWr = xWR Then
				' Update first, and insert only when hErg comes back 0. Single quotes in the
				' handheld identifier are doubled for the SQL literal.
				hSQL = "UPDATE Turnier_WR_Aktion SET aktion = 1, " & "    HWKennung = '" & Replace(TuWR.PDAHWKennung, "'", "''") & "', " & "    WRZusatz = NULL WHERE Nr = " & xNr & "  AND Zeile = " & xZeile & "  AND Runde = " & xRunde & "  AND WRichter = " & hAnzahlWr & ";"

				Utilities.DbXExecute(dbDRANOVAN, hSQL, False, hErg, Nothing)

				If hErg = 0 Then
					hSQL = "INSERT INTO Turnier_WR_Aktion (Nr, Zeile, Runde, WRichter, " & " aktion, HWKennung) VALUES (" & xNr & ", " & xZeile & ", " & xRunde & ", " & hAnzahlWr & ", " & "1, " & "'" & Replace(TuWR.PDAHWKennung, "'", "''") & "');"

					Utilities.DbXExecute(dbDRANOVAN, hSQL, False, hErg, Nothing)
				End If

				' Each dance from 1 to AnzTaenze gets action 2 for this judge by the same
				' update-then-insert pattern.
				For i = 1 To AnzTaenze
					hSQL = "UPDATE Turnier_WR_Aktion_Tanz SET aktion = 2" & " WHERE Nr = " & xNr & "  AND Zeile = " & xZeile & "  AND Runde = " & xRunde & "  AND Tanz = " & i & "  AND WRichter = " & hAnzahlWr & ";"

					Utilities.DbXExecute(dbDRANOVAN, hSQL, False, hErg, Nothing)

					If hErg = 0 Then
						hSQL = "INSERT INTO Turnier_WR_Aktion_Tanz (Nr, Zeile, Runde, Tanz, WRichter, " & " aktion) VALUES (" & xNr & ", " & xZeile & ", " & xRunde & "," & " " & i & ", " & hAnzahlWr & ", 2);"

						Utilities.DbXExecute(dbDRANOVAN, hSQL, False, hErg, Nothing)
					End If
				Next i
			End If

			' Keeps the requested judge's full file image: header, record list, padding and
			' records.
			If hAnzahlWr = xWR Then
				PDADatei = hPDAHeaderDaten
			End If

		Next hAnzahlWr

		' Prefixes the summary with its combined length and ';', e.g. parts of 40 and 60
		' characters give "100;" and both parts.
		hPDABodyDaten = Trim(CStr(Len(hPDABodyDaten) + Len(hPDABodyDaten1))) & ";" & hPDABodyDaten & hPDABodyDaten1

		' Appends the image length as six digits in angle brackets, e.g. <002000> for 2000 bytes.
		' If xWR matched no judge, xString becomes just <000000>.
		PDADatei = PDADatei & "<" & VB6.Format(Len(PDADatei), "000000") & ">"

		xString = PDADatei

		Exit Function

Err_DatenAbrufen:
		' Error 1 is passed over silently. Any other error shows its description, closes an open
		' output file and leaves xString unchanged.
		Select Case Err.Number
			Case 1
			Case Else
				MsgBox(Err.Description)
				If FNr <> 0 Then Utilities.BinaryFileClose(FNr)
				Exit Function
		End Select
		Exit Function

	End Function
End Module
