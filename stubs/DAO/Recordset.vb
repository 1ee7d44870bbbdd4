' Stand-in for the DAO 3.6 type library: Recordset. The rows of the query are read into memory over ODBC and
' navigated with DAO's rules (BOF/EOF, RecordCount as far as the rows have been visited, Find with Jet criteria
' and NoMatch); Edit/AddNew/Update/Delete are written back to the base table with parameterised statements,
' by primary key where the table has one, else by the row's original values.
Imports System.Data.Odbc
Imports System.Globalization
Imports System.Text
Imports System.Text.RegularExpressions

Namespace DAO

    Friend Class ColumnMeta
        Public Name As String
        Public TableName As String = ""
        Public DaoType As Short
        Public Size As Integer
        Public BaseColumn As String
        Public AutoIncrement As Boolean
        Public ClrType As System.Type
        Public SizeChecked As Boolean
    End Class

    Friend Class RowEntry
        Public Values() As Object
        Public Id As Integer
        Public Deleted As Boolean
        Public Added As Boolean
    End Class

    Public Class Recordset
        Implements IEnumerable

        Private Const EditNone As Integer = 0
        Private Const EditInProgress As Integer = 1
        Private Const EditAdd As Integer = 2

        Private ReadOnly _db As Database
        Private ReadOnly _source As String
        Private ReadOnly _type As Integer
        Private ReadOnly _options As Integer
        Private _sql As String
        Private _bareTable As Boolean
        Private _baseTable As String
        Private _keyColumns As New List(Of String)
        Private _autoColumn As String
        Private _cols As New List(Of ColumnMeta)
        Private _rows As New List(Of RowEntry)
        Private _nextId As Integer = 1
        Private _pos As Integer
        Private _bof As Boolean
        Private _eof As Boolean
        Private _seen As Integer = -1
        Private _noMatch As Boolean
        Private _editMode As Integer
        Private _buffer() As Object
        Private _assigned() As Boolean
        Private _lastModified As Object
        Private _closed As Boolean
        Private _fields As Fields
        Private _index As String = ""
        Private ReadOnly _params As IList(Of Object)

        ''' <summary>
        ''' Of the options, only dbSQLPassThrough and dbReadOnly change anything. dbAppendOnly still
        ''' loads every existing row, which a DAO append-only dynaset hides. dbDenyWrite, dbDenyRead
        ''' and dbSeeChanges have no effect.
        ''' </summary>
        Friend Sub New(ByVal db As Database, ByVal source As String, ByVal type As Integer, ByVal options As Integer, Optional ByVal params As IList(Of Object) = Nothing)
            _db = db
            _source = If(source, "")
            _type = type
            _options = options
            _params = params
            Prepare()
            Load()
        End Sub

        Private ReadOnly Property PassThrough() As Boolean
            Get
                Return (_options And RecordsetOptionEnum.dbSQLPassThrough) <> 0
            End Get
        End Property

        Private Sub Prepare()
            Dim s As String = _source.Trim()
            If Regex.IsMatch(s, "^[\w\-\.`\[\]]+$") AndAlso Not Regex.IsMatch(s, "^(SELECT|SHOW)$", RegexOptions.IgnoreCase) Then
                _bareTable = True
                _baseTable = s.Replace("[", "").Replace("]", "").Replace("`", "")
                _sql = "SELECT * FROM " & QuoteName(_baseTable)
            Else
                _sql = If(PassThrough, _source, JetSql.Translate(_source))
                Dim m As Match = Regex.Match(_sql, "^\s*SELECT\s+(?<list>.*?)\s+FROM\s+(?<t>[`\w\-\.]+)(?:\s+(?:AS\s+)?(?<a>\w+))?\s*(?:WHERE\b|ORDER\s+BY\b|LIMIT\b|;|$)", RegexOptions.IgnoreCase Or RegexOptions.Singleline)
                ' A SELECT with JOIN, GROUP BY, UNION, DISTINCT or an aggregate gets no base
                ' table. CheckUpdatable then refuses any edit with 3027, whereas Jet can update
                ' many join queries.
                If m.Success AndAlso Not Regex.IsMatch(m.Groups("list").Value, "^\s*DISTINCT\b|\b(COUNT|MAX|MIN|SUM|AVG|FIRST|LAST)\s*\(", RegexOptions.IgnoreCase) _
                   AndAlso Not Regex.IsMatch(_sql, "\b(GROUP\s+BY|UNION|JOIN)\b", RegexOptions.IgnoreCase) Then
                    _baseTable = m.Groups("t").Value.Replace("`", "")
                End If
            End If
        End Sub

        Friend Shared Function QuoteName(ByVal name As String) As String
            Dim parts() As String = name.Split("."c)
            For i As Integer = 0 To parts.Length - 1
                parts(i) = "`" & parts(i).Replace("`", "``") & "`"
            Next
            Return String.Join(".", parts)
        End Function

        Private ReadOnly Property Updatable() As Boolean
            Get
                Return _baseTable IsNot Nothing AndAlso Not PassThrough AndAlso Not _db.IsReadOnly _
                    AndAlso _type <> RecordsetTypeEnum.dbOpenSnapshot AndAlso _type <> RecordsetTypeEnum.dbOpenForwardOnly _
                    AndAlso (_options And RecordsetOptionEnum.dbReadOnly) = 0
            End Get
        End Property

        ''' <summary>
        ''' Every row is read into memory at once. A DAO dynaset fetches as it goes and shows later
        ''' changes that other users make to its rows. This copy changes only through this
        ''' recordset's own Edit, AddNew, Delete or Requery.
        ''' </summary>
        Private Sub Load()
            Dim cols As New List(Of ColumnMeta)
            Dim rows As New List(Of RowEntry)
            Try
                Using cmd As OdbcCommand = _db.NewCommand(_sql, _params)
                    Using reader As OdbcDataReader = cmd.ExecuteReader()
                        Dim schema As DataTable = Nothing
                        Try
                            schema = reader.GetSchemaTable()
                        Catch
                        End Try
                        Dim qualifiers() As String = SelectQualifiers(reader.FieldCount)
                        For i As Integer = 0 To reader.FieldCount - 1
                            Dim c As New ColumnMeta()
                            c.Name = reader.GetName(i)
                            c.ClrType = reader.GetFieldType(i)
                            Dim size As Integer = 0
                            If schema IsNot Nothing AndAlso i < schema.Rows.Count Then
                                Dim r As DataRow = schema.Rows(i)
                                If schema.Columns.Contains("ColumnSize") AndAlso Not IsDBNull(r("ColumnSize")) Then size = CInt(r("ColumnSize"))
                                If schema.Columns.Contains("BaseTableName") AndAlso Not IsDBNull(r("BaseTableName")) Then c.TableName = CStr(r("BaseTableName"))
                            End If
                            If qualifiers IsNot Nothing AndAlso qualifiers(i) IsNot Nothing Then c.TableName = qualifiers(i)
                            SetDaoType(c, size)
                            ' Jet's Yes/No field is TINYINT(1) here: the driver gives 0/1, DAO gave Boolean (True = -1).
                            If c.ClrType Is GetType(Short) AndAlso size = 1 AndAlso String.Equals(reader.GetDataTypeName(i), "tinyint", StringComparison.OrdinalIgnoreCase) Then
                                c.ClrType = GetType(Boolean) : c.DaoType = DataTypeEnum.dbBoolean
                            End If
                            cols.Add(c)
                        Next
                        While reader.Read()
                            Dim e As New RowEntry()
                            ReDim e.Values(cols.Count - 1)
                            For i As Integer = 0 To cols.Count - 1
                                e.Values(i) = ReadValue(reader, i, cols(i))
                            Next
                            e.Id = _nextId : _nextId += 1
                            rows.Add(e)
                        End While
                    End Using
                End Using
            Catch ex As OdbcException
                DaoErrors.RaiseOdbc(ex, _source, _bareTable)
            End Try
            _cols = cols
            _rows = rows
            _fields = Nothing
            If Updatable Then LoadKeys()
            _editMode = EditNone
            _noMatch = False
            _seen = -1
            If _rows.Count > 0 Then
                _pos = 0 : _bof = False : _eof = False : _seen = 0
            Else
                _pos = 0 : _bof = True : _eof = True
            End If
        End Sub

        ' Jet names a column of the select list written Table.Column or Alias.Column by that qualifier, so three
        ' aliases of one table keep their own Abk. Nothing when the list does not give one item a column.
        Private Function SelectQualifiers(ByVal count As Integer) As String()
            Dim m As Match = Regex.Match(_sql, "^\s*SELECT\s+(?:DISTINCT\s+)?(?<list>.*?)\s+FROM\b", RegexOptions.IgnoreCase Or RegexOptions.Singleline)
            If Not m.Success Then Return Nothing
            Dim list As String = m.Groups("list").Value
            Dim items As New List(Of String)
            Dim depth As Integer = 0, start As Integer = 0
            For i As Integer = 0 To list.Length - 1
                If list(i) = "("c Then depth += 1
                If list(i) = ")"c Then depth -= 1
                If list(i) = ","c AndAlso depth = 0 Then items.Add(list.Substring(start, i - start)) : start = i + 1
            Next
            items.Add(list.Substring(start))
            If items.Count <> count Then Return Nothing
            Dim result(count - 1) As String
            For i As Integer = 0 To count - 1
                Dim q As Match = Regex.Match(items(i), "^\s*(?<q>\w+|`\w+`|\[\w+\])\.(?:\w+|`\w+`|\[\w+\])\s*$")
                If q.Success Then result(i) = q.Groups("q").Value.Trim("`"c, "["c, "]"c)
            Next
            Return result
        End Function

        Private Shared Function ReadValue(ByVal reader As OdbcDataReader, ByVal i As Integer, Optional ByVal c As ColumnMeta = Nothing) As Object
            If reader.IsDBNull(i) Then Return DBNull.Value
            If c IsNot Nothing AndAlso c.DaoType = DataTypeEnum.dbBoolean Then Return CBool(reader.GetValue(i))
            Dim v As Object
            Try
                v = reader.GetValue(i)
            Catch ex As OverflowException
                v = reader.GetString(i)
            End Try
            Return JetValue(v)
        End Function

        ' Jet has no time type: a time is a date on 30.12.1899.
        Private Shared Function JetValue(ByVal v As Object) As Object
            If TypeOf v Is TimeSpan Then Return New DateTime(1899, 12, 30).Add(CType(v, TimeSpan))
            Return v
        End Function

        Private Shared Sub SetDaoType(ByVal c As ColumnMeta, ByVal size As Integer)
            Dim t As System.Type = c.ClrType
            Select Case True
                Case t Is GetType(Boolean) : c.DaoType = DataTypeEnum.dbBoolean : c.Size = 1
                Case t Is GetType(Byte), t Is GetType(SByte) : c.DaoType = DataTypeEnum.dbByte : c.Size = 1
                Case t Is GetType(Short), t Is GetType(UShort) : c.DaoType = DataTypeEnum.dbInteger : c.Size = 2
                Case t Is GetType(Integer), t Is GetType(UInteger) : c.DaoType = DataTypeEnum.dbLong : c.Size = 4
                Case t Is GetType(Long), t Is GetType(ULong) : c.DaoType = DataTypeEnum.dbBigInt : c.Size = 8
                Case t Is GetType(Single) : c.DaoType = DataTypeEnum.dbSingle : c.Size = 4
                Case t Is GetType(Double) : c.DaoType = DataTypeEnum.dbDouble : c.Size = 8
                Case t Is GetType(Decimal) : c.DaoType = DataTypeEnum.dbDecimal : c.Size = 16
                Case t Is GetType(DateTime), t Is GetType(TimeSpan), t Is GetType(DateTimeOffset)
                    c.DaoType = DataTypeEnum.dbDate : c.Size = 8
                    If t Is GetType(TimeSpan) Then c.ClrType = GetType(DateTime)
                Case t Is GetType(Guid) : c.DaoType = DataTypeEnum.dbGUID : c.Size = 16
                Case t Is GetType(Byte())
                    If size > 0 AndAlso size <= 255 Then
                        c.DaoType = DataTypeEnum.dbBinary : c.Size = size
                    Else
                        c.DaoType = DataTypeEnum.dbLongBinary : c.Size = 0
                    End If
                Case Else
                    If size > 0 AndAlso size <= 255 Then
                        c.DaoType = DataTypeEnum.dbText : c.Size = size
                    Else
                        c.DaoType = DataTypeEnum.dbMemo : c.Size = 0
                    End If
            End Select
        End Sub

        ' Primary key and auto-increment column of the base table; result columns named like a column of the
        ' base table are written back to it.
        Private Sub LoadKeys()
            _keyColumns = New List(Of String)
            _autoColumn = Nothing
            Dim tableCols As New List(Of String)
            Try
                Using cmd As OdbcCommand = _db.NewCommand("SHOW COLUMNS FROM " & QuoteName(_baseTable))
                    Using r As OdbcDataReader = cmd.ExecuteReader()
                        While r.Read()
                            Dim name As String = CStr(r("Field"))
                            tableCols.Add(name)
                            If CStr(If(IsDBNull(r("Key")), "", r("Key"))) = "PRI" Then _keyColumns.Add(name)
                            If CStr(If(IsDBNull(r("Extra")), "", r("Extra"))).IndexOf("auto_increment", StringComparison.OrdinalIgnoreCase) >= 0 Then _autoColumn = name
                        End While
                    End Using
                End Using
            Catch ex As OdbcException
                _baseTable = Nothing
                Return
            End Try
            ' A saved query (a view here) is updated through the key of its first table, as Jet did.
            If _keyColumns.Count = 0 Then
                Try
                    Dim def As Object
                    Using cmd As OdbcCommand = _db.NewCommand("SELECT VIEW_DEFINITION FROM information_schema.VIEWS WHERE TABLE_SCHEMA = DATABASE() AND TABLE_NAME = ?", New List(Of Object)({_baseTable}))
                        def = cmd.ExecuteScalar()
                    End Using
                    Dim m As Match = Regex.Match(If(TypeOf def Is String, CStr(def), ""), "\bfrom\s+\(*\s*`[^`]+`\.`([^`]+)`", RegexOptions.IgnoreCase)
                    If m.Success Then
                        Using cmd As OdbcCommand = _db.NewCommand("SHOW KEYS FROM " & QuoteName(m.Groups(1).Value) & " WHERE Key_name = 'PRIMARY'")
                            Using r As OdbcDataReader = cmd.ExecuteReader()
                                While r.Read()
                                    _keyColumns.Add(CStr(r("Column_name")))
                                End While
                            End Using
                            If Not _keyColumns.TrueForAll(Function(k) tableCols.Exists(Function(n) String.Equals(n, k, StringComparison.OrdinalIgnoreCase))) Then _keyColumns.Clear()
                        End Using
                    End If
                Catch ex As OdbcException
                End Try
            End If
            For Each c As ColumnMeta In _cols
                c.BaseColumn = tableCols.Find(Function(n) String.Equals(n, c.Name, StringComparison.OrdinalIgnoreCase))
                c.AutoIncrement = c.BaseColumn IsNot Nothing AndAlso String.Equals(c.BaseColumn, _autoColumn, StringComparison.OrdinalIgnoreCase)
            Next
        End Sub

        Friend Function ColumnInfo(ByVal ordinal As Integer) As ColumnMeta
            CheckOpen()
            Return _cols(ordinal)
        End Function

        ' The driver reports the length of text columns in bytes; the declared length in characters is in the
        ' table's definition (looked up when a Size is asked for).
        Friend Function ColumnSize(ByVal ordinal As Integer) As Integer
            Dim c As ColumnMeta = ColumnInfo(ordinal)
            If c.DaoType = DataTypeEnum.dbText AndAlso Not c.SizeChecked Then
                c.SizeChecked = True
                Dim table As String = If(c.TableName <> "", c.TableName, _baseTable)
                If table IsNot Nothing Then
                    Try
                        Dim t As New TableDef(_db, table)
                        Dim f As Field = t.Fields.Find(If(c.BaseColumn, c.Name))
                        If f IsNot Nothing AndAlso f.Size > 0 Then c.Size = f.Size
                    Catch ex As OdbcException
                    End Try
                End If
            End If
            Return c.Size
        End Function

        Private Sub CheckOpen()
            If _closed Then DaoErrors.Raise(3420, "Object invalid or no longer set.")
        End Sub

        Private Function HasCurrent() As Boolean
            Return Not _bof AndAlso Not _eof AndAlso _pos >= 0 AndAlso _pos < _rows.Count
        End Function

        Private Function CurrentRow() As RowEntry
            If Not HasCurrent() Then DaoErrors.RaiseNoCurrentRecord()
            Dim e As RowEntry = _rows(_pos)
            If e.Deleted Then DaoErrors.Raise(3167, "Record is deleted.")
            Return e
        End Function

        ' ---- fields and values ----

        Public ReadOnly Property Fields() As Fields
            Get
                CheckOpen()
                If _fields Is Nothing Then
                    _fields = New Fields()
                    For i As Integer = 0 To _cols.Count - 1
                        _fields.Add(New Field(Me, i))
                    Next
                End If
                Return _fields
            End Get
        End Property

        ' rs!Name and rs("Name"): the value of the field
        Default Public Property Item(ByVal Name As Object) As Object
            Get
                Return Fields(Name).Value
            End Get
            Set(ByVal value As Object)
                Fields(Name).Value = value
            End Set
        End Property

        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return Fields.GetEnumerator()
        End Function

        Friend Function GetValue(ByVal ordinal As Integer) As Object
            CheckOpen()
            If _editMode <> EditNone Then Return _buffer(ordinal)
            Return CurrentRow().Values(ordinal)
        End Function

        Friend Sub SetValue(ByVal ordinal As Integer, ByVal v As Object)
            CheckOpen()
            If _editMode = EditNone Then DaoErrors.Raise(3020, "Update or CancelUpdate without AddNew or Edit.")
            If _cols(ordinal).BaseColumn Is Nothing Then DaoErrors.Raise(3164, "Field cannot be updated. (" & _cols(ordinal).Name & ")")
            If v Is Nothing Then v = DBNull.Value
            v = ConvertTo(v, _cols(ordinal))
            If _cols(ordinal).DaoType = DataTypeEnum.dbText AndAlso TypeOf v Is String AndAlso CStr(v).Length > _cols(ordinal).Size AndAlso _cols(ordinal).Size > 0 Then
                DaoErrors.Raise(3163, "The field is too small to accept the amount of data you attempted to add. (" & _cols(ordinal).Name & ")")
            End If
            _buffer(ordinal) = v
            _assigned(ordinal) = True
        End Sub

        ' ---- editing ----

        Private Sub CheckUpdatable()
            CheckOpen()
            If Not Updatable Then DaoErrors.Raise(3027, "Cannot update. Database or object is read-only.")
        End Sub

        Public Sub Edit()
            CheckUpdatable()
            Dim e As RowEntry = CurrentRow()
            _buffer = CType(e.Values.Clone(), Object())
            ReDim _assigned(_cols.Count - 1)
            _editMode = EditInProgress
        End Sub

        Public Sub AddNew()
            CheckUpdatable()
            ReDim _buffer(_cols.Count - 1)
            For i As Integer = 0 To _cols.Count - 1
                _buffer(i) = DBNull.Value
            Next
            ReDim _assigned(_cols.Count - 1)
            _editMode = EditAdd
        End Sub

        ''' <summary>
        ''' UpdateType and Force are accepted and never read, and every Update is written to the
        ''' server at once. In DAO, Force decides whether changes others made since the record was
        ''' read are overwritten.
        ''' </summary>
        Public Sub Update(Optional ByVal UpdateType As Integer = 1, Optional ByVal Force As Boolean = False)
            CheckOpen()
            If _editMode = EditNone Then DaoErrors.Raise(3020, "Update or CancelUpdate without AddNew or Edit.")
            If _editMode = EditAdd Then
                Insert()
            Else
                UpdateCurrent()
            End If
            _editMode = EditNone
        End Sub

        Private Sub Insert()
            Dim names As New List(Of String)
            Dim values As New List(Of Object)
            For i As Integer = 0 To _cols.Count - 1
                If _assigned(i) Then
                    names.Add(QuoteName(_cols(i).BaseColumn))
                    values.Add(_buffer(i))
                End If
            Next
            Dim sql As String = "INSERT INTO " & QuoteName(_baseTable) & " (" & String.Join(", ", names) & ") VALUES (" & String.Join(", ", Enumerable.Repeat("?", values.Count)) & ")"
            Dim autoValue As Object = Nothing
            Try
                Using cmd As OdbcCommand = _db.NewCommand(sql, values)
                    cmd.ExecuteNonQuery()
                End Using
                If _autoColumn IsNot Nothing Then
                    Using cmd As OdbcCommand = _db.NewCommand("SELECT LAST_INSERT_ID()")
                        autoValue = cmd.ExecuteScalar()
                    End Using
                End If
            Catch ex As OdbcException
                DaoErrors.RaiseOdbc(ex, _baseTable)
            End Try
            Dim e As New RowEntry()
            e.Values = CType(_buffer.Clone(), Object())
            e.Id = _nextId : _nextId += 1
            e.Added = True
            ' the key of the new row: the values given, or the number the server gave the auto-increment column
            Dim key As New Dictionary(Of String, Object)(StringComparer.OrdinalIgnoreCase)
            For Each k As String In _keyColumns
                Dim ord As Integer = BaseOrdinal(k)
                If String.Equals(k, _autoColumn, StringComparison.OrdinalIgnoreCase) AndAlso (ord < 0 OrElse Not _assigned(ord) OrElse IsDBNull(_buffer(ord)) OrElse IsZero(_buffer(ord))) Then
                    key(k) = autoValue
                ElseIf ord >= 0 AndAlso _assigned(ord) Then
                    key(k) = _buffer(ord)
                Else
                    key = Nothing : Exit For
                End If
            Next
            If _autoColumn IsNot Nothing AndAlso autoValue IsNot Nothing Then
                Dim ordA As Integer = BaseOrdinal(_autoColumn)
                If ordA >= 0 AndAlso (Not _assigned(ordA) OrElse IsDBNull(_buffer(ordA)) OrElse IsZero(_buffer(ordA))) Then e.Values(ordA) = ConvertTo(autoValue, _cols(ordA))
            End If
            If key IsNot Nothing AndAlso key.Count > 0 Then
                Reread(e, key)
            Else
                ConvertRow(e)
            End If
            _rows.Add(e)
            If _eof Then _pos = _rows.Count
            _lastModified = e.Id
        End Sub

        Private Shared Function IsZero(ByVal v As Object) As Boolean
            Try
                Return Convert.ToDouble(v) = 0
            Catch
                Return False
            End Try
        End Function

        Private Sub UpdateCurrent()
            Dim e As RowEntry = CurrentRow()
            Dim sets As New List(Of String)
            Dim values As New List(Of Object)
            For i As Integer = 0 To _cols.Count - 1
                If _assigned(i) Then
                    sets.Add(QuoteName(_cols(i).BaseColumn) & " = ?")
                    values.Add(_buffer(i))
                End If
            Next
            If sets.Count > 0 Then
                Dim where As String = WhereOriginal(e, values)
                _db.Run("UPDATE " & QuoteName(_baseTable) & " SET " & String.Join(", ", sets) & " WHERE " & where, _baseTable, values)
            End If
            Dim key As Dictionary(Of String, Object) = KeyOf(_buffer)
            e.Values = CType(_buffer.Clone(), Object())
            If key IsNot Nothing Then
                Reread(e, key)
            Else
                ConvertRow(e)
            End If
            _lastModified = e.Id
        End Sub

        Public Sub Delete()
            CheckUpdatable()
            Dim e As RowEntry = CurrentRow()
            _editMode = EditNone
            Dim values As New List(Of Object)
            _db.Run("DELETE FROM " & QuoteName(_baseTable) & " WHERE " & WhereOriginal(e, values), _baseTable, values)
            e.Deleted = True
        End Sub

        Private Function BaseOrdinal(ByVal baseColumn As String) As Integer
            For i As Integer = 0 To _cols.Count - 1
                If _cols(i).BaseColumn IsNot Nothing AndAlso String.Equals(_cols(i).BaseColumn, baseColumn, StringComparison.OrdinalIgnoreCase) Then Return i
            Next
            Return -1
        End Function

        Private Function KeyOf(ByVal vals() As Object) As Dictionary(Of String, Object)
            If _keyColumns.Count = 0 Then Return Nothing
            Dim key As New Dictionary(Of String, Object)(StringComparer.OrdinalIgnoreCase)
            For Each k As String In _keyColumns
                Dim ord As Integer = BaseOrdinal(k)
                If ord < 0 Then Return Nothing
                key(k) = vals(ord)
            Next
            Return key
        End Function

        ' The row as it was read: by primary key, or (a table without one) by all its original values, one row.
        Private Function WhereOriginal(ByVal e As RowEntry, ByVal values As List(Of Object)) As String
            Dim key As Dictionary(Of String, Object) = KeyOf(e.Values)
            Dim parts As New List(Of String)
            If key IsNot Nothing Then
                For Each kv As KeyValuePair(Of String, Object) In key
                    parts.Add(QuoteName(kv.Key) & " <=> ?")
                    values.Add(ToDb(kv.Value))
                Next
                Return String.Join(" AND ", parts)
            End If
            For i As Integer = 0 To _cols.Count - 1
                If _cols(i).BaseColumn IsNot Nothing AndAlso _cols(i).DaoType <> DataTypeEnum.dbSingle AndAlso _cols(i).DaoType <> DataTypeEnum.dbDouble Then
                    parts.Add(QuoteName(_cols(i).BaseColumn) & " <=> ?")
                    values.Add(ToDb(e.Values(i)))
                End If
            Next
            Return String.Join(" AND ", parts) & " LIMIT 1"
        End Function

        Private Shared Function ToDb(ByVal v As Object) As Object
            If TypeOf v Is DateTime AndAlso CDate(v).Date = New DateTime(1899, 12, 30) Then Return CDate(v).TimeOfDay.ToString()
            Return v
        End Function

        ' Fresh values of the row from the base table, so that defaults and conversions done by the server show.
        Private Sub Reread(ByVal e As RowEntry, ByVal key As Dictionary(Of String, Object))
            Dim parts As New List(Of String)
            Dim values As New List(Of Object)
            For Each kv As KeyValuePair(Of String, Object) In key
                parts.Add(QuoteName(kv.Key) & " <=> ?")
                values.Add(ToDb(kv.Value))
            Next
            Try
                Using cmd As OdbcCommand = _db.NewCommand("SELECT * FROM " & QuoteName(_baseTable) & " WHERE " & String.Join(" AND ", parts), values)
                    Using r As OdbcDataReader = cmd.ExecuteReader()
                        If r.Read() Then
                            For j As Integer = 0 To r.FieldCount - 1
                                Dim ord As Integer = BaseOrdinal(r.GetName(j))
                                If ord >= 0 Then e.Values(ord) = ReadValue(r, j, _cols(ord))
                            Next
                            Return
                        End If
                    End Using
                End Using
            Catch ex As OdbcException
            End Try
            ConvertRow(e)
        End Sub

        Private Sub ConvertRow(ByVal e As RowEntry)
            For i As Integer = 0 To _cols.Count - 1
                e.Values(i) = ConvertTo(e.Values(i), _cols(i))
            Next
        End Sub

        Private Shared Function ConvertTo(ByVal v As Object, ByVal c As ColumnMeta) As Object
            If v Is Nothing OrElse TypeOf v Is DBNull Then Return DBNull.Value
            If c.ClrType Is Nothing OrElse c.ClrType.IsInstanceOfType(v) Then Return v
            Try
                If c.ClrType Is GetType(Boolean) Then Return CBool(v)
                Return Convert.ChangeType(v, c.ClrType, CultureInfo.CurrentCulture)
            Catch
                Return v
            End Try
        End Function

        ' ---- navigation ----

        Private Function NextLive(ByVal from As Integer) As Integer
            Dim i As Integer = from + 1
            While i < _rows.Count AndAlso _rows(i).Deleted
                i += 1
            End While
            Return i
        End Function

        Private Function PrevLive(ByVal from As Integer) As Integer
            Dim i As Integer = from - 1
            While i >= 0 AndAlso _rows(i).Deleted
                i -= 1
            End While
            Return i
        End Function

        Private Function LiveCount() As Integer
            Dim n As Integer = 0
            For Each e As RowEntry In _rows
                If Not e.Deleted Then n += 1
            Next
            Return n
        End Function

        Private Sub GoTo_(ByVal i As Integer)
            _editMode = EditNone
            If i < 0 Then
                _pos = -1 : _bof = True : _eof = (LiveCount() = 0)
            ElseIf i >= _rows.Count Then
                _pos = _rows.Count : _eof = True : _bof = (LiveCount() = 0)
                _seen = Math.Max(_seen, _rows.Count - 1)
            Else
                _pos = i : _bof = False : _eof = False
                _seen = Math.Max(_seen, i)
            End If
        End Sub

        Public Sub MoveFirst()
            CheckOpen()
            Dim i As Integer = NextLive(-1)
            If i >= _rows.Count Then DaoErrors.RaiseNoCurrentRecord()
            GoTo_(i)
        End Sub

        Public Sub MoveLast(Optional ByVal Options As Object = Nothing)
            CheckOpen()
            Dim i As Integer = PrevLive(_rows.Count)
            If i < 0 Then DaoErrors.RaiseNoCurrentRecord()
            GoTo_(i)
        End Sub

        Public Sub MoveNext()
            CheckOpen()
            If _eof Then DaoErrors.RaiseNoCurrentRecord()
            GoTo_(NextLive(If(_bof, -1, _pos)))
        End Sub

        ''' <summary>
        ''' Nothing here checks the recordset type, so MovePrevious works on a forward-only
        ''' recordset, which DAO refuses.
        ''' </summary>
        Public Sub MovePrevious()
            CheckOpen()
            If _bof Then DaoErrors.RaiseNoCurrentRecord()
            GoTo_(PrevLive(If(_eof, _rows.Count, _pos)))
        End Sub

        ' Move(Rows, StartBookmark): relative to the bookmarked record, or to the current one.
        Public Sub Move(ByVal Rows As Integer, Optional ByVal StartBookmark As Object = Nothing)
            CheckOpen()
            Dim start As Integer
            If StartBookmark IsNot Nothing AndAlso Not TypeOf StartBookmark Is DBNull Then
                start = _rows.FindIndex(Function(r) r.Id = CInt(StartBookmark))
                If start < 0 OrElse _rows(start).Deleted Then DaoErrors.Raise(3159, "Not a valid bookmark.")
            Else
                If (_eof AndAlso Rows >= 0) OrElse (_bof AndAlso Rows <= 0) Then DaoErrors.RaiseNoCurrentRecord()
                start = If(_bof, -1, If(_eof, _rows.Count, _pos))
                If Rows = 0 Then CurrentRow()
            End If
            Dim i As Integer = start
            If Rows > 0 Then
                For k As Integer = 1 To Rows
                    i = NextLive(i)
                    If i >= _rows.Count Then Exit For
                Next
            ElseIf Rows < 0 Then
                For k As Integer = 1 To -Rows
                    i = PrevLive(i)
                    If i < 0 Then Exit For
                Next
            End If
            GoTo_(i)
        End Sub

        Public ReadOnly Property BOF() As Boolean
            Get
                CheckOpen()
                Return _bof
            End Get
        End Property

        Public ReadOnly Property EOF() As Boolean
            Get
                CheckOpen()
                Return _eof
            End Get
        End Property

        ' DAO counts the records visited so far (all of them after MoveLast); a table-type recordset knows all.
        Public ReadOnly Property RecordCount() As Integer
            Get
                CheckOpen()
                Dim n As Integer = 0
                For i As Integer = 0 To _rows.Count - 1
                    If Not _rows(i).Deleted AndAlso (i <= _seen OrElse _rows(i).Added OrElse _type = RecordsetTypeEnum.dbOpenTable) Then n += 1
                Next
                Return n
            End Get
        End Property

        ''' <summary>
        ''' This can only be read here, as the zero-based count of live rows before the current one.
        ''' DAO also lets AbsolutePosition be set to move to that record.
        ''' </summary>
        Public ReadOnly Property AbsolutePosition() As Integer
            Get
                CheckOpen()
                If Not HasCurrent() Then Return -1
                Dim n As Integer = 0
                For i As Integer = 0 To _pos - 1
                    If Not _rows(i).Deleted Then n += 1
                Next
                Return n
            End Get
        End Property

        ''' <summary>
        ''' This is read-only here, computed as (AbsolutePosition + 1) * 100 / RecordCount. For
        ''' example, the 3rd of 4 counted rows gives 75. DAO also lets PercentPosition be set to
        ''' move the current record.
        ''' </summary>
        Public ReadOnly Property PercentPosition() As Single
            Get
                Dim count As Integer = RecordCount
                If count = 0 OrElse Not HasCurrent() Then Return 0
                Return CSng((AbsolutePosition + 1) * 100.0 / count)
            End Get
        End Property

        ''' <summary>
        ''' The bookmark kept here is the row's Integer Id, which is the value Move accepts as
        ''' StartBookmark. DAO's bookmarks are byte arrays.
        ''' </summary>
        Public ReadOnly Property LastModified() As Object
            Get
                CheckOpen()
                If _lastModified Is Nothing Then DaoErrors.RaiseNoCurrentRecord()
                Return _lastModified
            End Get
        End Property

        ' ---- Find ----

        Public ReadOnly Property NoMatch() As Boolean
            Get
                CheckOpen()
                Return _noMatch
            End Get
        End Property

        ''' <summary>
        ''' The Find methods run on every recordset type here. DAO does not allow them on a
        ''' table-type recordset, where Seek is used instead, nor on a forward-only one.
        ''' </summary>
        Public Sub FindFirst(ByVal Criteria As String)
            Find(Criteria, -1, True)
        End Sub

        Public Sub FindNext(ByVal Criteria As String)
            CheckOpen()
            Find(Criteria, If(_bof, -1, If(_eof, _rows.Count, _pos)), True)
        End Sub

        Public Sub FindLast(ByVal Criteria As String)
            CheckOpen()
            Find(Criteria, _rows.Count, False)
        End Sub

        Private Sub Find(ByVal criteria As String, ByVal from As Integer, ByVal forward As Boolean)
            CheckOpen()
            Dim c As New JetCriteria(criteria)
            Dim i As Integer = If(forward, NextLive(from), PrevLive(from))
            While i >= 0 AndAlso i < _rows.Count
                Dim row As RowEntry = _rows(i)
                If c.Matches(Function(name) RowValue(row, name)) Then
                    _noMatch = False
                    GoTo_(i)
                    Return
                End If
                _seen = Math.Max(_seen, i)
                i = If(forward, NextLive(i), PrevLive(i))
            End While
            _noMatch = True
        End Sub

        Private Function RowValue(ByVal row As RowEntry, ByVal name As String) As Object
            Dim f As Field = Fields.Find(name)
            If f Is Nothing Then DaoErrors.Raise(3070, "The Microsoft Jet database engine does not recognize '" & name & "' as a valid field name or expression.")
            Return row.Values(Fields.List.IndexOf(f))
        End Function

        ' ---- the rest ----

        Public Property Index() As String
            Get
                CheckOpen()
                Return _index
            End Get
            Set(ByVal value As String)
                CheckOpen()
                ' The name is only stored, and the rows keep the order in which they were read. In
                ' DAO, setting Index on a table-type recordset orders the records by that index
                ' and is required before Seek.
                _index = value
            End Set
        End Property

        Public ReadOnly Property Name() As String
            Get
                CheckOpen()
                If _bareTable Then Return _baseTable
                Return If(_source.Length > 256, _source.Substring(0, 256), _source)
            End Get
        End Property

        Public Sub Requery()
            CheckOpen()
            Load()
        End Sub

        Public Sub Close()
            CheckOpen()
            _closed = True
            _rows = New List(Of RowEntry)
            _editMode = EditNone
        End Sub

    End Class

End Namespace
