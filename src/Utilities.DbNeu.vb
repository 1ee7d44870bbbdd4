' Maintains the schema of a DAO database file and copies recordset contents into a string array
' sorted by first letter. DbNeuAddField and DbNeuAddIndex change one table and then close the
' database through DbXCloseDatabase. On the DAO route they open the file named by DbName, creating
' it first when it is missing. Both rely on their On Error handlers to turn specific errors into
' other actions, such as building a missing table, and then continue with Resume Next.
' Aktuell.DbAnbindungArt picks the route: field changes are skipped under ODBC, while index
' changes under ODBC are sent as ALTER TABLE statements through DbXExecute. DbSizToKon and
' DbTableToArray read an already open recordset and hand errors to DatenbankFehler, whose
' HWS.Action result decides between retrying, skipping, leaving or raising again.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports System.Math
Imports Microsoft.VisualBasic.Compatibility
Imports System.Data.SqlClient
Imports System.Security.Cryptography

Partial Module Utilities

#Region "Datenbank (Dao) -> AutoFakt.mdb"

    ' ---------------------------------------------------------------------------------------------------------------------------------------------
    ' Procedure : DbNeuAddField
    ' DateTime  : 02.10.2009
    ' Purpose   : Hinzufügen eines Felds zu einer Tabelle
    '             Falls die DB noch neu ist, wird sie als Datenbank initialisiert
    ' Input     : DbName (Name der Datenbank)
    '             tblName (Name der Tabelle)
    '             FieldName (Name des neuen Felds)
    '             FieldType (TEXT)
    '             FieldLength (Länge des Felds)
    '             FieldAttributes (Default: 2)
    '             FieldMinLength:     0=vbZeroLength ist ERLAUBT; 1-Nicht erlaubt
    ' Output    : Tabelle wird angepasst
    ' ---------------------------------------------------------------------------------------------------------------------------------------------
    Public Sub DbNeuAddField(ByRef DbName As String, ByRef tblName As String, ByRef FieldName As String, ByRef FieldType As Short, ByRef FieldLength As Short, ByRef FieldAttributes As Short, Optional ByRef FieldMinLength As Long = 0)

        Dim db As DAO.Database ' Typ der Datenbank
        Dim rsFld As DAO.Field
        Dim xSQL As String
        Dim rs As DAO.Recordset
        Dim tTyp As String
        Dim tdf As DAO.TableDef

        ' Under ODBC the procedure returns before touching anything, so fields are only added for
        ' other connection modes.
        If Aktuell.DbAnbindungArt = "ODBC" Then Exit Sub

        ' Both objects exist before any error can occur because the handler may copy
        ' AllowZeroLength from rsFld or wrap rsFld in tdf to build a new table.
        rsFld = New DAO.Field
        tdf = New DAO.TableDef

        On Error GoTo AddFieldFehler
        If glbDebugLevel > 15 Then MsgBox("AddNewField (1) " & DbName & "/" & tblName & "/" & FieldName)

        ' Dir returns an empty string when the file is missing, so a new database file is created
        ' instead of opened.
        If Dir(DbName) = "" Then
            db = UpgradeSupport.DAODBEngine_definst.CreateDatabase(DbName, ";LANGID=0x0409;CP=1252;COUNTRY=0")
            If db Is Nothing Then X = DoMsg(31004, "", Nothing)
            If Err.Number <> 0 Then X = DoMsg(31008, "[DbNeuAddField]" & Err.Number & "/" & ErrorToString(Err.Number), Nothing)
        Else ' Bestehende Datenbank öffnen
            db = DbXOpenDatabase(DbName, Nothing, "DRANOVAN", "")
        End If

        If glbDebugLevel > 15 Then MsgBox("AddNewField (2) " & DbName & "/" & tblName & "/" & FieldName)

        rsFld.Name = FieldName
        rsFld.Type = FieldType
        rsFld.Attributes = FieldAttributes

        ' Only text and memo fields get extra settings; any other type keeps just name, type and
        ' attributes, and tTyp stays empty.
        Select Case FieldType
            Case DAO.DataTypeEnum.dbText
                ' A text field must have a length; with zero the message is shown and End then
                ' stops the whole program, not only this procedure.
                If FieldLength = 0 Then X = DoMsg(31020, "", Nothing) : End
                rsFld.Size = FieldLength
                ' FieldMinLength 0 allows empty strings; any other value, for example 1, forbids
                ' them.
                If FieldMinLength = 0 Then
                    rsFld.AllowZeroLength = True
                Else
                    rsFld.AllowZeroLength = False
                End If
                tTyp = "VARCHAR(" & CInt(FieldLength) & ")"

            Case DAO.DataTypeEnum.dbMemo
                If FieldMinLength = 0 Then
                    rsFld.AllowZeroLength = True
                Else
                    rsFld.AllowZeroLength = False
                End If
                tTyp = "TEXT"
        End Select

        Select Case Aktuell.DbAnbindungArt
            Case "DIREKT"
                ' If this append fails, the handler decides what happens: for 3265 it creates
                ' tblName as a new table holding this field, and for 3191 it updates
                ' AllowZeroLength on the field already there.
                db.TableDefs.Item(tblName).Fields.Append(rsFld)
            Case "ODBC"
                db.TableDefs.Item(tblName).Fields.Append(rsFld)
                xSQL = ""
        End Select

        If glbDebugLevel > 15 Then MsgBox("AddNewField (3) " & DbName & "/" & tblName & "/" & FieldName)

        ' Because the handler resumes into the normal flow, this close is reached even after
        ' handled errors.
        X = DbXCloseDatabase(db)

        If glbDebugLevel > 15 Then MsgBox("AddNewField (4) " & DbName & "/" & tblName & "/" & FieldName)
        Exit Sub

AddFieldFehler:
        Select Case Err.Number
            Case 91 ' Erst referenzieren, dann instanzieren ist noch offen
                MsgBox("AddNewField (E91)")
                Resume Next
            Case 3009
                Resume Next
            Case 3044 'Dateiname ungültig
                Exit Sub
            Case 3090
                Resume Next
            Case 3146
                Resume Next
            Case 3191
                Select Case Aktuell.DbAnbindungArt
                    Case "DIREKT"
                        ' On this error the existing field is kept and only its AllowZeroLength is
                        ' set to the requested value.
                        db.TableDefs.Item(tblName).Fields.Item(FieldName).AllowZeroLength = rsFld.AllowZeroLength
                    Case "ODBC"
                End Select
                Resume Next
            Case 3211
                MsgBox(ErrorToString())
                Resume Next
            Case 3265
                ' Naming the empty TableDef, giving it rsFld and appending it to TableDefs creates
                ' the table with this field as its first column in one step.
                tdf.Name = tblName  ' tableddef
                tdf.Fields.Append(rsFld)
                db.TableDefs.Append(tdf)
                If glbDebugLevel > 10 Then MsgBox("AddNewField (E5) " & DbName & "/" & tblName & "/" & FieldName)
                Resume Next
            Case Else
                MsgBox("Fehler in DbNeuField bei Tabelle " & tblName & "/Feld " & FieldName & ": " & Str(Err.Number) & ": " & Err.Description)
                ' rs is never assigned in this procedure, so DatenbankFehler receives Nothing for
                ' the recordset.
                HWS.Action = DatenbankFehler(Err.Number, rs, db, tblName, 99, DBNull.Value, "")
                Resume Next
        End Select

    End Sub

    ' ---------------------------------------------------------------------------------------------------------------------------------------------
    ' Procedure : DbNeuAddIndex
    ' Input     : DbName (Name der Datenbank)
    '             TblName
    '             IdxName (Name des Indizes)
    '             FieldsName (Felder des Indexes)
    '             IdxPrimary (Wert von IdxPrimary)
    '             IdxUnique (Wert bei Unique)
    ' Output    : Tabelle wird angepasst
    ' ---------------------------------------------------------------------------------------------------------------------------------------------
    Public Sub DbNeuAddIndex(ByRef DbName As String, ByRef tblName As String, ByRef IdxName As Object, ByRef FieldsName As Object, ByRef IdxPrimary As Object, ByRef IdxUnique As Object)

        Dim db As DAO.Database
        Dim idx As DAO.Index
        Dim tdf As DAO.TableDef
        Dim rs As DAO.Recordset
        Dim Fields() As String
        Dim TempText As String ' Format
        Dim i As Integer
        Dim xSQL As String
        Dim rc As Long

        idx = New DAO.Index
        tdf = New DAO.TableDef

        On Error GoTo AddIdxFehler
        Select Case Aktuell.DbAnbindungArt
            Case "ODBC"
                db = DbXOpenDatabase(DbName, Nothing, "DRANOVAN", "")

                If IdxPrimary Then
                    ' FieldsName is a semicolon list; blank entries are dropped and the rest
                    ' joined with commas, so "Nr;;Datum;" becomes "Nr, Datum".
                    Fields = Split(FieldsName, ";")
                    TempText = ""
                    For i = 0 To UBound(Fields)
                        If Trim(Fields(i)) <> "" Then
                            If TempText <> "" Then
                                TempText = TempText & ", " & Fields(i)
                            Else
                                TempText = Fields(i)
                            End If
                        End If
                    Next i

                    ' The first attempt drops the current primary key and adds the new one in a
                    ' single statement.
                    xSQL = "ALTER TABLE " & tblName & " DROP PRIMARY KEY, " & " ADD PRIMARY KEY (" & TempText & ");"
                    rc = CLng(DbXExecute(db, xSQL, 64, 0, Nothing))
                    ' rc is a Long, so Not works bitwise: only rc = -1 gives 0 and skips the
                    ' retry, while 0 or 1 (Not 1 = -2) both lead to the plain ADD PRIMARY KEY.
                    If Not rc Then      '--- if it failed the first time, add the key without dropping
                        xSQL = "ALTER TABLE " & tblName & " ADD PRIMARY KEY (" & TempText & ");"
                        rc = CLng(DbXExecute(db, xSQL, 64, 0, Nothing))
                    End If
                Else
                    Fields = Split(FieldsName, ";")
                    TempText = ""
                    For i = 0 To UBound(Fields)
                        If Trim(Fields(i)) <> "" Then
                            If TempText <> "" Then
                                TempText = TempText & ", " & Fields(i)
                            Else
                                TempText = Fields(i)
                            End If
                        End If
                    Next i
                    ' Same pattern for a secondary index: drop and re-add by IdxName, falling back
                    ' to a plain ADD INDEX whenever rc is not -1.
                    xSQL = "ALTER TABLE " & tblName & " DROP INDEX  " & IdxName & ", ADD INDEX " & IdxName & " (" & TempText & ");"
                    rc = CLng(DbXExecute(db, xSQL, 64, 0, Nothing))
                    If Not rc Then
                        xSQL = "ALTER TABLE " & tblName & " ADD INDEX " & IdxName & " (" & TempText & ");"
                        rc = CLng(DbXExecute(db, xSQL, 64, 0, Nothing))
                    End If
                End If
                X = DbXCloseDatabase(db)
            Case Else
                If Dir(DbName) = "" Then
                    db = UpgradeSupport.DAODBEngine_definst.CreateDatabase(DbName, ";LANGID=0x0409;CP=1252;COUNTRY=0")
                    If db Is Nothing Then X = DoMsg(31004, "", Nothing)
                    If Err.Number <> 0 Then X = DoMsg(31008, "[DbNeuAddIndex]" & Err.Number & "/" & ErrorToString(Err.Number), Nothing)
                Else ' Bestehende Datenbank öffnen
                    db = DbXOpenDatabase(DbName, Nothing, "DRANOVAN", "")
                End If

                idx.Name = IdxName
                ' Here the whole FieldsName string goes to DAO unchanged, unlike the ODBC route,
                ' which rebuilds it with commas.
                idx.Fields = FieldsName
                idx.Primary = IdxPrimary
                idx.Unique = IdxUnique
                ' Deleting first replaces an index of the same name; if none exists, Delete fails,
                ' the 3265 handler shows a message and Resume Next still runs Append.
                db.TableDefs.Item(tblName).Indexes.Delete(IdxName)
                db.TableDefs.Item(tblName).Indexes.Append(idx)
                X = DbXCloseDatabase(db)
        End Select
        Exit Sub

AddIdxFehler:
        Select Case Err.Number
            Case 3009 ' 3070 "Index wurde schon definiert"
                ' The action returned by DatenbankFehler is stored, but this handler continues
                ' with Resume Next whatever it is.
                HWS.Action = DatenbankFehler(Err.Number, rs, db, tblName, 98, DBNull.Value, IdxName)
                Resume Next
            Case 3283 'Basic-Ausführung wurde unterbrochen. Der Primärschlüssel kann nicht geändert werden
                Resume Next
            Case 3284 'Index ist bereits vorhanden
                Resume Next
            Case 3265 'Feld im Objekt Indexes nicht gefunden
                MessageBox.Show("[DbNeuAddIndex]: " & IdxName & " - " & Err.Number & ": " & Err.Description)
                Resume Next
            Case Else
                MsgBox("Fehler in DbNeuIndex" & Str(Err.Number))
                HWS.Action = DatenbankFehler(Err.Number, rs, db, tblName, 98, DBNull.Value, IdxName)
                Resume Next
        End Select

    End Sub

    ' ---------------------------------------------------------------------------------------------------------------------------------------------
    ' Procedure : DbSizToKon
    ' DateTime  : 23.11.2006
    ' ---------------------------------------------------------------------------------------------------------------------------------------------
    Public Sub DbSizToKon(ByRef xTab As DAO.Recordset, ByRef xKon As Short, ByRef xVar As String)

        ' Copies a field's defined size into xKon: Integer, Long, Single and Double fields leave
        ' xKon unchanged, while any other type, such as a text field of size 50, sets it to that
        ' size.
        On Error GoTo DummyError

        Select Case xTab.Fields(xVar).Type
            Case DAO.DataTypeEnum.dbInteger, DAO.DataTypeEnum.dbLong, DAO.DataTypeEnum.dbSingle, DAO.DataTypeEnum.dbDouble
            Case Else
                xKon = xTab.Fields(xVar).Size
        End Select
        Exit Sub

DummyError:
        HWS.Action = DatenbankFehler(Err.Number, xTab, DBNull.Value, xVar, 97, DBNull.Value, "")
        ' HWS.Action steers recovery: 0 retries the failing statement with Resume, 1 skips it, 2
        ' leaves the procedure and any other value raises the same error again to the caller.
        Select Case HWS.Action
            Case 0 ' Alles OK
                Resume
            Case 1 ' Datensatz
                Resume Next
            Case 2 ' Datensatz ist weg
                Exit Sub
            Case Else
                Error Err.Number
        End Select

    End Sub

#Region "Datenaustausch (VarKon <==> Adodb.Recordset"

	''' <summary>
	''' Sorts records into buckets: xArray(b, 0) holds the count of bucket b as a string and
	''' xArray(b, 1..count) the entries, with b 1–26 for a leading A–Z and 27 otherwise. xVarArray
	''' names the fields that form each entry, and xBedingung can limit the records to those where
	''' one field equals a given value.
	''' </summary>
	Public Sub DbTableToArray(ByRef xTab As DAO.Recordset, ByRef xArray As String(,), ByRef xVarArray As String, ByRef xVarItem As String, ByRef xBedingung As String)

		Dim xVar As String
		Dim zkon As Short
		Dim zVar As String
		Dim zAnzahl As Short
		Dim temp As String
		Dim zCount As Short
		Dim ZeilenPos As String
		Dim SpaltenMax As Short
		Dim SpaltenPos As Object
		Dim zWhereVar As String
		Dim zWhereCon As String
		Dim zBedingung As Short
		Dim Feld() As Object

		On Error GoTo FehlerDbTableToArray
		SpaltenMax = 10
		' ReDim Preserve can only change the last dimension, so the first stays at 27 and growth
		' happens in the second; existing contents are kept, so new entries follow any counts
		' already stored.
		ReDim Preserve xArray(27, 10)
		zCount = 1
		' Field names are read until ExtractFldFromStr returns the "\\\" marker; Feld is filled
		' from index 1, so Feld(0) stays empty.
		Do While ExtractFldFromStr(xVarArray, zCount, "T") <> "\\\"
			ReDim Preserve Feld(zCount)
			Feld(zCount) = ExtractFldFromStr(xVarArray, zCount, "T")
			zCount = zCount + 1
		Loop
		'--- Vorbereitung
		zAnzahl = zCount - 1

		If xBedingung <> "" Then
			' The condition holds the field name at position 1 and the value to compare at
			' position 2.
			zWhereVar = ExtractFldFromStr(xBedingung, 1, "E")
			zWhereCon = ExtractFldFromStr(xBedingung, 2, "E")
		Else
			zWhereVar = ""
			zWhereCon = ""
		End If
        ' With no records the procedure ends here, with xArray resized but no entries added.
        If xTab.RecordCount > 0 Then
            xTab.MoveFirst()
        Else
            Exit Sub
        End If
        Do While Not xTab.EOF
            zBedingung = False
            If xBedingung = "" Then zBedingung = True
            If xBedingung <> "" Then
                ' A Null in the condition field never matches; otherwise both sides are trimmed
                ' before the string comparison.
                If Not IsDBNull(xTab.Fields.Item(zWhereVar).Value) Then
                    If Trim(CStr(xTab.Fields.Item(zWhereVar).Value)) = Trim(zWhereCon) Then zBedingung = True
                End If
            End If
            If zBedingung Then
                ZeilenPos = ""
                For zCount = 1 To zAnzahl
                    ' Leading Null fields add nothing, so the first non-Null value starts the
                    ' text, and after that a Null adds only a space: "Meier", Null, "Bonn" gives
                    ' "Meier  Bonn" with two spaces.
                    If ZeilenPos = "" Then
                        If IsDBNull(xTab.Fields.Item(Feld(zCount)).Value) Then
                            ZeilenPos = ""
                        Else
                            ZeilenPos = CStr(xTab.Fields.Item(Feld(zCount)).Value)
                        End If
                    Else
                        If IsDBNull(xTab.Fields.Item(Feld(zCount)).Value) Then
                            ZeilenPos = ZeilenPos & " "
                        Else
                            ZeilenPos = ZeilenPos & " " & xTab.Fields.Item(Feld(zCount)).Value
                        End If
                    End If
                Next zCount
                ' Anything outside A–Z lands in row 27. For example, "Ärger" starts with code 196,
                ' and "1A" starts with 49. An empty string also goes to row 27.
                If ZeilenPos = "" OrElse Asc(Left(UCase(ZeilenPos), 1)) < 65 Or Asc(Left(UCase(ZeilenPos), 1)) > 90 Then
                    SpaltenPos = 27
                Else
                    ' A letter maps to its alphabet position: "q..." uppercases to Q, code 81,
                    ' giving bucket 17.
                    SpaltenPos = Asc(Left(UCase(ZeilenPos), 1)) - 64
                End If
                ' The count is written with Str, which adds a leading space (" 3"), and Val reads
                ' it back; an empty cell gives 0, so the first entry lands in column 1.
                zkon = Val(xArray(SpaltenPos, 0)) + 1
                ' When one bucket outgrows the current width, every bucket widens together to the
                ' new column count.
                If zkon > SpaltenMax Then
                    SpaltenMax = zkon
                    ReDim Preserve xArray(27, SpaltenMax)
                End If
                xArray(SpaltenPos, zkon) = ZeilenPos
                xArray(SpaltenPos, 0) = Str(zkon)
            End If
            xTab.MoveNext()
        Loop
        Exit Sub

FehlerDbTableToArray:
        ' Same recovery scheme as DbSizToKon, with an empty field name passed to DatenbankFehler.
        HWS.Action = DatenbankFehler(Err.Number, xTab, DBNull.Value, "", 97, DBNull.Value, "")
        Select Case HWS.Action
            Case 0 ' Alles OK
                Resume
            Case 1 ' Datensatz
                Resume Next
            Case 2 ' Datensatz ist weg
                Exit Sub
            Case Else
                Error Err.Number
        End Select

    End Sub

#End Region
#End Region
End Module
