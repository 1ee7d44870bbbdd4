' Stand-in for the DAO 3.6 type library: Database, an open ODBC connection (System.Data.Odbc) to MariaDB.
' SQL not sent with dbSQLPassThrough is Jet SQL and goes through JetSql.Translate first.
Imports System.Data.Odbc
Imports System.Text.RegularExpressions

Namespace DAO

    Public Class Database
        Private ReadOnly _name As String
        Private _conn As OdbcConnection
        Private ReadOnly _readOnly As Boolean
        Private _recordsAffected As Integer
        Private _tableDefs As TableDefs
        Private _queryDefs As QueryDefs

        Friend Sub New(ByVal name As String, ByVal conn As OdbcConnection, ByVal isReadOnly As Boolean)
            _name = name
            _conn = conn
            _readOnly = isReadOnly
        End Sub

        Public ReadOnly Property Name() As String
            Get
                Return _name
            End Get
        End Property

        Public ReadOnly Property RecordsAffected() As Integer
            Get
                Return _recordsAffected
            End Get
        End Property

        Friend ReadOnly Property IsReadOnly() As Boolean
            Get
                Return _readOnly
            End Get
        End Property

        Friend ReadOnly Property Connection() As OdbcConnection
            Get
                If _conn Is Nothing Then DaoErrors.Raise(3420, "Object invalid or no longer set.")
                Return _conn
            End Get
        End Property

        Friend Shared Function OptionValue(ByVal options As Object) As Integer
            If options Is Nothing OrElse TypeOf options Is DBNull Then Return 0
            If TypeOf options Is String AndAlso CStr(options) = "" Then Return 0
            Return CInt(options)
        End Function

        ' Runs one statement; a server error becomes the DAO error that names the object.
        Friend Sub Run(ByVal sql As String, ByVal objectName As String, Optional ByVal values As IList(Of Object) = Nothing)
            Try
                Using cmd As OdbcCommand = NewCommand(sql, values)
                    cmd.ExecuteNonQuery()
                End Using
            Catch ex As OdbcException
                DaoErrors.RaiseOdbc(ex, objectName)
            End Try
        End Sub

        Friend Function NewCommand(ByVal sql As String, Optional ByVal values As IList(Of Object) = Nothing) As OdbcCommand
            Dim cmd As New OdbcCommand(sql, Connection)
            If values IsNot Nothing Then
                For Each v As Object In values
                    cmd.Parameters.Add(MakeParameter(v))
                Next
            End If
            Return cmd
        End Function

        Friend Shared Function MakeParameter(ByVal v As Object) As OdbcParameter
            Dim p As New OdbcParameter()
            If v Is Nothing OrElse TypeOf v Is DBNull Then
                p.Value = DBNull.Value
            ElseIf TypeOf v Is Boolean Then
                ' True is sent as 1 here, whereas a Jet Yes/No field holds True as -1.
                p.OdbcType = OdbcType.SmallInt
                p.Value = If(CBool(v), CShort(1), CShort(0))
            ElseIf TypeOf v Is String Then
                p.OdbcType = OdbcType.NVarChar
                p.Size = Math.Max(1, CStr(v).Length)
                p.Value = v
            ElseIf TypeOf v Is DateTime Then
                p.OdbcType = OdbcType.DateTime
                p.Value = v
            Else
                p.Value = v
            End If
            Return p
        End Function

        ' Execute(Query, Options): Jet SQL unless Options has dbSQLPassThrough. Without dbFailOnError Jet let the
        ' rows that broke a key or rule fall away silently (an INSERT/UPDATE becomes INSERT/UPDATE IGNORE here).
        Public Sub Execute(ByVal Query As String, Optional ByVal Options As Object = Nothing)
            Dim opt As Integer = OptionValue(Options)
            Dim passThrough As Boolean = (opt And RecordsetOptionEnum.dbSQLPassThrough) <> 0
            Dim sql As String = If(passThrough, Query, JetSql.Translate(Query))
            If _readOnly AndAlso Not Regex.IsMatch(sql, "^\s*\(*\s*SELECT\b", RegexOptions.IgnoreCase) Then
                DaoErrors.Raise(3027, "Cannot update. Database or object is read-only.")
            End If
            Try
                _recordsAffected = NewCommand(sql).ExecuteNonQuery()
            Catch ex As OdbcException
                Dim native As Integer = If(ex.Errors.Count > 0, ex.Errors(0).NativeError, 0)
                Dim m As Match = Regex.Match(sql, "^\s*(INSERT|UPDATE)\b", RegexOptions.IgnoreCase)
                If Not passThrough AndAlso (opt And RecordsetOptionEnum.dbFailOnError) = 0 AndAlso m.Success AndAlso (native = 1062 OrElse native = 1048 OrElse native = 1452 OrElse native = 1406) Then
                    Dim ignoring As String = sql.Substring(0, m.Index + m.Length) & " IGNORE" & sql.Substring(m.Index + m.Length)
                    Try
                        _recordsAffected = NewCommand(ignoring).ExecuteNonQuery()
                        Return
                    Catch ex2 As OdbcException
                        DaoErrors.RaiseOdbc(ex2)
                    End Try
                End If
                DaoErrors.RaiseOdbc(ex)
            End Try
        End Sub

        ' The old DAO 2 method: the statement is passed through, the result is the number of rows affected.
        Public Function ExecuteSQL(ByVal SQL As String) As Integer
            Execute(SQL, RecordsetOptionEnum.dbSQLPassThrough Or RecordsetOptionEnum.dbFailOnError)
            Return _recordsAffected
        End Function

        ' OpenRecordset(Name, Type, Options, LockEdit): Name is a table (or view) name or an SQL statement.
        Public Function OpenRecordset(ByVal Name As String, Optional ByVal Type As Object = Nothing, Optional ByVal Options As Object = Nothing, Optional ByVal LockEdit As Object = Nothing) As Recordset
            Dim t As Integer = OptionValue(Type)
            ' When no type is given, this always opens a dynaset; DAO in a Jet workspace opens a
            ' local table as a table-type recordset when it can.
            If t = 0 Then t = RecordsetTypeEnum.dbOpenDynaset
            Return New Recordset(Me, Name, t, OptionValue(Options))
        End Function

        ' The old DAO 2 methods
        Public Function CreateDynaset(ByVal Name As String, Optional ByVal Options As Object = Nothing, Optional ByVal Inconsistent As Object = Nothing) As Recordset
            Return New Recordset(Me, Name, RecordsetTypeEnum.dbOpenDynaset, OptionValue(Options))
        End Function

        Public Function OpenTable(ByVal Name As String, Optional ByVal Options As Object = Nothing) As Recordset
            Return New Recordset(Me, Name, RecordsetTypeEnum.dbOpenTable, OptionValue(Options))
        End Function

        Public Function CreateQueryDef(Optional ByVal Name As Object = Nothing, Optional ByVal SQLText As Object = Nothing) As QueryDef
            Dim n As String = If(Name Is Nothing OrElse TypeOf Name Is DBNull, "", CStr(Name))
            Dim q As New QueryDef(Me, n)
            If SQLText IsNot Nothing AndAlso Not TypeOf SQLText Is DBNull AndAlso CStr(SQLText) <> "" Then q.SQL = CStr(SQLText)
            Return q
        End Function

        Public ReadOnly Property TableDefs() As TableDefs
            Get
                Dim c As OdbcConnection = Connection
                If _tableDefs Is Nothing Then _tableDefs = New TableDefs(Me)
                Return _tableDefs
            End Get
        End Property

        Public ReadOnly Property QueryDefs() As QueryDefs
            Get
                Dim c As OdbcConnection = Connection
                If _queryDefs Is Nothing Then _queryDefs = New QueryDefs(Me)
                Return _queryDefs
            End Get
        End Property

        Public Sub Close()
            If _conn Is Nothing Then DaoErrors.Raise(3420, "Object invalid or no longer set.")
            _conn.Close()
            _conn.Dispose()
            _conn = Nothing
        End Sub

    End Class

End Namespace
