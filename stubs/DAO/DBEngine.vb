' Stand-in for the DAO 3.6 type library: DBEngine. Databases are ODBC data sources (MariaDB through its ODBC
' driver, System.Data.Odbc); Jet database files (.mdb) cannot be opened here.
Imports System.Data.Odbc
Imports System.Text

Namespace DAO

    Public Class DBEngine

        ' OpenDatabase(Name, Options, ReadOnly, Connect): the second parameter keeps the name the callers use.
        ' Connect "ODBC;DATABASE=..;UID=..;PWD=..;SERVER=..[;OPTION=..][;DSN=..]" opens the data source named
        ' by DSN= or by Name; when no such data source is registered, the MySQL driver with SERVER/DATABASE.
        Public Function OpenDatabase(ByVal Name As String, Optional ByVal DriverPrompt As Object = Nothing, Optional ByVal [ReadOnly] As Object = False, Optional ByVal Connect As Object = "") As Database
            Dim connectText As String = If(Connect Is Nothing OrElse TypeOf Connect Is DBNull, "", CStr(Connect))
            If Not connectText.TrimStart().StartsWith("ODBC", StringComparison.OrdinalIgnoreCase) Then
                DaoErrors.Raise(3170, "Could not find installable ISAM. (Jet database files are not available here: " & Name & ")")
            End If
            Dim keys As New List(Of KeyValuePair(Of String, String))
            Dim dsn As String = Nothing
            Dim database As String = Nothing
            For Each part As String In connectText.Split(";"c)
                Dim eq As Integer = part.IndexOf("="c)
                If eq <= 0 Then Continue For
                Dim k As String = part.Substring(0, eq).Trim()
                Dim v As String = part.Substring(eq + 1).Trim()
                Select Case k.ToUpperInvariant()
                    Case "DSN" : dsn = v
                    Case "DATABASE" : database = v : keys.Add(New KeyValuePair(Of String, String)(k, v))
                    Case Else : keys.Add(New KeyValuePair(Of String, String)(k, v))
                End Select
            Next
            If String.IsNullOrEmpty(dsn) Then dsn = Name
            Dim rest As New StringBuilder()
            For Each kv As KeyValuePair(Of String, String) In keys
                rest.Append(";").Append(kv.Key).Append("=").Append(Quote(kv.Value))
            Next
            Dim conn As OdbcConnection = Nothing
            Try
                conn = New OdbcConnection("DSN=" & Quote(dsn) & rest.ToString())
                conn.Open()
            Catch ex As OdbcException
                Dim state As String = If(ex.Errors.Count > 0, ex.Errors(0).SQLState, "")
                If state <> "IM002" Then DaoErrors.RaiseOdbc(ex)
                ' no data source of that name: the driver itself, with the server and database of the connect string
                If database Is Nothing Then rest.Append(";DATABASE=").Append(Quote(Name))
                Try
                    conn = New OdbcConnection("DRIVER={MySQL ODBC 5.1 Driver}" & rest.ToString())
                    conn.Open()
                Catch ex2 As OdbcException
                    DaoErrors.RaiseOdbc(ex2)
                End Try
            End Try
            Dim ro As Boolean = False
            If [ReadOnly] IsNot Nothing AndAlso Not TypeOf [ReadOnly] Is DBNull Then ro = CBool([ReadOnly])
            Return New Database(Name, conn, ro)
        End Function

        Private Shared Function Quote(ByVal v As String) As String
            If v.IndexOfAny(";{}=".ToCharArray()) >= 0 Then Return "{" & v.Replace("}", "}}") & "}"
            Return v
        End Function

        Public Function CreateDatabase(ByVal Name As String, ByVal Locale As String, Optional ByVal Option_Renamed As Object = Nothing) As Database
            DaoErrors.Raise(3170, "Could not find installable ISAM. (Jet database files are not available here: " & Name & ")")
            Return Nothing
        End Function

        Public Sub CompactDatabase(ByVal SrcName As String, ByVal DstName As String, Optional ByVal DstLocale As Object = Nothing, Optional ByVal Options As Object = Nothing, Optional ByVal SrcLocale As Object = Nothing)
            DaoErrors.Raise(3170, "Could not find installable ISAM. (Jet database files are not available here: " & SrcName & ")")
        End Sub

        Public Sub RepairDatabase(ByVal Name As String)
            DaoErrors.Raise(3170, "Could not find installable ISAM. (Jet database files are not available here: " & Name & ")")
        End Sub

    End Class

End Namespace
