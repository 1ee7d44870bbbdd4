' Helpers for rewriting text lines, for legacy numbered-file I/O, for composing display names and
' for reading Windows system details. The file routines share the runtime's file numbers: an open
' function takes a number from FreeFile and returns it, and callers pass that number to the read,
' write and close routines of the same kind, in that order. Sequential files are read one line at
' a time with an optional character conversion, and written one line at a time. Failures are
' mostly reported in message boxes rather than thrown, so callers check returned values such as -1
' instead of catching exceptions.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports Microsoft.VisualBasic.Compatibility
Imports CrystalDecisions.CrystalReports
Imports CrystalDecisions.ReportSource
Imports CrystalDecisions.Shared

Partial Module Utilities

    ''' <summary>
    ''' Turns each comma outside double quotes into a semicolon by counting the quotes seen so far;
    ''' an even count means outside. Example: a,"b,c",d becomes a;"b,c";d, because the middle comma
    ''' follows one quote. The caller's string is not changed.
    ''' </summary>
    Function ReplaceComma(ByRef Zeile As String) As String

        Dim x As New VB6.FixedLengthString(1)
        Dim UngerAnzAnf As Short
        Dim zeile1 As String
        Dim i As Object

        UngerAnzAnf = 0
        zeile1 = ""
        For i = 1 To Len(Zeile)
            x.Value = Mid(Zeile, i, 1)
            If x.Value = """" Then UngerAnzAnf = UngerAnzAnf + 1
            If x.Value = "," And UngerAnzAnf Mod 2 = 0 Then x.Value = ";"
            zeile1 = zeile1 & x.Value
        Next i
        Return zeile1

    End Function

    ''' <summary>
    ''' The Double is turned into text using the current culture, so a German value prints as 3,5.
    ''' The comma is swapped for a point because Val reads only a point as the decimal separator,
    ''' giving 3.5 again.
    ''' </summary>
    Function ReplaceCommaByPoint(ByVal xZeile As Double) As Double
        Dim xneu As String
        Dim i As Short

        i = 1
        Do While i <= Len(CStr(xZeile))
            If Mid(xZeile, i, 1) = "," Then
                xneu = xneu & "."
                i = i + 1
            Else
                xneu = xneu & Mid(xZeile, i, 1)
                i = i + 1
            End If
        Loop
        Return Val(xneu)

    End Function

    ''' <summary>
    ''' The result file is opened for appending, so existing content is kept. Each source's content
    ''' is followed by a newline.
    ''' </summary>
    Sub ConcatenateFiles(ByVal resultFile As String, ByVal header As String, ByVal ParamArray sourceFiles() As String)
        Dim file As System.IO.StreamReader
        Dim result As System.IO.StreamWriter

        Try

            result = New System.IO.StreamWriter(resultFile, True) 'create resulting file
            Dim ctr As Integer = 1
            For Each fileName As String In sourceFiles 'process source files array
                ' The header goes before every source except the first, with #FilePath# replaced
                ' by that source's name. It is written even when that source file does not exist.
                If ctr > 1 Then result.WriteLine(header.Replace("#FilePath#", fileName)) 'write a header to the file
                Try
                    If My.Computer.FileSystem.FileExists(fileName) Then
                        file = New System.IO.StreamReader(fileName) 'create source file
                        result.Write(file.ReadToEnd & System.Environment.NewLine) 'write content of source to result
                    End If
                Finally
                    If Not file Is Nothing Then
                        file.Close() 'close source file
                        ' The reader variable lives across loop passes, so it is reset here;
                        ' otherwise a later missing file would make this block close the previous
                        ' reader again.
                        file = Nothing
                    End If
                End Try
                ctr = ctr + 1
            Next fileName
        Finally
            If Not result Is Nothing Then result.Close()
        End Try 'close resulting file

    End Sub

    ''' <summary>
    ''' Decodes percent escapes: a % and the two hex digits after it become one character, and the
    ''' scan jumps past all three, so "a%20b" gives "a b". Any other character is copied unchanged.
    ''' </summary>
    Function ReplaceSonderzeichen(ByRef xZeile As String, ByRef xArt As String) As String
        'Prozentzeichen durch reales Zeichen umgewandeln Kürzel zwischen 20-FF
        Dim i As Short
        Dim xNeuerZeile As String

        i = 1
        Do While i <= Len(xZeile)
            If Mid(xZeile, i, 1) = "%" Then
                xNeuerZeile = xNeuerZeile & CStr(VB.Chr(CInt("&h" & Mid(xZeile, i + 1, 2))))
                i = i + 3
            Else
                xNeuerZeile = xNeuerZeile & Mid(xZeile, i, 1)
                i = i + 1
            End If
        Loop
        Return xNeuerZeile
    End Function

    ''' <summary>
    ''' Capitalises the first character and lowercases the rest, so "mÜLLER" becomes "Müller"; an
    ''' empty or one-character string is just uppercased.
    ''' </summary>
    Function StrConvToUpperLowerCase(ByRef xZeile As String) As String

        If Len(xZeile) > 1 Then
            Return VB.UCase(VB.Left(xZeile, 1)) & VB.LCase(VB.Right(xZeile, Len(xZeile) - 1))
        Else
            Return VB.UCase(xZeile)
        End If

    End Function

    Function ReplaceString(ByRef xZeile As String, ByRef xAlt As String, ByRef xNeu As String, Optional ByRef xAnz As Object = Nothing) As String
        'Zeichen <xAlt> wird in Zeichenfolge <xNeu> umgewandelt - maximal bis zur Anzahl <xanz>
        'Rückgabewert = geänderte Zeichenfolge
        'Übergabewerte = sh. Parameterliste,
        'xZeile:  Originalzeichenfolge

        Dim i As Short, y As Integer, p As Integer
        Dim yzeile As String

        'fehlende Anzahl wird durch 1 oder 9999 ersetzt
        If IsNothing(xAnz) Then xAnz = 1
        ' A count of 0 means replace every occurrence, up to 9999. Because xAnz is ByRef, the
        ' defaults set here, and the 0 set when nothing more is found, are written back to the
        ' caller's variable.
        If xAnz = 0 Then xAnz = 9999

        yzeile = xZeile

        i = 1
        p = 1
        Do While i <= xAnz
            ' Each pass searches from the start of the already changed string, or after the last
            ' inserted text when that text itself contains xAlt.
            y = InStr(p, yzeile, xAlt)
            If y > 0 Then
                ' Splices xNeu over the match found at y. Example: "a.b.c" with "." to "-" and
                ' count 0 gives "a-b.c", then "a-b-c", then no match ends the loop.
                yzeile = VB.Left(yzeile, y - 1) & xNeu & VB.Right(yzeile, Len(yzeile) - y - Len(xAlt) + 1)
                ' Without this step a replacement that contains xAlt would be matched again on the
                ' next pass. Example: "aXb" with "X" to "XX" gives "aXXb" and the next search
                ' starts at position 4, so no further change is made.
                If InStr(xNeu, xAlt) > 0 Then p = y + Len(xNeu)
            Else
                'Cautel gegen Endlosschleife
                xAnz = 0
            End If
            i = i + 1
        Loop

        Return yzeile

    End Function

    Sub SendEditMessage(ByRef Action As Short) '2-Cut, 3-Copy, 4-Paste 25-Undo
        ' Errors are ignored, so a call made when there is no active form or control does nothing
        ' instead of failing.
        On Error Resume Next
        Dim Lparam, Wparam, WinHandle As Integer

        'Handle des Kontrollsteuerelements ermitteln
        WinHandle = Form.ActiveForm.ActiveControl.Handle.ToInt32

        Wparam = 0
        Lparam = CStr(0)
        ' Action is sent as the message number to the focused control's window handle. The result
        ' is stored in Lparam and not used.
        Lparam = HWS.SendMessage(WinHandle, Action, Wparam, Lparam)

    End Sub

    Sub SeqFileClose(ByRef DateiNo As Short)
        ' FileClose takes a parameter array of file numbers, so the single number is wrapped in a
        ' one-element array.
        Dim FileArray(0) As Integer

        'DateinummerArray erzeugen
        FileArray(0) = DateiNo

        'Datei nach Arrayparametern schließen
        FileClose(FileArray)

    End Sub
    Sub BinaryFileClose(ByRef DateiNo As Short)
        Dim FileArray(0) As Integer

        'DateinummerArray erzeugen
        FileArray(0) = DateiNo

        'Datei nach Arrayparametern schließen
        FileClose(FileArray)

    End Sub

    ''' <summary>
    ''' Reads one line from an already opened sequential file. Conversion code "" or any unknown
    ''' code applies both conversions, "A" only the ASCII-to-ANSI step, "T" only Kill_Tabs, and "X"
    ''' returns the line unchanged.
    ''' </summary>
    Function SeqFileNextRecord(ByRef DateiNr As Short, ByRef Konvertierung As String) As String
        Dim Record As String

        'nächsten Record von Datei lesen
        Record = LineInput(DateiNr)

        Select Case Konvertierung
            Case ""
                'Komplett-Konvertierung
                Record = ConvertASCIItoANSI(Record)
                Record = String_Utilities.Kill_Tabs(Record)
            Case "A"
                'nur Umlaute konvertieren
                Record = ConvertASCIItoANSI(Record)
            Case "T"
                Record = String_Utilities.Kill_Tabs(Record)
            Case "X"
                ' nummerischer Key muss vorerst als ASCII Wert erhalten bleiben
            Case Else
                Record = ConvertASCIItoANSI(Record)
                Record = String_Utilities.Kill_Tabs(Record)
        End Select
        SeqFileNextRecord = Record

    End Function

    ''' <summary>
    ''' Only the pairs INPUT/READ and OUTPUT/WRITE open the file. Any other pair opens nothing but
    ''' still returns the reserved file number.
    ''' </summary>
    Function BinaryFileOpen(ByRef Dateiname As String, ByRef IO As String, ByRef ACC As String) As Short
        Dim DateiNr As Integer

        'nächste freie Dateinummer ermitteln
        DateiNr = FreeFile()

        'Datei je nach Aktivität öffnen
        Select Case IO
            Case "INPUT"          'Datei lesend öffnen
                Select Case ACC
                    Case "READ"
                        FileOpen(DateiNr, Dateiname, OpenMode.Binary, OpenAccess.Read)
                End Select
            Case "OUTPUT"
                Select Case ACC
                    Case "WRITE"
                        FileOpen(DateiNr, Dateiname, OpenMode.Binary, OpenAccess.Write)
                End Select
        End Select
        BinaryFileOpen = DateiNr

    End Function

    ''' <summary>
    ''' Despite the name, this builds a byte string: the number is split into base-256 digits, most
    ''' significant first, and each digit becomes one character. The result is left-padded with
    ''' Chr(0) up to xAnzChar but never shortened. Example: 258 with xAnzChar 4 gives Chr(0) Chr(0)
    ''' Chr(1) Chr(2). Zero or a negative number gives padding only.
    ''' </summary>
    Function ConvertDecimalToHex(ByRef xZahl As Object, ByRef xAnzChar As Short) As String
        Dim xZahlr As Double
        Dim xRest As Double
        Dim i As Integer, xTmp As Short
        Dim xTmpZeichen As String

        xTmpZeichen = ""
        xZahlr = xZahl
        Do While xZahlr > 0
            ' This is the remainder of xZahlr divided by 256, computed in floating point. CInt
            ' then rounds it to a whole character code.
            xRest = 256 * (xZahlr / 256 - VB.Int(xZahlr / 256))
            xZahlr = VB.Int(xZahlr / 256)
            xTmpZeichen = VB.Chr(CInt(xRest)) & xTmpZeichen
        Loop
        xTmp = xAnzChar
        If Len(xTmpZeichen) < xTmp Then
            For i = Len(xTmpZeichen) + 1 To xTmp
                xTmpZeichen = VB.Chr(0) & xTmpZeichen
            Next
        End If
        ConvertDecimalToHex = xTmpZeichen
    End Function

    Function SeqFileOpen(ByRef SeqName As String, ByRef IO As String, ByRef ACC As String) As Short
        Dim DateiNr As Integer

        'Existenzprüfung-Leseoperation
        If IO = "INPUT" Then
            If Not My.Computer.FileSystem.FileExists(SeqName) Then

                'msg(31061)= Dateizugriffsverletzung
                HWS.X = DoMsg(31061, SeqName, Nothing)
            End If
        End If

        'nächste freie Dateinummer ermitteln
        DateiNr = FreeFile()

        'Datei je nach Aktivität öffnen
        Select Case IO
            Case "INPUT"          'Datei lesend öffnen
                Select Case ACC
                    Case "READ"
                        Try
                            ' A failed read open is silently swallowed, and the number is returned
                            ' as if the file were open.
                            FileOpen(DateiNr, SeqName, OpenMode.Input, OpenAccess.Read)
                        Catch
                        Finally
                        End Try
                End Select
            Case "OUTPUT"
                Select Case ACC
                    Case "WRITE"
                        Try
                            ' Output mode creates the file or empties an existing one, whereas the
                            ' Append branch below keeps the existing content. Both return -1 after
                            ' showing the error, so callers test for -1 before writing.
                            FileOpen(DateiNr, SeqName, OpenMode.Output, OpenAccess.Write)
                        Catch 'FileOpenerror
                            MessageBox.Show(Err.Description)
                            DateiNr = -1
                        Finally
                        End Try
                End Select
            Case "APPEND"
                Select Case ACC
                    Case "WRITE"
                        Try
                            FileOpen(DateiNr, SeqName, OpenMode.Append, OpenAccess.Write)
                        Catch 'FileOpenerror
                            MessageBox.Show(Err.Description)
                            DateiNr = -1
                        Finally
                        End Try
                End Select
        End Select
        SeqFileOpen = DateiNr

    End Function

    Sub BinaryFileWrite(ByRef FH As Short, ByRef Daten As String)
        ' Writes the string at the file's current position; the file number comes from
        ' BinaryFileOpen.
        FilePut(FH, Daten)
    End Sub

    Sub SeqFileWrite(ByRef fileno As Short, ByRef Zeile As String)

        Try
            ' PrintLine ends the text with a line break. A write error is shown together with the
            ' line and is not rethrown, so the caller keeps running.
            PrintLine(fileno, Zeile)
        Catch
            MessageBox.Show("[SeqFileWrite]: " & Err.Description & " / " & Zeile)
        End Try

    End Sub

    Sub SeqWriteMarginLine(ByRef FH As Short, ByRef Text As String, ByRef RRand As Short)
        Dim X As Short

        If Len(Text) <= RRand Then
            SeqFileWrite(FH, Text)
            Exit Sub
        End If

        ' Each piece ends after the last space or comma at or before position RRand (or at RRand
        ' when there is none), and that
        ' break character stays at the end of the written line. Text is ByRef, so the caller's
        ' string is shortened here.
        Do While Len(Text) > RRand
            ' Example with RRand 10 and "abc def ghij klm": the scan steps back from position 10
            ' to the space at 8, writes "abc def " and keeps "ghij klm". That remainder fits
            ' within 10 characters, so the loop ends and leaves it in Text unwritten.
            X = RRand

            'Returnwerte suchen
            Do While X > 0 AndAlso Not Mid(Text, X, 1) = " " AndAlso Not Mid(Text, X, 1) = ","
                X = X - 1
            Loop
            ' With no space or comma in range, the line is cut hard at RRand characters.
            If X = 0 Then X = RRand
            'Text bis zum Backspace-Zeichen schreiben
            SeqFileWrite(FH, Left(Text, X))

            'Rest-Text übergeben
            Text = Right(Text, Len(Text) - X)
        Loop

    End Sub

    Sub ShowResources(ByRef l As System.Windows.Forms.Control, ByRef r As System.Windows.Forms.Control)
        Dim Flags As Integer ' Windows-Flags
        Dim CR As String ' CR
        Dim tmp As String ' Kompatibilitätsinfos
        Dim V As Integer ' Version
        Dim freerSpeicher As Integer ' freier Hauptspeicher
        Dim Sysinfo As HWS.SYSHEAPINFO

        Flags = GetWinFlags() ' Windows-Flags holen
        ' Lines are separated by a line feed, Chr(10).
        CR = Chr(10) ' CR festlegen
        V = getVersion() ' Version holen

        ' The low byte is the major version and the high byte the minor version, shown with two
        ' digits; a value of &H0A03 gives "3.10".
        tmp = VB6.Format(V And 255, "") + "." & VB6.Format(V \ 256, "00") & CR

        If ((Flags And WF_CPU286) <> 0) Then
            tmp = tmp & "286er" & CR
        ElseIf ((Flags And WF_CPU386) <> 0) Then
            tmp = tmp & "386er" & CR
        ElseIf ((Flags And WF_CPU486) <> 0) Then
            tmp = tmp & "486er" & CR
        Else
            tmp = tmp & CR
        End If

        If ((Flags And WF_STANDARD) <> 0) Then
            tmp = tmp & " Standard Modus" & CR
        ElseIf ((Flags And WF_ENHANCED) <> 0) Then
            tmp = tmp & " Enhanced Modus" & CR
        Else
            tmp = tmp & CR
        End If
        If ((Flags And WF_80x87) <> 0) Then
            tmp = tmp & "vorhanden" & CR
        Else
            tmp = tmp & "nicht vorhanden" & CR
        End If

        freerSpeicher = GetFreeSpace(0)
        ' Bytes are shown as whole kilobytes; 2097152 bytes become 2048K before grouping.
        tmp = tmp & VB6.Format(freerSpeicher \ 1024, "###,###,###") & "K" & CR

        If V >= &H310 Then
            Sysinfo.dwSize = Len(Sysinfo)

            If SystemHeapInfo(Sysinfo) <> 0 Then
                tmp = tmp & VB6.Format(Sysinfo.wUserFreePercent, "") & "%" & CR
                tmp = tmp & VB6.Format(Sysinfo.wGDIFreePercent, "") & "%" & CR
            Else
                tmp = tmp & CR & CR
            End If
        Else
            tmp = tmp & CR & CR
        End If

        tmp = tmp & VB6.Format(DiskSpaceFree() \ 1024, "###,###,###") & "K"

        ' Each line written to r must stay in step with the label lines built for l below. The CPU,
        ' mode and heap blocks always write one line per label, empty when no value applies.
        r.Text = tmp

        tmp = "MS-Windows Version:" & CR
        tmp = tmp & "Prozessor:" & CR
        tmp = tmp & "MS-Windows-Modus:" & CR
        tmp = tmp & "Mathematischer Coprozessor:" & CR
        tmp = tmp & "freier Hauptspeicher:" & CR
        tmp = tmp & "Resourcen USER:" & CR
        tmp = tmp & "          GDI :" & CR
        tmp = tmp & "freier Plattenplatz:"

        ' Both controls hold eight lines, so each value in r lines up with its label in l.
        l.Text = tmp

    End Sub

    Sub TableLeersetzen(ByRef dbLeer As DAO.Database, ByRef TableName As String)

        Dim xS As String
        ' The table name is inserted as given, so a name that needs brackets must be passed with
        ' them. With no WHERE clause, every row is removed.
        xS = "DELETE FROM " & TableName & ";"
        DbXExecute(dbLeer, xS, 64, 0, Nothing)

    End Sub

    Sub TextUndo(ByRef xCtl As System.Windows.Forms.Control)
        Dim Rueck As Integer

    End Sub
    Function WinIniLesen(ByRef Sektion As String, ByRef Element As String, ByRef DefaultInhalt As String) As String
        Dim retstr As String
        Dim xDftInhalt As String

        xDftInhalt = DefaultInhalt
        ' The buffer holds 81 characters, so at most 80 characters plus the terminating null fit.
        ' The result is cut at that null, so a stored value of "Arial" returns just "Arial".
        retstr = Space(81)
        nSize = 81
        cnt = GetProfileString(Sektion, Element, xDftInhalt, retstr, nSize)
        retstr = Left(retstr, InStr(retstr, Chr(0)) - 1)
        WinIniLesen = retstr
    End Function
    Function NameGesamtErmitteln(ByRef xType As Object, ByRef xZeile As Object, ByRef xFeldweite As Object, ByRef xTitel As Object, ByRef xAkadTitel As Object, ByRef xVorname As Object, ByRef xZuname As String) As String
        Dim pName As String

        ' Type 3 gives first name and surname; type 4 puts the academic title in front. If the
        ' first name is empty, only the title and surname are joined, which leaves a leading space
        ' when the title is empty too. Other types show a message and return an unset string.
        Select Case xType
            Case 3
                If xVorname <> "" Then
                    pName = xVorname & " " & xZuname
                Else
                    pName = xZuname
                End If
            Case 4
                If xAkadTitel <> "" And xVorname <> "" Then
                    pName = xAkadTitel & " " & xVorname & " " & xZuname
                ElseIf xVorname = "" Then
                    pName = xAkadTitel & " " & xZuname
                Else
                    pName = xVorname & " " & xZuname
                End If
            Case Else
                MsgBox("Ungültige Namensauswahl")
        End Select
        NameGesamtErmitteln = pName

    End Function

    Function NameErmitteln(ByRef xType As Object, ByRef xTrennzeichen As Object, ByRef xHerrVorname As Object, ByRef xHerrZuname As Object, ByRef xDameVorname As Object, ByRef xDameZuname As Object) As String
        ' Type 1 names the man first and, when the surnames match, gives the shared surname only
        ' once at the end, joined by "und"; otherwise the two full names are separated by
        ' xTrennzeichen. Type 2 prefixes matching couples with "Fam." and otherwise names the
        ' woman first. Any other type returns "".
        Select Case xType
            Case 1
                If xHerrZuname = xDameZuname Then
                    NameErmitteln = xHerrVorname & " und " & xDameVorname & " " & xHerrZuname
                Else
                    NameErmitteln = xHerrVorname & " " & xHerrZuname & " " & xTrennzeichen & " " & _
                     xDameVorname & " " & xDameZuname
                End If

            Case 2
                If xHerrZuname = xDameZuname Then
                    NameErmitteln = "Fam. " & xHerrVorname & " und " & xDameVorname & " " & xHerrZuname
                Else
                    NameErmitteln = xDameVorname & " " & xDameZuname & " und " & xHerrVorname & " " & xHerrZuname
                End If

            Case Else
                NameErmitteln = ""
        End Select

    End Function
    Function GetOSVersion() As String

        Dim osinfo As OSVERSIONINFO
        Dim retvalue As Short

        ' The structure size and the 128-character service-pack buffer must be set before the
        ' call. A platform or version pair that no case matches leaves the result unset rather
        ' than "---unbekannt---".
        osinfo.dwOSVersionInfoSize = 148
        osinfo.szCSDVersion = Space(128)
        retvalue = GetVersionExA(osinfo)

        Select Case osinfo.dwPlatformId
            Case VER_PLATFORM_WIN32_WINDOWS
                Select Case osinfo.dwMinorVersion
                    Case 0
                        GetOSVersion = "Win95"
                    Case 10
                        GetOSVersion = "Win98"
                    Case 90
                        GetOSVersion = "WinME"
                End Select
            Case VER_PLATFORM_WIN32_NT
                Select Case osinfo.dwMajorVersion
                    Case 3
                        GetOSVersion = "NT351"
                    Case 4
                        GetOSVersion = "NT40"

                    Case 5
                        If osinfo.dwMinorVersion = 0 Then
                            GetOSVersion = "W2K"
                        Else
                            GetOSVersion = "WinXP"
                        End If
                End Select
            Case Else
                GetOSVersion = "---unbekannt---"
        End Select

    End Function

    Public Function GetFreeDiskSpace(ByVal drive As String) As Long
        Dim Res As Integer
        Dim FAC As Long, TNOB As Long, TNOFB As Long
        ' The fourth output is the disk's total free bytes, and the third its total size. A zero
        ' result means the drive could not be read.
        Res = GetDiskFreeSpaceEx(drive, FAC, TNOB, TNOFB)

        If Res > 0 Then
            ' Returns the total free bytes of the drive, or -1 without a message when the drive
            ' cannot be read; GetTotalDiskSpace below shows a message before returning -1.
            Return TNOFB
        Else
            Return -1
        End If
    End Function

    Public Function GetTotalDiskSpace(ByVal drive As String) As Long
        Dim Res As Integer
        Dim FAC As Long, TNOB As Long, TNOFB As Long
        Res = GetDiskFreeSpaceEx(drive, FAC, TNOB, TNOFB)
        If Res > 0 Then
            Return TNOB
        Else
            MsgBox("Ungültiges oder unlesbares Laufwerk")
            Return -1
        End If
    End Function


    Public Sub FTPUpload(ByVal xDateiname As String, ByVal uploadUrl As String, ByVal xUsername As String, ByVal xPassword As String)

        ' All arguments are ignored; the call shows this notice and uploads nothing.
        MessageBox.Show("ACHTUNG: Nicht mehr unterstützt - bitte FTPClient verwenden!", "DRANOVAN", MessageBoxButtons.OK)

    End Sub

End Module
