' Imports one judge's scores from a fixed-width file, found on the PDA card drive or passed in by
' name, into the tournament data and keeps backup copies of that file. WertungDbLesen reads
' tournament keys and the dance offset from the file's master data, then parses the score records
' into an in-memory table indexed by start number and dance. For each couple found, it either
' writes to the database and a plain-text log (xArt 1) or writes SQL INSERT statements to a Palm
' file (xArt 2). It then closes the outputs, copies the source file to backup names and deletes it
' if its creation time is unchanged. Finally it updates Turnier_WR_Aktion. A parse error switches
' the whole evaluation to the BackupWDb_ copy of the file and runs it again.
Option Strict Off
Option Explicit On

Imports Microsoft.VisualBasic.Compatibility
Partial Module PDA
    Public Sub WertungDbLesen(ByVal xNr As Long, ByVal xZeile As Long, ByVal xRunde As Long, ByRef xPalmNr As Long, ByRef xPalmZeile As Long, ByRef xPalmRunde As Long, ByVal xArt As Integer, ByVal xWDbDateiname As String, ByVal xTanzAbgeschlossen As Long, ByVal xWRNr As Long, ByVal xWertungErmitteln As Long, ByVal xIPAdresse As String, ByVal xAkkuStatus As String, ByVal xMemory As String)

        ' DRANOVAN Turnier-Auswertungsprogramm
        ' 2012-02-25 Aufruf ohne Dateinamen im srw Format mit Ausgabe, wenn übergeben

        Dim lngAnzahlRunden As Integer
        Dim lngAnzahlTaenze As Integer
        Dim myFileNr As Integer
        Dim myFileNr1 As Integer
        Dim myDateiname As String
        Dim myDateiname1 As String
        Dim myDateiname2 As String
        Dim myDateiname3 As String
        Dim myDateiname4 As String
        Dim myDateiname5 As String
        Dim myKlartextDatei As String
        Dim myPalmDatei As String
        Dim myWDatei As String
        Dim myWDateiPruefung As String
        Dim myPDASDKarteLaufwerk As String
        Dim myErrString As String
        Dim myFileBuffer As String
        Dim i As Long
        Dim strTanzString As String
        Dim myTaenze() As typeTaenze

        Dim intTanz As Integer
        Dim intComputer As Integer
        Dim intStartnummer As Integer
        Dim intMaxStartnummer As Integer
        Dim intZaehler As Integer
        Dim intStart As Integer
        Dim intLfdTanz As Integer
        Dim intLfdPaar As Integer
        Dim lngTanzOffset As Long
        Dim lngStart As Long

        Dim objDateiInfo As System.IO.FileInfo
        Dim objFileStream As System.IO.FileStream
        Dim BinReader As System.IO.BinaryReader
        Dim BinChars() As Char

        Dim objDateiInfoBackup As System.IO.FileInfo
        Dim objFileStreamBackup As System.IO.FileStream
        Dim BinReaderBackup As System.IO.BinaryReader
        Dim BinCharsBackup() As Char

        Dim datei As Object

        Dim dblWertung As Double
        Dim dblGesamtwertung As Double
        Dim dblPunkte_real As Double

        Dim lngWRNr As Long
        Dim lngWRB As Long
        Dim intAnzTanzProDatei As Integer
        Dim intDatenStart As Integer
        Dim lngDateiLaenge As Long
        Dim lngErgebnis As Long

        Dim strSQL As String
        Dim strDateiString As String

        Dim intMajoritaet As Integer

        Dim strPDASDKarteLaufwerk As String

        Dim objTurnierKlassen As New cTurnierklassen
        Dim objTurnierRunden As New cTurnierrunden
        Dim objTurnierwertung As New cTurnierwertung

        Dim intAkt As Integer

        Dim lngWRWertungen As Integer

        myPalmDatei = ""
        myDateiname1 = ""
        myDateiname2 = ""
        myDateiname3 = ""
        myDateiname4 = ""
        myDateiname = ""
        myKlartextDatei = ""

        ' Score records begin at character 1000 of the file (zero-based index 999) and are spaced
        ' 35 characters apart; the parse loop steps by intAnzTanzProDatei from intDatenStart - 1.
        intDatenStart = 1000
        intAnzTanzProDatei = 35

        lngDateiLaenge = 0
        intAkt = 0
        myFileBuffer = ""
        dblWertung = 0
        lngWRB = 0
        lngWRNr = 0
        lngTanzOffset = 0
        lngStart = 0
        dblPunkte_real = 0
        dblGesamtwertung = 0
        lngWRWertungen = 0
        intMajoritaet = 1
        strDateiString = ""

        ' Rows are start numbers 0..2000 and columns are dance numbers 0..10. Column 0 only flags
        ' that a start number appeared in the file. A start number above 2000 or a dance above 10
        ' raises an index error, which sends control to the recovery path.
        Dim Wertung(2000, 10) As Double

        Dim lngTurnierNr As Long
        Dim lngTurnierSt As Long
        Dim lngTurnierRunde As Long

        Logging.LogPerformanceWrite("WertungDbLesen-" & "001" & "-" & "Beginn" & Str(xNr) & "/" & Str(xZeile), 101)

        If myWDateiPruefung <> "" Then
            MessageBox.Show("Variablen nicht gelöscht!")
        End If

        myWDateiPruefung = "ABC"

        'Anmerkung 06.01.2005 - muss von der lesenden Seite gelöscht werden

        On Error GoTo ErrorHandler

        myErrString = "ORIG"
        myWDatei = ""

        ' This drive prefix builds the default input name and every output name beside it. The
        ' backup and plain-text files instead go under the data directory's PalmBackup folder.
        myPDASDKarteLaufwerk = PrivIniLesen("PDASDKarteLaufwerk", "***NICHTDEFINIERT***", "")
        If xWDbDateiname <> "" Then
            myWDatei = xWDbDateiname
        Else
            myWDatei = myPDASDKarteLaufwerk & "DRANOVAN_WertungDB.txt"
        End If


        '21.01.2009 - wenn kein Programm in Www-Server, dann keine Verzeichnisnamen ändern

        strPDASDKarteLaufwerk = PrivIniLesen("DataDir", "%AppPath", "")

        ' An empty DataDir setting falls back to the application folder. The trailing backslash
        ' lets the folder be joined directly to file names.
        If strPDASDKarteLaufwerk = "" Then
            strPDASDKarteLaufwerk = My.Application.Info.DirectoryPath & "\"
        End If

        ' With a path that ends in a backslash, Dir returns the first ordinary file in that
        ' folder. An empty or missing folder therefore both show message 31061 and end the import
        ' before any file is touched.
        If Dir(strPDASDKarteLaufwerk) = "" Then
            ' hier Meldung ausgeben und beenden

            HWS.X = DoMsg(31061, strPDASDKarteLaufwerk)

            Exit Sub

        End If


        ' PalmBackup holds the Palm SQL file, the plain-text log and one of the backup copies, so
        ' it must exist before any of them is opened or copied.
        myDateiname5 = strPDASDKarteLaufwerk & "PalmBackup\"
        If Not System.IO.Directory.Exists(myDateiname5) Then
            System.IO.Directory.CreateDirectory(myDateiname5)
        End If

        '*****************************

        If System.IO.File.Exists(myWDatei) Then

            ' The creation time is taken before reading. Near the end it is compared again, so
            ' that a file replaced in the meantime is not deleted.
            datei = System.IO.File.GetCreationTime(myWDatei)

            'Tanzanzahl ermitteln

            objTurnierKlassen.Nr = xNr
            objTurnierKlassen.Zeile = xZeile
            objTurnierKlassen.SeekNr()


            ' The caller's xNr/xZeile select the class. TaenzeErmitteln fills myTaenze (used from
            ' index 1) and the dance count for it; only this list comes from the parameters.
            Call TaenzeErmitteln(objTurnierKlassen.AlterNr, objTurnierKlassen.KlasseNr, objTurnierKlassen.DisziplinNr, objTurnierKlassen.TurnierartNr, myTaenze, lngAnzahlTaenze, , , xNr, xZeile, xRunde)

            ' More than five dances counts as a doubled list. All entries go into the dance
            ' string, but only half are looped per couple. The Integer assignment rounds to even:
            ' 10 gives 5, 7 gives 4 (3.5 rounds up), 9 gives 4 (4.5 rounds down).
            If lngAnzahlTaenze > 5 Then
                lngAnzahlRunden = lngAnzahlTaenze
                lngAnzahlTaenze = lngAnzahlTaenze / 2
            Else
                lngAnzahlRunden = lngAnzahlTaenze
            End If

            strTanzString = ""

            ' strTanzString joins the abbreviations of all lngAnzahlRunden entries with ";". It is
            ' stored as Tanz_str in every output, with single quotes doubled when it is placed in
            ' SQL.
            For i = 1 To lngAnzahlRunden

                If strTanzString <> "" Then
                    strTanzString = strTanzString & ";"
                End If

                strTanzString = strTanzString & myTaenze(i).Abk

            Next i

            'Turnierinformationen laden

            lngWRB = StammdatenLesen("wr", myWDatei)       'WR-Nr.
            ' Tournament number, stage and round read from the file itself, not the
            ' xNr/xZeile/xRunde arguments, key every output name and database row. The dance
            ' offset shifts both the parsed dance numbers and the output loops.
            lngTurnierNr = StammdatenLesen("nr", myWDatei)      'Turnier-Nr.
            lngTurnierSt = StammdatenLesen("z", myWDatei)       'Turnierstufe
            lngTurnierRunde = StammdatenLesen("r", myWDatei)     'Turnierrunde
            lngTanzOffset = StammdatenLesen("tanzoffset", myWDatei) 'Tanz-Offset

            Logging.LogPerformanceWrite("WertungDbLesen-" & "003" & "-" & "Wertung " & Str(lngTurnierSt) & "/" & Str(lngTurnierRunde) & "/" & Str(lngWRB), 101)

            ' The loaded round supplies Wertungsart (chooses the majority path for xArt 1) and
            ' Auswertungsart (suppresses the zero-score warning).
            objTurnierRunden.Nr = lngTurnierNr
            objTurnierRunden.Zeile = lngTurnierSt
            objTurnierRunden.Runde = lngTurnierRunde
            objTurnierRunden.SeekNr()

            'Dateinamen für die Ausgabe festlegen

            myDateiname1 = myPDASDKarteLaufwerk & "DRANOVAN_WertungDB_" & Format(lngTurnierNr, "0000_") & Format(lngTurnierSt, "000_") & Format(lngTurnierRunde, "00_") & Format(lngWRB, "00") & ".txt"
            myDateiname2 = myPDASDKarteLaufwerk & "Defekt_DRANOVAN_WertungDB_" & Format(lngTurnierNr, "0000_") & Format(lngTurnierSt, "000_") & Format(lngTurnierRunde, "00_") & Format(lngWRB, "00") & ".txt"
            myDateiname3 = myPDASDKarteLaufwerk & "BackupWDb_" & Format(lngTurnierNr, "0000_") & Format(lngTurnierSt, "000_") & Format(lngTurnierRunde, "000_") & Format(lngWRB, "000") & ".txt"
            myDateiname4 = myDateiname5 & "DRANOVAN_WertungDB_" & Format(lngTurnierNr, "0000_") & Format(lngTurnierSt, "000_") & Format(lngTurnierRunde, "00_") & Format(lngWRB, "00") & ".txt"

            myDateiname = myPDASDKarteLaufwerk & "_DRANOVAN-W-klartext.txt"
            ' The plain-text log is opened in APPEND mode. Lines from repeated imports of the same
            ' judge accumulate in one file per tournament, stage, round and judge.
            myKlartextDatei = myDateiname5 & "_DRANOVAN-" & lngTurnierNr.ToString("0000") & "_" & lngTurnierSt.ToString("000") & "_" & lngTurnierRunde.ToString("00") & "_" & lngWRB.ToString("00") & "_-W-klartext.txt"

            If xArt = 2 Then
                ' For the example keys above this gives Palm_00120030105.SQL in PalmBackup. Unlike
                ' the log, it is opened in OUTPUT mode.
                myPalmDatei = myDateiname5 & "Palm_" & Format(lngTurnierNr, "0000") & Format(lngTurnierSt, "000") & Format(lngTurnierRunde, "00") & Format(lngWRB, "00") & ".SQL"
                myFileNr1 = SeqFileOpen(myPalmDatei, "OUTPUT", "WRITE")
            End If


            ' *****************************************************
            ' *                                                   *
            ' *  Öffnen Klartext-Datei                            *
            ' *                                                   *
            ' *****************************************************

            myFileNr = SeqFileOpen(myKlartextDatei, "APPEND", "WRITE")

            'Wertungen aus Datei laden

            objDateiInfo = New System.IO.FileInfo(myWDatei)
            ' BinaryReader decodes characters with its default UTF-8 encoding. Record positions
            ' below are character positions, which match byte offsets only while the file holds
            ' single-byte characters.
            lngDateiLaenge = objDateiInfo.Length
            objFileStream = New System.IO.FileStream(myWDatei, System.IO.FileMode.Open, System.IO.FileAccess.Read)
            BinReader = New System.IO.BinaryReader(objFileStream)
            BinChars = BinReader.ReadChars(lngDateiLaenge)
            BinReader.Close()
            objFileStream.Close()

            For i = 0 To BinChars.GetUpperBound(0)
                myFileBuffer = myFileBuffer & BinChars(i)
            Next

            intTanz = 0      ' laufende Tanz-Nr.
            intComputer = 0
            intZaehler = 0
            intStart = 0
            intStartnummer = 0 ' laufende Startnummer
            intLfdTanz = 0
            intLfdPaar = 0
            intZaehler = 0

            ' dblGesamtwertung keeps the lowest score seen, starting from the 99999 sentinel.
            ' dblPunkte_real sums all scores and is written to the log entries.
            dblGesamtwertung = 99999 ' Höchste Wertung
            dblPunkte_real = 0

        Else

            ' Without an input file, nothing is written, copied or updated. Only the end log entry
            ' and the cleared status text remain.
            GoTo FileEnde

        End If

WertungDbLesen002:

        ' From here until evaluation, any error is treated as a damaged file and goes straight to
        ' the recovery at Datei_nicht_gefunden. The outer ErrorHandler, with its Resume Next for
        ' error 5, does not apply here.
        On Error GoTo Datei_nicht_gefunden

        'Wertungen in fest definierten Abständen mit jeweils "intAnzTanzProDatei" Daten abholen

        intMaxStartnummer = 0

        ' Fields within a record, zero-based from intAkt: dance at +14 (2 chars), computer at +16
        ' (2), start number at +18 (4), score at +22 (2). For the first record (intAkt 999) the
        ' score is at 1021–1022. A tail of two or more characters that is shorter than a record
        ' makes a Substring call throw. A file under 1000 characters yields no couples.
        For intAkt = intDatenStart - 1 To myFileBuffer.Length - 2 Step intAnzTanzProDatei

            'Tanz

            intTanz = Convert.ToInt32(myFileBuffer.Substring(intAkt + 13 + 1, 2)) + lngTanzOffset

            'Computer

            intComputer = Convert.ToInt32(myFileBuffer.Substring(intAkt + 15 + 1, 2))

            'Startnummer

            intStartnummer = Convert.ToInt32(myFileBuffer.Substring(intAkt + 17 + 1, 4))

            ' The evaluation loop only runs up to the largest start number seen.
            If intMaxStartnummer < intStartnummer Then
                intMaxStartnummer = intStartnummer
            End If

            'Wertung aus der Datei laden

            dblWertung = Convert.ToInt32(myFileBuffer.Substring(intAkt + 21 + 1, 2))

            ' A score of 99 is reported and logged but still stored and summed like any other
            ' value.
            If dblWertung = 99 Then
                lngErgebnis = DoMsg(31083, dblWertung.ToString & " bei Tanz = " & (intTanz + lngTanzOffset).ToString & " / Paar = " & intStartnummer.ToString)
                Call LogfileSchreiben("WP", "Wertung 99 gefunden", Str(lngWRB), Str(dblPunkte_real), Aktuell.Nr, Aktuell.Zeile, Aktuell.Runde, xTanzAbgeschlossen)
            End If

            ' A zero score for a real couple is reported only on a non-"M" evaluation and only for
            ' dances up to xTanzAbgeschlossen. Zeros for dances still running are expected.
            If dblWertung = 0 And intStartnummer <> 0 And objTurnierRunden.Auswertungsart <> "M" Then

                'Wenn Wertung 0 und Startnummer != 0 und nicht Majorität, dann:

                If Not intTanz > xTanzAbgeschlossen Then

                    lngErgebnis = DoMsg(31083, dblWertung.ToString & " bei Tanz = " & intTanz.ToString & " / Paar = " & intStartnummer.ToString)

                    Call LogfileSchreiben("WP", "Wertung 0 gefunden bei Paar " & intStartnummer.ToString, Str(lngWRB), (intTanz + lngTanzOffset).ToString, Aktuell.Nr, Aktuell.Zeile, Aktuell.Runde, xTanzAbgeschlossen)

                End If

            End If

            dblPunkte_real = dblPunkte_real + dblWertung

            If dblGesamtwertung > dblWertung Then    ' wenn dblGesamtwertung > aktueller Einzelwert
                dblGesamtwertung = dblWertung          ' dblGesamtwertung durch dblWertung ersetzen
            End If

            'Wertung in das Array übernehmen

            Wertung(intStartnummer, 0) = 1
            ' If a start number and dance appear again later in the file, the later record
            ' overwrites the earlier score.
            Wertung(intStartnummer, intTanz) = dblWertung

        Next intAkt


        ' *****************************************************
        ' *                                                   *
        ' *  Auswerten des Arrays                             *
        ' *                                                   *
        ' *****************************************************

        On Error GoTo ErrorHandler

        intZaehler = 0

        ' Start number 0 is flagged during parsing but skipped here, because the loop starts at 1.
        For intStartnummer = 1 To intMaxStartnummer

            If Wertung(intStartnummer, 0) = 1 Then

                Select Case xArt

                    'Wertungen direkt einlesen

                    Case 1 'datenverbund

                        ' Example for the dance range used below: offset 5 and 5 dances loop over
                        ' dances 6..10, giving columns Platz_06..Platz_10.
                        If objTurnierRunden.Wertungsart = "M" Then
                            intMajoritaet = 1
                        Else
                            intMajoritaet = 0
                        End If


                        If intMajoritaet = 1 Then

                            For intTanz = 1 + lngTanzOffset To lngAnzahlTaenze + lngTanzOffset

                                ' Example line: tournament 12, stage 3, round 1, judge 5, dance 2,
                                ' couple 7, score 4 gives "0012-003-001-005-002:0007:4".
                                strDateiString = lngTurnierNr.ToString("0000") & "-" _
                                    & lngTurnierSt.ToString("000") & "-" _
                                    & lngTurnierRunde.ToString("000") & "-" _
                                    & lngWRB.ToString("000") & "-" _
                                    & intTanz.ToString("000") _
                                    & ":" & intStartnummer.ToString("0000") _
                                    & ":" & Wertung(intStartnummer, intTanz)

                                Call SeqFileWrite(myFileNr, strDateiString)

                            Next intTanz

                            'Insert schreiben

                            strSQL = "INSERT INTO Wertung SET "

                            'Schleife für die Tänze innerhalb der Runde

                            For intTanz = 1 + lngTanzOffset To lngAnzahlTaenze + lngTanzOffset

                                ' Every dance in range is written, including zero scores, so a
                                ' re-import overwrites all Platz columns of the row.
                                strSQL = strSQL & "Platz_" & VB6.Format(intTanz, "00") & " = " & Wertung(intStartnummer, intTanz) & ", "

                            Next intTanz

                            'Abschließendes Komma löschen

                            If Right(Trim(strSQL), 1) = "," Then

                                ' Each pair ends in ", ". Trim leaves the comma as the last
                                ' character, and it is removed before the fixed columns are
                                ' appended.
                                strSQL = Left(Trim(strSQL), Len(Trim(strSQL)) - 1)

                            End If

                            ' The SET-style INSERT with ON DUPLICATE KEY UPDATE inserts the
                            ' couple's row or, if the key already exists, rewrites the same Platz
                            ' columns and Tanz_str. Importing the same judge twice therefore does
                            ' not add rows.
                            strSQL = strSQL & ", Tanz_str = '" & Replace(strTanzString, "'", "''") _
                                    & "', Nr = " & lngTurnierNr _
                                    & ", Zeile = " & lngTurnierSt _
                                    & ", Runde = " & lngTurnierRunde _
                                    & ", Startnummer = " & intStartnummer _
                                    & ", WRichter = " & lngWRB _
                                    & " ON DUPLICATE KEY UPDATE "

                            'Schleife für die Tänze innerhalb der Runde

                            For intTanz = 1 + lngTanzOffset To lngAnzahlTaenze + lngTanzOffset

                                strSQL = strSQL & "Platz_" & VB6.Format(intTanz, "00") & " = " & Wertung(intStartnummer, intTanz) & ", "

                            Next intTanz

                            'Abschließendes Komma löschen

                            If Right(Trim(strSQL), 1) = "," Then

                                strSQL = Left(Trim(strSQL), Len(Trim(strSQL)) - 1)

                            End If

                            strSQL = strSQL & ", Tanz_str = '" & Replace(strTanzString, "'", "''") & "';"

                            Call DbXExecute(dbDRANOVAN, strSQL, 64, 0)

                        Else

                            'Wertung direkt in Tabelle einfügen

                            objTurnierwertung.Nr = lngTurnierNr
                            ' Non-majority results go through cTurnierwertung. Key fields, Art and
                            ' Tanz_Str are set once; only Tanz and Wertung change per dance.
                            objTurnierwertung.Zeile = lngTurnierSt
                            objTurnierwertung.Runde = lngTurnierRunde
                            objTurnierwertung.WRNr = lngWRB
                            objTurnierwertung.Startnummer = intStartnummer
                            objTurnierwertung.Art = objTurnierRunden.Wertungsart
                            objTurnierwertung.Tanz_Str = strTanzString

                            For intTanz = 1 + lngTanzOffset To lngAnzahlTaenze + lngTanzOffset

                                objTurnierwertung.Tanz = intTanz
                                objTurnierwertung.Wertung = Wertung(intStartnummer, intTanz)
                                ' Save runs once per dance, so each dance is its own record. A
                                ' plain-text line is written right after each save.
                                objTurnierwertung.Save()

                                strDateiString = lngTurnierNr.ToString("0000") & "-" _
                                    & lngTurnierSt.ToString("000") & "-" _
                                    & lngTurnierRunde.ToString("000") & "-" _
                                    & lngWRB.ToString("000") & "-" _
                                    & intTanz.ToString("000") _
                                    & ":" & intStartnummer.ToString("0000") _
                                    & ":" & Wertung(intStartnummer, intTanz)

                                Call SeqFileWrite(myFileNr, strDateiString)

                            Next intTanz

                        End If


                    Case 2

                        'Palmdaten erzeugen

                        strSQL = "INSERT INTO Wertung (Nr, Zeile, Runde, Startnummer, WRichter, "

                        ' Only dances with a nonzero score become columns. The value loop below
                        ' uses the same test, so columns and values stay paired. Example: scores
                        ' 3, 0, 5 for dances 1–3 give columns Platz_01, Platz_03 and values 3, 5.
                        For intTanz = 1 + lngTanzOffset To lngAnzahlTaenze + lngTanzOffset

                            If Wertung(intStartnummer, intTanz) <> 0 Then

                                strSQL = strSQL & "Platz_" & VB6.Format(intTanz, "00") & ", "

                            End If


                        Next intTanz

                        If Right(Trim(strSQL), 1) = "," Then

                            strSQL = Left(Trim(strSQL), Len(Trim(strSQL)) - 1)

                        End If

                        ' The fixed columns are listed after the Platz columns and their values
                        ' follow the same order, with Tanz_str closing both lists.
                        strSQL = strSQL & ", Tanz_str) VALUES (" _
                                    & lngTurnierNr & ", " _
                                    & lngTurnierSt & ", " _
                                    & lngTurnierRunde & ", " _
                                    & intStartnummer & ", " _
                                    & lngWRB & ", "

                        'Schleife für die Tänze innerhalb der Runde
                        'Unterschied: hier gibt es nur so viel Wertungen je Paar, wie auch Tänze getanzt werden
                        'also mit der Wertungszahl in der Schleife gehen!

                        For intTanz = 1 + lngTanzOffset To lngAnzahlTaenze + lngTanzOffset

                            If Wertung(intStartnummer, intTanz) <> 0 Then
                                strSQL = strSQL & Wertung(intStartnummer, intTanz) & ", "
                            End If

                        Next intTanz

                        'Abschließendes Komma löschen

                        If Right(Trim(strSQL), 1) = "," Then

                            strSQL = Left(Trim(strSQL), Len(Trim(strSQL)) - 1)

                        End If

                        strSQL = strSQL & ", '" & Replace(strTanzString, "'", "''") & "');"

                        'Datei sequentiell beschreiben

                        Call SeqFileWrite(myFileNr1, strSQL)

                        ' These ByRef results are set only in xArt 2 and only when at least one
                        ' couple was written. Otherwise the caller's values remain unchanged.
                        xPalmNr = lngTurnierNr
                        xPalmZeile = lngTurnierSt
                        xPalmRunde = lngTurnierRunde

                End Select

                ' The trailing "." is the character the spinner below replaces.
                If glbDRANOVANForm.txtSyncStatus.Text = "" Then
                    glbDRANOVANForm.txtSyncStatus.Text = "Wertungen werden gelesen ."
                End If

                ' The counter starts at 0, so the first couple shows "+". After that it cycles I,
                ' /, -, \ and resets to 0 after "\", then increments back to 1. Each step replaces
                ' only the last character of the status text.
                Select Case lngWRWertungen

                    Case 1

                        glbDRANOVANForm.txtSyncStatus.Text = Left(glbDRANOVANForm.txtSyncStatus.Text, Len(glbDRANOVANForm.txtSyncStatus.Text) - 1) & "I"

                    Case 2

                        glbDRANOVANForm.txtSyncStatus.Text = Left(glbDRANOVANForm.txtSyncStatus.Text, Len(glbDRANOVANForm.txtSyncStatus.Text) - 1) & "/"

                    Case 3

                        glbDRANOVANForm.txtSyncStatus.Text = Left(glbDRANOVANForm.txtSyncStatus.Text, Len(glbDRANOVANForm.txtSyncStatus.Text) - 1) & "-"

                    Case 4

                        glbDRANOVANForm.txtSyncStatus.Text = Left(glbDRANOVANForm.txtSyncStatus.Text, Len(glbDRANOVANForm.txtSyncStatus.Text) - 1) & "\"

                        lngWRWertungen = 0

                    Case Else

                        glbDRANOVANForm.txtSyncStatus.Text = Left(glbDRANOVANForm.txtSyncStatus.Text, Len(glbDRANOVANForm.txtSyncStatus.Text) - 1) & "+"

                        lngWRWertungen = 0

                End Select

                glbDRANOVANForm.txtSyncStatus.Refresh()

                lngWRWertungen = lngWRWertungen + 1

            End If

        Next intStartnummer

DateienSchliessen:

        ' Recovery can also resume here after the manual plain-text import, so closing, backups
        ' and database updates still run.
        If xArt = 2 Then

            Call SeqFileClose(myFileNr1)
            ' Handles are zeroed so the recovery code's "<> 0" checks do not close a file twice.
            myFileNr1 = 0

        End If

        Call SeqFileClose(myFileNr)
        myFileNr = 0

        ' *****************************************************
        ' *  Die ursprüngliche Datei umsortieren:             *
        ' *                                                   *
        ' *  1. die bearbeitete Datei DRANOVAN_WertungDB.txt       *
        ' *    löschen (Backup?)                              *
        ' *  2. die Datei in DRANOVAN_WertungDB_... umbenennen     *
        ' *    und in Backup-Verzeichnis speichern            *
        ' *                                                   *
        ' *****************************************************

        If System.IO.File.Exists(myDateiname1) Then
            ' File.Copy without overwrite fails when the target exists, so the old copy is deleted
            ' first. The same applies to the PalmBackup copy below.
            System.IO.File.Delete(myDateiname1)
        End If

        '03.02.2010 - Programmparameter AKTUELL.STARTNETSHARESCAN aktiv, dann hier kein Backup anlegen

        If Not Aktuell.StartNetShareScan = "J" Then
            ' With StartNetShareScan set to "J", no copy is left on the card drive. The old copy
            ' there has already been deleted above.
            System.IO.File.Copy(myWDatei, myDateiname1)
        End If

        ' This PalmBackup copy is always made and is the one kept for restoring the database.
        If System.IO.File.Exists(myDateiname4) Then
            System.IO.File.Delete(myDateiname4)
        End If

        ' Backup-Datei, damit schnell die Datenbank wiederhergestellt werden kann
        '2004-02-27

        System.IO.File.Copy(myWDatei, myDateiname4)

        '05.04.2005
        ' Nochmal prüfen, ob die Datei schon zurückgeschrieben wurde

        If datei = System.IO.File.GetCreationTime(myWDatei) Then
            ' After recovery, myWDatei names the BackupWDb_ file, so the copies above and this
            ' check and delete apply to that file. The stored time still belongs to the original
            ' input.
            System.IO.File.Delete(myWDatei)

            'Wenn die Datei gelöscht wurde, auch die vorhandene lock-Datei löschen

            Dim lockDateiname As String
            ' The lock file shares the input's name with the extension "lock" and is removed only
            ' when the input itself was deleted.
            lockDateiname = FileNewExtension(myWDatei, "lock")

            If System.IO.File.Exists(lockDateiname) Then
                System.IO.File.Delete(lockDateiname)
            End If

        Else

            ' The file is kept if its creation time changed during the import, because a newer
            ' file may have been written in the meantime.
            Call LogfileSchreiben("WERR", "Datei " & myWDatei & " nicht gelöscht - unterschiedliche Timestamps: " & datei & " vs " & System.IO.File.GetCreationTime(myWDatei), Str(lngWRB), Str(dblPunkte_real), Aktuell.Nr, Aktuell.Zeile, Aktuell.Runde, xTanzAbgeschlossen)

        End If


        'Wertung ermitteln

        If xWertungErmitteln = 1 Then

            ' Scores are evaluated only on request, using the keys read from the file and the
            ' caller's judge number xWRNr.
            WertungErmitteln(lngTurnierNr, lngTurnierSt, lngTurnierRunde, xWRNr, lngAnzahlTaenze, xTanzAbgeschlossen, xArt)

        End If

        ' ****************************************************************************
        ' *                                                                          *
        ' *  Kennzeichnen der bearbeiteten Wertungen in Turnier_WR_Aktion            *
        ' *                                                                          *
        ' ****************************************************************************

        xIPAdresse = Replace(xIPAdresse, "\", "\\")
        ' Backslashes are doubled before quotes are doubled, so a backslash in the device data is
        ' not taken as an escape character inside the SQL string literals below.
        xAkkuStatus = Replace(xAkkuStatus, "\", "\\")
        xMemory = Replace(xMemory, "\", "\\")

        ' When all dances of the round are done, the row moves to aktion 99. This happens only
        ' from aktion 2 or 3, so other states are not overwritten. Otherwise only progress and
        ' device data are updated.
        If lngAnzahlTaenze <= xTanzAbgeschlossen Then

            If lngTanzOffset > 0 Then

                ' A positive dance offset addresses the Turnier_WR_Aktion row at the caller's
                ' xZeile plus 90 instead of the stage read from the file. The else branch below
                ' uses the file's stage.
                strSQL = "UPDATE Turnier_WR_Aktion SET aktion = 99, " & _
                    "    TanzAbgeschlossen = " & xTanzAbgeschlossen & ", " & _
                    "    ipadresse = '" & Replace(xIPAdresse, "'", "''") & "', " & _
                    "    akkustatus = '" & Replace(xAkkuStatus, "'", "''") & "', " & _
                    "    mem = '" & Replace(xMemory, "'", "''") & "' " & _
                    "WHERE Nr = " & lngTurnierNr & " " & _
                    " AND Zeile = " & xZeile + 90 & " " & _
                    " AND Runde = " & lngTurnierRunde & " " & _
                    " AND WRichter = " & lngWRB & " " & _
                    " AND (aktion = 2 OR aktion = 3);"

            Else

                strSQL = "UPDATE Turnier_WR_Aktion SET aktion = 99, " & _
                    "    TanzAbgeschlossen = " & xTanzAbgeschlossen & ", " & _
                    "    ipadresse = '" & Replace(xIPAdresse, "'", "''") & "', " & _
                    "    akkustatus = '" & Replace(xAkkuStatus, "'", "''") & "', " & _
                    "    mem = '" & Replace(xMemory, "'", "''") & "' " & _
                    "WHERE Nr = " & lngTurnierNr & " " & _
                    " AND Zeile = " & lngTurnierSt & " " & _
                    " AND Runde = " & lngTurnierRunde & " " & _
                    " AND WRichter = " & lngWRB & " " & _
                    " AND (aktion = 2 OR aktion = 3);"

            End If

            lngErgebnis = DbXExecute(dbDRANOVAN, strSQL, 0, 0)

        Else

            ' The same split by dance offset applies to the progress-only update.
            If lngTanzOffset > 0 Then

                strSQL = "UPDATE Turnier_WR_Aktion SET " & _
                    "TanzAbgeschlossen = " & xTanzAbgeschlossen & ", " & _
                    "    ipadresse = '" & Replace(xIPAdresse, "'", "''") & "', " & _
                    "    akkustatus = '" & Replace(xAkkuStatus, "'", "''") & "', " & _
                    "    mem = '" & Replace(xMemory, "'", "''") & "' " & _
                    "WHERE Nr = " & lngTurnierNr & " " & _
                    " AND Zeile = " & xZeile + 90 & " " & _
                    " AND Runde = " & lngTurnierRunde & " " & _
                    " AND WRichter = " & lngWRB & ";"

            Else

                strSQL = "UPDATE Turnier_WR_Aktion SET " & _
                    "TanzAbgeschlossen = " & xTanzAbgeschlossen & ", " & _
                    "    ipadresse = '" & Replace(xIPAdresse, "'", "''") & "', " & _
                    "    akkustatus = '" & Replace(xAkkuStatus, "'", "''") & "', " & _
                    "    mem = '" & Replace(xMemory, "'", "''") & "' " & _
                    "WHERE Nr = " & lngTurnierNr & " " & _
                    " AND Zeile = " & lngTurnierSt & " " & _
                    " AND Runde = " & lngTurnierRunde & " " & _
                    " AND WRichter = " & lngWRB & ";"


            End If

            lngErgebnis = DbXExecute(dbDRANOVAN, strSQL, 0, 0)

        End If


        ' The import log records the mode, the judge and the summed scores for the current
        ' tournament.
        Call LogfileSchreiben("WP", "Wertung einlesen PDA Art = " & Trim(xArt), Str(lngWRB), Str(dblPunkte_real), Aktuell.Nr, Aktuell.Zeile, Aktuell.Runde, xTanzAbgeschlossen)

FileEnde:

        ' Every path ends here, including a missing input file and each abort in recovery. The
        ' status text cleared below was only filled while couples were processed.
        Logging.LogPerformanceWrite("WertungDbLesen-" & "005" & "-" & "Ende " & Str(lngTurnierSt) & "/" & Str(lngTurnierRunde) & "/" & Str(lngWRB) & "/" & "Tanz: " & Str(xTanzAbgeschlossen), 101)

        glbDRANOVANForm.txtSyncStatus.Text = ""
        glbDRANOVANForm.txtSyncStatus.Refresh()

        Exit Sub

ErrorHandler:

        ' Error 5 continues with the next statement. Every other error falls through into the
        ' damaged-file recovery below.
        Select Case Err.Number
            Case 5
                Resume Next
        End Select

Datei_nicht_gefunden:

        ' A second failure, while already evaluating the backup copy, ends automatic recovery. The
        ' user may import the plain-text file instead.
        If myErrString = "BACKUP" Then
            MsgBox(Err.Number & ": " & Err.Description, MsgBoxStyle.OkOnly)

            lngErgebnis = MessageBox.Show("Klartext-Datei einlesen?", "DRANOVAN", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2)

            If lngErgebnis = DialogResult.Yes Then
                ' After the manual import, closing, backup copies and database updates still run
                ' from DateienSchliessen.
                frmWertungImportieren.ShowDialog()
                Resume DateienSchliessen
            End If

            Call DoMsg(31079, "Einlesen der Wertungen aus Klartext-Datei / gesamte Einleseroutine")
            If myFileNr1 <> 0 Then Call SeqFileClose(myFileNr1)
            If myFileNr <> 0 Then Call SeqFileClose(myFileNr)

            Resume FileEnde
        End If

        ' On the first failure, the user chooses whether to switch to the backup copy. Declining
        ' closes any open outputs and ends the import.
        lngErgebnis = DoMsg(31086)

        If Not lngErgebnis = DialogResult.Yes Then
            Call DoMsg(31079, "Einlesen der Wertungen für aktuelle Karte")
            If myFileNr1 <> 0 Then Call SeqFileClose(myFileNr1)
            If myFileNr <> 0 Then Call SeqFileClose(myFileNr)
            Resume FileEnde
        End If

        ' The damaged input is renamed to the Defekt_ name only if names were already built, the
        ' input exists and no earlier Defekt_ file is in the way.
        If myDateiname2 <> "" AndAlso System.IO.File.Exists(myWDatei) AndAlso Not System.IO.File.Exists(myDateiname2) Then
            System.IO.File.Move(myWDatei, myDateiname2)
        End If

        myPDASDKarteLaufwerk = PrivIniLesen("PDASDKarteLaufwerk", "***NICHTDEFINIERT***", "")
        ' Recovery reads BackupWDb_ on the card drive, whose round and judge parts use three
        ' digits.
        myWDatei = myDateiname3

        If System.IO.File.Exists(myWDatei) Then

            objDateiInfoBackup = New System.IO.FileInfo(myWDatei)
            lngDateiLaenge = objDateiInfoBackup.Length
            objFileStreamBackup = New System.IO.FileStream(myWDatei, System.IO.FileMode.Open, System.IO.FileAccess.Read)
            BinReaderBackup = New System.IO.BinaryReader(objFileStreamBackup)
            BinCharsBackup = BinReaderBackup.ReadChars(lngDateiLaenge)
            BinReaderBackup.Close()
            objFileStreamBackup.Close()

            myFileBuffer = ""

            For i = 0 To BinCharsBackup.GetUpperBound(0)
                myFileBuffer = myFileBuffer & BinCharsBackup(i)
            Next

        Else

            ' Without a backup copy, the user is told which file is missing, and the import ends
            ' after the open outputs are closed.
            lngErgebnis = DoMsg(31087, myWDatei)
            If myFileNr1 <> 0 Then Call SeqFileClose(myFileNr1)
            If myFileNr <> 0 Then Call SeqFileClose(myFileNr)

            Resume FileEnde

        End If

        'Datei verarbeiten

        myErrString = "BACKUP"

        ' ReDim without Preserve clears every flag and score from the failed pass, so the backup
        ' is parsed into an empty table.
        ReDim Wertung(2000, 10) ' Jetzt die Backup-Datei auswerten

        ' Parsing restarts from the first record of the backup buffer, with the tournament keys
        ' and output files set up during the first pass.
        Resume WertungDbLesen002

    End Sub

End Module
