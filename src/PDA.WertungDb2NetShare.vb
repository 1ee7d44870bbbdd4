' Two endless polling loops keep the Turnier_WR_Aktion table in step with the judges' side.
' WertungDb2NetShare repeatedly takes the current position from Aktuell. For each judge it finds
' the earliest pending row (aktion = 1) in the current stream and hands it to WertungDb2SDKarte,
' but only when that row belongs to the current round or the round after it.
' NetShareScannenStatusEintragen repeatedly scans a share directory for Net_WDb_*.txt files, waits
' until each file stops changing size, and reads its key values. It then moves the matching judge
' row from aktion 2 to 3 when the file reports AKTIV or ABGESCHLOSSEN. Neither loop has an exit,
' so a caller never gets control back.
Option Strict Off
Option Explicit On
Imports System.IO
Imports VB = Microsoft.VisualBasic
Partial Module PDA

    ''' <summary>
    ''' Runs without end. It pauses 2 seconds between passes, and each pass checks every judge of
    ''' the current class once.
    ''' </summary>
    Sub WertungDb2NetShare()
        Dim WR As Long
        Dim WRNum As Long
        Dim rsAbfolge As DAO.Recordset
        Dim SQLStmt As String
        Dim NewVals(1) As String
        Dim NewSpalte As String
        Dim nr As Long
        Dim Zeile As Long
        Dim Runde As Long
        Dim aktion As Integer
        Dim AnzVersuche As Integer
        Dim SearchCrtra As Object
        Dim MessageMsg As String
        Dim AktStream As Long

        Dim clTurnierklassen As New cTurnierklassen
        Dim clTurnierrunden As New cTurnierrunden

        Dim Runde1, Zeile1, Nr1 As Long
        Dim StatusPG As String

        ' The attempt counter is never reset, so it counts unknown rows over the whole run, not
        ' per pass.
        AnzVersuche = 0
        ' The stream is read once, before the loop, so later changes to Aktuell.Stream are not
        ' picked up. Nr, Zeile and Runde, by contrast, are re-read on every pass.
        AktStream = Aktuell.Stream

        Do
            'Aktuellen Datensatz bestimmen
            nr = Aktuell.Nr
            Zeile = Aktuell.Zeile
            Runde = Aktuell.Runde

            'Anzahl der Wertungsrichter ermitteln
            clTurnierklassen.Nr = Aktuell.Nr
            clTurnierklassen.Zeile = Aktuell.Zeile
            ' SeekNr, positioned by Nr and Zeile, supplies AnzWR. If AnzWR is 0, no judge is
            ' processed and the pass only sleeps.
            clTurnierklassen.SeekNr()

            For WRNum = 1 To clTurnierklassen.AnzWR
                'Reihenfolge Wertungsrichter
                SQLStmt = "SELECT TOP 1 Turnier_WR_Aktion.Nr, Turnier_Abfolge.Reihenfolge," & _
                                   " Turnier_WR_Aktion.Zeile, Turnier_WR_Aktion.Runde," & _
                                   " Turnier_WR_Aktion.WRichter, Turnier_WR_Aktion.aktion," & _
                                   " Turnier_Abfolge.Stream, Turnier_Abfolge.Status" & _
                            " FROM Turnier_WR_Aktion INNER JOIN Turnier_Abfolge" & _
                                 " ON (Turnier_WR_Aktion.Runde = Turnier_Abfolge.Runde)" & _
                                 " AND (Turnier_WR_Aktion.Zeile = Turnier_Abfolge.Zeile)" & _
                                 " AND (Turnier_WR_Aktion.Nr = Turnier_Abfolge.Nr)" & _
                            " Where (((Turnier_WR_Aktion.Nr) = " & nr & ")" & _
                                  " And ((Turnier_WR_Aktion.WRichter) = " & WRNum & ")" & _
                                  " And ((Turnier_WR_Aktion.aktion) = 1)" & _
                                  " And ((Turnier_Abfolge.Stream) = " & AktStream & ")" & _
                                  " And ((Turnier_Abfolge.Status) = 'L') )" & _
                               " Or (((Turnier_WR_Aktion.Nr) = " & nr & ")" & _
                                  " And ((Turnier_WR_Aktion.WRichter) = " & WRNum & ")" & _
                                  " And ((Turnier_WR_Aktion.aktion) = 1)" & _
                                  " And ((Turnier_Abfolge.Stream) = " & AktStream & ")" & _
                                  " And ((Turnier_Abfolge.Status) = 'W') )" & _
                            " ORDER BY Turnier_Abfolge.Reihenfolge;"
                ' The query does not filter on Zeile or Runde. TOP 1 with ORDER BY Reihenfolge
                ' therefore returns the earliest row of the whole sequence that is still open for
                ' this judge (status L or W, aktion 1). That row may lie outside the round
                ' currently shown.
                rsAbfolge = DbXOpenRecordset(dbDRANOVAN, SQLStmt, DAO.RecordsetTypeEnum.dbOpenDynaset, "WertungDb2NetShare")

                If rsAbfolge.RecordCount = 0 Then
                    ' Alle Wertungen sind vorhanden
                    DbXCloseRecordset(rsAbfolge)
                    SQLStmt = "SELECT TOP 1 Turnier_WR_Aktion.Nr, Turnier_Abfolge.Reihenfolge," & _
                                       " Turnier_WR_Aktion.Zeile, Turnier_WR_Aktion.Runde," & _
                                       " Turnier_WR_Aktion.WRichter, Turnier_WR_Aktion.aktion," & _
                                       " Turnier_Abfolge.Stream, Turnier_Abfolge.Status" & _
                                " FROM Turnier_WR_Aktion INNER JOIN Turnier_Abfolge" & _
                                     " ON (Turnier_WR_Aktion.Runde = Turnier_Abfolge.Runde)" & _
                                     " AND (Turnier_WR_Aktion.Zeile = Turnier_Abfolge.Zeile)" & _
                                     " AND (Turnier_WR_Aktion.Nr = Turnier_Abfolge.Nr)" & _
                                " Where (((Turnier_WR_Aktion.Nr) = " & nr & ")" & _
                                      " And ((Turnier_WR_Aktion.WRichter) = " & WRNum & ")" & _
                                      " And ((Turnier_WR_Aktion.aktion) = 1)" & _
                                      " And ((Turnier_Abfolge.Stream) = " & AktStream & ")" & _
                                      " And ((Turnier_Abfolge.Status) = 'L') And (Turnier_WR_Aktion.WRZusatz IS NULL))" & _
                                   " Or (((Turnier_WR_Aktion.Nr) = " & nr & ")" & _
                                      " And ((Turnier_WR_Aktion.WRichter) = " & WRNum & ")" & _
                                      " And ((Turnier_WR_Aktion.aktion) = 1)" & _
                                      " And ((Turnier_Abfolge.Stream) = " & AktStream & ")" & _
                                      " And ((Turnier_Abfolge.Status) = 'W') And (Turnier_WR_Aktion.WRZusatz IS NULL))" & _
                                " ORDER BY Turnier_Abfolge.Reihenfolge;"
                    rsAbfolge = DbXOpenRecordset(dbDRANOVAN, SQLStmt, DAO.RecordsetTypeEnum.dbOpenDynaset, "WertungDb2NetShare")
                End If
                If rsAbfolge.RecordCount > 0 Then
                    'Record vorhanden
                    rsAbfolge.MoveFirst()
                    ' Because of the WHERE clause, the aktion read here is always 1. Only a later
                    ' assignment of 99 can stop the hand-off.
                    DbTblToKon(rsAbfolge, Nr1, "Nr")
                    DbTblToKon(rsAbfolge, Zeile1, "Zeile")
                    DbTblToKon(rsAbfolge, Runde1, "Runde")
                    DbTblToKon(rsAbfolge, aktion, "Aktion")
                    DbTblToKon(rsAbfolge, StatusPG, "Status")

                    clTurnierrunden.Nr = nr
                    clTurnierrunden.Zeile = Zeile
                    clTurnierrunden.Runde = Runde
                    ' The class is positioned on the displayed round. SeekNaechsteRunde then
                    ' supplies the NaechsteRunde* values, which let the row through when it
                    ' belongs to the following round.
                    clTurnierrunden.SeekNrDirekt()

                    ' NEU:: 2021-02-24 Version 1.6
                    clTurnierrunden.SeekNaechsteRunde()

                    ' The row is blocked when it matches neither round. Example: the current round
                    ' is 3/2, the next is 3/3, and the found row is 4/1, so aktion becomes 99.
                    If ((nr <> Nr1) Or (Zeile <> Zeile1) Or (Runde <> Runde1)) _
                          And ((clTurnierrunden.NaechsteRundeNr <> Nr1) _
                               Or (clTurnierrunden.NaechsteRundeZeile <> Zeile1) _
                               Or (clTurnierrunden.NaechsteRundeRunde <> Runde1)) Then
                        aktion = 99
                    End If

                    ' Both empty branches accept the row. Only a row outside the current and next
                    ' round reaches the reporting path.
                    If Nr1 = nr And Zeile1 = Zeile And Runde1 = Runde Then

                    ElseIf Nr1 = clTurnierrunden.NaechsteRundeNr And Zeile1 = clTurnierrunden.NaechsteRundeZeile And Runde1 = clTurnierrunden.NaechsteRundeRunde Then
                    Else
                        AnzVersuche = AnzVersuche + 1
                        ' Moving to the last record makes RecordCount and AbsolutePosition in the
                        ' message reflect the whole result set.
                        rsAbfolge.MoveLast()
                        MessageMsg = "[WertungDb2NetShare]: Zeile ermittelt, die noch nicht angezeigt wird: " _
                                   & Trim(Zeile1) & "/" & Trim(Runde1) & " - Aktuell: " _
                                   & Trim(Zeile) & "/" & Trim(Runde) & " - Nächste: " _
                                   & Trim(clTurnierrunden.NaechsteRundeZeile) & "/" & Trim(clTurnierrunden.NaechsteRundeRunde) _
                                   & vbNewLine & " - SQLStmt: " & SQLStmt _
                                   & vbNewLine & " - rsAbfolge: " & rsAbfolge.RecordCount _
                                   & " - AnzVersuche: " & AnzVersuche & " -> RecordPosition: " & rsAbfolge.AbsolutePosition
                        ' The message box is modal, so polling for every judge stops until someone
                        ' dismisses it.
                        MessageBox.Show(MessageMsg)
                        WriteLogDatei(MessageMsg)
                        glbDRANOVANForm.txtSyncStatus.Text = " - Abbruch : Unbekannte Zeile"
                        glbDRANOVANForm.txtSyncStatus.Refresh()
                        ' After more than five unknown rows in total, the recordset is closed and
                        ' set to Nothing, so the close below is skipped. In both branches aktion
                        ' is already 99 from the check above, so nothing is handed on.
                        If AnzVersuche > 5 Then
                            DbXCloseRecordset(rsAbfolge)
                            rsAbfolge = Nothing
                        Else
                            aktion = 99
                            ' An extra 5-second wait, on top of the 2-second pass pause.
                            Sleep(5000)
                        End If
                    End If

                    'issue #30 Context on einfärben der Muss-Linie
                    If aktion <> 99 Then
                        ' This receives the found row's Nr, Zeile and Runde, not the displayed
                        ' position from Aktuell.
                        WertungDb2SDKarte(Nr1, Zeile1, Runde1, WRNum, "", AktStream)
                    End If

                End If
                ' Closes whichever recordset is still open, whether from the first query or the
                ' second. A recordset already released above is skipped.
                If rsAbfolge IsNot Nothing Then DbXCloseRecordset(rsAbfolge)
            Next

            Sleep(2000)

        Loop

    End Sub

    '' <summary>
    ''Trägt die im Netshare abgelegten Status ein, die durch NewDRANOVANScan gesetzt werden
    '' </summary>
    '' <remarks>Ticket# 2011101110000047</remarks>
    Sub NetShareScannenStatusEintragen()
        Dim NetSharePath As String
        Dim NetShareMask As String
        Dim NetShareFile As String
        Dim sdkarte As String
        Dim LastActivity As Long
        Dim NewActivity As Long
        Dim LastFileSize As Long
        Dim NewFileSize As Long
        Dim nr As Long
        Dim zeile As Long
        Dim runde As Long
        Dim WR As Long
        Dim Status As String
        Dim i As Long
        Dim ScanNormalPause As Integer

        ' Netshare definieren
        NetSharePath = PrivIniLesen("NetShareLaufwerk", "***NICHTDEFINIERT***", "")

        'sdkarte im Netshare
        NetShareMask = NetSharePath & "Net_WDb_*.txt"

        LastActivity = 0
        NewActivity = 0
        LastFileSize = 0
        NewFileSize = 0
        WR = 0

        ' The ini value is in seconds. Option Strict Off converts the string before it is
        ' multiplied, so the default "5" gives 5000 ms.
        ScanNormalPause = PrivIniLesen("SDScanPauseNormal", "5", "") * 1000

        Dim sqlStmt As String
        Do While True
            ' Every file matching the mask is handled on each pass.
            NetShareFile = Dir(NetShareMask)

            ' Dir(mask) starts the enumeration and Dir() continues it. An empty string means no
            ' file is left for this pass.
            Do While NetShareFile <> ""
                LastFileSize = 0
                NewFileSize = -1
                ' Starting with 0 against -1 forces at least one read. The loop ends only when two
                ' successive reads give the same size. Example: the first read gives 119, compared
                ' with 0, so it reads again; the second read gives 119 again, so it stops. Each
                ' file thus costs one or more 1-second waits.
                Do While LastFileSize <> NewFileSize
                    ' Inhalt einlesen
                    NewFileSize = LastFileSize
                    ' The path and file name are joined directly, so the configured share path
                    ' must end with a separator. FileShare.ReadWrite allows a writer to keep the
                    ' file open during the read.
                    Dim FS As FileStream = New FileStream(NetSharePath & NetShareFile, FileMode.Open, FileAccess.Read, FileShare.ReadWrite)
                    Dim BR As BinaryReader = New BinaryReader(FS)
                    Dim charArrayOfFileContents() As Char = BR.ReadChars(9999999)
                    BR.Close()
                    FS.Close()
                    ' UBound is the character count minus one, so an empty file gives -1. That
                    ' differs from the starting 0 and causes one more read.
                    LastFileSize = UBound(charArrayOfFileContents)
                    Sleep(1000)
                Loop

                ' These values identify the judge and round that the file reports on.
                WR = StammdatenLesen("wr", NetSharePath & NetShareFile)
                nr = StammdatenLesen("nr", NetSharePath & NetShareFile)
                zeile = StammdatenLesen("z", NetSharePath & NetShareFile)
                runde = StammdatenLesen("r", NetSharePath & NetShareFile)
                Status = StammdatenLesen("status", NetSharePath & NetShareFile)

                If Status = "AKTIV" Or Status = "ABGESCHLOSSEN" Then
                    ' The aktion = 2 condition makes the update take effect once only. The files
                    ' stay on the share and are read again on every pass, but later passes change
                    ' nothing.
                    DbXExecute(dbDRANOVAN, "UPDATE Turnier_WR_Aktion SET aktion = 3" _
                               & " WHERE Nr = " & nr & "  AND Zeile = " & zeile _
                               & "  AND Runde = " & runde & "  AND WRichter = " & WR _
                               & "  AND aktion = 2;")
                End If

                NetShareFile = Dir()
            Loop

            ' The pause applies after all matching files have been handled, not after each file.
            Sleep(ScanNormalPause)

        Loop

    End Sub

End Module
