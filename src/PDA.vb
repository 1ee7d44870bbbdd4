' Provides SD card scanning entry points, a write and read-back test of the card, and a lookup of
' what to write back to the card. The two Cont wrappers only forward the fixed mode "CONT", False
' and 0 to NetShareScannen and SDKarteScannen. SDKartePruefen writes a test file until writing
' fails, then reads it back and compares it. SDKarteWRDatenErmitteln takes a stream number, a WR
' number and a suffix from the name of a WR*.txt file on the card. Both take the card drive from
' PrivIniLesen under the key PDASDKarteLaufwerk and append file names to it with no separator
' added.
Option Strict Off
Option Explicit On
Imports System.IO
Partial Module PDA
    '- 03072002
    Public Sub NetShareScannenCont(ByVal xWRNr As Object)
        NetShareScannen("CONT", False, 0, xWRNr)
    End Sub
    Public Sub SDKarteScannenCont()
        SDKarteScannen("CONT", False, 0)
    End Sub
    '- Testprozedur, um sich zu überzeugen, dass Schreibvorgang sicher ist
    Public Sub SDKartePruefen()
        Dim Lfnr As Integer
        Dim xPfadName As String
        Dim xI As Integer
        Dim xJ As Integer
        Dim xK As Long
        Dim xWert As String
        Dim xStrtext As String
        Dim xWRArr(10) As String
        Dim xLfn As Integer

        '- Laufwerk aus Registry lesen
        xStrtext = PrivIniLesen("PDASDKarteLaufwerk", "***NICHTDEFINIERT***", "")

        '- PfadName für Schreiben
        xPfadName = xStrtext & "DRANOVAN-SDKarten-Test.txt"

        '- Datensätze vorbereiten - lange Zeichenketten zum Schreiben
        '  initialisieren
        For xJ = 0 To 9
            glbDRANOVANForm.stbMeldung.Text = "Init " & Trim(xJ)
            glbDRANOVANForm.ssMeldung.Refresh()
            xWRArr(xJ) = ""
            ' Each of the ten records is the digit xJ repeated 1,000,000 times, so record 3 is
            ' "333…3".
            For xI = 1 To 1000000
                xWRArr(xJ) = xWRArr(xJ) & Trim(xJ)
            Next
        Next
        glbDRANOVANForm.stbMeldung.Text = ""
        glbDRANOVANForm.ssMeldung.Refresh()

        '- Datei zum Schreiben öffnen
        On Error GoTo SDKartePruefen_1
        Lfnr = SeqFileOpen(xPfadName, "OUTPUT", "WRITE")

        '- Datensätze hineinschreiben
        xJ = 0
        xK = 0
        ' This loop has no exit of its own. It ends only when a statement raises an error, which
        ' jumps to SDKartePruefen_1 and resumes at SDKartePruefen_0. xK counts the records
        ' written, which cycle through records 0 to 9.
        Do While True
            xWert = Trim(xJ)
            PrintLine(Lfnr, xWRArr(xJ))
            xJ = xJ + 1
            If xJ > 9 Then xJ = 0
            xK = xK + 1
            glbDRANOVANForm.stbMeldung.Text = "Schreiben: " & Trim(xK)
            glbDRANOVANForm.ssMeldung.Refresh()
        Loop

SDKartePruefen_0:
        SeqFileClose(Lfnr)
        glbDRANOVANForm.stbMeldung.Text = ""
        glbDRANOVANForm.ssMeldung.Refresh()
        ' The user is asked to remove and reinsert the card, so the read-back happens after the
        ' card has been put back.
        System.Windows.Forms.MessageBox.Show("Bitte SD-Karte kurz entfernen und wieder einsetzen")

        '- Datei zum Lesen öffnen
        On Error GoTo SDKartePruefen_2
        Lfnr = SeqFileOpen(xPfadName, "INPUT", "READ")

        '- Datensätze lesen
        xJ = 0
        ' Records are expected in the same 0 to 9 cycle as they were written, and xJ tracks which
        ' record should come next. Length and content are checked separately, so one bad record
        ' can raise two messages.
        Do While Not EOF(Lfnr)
            xWert = SeqFileNextRecord(Lfnr, "")
            If Len(xWert) < 1000000 Then
                System.Windows.Forms.MessageBox.Show("Fehler aufgetreten, Datensatz war kürzer als 10000 Zeichen")
            End If
            If xWert <> xWRArr(xJ) Then
                System.Windows.Forms.MessageBox.Show("Fehler aufgetreten, zurückgelesene Daten waren ungleich den geschriebenen")
            End If
            xJ = xJ + 1
            If xJ > 9 Then xJ = 0
            glbDRANOVANForm.stbMeldung.Text = "Lesen: " & Trim(xJ)
            glbDRANOVANForm.ssMeldung.Refresh()
        Loop

SDKartePruefen_3:
        SeqFileClose(Lfnr)
        glbDRANOVANForm.stbMeldung.Text = ""
        glbDRANOVANForm.ssMeldung.Refresh()

        '- File killen

        File.Delete(xPfadName)

        Exit Sub

SDKartePruefen_1:

        Resume SDKartePruefen_0

SDKartePruefen_2:

        ' After any read error, the description is shown and execution resumes at
        ' SDKartePruefen_3, so the file is still closed and deleted.
        System.Windows.Forms.MessageBox.Show(Err.Description)
        Resume SDKartePruefen_3

    End Sub

    '- lesen welche Daten auf eine SD-Karte zurückgeschrieben werden sollen
    Public Sub SDKarteWRDatenErmitteln(ByRef xStream As Long, ByRef xWRNr As Long, _
                                       ByRef xWRZusatz As String)

        Dim xStrtext As String
        Dim xPfadName As String
        Dim xWRName As String

        Dim xStrWert As String
        Dim xStreamWert As Object
        '- Laufwerk aus Registry lesen
        xStrtext = PrivIniLesen("PDASDKarteLaufwerk", "***NICHTDEFINIERT***", "")

        '- PfadName für Lesen
        xPfadName = xStrtext & "DRANOVAN-PDA.txt"

        If System.IO.File.Exists(xPfadName) Then
            '- Name der Datei mit den lesbaren WRs holen
            xWRName = Dir(xStrtext & "WR*.txt")
            If xWRName <> "" Then
                '- Die USD-Handheld-Datei einlesen
                xWRName = ReplaceString(xWRName, ".txt", "", Nothing)
                '- feststellen wie lang der autoport-Datei-Name ist -
                ' wenn ausreichend, dann enthält der Div. Daten
                If Len(xWRName) > 4 Then
                    ' Worked example: "WR0312B" gives stream Val("03") = 3, WR number Val("12") =
                    ' 12 and suffix "B". A five- or six-character name gets suffix "A".
                    xStream = Val(Mid(xWRName, 3, 2))
                    xWRNr = Val(Mid(xWRName, 5, 2))
                    If Len(xWRName) > 6 Then
                        xWRZusatz = Mid(xWRName, 7, 1)
                    Else
                        xWRZusatz = "A"
                    End If
                Else
                    ' For a name of four characters or fewer, such as "WR07", the stream is 1 and
                    ' the WR number is 7. xWRZusatz keeps the value the caller passed in.
                    xStream = 1
                    xWRNr = Val(Mid(xWRName, 3, 2))
                End If
            Else
                ' With the marker file present but no WR file, all three outputs are reset.
                xStream = 0
                xWRNr = 0
                xWRZusatz = ""
            End If
        Else
            ' Without DRANOVAN-PDA.txt on the card, nothing is to be written back.
            xStream = 0
            xWRNr = 0
            xWRZusatz = ""
        End If

    End Sub

End Module
