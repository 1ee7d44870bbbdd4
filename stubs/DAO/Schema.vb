' Stand-in for the DAO 3.6 type library: TableDefs/TableDef, Indexes/Index, QueryDefs/QueryDef and Parameters,
' read from and written to the MariaDB schema (SHOW COLUMNS, ALTER TABLE, CREATE/DROP VIEW) over ODBC.
Imports System.Data.Odbc
Imports System.Text.RegularExpressions

Namespace DAO

    Public Class TableDef
        Private _name As String = ""
        Private _fields As Fields
        Private _indexes As Indexes
        Friend Database As Database

        Public Sub New()
            _fields = New Fields(Me)
            _indexes = New Indexes(Me)
        End Sub

        Friend Sub New(ByVal db As Database, ByVal name As String)
            Me.New()
            _name = name
            Using cmd As OdbcCommand = db.NewCommand("SHOW COLUMNS FROM " & Recordset.QuoteName(name))
                Using r As OdbcDataReader = cmd.ExecuteReader()
                    While r.Read()
                        Dim f As Field = ColumnField(CStr(r("Field")), CStr(r("Type")), CStr(If(IsDBNull(r("Extra")), "", r("Extra"))))
                        f.Table = Me
                        _fields.Add(f)
                    End While
                End Using
            End Using
            Database = db
        End Sub

        Private Shared Function ColumnField(ByVal name As String, ByVal sqlType As String, ByVal extra As String) As Field
            Dim t As String = sqlType.ToLowerInvariant()
            Dim size As Integer = 0
            Dim m As Match = Regex.Match(t, "\((\d+)")
            If m.Success Then size = CInt(m.Groups(1).Value)
            Dim dt As DataTypeEnum
            If t.StartsWith("tinyint(1)") OrElse t.StartsWith("bit") Then
                dt = DataTypeEnum.dbBoolean : size = 1
            ElseIf t.StartsWith("tinyint") Then
                dt = DataTypeEnum.dbByte : size = 1
            ElseIf t.StartsWith("smallint") Then
                dt = DataTypeEnum.dbInteger : size = 2
            ElseIf t.StartsWith("bigint") Then
                dt = DataTypeEnum.dbBigInt : size = 8
            ElseIf t.StartsWith("int") OrElse t.StartsWith("mediumint") Then
                dt = DataTypeEnum.dbLong : size = 4
            ElseIf t.StartsWith("float") Then
                dt = DataTypeEnum.dbSingle : size = 4
            ElseIf t.StartsWith("double") OrElse t.StartsWith("real") Then
                dt = DataTypeEnum.dbDouble : size = 8
            ElseIf t.StartsWith("decimal") OrElse t.StartsWith("numeric") Then
                dt = DataTypeEnum.dbDecimal : size = 16
            ElseIf t.StartsWith("date") OrElse t.StartsWith("time") Then
                dt = DataTypeEnum.dbDate : size = 8
            ElseIf t.StartsWith("varchar") OrElse t.StartsWith("char") Then
                dt = DataTypeEnum.dbText
            ElseIf t.Contains("blob") OrElse t.Contains("binary") Then
                dt = DataTypeEnum.dbLongBinary : size = 0
            Else
                dt = DataTypeEnum.dbMemo : size = 0
            End If
            ' Every column gets dbVariableField, numeric and date columns too, while DAO marks
            ' those dbFixedField.
            Dim attributes As Integer = FieldAttributeEnum.dbVariableField Or FieldAttributeEnum.dbUpdatableField
            If extra.IndexOf("auto_increment", StringComparison.OrdinalIgnoreCase) >= 0 Then attributes = attributes Or FieldAttributeEnum.dbAutoIncrField
            Return New Field(name, CShort(dt), size, attributes, True)
        End Function

        Friend Shared Function ColumnSql(ByVal f As Field) As String
            Dim t As String
            Select Case CInt(f.Type)
                Case DataTypeEnum.dbBoolean : t = "TINYINT(1)"
                Case DataTypeEnum.dbByte : t = "TINYINT UNSIGNED"
                Case DataTypeEnum.dbInteger : t = "SMALLINT"
                Case DataTypeEnum.dbLong : t = "INT"
                Case DataTypeEnum.dbBigInt : t = "BIGINT"
                Case DataTypeEnum.dbCurrency : t = "DECIMAL(19,4)"
                Case DataTypeEnum.dbSingle : t = "FLOAT"
                Case DataTypeEnum.dbDouble : t = "DOUBLE"
                Case DataTypeEnum.dbDecimal, DataTypeEnum.dbNumeric : t = "DECIMAL(18,4)"
                Case DataTypeEnum.dbDate : t = "DATETIME"
                Case DataTypeEnum.dbText : t = "VARCHAR(" & If(f.Size > 0, f.Size, 255) & ")"
                Case DataTypeEnum.dbMemo : t = "LONGTEXT"
                Case DataTypeEnum.dbBinary, DataTypeEnum.dbLongBinary, DataTypeEnum.dbVarBinary : t = "LONGBLOB"
                Case DataTypeEnum.dbGUID : t = "CHAR(38)"
                Case Else
                    DaoErrors.Raise(3259, "Invalid field data type. (" & f.Name & ")")
                    t = ""
            End Select
            Dim s As String = Recordset.QuoteName(f.Name) & " " & t
            If (f.Attributes And FieldAttributeEnum.dbAutoIncrField) <> 0 Then s &= " NOT NULL AUTO_INCREMENT, ADD KEY (" & Recordset.QuoteName(f.Name) & ")"
            Return s
        End Function

        Friend Sub AddColumn(ByVal f As Field)
            Database.Run("ALTER TABLE " & Recordset.QuoteName(_name) & " ADD COLUMN " & ColumnSql(f), _name)
        End Sub

        Public Property Name() As String
            Get
                Return _name
            End Get
            Set(ByVal value As String)
                ' Once the table is attached to a database, setting Name raises 3219, while in DAO
                ' setting Name on an appended TableDef renames the table.
                If Database IsNot Nothing Then DaoErrors.Raise(3219, "Invalid operation.")
                _name = value
            End Set
        End Property

        Public ReadOnly Property Fields() As Fields
            Get
                Return _fields
            End Get
        End Property

        Public ReadOnly Property Indexes() As Indexes
            Get
                Return _indexes
            End Get
        End Property
    End Class

    Public Class TableDefs
        Private ReadOnly _db As Database

        Friend Sub New(ByVal db As Database)
            _db = db
        End Sub

        Default Public ReadOnly Property Item(ByVal Index As Object) As TableDef
            Get
                ' A numeric index is read as a table name, while DAO collections also take an
                ' ordinal position. Each call reads the columns again and returns a new TableDef.
                Dim name As String = CStr(Index)
                Try
                    Return New TableDef(_db, name)
                Catch ex As OdbcException
                    Dim native As Integer = If(ex.Errors.Count > 0, ex.Errors(0).NativeError, 0)
                    If native = 1146 Then DaoErrors.Raise(3265, "Item not found in this collection. (" & name & ")")
                    DaoErrors.RaiseOdbc(ex, name)
                End Try
                Return Nothing
            End Get
        End Property

        ' CREATE TABLE from the fields of a new TableDef
        Public Sub Append(ByVal [Object] As Object)
            Dim t As TableDef = CType([Object], TableDef)
            If t.Name = "" Then DaoErrors.Raise(3264, "No field defined--cannot append TableDef or Index.")
            Dim cols As New List(Of String)
            For Each f As Field In t.Fields
                cols.Add(TableDef.ColumnSql(f).Replace(", ADD KEY (", ", KEY ("))
            Next
            If cols.Count = 0 Then DaoErrors.Raise(3264, "No field defined--cannot append TableDef or Index.")
            _db.Run("CREATE TABLE " & Recordset.QuoteName(t.Name) & " (" & String.Join(", ", cols) & ")", t.Name)
            t.Database = _db
        End Sub
    End Class

    Public Class Index
        Private _name As String = ""
        Private _fields As Object = ""
        Private _primary As Boolean
        Private _unique As Boolean

        Public Property Name() As String
            Get
                Return _name
            End Get
            Set(ByVal value As String)
                _name = value
            End Set
        End Property

        ' "Field1;-Field2" (a leading - sorts descending, + or nothing ascending)
        Public Property Fields() As Object
            Get
                Return _fields
            End Get
            Set(ByVal value As Object)
                ' Only the string form is kept and returned here, while DAO's Index.Fields is a
                ' Fields collection that also takes fields made with CreateField and Append.
                _fields = value
            End Set
        End Property

        Public Property Primary() As Boolean
            Get
                Return _primary
            End Get
            Set(ByVal value As Boolean)
                _primary = value
            End Set
        End Property

        Public Property Unique() As Boolean
            Get
                Return _unique
            End Get
            Set(ByVal value As Boolean)
                _unique = value
            End Set
        End Property
    End Class

    Public Class Indexes
        Private ReadOnly _table As TableDef

        Friend Sub New(ByVal table As TableDef)
            _table = table
        End Sub

        Private Sub Run(ByVal sql As String, ByVal name As String)
            ' Indexes can only be added or dropped once the table exists, so appending an index to
            ' a TableDef before TableDefs.Append raises 3219; DAO allows that and creates the
            ' index with the table.
            If _table.Database Is Nothing Then DaoErrors.Raise(3219, "Invalid operation.")
            _table.Database.Run(sql, name)
        End Sub

        Public Sub Delete(ByVal Name As String)
            Dim drop As String = If(String.Equals(Name, "PRIMARY", StringComparison.OrdinalIgnoreCase) OrElse String.Equals(Name, "PrimaryKey", StringComparison.OrdinalIgnoreCase), "DROP PRIMARY KEY", "DROP INDEX " & Recordset.QuoteName(Name))
            Run("ALTER TABLE " & Recordset.QuoteName(_table.Name) & " " & drop, Name)
        End Sub

        Public Sub Append(ByVal [Object] As Object)
            Dim idx As Index = CType([Object], Index)
            Dim cols As New List(Of String)
            For Each part As String In CStr(idx.Fields).Split(";"c)
                Dim p As String = part.Trim()
                If p = "" Then Continue For
                Dim desc As Boolean = p.StartsWith("-")
                p = p.TrimStart("+"c, "-"c).Trim()
                cols.Add(Recordset.QuoteName(p) & If(desc, " DESC", ""))
            Next
            If cols.Count = 0 Then DaoErrors.Raise(3264, "No field defined--cannot append TableDef or Index.")
            Dim add As String
            If idx.Primary Then
                ' The Index's Name is not used for a primary key because MariaDB names it PRIMARY,
                ' which is why Delete also accepts PrimaryKey; in DAO the primary index keeps the
                ' name it was given.
                add = "ADD PRIMARY KEY (" & String.Join(", ", cols) & ")"
            Else
                add = "ADD " & If(idx.Unique, "UNIQUE ", "") & "INDEX " & Recordset.QuoteName(idx.Name) & " (" & String.Join(", ", cols) & ")"
            End If
            Run("ALTER TABLE " & Recordset.QuoteName(_table.Name) & " " & add, idx.Name)
        End Sub
    End Class

    Public Class QueryDefs
        Private ReadOnly _db As Database

        Friend Sub New(ByVal db As Database)
            _db = db
        End Sub

        ' A saved query is a view on the server.
        Public Sub Delete(ByVal Name As String)
            Try
                Using cmd As OdbcCommand = _db.NewCommand("DROP VIEW " & Recordset.QuoteName(Name))
                    cmd.ExecuteNonQuery()
                End Using
            Catch ex As OdbcException
                Dim native As Integer = If(ex.Errors.Count > 0, ex.Errors(0).NativeError, 0)
                If native = 1051 OrElse native = 1146 OrElse native = 4092 Then DaoErrors.Raise(3265, "Item not found in this collection. (" & Name & ")")
                DaoErrors.RaiseOdbc(ex, Name)
            End Try
        End Sub
    End Class

    ' A query: with a name it is kept as a view; without one it is temporary. Names in its SQL that are no
    ' column are its parameters (Parameters("pName").Value), sent as ODBC parameters on Execute.
    Public Class QueryDef
        Private ReadOnly _db As Database
        Private ReadOnly _name As String
        Private _sql As String = ""
        Private ReadOnly _parameters As New Parameters(Me)
        Private _closed As Boolean

        Friend Sub New(ByVal db As Database, ByVal name As String)
            _db = db
            _name = name
        End Sub

        Public Property SQL() As String
            Get
                Return _sql
            End Get
            Set(ByVal value As String)
                _sql = value
                If _name <> "" Then _db.Run("CREATE OR REPLACE VIEW " & Recordset.QuoteName(_name) & " AS " & JetSql.Translate(value).TrimEnd().TrimEnd(";"c), _name)
            End Set
        End Property

        Public ReadOnly Property Parameters() As Parameters
            Get
                Return _parameters
            End Get
        End Property

        ' the bare words of the SQL outside quotes, in order
        Friend Function Words() As List(Of Match)
            Dim list As New List(Of Match)
            For Each m As Match In Regex.Matches(_sql, "'(?:[^']|'')*'|""(?:[^""]|"""")*""|`[^`]*`|\[[^\]]*\]|(?<w>[A-Za-z_][A-Za-z0-9_]*)")
                If m.Groups("w").Success Then list.Add(m)
            Next
            Return list
        End Function

        ' the SQL with each parameter replaced by ?, and the parameters' values in that order
        Private Function Bound(ByVal values As List(Of Object)) As String
            If _closed Then DaoErrors.Raise(3420, "Object invalid or no longer set.")
            Dim sql As String = _sql
            Dim names As List(Of Match) = Me.Words()
            For k As Integer = names.Count - 1 To 0 Step -1
                Dim p As Parameter = _parameters.Find(names(k).Value)
                If p IsNot Nothing Then
                    sql = sql.Substring(0, names(k).Index) & "?" & sql.Substring(names(k).Index + names(k).Length)
                    values.Insert(0, p.Value)
                End If
            Next
            Return sql
        End Function

        ' OpenRecordset(Type, Options, LockEdit): the rows of the query with the current parameter values.
        Public Function OpenRecordset(Optional ByVal Type As Object = Nothing, Optional ByVal Options As Object = Nothing, Optional ByVal LockEdit As Object = Nothing) As Recordset
            Dim values As New List(Of Object)
            Dim sql As String = Bound(values)
            Dim t As Integer = Database.OptionValue(Type)
            If t = 0 Then t = RecordsetTypeEnum.dbOpenDynaset
            ' LockEdit is ignored, while in DAO it sets the locking of the recordset.
            Return New Recordset(_db, sql, t, Database.OptionValue(Options), values)
        End Function

        Public Sub Execute(Optional ByVal Options As Object = Nothing)
            Dim values As New List(Of Object)
            ' Options is ignored, so dbFailOnError and the other DAO execute options have no
            ' effect here.
            _db.Run(JetSql.Translate(Bound(values)), _name, values)
        End Sub

        Public Sub Close()
            _closed = True
        End Sub
    End Class

    Public Class Parameter
        Private ReadOnly _name As String
        Private _value As Object = DBNull.Value

        Friend Sub New(ByVal name As String)
            _name = name
        End Sub

        Public ReadOnly Property Name() As String
            Get
                Return _name
            End Get
        End Property

        Public Property Value() As Object
            Get
                Return _value
            End Get
            Set(ByVal v As Object)
                _value = If(v Is Nothing, DBNull.Value, v)
            End Set
        End Property
    End Class

    Public Class Parameters
        Private ReadOnly _query As QueryDef
        Private ReadOnly _list As New List(Of Parameter)

        Friend Sub New(ByVal query As QueryDef)
            _query = query
        End Sub

        Friend Function Find(ByVal name As String) As Parameter
            Return _list.Find(Function(p) String.Equals(p.Name, name, StringComparison.OrdinalIgnoreCase))
        End Function

        ' A parameter is a name in the query's SQL; any other name is not in the collection.
        Default Public ReadOnly Property Item(ByVal Index As Object) As Parameter
            Get
                Dim name As String = CStr(Index)
                Dim p As Parameter = Find(name)
                If p Is Nothing Then
                    ' Any bare word of the SQL is accepted, keywords and column names too, and
                    ' every occurrence of it is then bound as ?, while DAO raises 3265 for a name
                    ' that is not a parameter of the query.
                    If Not _query.Words().Exists(Function(m) String.Equals(m.Value, name, StringComparison.OrdinalIgnoreCase)) Then
                        DaoErrors.Raise(3265, "Item not found in this collection. (" & name & ")")
                    End If
                    p = New Parameter(name)
                    _list.Add(p)
                End If
                Return p
            End Get
        End Property
    End Class

End Namespace
