' Polls a network share for files that one device, identified by the WRichter number xWRNr, drops
' there, imports them, and decides what that device gets next. Each pass looks for a lock file
' matching xWRNr and the current stream, waits until that file stops growing, and shows status
' values from the matching txt file in the grid row xWRNr. It then either deletes both files or
' hands the txt file to WertungDbLesen. Next it picks the following step from Turnier_Abfolge and
' Turnier_WR_Aktion, and calls WertungDb2SDKarte when the chosen aktion is 1. The passes share the
' Aktuell record, the form grid and glbStopAlleSchleifen.
Partial Module PDA

    ''' <summary>
    ''' xArt "CONT" repeats passes until the sequence query finds no pending row; "ONCE" or any
    ''' other value runs exactly one pass. xWRNr is used both as the grid row index and as the
    ''' WRichter value in every query, so it must be numeric. xForced and xGridZeile are not read in
    ''' this body.
    ''' </summary>
    Public Sub NetShareScannen(ByVal xArt As String, ByVal xForced As Boolean, ByVal xGridZeile As Integer, ByVal xWRNr As Object)
        Try
        Catch ex As Exception
            MessageBox.Show("Fehler am Beginn von NetShareScannen " & ex.Message)
        End Try

        Dim TurnierWR As New DRANOVAN.cTurnierklassen
        Dim TurnierRU As New DRANOVAN.cTurnierrunden

        Dim tmpCheck As String
        Dim tmpPing As Boolean

        Dim tmpNr As Long
        Dim tmpZeile As Long
        Dim tmpRunde As Long

        Dim xNr As Long
        Dim xRunde As Long
        Dim xZeile As Long

        Dim tmpNaechsteZeile As Long
        Dim tmpNaechsteRunde As Long

        Dim tmpAblaufnaechsteNr As Long
        Dim tmpAblaufnaechsteZeile As Long
        Dim tmpAblaufnaechsteRunde As Long
        Dim tmpAblaufmaxReihenfolge As Long
        Dim tmpTanzAbgeschlossen As Long

        Dim tmpAktion As Long

        Dim tmpHWKennung1 As String
        Dim tmpHWKennung2 As String

        Dim tmpCounter As Integer

        Dim tmpWertungsdatei() As Char

        Dim tmpDateiLaenge As Long
        Dim tmpDateiLaenge2 As Long
        Dim tmpDatei As String
        Dim tmpDateiNeuLock As String
        Dim tmpdateiname As String
        Dim tmpZielTxt As String
        Dim tmpZielLock As String

        Dim tmpAntwortdatei As String
        Dim tmpDateiLeeren As Boolean
        Dim tmpNeueDatei As Boolean

        Dim tmpLWJ As Long

        Dim PocketPCRootBackup As String

        Dim tmpNr1 As Long
        Dim tmprunde1 As Long
        Dim tmpzeile1 As Long
        Dim tmpwr1 As Long
        Dim tmpHWKennung As String

        Dim tmpBatteriezustand As String
        Dim tmpSpeicher As String
        Dim tmpAnzGrWR As Integer
        Dim tmpAnzaktBlockWR As Integer

        Dim sqlstring As String
        Dim tmp001Rst As DAO.Recordset
        Dim tmp002Rst As DAO.Recordset

        ' The share path is concatenated directly with file names below, so the ini value is
        ' expected to end with a path separator.
        Dim tmpNetShareLaufwerk As String = PrivIniLesen("NetShareLaufwerk", "***NICHTDEFINIERT***", "")
        ' The Dir pattern fixes the WRichter and stream fields and wildcards the rest, e.g. xWRNr
        ' 5 and stream 1 give "...Net_WDb_????_???_???_005_01.lock".
        Dim tmpDateiLock As String = tmpNetShareLaufwerk & "Net_WDb_????_???_???_" & Format(xWRNr, "000") & "_" & Format(Aktuell.Stream, "00") & ".lock"
        Dim tmpSignDateien As String = tmpNetShareLaufwerk & "DRANOVAN_Sign_????_???_???_???_" & Format(Aktuell.Stream, "00") & ".png"
        Dim tmpSDCardPath As String = ""
        Dim tmpIP As String = "0.0.0.0"
        Dim tmpFehlerGemeldet As Boolean = False
        ' The ini value is in seconds: the default "5" becomes 5000 ms, the pause between CONT
        ' passes.
        Dim tmpzeitVorZaehlerNL As Integer = CInt(PrivIniLesen("SDScanPauseNormal", "5", "") * 1000)

        xNr = Aktuell.Nr
        xZeile = Aktuell.Zeile
        xRunde = Aktuell.Runde

        ' The starting value of tmpTanzAbgeschlossen comes from the stored action row of the
        ' current round for this WRichter; a row found on the share overwrites it.
        sqlstring = "SELECT * FROM Turnier_WR_Aktion WHERE Nr = " & xNr & "  AND Zeile = " & _
            xZeile & "  AND Runde = " & xRunde & "  AND WRichter = " & xWRNr & ";"

        tmp002Rst = DbXOpenRecordset(dbDRANOVAN, sqlstring, DAO.RecordsetTypeEnum.dbOpenSnapshot, "NetShareScannen")
        If tmp002Rst.RecordCount > 0 Then
            Call DbTblToKon(tmp002Rst, tmpTanzAbgeschlossen, "TanzAbgeschlossen")
        Else
            tmpTanzAbgeschlossen = 0
        End If
        Call DbXCloseRecordset(tmp002Rst)

        ' Only "CONT" makes the loop condition at the end of each pass stay True.
        Select Case xArt
            Case "CONT"
                tmpNeueDatei = True
            Case "ONCE"
                tmpNeueDatei = False
            Case Else
                tmpNeueDatei = False
        End Select
        ' Starting at True makes the loop body run at least once, whatever xArt is.
        tmpDateiLeeren = True

        tmpCounter = 0
        Do Until tmpDateiLeeren = False

            ' Column 6 of the grid gets a letter at each step, so a hung pass shows the last step
            ' it reached.
            glbDRANOVANForm.grdPDAStatus(xWRNr, 6).Value = "A"

            If glbStopAlleSchleifen = False Then
                glbDRANOVANForm.grdPDAStatus(xWRNr, 6).Value = "B"
                'schau nach ob neue Datei zum Übertragen da ist

                tmpCheck = Dir(tmpDateiLock)
                ' Dir returns only the first matching lock file, so at most one file is imported
                ' per pass; further files wait for later passes.
                If tmpCheck <> "" Then
                    tmpFehlerGemeldet = False
                    glbDRANOVANForm.grdPDAStatus(xWRNr, 6).Value = "C"

                    ' Nr, Zeile and Runde are parsed by position from the underscore-separated
                    ' name, so CLng throws if the device writes a non-numeric field there.
                    tmpNr = CLng(ExtractFldFromStr(tmpCheck, 3, "_"))

                    tmpZeile = CLng(ExtractFldFromStr(tmpCheck, 4, "_"))

                    tmpRunde = CLng(ExtractFldFromStr(tmpCheck, 5, "_"))

                    tmpdateiname = CStr(ExtractFldFromStr(tmpCheck, 6, "_"))

                    tmpLWJ = CLng(ExtractFldFromStr(tmpdateiname, 1, "."))

                    TurnierRU.Nr = tmpNr
                    TurnierRU.Zeile = tmpZeile
                    TurnierRU.Runde = tmpRunde
                    TurnierRU.SeekNr()

                    ' Files whose round belongs to another stream are not touched and are reported
                    ' again on every pass that finds them.
                    If TurnierRU.Stream = Aktuell.Stream Then

                        tmpDateiLaenge = 0
                        tmpDateiLaenge2 = -1
                        glbDRANOVANForm.grdPDAStatus(xWRNr, 6).Value = "D"
                        ' The file is read again every second until two reads give the same
                        ' UBound. From the start pair 0 and -1, a first read of 500 chars gives 0
                        ' against 499, a second identical read gives 499 against 499, and the loop
                        ' ends.
                        Do Until tmpDateiLaenge = tmpDateiLaenge2
                            Try
                                tmpDateiLaenge2 = tmpDateiLaenge
                                ' FileShare.ReadWrite lets the read succeed while the device still
                                ' holds the file open for writing.
                                Using objStream As New System.IO.FileStream(tmpNetShareLaufwerk & tmpCheck, IO.FileMode.Open, IO.FileAccess.Read, IO.FileShare.ReadWrite)
                                    Using objReader As New System.IO.BinaryReader(objStream)
                                        tmpWertungsdatei = objReader.ReadChars(9999999)
                                    End Using
                                End Using
                                tmpDateiLaenge = UBound(tmpWertungsdatei)
                                Call HWS.Sleep(1000)
                            Catch
                                ' Any read error sets the pair back to 0 and -1 and ends the loop,
                                ' so a removed or unreadable file cannot hold the pass.
                                tmpDateiLaenge2 = -1
                                tmpDateiLaenge = 0
                                Exit Do
                            Finally
                            End Try
                        Loop

                        ' The lock name is kept for the later delete, and tmpCheck now names the
                        ' txt file with the same base name.
                        tmpAntwortdatei = tmpCheck
                        tmpCheck = FileNewExtension(tmpCheck, "txt")
                        If System.IO.File.Exists(tmpNetShareLaufwerk & tmpCheck) = True Then
                            tmpDateiLaenge = My.Computer.FileSystem.GetFileInfo(tmpNetShareLaufwerk & tmpCheck).Length
                        Else
                            tmpDateiLaenge = 0
                        End If

                        glbDRANOVANForm.grdPDAStatus(xWRNr, 6).Value = "E"

                        glbDRANOVANForm.grdPDAStatus(xWRNr, 2).Value = tmpZeile
                        glbDRANOVANForm.grdPDAStatus(xWRNr, 3).Value = tmpRunde

                        ' A txt file of 1000 bytes or less, or a missing one, counts as empty: it
                        ' gets orange, default values and TanzAbgeschlossen 0, which leads to
                        ' deletion below.
                        If tmpDateiLaenge > 1000 Then
                            tmpTanzAbgeschlossen = CLng(StammdatenLesen("tanzabgeschlossen", tmpNetShareLaufwerk & tmpCheck))
                            tmpIP = StammdatenLesen("ip", tmpNetShareLaufwerk & tmpCheck)
                            glbDRANOVANForm.grdPDAStatus(xWRNr, 4).Style.BackColor = System.Drawing.Color.LightGreen

                            tmpBatteriezustand = StammdatenLesen("akku", tmpNetShareLaufwerk & tmpCheck)
                            tmpSpeicher = StammdatenLesen("mem", tmpNetShareLaufwerk & tmpCheck)
                            tmpHWKennung = StammdatenLesen("gname", tmpNetShareLaufwerk & tmpCheck)
                            ' With an empty gname, the device identity is taken from the stored
                            ' action row addressed by the nr, z, r and wr keys inside the file.
                            If tmpHWKennung = "" Then
                                'taucht auf wenn im PocketPC die GerätedateiNr. fehlt oder der Wert: keine Nummer besitzt
                                tmpNr1 = CLng(StammdatenLesen("nr", tmpNetShareLaufwerk & tmpCheck))
                                tmpzeile1 = CLng(StammdatenLesen("z", tmpNetShareLaufwerk & tmpCheck))
                                tmprunde1 = CLng(StammdatenLesen("r", tmpNetShareLaufwerk & tmpCheck))
                                tmpwr1 = CLng(StammdatenLesen("wr", tmpNetShareLaufwerk & tmpCheck))
                                sqlstring = "SELECT HWKennung FROM turnier_wr_aktion WHERE Nr = " & tmpNr1 & _
                                            "  AND Zeile = " & tmpzeile1 & "  AND Runde = " & tmprunde1 & _
                                            "  AND WRichter = " & tmpwr1 & ";"
                                tmp002Rst = DbXOpenRecordset(dbDRANOVAN, sqlstring, DAO.RecordsetTypeEnum.dbOpenDynaset, "NetShareScannen")
                                Call DbTblToKon(tmp002Rst, tmpHWKennung, "HWKennung")
                                Call DbXCloseRecordset(tmp002Rst)
                            End If
                        Else
                            tmpTanzAbgeschlossen = 0
                            tmpIP = "0.0.0.0"
                            glbDRANOVANForm.grdPDAStatus(xWRNr, 4).Style.BackColor = System.Drawing.Color.Orange
                            tmpBatteriezustand = 999
                            tmpSpeicher = "n/a"
                            tmpHWKennung = ""
                        End If
                        glbDRANOVANForm.grdPDAStatus(xWRNr, 4).Value = tmpTanzAbgeschlossen
                        glbDRANOVANForm.grdPDAStatus(xWRNr, 4).ToolTipText = tmpSpeicher

                        ' An empty akku value becomes 999, so it shows green rather than white.
                        If tmpBatteriezustand = "" Then : tmpBatteriezustand = 999 : End If

                        glbDRANOVANForm.grdPDAStatus(xWRNr, 5).Value = tmpBatteriezustand
                        ' Val returns 0 for text that does not start with a number, which leaves
                        ' the cell white. Otherwise the thresholds are e.g. 75 green, 45 light
                        ' yellow, 20 orange and 10 or below red.
                        If Val(tmpBatteriezustand) <> 0 Then
                            If CDbl(tmpBatteriezustand) > 50 Then
                                glbDRANOVANForm.grdPDAStatus(xWRNr, 5).Style.BackColor = System.Drawing.Color.LightGreen
                            ElseIf CDbl(tmpBatteriezustand) > 30 Then
                                glbDRANOVANForm.grdPDAStatus(xWRNr, 5).Style.BackColor = System.Drawing.Color.LightYellow
                            ElseIf CDbl(tmpBatteriezustand) > 10 Then
                                glbDRANOVANForm.grdPDAStatus(xWRNr, 5).Style.BackColor = System.Drawing.Color.Orange
                            Else
                                glbDRANOVANForm.grdPDAStatus(xWRNr, 5).Style.BackColor = System.Drawing.Color.Red
                            End If
                        Else
                            glbDRANOVANForm.grdPDAStatus(xWRNr, 5).Style.BackColor = System.Drawing.Color.White
                        End If

                        glbDRANOVANForm.Refresh()

                        ' Wertung aus dieser Datei in die Wertungsdatenbank einlesen

                        xNr = tmpNr
                        xZeile = tmpZeile
                        xRunde = tmpRunde

                        ' This reads the same ini key as tmpNetShareLaufwerk, so the per-device
                        ' folders sit directly under the share root.
                        PocketPCRootBackup = PrivIniLesen("NetShareLaufwerk", "***NICHTDEFINIERT***", "")

                        ' The device folder is named by HWKennung; when it is empty the paths fall
                        ' on the share root itself.
                        tmpDatei = PocketPCRootBackup & tmpHWKennung & "\DRANOVAN_WertungDB_neu.txt"
                        tmpDateiNeuLock = PocketPCRootBackup & tmpHWKennung & "\DRANOVAN_WertungDB_neu.lock"

                        ' Older DRANOVAN_WertungDB_neu files in the device's folder are renamed with a
                        ' time prefix so they are not picked up again. A failed Move is ignored.
                        If System.IO.File.Exists(tmpDatei) = True Then : tmpZielTxt = PocketPCRootBackup & tmpHWKennung & "\" & Now.ToString("MMddyyyy_HHmmss") & "_DRANOVAN_WertungDB_neu.txt"
                            Call LogfileSchreiben("NSS", "Datei gefunden und renamed: " & tmpZielTxt, tmpLWJ.ToString, "", Aktuell.Nr, Aktuell.Zeile, Aktuell.Runde, tmpTanzAbgeschlossen)
                            Try
                                System.IO.File.Move(tmpDatei, tmpZielTxt)
                            Catch
                            End Try
                        End If
                        ' The lock is renamed with the same timestamp format as the txt, so a pair
                        ' moved within one second shares the same prefix.
                        If System.IO.File.Exists(tmpDateiNeuLock) = True Then : tmpZielLock = PocketPCRootBackup & tmpHWKennung & "\" & Now.ToString("MMddyyyy_HHmmss") & "_DRANOVAN_WertungDB_neu.lock"
                            Call LogfileSchreiben("NSS", "Datei gefunden und renamed: " & tmpZielLock, tmpLWJ.ToString, "", Aktuell.Nr, Aktuell.Zeile, Aktuell.Runde, tmpTanzAbgeschlossen)
                            Try
                                System.IO.File.Move(tmpDateiNeuLock, tmpZielLock)
                            Catch
                            End Try
                        End If

                        ' TanzAbgeschlossen 0 discards the pair: the txt is deleted first, then
                        ' the lock. Each delete is tried on its own, so one failure does not stop
                        ' the other.
                        If tmpTanzAbgeschlossen = 0 Then
                            glbDRANOVANForm.grdPDAStatus(xWRNr, 6).Value = "F"

                            Try
                                System.IO.File.Delete(tmpNetShareLaufwerk & tmpCheck)
                            Catch ex As Exception
                                ' tmpFehlerGemeldet is reset whenever a lock file is found, so at
                                ' most one message box appears per found file.
                                If tmpFehlerGemeldet = False Then
                                    MessageBox.Show("Fehler beim Löschen der 0er-Datei " & tmpCheck & " - " & ex.Message)
                                    tmpFehlerGemeldet = True
                                End If
                            End Try

                            Try
                                System.IO.File.Delete(tmpNetShareLaufwerk & tmpAntwortdatei)
                            Catch ex As Exception
                                If tmpFehlerGemeldet = False Then
                                    MessageBox.Show("Fehler beim Löschen der .lock-Datei " & tmpAntwortdatei & " - " & ex.Message)
                                    tmpFehlerGemeldet = True
                                End If
                            End Try
                        Else
                            glbDRANOVANForm.grdPDAStatus(xWRNr, 6).Value = "G"
                            ' A non-zero TanzAbgeschlossen hands the txt path, the parsed round
                            ' and the device status values to WertungDbLesen. This code does not
                            ' delete the files in that case.
                            Call WertungDbLesen(tmpNr, tmpZeile, tmpRunde, 0, 0, 0, 1, tmpNetShareLaufwerk & _
                                tmpCheck, tmpTanzAbgeschlossen, tmpLWJ, 0, tmpIP, tmpBatteriezustand, tmpSpeicher)
                            glbDRANOVANForm.grdPDAStatus(xWRNr, 6).Value = "H"
                        End If
                    Else
                        MessageBox.Show("Aktuell.Stream = " & Aktuell.Stream.ToString & " - TRU.Stream: " & TurnierRU.Stream.ToString)
                    End If
                End If

                ' TurnierRU may still point at the file's round, so it is set back to the current
                ' round before the next round is looked up.
                TurnierRU.Nr = Aktuell.Nr
                TurnierRU.Zeile = Aktuell.Zeile
                TurnierRU.Runde = Aktuell.Runde
                TurnierRU.Stream = Aktuell.Stream

                ' The next Zeile and Runde from SeekNaechsteRunde form the second target that the
                ' check after the action lookup accepts.
                TurnierRU.SeekNaechsteRunde()
                tmpNaechsteZeile = TurnierRU.NaechsteRundeZeile
                tmpNaechsteRunde = TurnierRU.NaechsteRundeRunde

                glbDRANOVANForm.grdPDAStatus(xWRNr, 6).Value = "I"
                ' This finds how far this WRichter has progressed: the highest Reihenfolge in the
                ' current Nr and stream that has an aktion 99 row.
                sqlstring = "SELECT MAX(Turnier_Abfolge.Reihenfolge) AS maxreihenfolge" & _
                    " FROM Turnier_WR_Aktion INNER JOIN Turnier_Abfolge ON (Turnier_WR_Aktion.Runde = Turnier_Abfolge.Runde) AND (Turnier_WR_Aktion.Zeile = Turnier_Abfolge.Zeile) AND (Turnier_WR_Aktion.Nr = Turnier_Abfolge.Nr)" & _
                    " WHERE (((Turnier_WR_Aktion.Nr) = " & _
                        Aktuell.Nr & ") " & _
                    "  AND ((Turnier_WR_Aktion.WRichter) = " & xWRNr & ") " & _
                    "  AND ((Turnier_Abfolge.Stream) = " & Aktuell.Stream & ") " & _
                    "  AND (Turnier_WR_Aktion.aktion = 99 ) );"

                tmp001Rst = DbXOpenRecordset(dbDRANOVAN, sqlstring, DAO.RecordsetTypeEnum.dbOpenDynaset, "NetShareScannen")
                Call DbTblToKon(tmp001Rst, tmpAblaufmaxReihenfolge, "maxreihenfolge")
                Call DbXCloseRecordset(tmp001Rst)

                ' Pending sequence rows at or after that point, in order. The first row becomes
                ' the candidate target and the second the following step.
                sqlstring = "SELECT Nr, Reihenfolge, Zeile, Runde, Stream, Status FROM Turnier_Abfolge " & _
                            " WHERE Nr = " & Aktuell.Nr & "  AND Stream = " & Aktuell.Stream & _
                            "    AND (Status IS NULL OR Status = 'L' OR Status = '' OR Status = 'B' OR Status = 'T') " & _
                            "  AND Reihenfolge >= " & tmpAblaufmaxReihenfolge & _
                            " ORDER BY Reihenfolge;"

                tmp001Rst = DbXOpenRecordset(dbDRANOVAN, sqlstring, DAO.RecordsetTypeEnum.dbOpenDynaset, "NetShareScannen")

                ' An empty result ends the whole sub, not just the pass. Apart from exceptions,
                ' this is how a CONT run stops.
                If tmp001Rst.RecordCount > 0 Then
                    tmp001Rst.MoveFirst()
                    Call DbTblToKon(tmp001Rst, tmpNr, "Nr")
                    Call DbTblToKon(tmp001Rst, tmpZeile, "Zeile")
                    Call DbTblToKon(tmp001Rst, tmpRunde, "Runde")
                    ' With no aktion 99 progress, only the current round is accepted as a target.
                    ' Any other first row is replaced by 9999/999/999, which can never pass the
                    ' target check, so the action ends up as 98.
                    If tmpAblaufmaxReihenfolge = 0 Then
                        If tmpNr = Aktuell.Nr And tmpZeile = Aktuell.Zeile And tmpRunde = Aktuell.Runde Then
                        Else
                            tmpNr = 9999
                            tmpZeile = 999
                            tmpRunde = 999
                        End If
                    End If
                Else
                    Call DbXCloseRecordset(tmp001Rst)
                    glbDRANOVANForm.grdPDAStatus(xWRNr, 6).Value = "Z"
                    Exit Sub
                End If

                ' MoveLast is needed so that DAO RecordCount counts every row before the check for
                ' a second row.
                tmp001Rst.MoveLast(0)
                tmp001Rst.MoveFirst()
                ' With a single row the following-step values are not set and keep what an earlier
                ' pass left, or 0 on the first pass.
                If tmp001Rst.RecordCount > 1 Then
                    tmp001Rst.MoveNext()

                    Call DbTblToKon(tmp001Rst, tmpAblaufnaechsteNr, "Nr")
                    Call DbTblToKon(tmp001Rst, tmpAblaufnaechsteZeile, "Zeile")
                    Call DbTblToKon(tmp001Rst, tmpAblaufnaechsteRunde, "Runde")
                End If
                Call DbXCloseRecordset(tmp001Rst)

                sqlstring = "SELECT Turnier_WR_Aktion.Nr, Turnier_Abfolge.Reihenfolge," & _
                            " Turnier_WR_Aktion.Zeile, Turnier_WR_Aktion.Runde, Turnier_WR_Aktion.WRichter," & _
                            " Turnier_WR_Aktion.aktion," & _
                            " Turnier_Abfolge.Stream, Turnier_Abfolge.Status, " & _
                            "         Turnier_WR_Aktion.HWKennung" & _
                            " FROM Turnier_Abfolge LEFT JOIN Turnier_WR_Aktion ON (Turnier_WR_Aktion.Runde = Turnier_Abfolge.Runde) AND (Turnier_WR_Aktion.Zeile = Turnier_Abfolge.Zeile) AND (Turnier_WR_Aktion.Nr = Turnier_Abfolge.Nr)" & _
                            " WHERE Turnier_WR_Aktion.Nr = " & tmpNr & _
                            " " & _
                            "  AND Turnier_WR_Aktion.Zeile = " & tmpZeile & _
                            "  AND Turnier_WR_Aktion.runde = " & tmpRunde & _
                            "  AND Turnier_WR_Aktion.WRichter = " & xWRNr & _
                            " " & _
                            "  AND Turnier_Abfolge.Stream = " & Aktuell.Stream & _
                            " " & _
                            "ORDER BY Turnier_Abfolge.Reihenfolge;"

                tmp001Rst = DbXOpenRecordset(dbDRANOVAN, sqlstring, DAO.RecordsetTypeEnum.dbOpenDynaset, "NetShareScannen-02")

                ' The target's own action row supplies aktion and the device identity to compare
                ' with the following step's row.
                If tmp001Rst.RecordCount > 0 Then
                    'vorhandene Wertung war
                    Call DbTblToKon(tmp001Rst, tmpAktion, "aktion")
                    Call DbTblToKon(tmp001Rst, tmpHWKennung1, "HWKennung")
                Else 'Turnierrunde noch nicht vorhanden

                    ' Without an action row the default is 98. It becomes 99 only when the
                    ' following Zeile has more WRichter than the current one and xWRNr is beyond
                    ' the current count, e.g. 5 against 7 with xWRNr 6.
                    tmpAktion = 98
                    TurnierWR.Nr = Aktuell.Nr
                    TurnierWR.Zeile = Aktuell.Zeile
                    TurnierWR.SeekNr()
                    tmpAnzGrWR = TurnierWR.AnzWR
                    TurnierWR.Zeile = tmpAblaufnaechsteZeile
                    TurnierWR.SeekNr()
                    tmpAnzaktBlockWR = TurnierWR.AnzWR
                    If (tmpAnzGrWR < tmpAnzaktBlockWR) And xWRNr > tmpAnzGrWR Then
                        tmpAktion = 99
                    End If
                End If
                Call DbXCloseRecordset(tmp001Rst)

                glbDRANOVANForm.grdPDAStatus(xWRNr, 6).Value = "J"

                ' Aktion 99 or 2 means the following step may have to be used instead; any other
                ' aktion skips this lookup.
                If tmpAktion = 99 Or tmpAktion = 2 Then
                    sqlstring = "SELECT Turnier_WR_Aktion.Nr, Turnier_Abfolge.Reihenfolge," & _
                                " Turnier_WR_Aktion.Zeile, Turnier_WR_Aktion.Runde, Turnier_WR_Aktion.WRichter," & _
                                " Turnier_WR_Aktion.aktion," & _
                                " Turnier_Abfolge.Stream, Turnier_Abfolge.Status, " & _
                                "         Turnier_WR_Aktion.HWKennung" & _
                                " FROM Turnier_Abfolge LEFT JOIN Turnier_WR_Aktion ON (Turnier_WR_Aktion.Runde = Turnier_Abfolge.Runde) AND (Turnier_WR_Aktion.Zeile = Turnier_Abfolge.Zeile) AND (Turnier_WR_Aktion.Nr = Turnier_Abfolge.Nr)" & _
                                " WHERE Turnier_WR_Aktion.Nr = " & tmpAblaufnaechsteNr & _
                                " " & _
                                "  AND Turnier_WR_Aktion.Zeile = " & tmpAblaufnaechsteZeile & _
                                "  AND Turnier_WR_Aktion.runde = " & tmpAblaufnaechsteRunde & _
                                "  AND Turnier_WR_Aktion.WRichter = " & xWRNr & _
                                " " & _
                                "  AND Turnier_Abfolge.Stream = " & Aktuell.Stream & _
                                " " & _
                                "ORDER BY Turnier_Abfolge.Reihenfolge;"

                    tmp001Rst = DbXOpenRecordset(dbDRANOVAN, sqlstring, DAO.RecordsetTypeEnum.dbOpenDynaset, "NetShareScannen-01")

                    ' A missing row for the following step sets 98, so nothing is sent.
                    If tmp001Rst.RecordCount > 0 Then
                        'vorhandene Wertung war
                        Call DbTblToKon(tmp001Rst, tmpHWKennung2, "HWKennung")

                        'wenn HWKennung -> 2 != 1, dann SQLabfrage ausführen ob Wertung schon existiert
                        If tmpHWKennung1 <> tmpHWKennung2 Or tmpAktion = 99 Then

                            'von der nächsten Runde, bzw. nächsten Zeile gibt es eine WDb Aktion 2 bzw. 99
                            'hab ich schon eine Wertung generiert und ist die schon in die SD-Karte geschrieben
                            sqlstring = "SELECT Nr FROM Turnier_WR_Aktion WHERE Nr = " & tmpAblaufnaechsteNr & _
                                                    "   AND HWKennung = '" & Replace(tmpHWKennung2, "'", "''") & "'" & _
                                                    "   AND aktion = 2;"

                            ' This checks whether the device named by the following step already
                            ' has an aktion 2 row in that Nr.
                            tmp002Rst = DbXOpenRecordset(dbDRANOVAN, sqlstring, DAO.RecordsetTypeEnum.dbOpenSnapshot, "NetShareScannen")

                            ' Without such a row, the following step becomes the target and its
                            ' own aktion decides below; otherwise 98 blocks sending.
                            If tmp002Rst.RecordCount = 0 Then
                                'Wertung noch nicht vorhanden, danach checken ob alle Wertungen vorhanden sind.
                                Call DbTblToKon(tmp001Rst, tmpAktion, "aktion")

                                tmpNr = tmpAblaufnaechsteNr
                                tmpZeile = tmpAblaufnaechsteZeile
                                tmpRunde = tmpAblaufnaechsteRunde

                            Else
                                'Wertung vorhanden
                                tmpAktion = 98
                            End If

                            Call DbXCloseRecordset(tmp002Rst)

                        Else
                            'Wertung schon generiert -> tmpaktion =98

                            tmpAktion = 98
                        End If
                    Else 'tmp001Rst.recordcount = 0

                        'Wertung schon generiert -> tmpaktion =98

                        tmpAktion = 98

                    End If
                    Call DbXCloseRecordset(tmp001Rst)

                End If

                ' And binds tighter than Or, so the target must be either the current round or the
                ' current Nr with the next Zeile and Runde from SeekNaechsteRunde. Anything else,
                ' including the 9999 marker, becomes 98.
                If tmpNr = Aktuell.Nr And tmpZeile = Aktuell.Zeile And tmpRunde = Aktuell.Runde Or tmpNr = Aktuell.Nr And tmpZeile = tmpNaechsteZeile And tmpRunde = tmpNaechsteRunde Then
                    'das ist OK -> genau nach der anweisung weitermachen
                Else
                    tmpAktion = 98
                End If
                ' Only aktion 1 writes the target to the device, followed by one immediate scan
                ' pass through SDKarteScannen.
                If tmpAktion = 1 Then
                    glbDRANOVANForm.grdPDAStatus(xWRNr, 6).Value = "K"
                    Call WertungDb2SDKarte(tmpNr, tmpZeile, tmpRunde, xWRNr, "NS", Aktuell.Stream)
                    Call SDKarteScannen("ONCE", False, 0)
                    glbDRANOVANForm.grdPDAStatus(xWRNr, 6).Value = "L"

                End If

                If xNr = 0 Then
                    xNr = Aktuell.Nr
                    xZeile = Aktuell.Zeile
                    xRunde = Aktuell.Runde
                End If
                ' Only the pass for WRichter 1 runs the round completion, so it is triggered once
                ' per round and not by every device's loop.
                If xWRNr = 1 Then
                    TurnierWR.Nr = Aktuell.Nr
                    TurnierWR.Zeile = Aktuell.Zeile
                    TurnierWR.SeekNr()
                    TurnierRU.Nr = Aktuell.Nr
                    TurnierRU.Zeile = Aktuell.Zeile
                    TurnierRU.Runde = Aktuell.Runde
                    TurnierRU.SeekNr()

                    ' The result is calculated only when WertungenAlleVorhanden2 is True and the
                    ' round's Ablaufstatus is "L". Both AnzTaenze arguments pass the round's dance
                    ' count.
                    If TurnierRU.WertungenAlleVorhanden2 = True And TurnierRU.Ablaufstatus = "L" Then
                        glbDRANOVANForm.grdPDAStatus(xWRNr, 6).Value = "M"
                        Call WertungErmitteln(Aktuell.Nr, Aktuell.Zeile, Aktuell.Runde, xWRNr, TurnierRU.AnzTaenze, TurnierRU.AnzTaenze, 1)
                        glbDRANOVANForm.grdPDAStatus(xWRNr, 6).Value = "N"
                        ' The signature images of the current stream are moved into a sign
                        ' subfolder of the share. Dir() without arguments continues the same
                        ' pattern search.
                        tmpCheck = Dir(tmpSignDateien)
                        Do Until tmpCheck = ""
                            If System.IO.File.Exists(tmpNetShareLaufwerk & tmpCheck) = True Then
                                tmpDateiLaenge = My.Computer.FileSystem.GetFileInfo(tmpNetShareLaufwerk & tmpCheck).Length
                            Else
                                tmpDateiLaenge = 0
                            End If

                            ' Zero-length images are skipped and stay on the share until a later
                            ' pass finds them non-empty.
                            If tmpDateiLaenge <> 0 Then
                                tmpSDCardPath = tmpNetShareLaufwerk & "sign\" & tmpCheck
                                If System.IO.Directory.Exists(tmpNetShareLaufwerk & "sign\") = False Then
                                    IO.Directory.CreateDirectory(tmpNetShareLaufwerk & "sign\")
                                End If
                                ' File.Copy without overwrite throws if the target already exists.
                                ' The catch then leaves the source in place and the delete is
                                ' skipped.
                                Try
                                    System.IO.File.Copy(tmpNetShareLaufwerk & tmpCheck, tmpSDCardPath)

                                    If System.IO.File.Exists(tmpNetShareLaufwerk & tmpCheck) = True Then
                                        'zur Kontrolle prüfen ob die Datei wirklich vorhanden ist und dann erst löschen
                                        System.IO.File.Delete(tmpNetShareLaufwerk & tmpCheck)
                                    End If
                                Catch
                                End Try
                            End If
                            tmpCheck = Dir()
                        Loop
                        glbDRANOVANForm.grdPDAStatus(xWRNr, 6).Value = "N1"
                    End If
                End If

                ' Every tenth pass pings the last IP read from a txt file. With the default 5 s
                ' pause in CONT mode, that is at most one ping per 50 s or so.
                tmpCounter = tmpCounter + 1

                If tmpCounter = 10 Then

                    glbDRANOVANForm.grdPDAStatus(xWRNr, 2).ToolTipText = tmpIP & " / " & tmpHWKennung1

                    If tmpIP <> "0.0.0.0" Then
                        Try
                            tmpPing = My.Computer.Network.Ping(tmpIP)
                            If tmpPing = True Then
                                glbDRANOVANForm.grdPDAStatus(xWRNr, 2).Style.BackColor = System.Drawing.Color.LightGreen
                                glbDRANOVANForm.grdPDAStatus(xWRNr, 2).ToolTipText = tmpIP & " / " & tmpHWKennung1
                            Else
                                glbDRANOVANForm.grdPDAStatus(xWRNr, 2).Style.BackColor = System.Drawing.Color.Orange
                            End If
                        Catch
                            glbDRANOVANForm.grdPDAStatus(xWRNr, 2).Style.BackColor = System.Drawing.Color.Yellow
                        End Try
                    End If
                    tmpCounter = 0
                End If
            Else
                ' While glbStopAlleSchleifen is set, passes only mark O and P and wait one second.
                ' In CONT mode the loop keeps running.
                glbDRANOVANForm.grdPDAStatus(xWRNr, 6).Value = "O"
                Call HWS.Sleep(1000)
                glbDRANOVANForm.grdPDAStatus(xWRNr, 6).Value = "P"

            End If

            ' ONCE passes skip the pause and clear the sync status text instead.
            If xArt = "CONT" Then
                Call HWS.Sleep(tmpzeitVorZaehlerNL)
            Else
                glbDRANOVANForm.txtSyncStatus.Text = ""
                glbDRANOVANForm.txtSyncStatus.Refresh()
            End If
            ' Copying tmpNeueDatei into the loop condition makes CONT loop again and ends any
            ' other mode after this pass.
            tmpDateiLeeren = tmpNeueDatei
            glbDRANOVANForm.grdPDAStatus(xWRNr, 6).Value = "Q"
        Loop

    End Sub


End Module
