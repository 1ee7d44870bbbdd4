''' <summary>
''' Holds one row of the Abkuerzung table in public fields and moves it to and from the database
''' through the DbX helper routines. A caller sets the key fields, then calls SeekNr to load by Nr,
''' SeekAbk to load by Abk and Art, SeekText to load by Text and Art, or Save to insert or update.
''' Each method reports its outcome in Proc_Status. Each method opens a recordset, builds its SQL in
''' the shared SQLStmt field and closes the recordset at the end. After a successful call the public
''' fields mirror the stored row.
''' </summary>
Public Class cAbkuerzung

  Public Nr As Integer
  Public Abk As String
  Public Text As String
  Public Art As String
  Public Text_EN As String
  Public Proc_Status As Integer ' 0-OK, -1: not found, 1: not found or no Art, 2: Nr not found
  '
  Dim SQLStmt As String
  ''' <summary>
  ''' Used only by Save, for its existence check; rsTemp holds the LAST_INSERT_ID result.
  ''' </summary>
  Dim rsAbkuerzung As DAO.Recordset
  Dim rsTemp As DAO.Recordset
  '
  Private Sub AbkuerzungLeersetzen()
    '
    Nr = 0
    ' Strings are reset to empty rather than Nothing, and Proc_Status is left unchanged.
    Abk = ""
    Text = ""
    Art = ""
    Text_EN = ""
    '
    Exit Sub
    '
  End Sub
  '
  Public Sub Save()
    '
    Const SUBNAME As String = "ABK-Save"
    '
    Proc_Status = -9999
    '
    SQLStmt = "SELECT * FROM Abkuerzung WHERE Nr = " & Nr & ";"
    ' The existence check runs before the branch so the update path can require exactly one row
    ' with this Nr; the insert path ignores its result.
    rsAbkuerzung = DbXOpenRecordset(dbDRANOVAN, SQLStmt, DAO.RecordsetTypeEnum.dbOpenDynaset, SUBNAME, Nothing, 0, Nothing)
    '
    If Nr <= 0 Then
      ' Nr <= 0 means a new row. The statement is passed through to the server, so it uses the
      ' server's INSERT ... SET syntax. On a duplicate unique key, that row is updated with the
      ' same values, and its Nr is the one LAST_INSERT_ID returns.
      SQLStmt = _
        "INSERT INTO Abkuerzung SET Abk = " & DbVarToTbl(Abk, "TEXT") & ", " & _
                                  "    Text = " & DbVarToTbl(Text, "TEXT") & ", " & _
                                  "    Art = " & DbVarToTbl(Art, "TEXT") & ", " & _
                                  "    TextEN = " & DbVarToTbl(Text_EN, "TEXT") & " " & _
        "ON DUPLICATE KEY UPDATE Nr = LAST_INSERT_ID(Nr), " & _
                                  "    Abk = " & DbVarToTbl(Abk, "TEXT") & ", " & _
                                  "    Text = " & DbVarToTbl(Text, "TEXT") & ", " & _
                                  "    Art = " & DbVarToTbl(Art, "TEXT") & ", " & _
                                  "    TextEN = " & DbVarToTbl(Text_EN, "TEXT") & ";"
      DbXExecute(dbDRANOVAN, SQLStmt, DAO.RecordsetOptionEnum.dbSQLPassThrough, 0, Nothing)
      ' Nr becomes the Nr of the row inserted or updated, or 0 if the result set is empty.
      SQLStmt = "SELECT LAST_INSERT_ID() AS max_nr;"
      rsTemp = DbXOpenRecordset(dbDRANOVAN, SQLStmt, DAO.RecordsetTypeEnum.dbOpenSnapshot, SUBNAME, Nothing, 0, Nothing)
      If rsTemp.RecordCount > 0 Then
        ' Copies max_nr into Nr, so after a successful insert the object refers to the stored row
        ' and a second Save takes the UPDATE path.
        DbTblToKon(rsTemp, Nr, "max_nr")
      Else
        Nr = 0
      End If
      ' rsTemp is closed inside this branch because only the insert path opens it.
      Call DbXCloseRecordset(rsTemp)
      '
      Proc_Status = 0
      '
    Else
      '
      If rsAbkuerzung.RecordCount = 1 Then
        ' All four text columns are rewritten at once, each value passed through DbVarToTbl with
        ' the TEXT type before it is joined into the statement.
        SQLStmt = _
          "UPDATE Abkuerzung SET Abk = " & DbVarToTbl(Abk, "TEXT") & ", " & _
                                 "    Text = " & DbVarToTbl(Text, "TEXT") & ", " & _
                                 "    Art = " & DbVarToTbl(Art, "TEXT") & ", " & _
                                 "    TextEN = " & DbVarToTbl(Text_EN, "TEXT") & " " & _
          "WHERE nr = " & Nr & ";"
        DbXExecute(dbDRANOVAN, SQLStmt, DAO.RecordsetOptionEnum.dbSQLPassThrough, 0, Nothing)
        Proc_Status = 0
      Else
        ' Example: with Nr = 5 and no row 5 in the table, RecordCount is 0, nothing is written and
        ' the caller gets status 2.
        Proc_Status = 2
      End If
      '
    End If
    '
    Call DbXCloseRecordset(rsAbkuerzung)
    '
    Exit Sub
    '
  End Sub
  '
  Public Sub SeekAbk()
    '
    Const SUBNAME As String = "ABK-SeekAbk"
    ' Starts as Nothing because the recordset is opened only when Art is given, yet the close at
    ' the end runs on both paths.
    Dim rsAbk As DAO.Recordset = Nothing
    '
    If Art <> "" Then
      '
      ' --- check if Abkuerzung is already in DB
      SQLStmt = "SELECT * FROM Abkuerzung WHERE Abk = '" & Replace(Abk, "'", "''") & "'" & _
                "   AND Art = '" & Replace(Art, "'", "''") & "';"
      ' Single quotes in Abk and Art were doubled above, so a value like it's becomes it''s and
      ' stays inside its SQL literal; a snapshot suffices because the lookup only reads.
      rsAbk = DbXOpenRecordset(dbDRANOVAN, SQLStmt, DAO.RecordsetTypeEnum.dbOpenSnapshot, SUBNAME, Nothing, 0, Nothing)
      '
      If rsAbk.RecordCount = 0 Then
        ' --- not found
        Abk = ""
        ' On a miss Abk, Text and Text_EN are cleared, but Nr and Art keep the values they had.
        Text = ""
        Text_EN = ""
        Proc_Status = 1
        '
      Else
        ' --- found
        DbTblToKon(rsAbk, Nr, "Nr")
        ' The search key Abk is overwritten with the stored value, so the object then mirrors the
        ' found row.
        DbTblToKon(rsAbk, Abk, "Abk")
        DbTblToKon(rsAbk, Text, "Text")
        DbTblToKon(rsAbk, Art, "Art")
        DbTblToKon(rsAbk, Text_EN, "TextEN")
        Proc_Status = 0
        '
      End If
      '
    Else
      '
      Abk = "***NOABK***"
      ' No query runs without Art; placeholder texts in German and English mark the object, and Nr
      ' is left unchanged.
      Text = "*** keine Art angegeben ***"
      Text_EN = "*** no Art given ***"
      Proc_Status = 1
      '
    End If
    '
    Call DbXCloseRecordset(rsAbk)
    '
    Exit Sub
    '
  End Sub
  '
  Public Sub SeekText()
    '
    Const SUBNAME As String = "ABK-SeekText"
    Dim rsAbk As DAO.Recordset = Nothing
    '
    If Art <> "" Then
      '
      ' --- check if Abkuerzung is already in DB
      SQLStmt = "SELECT * FROM Abkuerzung WHERE Text = '" & Replace(Text, "'", "''") & "'" & _
                "   AND Art = '" & Replace(Art, "'", "''") & "';"
      ' Keyed on Text and Art; unlike SeekAbk, a miss changes no field and reports -1, so the Text
      ' searched for is kept.
      rsAbk = DbXOpenRecordset(dbDRANOVAN, SQLStmt, DAO.RecordsetTypeEnum.dbOpenSnapshot, SUBNAME, Nothing, 0, Nothing)
      '
      If rsAbk.RecordCount = 0 Then
        ' --- not found
        Proc_Status = -1
      Else
        ' --- found
        DbTblToKon(rsAbk, Nr, "Nr")
        DbTblToKon(rsAbk, Abk, "Abk")
        DbTblToKon(rsAbk, Text, "Text")
        DbTblToKon(rsAbk, Art, "Art")
        DbTblToKon(rsAbk, Text_EN, "TextEN")
        Proc_Status = 0
        '
      End If
      '
    Else
      '
      Abk = "***NOABK***"
      ' Same placeholders and status as SeekAbk, so callers can handle a missing Art alike in both
      ' lookups.
      Text = "*** keine Art angegeben ***"
      Text_EN = "*** no Art given ***"
      Proc_Status = 1
      '
    End If
    '
    Call DbXCloseRecordset(rsAbk)
    '
    Exit Sub
    '
  End Sub
  '
  Public Sub SeekNr()
    '
    Const SUBNAME As String = "ABK-SeekNr"
    ' Unlike the other lookups this one needs no Art and always queries the table.
    Dim rsAbk As DAO.Recordset
    '
    SQLStmt = "SELECT * FROM Abkuerzung WHERE Nr = " & Nr & ";"
    ' Nr is an Integer, so it is joined into the SQL without quotes.
    rsAbk = DbXOpenRecordset(dbDRANOVAN, SQLStmt, DAO.RecordsetTypeEnum.dbOpenSnapshot, SUBNAME, Nothing, 0, Nothing)
    '
    If rsAbk.RecordCount = 0 Then
      ' --- not found
      Abk = ""
      ' A miss clears the text fields but keeps Nr and Art, so the caller still sees which number
      ' was looked up.
      Text = ""
      Text_EN = ""
      Proc_Status = 1
      '
    Else
      ' --- found
      DbTblToKon(rsAbk, Nr, "Nr")
      DbTblToKon(rsAbk, Abk, "Abk")
      DbTblToKon(rsAbk, Text, "Text")
      DbTblToKon(rsAbk, Art, "Art")
      ' Art is filled from the row even though the caller did not supply it, so SeekAbk or
      ' SeekText can follow without setting Art first.
      DbTblToKon(rsAbk, Text_EN, "TextEN")
      ' All three lookups set Proc_Status to 0 when a row is found.
      Proc_Status = 0
      '
    End If
    '
    Call DbXCloseRecordset(rsAbk)
    '
    Exit Sub
    '
  End Sub
  '
  Private Sub Class_Initialize_Renamed()
    '
  End Sub
  '
  Public Sub New()
    '
    ' --- Initialize Variables
    Class_Initialize_Renamed()
    '
  End Sub
  '
  Private Sub Class_Terminate_Renamed()
    '
  End Sub
  '
End Class
