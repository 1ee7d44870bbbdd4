Option Strict Off
Option Explicit On

''' <summary>
''' Program-wide scratch values, registers and helpers. Callers use the members both as HWS.x and
''' with the bare name.
''' </summary>
Module HWS

    ''' <summary>
    ''' Scratch value, mostly the answer of DoMsg or the result of DbXCloseDatabase.
    ''' </summary>
    Public X As Short
    ''' <summary>
    ''' Answer of the last question asked through DoMsg (MsgBoxResult values).
    ''' </summary>
    Public Antwort As Short
    ''' <summary>
    ''' Result of DatenbankFehler: 0 retry, 1 go on with the next statement, 2 leave, 3 end.
    ''' </summary>
    Public Action As Short
    ''' <summary>
    ''' Hand-over value between a browse form and the data form it opens.
    ''' </summary>
    Public xDatenuebergabe As String
    ''' <summary>
    ''' DebugLevel setting; 9999 marks a first start.
    ''' </summary>
    Public glbDebugLevel As Integer
    ''' <summary>
    ''' Data folder (same value as DRANOVANDbName).
    ''' </summary>
    Public DbName As String

    ''' <summary>
    ''' One open recordset in the register kept by DbXOpenRecordset/DbXCloseRecordset.
    ''' </summary>
    Public Structure typeTabelle
        Dim name As String
        Dim AnzOffen As Integer
        Dim Fenster As String
        Dim Handle As DAO.Recordset
    End Structure
    ''' <summary>
    ''' Register of open recordsets; slot 0 is never used.
    ''' </summary>
    Public glbTabellen(1) As typeTabelle

    ''' <summary>
    ''' Font used for labels and display boards (FontStammdatenLesen fills it).
    ''' </summary>
    Public Structure typeFont
        Dim Name As String
        Dim Size As Single
        Dim bold As Boolean
        Dim Italic As Boolean
        Dim FontFaktor As Single
    End Structure
    Public FontCommand As typeFont

    Public Structure SYSHEAPINFO
        Dim dwSize As Integer
        Dim wUserFreePercent As Short
        Dim wGDIFreePercent As Short
    End Structure

    Public Const WM_CUT As Integer = &H300
    Public Const WM_COPY As Integer = &H301
    Public Const WM_PASTE As Integer = &H302
    Public Const WM_CLEAR As Integer = &H303
    Public Const WM_UNDO As Integer = &H304

    ''' <summary>
    ''' Waits the given number of milliseconds (kernel32 Sleep).
    ''' </summary>
    Public Sub Sleep(ByVal dwMilliseconds As Integer)
        System.Threading.Thread.Sleep(dwMilliseconds)
    End Sub

    ''' <summary>
    ''' Sends an edit message (WM_CUT, WM_COPY, WM_PASTE, WM_CLEAR, WM_UNDO) to the text control with
    ''' this handle, as user32 SendMessage does. Other messages and other controls return 0.
    ''' </summary>
    Public Function SendMessage(ByVal hWnd As Integer, ByVal wMsg As Integer, ByVal wParam As Integer, ByVal lParam As Integer) As Integer
        Dim txt As TextBoxBase = TryCast(Control.FromHandle(New IntPtr(hWnd)), TextBoxBase)
        If txt Is Nothing Then Return 0
        Select Case wMsg
            Case WM_CUT : txt.Cut()
            Case WM_COPY : txt.Copy()
            Case WM_PASTE : txt.Paste()
            Case WM_CLEAR : txt.SelectedText = ""
            Case WM_UNDO
                If Not txt.CanUndo Then Return 0
                txt.Undo()
            Case Else : Return 0
        End Select
        Return 1
    End Function

End Module
