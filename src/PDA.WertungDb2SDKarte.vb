' Copies one judge's scoring file from the data folder to a memory-card drive and to a per-device
' folder on a network share, then verifies the card copy by reading both files back and comparing
' them character by character. All paths come from PrivIniLesen. A thread-static flag stops a
' second run on the same thread, and the Finally block clears it. Which copies are made depends on
' two things: whether the card file already exists (if so, the user must confirm an overwrite) and
' whether Aktuell.StartNetShareScan is "J". If no step cleared CopyOK, an optional extra file is
' copied, the matching Turnier_WR_Aktion row moves from aktion 1 to 2, and the card's message file
' is deleted.
Partial Module PDA
    ''' <summary>
    ''' Each thread has its own copy of this flag. It only blocks a call that arrives on the same
    ''' thread while a run is in progress, for example from an event handled during one of the modal
    ''' message boxes below.
    ''' </summary>
    <ThreadStatic> Private SubInUse As Boolean
    ''' <summary>
    ''' xNr, xZeile, xRunde and xWRNr select both the source file name and the database row.
    ''' xWRZusatz is written into WRZusatz, and xStream is passed to cWRT.Stream.
    ''' </summary>
    Public Sub WertungDb2SDKarte(ByVal xNr As Long, ByVal xZeile As Long, ByVal xRunde As Long, ByVal xWRNr As Long, ByVal xWRZusatz As String, ByVal xStream As Int32)
        Const mPgmName As String = "WertungDb2SDKarte"
        Dim cWRT As New cTurnierwertungsrichter
        Dim DBSatz(), DBSatzN() As Char
        Dim i As Int32
        Dim xNrZ As String
        Dim xZeileZ As String
        Dim xRundeZ As String
        Dim xWRNrZ As String
        Dim xNrZ_k As String
        Dim xZeileZ_k As String
        Dim xRundeZ_k As String
        Dim xWRNrZ_k As String
        Dim MbRetVal As Long
        Dim PDASDKarteLaufwerk As String
        Dim NetShareLaufwerk As String
        Dim Datenverzeichnis As String
        Dim AppPath As String
        Dim WertungsDbDateiName As String
        Dim NeueWertungsDbDateiName As String
        Dim NeueWertungsDbDateiName_k As String
        Dim LockDateiName As String
        ' CopyOK starts True. A failed network copy in scan mode, a failed or mismatched card
        ' copy, or a declined overwrite clears it, and that skips the database update and the
        ' message-file deletion at the end.
        Dim CopyOK As Boolean = True
        Dim MeldeText As String = ""
        Dim MeldeTextNeu As String
        Dim MeldeTextAlt As String
        Dim IniKomponente As String
        Dim IniSektion As String
        Dim IniEintrag As String
        Dim EinzelzusatzdateiDesktop As String
        Dim EinzelzusatzdateiSDKarte As String
        Dim SqlString As String
        Dim FileLength As Long = 0

        ' Start is logged before the guard, so a blocked call leaves a Start and a SubInUse entry
        ' but no Ende entry.
        LogfileSchreiben("WP", mPgmName & " - Start", Str(xWRNr), "", xNr, xZeile, xRunde, 0)

        If SubInUse = True Then
            LogfileSchreiben("WP", mPgmName & " - SubInUse", Str(xWRNr), "", xNr, xZeile, xRunde, 0)
            Exit Sub
        Else
            SubInUse = True
        End If
        Try

            ' CInt throws OverflowException for values outside the Int32 range. The exception
            ' leaves the method after Finally resets SubInUse.
            cWRT.Nr = CInt(xNr)
            cWRT.Zeile = CInt(xZeile)
            cWRT.BuchstabeNr = CInt(xWRNr)
            cWRT.Stream = xStream
            ' PDAHWKennung is read only after this call, and it falls back below when it is still
            ' empty.
            cWRT.SeekNr()

            IniKomponente = "DataDir"
            IniSektion = "%AppPath"
            IniEintrag = ""

            Datenverzeichnis = PrivIniLesen(IniKomponente, IniSektion, IniEintrag)
            If Datenverzeichnis = "" Then
                Datenverzeichnis = My.Application.Info.DirectoryPath & "\"
            End If
            ' Dir on a path ending in "\" returns the first matching file inside that folder. It
            ' therefore returns "" both for a missing folder and for a folder with no matching
            ' file, and either case shows the message and aborts.
            If Dir(Datenverzeichnis, FileAttribute.Normal) = "" Then
                HWS.X = DoMsg(31061, Datenverzeichnis, Nothing)
                ' Jumping out of the Try runs Finally, so SubInUse is cleared. No copy is made and
                ' no Ende entry is logged.
                GoTo Verzeichnis_Nicht_gefunden
            End If

            IniKomponente = "DataDir"
            IniSektion = "%AppPath"
            IniEintrag = ""

            ' The same keys are read again, so AppPath holds the same value as Datenverzeichnis,
            ' and it is AppPath that prefixes the source file name.
            AppPath = PrivIniLesen(IniKomponente, IniSektion, IniEintrag)
            If AppPath = "" Then
                AppPath = My.Application.Info.DirectoryPath & "\"
            End If

            ' Two-digit padding builds the source name; Nr 3, Zeile 12, Runde 1, WR 5 gives AppPath &
            ' "03120105DRANOVAN_WertungDB.txt". Values of 100 or more add a third digit.
            WertungsDbDateiName = AppPath & Format(xNr, "00") & Format(xZeile, "00") & Format(xRunde, "00") & Format(xWRNr, "00") & "DRANOVAN_WertungDB.txt"

            IniKomponente = "PDASDKarteLaufwerk"
            IniSektion = "***NICHTDEFINIERT***"
            IniEintrag = ""

            ' The drive value is used as a plain prefix, so it must end with a separator: "E:\"
            ' gives "E:\DRANOVAN_WertungDB_neu.txt".
            PDASDKarteLaufwerk = PrivIniLesen(IniKomponente, IniSektion, IniEintrag)

            IniKomponente = "NetShareLaufwerk"
            IniSektion = "***NICHTDEFINIERT***"
            IniEintrag = ""

            NetShareLaufwerk = PrivIniLesen(IniKomponente, IniSektion, IniEintrag)

            NeueWertungsDbDateiName = PDASDKarteLaufwerk & "DRANOVAN_WertungDB_neu.txt"
            ' Without a hardware id, the share folder falls back to "DRANOVAN000".
            If cWRT.PDAHWKennung = "" Then
                cWRT.PDAHWKennung = "DRANOVAN000"
            End If
            ' With share "N:\" and no hardware id, the target becomes
            ' "N:\DRANOVAN000\DRANOVAN_WertungDB_neu.txt", and the lock file sits beside it.
            NeueWertungsDbDateiName_k = NetShareLaufwerk & cWRT.PDAHWKennung & "\DRANOVAN_WertungDB_neu.txt"
            LockDateiName = NetShareLaufwerk & cWRT.PDAHWKennung & "\DRANOVAN_WertungDB_neu.lock"
            ' The device folder must exist before the copies below. An exception from
            ' CreateDirectory is not caught here and leaves the method.
            If Not System.IO.Directory.Exists(NetShareLaufwerk & cWRT.PDAHWKennung) Then
                System.IO.Directory.CreateDirectory(NetShareLaufwerk & cWRT.PDAHWKennung)
            End If

            ' MeldeText names a message file on the card, which is deleted only after a fully
            ' successful run.
            MeldeText = PDASDKarteLaufwerk & "_DRANOVAN-W-klartext.txt"
            'Zuerst die Wertung auf SD-Karte kopieren (nur falls keine neue Datei angelegt);
            'nur falls dies erfolgreich war, Datei auf zweiter Ebene kopieren wegen Transponder-Fall;
            'SD-Karte auf Gleichheit überprüfen;
            'Datei auf Netware kopieren
            If Not System.IO.File.Exists(NeueWertungsDbDateiName) Then
                Try
                    ' File.Copy without the overwrite flag throws if the network file still
                    ' exists. The failure is reported and counted only in scan mode; otherwise it
                    ' passes silently.
                    System.IO.File.Copy(WertungsDbDateiName, NeueWertungsDbDateiName_k)
                Catch eFileCopy As Exception
                    If Aktuell.StartNetShareScan = "J" Then
                        ' Reading the key values nr, z, r and wr from both the new source and the
                        ' existing network file lets the message show which entry would replace
                        ' which.
                        xNrZ = StammdatenLesen("nr", WertungsDbDateiName)
                        xZeileZ = StammdatenLesen("z", WertungsDbDateiName)
                        xRundeZ = StammdatenLesen("r", WertungsDbDateiName)
                        xWRNrZ = StammdatenLesen("wr", WertungsDbDateiName)
                        MeldeTextNeu = "NEU: Nr = " & xNrZ & " / Zeile = " & xZeileZ & " / Runde = " & xRundeZ & " / WR = " & xWRNrZ & " soll "
                        'nur lesen und nicht kopieren
                        xNrZ_k = StammdatenLesen("nr", NeueWertungsDbDateiName_k)
                        xZeileZ_k = StammdatenLesen("z", NeueWertungsDbDateiName_k)
                        xRundeZ_k = StammdatenLesen("r", NeueWertungsDbDateiName_k)
                        xWRNrZ_k = StammdatenLesen("wr", NeueWertungsDbDateiName_k)
                        MeldeTextAlt = "ALT: Nr = " & xNrZ_k & " / Zeile = " & xZeileZ_k & " / Runde = " & xRundeZ_k & " / WR = " & xWRNrZ_k & " ersetzen!"
                        MessageBox.Show("[WertungDb2SDKarte - Netzwerk]: " & eFileCopy.Message & vbCrLf & MeldeTextNeu & MeldeTextAlt, "DRANOVAN", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                        CopyOK = False
                    End If
                End Try

                HWS.Sleep(1000)

                'erst die LockDatei kopieren
                Try
                    ' The lock file is a copy of the same source. If a lock already exists, the
                    ' copy throws and the error is ignored.
                    System.IO.File.Copy(WertungsDbDateiName, LockDateiName)
                Catch eFileCopy As Exception
                    'nichts zu tun
                End Try
                ' In scan mode no card copy is made, so the network copy alone decides CopyOK.
                If Not Aktuell.StartNetShareScan = "J" Then
                    Try
                        System.IO.File.Copy(WertungsDbDateiName, NeueWertungsDbDateiName)
                        'Kopieraktion prüfen
                        Dim FileSatz As System.IO.FileStream = New System.IO.FileStream(NeueWertungsDbDateiName, System.IO.FileMode.Open, System.IO.FileAccess.Read)
                        FileLength = FileSatz.Length
                        Dim FileReader As System.IO.BinaryReader = New System.IO.BinaryReader(FileSatz)
                        DBSatz = FileReader.ReadChars(CInt(FileLength))
                        FileReader.Close()
                        FileSatz.Close()
                        FileSatz = New System.IO.FileStream(WertungsDbDateiName, System.IO.FileMode.Open, System.IO.FileAccess.Read)
                        FileLength = FileSatz.Length
                        FileReader = New System.IO.BinaryReader(FileSatz)
                        DBSatzN = FileReader.ReadChars(CInt(FileLength))
                        FileReader.Close()
                        FileSatz.Close()
                        ' A length mismatch deletes the card copy. A 512-byte source against a
                        ' 500-byte copy gives UBound 511 versus 499, so the copy is removed and
                        ' CopyOK becomes False.
                        If UBound(DBSatz) <> UBound(DBSatzN) Then
                            MessageBox.Show("[WertungDb2SDKarte]: SD-Datei ungleich groß wie Originaldatei! Kopie auf SD-Karte wird wieder gelöscht.")
                            System.IO.File.Delete(NeueWertungsDbDateiName)
                            CopyOK = False
                            GoTo Copy_Reject2SDKarte
                        Else
                            ' The first differing index is reported and ends the check. Two empty
                            ' files give UBound -1 each, so the loop is skipped and the copy
                            ' counts as good.
                            For i = 0 To UBound(DBSatz)
                                If DBSatz(i) <> DBSatzN(i) Then
                                    MessageBox.Show("[WertungDb2SDKarte]: SD-Datei-Element " & Trim(i) & " ungleich wie in Originaldatei! Kopie auf SD-Karte wird wieder gelöscht.")
                                    System.IO.File.Delete(NeueWertungsDbDateiName)
                                    CopyOK = False
                                    GoTo Copy_Reject2SDKarte
                                End If
                            Next
                        End If
' The label is the jump target after a rejected copy, and the Try also falls through to it when
' the check passes.
Copy_Reject2SDKarte:
                    Catch eFileCopy As Exception
                        ' Any I/O error in this block, such as a missing card, is shown and clears
                        ' CopyOK.
                        MsgBox("[WertungDb2SDKarte]: " & eFileCopy.Message)
                        CopyOK = False
                    End Try
                End If
            Else
                ' Button2 makes "No" the default, so pressing Enter keeps the existing card file.
                MbRetVal = MessageBox.Show("[WertungDb2SDKarte]: Datei " & NeueWertungsDbDateiName & " existiert bereits! " & "Überschreiben?", _
                      "DRANOVAN-SD-Karten", MessageBoxButtons.YesNo, _
                      MessageBoxIcon.Question, MessageBoxDefaultButton.Button2, _
                      MessageBoxOptions.DefaultDesktopOnly, False)

                ' MessageBox.Show returns DialogResult.Yes, which has the same value, 6, as
                ' MsgBoxResult.Yes, so the comparison holds.
                If MbRetVal = MsgBoxResult.Yes Then
                    Try
                        ' This branch writes neither the lock file nor the pause, and a network
                        ' failure in scan mode is shown without the key details.
                        System.IO.File.Copy(WertungsDbDateiName, NeueWertungsDbDateiName_k)
                    Catch eFileCopy As Exception
                        If Aktuell.StartNetShareScan = "J" Then
                            MsgBox("[WertungDb2SDKarte - Netzwerk]: " & eFileCopy.Message)
                            CopyOK = False
                        End If
                    End Try
                    Try
                        Try
                            ' The existing card file is backed up under a name ending in "_" plus
                            ' the Rnd() value, for example "_0.7055475". If this copy fails, the
                            ' error is ignored and the delete below still runs.
                            System.IO.File.Copy(NeueWertungsDbDateiName, NeueWertungsDbDateiName & "_" & Trim(CStr(Rnd())))
                        Catch eFileCopy As Exception
                            'nichts zu tun
                        End Try
                        'Die ursprüngliche Datei löschen um sicherzugehen, im folgenden Copy nicht erkennen, daß Datei bereits existiert
                        System.IO.File.Delete(NeueWertungsDbDateiName)
                        ' The fresh copy is verified exactly as in the first branch, with its own
                        ' jump label.
                        System.IO.File.Copy(WertungsDbDateiName, NeueWertungsDbDateiName)
                        'Kopieraktion prüfen
                        Dim FileSatz As System.IO.FileStream = New System.IO.FileStream(NeueWertungsDbDateiName, System.IO.FileMode.Open, System.IO.FileAccess.Read)
                        FileLength = FileSatz.Length
                        Dim FileReader As System.IO.BinaryReader = New System.IO.BinaryReader(FileSatz)
                        DBSatz = FileReader.ReadChars(CInt(FileLength))
                        FileReader.Close()
                        FileSatz.Close()
                        FileSatz = New System.IO.FileStream(WertungsDbDateiName, System.IO.FileMode.Open, System.IO.FileAccess.Read)
                        FileLength = FileSatz.Length
                        FileReader = New System.IO.BinaryReader(FileSatz)
                        DBSatzN = FileReader.ReadChars(CInt(FileLength))
                        FileReader.Close()
                        FileSatz.Close()
                        If UBound(DBSatz) <> UBound(DBSatzN) Then
                            MessageBox.Show("[WertungDb2SDKarte]: SD-Datei ungleich groß wie Originaldatei! Kopie auf SD-Karte wird wieder gelöscht.")
                            System.IO.File.Delete(NeueWertungsDbDateiName)
                            CopyOK = False
                            GoTo Copy_Reject2SDKarte2
                        Else
                            For i = 0 To UBound(DBSatz)
                                If DBSatz(i) <> DBSatzN(i) Then
                                    MessageBox.Show("[WertungDb2SDKarte]: SD-Datei-Element " & Trim(i) & " ungleich wie in Originaldatei! Kopie auf SD-Karte wird wieder gelöscht.")
                                    System.IO.File.Delete(NeueWertungsDbDateiName)
                                    CopyOK = False
                                    GoTo Copy_Reject2SDKarte2
                                End If
                            Next
                        End If
Copy_Reject2SDKarte2:
                    Catch eFileCopy As Exception
                        MsgBox("[WertungDb2SDKarte]: " & eFileCopy.Message)
                        CopyOK = False
                    End Try
                Else
                    ' Declining the overwrite leaves all files untouched and keeps the database
                    ' row at aktion 1.
                    CopyOK = False
                End If
            End If

            'jetzt noch einzelwertungen kopieren, wenn da!

            IniKomponente = "PDAZusatzdateiDesktop"
            IniSektion = "***NICHTDEFINIERT***"
            IniEintrag = ""
            ' The desktop path is taken as a full path, while the card path is the card drive plus
            ' the configured relative path.
            EinzelzusatzdateiDesktop = PrivIniLesen(IniKomponente, IniSektion, IniEintrag)

            IniKomponente = "PDAZusatzdateiSDKarte"
            IniSektion = "***NICHTDEFINIERT***"
            IniEintrag = ""
            'SD-Karten-Laufwerk zusammenbauen aus PDA-SD-Karte und dem Pfad der Einzelwertung!!!
            EinzelzusatzdateiSDKarte = PDASDKarteLaufwerk & PrivIniLesen(IniKomponente, IniSektion, IniEintrag)
            ' The extra file is copied only if it exists and never overwrites. A failure here
            ' shows a message but does not affect CopyOK.
            If System.IO.File.Exists(EinzelzusatzdateiDesktop) Then
                Try
                    System.IO.File.Copy(EinzelzusatzdateiDesktop, EinzelzusatzdateiSDKarte)
                Catch eFileCopy As Exception
                    MsgBox("[WertungDb2SDKarte-Zusatzdatei]: " & eFileCopy.Message)
                End Try
            End If

            If CopyOK Then
                ' Single quotes in xWRZusatz are doubled, so O'B becomes 'O''B'. For Nr 3, Zeile
                ' 12, Runde 1, WR 5 the filter is "Nr = 3 AND Zeile = 12 AND Runde = 1 AND
                ' WRichter = 5 AND aktion = 1", without the two-digit padding of the file name,
                ' and rows already at 2 are not touched again.
                SqlString = "UPDATE Turnier_WR_Aktion SET aktion = 2, WRZusatz = '" & Replace(xWRZusatz, "'", "''") & "' WHERE Nr = " & CStr(xNr) & "  AND Zeile = " & CStr(xZeile) & "  AND Runde = " & CStr(xRunde) & "  AND WRichter = " & CStr(xWRNr) & "  AND aktion = 1;"
                MbRetVal = DbXExecute(dbDRANOVAN, SqlString, 0, 0, Nothing)

                Try
                    ' File.Delete does not throw for a missing file, and any other error here is
                    ' ignored.
                    System.IO.File.Delete(MeldeText)
                Catch eFileCopy As Exception
                    'nichts zu tun
                End Try
            End If

            ' Ende is logged only when the run reaches this point without aborting or throwing.
            LogfileSchreiben("WP", mPgmName & " - Ende", Str(xWRNr), "", xNr, xZeile, xRunde, 0)
        Finally
            ' This runs on every exit from the Try, including the early jump and exceptions, so
            ' the next call on this thread is not blocked.
            SubInUse = False
        End Try

' The label lies outside the Try, so SubInUse has already been reset when the jump lands here.
Verzeichnis_Nicht_gefunden:
    End Sub

End Module
