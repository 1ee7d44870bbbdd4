Option Strict Off
Option Explicit On
Partial Module Utilities

    ''' <summary>
    ''' Title of every message box shown by DoMsg.
    ''' </summary>
    Public MsgHeader As String
    ''' <summary>
    ''' The program's command line, read by frmBrowseDaten.
    ''' </summary>
    Public xKommandozeile As String = Command()
    Public LogSchreiben As Boolean
    ''' <summary>
    ''' Screen type for FontStammdatenLesen ("PAL", ...).
    ''' </summary>
    Public ScreenType As String

    ''' <summary>
    ''' xOptions value for DbXOpenRecordset: no recordset options.
    ''' </summary>
    Public Const O_NONE As Integer = 0

    ' dwPlatformId of OSVERSIONINFO
    Public Const VER_PLATFORM_WIN32_WINDOWS As Integer = 1
    Public Const VER_PLATFORM_WIN32_NT As Integer = 2

    ' Message numbers of DoMsg
    Public Const cnsFehlerNr31010 As Short = 31010
    Public Const cnsFehlerNr31072 As Short = 31072
    Public Enum MsgAppl As Short
        ExclusiveZugriff = 31052
        ExclusiveZugriff2 = 31008
    End Enum

    ' Index of the list "Wertungszettel" in frmWertungDrucken.cboListen, printed by the
    ' Autoablauf print steps
    Public Const cnsWertungZettelAllgemeinstandSamba As Integer = 8
    Public Const cnsWertungZettelAllgemeinstandLateinA As Integer = 8
    Public Const cnsWertungZettelAllgemeinstandLateinB As Integer = 8
    Public Const cnsWertungZettelAllgemeinstandLateinC As Integer = 8
    Public Const cnsWertungZettelAllgemeinstandLateinAcoach As Integer = 8

    ''' <summary>
    ''' One open database in the register kept by DbXOpenDatabase.
    ''' </summary>
    Public Structure typeDatenbank
        Dim name As String
        Dim AnzOffen As Integer
        Dim Handle As DAO.Database
    End Structure
    ''' <summary>
    ''' Register of open databases; slot 0 is never used.
    ''' </summary>
    Public glbDatenbanken(1) As typeDatenbank
    ''' <summary>
    ''' Names of the loaded windows (FensterPosLesen adds, FensterPosSchreiben clears); slot 0 is
    ''' never used.
    ''' </summary>
    Public glbGeladeneFenster(1) As String

    ''' <summary>
    ''' Lock errors in a row that DatenbankFehler retried without asking.
    ''' </summary>
    Private SperrVersuche As Integer

    ''' <summary>
    ''' Reads field xVar of the current record into xKon, like DbDsToKon. NULL gives "" for text,
    ''' 0 for numbers, False for Yes/No and the empty date.
    ''' </summary>
    Public Sub DbTblToKon(ByRef xTab As DAO.Recordset, ByRef xKon As Object, ByRef xVar As String)
        On Error GoTo Err1
        If IsDBNull(xTab.Fields.Item(xVar).Value) Then
            Select Case VarType(xKon)
                Case VariantType.Short, VariantType.Integer, VariantType.Long, VariantType.Byte, VariantType.Single, VariantType.Double, VariantType.Decimal, VariantType.Currency : xKon = 0
                Case VariantType.Boolean : xKon = False
                Case VariantType.Date : xKon = Nothing
                Case Else : xKon = ""
            End Select
        Else
            xKon = xTab.Fields.Item(xVar).Value
        End If
        Exit Sub
Err1:
        HWS.Action = DatenbankFehler(Err.Number, xTab, DBNull.Value, xVar, 97, DBNull.Value, "")
        Select Case HWS.Action
            Case 0 : Resume
            Case 1 : Resume Next
            Case 2 : Exit Sub
            Case Else : Error Err.Number
        End Select
    End Sub

    Public Function DatenbankFehler(ByVal Fehler As Integer, ByVal xTab As Object, ByVal xDb As Object, ByVal xName As String, ByVal xType As Object, ByVal xFenster As Object, ByVal xIndex As Object) As Short
        '
        ' verarbeitet Fehler bei Datenbank-Operationen
        '
        ' Fehler	: DAO-Fehlercode
        ' xName	: Tabelle, Abfrage oder Feld
        '
        ' Returnwerte	: 0 	- Wiederholung der Anweisung (Resume)
        '			  1 	- Fortsetzen mit nächster Anweisung (Resume Next)
        '			  2 	- Prozedur verlassen
        '			  3		- Programm beenden
        Dim Beschreibung As String = Err.Description

        Select Case Fehler
            Case 3021 ' Kein aktueller Datensatz (Ende der Daten)
                Return 1

            Case 3018, 3265 ' Feld bzw. Element nicht gefunden
                DoMsg(31027, xName)
                Return 1

            Case 3186, 3187, 3188, 3189, 3197, 3218, 3260, 3262 ' Tabelle oder Datensatz gesperrt
                ' A lock is retried ten times with a short wait, then the user decides.
                SperrVersuche = SperrVersuche + 1
                If SperrVersuche <= 10 Then
                    Sleep(100)
                    Return 0
                End If
                SperrVersuche = 0
                DoMsg(MsgAppl.ExclusiveZugriff, Fehler & "/" & xName)
                If DoMsg(31051, xName) = MsgBoxResult.Yes Then Return 0
                Return 2

            Case Else
                If DoMsg(31081, "[" & xName & "] " & Fehler & ": " & Beschreibung) = MsgBoxResult.Yes Then Return 1
                If DoMsg(31090) = MsgBoxResult.Yes Then Return 3
                Return 2
        End Select
    End Function

    ''' <summary>
    ''' Creates the folder with every missing parent folder.
    ''' </summary>
    Public Sub CreatePath(ByVal xPfad As String)
        System.IO.Directory.CreateDirectory(xPfad)
    End Sub

End Module
