Option Strict Off
Option Explicit On
Module RegistryHandling

    ' Managed stand-ins for the advapi32 registry calls, on Microsoft.Win32.Registry. A key handle
    ' is a number standing for an open RegistryKey; the HKEY_* constants stand for the roots.
    ' The functions return ERROR_NONE or an error code, like the API.
    Private OffeneSchluessel As New Dictionary(Of Integer, Microsoft.Win32.RegistryKey)
    Private NaechsterSchluessel As Integer = 1

    Private Function SchluesselZuHandle(ByVal hKey As Integer) As Microsoft.Win32.RegistryKey
        Select Case hKey
            Case HKEY_CLASSES_ROOT : Return Microsoft.Win32.Registry.ClassesRoot
            Case HKEY_CURRENT_USER : Return Microsoft.Win32.Registry.CurrentUser
            Case HKEY_LOCAL_MACHINE : Return Microsoft.Win32.Registry.LocalMachine
            Case HKEY_USERS : Return Microsoft.Win32.Registry.Users
        End Select
        If OffeneSchluessel.ContainsKey(hKey) Then Return OffeneSchluessel(hKey)
        Return Nothing
    End Function

    Private Function NeuesHandle(ByVal Schluessel As Microsoft.Win32.RegistryKey) As Integer
        NeuesHandle = NaechsterSchluessel
        OffeneSchluessel(NaechsterSchluessel) = Schluessel
        NaechsterSchluessel = NaechsterSchluessel + 1
    End Function

    Public Function RegCloseKey(ByVal hKey As Integer) As Integer
        If Not OffeneSchluessel.ContainsKey(hKey) Then Return ERROR_BADKEY
        OffeneSchluessel(hKey).Close()
        OffeneSchluessel.Remove(hKey)
        Return ERROR_NONE
    End Function

    Public Function RegCreateKeyEx(ByVal hKey As Integer, ByVal lpSubKey As String, ByVal Reserved As Integer, ByVal lpClass As String, ByVal dwOptions As Integer, ByVal samDesired As Integer, ByVal lpSecurityAttributes As Integer, ByRef phkResult As Integer, ByRef lpdwDisposition As Integer) As Integer
        Dim Basis As Microsoft.Win32.RegistryKey = SchluesselZuHandle(hKey)
        If Basis Is Nothing Then Return ERROR_BADKEY
        Try
            ' 1 = REG_CREATED_NEW_KEY, 2 = REG_OPENED_EXISTING_KEY
            Dim Vorhanden As Microsoft.Win32.RegistryKey = Basis.OpenSubKey(lpSubKey)
            If Vorhanden Is Nothing Then lpdwDisposition = 1 Else lpdwDisposition = 2 : Vorhanden.Close()
            phkResult = NeuesHandle(Basis.CreateSubKey(lpSubKey))
            Return ERROR_NONE
        Catch
            Return ERROR_ACCESS_DENIED
        End Try
    End Function

    Public Function RegOpenKeyEx(ByVal hKey As Integer, ByVal lpSubKey As String, ByVal ulOptions As Integer, ByVal samDesired As Integer, ByRef phkResult As Integer) As Integer
        Dim Basis As Microsoft.Win32.RegistryKey = SchluesselZuHandle(hKey)
        Dim Schluessel As Microsoft.Win32.RegistryKey
        If Basis Is Nothing Then Return ERROR_BADKEY
        Try
            ' KEY_SET_VALUE (2) or more asks for write access.
            Schluessel = Basis.OpenSubKey(lpSubKey, (samDesired And 2) <> 0)
        Catch
            Return ERROR_ACCESS_DENIED
        End Try
        If Schluessel Is Nothing Then Return ERROR_BADKEY
        phkResult = NeuesHandle(Schluessel)
        Return ERROR_NONE
    End Function

    ''' <summary>
    ''' Type and size (in bytes, with the closing Chr(0) of a string) of a value.
    ''' </summary>
    Public Function RegQueryValueExNULL(ByVal hKey As Integer, ByVal lpValueName As String, ByVal lpReserved As Integer, ByRef lpType As Integer, ByVal lpData As Integer, ByRef lpcbData As Integer) As Integer
        Dim Schluessel As Microsoft.Win32.RegistryKey = SchluesselZuHandle(hKey)
        If Schluessel Is Nothing Then Return ERROR_BADKEY
        Dim Wert As Object = Schluessel.GetValue(lpValueName)
        If Wert Is Nothing Then Return ERROR_BADKEY
        Select Case Schluessel.GetValueKind(lpValueName)
            Case Microsoft.Win32.RegistryValueKind.String, Microsoft.Win32.RegistryValueKind.ExpandString
                lpType = REG_SZ : lpcbData = Len(CStr(Wert)) + 1
            Case Microsoft.Win32.RegistryValueKind.DWord
                lpType = REG_DWORD : lpcbData = 4
            Case Else
                lpType = 0 : lpcbData = 0
        End Select
        Return ERROR_NONE
    End Function

    ''' <summary>
    ''' Writes the string value and a closing Chr(0) into lpData; lpcbData gets the length written.
    ''' </summary>
    Public Function RegQueryValueExString(ByVal hKey As Integer, ByVal lpValueName As String, ByVal lpReserved As Integer, ByRef lpType As Integer, ByRef lpData As String, ByRef lpcbData As Integer) As Integer
        Dim Schluessel As Microsoft.Win32.RegistryKey = SchluesselZuHandle(hKey)
        If Schluessel Is Nothing Then Return ERROR_BADKEY
        Dim Wert As Object = Schluessel.GetValue(lpValueName)
        If Wert Is Nothing Then Return ERROR_BADKEY
        lpType = REG_SZ
        lpData = CStr(Wert) & vbNullChar
        lpcbData = Len(lpData)
        Return ERROR_NONE
    End Function

    Public Function RegQueryValueExLong(ByVal hKey As Integer, ByVal lpValueName As String, ByVal lpReserved As Integer, ByRef lpType As Integer, ByRef lpData As Integer, ByRef lpcbData As Integer) As Integer
        Dim Schluessel As Microsoft.Win32.RegistryKey = SchluesselZuHandle(hKey)
        If Schluessel Is Nothing Then Return ERROR_BADKEY
        Dim Wert As Object = Schluessel.GetValue(lpValueName)
        If Wert Is Nothing Then Return ERROR_BADKEY
        lpType = REG_DWORD
        lpData = CInt(Wert)
        lpcbData = 4
        Return ERROR_NONE
    End Function

    ''' <summary>
    ''' Stores the first cbData characters of lpValue, without a closing Chr(0), as a string value.
    ''' </summary>
    Public Function RegSetValueExString(ByVal hKey As Integer, ByVal lpValueName As String, ByVal Reserved As Integer, ByVal dwType As Integer, ByVal lpValue As String, ByVal cbData As Integer) As Integer
        Dim Schluessel As Microsoft.Win32.RegistryKey = SchluesselZuHandle(hKey)
        If Schluessel Is Nothing Then Return ERROR_BADKEY
        Try
            Schluessel.SetValue(lpValueName, Left(lpValue, cbData).TrimEnd(vbNullChar), Microsoft.Win32.RegistryValueKind.String)
        Catch
            Return ERROR_ACCESS_DENIED
        End Try
        Return ERROR_NONE
    End Function

    Public Function RegSetValueExLong(ByVal hKey As Integer, ByVal lpValueName As String, ByVal Reserved As Integer, ByVal dwType As Integer, ByRef lpValue As Integer, ByVal cbData As Integer) As Integer
        Dim Schluessel As Microsoft.Win32.RegistryKey = SchluesselZuHandle(hKey)
        If Schluessel Is Nothing Then Return ERROR_BADKEY
        Try
            Schluessel.SetValue(lpValueName, lpValue, Microsoft.Win32.RegistryValueKind.DWord)
        Catch
            Return ERROR_ACCESS_DENIED
        End Try
        Return ERROR_NONE
    End Function

    ' Miscellaneous constants
    Public Const ERROR_NONE As Short = 0
    Public Const ERROR_BADDB As Short = 1
    Public Const ERROR_BADKEY As Short = 2
    Public Const ERROR_CANTOPEN As Short = 3
    Public Const ERROR_CANTREAD As Short = 4
    Public Const ERROR_CANTWRITE As Short = 5
    Public Const ERROR_OUTOFMEMORY As Short = 6
    Public Const ERROR_INVALID_PARAMETER As Short = 7
    Public Const ERROR_ACCESS_DENIED As Short = 8
    Public Const ERROR_INVALID_PARAMETERS As Short = 87
    Public Const ERROR_NO_MORE_ITEMS As Short = 259

    ' Constants for type of key to access
    ' received by RegOpenKeyEx function
    Public Const KEY_ALL_ACCESS As Short = &H3F
    Private Const KEY_READ As Integer = &H20019
    ' Options for RegCreateKeyEx function
    Public Const REG_OPTION_NON_VOLATILE As Short = 0
    ' Constants for the value type
    ' or value data type
    Public Const REG_SZ As Integer = 1
    Public Const REG_DWORD As Integer = 4

    ' Predefined locations to open
    ' received by RegOpenKeyEx function
    Public Const HKEY_CLASSES_ROOT As Integer = &H80000000
    Public Const HKEY_CURRENT_USER As Integer = &H80000001
    Public Const HKEY_LOCAL_MACHINE As Integer = &H80000002
    Public Const HKEY_USERS As Integer = &H80000003

    ''' <summary>
    ''' Creates the key under the given root, or opens it if it already exists, then closes the
    ''' handle at once. The result code is not passed back to the caller.
    ''' </summary>
    Private Sub CreateNewKey(ByRef sNewKeyName As String, ByRef lPredefinedKey As Integer)
        Dim hNewKey As Integer
        ' Handle to an open registry key
        Dim lRetVal As Integer
        ' Result of the RegCreateKeyEx function
        lRetVal = RegCreateKeyEx(lPredefinedKey, sNewKeyName, 0, vbNullString, REG_OPTION_NON_VOLATILE, KEY_ALL_ACCESS, 0, hNewKey, lRetVal)
        RegCloseKey(hNewKey)
        'Close the key
    End Sub

    ''' <summary>
    ''' Writes under HKEY_CURRENT_USER. Only REG_SZ and REG_DWORD are written; any other type writes
    ''' nothing.
    ''' </summary>
    Public Sub SetKeyValue(ByRef sKeyName As String, ByRef sValueName As String, ByRef vValueSetting As Object, ByRef lValueType As Integer)
        Dim lRetVal As Integer
        'result of the SetValueEx function
        Dim hKey As Integer
        'handle of open key

        'create the key if missing, then open it
        CreateNewKey(sKeyName, HKEY_CURRENT_USER)
        lRetVal = RegOpenKeyEx(HKEY_CURRENT_USER, sKeyName, 0, KEY_ALL_ACCESS, hKey)

        lRetVal = SetValueEx(hKey, sValueName, lValueType, vValueSetting)
        'set it
        RegCloseKey(hKey)
        'close the key
    End Sub

    ''' <summary>
    ''' Reads from HKEY_LOCAL_MACHINE, not the HKEY_CURRENT_USER root that SetKeyValue writes to.
    ''' Returns Nothing when the value is missing or of an unsupported type.
    ''' </summary>
    Public Function RegistryQueryValue(ByRef sKeyName As String, ByRef sValueName As String) As Object
        Dim lRetVal As Integer
        Dim hKey As Integer
        'handle of open key

        'open the specified key
        lRetVal = RegOpenKeyEx(HKEY_LOCAL_MACHINE, sKeyName, 0, KEY_READ, hKey)

        lRetVal = QueryValueEx(hKey, sValueName, RegistryQueryValue)
        RegCloseKey(hKey)
        'close the key
    End Function

    ''' <summary>
    ''' Types other than REG_SZ and REG_DWORD write nothing and return 0, the same as ERROR_NONE.
    ''' </summary>
    Public Function SetValueEx(ByVal hKey As Integer, ByRef sValueName As String, ByRef lType As Integer, ByRef vValue As Object) As Integer
        ' Declare variables
        Dim lValue As Integer, lResult As Integer
        Dim sValue As String

        ' Determine the value type
        Select Case lType
            Case REG_SZ
                ' For strings
                sValue = vValue & Chr(0)
                ' The appended Chr(0) is counted in the length, so "abc" is stored as 4 bytes
                ' including the terminator.
                lResult = RegSetValueExString(hKey, sValueName, 0, lType, sValue, Len(sValue))
            Case REG_DWORD
                ' Under Option Strict Off this converts implicitly, and a non-numeric value raises
                ' a conversion error.
                lValue = vValue
                ' A DWORD is always 4 bytes.
                lResult = RegSetValueExLong(hKey, sValueName, 0, lType, lValue, 4)
        End Select
        SetValueEx = lResult
    End Function 'SetValueEx

    ''' <summary>
    ''' Reads in two steps: first a call with no data buffer to learn the type and size, then a
    ''' typed read. Returns the registry error code, or -1 for unsupported types.
    ''' </summary>
    Public Function QueryValueEx(ByVal lhKey As Integer, ByVal szValueName As String, ByRef vValue As Object) As Integer
        On Error GoTo QueryValueExError
        ' Declare variables
        Dim cch As Integer
        Dim lrc As Integer
        Dim lType As Integer
        Dim lValue As Integer
        Dim sValue As String

        ' Determine the size and type of data to be read

        ' Retrieve the key's value size
        lrc = RegQueryValueExNULL(lhKey, szValueName, 0, lType, 0, cch)

        ' If Not Success
        If lrc <> ERROR_NONE Then Error (5)

        ' Select the type of value for reading
        Select Case lType
            Case REG_SZ
                ' For strings
                sValue = New String(Chr(0), cch)
                ' The buffer is pre-filled to the size found by the probe; cch comes back as the
                ' number of bytes actually written.
                lrc = RegQueryValueExString(lhKey, szValueName, 0, lType, sValue, cch)
                If lrc = ERROR_NONE Then
                    vValue = Left(sValue, cch).TrimEnd(Chr(0))
                Else
                    vValue = Nothing
                End If
            Case REG_DWORD
                ' cch still holds the size from the probe, which is 4 for a DWORD.
                lrc = RegQueryValueExLong(lhKey, szValueName, 0, lType, lValue, cch)
                If lrc = ERROR_NONE Then
                    vValue = lValue
                End If
            Case Else
                ' All other data types not supported
                lrc = -1
        End Select

QueryValueExExit:
        ' Return
        QueryValueEx = lrc
        Exit Function

QueryValueExError:
        ' Clears the error and returns the last code, leaving vValue unchanged.
        Resume QueryValueExExit

    End Function 'QueryValueEx
End Module
