' Gathers general helpers for the application in one module. GetProfileString, GetDiskFreeSpaceEx
' and GetVersionExA are filled from .NET (culture, DriveInfo, Environment.OSVersion), and the
' remaining Win32 entries are Declare statements. ReportStart passes report settings from a
' late-bound parameter object to a modal frmCRViewer. CreateCheckInMehrtaegigSQL builds a WHERE
' clause, and both rely on ExtractFldFromStr to split delimited strings until it returns "\\\".
' The rest covers digit-sum and serial checks, path and file helpers, workstation lookups and a
' DAO edit wrapper that retries on locking errors.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports System.IO
Imports System.Windows.Forms
Imports System.Data.SqlClient
Imports System.Data.SqlTypes
Imports CrystalDecisions
Imports CrystalDecisions.CrystalReports
Imports CrystalDecisions.Shared

Partial Module Utilities

    Dim start As Short
    Dim anzahl As Short
    Dim LenGesucht As Short
    Dim TZ As String
    Dim msg As String
    Dim Nachricht As String
    Dim sysDbName As String

    Dim lenTZ, ende2, ende, Feld As Object
    Dim e1 As Object
    Dim e2 As Short
    Dim i, Zeile As Short


    ' Variablen zum Nummernkreis als DAO
    Dim gefunden As Short
    Dim pos As Short
    Dim nSize As Short
    Dim cnt As Short
    Dim tblLeer As dao.Recordset

    ' Variable zu Fehlerloging
    Dim dbFehlerLog As DAO.Database ' Datenbank FehlerLog
    Dim tblFehlerLog As DAO.Recordset

    ' Variablen Für DAO
    Public xrDB As dao.Database ' Locale Datenbank
    Public maxAnzFelder As Short
    Public Feldname() As String
    Public FeldInhalt() As String
    Public xrtblNameMain As String '------------------

    Public xrtblNameLink As String
    Public xrtblNameDetail As String

    Public xrfrmMain As System.Windows.Forms.Form
    Public xrfrmDetail As System.Windows.Forms.Form

    Public xrTabInhalt As String


    ''' <summary>
    ''' Each WF_ constant is a different power of two, so several can be combined with Or into one
    ''' flags value and tested one by one with And.
    ''' </summary>
    Const WF_PMODE As Short = 1
    Const WF_CPU286 As Short = 2
    Const WF_CPU386 As Short = 4
    Const WF_CPU486 As Short = 8
    Const WF_STANDARD As Short = 16
    Const WF_ENHANCED As Short = 32
    Const WF_CPU086 As Short = 64
    Const WF_LARGEFRAME As Short = 256
    Const WF_SMALLFRAME As Short = 512
    Const WF_80x87 As Short = 1024
    ''' <summary>
    ''' Nonzero when the character code is a digit. Windows has no API call for this test.
    ''' </summary>
    Public Function IsNum(ByVal cChar_Renamed As Short) As Short
        ' Char.IsDigit accepts any Unicode decimal digit, not only 0 to 9, and the result is
        ' mapped to 1 or 0 to keep the Short-returning Win32 calling style of the neighbouring
        ' IsChar, IsUpper and IsLower declarations.
        Return If(Char.IsDigit(ChrW(cChar_Renamed)), 1, 0)
    End Function
    Public Declare Function IsChar Lib "kernel32" Alias "IsCharAlphaNumeric" (ByVal cChar_Renamed As Short) As Short
    Public Declare Function IsUpper Lib "kernel32" Alias "IsCharUpper" (ByVal cChar_Renamed As Short) As Short
    Public Declare Function IsLower Lib "kernel32" Alias "IsCharLower" (ByVal cChar_Renamed As Short) As Short
    ''' <summary>
    ''' Managed stand-in for kernel32 GetProfileString (win.ini): the [intl] date entries come from
    ''' the current culture, everything else gives lpDefault. Writes at most nSize - 1 characters and
    ''' a Chr(0) into lpReturnedString and returns the number of characters written.
    ''' </summary>
    Public Function GetProfileString(ByVal lpAppName As String, ByVal lpKeyName As String, ByVal lpDefault As String, ByRef lpReturnedString As String, ByVal nSize As Integer) As Integer
        ' Every section and key except the two [intl] date keys below falls through to lpDefault
        ' unchanged.
        Dim Wert As String = lpDefault
        ' Section and key are compared with LCase, so "INTL" and "sShortDate" match just as well
        ' as "intl" and "sshortdate".
        If LCase(lpAppName) = "intl" Then
            Select Case LCase(lpKeyName)
                Case "sshortdate" : Wert = System.Globalization.CultureInfo.CurrentCulture.DateTimeFormat.ShortDatePattern
                Case "sdate" : Wert = System.Globalization.CultureInfo.CurrentCulture.DateTimeFormat.DateSeparator
            End Select
        End If
        ' Truncating to nSize - 1 leaves room for the trailing Chr(0), like the Win32 buffer rule.
        ' For example, nSize 5 with "abcdef" writes "abcd" plus Chr(0) and returns 4. nSize must
        ' be at least 1, because Left rejects a negative length.
        Wert = Left(Wert, nSize - 1)
        lpReturnedString = Wert & vbNullChar
        Return Len(Wert)
    End Function
    Public Declare Function DiskSpaceFree Lib "SETUPKIT.DLL" () As Integer
    Public Declare Function WritePrivateProfileString Lib "kernel32" (ByVal lpAppName As String, ByVal lpKeyName As String, ByVal lpString As String, ByVal lpFileName As String) As Short
    Public Declare Function LockWindowUpdate Lib "user32" (ByVal hwndLock As Integer) As Integer
    ''' <summary>
    ''' Managed stand-in for kernel32 GetDiskFreeSpaceEx: the sizes of the drive holding
    ''' lpDirectoryName ("" means the current folder), in bytes. Returns 0 when the drive cannot be
    ''' read.
    ''' </summary>
    Public Function GetDiskFreeSpaceEx(ByVal lpDirectoryName As String, ByRef lpFreeBytesAvailableToCaller As Long, ByRef lpTotalNumberOfBytes As Long, ByRef lpTotalNumberOfFreeBytes As Long) As Integer
        Dim Pfad As String
        Dim Laufwerk As System.IO.DriveInfo = Nothing
        Try
            ' An empty name is taken as the current directory, so GetFullPath always receives a
            ' real path.
            If lpDirectoryName = "" Then lpDirectoryName = CurDir()
            Pfad = System.IO.Path.GetFullPath(lpDirectoryName)
            ' The drive is the one with the longest root that starts the full path.
            For Each d As System.IO.DriveInfo In System.IO.DriveInfo.GetDrives()
                ' Drives that are not ready are skipped, because reading their sizes would throw.
                ' The comparison ignores case, because Windows paths do.
                If d.IsReady AndAlso Pfad.StartsWith(d.RootDirectory.FullName, StringComparison.OrdinalIgnoreCase) Then
                    ' Keeping the longest matching root picks a volume mounted in a folder over
                    ' the drive that contains it. For "C:\Mnt\X\a.txt", a root "C:\Mnt\X\" wins
                    ' over "C:\".
                    If Laufwerk Is Nothing OrElse d.RootDirectory.FullName.Length > Laufwerk.RootDirectory.FullName.Length Then Laufwerk = d
                End If
            Next
            If Laufwerk Is Nothing Then Return 0
            lpFreeBytesAvailableToCaller = Laufwerk.AvailableFreeSpace
            lpTotalNumberOfBytes = Laufwerk.TotalSize
            lpTotalNumberOfFreeBytes = Laufwerk.TotalFreeSpace
            Return 1
        Catch
            Return 0
        End Try
    End Function

    '       Alte API's
    Declare Function RemoveMenu Lib "User32.dll" (ByVal hMenu As Object, ByVal nPosition As Object, ByVal wFlags As Object) As Object
    Declare Function GetSystemMenu Lib "User32.dll" (ByVal hWnd As Short, ByVal bRevert As Short) As Short

    '       Funktionen zur Abfrage von Ressourcen
    Declare Function GetWinFlags Lib "Kernel32.dll" () As Integer
    Declare Function getVersion Lib "Kernel.dll" Alias "GetVersion" () As Short
    Declare Function GetFreeSpace Lib "Kernel.dll" (ByVal wFlags As Short) As Integer
    Declare Function GlobalCompact Lib "Kernel.dll" (ByVal dwMinFree As Integer) As Integer
    Declare Function SystemHeapInfo Lib "toolhelp.dll" (ByRef shi As HWS.SYSHEAPINFO) As Short
    Declare Function GetWindowsDirectory Lib "Kernel.dll" (ByVal lpBuffer As String, ByVal nSize As Short) As Short
    Declare Function GetSystemDirectory Lib "Kernel.dll" (ByVal lpBuffer As String, ByVal nSize As Short) As Short


    '       Funktionen für das Malen von Bildern 
    Declare Function BitBlt Lib "GDI.DLL" (ByVal destHdc As Object, ByVal X As Object, ByVal Y As Object, ByVal w As Object, ByVal h As Object, ByVal srcHdc As Object, ByVal srcX As Object, ByVal srcY As Object, ByVal Rop As Integer) As Object
    Public Const SRCCOPY As Integer = &HCC0020

    Public winSysDir As String
    Public winDir As String
    Public gfWin31 As Short


    '       Funktionen zur Allocierung von Speicherbereichen
    Declare Function AllocUnit Lib "SETUPKIT.DLL" () As Integer


    '       Funktionen zur Versionskontrolle in bereits benutzten Dateien
    Declare Function SetTime Lib "SETUPKIT.DLL" (ByVal a As String, ByVal b As String) As Short
    Declare Function VerInstallFile Lib "ver.dll" (ByVal Flags As Short, ByVal SrcFile As String, ByVal DestFile As String, ByVal SrcPath As String, ByVal DestPath As String, ByVal CurrDir As String, ByVal TmpFile As String, ByRef lpwTmpFileLen As Short) As Integer
    '       Dateiversionen
    Declare Function GetFileVersionInfoSize Lib "ver.dll" (ByVal lpszFileName As String, ByRef lpdwHandle As Integer) As Integer
    Declare Function GetFileVersionInfo Lib "ver.dll" (ByVal lpszFileName As String, ByVal lpdwHandle As Integer, ByVal cbbuf As Integer, ByVal lpvdata As String) As Short
    Declare Function VerQueryValue Lib "ver.dll" (ByVal lpvBlock As String, ByVal lpszSubBlock As String, ByRef lplpBuffer As Integer, ByRef lpcb As Short) As Short

    '       Mit 32 bit bis NT einsetzbar 
    Declare Function OpenFile Lib "Kernel.dll" (ByVal lpFileName As String, ByRef lpReOpenBuff As OFStruct, ByVal wStyle As Short) As Short

    '. Der OSVERSIONINFO-Struktur
    Public Structure OSVERSIONINFO
        Dim dwOSVersionInfoSize As Integer
        Dim dwMajorVersion As Integer
        Dim dwMinorVersion As Integer
        Dim dwBuildNumber As Integer
        Dim dwPlatformId As Integer
        <VBFixedString(128), System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.ByValTStr, SizeConst:=128)> Public szCSDVersion As String
    End Structure
    '   OS auslesen
    ''' <summary>
    ''' Managed stand-in for kernel32 GetVersionExA, filled from Environment.OSVersion (dwPlatformId
    ''' is the PlatformID value: 1 Windows 9x, 2 NT, 4 Unix).
    ''' </summary>
    Function GetVersionExA(ByRef lpVersionInformation As OSVERSIONINFO) As Short
        ' Only version, platform and service pack are filled. dwOSVersionInfoSize is neither read
        ' nor set, and the function always returns 1.
        With Environment.OSVersion
            lpVersionInformation.dwMajorVersion = .Version.Major
            lpVersionInformation.dwMinorVersion = .Version.Minor
            lpVersionInformation.dwBuildNumber = .Version.Build
            lpVersionInformation.dwPlatformId = .Platform
            lpVersionInformation.szCSDVersion = .ServicePack
        End With
        Return 1
    End Function


    ''' <summary>
    ''' The parameter has no type, so with Option Strict Off each member access on xParam is
    ''' resolved at run time. A missing member throws and lands in the Catch below.
    ''' </summary>
    Public Sub ReportStart(ByVal xParam)

        Try

            Dim xParamName As String
            Dim xPar, xParam1, tmpzner As String
            Dim xlange As Integer


            ' This local hides the module's public xrfrmMain, so the viewer lives only within this
            ' call and the module field is left unchanged.
            Dim xrfrmMain As New frmCRViewer

            xrfrmMain.SQLStmt = xParam.SQLStmt
            xrfrmMain.strReportName = xParam.ReportName
            xrfrmMain.WindowTitel = xParam.WindowTitel
            xrfrmMain.AbstandOben = xParam.AbstandOben
            xrfrmMain.FreierText = xParam.Text
            xrfrmMain.ReportDestination = xParam.ReportDestination


            '   Damit man je nach Übergabe auch die SQL Parameter übergeben kann muß eine Abwandlung des
            '   Split erfolgen um Felder auszulesen
            '------------------------------------------------------------------------------------------------------------------------------------------------------------------
            '               Bei dieser Parameterübergabe wird immer nur eine Zeichenkette übergeben dessen Wert wir beim Load
            '               der Form ausgewertet werden sollen
            '------------------------------------------------------------------------------------------------------------------------------------------------------------------
            If xParam.FreieParameter <> "" Then
                xlange = 1
                ' ExtractFldFromStr is called twice per index, once here to test for the end
                ' marker and once to fetch the field, so the same index is parsed two times.
                Do While ExtractFldFromStr(xParam.FreieParameter, xlange, "T") <> "\\\"
                    xPar = ExtractFldFromStr(xParam.FreieParameter, xlange, "T")
                    xParam1 = xPar
                    tmpzner = ExtractFldFromStr(xParam1, 1, "E")
                    xParamName = ExtractFldFromStr(xParam1, 2, "E")

                    '------------------------------------------------------------------------Select Case-----------------------------------------------------------
                    Select Case tmpzner
                        Case "VAR01"
                            xrfrmMain.FreieVariable01 = xParamName
                        Case "VAR02"
                            xrfrmMain.FreieVariable02 = xParamName
                        ' Names other than VAR01 and VAR02 do not stop the loop. Each one only
                        ' raises a warning, and the remaining fields are still processed.
                        Case Else
                            MessageBox.Show("Variable [" & tmpzner & "] beim Reportaufruf gefunden - kann nicht verarbeitet werden. Inhalt = [" & xParamName & "]", "DRANOVAN-Reports", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    End Select '-------------------------------------------------------------------------Select Case----------------------------------------------------------

                    xlange = xlange + 1
                Loop
            End If


            ' ShowDialog blocks until the viewer is closed, so the free variables set above must
            ' be in place beforehand. The form reads them while it loads.
            xrfrmMain.ShowDialog()


            xrfrmMain = Nothing

        Catch ex As Exception
            ' Any failure while copying parameters or showing the viewer ends here with a message,
            ' and nothing is passed back to the caller.
            MsgBox("Catch in ReportStart: " & ex.Message)

        End Try
    End Sub


    ''' <summary>
    ''' With an empty list, the clause selects only the record Aktuell.Nr. Otherwise each "T" field
    ''' of the list becomes one "Nr =" test, and the tests are joined with OR.
    ''' </summary>
    Function CreateCheckInMehrtaegigSQL(ByVal xCheckInMehrtaegig As String, ByVal xTabelle As String) As String
        Dim zner As Integer = 0
        Dim xCheckIN As String

        If xCheckInMehrtaegig = "" Then ' Es gibt keinen MEHRTAEGIG_CHECKIN also nur eine Nr übergeben
            xCheckIN = "WHERE (" & xTabelle & ".Nr = " & Aktuell.Nr & ")"
        Else
            zner = 1
            '------------------------------------------------------------------------Erste SQL Klausel----------------------------------------------------------
            xCheckIN = "WHERE ("
            Do While ExtractFldFromStr(xCheckInMehrtaegig, zner, "T") <> "\\\"
                ' "OR " is added only once the text has grown past the opening "WHERE (", so the
                ' first term has no leading OR.
                If xCheckIN <> "WHERE (" Then
                    xCheckIN = xCheckIN & "OR "
                End If
                ' Values are placed in the SQL exactly as extracted. With table "A" and fields 5
                ' and 7, the result is "WHERE ( A.Nr = 5 OR  A.Nr = 7 )". A list whose first field
                ' is already the end marker gives "WHERE ()".
                xCheckIN = xCheckIN & " " & xTabelle & ".Nr = " & ExtractFldFromStr(xCheckInMehrtaegig, zner, "T") & " "
                zner = zner + 1
            Loop
            xCheckIN = xCheckIN & ")"
        End If
        CreateCheckInMehrtaegigSQL = xCheckIN
    End Function

    ''' <summary>
    ''' Repeats the digit sum until a single character is left. For example, "987" gives 9+8+7 = 24,
    ''' then 2+4 = 6. Val turns any non-digit character into 0, and an empty input skips the loop
    ''' and returns 0.
    ''' </summary>
    Function Quersumme(ByRef xZahl As Object) As Short

        Dim tmpZahl As String
        Dim tmpSumme As Short
        Dim len1 As Short
        Dim lenO As Short

        tmpZahl = Trim(xZahl)

        Do While Len(tmpZahl) > 1
            tmpSumme = 0
            For len1 = 1 To Len(tmpZahl)
                tmpSumme = tmpSumme + Val(Mid(tmpZahl, len1, 1))
            Next
            ' Trim removes the leading space that converting a positive number to text produces,
            ' so Len counts only digits on the next pass.
            tmpZahl = Trim(tmpSumme)
        Loop

        Quersumme = Val(tmpZahl)

    End Function

    Function SeriennummernPruefung(ByRef xSeriennummer As String) As Boolean
        ' Diese Funktion ist dazu gedacht die eingegeben Seriennummer zu überprüfen.
        '   1. Wenn leere Eingabe muß FALSE zurückgeliefert werden
        '   2. das letzte zeichen der Seriennummer wird als Prüfnummer gewertet
        '   3. die restlichen Zeichen als Zeichen für die errechnung dere Prüfnummer
        '   4. wird der Wert 0 zurückgeliefert wird false sonst true zurückgegeben
        Dim tmpSumme As Integer
        Dim tmpserPruefNummer As String
        Dim tmpserPruefNummer1 As String
        Dim tmpSerienNummer As String
        Dim pruefNummerIO As Boolean
        If xSeriennummer <> "" Then
            ' The last character after trimming is the check digit, and everything before it is
            ' the number being checked. A blank string is rejected above, but a string of only
            ' spaces is not.
            tmpserPruefNummer = VB.Right(Trim(xSeriennummer), 1)
            tmpSerienNummer = Microsoft.VisualBasic.Left(Trim(xSeriennummer), Len(Trim(xSeriennummer)) - 1)
        Else
            SeriennummernPruefung = False
            Exit Function
        End If

        ' The product is assigned to an Integer, so it is rounded. For example, "128" gives 12 *
        ' 3.1415927 = 37.699, which rounds to 38 and ends in "8", so it is accepted. "123" ends in
        ' "3" and is rejected. Val stops at the first non-numeric character.
        tmpSumme = Val(tmpSerienNummer) * 3.1415927
        ' Str puts a leading space before positive numbers. Trim removes it before Right takes the
        ' last digit of the product to compare.
        tmpserPruefNummer1 = VB.Right(Trim(Str(tmpSumme)), 1)
        If tmpserPruefNummer = tmpserPruefNummer1 Then
            pruefNummerIO = True
        Else
            pruefNummerIO = False
        End If

        SeriennummernPruefung = pruefNummerIO
    End Function

    Function SeriennummerExtrahieren(ByRef xSeriennummer As String) As String

        If xSeriennummer = "" Then
            SeriennummerExtrahieren = ""
            Exit Function
        End If
        ' Gives the serial without its check digit, using the same trimming and split as
        ' SeriennummernPruefung, so both functions treat the same characters as the number.
        SeriennummerExtrahieren = Microsoft.VisualBasic.Left(Trim(xSeriennummer), Len(Trim(xSeriennummer)) - 1)

    End Function


    Function AppPfadErmitteln(ByRef xAppPfadOrig As String) As String

        Dim xAppPfadNew As String

        ' Wenn ich in einer MS DEV Umgebung entwickle muß sichdas Verzeichnis dem Arbeitsumfeld anpassen 
        If InStr(xAppPfadOrig, "Source") > 0 Then
            Select Case xAppPfadOrig
                Case Is = "C:\Source\KVPENT"
                    xAppPfadNew = "C:\Programme\KVP\"
                Case Is = "C:\Source\TASENT"
                    xAppPfadNew = "C:\Programme\DRANOVAN\"
                Case Else
                    xAppPfadNew = ""
            End Select
            MsgBox("Pfade wurde auf [" & xAppPfadNew & "] geändert")

        Else
            ' Outside the development folders, the path is returned with a trailing backslash, so
            ' callers can append file names directly. For example, "C:\Prog" becomes "C:\Prog\".
            xAppPfadNew = xAppPfadOrig & "\"
        End If

        AppPfadErmitteln = xAppPfadNew

    End Function

    Sub FileDelete(ByVal xDateiname As String)
        '---------------------------------------------------------------------------------------
        '   08.07.2003
        '   Das ist eine Funktion um Dateien löschen zu können
        '
        '   1. Löschen der Datei
        '---------------------------------------------------------------------------------------
        File.Delete(xDateiname)
    End Sub


    Sub FileCopy_Renamed(ByRef SourceFile As String, ByRef DestFile As String)

        ' Diese Funktion überprüft hinsichtliche der Überschreibspeide des kopierten Files

        Dim b As Integer


        ' Dir returns "" when nothing matches, so the copy runs only if the source exists.
        ' File.Copy with True then overwrites an existing target.
        If Dir(SourceFile) = "" Then
            MsgBox("""" & SourceFile & """ ist ein ungültiger Dateiname.")
        Else

            File.Copy(SourceFile, DestFile, True)

            b = 0
        End If

    End Sub


    Function GetWorkstationInfo(ByRef xArt As String) As String

        ' Diese parametersteurere Funktion liefert eine zurück.

        Dim tmpReturn As String
        Dim ret As String
        Dim strCount As Integer
        Dim ar(512) As Byte
        Dim tmpComputerName As String = ""
        Dim tmpLangroup As String
        Dim tmplogondomain As String
        Dim tmpUsername As String = ""
        Dim OSvers As String

        tmpLangroup = ""
        tmplogondomain = ""
        tmpUsername = My.User.Name
        OSvers = GetOSVersion()

        ' For the NT-family codes returned by GetOSVersion, the computer name comes from
        ' My.Computer.Name, and LAN group and logon domain are fixed placeholder texts. For every
        ' other code, both values are read through PrivIniLesen with a default text.
        Select Case OSvers
            Case Is = "W2K", "NT351", "NT40", "WinXP"
                tmpComputerName = My.Computer.Name
                tmpLangroup = "langroup"
                tmplogondomain = "logondomain"

            Case Else

                tmplogondomain = PrivIniLesen("LogonDomain", "Win95/98/Me - unbekannt -", "")
                tmpComputerName = PrivIniLesen("Computername", "Win95/98/Me - unbekannt -", "")

        End Select


        ' The request codes are compared with case sensitivity. An unknown code returns a marker
        ' text instead of raising an error.
        Select Case xArt
            Case Is = "COMPUTERNAME"
                tmpReturn = tmpComputerName
            Case Is = "LANGROUP"
                tmpReturn = tmpLangroup
            Case Is = "USERNAME"
                tmpReturn = tmpUsername
            Case Is = "LOGONDOMAIN"
                tmpReturn = tmplogondomain
            Case Else
                tmpReturn = "--- unbekannte Anforderung---"
        End Select

        tmpReturn = ReplaceString(tmpReturn, "\", "+", 0)

        GetWorkstationInfo = tmpReturn

    End Function

    ' Exclusive Edit
    Function DbXEdit(ByRef xRecordset As dao.Recordset) As Boolean

        ' The error handler relies on Resume to run xRecordset.edit again, so the retry counter
        ' set below is not reset between attempts. Only the user's Retry answer sets it back to 0.
        On Error GoTo ErrorHandler


        Dim RetryCount As Short
        Dim tmpn As Integer = 1
        Dim locDB As dao.Database

        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor

        ' The result starts as True and stays True if edit succeeds on any attempt, including
        ' after retries.
        DbXEdit = True
        RetryCount = 0


        xRecordset.edit

        System.Windows.Forms.Cursor.Current = Cursors.Default
        Exit Function

ErrorHandler: 
        Select Case VB.Err.Number
            ' Errors 3260 and 3218 are handled the same way. Up to 10 silent retries run, then two
            ' messages are shown, and only a Retry answer starts another round of 10.
            Case 3260
                RetryCount = RetryCount + 1
                If RetryCount > 10 Then
                    'DRANOVAN : Exklusiver Zugriff auf        -         nicht möglich.
                    'Bitte stellen Sie sicher, daß Sie 
                    'der einzige Benutzer sind:
                    HWS.Antwort = DoMsg(MsgAppl.ExclusiveZugriff, xRecordset.Name, Nothing)
                    '                              [ERNEUT VERSUCHEN]
                    HWS.Antwort = DoMsg(MsgAppl.ExclusiveZugriff2, Nothing, Nothing)
                    If HWS.Antwort = vbRetry Then
                        RetryCount = 0
                        Resume
                    End If
                    System.Windows.Forms.Cursor.Current = Cursors.Default
                    DbXEdit = False
                    Exit Function
                End If
                Resume
            Case 3218
                RetryCount = RetryCount + 1
                If RetryCount > 10 Then
                    'DRANOVAN : Exklusiver Zugriff auf        -         nicht möglich.
                    'Bitte stellen Sie sicher, daß Sie 
                    'der einzige Benutzer sind:
                    HWS.Antwort = DoMsg(MsgAppl.ExclusiveZugriff, "3218/DbXEdit - " & xRecordset.Name, Nothing)
                    '                              [ERNEUT VERSUCHEN]
                    HWS.Antwort = DoMsg(MsgAppl.ExclusiveZugriff2, Nothing, Nothing)
                    If HWS.Antwort = vbRetry Then
                        RetryCount = 0
                        Resume
                    End If
                    System.Windows.Forms.Cursor.Current = Cursors.Default
                    DbXEdit = False
                    Exit Function
                End If
                Resume
            ' Any other error sets the result to False. Resume Next then continues after the edit
            ' call, which also restores the cursor and leaves the function.
            Case Else
                DbXEdit = False
                MsgBox("Fehler in DbXEdit")
                Resume Next
        End Select


    End Function

End Module
