' Imports one judge's scores from a score file in the folder configured under PDASDKarteLaufwerk.
' With xArt 1 they go into the Wertung table; with xArt 2 they go into a SQL script. The card file
' is then backed up and deleted. The judge, tournament number, line and round come from the file
' via StammdatenLesen, and the scores come from fixed-width records. A first pass only parses
' every record, so a malformed file fails before anything is written. The user may then move the
' file aside as a Defekt_ file, and the BackupWDb copy is read instead. After an xArt 1 import
' with all scores present, Mark sums are rebuilt and the round is evaluated by its Auswertungsart.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports Microsoft.VisualBasic.Compatibility
Partial Module PDA
	
	
	''' <summary>
	''' xNr, xZeile and xRunde only select the class whose dances fill Tanz_str; the keys written
	''' come from the file. The xPalm outputs are set only in xArt 2, and only when at least one
	''' record has a nonzero start number.
	''' </summary>
	Public Sub WertungDbLesen_Alt(ByVal xNr As Long, ByVal xZeile As Long, ByVal xRunde As Long, ByRef xPalmNr As Long, ByRef xPalmZeile As Long, ByRef xPalmRunde As Long, ByVal xArt As Integer)
		
		Dim xstamm As New cTurnierstammdaten
		Dim xKLASSE As New cTurnierklassen
		Dim xRunden As New cTurnierrunden
		
		Dim xWERTUNGSRI As New cTurnierwertungsrichter
		Dim xDB As DAO.Database
		Dim xAnzahl As Long
		Dim Errornum As Integer
		Dim XWertung(,) As Double
		
		Dim OrigPfad As String
		Dim Pfad As String
		Dim Pfad1 As String
		Dim z2 As String
		Dim z2Backup As String
		Dim z2BackupSD As String
		Dim z2BackupWDB As String
		Dim xBackupPalm As String
		Dim xBackupVerz As String
		Dim Index As Integer
		Dim n As Integer
		Dim xn As Integer
		Dim xTaenze() As typeTaenze
		Dim xa As String
		Dim SQLWert As String
		Dim WertSD As String
		Dim xCount As Long
		
		Dim GesamtWertSD As Double
		Dim RowCountWertSD As Integer
		
		Dim xAktMax As Integer
		Dim xZeilennummer As Integer
		Dim xTanz As Integer
		Dim xAktTaenze As String
		Dim xCNT As Long
		Dim xZahl As Long
		Dim xCTANZ As Integer
		Dim xQueryTbl As DAO.Recordset
		Dim currWertung As String
		Dim currWertung_Soll As Double
		Dim xMarkSumme As Double
		Dim xCurrTanz As Integer
		Dim xZeil As Long
		Dim xFileLen As Long
		
		Dim Value As Double
		
		Dim SD_Rundenauswertung As Integer
		
		Dim GesamtErr As Integer
		Dim xWRNr As Long
		Dim xTurnNr As Long
		Dim xTurnZeile As Long
		Dim xTurnRunde As Long
		Dim xStartNr As Integer
		Dim Ruecklese As String
		Dim xStatusZeichen As Integer
		Dim BufferB As Integer
		Dim AnzEinz As Integer
		Dim xOutPfad As String
		
		Dim xWert As New cTurnierwertung
		
		z2 = ""
		z2Backup = ""
		z2BackupSD = ""
		z2BackupWDB = ""
		xBackupPalm = ""
		
		' Score records start at zero-based character 999 (AnzEinz - 1), and the loops below parse
		' nothing before that.
		AnzEinz = 1000
		
		' Records are 35 characters apart, so the first starts at 999 and the second at 1034.
		BufferB = 35 'Bufferlänge beim Carriage Return (unter PalmOS)
		
		xFileLen = 0
		Index = 0
		xa = ""
		
		currWertung_Soll = 0
		xWRNr = 0
		xZahl = 0
		xCNT = 0
		GesamtWertSD = 0
		Value = 0
		xStatusZeichen = 0
		
		Ruecklese = "J"
		
		SD_Rundenauswertung = 1
		
		On Error GoTo ERRORHANDLER
		' "ORIG" marks the first attempt. The handler switches this to "BACKUP" after falling
		' back, so a second failure is not retried.
		OrigPfad = "ORIG"
		
		Dim xKey As String
		Dim xDefault As String
		Dim xPfad As String
		xKey = "PDASDKarteLaufwerk"
		xDefault = "***NICHTDEFINIERT***"
		xPfad = ""
		' Pfad1 is prefixed directly to file names, so the configured value must end with a path
		' separator.
		Pfad1 = PrivIniLesen(xKey, xDefault, xPfad)
		Pfad = Pfad1 & "DRANOVAN_WertungDB.txt"
		
		xKey = "DataDir"
		xDefault = "%AppPath"
		xPfad = ""
		xOutPfad = PrivIniLesen(xKey, xDefault, xPfad)
		If xOutPfad = "" Then
			xOutPfad = My.Application.Info.DirectoryPath & "\"
		End If
		If Dir(xOutPfad) = "" Then
			HWS.X = DoMsg(31061, xOutPfad, Nothing)
			Exit Sub
		End If
		xBackupVerz = xOutPfad & "PalmBackup\"
		
		' PalmBackup receives a copy of every imported file and, for xArt 2, the SQL script.
		If Not System.IO.Directory.Exists(xBackupVerz) Then
			System.IO.Directory.CreateDirectory(xBackupVerz)
		End If
		
		If System.IO.File.Exists(Pfad) Then
			xKLASSE.Nr = xNr
			xKLASSE.Zeile = xZeile
			xKLASSE.SeekNr()
			modTaenze.TaenzeErmitteln(xKLASSE.AlterNr, xKLASSE.KlasseNr, xKLASSE.DisziplinNr, xKLASSE.TurnierartNr, xTaenze, xn, "", "", xNr, xZeile, xRunde)
			xAktTaenze = ""
			' Joins the dance abbreviations with semicolons, e.g. "A" and "B" give "A;B", stored
			' as Tanz_str.
			For xZeil = 1 To xn
				If xAktTaenze <> "" Then
					xAktTaenze = xAktTaenze & ";"
				End If
				xAktTaenze = xAktTaenze & xTaenze(xZeil).Abk
			Next xZeil
			' The judge and tournament keys written to Wertung are taken from the file, not from
			' the parameters.
			xWRNr = StammdatenLesen("wr", Pfad)
			xTurnNr = StammdatenLesen("nr", Pfad)
			xTurnZeile = StammdatenLesen("z", Pfad)
			xTurnRunde = StammdatenLesen("r", Pfad)
			xRunden.Nr = xTurnNr
			xRunden.Zeile = xTurnZeile
			xRunden.Runde = xTurnRunde
			xRunden.SeekNr()
			
			' With Nr 12, Zeile 3, Runde 1 and judge 5 this gives
			' DRANOVAN_WertungDB_0012_003_01_05.txt. The BackupWDb name pads round and judge to three
			' digits (BackupWDb_0012_003_001_005.txt), so the fallback file is only found if it
			' was named with those widths.
			z2Backup = Pfad1 & "DRANOVAN_WertungDB_" & Format(xTurnNr, "0000_") & Format(xTurnZeile, "000_") & Format(xTurnRunde, "00_") & Format(xWRNr, "00") & ".txt"
			z2BackupSD = Pfad1 & "Defekt_DRANOVAN_WertungDB_" & Format(xTurnNr, "0000_") & Format(xTurnZeile, "000_") & Format(xTurnRunde, "00_") & Format(xWRNr, "00") & ".txt"
			z2BackupWDB = Pfad1 & "BackupWDb_" & Format(xTurnNr, "0000_") & Format(xTurnZeile, "000_") & Format(xTurnRunde, "000_") & Format(xWRNr, "000") & ".txt"
			xBackupPalm = xBackupVerz & "DRANOVAN_WertungDB_" & Format(xTurnNr, "0000_") & Format(xTurnZeile, "000_") & Format(xTurnRunde, "00_") & Format(xWRNr, "00") & ".txt"
			
			
			If xArt = 2 Then
				' With 12/3/1 and judge 5 this is Palm_00120030105.SQL, since these formats carry
				' no separators.
				z2 = xBackupVerz & "Palm_" & Format(xTurnNr, "0000") & Format(xTurnZeile, "000") & Format(xTurnRunde, "00") & Format(xWRNr, "00") & ".SQL"
				xKey = "OUTPUT"
				xDefault = "WRITE"
				' The handle n stays open through both passes and is closed at WEITERVERARBEITUNG
				' or EXITPROC.
				n = SeqFileOpen(z2, xKey, xDefault)
			End If
			
			Dim finfo As New System.IO.FileInfo(Pfad)
			xFileLen = finfo.Length

			Dim fs As New System.IO.FileStream(Pfad, IO.FileMode.Open, IO.FileAccess.Read)
			Dim fileReader As New System.IO.BinaryReader(fs)
			Dim xACTFile() As Char
			' ReadChars requests as many characters as the file has bytes, which reads the whole
			' file when every character is one byte.
			xACTFile = fileReader.ReadChars(xFileLen)
			fileReader.Close()
			fs.Close()
			For xZeil = 0 To xACTFile.GetUpperBound(0)
				xa = xa & xACTFile(xZeil)
			Next xZeil
			
			xCurrTanz = 0
			xZeilennummer = 0
			RowCountWertSD = 0
			xCTANZ = 0
			xStartNr = 0
			xAktMax = 0
			GesamtErr = 0
			RowCountWertSD = 0
			' Value tracks the smallest score, so it starts above any two-digit field.
			Value = 99999
			GesamtWertSD = 0
		Else
			' Without a card file the routine ends silently.
			GoTo EXITPROC
		End If
		
WEITER: 
		' The first pass parses every field and discards it. Any bad substring or number jumps to
		' FEHLERPRUEFUNG while nothing has been written yet.
		On Error GoTo FEHLERPRUEFUNG
		
		' For Index 999, the dance is at 1013-1014, the line number at 1015-1016, the start number
		' at 1017-1020 and the place at 1021-1022.
		For Index = AnzEinz - 1 To xa.Length - 2 Step BufferB
			
			xCurrTanz = Convert.ToInt32(xa.Substring(Index + 13 + 1, 2))
			xZeilennummer = Convert.ToInt32(xa.Substring(Index + 15 + 1, 2))
			
			'Starternummer
			xStartNr = Convert.ToInt32(xa.Substring(Index + 17 + 1, 4))
			'Platz_Tanz
			currWertung_Soll = Convert.ToInt32(xa.Substring(Index + 21 + 1, 2))
			
		Next Index
		
		On Error GoTo ERRORHANDLER
		
		RowCountWertSD = 0
		Value = 99999
		GesamtWertSD = 0
		
		
		' The second pass writes; errors here go to ERRORHANDLER, which also falls into
		' FEHLERPRUEFUNG.
		For Index = AnzEinz - 1 To xa.Length - 2 Step BufferB
			
			xCurrTanz = Convert.ToInt32(xa.Substring(Index + 13 + 1, 2))
			xZeilennummer = Convert.ToInt32(xa.Substring(Index + 15 + 1, 2))
			
			'Starternummer
			xStartNr = Convert.ToInt32(xa.Substring(Index + 17 + 1, 4))
			
			' Records with start number 0 are skipped entirely and add nothing to GesamtWertSD.
			If xStartNr <> 0 Then
				'Platz_Tanz
				currWertung_Soll = Convert.ToInt32(xa.Substring(Index + 21 + 1, 2))
				
				' A 99 is reported and logged but still stored and summed.
				If currWertung_Soll = 99 Then
					xCount = DoMsg(31083, currWertung_Soll.ToString + " bei Tanz = " + xCurrTanz.ToString + " / Paar = " + xStartNr.ToString, Nothing)
					LogfileSchreiben("WP", "Wertung 99 gefunden", Str(xWRNr), Str(GesamtWertSD), Aktuell.Nr, Aktuell.Zeile, Aktuell.Runde, 0)
				End If
				' A 0 is accepted silently only when the round's Auswertungsart is "M"; it is
				' stored either way.
				If currWertung_Soll = 0 And xRunden.Auswertungsart <> "M" Then
					xCount = DoMsg(31083, currWertung_Soll.ToString + " bei Tanz = " + xCurrTanz.ToString + " / Paar = " + xStartNr.ToString, Nothing)
					LogfileSchreiben("WP", "Wertung 0 gefunden bei Paar " + xStartNr.ToString, Str(xWRNr), xCurrTanz.ToString, Aktuell.Nr, Aktuell.Zeile, Aktuell.Runde, 0)
				End If
				
				
				GesamtWertSD = GesamtWertSD + currWertung_Soll
				If Value > currWertung_Soll Then Value = currWertung_Soll
				
				Select Case xArt
					Case 1
						' This choice uses Wertungsart, while the zero check above uses
						' Auswertungsart.
						If xRunden.Wertungsart = "M" Then
							SD_Rundenauswertung = 1
						Else
							SD_Rundenauswertung = 0
						End If
						If SD_Rundenauswertung = 1 Then
							' The column is chosen by dance, e.g. dance 3 writes Platz_03. Quotes
							' in the dance list are doubled for the SQL literal.
							SQLWert = "UPDATE Wertung SET Platz_" & VB6.Format(xCurrTanz, "00") & " = " & currWertung_Soll & ",     Tanz_str = '" & Replace(xAktTaenze, "'", "''") & "' WHERE Nr = " & xTurnNr & "   AND Zeile = " & xTurnZeile & "   AND Runde = " & xTurnRunde & "   AND Startnummer = " & xStartNr & "   AND WRichter = " & xWRNr & ";"
							DbXExecute(xDB, SQLWert, 0, xAnzahl, Nothing)
							' Zero affected rows means no row exists for this couple and judge, so
							' one is inserted with this dance's place.
							If xAnzahl = 0 Then 'Satz war nicht vorhanden und muss angelegt werden
								SQLWert = "INSERT INTO Wertung (Nr, Zeile, Runde, Startnummer, WRichter,  Platz_" & VB6.Format(xCurrTanz, "00") & ", Tanz_str) VALUES (" & xTurnNr & ", " & xTurnZeile & ", " & xTurnRunde & ", " & xStartNr & ", " & xWRNr & ", " & currWertung_Soll & ", '" & Replace(xAktTaenze, "'", "''") & "');"
								DbXExecute(xDB, SQLWert, 0, xAnzahl, Nothing)
							End If
						Else
							' For other scoring types the row is saved through cTurnierwertung
							' instead of direct SQL.
							xWert.Nr = xTurnNr
							xWert.Zeile = xTurnZeile
							xWert.Runde = xTurnRunde
							xWert.WRNr = xWRNr
							xWert.Startnummer = xStartNr
							xWert.Tanz = xCurrTanz
							xWert.Wertung = currWertung_Soll
							xWert.Art = xRunden.Wertungsart
							xWert.Tanz_Str = xAktTaenze
							xWert.Save()
							
						End If
					Case 2
						WertSD = "Platz_" & Format(xCurrTanz, "00")
						
						' The script holds one INSERT per score and no UPDATE, so dances of the
						' same couple become separate rows.
						SQLWert = "INSERT INTO Wertung ( Nr, Zeile, Runde, WRichter, Startnummer, " & WertSD & ", Tanz_str ) " & "VALUES (" & xTurnNr & ", " & xTurnZeile & ", " & xTurnRunde & ", " & xWRNr & ", " & xStartNr & ", " & currWertung_Soll & ", '" & Replace(xAktTaenze, "'", "''") & "');"
						
                        SeqFileWrite(n, SQLWert)
                        xPalmNr = xTurnNr
                        xPalmZeile = xTurnZeile
                        xPalmRunde = xTurnRunde
				End Select
				' The last character of the status text cycles "+", "I", "/", "-", "\", then "I"
				' again, one step per stored score.
				Select Case xStatusZeichen
					Case 1
						glbDRANOVANForm.txtSyncStatus.Text = VB.Left(glbDRANOVANForm.txtSyncStatus.Text, Len(glbDRANOVANForm.txtSyncStatus.Text) - 1) & "I"
					Case 2
						glbDRANOVANForm.txtSyncStatus.Text = VB.Left(glbDRANOVANForm.txtSyncStatus.Text, Len(glbDRANOVANForm.txtSyncStatus.Text) - 1) & "/"
					Case 3
						glbDRANOVANForm.txtSyncStatus.Text = VB.Left(glbDRANOVANForm.txtSyncStatus.Text, Len(glbDRANOVANForm.txtSyncStatus.Text) - 1) & "-"
						
					Case 4
						glbDRANOVANForm.txtSyncStatus.Text = VB.Left(glbDRANOVANForm.txtSyncStatus.Text, Len(glbDRANOVANForm.txtSyncStatus.Text) - 1) & "\"
						xStatusZeichen = 0
					Case Else
						glbDRANOVANForm.txtSyncStatus.Text = VB.Left(glbDRANOVANForm.txtSyncStatus.Text, Len(glbDRANOVANForm.txtSyncStatus.Text) - 1) & "+"
						xStatusZeichen = 0
				End Select
				glbDRANOVANForm.txtSyncStatus.Refresh()
				xStatusZeichen = xStatusZeichen + 1
			End If
		Next Index
		
WEITERVERARBEITUNG: 
		' n is reset so EXITPROC does not close the script a second time.
		If xArt = 2 Then
			SeqFileClose(n)
			n = 0
		End If
		
		' File.Copy without overwrite fails if the target exists, hence the delete first.
		If System.IO.File.Exists(z2Backup) Then
			System.IO.File.Delete(z2Backup)
		End If
		' After the backup fallback, Pfad names the BackupWDb file, so that file is what gets
		' copied and deleted.
		System.IO.File.Copy(Pfad, z2Backup)
		
		
		If System.IO.File.Exists(xBackupPalm) Then
			System.IO.File.Delete(xBackupPalm)
		End If
		System.IO.File.Copy(Pfad, xBackupPalm)
		
		System.IO.File.Delete(Pfad)
		'hier Wertung sofort mit Mituebertragung verrechnen
		
		xKey = "PDAWertungSofortErmitteln"
		xDefault = "J"
		xPfad = ""
		' Only "N" turns off the immediate evaluation; any other value keeps it.
		Ruecklese = PrivIniLesen(xKey, xDefault, xPfad)
		
		If Ruecklese <> "N" Then
			Select Case xArt
				Case 1
					xRunden.Nr = xTurnNr
					xRunden.Zeile = xTurnZeile
					xRunden.Runde = xTurnRunde
					xRunden.SeekNr()
					' The evaluation runs only when the round reports every judge's scores
					' present.
					If xRunden.WertungenAlleVorhanden Then
						SQLWert = "SELECT * FROM Wertung WHERE Nr = " & xTurnNr & " AND Zeile = " & xTurnZeile & " AND Runde = " & xTurnRunde & ";"
						xQueryTbl = DbXOpenRecordset(xDB, SQLWert, DAO.RecordsetTypeEnum.dbOpenDynaset, DBNull.Value, Nothing, 0, Nothing)
						xQueryTbl.MoveFirst()
						Do Until xQueryTbl.EOF
							DbTblToKon(xQueryTbl, xCNT, "Startnummer")
							DbTblToKon(xQueryTbl, xZahl, "WRichter")
							xMarkSumme = 0
							' Mark is the sum of Platz_01 to Platz_10 as read by Val, e.g. places
							' 1, 2 and 3 give 6. Val of an empty string adds 0.
							For xTanz = 1 To 10
								DbDsToKon(xQueryTbl, currWertung, "Platz_" & Format(xTanz, "00"))
								xMarkSumme = xMarkSumme + Val(currWertung)
							Next xTanz
							SQLWert = "UPDATE Wertung SET Mark = " & xMarkSumme & " WHERE Nr = " & xTurnNr & "  AND Zeile = " & xTurnZeile & "  AND Runde = " & xTurnRunde & "  AND Startnummer = " & xCNT & "  AND WRichter = " & xZahl & ";"
							DbXExecute(xDB, SQLWert, 0, 0, Nothing)
							xQueryTbl.MoveNext()
						Loop 
						DbXCloseRecordset(xQueryTbl)
                        ' "M" and "A" share mark scoring, "S" uses skating with a 100 by 100 work
                        ' array, and "P" uses place sums. Other types are not evaluated.
                        Select Case xRunden.Auswertungsart
                            Case "M", "A"
                                MarkWertung()
                            Case "S"
                                ReDim XWertung(99, 99)
                                SkatingWertung("", XWertung)
                            Case "P"
                                PlatzsummenWertung()
                        End Select
                    End If
				Case 2
			End Select
		End If
		
		
		' This judge's pending action 2 for the round is marked 99.
		SQLWert = "UPDATE Turnier_WR_Aktion SET aktion = 99 WHERE Nr = " & xTurnNr & "  AND Zeile = " & xTurnZeile & "  AND Runde = " & xTurnRunde & "  AND WRichter = " & xWRNr & "  AND aktion = 2;"
		xCount = DbXExecute(xDB, SQLWert, 0, 0, Nothing)
		
		' A zero total also occurs when every record had start number 0.
		If GesamtWertSD = 0 Then
			xCount = DoMsg(31083, "Summe aller Wertungen ist 0 bei " & xTurnNr & "/" & xTurnZeile & "/" & xTurnRunde & " - WR: " & xWRNr & " !", Nothing)
			LogfileSchreiben("WP", "Summe aller Wertungen ist 0", Str(xWRNr), Str(GesamtWertSD), Aktuell.Nr, Aktuell.Zeile, Aktuell.Runde, 0)
		End If
		
		LogfileSchreiben("WP", "Wertung einlesen PDA Art = " & Trim(CStr(xArt)), Str(xWRNr), Str(GesamtWertSD), Aktuell.Nr, Aktuell.Zeile, Aktuell.Runde, 0)
		
EXITPROC: 
		If n <> 0 Then SeqFileClose(n)
		Exit Sub
ERRORHANDLER: 
		' The number is recorded, and control falls into the shared check below.
		Errornum = Err.Number
FEHLERPRUEFUNG: 
		' A failure while reading the backup offers manual entry instead of another fallback.
		If OrigPfad = "BACKUP" Then
			MsgBox(Err.Number & ": " & Err.Description)
			xCount = MessageBox.Show("Klartext-Datei einlesen?", "DRANOVAN", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2)
			' 6 is the Yes answer.
			If xCount = 6 Then
				My.Forms.frmWertungImportieren.ShowDialog()
				' Resuming here skips both passes, so only the form's entries count. The backup
				' file is then copied and deleted as the import file.
				Resume WEITERVERARBEITUNG
			End If
			DoMsg(31079, "Einlesen der Wertungen aus Klartext-Datei / gesamte Einleseroutine", Nothing)
			Resume EXITPROC
		End If
		xCount = DoMsg(31086, Nothing, Nothing)
		' An error during the writing pass also reaches this point, so the backup may be imported
		' after part of the card file was written.
		If xCount <> 6 Then
			DoMsg(31079, "Einlesen der Wertungen für aktuelle Karte", Nothing)
			Resume EXITPROC
		End If
        If System.IO.File.Exists(z2BackupSD) Then
            System.IO.File.Delete(z2BackupSD)
        End If
        ' The bad file is kept under the Defekt_ name and removed from the import name.
        System.IO.File.Move(Pfad, z2BackupSD)
        xKey = "PDASDKarteLaufwerk"
        xDefault = "***NICHTDEFINIERT***"
        xPfad = ""
        Pfad1 = PrivIniLesen(xKey, xDefault, xPfad)

		' The fallback reads BackupWDb in the same directory as the card file.
		Pfad = z2BackupWDB
		If System.IO.File.Exists(Pfad) Then
			Dim finfo As New System.IO.FileInfo(Pfad)
			xFileLen = finfo.Length

			Dim fs As New System.IO.FileStream(Pfad, IO.FileMode.Open, IO.FileAccess.Read)
			Dim fileReader As New System.IO.BinaryReader(fs)
			Dim xACTFile() As Char
			xACTFile = fileReader.ReadChars(xFileLen)
			fileReader.Close()
			fs.Close()
            ' xa is rebuilt by concatenation, so it must be emptied before the backup text is
            ' appended.
            xa = ""
			For xZeil = 0 To xACTFile.GetUpperBound(0)
				xa = xa & xACTFile(xZeil)
			Next xZeil
		Else
			xCount = DoMsg(31087, Pfad, Nothing)
			Resume EXITPROC
		End If
        
		OrigPfad = "BACKUP"
		' Parsing restarts with the validation pass over the backup content.
		Resume WEITER
	End Sub
	
End Module
