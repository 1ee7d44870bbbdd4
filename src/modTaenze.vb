''' <summary>
''' Fills a 1-based array of dances (abbreviation, display text, mapped code) either from the dance
''' list stored with one tournament round or from the Taenze table for a combination of age, class,
''' discipline and tournament type. When a round is given and has a stored list, each number in it
''' is looked up through cAbkuerzung; otherwise the table is queried with stepwise fallback to rows
''' holding -1 in more and more key columns. Both paths map each abbreviation to AbkWDSF the same
''' way. The second sub runs this lookup for a combination without a round.
''' </summary>
Module modTaenze
Public Sub TaenzeErmitteln(ByRef xAlter As Integer, ByRef xKlasse As Integer, ByRef xDisziplin As Integer, ByRef xTurnierart As Integer, _
ByRef Taenze() As typeTaenze, ByRef AnzTaenze As Short, Optional ByRef xSprache As Object = Nothing, Optional ByRef xSQLStmt As Object = "", _
Optional ByVal xNr As Object = 0, Optional ByVal xZeile As Object = 0, Optional ByVal xRunde As Object = 0)
Dim CUmk As New cAbkuerzung
Dim CTRunden As New cTurnierrunden
Dim xVE As Object
Dim xDis As Object
Dim rstTb As DAO.Recordset
Dim nZ As Long
Dim ss As String
Dim nn As Short
Dim xKl As Object
Dim xStmt As String
Dim xTUa As Short

On Error GoTo ErrorHandler
' A missing or empty language falls back to "DE", so the Select Case blocks below always compare
' against a string.
If IsNothing(xSprache) Then
 xSprache = "DE"
End If
If xSprache = "" Then
 xSprache = "DE"
End If
' A nonzero xNr selects the round path. Because xNr is ByVal, setting it to 0 further down only
' switches this call to the table path and leaves the caller's value as it was.
If xNr <> 0 Then
 CTRunden.Nr = xNr
 CTRunden.Zeile = xZeile
 CTRunden.Runde = xRunde
 CTRunden.SeekNrDirekt()
 ' A round without a stored dance list is treated like no round at all, and the If below then
 ' queries the table.
 If CTRunden.TaenzeInRunde = "" Then
  xNr = 0
 Else
  ' Only the first "="-separated field is used. It holds dance numbers separated by ";", and each
  ' number is an Abkuerzung Nr.
  ss = ExtractFldFromStr(CTRunden.TaenzeInRunde, 1, "=")
  nn = 1
  nZ = Val(ExtractFldFromStr(ss, nn, ";"))
  ' The loop stops at the first field that Val reads as 0. For "3;5;7", if the fourth field reads
  ' as 0, three dances are filled and AnzTaenze becomes 3. If the first field is already 0, Taenze
  ' is left untouched and AnzTaenze is not set here, and because xNr stays nonzero the table path
  ' is skipped too.
  Do While nZ <> 0
   ' The first ReDim drops whatever the caller passed in, and later ones keep the entries already
   ' filled. Index 0 is never used.
   If nn = 1 Then
    ReDim Taenze(nn)
   Else
    ReDim Preserve Taenze(nn)
   End If
   CUmk.Nr = nZ
   CUmk.SeekNr()
   Taenze(nn).Abk = CUmk.Abk
   ' Every language other than "EN" gets the German text.
   Select Case xSprache
    Case Is = "DE"
     Taenze(nn).Text = CUmk.Text
    Case Is = "EN"
     Taenze(nn).Text = CUmk.Text_EN
    Case Else
     Taenze(nn).Text = CUmk.Text
   End Select
   ' Listed abbreviations get their own AbkWDSF code; any other abbreviation is copied unchanged.
   Select Case Taenze(nn).Abk
    Case Is = "LW"
     Taenze(nn).AbkWDSF = "SW"
    Case Is = "T"
     Taenze(nn).AbkWDSF = "TG"
    Case Is = "WW"
     Taenze(nn).AbkWDSF = "VW"
    Case Is = "SF"
     Taenze(nn).AbkWDSF = "SF"
    Case Is = "QU"
     Taenze(nn).AbkWDSF = "QS"
    Case Is = "SA"
     Taenze(nn).AbkWDSF = "SB"
    Case Is = "RU"
     Taenze(nn).AbkWDSF = "RB"
    Case Is = "CC"
     Taenze(nn).AbkWDSF = "CC"
    Case Is = "PD"
     Taenze(nn).AbkWDSF = "PD"
    Case Is = "J"
     Taenze(nn).AbkWDSF = "JV"
    Case Else
     Taenze(nn).AbkWDSF = Taenze(nn).Abk
   End Select
   nn = nn + 1
   nZ = Val(ExtractFldFromStr(ss, nn, ";"))
  Loop
  AnzTaenze = nn - 1
 End If
End If
' The lookup falls back level by level until a level returns rows. Example for age 3, class 2,
' discipline 1, type 4: (3,2,1,4), then (3,2,1,-1), (-1,2,1,-1), (-1,-1,1,-1), and finally
' (-1,-1,-1,-1).
If xNr = 0 Then
 xVE = xAlter
 xKl = xKlasse
 xDis = xDisziplin
 ' A tournament type outside the Short range makes CShort raise an error, which ends in the
 ' handler with AnzTaenze = 0.
 xTUa = CShort(xTurnierart)
 xStmt = "SELECT *, Abkuerzung.Abk AS TanzAbk, Abkuerzung.Text AS TanzText, " _
      & "Abkuerzung.TextEN AS TanzTextEN" _
      & " FROM Taenze" _
      & " INNER JOIN Abkuerzung ON Taenze.Tanz = Abkuerzung.Nr" _
      & " WHERE AlterNr = " & xVE _
      & "  AND Klasse = " & xKl _
      & "  AND Disziplin = " & xDis _
      & "  AND Turnierart = " & xTUa _
      & " ORDER BY AlterNr, Klasse, Disziplin, Turnierart, Zeile;"
 ' xSQLStmt repeats the same WHERE clause without the join. Each fallback overwrites it, so the
 ' caller receives the statement of the last level tried.
 xSQLStmt = "SELECT * FROM Taenze WHERE AlterNr = " & xVE _
      & "  AND Klasse = " & xKl _
      & "  AND Disziplin = " & xDis _
      & "  AND Turnierart = " & xTUa _
      & " ORDER BY AlterNr, Klasse, Disziplin, Turnierart, Zeile;"
 rstTb = DbXOpenRecordset(dbDRANOVAN, xStmt, DAO.RecordsetTypeEnum.dbOpenSnapshot, "TaenzeErmitteln-01", "", 0, Nothing)
 ' An empty result is closed before the recordset variable is reused for the next, more general
 ' level.
 If rstTb.RecordCount = 0 Then
  DbXCloseRecordset(rstTb)
  xStmt = "SELECT *, Abkuerzung.Abk AS TanzAbk, Abkuerzung.Text AS TanzText, " _
       & "Abkuerzung.TextEN AS TanzTextEN" _
       & " FROM Taenze" _
       & " INNER JOIN Abkuerzung ON Taenze.Tanz = Abkuerzung.Nr" _
       & " WHERE AlterNr = " & xVE _
       & " AND Klasse = " & xKl _
       & " AND Disziplin = " & xDis _
       & " AND Turnierart = -1" _
       & " ORDER BY AlterNr, Klasse, Disziplin, Turnierart, Zeile;"
  xSQLStmt = "SELECT * FROM Taenze WHERE AlterNr = " & xVE _
       & "  AND Klasse = " & xKl _
       & "  AND Disziplin = " & xDis _
       & "  AND Turnierart = -1" _
       & " ORDER BY AlterNr, Klasse, Disziplin, Turnierart, Zeile;"
  rstTb = DbXOpenRecordset(dbDRANOVAN, xStmt, DAO.RecordsetTypeEnum.dbOpenSnapshot, "TaenzeErmitteln-02", "", 0, Nothing)
  If rstTb.RecordCount = 0 Then
   DbXCloseRecordset(rstTb)
   xStmt = "SELECT *, Abkuerzung.Abk AS TanzAbk, Abkuerzung.Text AS TanzText, " _
        & "Abkuerzung.TextEN AS TanzTextEN" _
        & " FROM Taenze" _
        & " INNER JOIN Abkuerzung ON Taenze.Tanz = Abkuerzung.Nr" _
        & " WHERE AlterNr = -1" _
        & " AND Klasse = " & xKl _
        & " AND Disziplin = " & xDis _
        & " AND Turnierart = -1" _
        & " ORDER BY AlterNr, Klasse, Disziplin, Turnierart, Zeile;"
   xSQLStmt = "SELECT * FROM Taenze WHERE AlterNr = -1" _
       & "  AND Klasse = " & xKl _
       & "  AND Disziplin = " & xDis _
       & "  AND Turnierart = -1" _
       & " ORDER BY AlterNr, Klasse, Disziplin, Turnierart, Zeile;"
   rstTb = DbXOpenRecordset(dbDRANOVAN, xStmt, DAO.RecordsetTypeEnum.dbOpenSnapshot, "TaenzeErmitteln-03", "", 0, Nothing)
   If rstTb.RecordCount = 0 Then
    DbXCloseRecordset(rstTb)
    xStmt = "SELECT *, Abkuerzung.Abk AS TanzAbk, Abkuerzung.Text AS TanzText, " _
        & "Abkuerzung.TextEN AS TanzTextEN" _
        & " FROM Taenze" _
        & " INNER JOIN Abkuerzung ON Taenze.Tanz = Abkuerzung.Nr" _
        & " WHERE AlterNr = -1" _
        & " AND Klasse = -1" _
        & " AND Disziplin = " & xDis _
        & " AND Turnierart = -1" _
        & " ORDER BY AlterNr, Klasse, Disziplin, Turnierart, Zeile;"
    xSQLStmt = "SELECT * FROM Taenze WHERE AlterNr = -1 " _
         & " AND Klasse = -1" _
         & "  AND Disziplin = " & xDis _
         & "  AND Turnierart = -1" _
         & " ORDER BY AlterNr, Klasse, Disziplin, Turnierart, Zeile;"
    rstTb = DbXOpenRecordset(dbDRANOVAN, xStmt, DAO.RecordsetTypeEnum.dbOpenSnapshot, "TaenzeErmitteln-04", "", 0, Nothing)
    If rstTb.RecordCount = 0 Then
     DbXCloseRecordset(rstTb)
     xStmt = "SELECT *, Abkuerzung.Abk AS TanzAbk, Abkuerzung.Text AS TanzText, " _
           & "Abkuerzung.TextEN AS TanzTextEN" _
           & " FROM Taenze" _
           & " INNER JOIN Abkuerzung ON Taenze.Tanz = Abkuerzung.Nr" _
           & " WHERE AlterNr = -1" _
           & " AND Klasse = -1" _
           & " AND Disziplin = -1" _
           & " AND Turnierart = -1" _
           & " ORDER BY AlterNr, Klasse, Disziplin, Turnierart, Zeile;"
     xSQLStmt = "SELECT * FROM Taenze WHERE AlterNr = -1" _
          & "  AND Klasse = -1" _
          & "  AND Disziplin = -1" _
          & "  AND Turnierart = -1" _
          & " ORDER BY AlterNr, Klasse, Disziplin, Turnierart, Zeile;"
     rstTb = DbXOpenRecordset(dbDRANOVAN, xStmt, DAO.RecordsetTypeEnum.dbOpenSnapshot, "TaenzeErmitteln-05", "", 0, Nothing)
    End If
   End If
  End If
 End If
 ' Rows arrive in Zeile order, so array positions follow Zeile. If even the all -1 level is empty,
 ' AnzTaenze ends as 0.
 nn = 0
 Do While Not rstTb.EOF
  nn = nn + 1
  If nn = 1 Then
   ReDim Taenze(nn)
  Else
   ReDim Preserve Taenze(nn)
  End If
  ' The TanzAbk, TanzText and TanzTextEN aliases are read instead of the plain Abkuerzung columns
  ' that SELECT * also returns.
  DbTblToKon(rstTb, Taenze(nn).Abk, "TanzAbk")
  Select Case xSprache
   Case Is = "DE"
    DbTblToKon(rstTb, Taenze(nn).Text, "TanzText")
   Case Is = "EN"
    DbTblToKon(rstTb, Taenze(nn).Text, "TanzTextEN")
   Case Else
    DbTblToKon(rstTb, Taenze(nn).Text, "TanzText")
  End Select
  Select Case Taenze(nn).Abk
   Case Is = "LW"
    Taenze(nn).AbkWDSF = "SW"
   Case Is = "T"
    Taenze(nn).AbkWDSF = "TG"
   Case Is = "WW"
    Taenze(nn).AbkWDSF = "VW"
   Case Is = "SF"
    Taenze(nn).AbkWDSF = "SF"
   Case Is = "QU"
    Taenze(nn).AbkWDSF = "QS"
   Case Is = "SA"
    Taenze(nn).AbkWDSF = "SB"
   Case Is = "RU"
    Taenze(nn).AbkWDSF = "RB"
   Case Is = "CC"
    Taenze(nn).AbkWDSF = "CC"
   Case Is = "PD"
    Taenze(nn).AbkWDSF = "PD"
   Case Is = "J"
    Taenze(nn).AbkWDSF = "JV"
   Case Else
    Taenze(nn).AbkWDSF = Taenze(nn).Abk
  End Select
  rstTb.MoveNext()
 Loop
 AnzTaenze = nn
 DbXCloseRecordset(rstTb)
End If
Exit Sub

ErrorHandler:

' After the message, the sub ends with AnzTaenze set to 0, so no partly read dances are handed back.
MessageBox.Show("[TaenzeErmitteln]: " & Err.Number & ": " & Err.Description)
AnzTaenze = 0
Exit Sub

End Sub

Public Sub TaenzeErmittelnInTabelleSchreiben(ByRef xAlter As Integer, ByRef xKlasse As Integer, ByRef xDisziplin As Integer, ByRef xTurnierart As Integer, _
ByRef Taenze() As typeTaenze, ByRef AnzTaenze As Short, Optional ByRef xSprache As Object = Nothing)
Dim n As Integer
Dim xSQL As String

' No round number is passed, so the lookup always takes the table path with its fallback levels.
Call TaenzeErmitteln(xAlter, xKlasse, xDisziplin, xTurnierart, Taenze, AnzTaenze, xSprache)

xSQL = "DELETE FROM Turnier_Taenze WHERE "
For n = 1 To AnzTaenze

Next

End Sub

End Module
