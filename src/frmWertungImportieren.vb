' Imports judge scores from a plain-text file into the Wertung table. Load and the file-chooser
' button build a default name pattern from ini values, and Start runs WertungKlartextLesen. That
' method reads the file line by line and splits each line into a key, a start number and a score.
' It appends a tagged copy of each line to a backup text file, then updates or inserts the
' matching Wertung row, and finally marks the judge's action as 99. The hFileOK flag is shared by
' the dialog's FileOk event and cmdDateinamewaehlen_Click.
Option Strict Off
Option Explicit On

Imports Microsoft.VisualBasic.Compatibility

Public Class frmWertungImportieren
    ''' <summary>
    ''' Only ofDateiname_FileOk sets this to True. The chooser resets it before opening the dialog,
    ''' so cancelling leaves the text box unchanged.
    ''' </summary>
    Dim hFileOK As Boolean

    Sub WertungKlartextLesen()
        Dim sFilename As String
        Dim hFile As Integer
        Dim sZeile As String
        Dim stmp As String
        Dim aktion As Long
        Dim cAktion As New cTurnierklassen
        Dim dieses As Integer
        Dim hZielFile As Integer
        Dim Platz As Integer
        Dim skdoerung As String
        Dim sSql As String
        Dim sDatadir As String
        Dim sBackupdir As String
        Dim nichtdoppeltimportieren As Boolean
        Dim pWertung As Double
        Dim pkennung As String
        Dim hwr, hNr, hstartnr As Long
        Dim ClassTag, hMs As Double
        Dim datencounter As Integer
        Dim Kopfdaten As String
        Dim Zielnr, Ziel_Zldnr, Ziel_Runde As Long
        Dim sTanz As String
        Dim lBetroffen As Long

        dieses = 0
        stmp = ""
        pWertung = 0
        hwr = 0 : hNr = 0 : hstartnr = 0
        ClassTag = 0 : hMs = 0
        datencounter = 0
        skdoerung = ""
        hZielFile = 0
        pkennung = ""

        nichtdoppeltimportieren = False

        ' Any error shows its number and text, then the import stops and the files are closed,
        ' so a bad line neither writes rows with stale keys nor marks the action done.
        On Error GoTo DataErr

        '---Welche Datei(en) bearbeiten ?
        sFilename = txtDateiname.Text

        '---Gibt's die Datei überhaupt ?
        sDatadir = Utilities.PrivIniLesen("DataDir", "%AppPath", "")
        ' Later paths are built by plain concatenation, so a configured DataDir must end with a
        ' backslash, as this fallback does.
        If sDatadir = "" Then
            sDatadir = My.Application.Info.DirectoryPath & "\"
        End If

        ' Only a missing folder aborts; an empty folder is accepted.
        If Not System.IO.Directory.Exists(sDatadir) Then
            Dim messageBoxVB As Short = Utilities.DoMsg(31061, sDatadir, Nothing)
            HWS.X = messageBoxVB
            Exit Sub
        End If

        sBackupdir = sDatadir & "PalmBackup\"
        If Not System.IO.Directory.Exists(sBackupdir) Then
            System.IO.Directory.CreateDirectory(sBackupdir)
        End If

        ' Zielnr, Ziel_Zldnr, Ziel_Runde and hwr are still 0 here, so every run appends to the
        ' same file, _DRANOVAN-0000_000_00_00_-W-klartext.txt in PalmBackup.
        skdoerung = sBackupdir & "_DRANOVAN-" & Zielnr.ToString("0000") & "_" & Ziel_Zldnr.ToString("000") & "_" & Ziel_Runde.ToString("00") & "_" & hwr.ToString("00") & "_-W-klartext.txt"
        hZielFile = Utilities.SeqFileOpen(skdoerung, "APPEND", "WRITE")

        If System.IO.File.Exists(sFilename) Then
            Dim io As Integer
            Dim Backup_Kennung As Integer

            Platz = 0
            io = 0 : Backup_Kennung = 0 : datencounter = 0

            hFile = Utilities.SeqFileOpen(sFilename, "INPUT", "READ")

            Do Until EOF(hFile)
                '---Datei abarbeiten

                sZeile = Utilities.SeqFileNextRecord(hFile, "")
                ' The first field holds the row key and is split into five parts below. The last
                ' two fields go through Val, which gives 0 for empty or non-numeric text.
                Kopfdaten = Utilities.ExtractFldFromStr(sZeile, 1, "O")
                hstartnr = Val(Utilities.ExtractFldFromStr(sZeile, 2, "O"))
                pWertung = Val(Utilities.ExtractFldFromStr(sZeile, 3, "O")) 'sternchen war ein *, kann gerade beim Klartext überhört werden!


                ' A line whose first field is "exbackup" is not imported. The backup records
                ' written below carry the prefix "exbackup:".
                If Kopfdaten <> "exbackup" Then
                    'Spalte 1
                    Zielnr = Utilities.ExtractFldFromStr(Kopfdaten, 1, "D")
                    Ziel_Zldnr = Utilities.ExtractFldFromStr(Kopfdaten, 2, "D")
                    Ziel_Runde = Utilities.ExtractFldFromStr(Kopfdaten, 3, "D")
                    hwr = Utilities.ExtractFldFromStr(Kopfdaten, 4, "D")
                    Platz = Utilities.ExtractFldFromStr(Kopfdaten, 5, "D")

                    ' For example, Zielnr 12, Zeile 3, Runde 1, judge 2, Platz 4, start number 57
                    ' and score 5 give "exbackup:0012-003-001-002-004:0057:5".
                    pkennung = "exbackup:" & Zielnr.ToString("0000") & "-" & Ziel_Zldnr.ToString("000") & "-" & Ziel_Runde.ToString("000") & "-" & hwr.ToString("000") & "-" & Platz.ToString("000") & ":" & hstartnr.ToString("0000") & ":" & pWertung
                    Utilities.SeqFileWrite(hZielFile, pkennung)

                    '---Evtl. ist der Satz schon da: dann updaten
                    sSql = "UPDATE Wertung SET Nr = " & Zielnr & ",     Zeile = " & Ziel_Zldnr & ",     Runde = " & Ziel_Runde & ",     Startnummer = " & hstartnr & ",     WRichter = " & hwr & ",     Platz_" & VB6.Format(Platz, "00") & " = " & pWertung & ",     Tanz_str = '" & sTanz & "' WHERE Nr = " & Zielnr & "   AND Zeile = " & Ziel_Zldnr & "   AND Runde = " & Ziel_Runde & "   AND Startnummer = " & hstartnr & "   AND WRichter = " & hwr & ";"
                    ' Platz picks the column, so Platz 4 writes Platz_04. The five key columns
                    ' identify the row, so an update first lets a repeated line overwrite the row
                    ' instead of adding a second one.
                    Utilities.DbXExecute(dbDRANOVAN, sSql, 0, lBetroffen, Nothing)
                    ' The insert runs only when lBetroffen reports that the update touched no row.
                    If lBetroffen = 0 Then
                        'Sonst insert
                        sSql = "INSERT INTO Wertung (Nr, Zeile, Runde, Startnummer, WRichter,  Platz_" & VB6.Format(Platz, "00") & ", Tanz_str) VALUES (" & Zielnr & ", " & Ziel_Zldnr & ", " & Ziel_Runde & ", " & hstartnr & ", " & hwr & ", " & pWertung & ", '" & sTanz & "');"
                        Utilities.DbXExecute(dbDRANOVAN, sSql, 0, lBetroffen, Nothing)
                    End If

                    ' Shows the current line and repaints the status bar while the loop runs.
                    stbMeldung01.Text = sZeile
                    stbMeldung.Refresh()
                Else 'Warnung ausgeben
                    ' The warning appears once per run, however many such lines follow.
                    If Not nichtdoppeltimportieren Then
                        MsgBox("Zeile gefunden, die bereits von einem Backup eingelesen wurde. Zeile wird übersprungen!")
                        nichtdoppeltimportieren = True
                    End If
                End If
            Loop
            Utilities.SeqFileClose(hFile)

            ' ClassTag is never changed in this method, so the log always receives 0 for it.
            Utilities.LogfileSchreiben("WP", "Wertung einlesen PDA Art = Klartext", Str(hwr), Str(ClassTag), Aktuell.Nr, Aktuell.Zeile, Aktuell.Runde, 0)

            '--- Erst nach erfolgreichem Einlesen und vor Löschen !!
            sSql = "UPDATE Turnier_WR_Aktion SET aktion = 99 WHERE Nr = " & Zielnr & "  AND Zeile = " & Ziel_Zldnr & "  AND Runde = " & Ziel_Runde & "  AND WRichter = " & hwr & "  AND aktion = 2;"
            aktion = Utilities.DbXExecute(dbDRANOVAN, sSql, 0, 0, Nothing)

        Else
            ' A missing input file shows a message and reads nothing.
            Utilities.DoMsg(31087, sFilename, Nothing)
        End If

        Utilities.SeqFileClose(hZielFile)
        Utilities.SeqFileClose(hFile)

        Exit Sub

DataErr:

        Select Case Err.Number

        Case Else
            MsgBox(Err.Number & ": " & Err.Description)
            Resume DataAbbruch
        End Select

DataAbbruch:
        ' Errors while closing are ignored, so cleanup cannot re-enter the handler. Only handles
        ' that were opened, which are non-zero, are closed.
        On Error Resume Next
        If hZielFile <> 0 Then Utilities.SeqFileClose(hZielFile)
        If hFile <> 0 Then Utilities.SeqFileClose(hFile)

    End Sub

    ''' <summary>
    ''' Runs the whole import synchronously on the UI thread.
    ''' </summary>
    Private Sub cmdStart_Click(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles cmdStart.Click

        WertungKlartextLesen()

    End Sub

    ''' <summary>
    ''' Saves the window position so that the next Load can restore it.
    ''' </summary>
    Private Sub frmWertungImportieren_FormClosed(ByVal eventSender As Object, ByVal eventArgs As FormClosedEventArgs) Handles Me.FormClosed

        FensterPosSchreiben(Me, Nothing)

    End Sub

    Private Sub WertungImportieren_Load(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles MyBase.Load

        Dim sTemp As String
        Dim nummer As Long
        Dim zlnr As Long
        Dim runde As Long
        Dim sDatadir As String

        sDatadir = PrivIniLesen("PDASDKarteLaufwerk", "***NICHTDEFINIERT***", "")
        ' Option Strict Off converts these ini strings to Long, so a non-numeric value raises an
        ' error during Load.
        nummer = PrivIniLesen("Nr", "0", "")
        zlnr = PrivIniLesen("Zeile", "0", "")
        runde = PrivIniLesen("Runde", "0", "")

        Call FensterPosLesen(Me, Nothing, Nothing)

        ' For example, drive "E:\", Nr 12, Zeile 3 and Runde 1 give
        ' "E:\_0012_003_001_*-w-klartext.txt". Because of the wildcard, the import reports a
        ' missing file until a real file is chosen.
        sTemp = sDatadir & "_" & nummer.ToString("0000") & "_" & zlnr.ToString("000") & "_" & runde.ToString("000") & "_*-w-klartext.txt"

        txtDateiname.Text = sTemp

    End Sub

    Private Sub cmdDateinamewaehlen_Click(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles cmdDateinamewaehlen.Click
        Dim sPlausibel As String
        Dim sTmpOld As String
        Dim nummer As Long
        Dim zlnr As Long
        Dim runde As Long
        Dim sDatadir As String

        sDatadir = PrivIniLesen("PDASDKarteLaufwerk", "***NICHTDEFINIERT***", "")
        nummer = PrivIniLesen("Nr", "0", "")
        zlnr = PrivIniLesen("Zeile", "0", "")
        runde = PrivIniLesen("Runde", "0", "")

        sPlausibel = sDatadir & "_" & nummer.ToString("0000") & "_" & zlnr.ToString("000") & "_" & runde.ToString("000") & "_*-w-klartext.txt"

        hFileOK = False

        sTmpOld = txtDateiname.Text
        ' FilterIndex is one-based, so 2 preselects the SD-card pattern, which is built the same
        ' way as in Load.
        ofDateiname.Filter = "Alle Dateien (*.*)|*.*|SD-Karte|" & sPlausibel
        ofDateiname.FilterIndex = 2
        ofDateiname.FileName = sTmpOld

        ' The dialog's return value is ignored, and hFileOK alone decides whether the chosen name
        ' is taken.
        ofDateiname.ShowDialog()
        If hFileOK Then
            txtDateiname.Text = ofDateiname.FileName
        End If

    End Sub

    Private Sub ofDateiname_FileOk(ByVal eventSender As Object, ByVal eventArgs As System.ComponentModel.CancelEventArgs) Handles ofDateiname.FileOk

        hFileOK = True

    End Sub

    Private Sub cmdAbbrechen_Click(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles cmdAbbrechen.Click
        ' Closing raises FormClosed, which saves the window position.
        Me.Close()
    End Sub
End Class
