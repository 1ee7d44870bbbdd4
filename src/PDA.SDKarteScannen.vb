' Watches an SD card drive for judges' cards, keeps the PDA status grid on the main form in step
' with the judge actions stored for the current and the next round, and moves scoring data between
' the database and the card. The routine works in passes. Each pass re-reads Nr, Zeile, Runde and
' Stream from the private settings and repaints the grid when they changed, then treats
' DRANOVAN-PDA.txt on the drive as the sign that a card is inserted. For an inserted card it
' deletes files created before today, runs an optional external command, and uses the WR file on
' the card to pick the judge whose next open action (1 or 2) is carried out through WertungDbLesen
' and WertungDb2SDKarte. With "CONT" the passes repeat after a pause; any other mode runs at most
' one pass.
Option Strict Off
Option Explicit On

Imports System.IO

Partial Module PDA

    ''' <summary>
    ''' Any xArt other than "CONT" behaves like "ONCE". When xForced is set, handling a card reads
    ''' the round label from grid row xGridZeile and shows it in a message. Error number 1 ends the
    ''' routine silently. Any other error is shown, and execution resumes at the statement after the
    ''' one that failed.
    ''' </summary>
    Public Sub SDKarteScannen(ByVal xArt As String, ByVal xForced As Boolean, ByVal xGridZeile As Integer)
        'xArt = "CONT" -> Scan der SD-Karte dauerhaft durchführen, aber nur in bestimmten Abständen
        'xArt = "ONCE" -> Scan nur einmal ausführen

        Dim xAktion As Long
        Dim strAktion As String
        Dim xNr3, xNr2, lLesenNr, lLesenRunde, lLesenZeile, xRunde3, xRunde As Long
        Dim xStatus4, xStatus As String
        Dim lWRNr As Integer
        Dim xWRZusatz As String
        Dim xZeile3, xZeile As Long
        Dim sWRDatei As String
        ' hWRNr, hStartWRNr and xMax hold the Nr, Zeile and Runde from the settings.
        ' hStartstreamnumber, hLaststreamnumber and xStatusOld hold the values the grid was last
        ' painted for, so a difference between the two sets triggers a repaint.
        Dim hWRNr, hStartstreamnumber, xMax, xStatusOld, xStreamMax, hStartWRNr, hLaststreamnumber As Long
        ' AnzVersuche counts action rows, over the whole call, that matched neither the current
        ' nor the next round; nothing in the routine resets it. lCol is the grid row (0 current, 1
        ' next) of the judge cell to recolour.
        Dim AnzVersuche, lCol As Integer
        Dim sDateDst, Datei, strFile As String
        Dim bolWeiter, xScanCard As Boolean
        Dim sSDKarteExternesKommando As String
        Dim xForcedFromRunde, xForcedFromZeile As Long
        Dim lCurrentRow As Integer
        Dim xSDKarteLaufwerk As String
        Dim hScanPauseBeiEinlesen, hScanPauseNormal, lStream As Long
        Dim strStream, strZeile As String
        ' Number of the judge whose card was handled last; 0 means none, so the next card found is
        ' handled.
        Dim lWRNrAktuell As Integer
        Dim pStr As String
        Dim lNum, lSpalte As Integer
        Dim lError As Long
        Dim rstAktion, rstAbfolge2 As DAO.Recordset
        Dim strSQL, xSDRoot As String
        Dim cTR As New cTurnierrunden
        Dim dDateCreated As Date

        On Error GoTo ErrH

        lWRNrAktuell = 0
        lCol = 0
        lCurrentRow = 0

        ' The drive setting is joined directly to file names, so it must end with a separator:
        ' "E:\" gives "E:\DRANOVAN-PDA.txt".
        xSDKarteLaufwerk = PrivIniLesen("PDASDKarteLaufwerk", "***NICHTDEFINIERT***", "")

        sDateDst = xSDKarteLaufwerk & "DRANOVAN-PDA.txt"
        Datei = ""
        sSDKarteExternesKommando = ""

        AnzVersuche = 0
        ' The cached values start at 0, so the first pass repaints unless Nr, Zeile and Runde all
        ' read as 0 (Val of an empty setting gives 0).
        hStartstreamnumber = 0
        hLaststreamnumber = 0
        xStatusOld = 0

        Select Case xArt
            Case "CONT"
                xScanCard = True
            Case "ONCE"
                xScanCard = False
            Case Else
                xScanCard = False
        End Select

        bolWeiter = True

        ' Only an empty setting falls back to the application directory. If Dir finds nothing at
        ' the resulting path, the routine ends with message 31061 before any scanning.
        xSDRoot = PrivIniLesen("DataDir", "%AppPath", "")

        If xSDRoot = "" Then
            xSDRoot = My.Application.Info.DirectoryPath & "\"
        End If
        If Dir(xSDRoot, vbNormal) = "" Then
            HWS.X = DoMsg(31061, xSDRoot)
            Exit Sub
        End If

        'Pausen zwischen zwei Scans (in Sekunden)
        hScanPauseNormal = CLng(CDbl(PrivIniLesen("SDScanPauseNormal", "5", "")) * 1000)
        hScanPauseBeiEinlesen = CLng(CDbl(PrivIniLesen("SDScanPauseBeiEinlesen", "1", "")) * 1000)

        'Aktuelle Nr., Zeile, Runde und Stream ermitteln
        hWRNr = Val(PrivIniLesen("Nr", "", ""))
        hStartWRNr = Val(PrivIniLesen("Zeile", "1", ""))
        xMax = Val(PrivIniLesen("Runde", "", ""))
        xStreamMax = Val(PrivIniLesen("Stream", "", ""))

        Do While bolWeiter
            ' While glbStopAlleSchleifen is set, the whole pass body is skipped and only the loop
            ' condition below is evaluated.
            If Not glbStopAlleSchleifen Then
                ' Repaint only when the round position changed or glbPDAStatusNeuLesen requests
                ' it. Otherwise the previous colours stay on screen.
                If hStartstreamnumber <> hWRNr Or hLaststreamnumber <> hStartWRNr Or xStatusOld <> xMax Or glbPDAStatusNeuLesen Then

                    ' Clearing the flag first means one request causes exactly one repaint.
                    glbPDAStatusNeuLesen = False
                    hStartstreamnumber = hWRNr
                    hLaststreamnumber = hStartWRNr
                    xStatusOld = xMax

                    ' The grid indexer takes (column, row). Each judge number is a column, row 0
                    ' is the current round and row 1 the next round, and column 0 holds the round
                    ' label.
                    For lNum = 0 To glbDRANOVANForm.grdPDAStatus.RowCount - 1
                        For lSpalte = 0 To glbDRANOVANForm.grdPDAStatus.ColumnCount - 1
                            glbDRANOVANForm.grdPDAStatus(lSpalte, lNum).Style.BackColor = System.Drawing.Color.LightBlue
                        Next lSpalte
                    Next lNum

                    ' Label "Zeile/Runde", e.g. Zeile 4, Runde 2 gives "4/2".
                    strZeile = Trim(hStartWRNr) & "/" & Trim(xMax)
                    glbDRANOVANForm.grdPDAStatus(0, 0).Value = strZeile

                    strSQL = "SELECT * FROM Turnier_WR_Aktion WHERE Nr = " & hWRNr & "  AND Zeile = " & hStartWRNr & "  AND Runde = " & xMax & " ORDER BY WRichter;"

                    rstAktion = DbXOpenRecordset(dbDRANOVAN, strSQL, DAO.RecordsetTypeEnum.dbOpenSnapshot, "SDKarteScannen")
                    Do While Not rstAktion.EOF
                        DbTblToKon(rstAktion, xAktion, "Aktion")
                        DbTblToKon(rstAktion, lWRNr, "WRichter")
                        ' Aktion 1 paints the judge cell blue, 2 lime, and 99 white. An unknown
                        ' code shows a message for that row and leaves the cell light blue.
                        Select Case xAktion
                            Case 1
                                glbDRANOVANForm.grdPDAStatus(lWRNr, 0).Style.BackColor = System.Drawing.Color.Blue
                                glbDRANOVANForm.Refresh()
                            Case 2
                                glbDRANOVANForm.grdPDAStatus(lWRNr, 0).Style.BackColor = System.Drawing.Color.Lime
                                glbDRANOVANForm.Refresh()
                            Case 99
                                glbDRANOVANForm.grdPDAStatus(lWRNr, 0).Style.BackColor = System.Drawing.Color.White
                                glbDRANOVANForm.Refresh()
                            Case Else
                                MessageBox.Show("[SDKarteScannen]: Unbekannte Aktion in turnier_wr_aktion gefunden: " & xAktion)
                        End Select
                        rstAktion.MoveNext()
                    Loop
                    Call DbXCloseRecordset(rstAktion)

                    ' cTR is loaded with the current position so SeekNaechsteRunde can supply the
                    ' NaechsteRunde values used for row 1.
                    cTR.Nr = hWRNr
                    cTR.Zeile = hStartWRNr
                    cTR.Runde = xMax
                    cTR.Stream = xStreamMax

                    cTR.SeekNaechsteRunde()

                    strZeile = Trim(cTR.NaechsteRundeZeile) & "/" & Trim(cTR.NaechsteRundeRunde)
                    glbDRANOVANForm.grdPDAStatus(0, 1).Value = strZeile

                    strSQL = "SELECT * FROM Turnier_WR_Aktion WHERE Nr = " & cTR.NaechsteRundeNr & "  AND Zeile = " & cTR.NaechsteRundeZeile & "  AND Runde = " & cTR.NaechsteRundeRunde & " ORDER BY WRichter;"

                    rstAktion = DbXOpenRecordset(dbDRANOVAN, strSQL, DAO.RecordsetTypeEnum.dbOpenSnapshot, "SDKarteScannen")
                    Do While Not rstAktion.EOF
                        DbTblToKon(rstAktion, xAktion, "Aktion")
                        DbTblToKon(rstAktion, lWRNr, "WRichter")
                        Select Case xAktion
                            Case 1
                                glbDRANOVANForm.grdPDAStatus(lWRNr, 1).Style.BackColor = System.Drawing.Color.Blue
                                glbDRANOVANForm.Refresh()
                            Case 2
                                glbDRANOVANForm.grdPDAStatus(lWRNr, 1).Style.BackColor = System.Drawing.Color.Lime
                                glbDRANOVANForm.Refresh()
                            Case 99
                                glbDRANOVANForm.grdPDAStatus(lWRNr, 1).Style.BackColor = System.Drawing.Color.White
                                glbDRANOVANForm.Refresh()
                            Case Else
                                MessageBox.Show("[SDKarteScannen]: Unbekannte Aktion in turnier_wr_aktion gefunden: " & xAktion)
                        End Select
                        rstAktion.MoveNext()
                    Loop
                    Call DbXCloseRecordset(rstAktion)

                Else
                    ' sWRDatei is the WR file name (without .txt) from the last pass that found
                    ' one, and empty before that. The card checks below replace this text within
                    ' the same pass.
                    glbDRANOVANForm.txtSyncStatus.Text = "Bitte SD-Karte " & sWRDatei & " entnehmen!"
                    glbDRANOVANForm.txtSyncStatus.Refresh()
                End If

                ' The presence of DRANOVAN-PDA.txt is what marks a card as inserted.
                If File.Exists(sDateDst) Then
                    'Alte Wertungsdateien von der SD-Karte löschen
                    Datei = xSDKarteLaufwerk & "DRANOVAN_WertungDB_*.txt"

                    ' Dir with a pattern starts the listing and Dir() without arguments continues
                    ' it. Only the date part of the creation time counts, so a file created late
                    ' yesterday is deleted just after midnight. DRANOVAN_WertungDB_neu.txt is kept
                    ' whatever its age.
                    strFile = Dir(Datei, FileAttribute.Normal)
                    Do While strFile <> ""
                        dDateCreated = File.GetCreationTime(xSDKarteLaufwerk & strFile)
                        If dDateCreated.Date < System.DateTime.Today Then
                            'Datei ist von Gestern, wir löschen sie
                            If strFile <> "DRANOVAN_WertungDB_neu.txt" Then
                                File.Delete(xSDKarteLaufwerk & strFile)
                                Debug.Print(xSDKarteLaufwerk & strFile & " von SD-Karte gelöscht")
                            End If
                        End If
                        strFile = Dir()
                    Loop

                    'Gleiches mit den Signature-Dateien machen
                    Datei = xSDKarteLaufwerk & "Signature_*.txt"

                    strFile = Dir(Datei, FileAttribute.Normal)
                    Do While strFile <> ""
                        dDateCreated = File.GetCreationTime(xSDKarteLaufwerk & strFile)
                        If dDateCreated.Date < System.DateTime.Today Then
                            File.Delete(xSDKarteLaufwerk & strFile)
                            Debug.Print(xSDKarteLaufwerk & strFile & " von SD-Karte gelöscht")
                        End If
                        strFile = Dir()
                    Loop

                    'Und jetzt die Backups löschen
                    Datei = xSDKarteLaufwerk & "BackupWDb_*.txt"

                    strFile = Dir(Datei, FileAttribute.Normal)
                    Do While strFile <> ""
                        dDateCreated = File.GetCreationTime(xSDKarteLaufwerk & strFile)
                        If dDateCreated.Date < System.DateTime.Today Then
                            File.Delete(xSDKarteLaufwerk & strFile)
                            Debug.Print(xSDKarteLaufwerk & strFile & " von SD-Karte gelöscht")
                        End If
                        strFile = Dir()
                    Loop

                    'Externes Kommando ausführen
                    sSDKarteExternesKommando = PrivIniLesen("SDExternesKommando", "", "")

                    If sSDKarteExternesKommando <> "" Then
                        ' With Wait set and no timeout, Shell blocks until the command has
                        ' finished.
                        Call Shell(sSDKarteExternesKommando, AppWinStyle.NormalNoFocus, True, -1)
                    End If

                    ' Stream is re-read so the search uses the current stream, e.g. Stream 3
                    ' searches "WR03*.txt". If several files match, only the first name Dir
                    ' returns is used.
                    xStreamMax = Val(PrivIniLesen("Stream", "", ""))

                    sWRDatei = Dir(xSDKarteLaufwerk & "WR" & xStreamMax.ToString("00") & "*.txt", FileAttribute.Normal)

                    If sWRDatei <> "" Then

                        glbDRANOVANForm.txtSyncStatus.Text = sWRDatei & " gefunden ...."
                        glbDRANOVANForm.txtSyncStatus.Refresh()

                        ' From here on sWRDatei is the bare name, which both the parsing below and
                        ' the status texts use.
                        sWRDatei = ReplaceString(sWRDatei, ".txt", "")

                        'Aktuelle Nr., Zeile, Runde und Stream erneut einlesen
                        hWRNr = Val(PrivIniLesen("Nr", "", ""))
                        hStartWRNr = Val(PrivIniLesen("Zeile", "1", ""))
                        xMax = Val(PrivIniLesen("Runde", "", ""))
                        xStreamMax = Val(PrivIniLesen("Stream", "", ""))

                        ' Example: "WR0307B" gives stream 3, judge 7 and suffix "B". "WR0307"
                        ' gives stream 3, judge 7 and the default suffix "A".
                        If Len(sWRDatei) > 4 Then
                            'Dateiname enthält Stream, WR-Nr. und WR-Zusatz
                            lStream = Val(Mid(sWRDatei, 3, 2))
                            lWRNr = Val(Mid(sWRDatei, 5, 2))
                            If Len(sWRDatei) > 6 Then
                                xWRZusatz = Mid(sWRDatei, 7, 1)
                            Else
                                xWRZusatz = "A"
                            End If
                        Else
                            ' For a name of four characters or fewer the two digits after "WR" are
                            ' taken as the judge and the stream is 1. xWRZusatz is not assigned in
                            ' this branch, so it keeps its earlier value.
                            lStream = 1
                            lWRNr = Val(Mid(sWRDatei, 3, 2))
                        End If

                        ' A judge number of 0 ends the whole routine, including continuous mode,
                        ' without the end-of-scan text.
                        If lWRNr = 0 Then
                            MessageBox.Show("[SDKarteScannen]: hWRNr = 0 -> Routine wird beendet")
                            Exit Sub
                        End If

                        'Jede Karte eines WR wird nur einmal verarbeitet, bis sie entnommen wurde
                        If lWRNrAktuell <> lWRNr Then

                            ' This judge is remembered until a pass finds no DRANOVAN-PDA.txt, so a
                            ' card left in the drive is handled once and then only gets the remove
                            ' prompt. A card from a different judge is handled at once.
                            lWRNrAktuell = lWRNr
                            lCol = 0

                            ' Finds the judge's first open action in Reihenfolge order. It must be
                            ' for the current Nr, the card's stream and suffix, have Aktion other
                            ' than 99, and have Status L or W.
                            strSQL = "SELECT TOP 1 * FROM qwraktion" & " Where (((qwraktion.Nr) = " & hWRNr & ")" & " " _
                                & "And ((qwraktion.WRichter) = " & lWRNr & ")" & " " _
                                & "And ((qwraktion.aktion) <> 99)" & " " _
                                & "And ((qwraktion.Stream) = " & lStream & ")" & " " _
                                & "And ((qwraktion.Status) = 'L')" & " " _
                                & "And (qwraktion.WRZusatz = '" & Replace(xWRZusatz, "'", "''") & "')" & ")" & " " _
                                & "Or (((qwraktion.Nr) = " & hWRNr & ")" & " " _
                                & "And ((qwraktion.WRichter) = " & lWRNr & ")" & " " _
                                & "And ((qwraktion.aktion) <> 99)" & " " _
                                & "And ((qwraktion.Stream) = " & lStream & ")" & " " _
                                & "And ((qwraktion.Status) = 'W')" & " " _
                                & "And (qwraktion.WRZusatz = '" & Replace(xWRZusatz, "'", "''") & "')" & ")" & " " _
                                & "ORDER BY qwraktion.Reihenfolge;"
                            rstAktion = DbXOpenRecordset(dbDRANOVAN, strSQL, DAO.RecordsetTypeEnum.dbOpenDynaset, "SDKarteScannen")

                            ' If no row carries the card's suffix, the search is repeated for rows
                            ' without a suffix, so judges stored without one still match.
                            If rstAktion.RecordCount = 0 Then
                                Call DbXCloseRecordset(rstAktion)
                                strSQL = "SELECT TOP 1 * FROM qwraktion" & " Where (((qwraktion.Nr) = " & hWRNr & ")" & " " _
                                    & "And ((qwraktion.WRichter) = " & lWRNr & ")" & " " _
                                    & "And ((qwraktion.aktion) <> 99)" & " " _
                                    & "And ((qwraktion.Stream) = " & lStream & ")" & " " _
                                    & "And ((qwraktion.Status) = 'L')" & " " _
                                    & "And (qwraktion.WRZusatz IS NULL)" & ")" & " " _
                                    & "Or (((qwraktion.Nr) = " & hWRNr & ")" & " " _
                                    & "And ((qwraktion.WRichter) = " & lWRNr & ")" & " " _
                                    & "And ((qwraktion.aktion) <> 99)" & " " _
                                    & "And ((qwraktion.Stream) = " & lStream & ")" & " " _
                                    & "And ((qwraktion.Status) = 'W')" & " " _
                                    & "And (qwraktion.WRZusatz IS NULL)" & ")" & " " _
                                    & "ORDER BY qwraktion.Reihenfolge;"
                                rstAktion = DbXOpenRecordset(dbDRANOVAN, strSQL, DAO.RecordsetTypeEnum.dbOpenDynaset, "SDKarteScannen")
                            End If

                            ' The round label in column 0 has the form "Zeile/Runde". The two
                            ' parts are split out and shown so the operator sees which row the
                            ' forced load refers to.
                            If xForced = True Then
                                strStream = CStr(glbDRANOVANForm.grdPDAStatus(0, xGridZeile).Value)
                                xForcedFromZeile = ExtractFldFromStr(strStream, 1, "S")
                                xForcedFromRunde = ExtractFldFromStr(strStream, 2, "S")
                                MessageBox.Show("ForcedLoad wurde ausgelöst: " & xForcedFromZeile.ToString & " - " & xForcedFromRunde.ToString)
                            End If

                            ' When neither query found a row nothing is read or written, but the
                            ' status still reports the card as done.
                            If rstAktion.RecordCount > 0 Then

                                rstAktion.MoveFirst()
                                DbTblToKon(rstAktion, xNr3, "Nr")
                                DbTblToKon(rstAktion, xZeile3, "Zeile")
                                DbTblToKon(rstAktion, xRunde3, "Runde")
                                DbTblToKon(rstAktion, xAktion, "Aktion")
                                DbTblToKon(rstAktion, xStatus4, "Status")

                                ' cTR.Stream is not set here, so it keeps the value from the last
                                ' repaint.
                                cTR.Nr = hWRNr
                                cTR.Zeile = hStartWRNr
                                cTR.Runde = xMax
                                cTR.SeekNrDirekt()

                                cTR.SeekNaechsteRunde()

                                ' An action row that belongs to neither the current nor the next
                                ' round is never executed.
                                If (hWRNr <> xNr3 Or hStartWRNr <> xZeile3 Or xMax <> xRunde3) And (cTR.NaechsteRundeNr <> xNr3 Or cTR.NaechsteRundeZeile <> xZeile3 Or cTR.NaechsteRundeRunde <> xRunde3) Then
                                    xAktion = 99
                                End If

                                ' Decides which grid row is recoloured after the action: 0 when
                                ' the row is the active round, 1 when it is the next one.
                                If xNr3 = hWRNr And xZeile3 = hStartWRNr And xRunde3 = xMax Then
                                    'Fall 1: Aktive Zeile
                                    lCol = 0
                                ElseIf xNr3 = cTR.NaechsteRundeNr And xZeile3 = cTR.NaechsteRundeZeile And xRunde3 = cTR.NaechsteRundeRunde Then
                                    'Fall 2: Nächste Runde
                                    lCol = 1
                                Else
                                    'Fall 3: Unbekannte Zeile -> Abbruch nach mehr als fünf Versuchen
                                    AnzVersuche = AnzVersuche + 1
                                    lCol = 0

                                    ' DAO reports RecordCount only for rows already visited, so
                                    ' MoveLast is needed for the logged count.
                                    rstAktion.MoveLast(0)
                                    pStr = "[SDKarteScannen]: Zeile ermittelt, die noch nicht angezeigt wird: " & Trim(xZeile3) & "/" & Trim(xRunde3) & " - Aktuell: " & Trim(hStartWRNr) & "/" & Trim(xMax) & " - Nächste: " & Trim(cTR.NaechsteRundeZeile) & "/" & Trim(cTR.NaechsteRundeRunde) & vbCrLf & " - SQLStmt: " & strSQL & vbCrLf & " - rsAbfolge: " & rstAktion.RecordCount & " - AnzVersuche: " & AnzVersuche & " -> RecordPosition: " & rstAktion.AbsolutePosition
                                    MessageBox.Show(pStr)
                                    Call WriteLogDatei(pStr)

                                    glbDRANOVANForm.txtSyncStatus.Text = sWRDatei & " - Abbruch : Unbekannte Zeile"
                                    glbDRANOVANForm.txtSyncStatus.Refresh()

                                    ' Writes the whole running order of this Nr to the log to help
                                    ' trace the unexpected row.
                                    strSQL = "SELECT Nr, Zeile, Runde, Status FROM turnier_abfolge WHERE Nr = " & xNr3 & " ORDER BY Nr, Stream, Reihenfolge;"

                                    rstAbfolge2 = DbXOpenRecordset(dbDRANOVAN, strSQL, DAO.RecordsetTypeEnum.dbOpenSnapshot, "SDKarteScannen")
                                    Do While Not rstAbfolge2.EOF
                                        DbTblToKon(rstAbfolge2, xNr2, "Nr")
                                        DbTblToKon(rstAbfolge2, xZeile, "Zeile")
                                        DbTblToKon(rstAbfolge2, xRunde, "Runde")
                                        DbTblToKon(rstAbfolge2, xStatus, "Status")
                                        pStr = xNr2.ToString & "/" & xZeile.ToString & "/" & xRunde.ToString & " -> Aktion: " & strAktion & " - Status: " & xStatus
                                        Call WriteLogDatei(pStr)
                                        rstAbfolge2.MoveNext()
                                    Loop
                                    Call DbXCloseRecordset(rstAbfolge2)

                                    ' The sixth unknown row in one call ends scanning altogether;
                                    ' in continuous mode the end text is then shown.
                                    If AnzVersuche > 5 Then
                                        Call DbXCloseRecordset(rstAktion)
                                        Exit Do
                                    End If
                                    ' No action for the unknown row; the 5-second pause keeps the
                                    ' message and log from repeating rapidly.
                                    xAktion = 99
                                    HWS.Sleep(5000)
                                End If

                                Select Case xAktion

                                    Case 1
                                        ' Resetting to 0 keeps stale values from an earlier card
                                        ' from satisfying the comparison below.
                                        lLesenNr = 0
                                        lLesenZeile = 0
                                        lLesenRunde = 0
                                        WertungDbLesen(xNr3, xZeile3, xRunde3, lLesenNr, lLesenZeile, lLesenRunde, 2, "", 99, 0, 1, "888.888.888.888", "n/a", "n/a")

                                        glbDRANOVANForm.txtSyncStatus.Text = "WertungDbLesen"
                                        glbDRANOVANForm.txtSyncStatus.Refresh()

                                        ' Matching values lead to two confirmation prompts. Only
                                        ' two Yes answers continue; any other answer ends scanning
                                        ' entirely, not just this card.
                                        If xNr3 = lLesenNr And xZeile3 = lLesenZeile And xRunde3 = lLesenRunde Then
                                            lError = DoMsg(31063)
                                            If lError = vbYes Then
                                                lError = DoMsg(31064)
                                                If lError <> vbYes Then
                                                    Call DbXCloseRecordset(rstAktion)
                                                    Exit Do
                                                End If
                                            Else
                                                Call DbXCloseRecordset(rstAktion)
                                                Exit Do
                                            End If
                                        End If

                                        ' Writes the data for this Nr, Zeile and Runde to the card
                                        ' for this judge, suffix and stream.
                                        WertungDb2SDKarte(xNr3, xZeile3, xRunde3, lWRNr, xWRZusatz, lStream)

                                        glbDRANOVANForm.txtSyncStatus.Text = "Datei auf SD-Karte schreiben"

                                        ' Lime is the colour the repaint uses for Aktion 2, so the
                                        ' cell matches the judge's next step.
                                        glbDRANOVANForm.grdPDAStatus(lWRNrAktuell, lCol).Style.BackColor = System.Drawing.Color.Lime
                                        glbDRANOVANForm.Refresh()
                                    Case 2
                                        ' The lLesen values are not reset before this call.
                                        WertungDbLesen(xNr3, xZeile3, xRunde3, lLesenNr, lLesenZeile, lLesenRunde, 1, "", 99, 0, 1, "888.888.888.888", "n/a", "n/a")

                                        glbDRANOVANForm.txtSyncStatus.Text = "Daten von SD-Karte lesen"
                                        glbDRANOVANForm.txtSyncStatus.Refresh()

                                        ' White is the colour the repaint uses for Aktion 99.
                                        glbDRANOVANForm.grdPDAStatus(lWRNrAktuell, lCol).Style.BackColor = System.Drawing.Color.White

                                        glbDRANOVANForm.Refresh()

                                    Case 99
                                        'Nix

                                End Select
                            End If
                            ' Closes the action recordset whether or not a row was found. The Exit
                            ' Do paths above close it themselves.
                            Call DbXCloseRecordset(rstAktion)

                            glbDRANOVANForm.txtSyncStatus.Text = sWRDatei & " erledigt - Karte noch nicht entnehmen!!!"
                            glbDRANOVANForm.txtSyncStatus.Refresh()
                        Else
                            ' Same judge as last handled: the card is not processed again until it
                            ' has been removed.
                            glbDRANOVANForm.txtSyncStatus.Text = "Bitte SD-Karte " & sWRDatei & " entnehmen!"
                            glbDRANOVANForm.txtSyncStatus.Refresh()
                        End If
                    Else
                        'Ungültige Karte, d.h. es fehlt die WR-Datei
                        glbDRANOVANForm.txtSyncStatus.Text = "Ungültige SD-Karte (DRANOVAN-PDA.txt gefunden, WR9999X.txt fehlt)"
                        glbDRANOVANForm.txtSyncStatus.Refresh()
                    End If

                Else
                    'Es ist keine Karte im SD-Laufwerk
                    glbDRANOVANForm.txtSyncStatus.Text = "Keine SD-Karte im SD-Laufwerk"
                    glbDRANOVANForm.txtSyncStatus.Refresh()

                    ' Forgetting the judge lets the same card be handled again when it is
                    ' reinserted.
                    lWRNrAktuell = 0
                End If

                ' Only continuous mode pauses. A single pass clears the status text instead.
                If xArt = "CONT" Then
                    HWS.Sleep(CInt(hScanPauseNormal))
                Else
                    glbDRANOVANForm.txtSyncStatus.Text = ""
                    glbDRANOVANForm.txtSyncStatus.Refresh()
                End If

                ' Re-reading here lets the next pass compare against the painted values and
                ' repaint after a round change.
                hWRNr = Val(PrivIniLesen("Nr", "", ""))
                hStartWRNr = Val(PrivIniLesen("Zeile", "1", ""))
                xMax = Val(PrivIniLesen("Runde", "", ""))
                xStreamMax = Val(PrivIniLesen("Stream", "", ""))
            End If

            ' A single pass ends here. A continuous scan keeps looping until an Exit Do or Exit
            ' Sub, even while glbStopAlleSchleifen skips the pass body.
            bolWeiter = xScanCard
            If Not bolWeiter And glbStopAlleSchleifen Then
                MessageBox.Show("ACHTUNG: Hintergrundausführung gestoppt, daher wurde SDKarteScannen nicht durchgeführt!")
            End If
        Loop

        ' Reached after the loop ends or after an Exit Do above.
        If xArt = "CONT" Then glbDRANOVANForm.txtSyncStatus.Text = "SDKarteScannen wurde beendet"

        Exit Sub

ErrH:
        ' Error 1 ends the routine without a message.
        Select Case Err.Number
            Case 1
                Exit Sub
            Case Else
                MessageBox.Show("[SDKarteScannen]: " & Err.Number & ": " & Err.Description)
        End Select

        ' After the message, execution continues with the statement after the one that failed, so
        ' a failed step can leave variables or recordsets unset for later steps.
        Resume Next
    End Sub
End Module
