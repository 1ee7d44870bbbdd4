' Stand-in for the DAO 3.6 type library: DAO's trappable error numbers, raised through Err.Raise so that the
' callers' On Error handlers see the numbers they test; MariaDB errors (through ODBC) are mapped onto them.
Imports System.Data.Odbc

Namespace DAO

    Friend Module DaoErrors

        Friend Sub Raise(ByVal number As Integer, ByVal description As String)
            Err.Raise(number, "DAO", description)
        End Sub

        Friend Sub RaiseNoCurrentRecord()
            Raise(3021, "No current record.")
        End Sub

        ' An ODBC failure of a statement, raised with the DAO number Jet reported for the same cause.
        ' bareTable: the statement opened a table by name (Jet: object not found, 3011).
        Friend Sub RaiseOdbc(ByVal ex As OdbcException, Optional ByVal objectName As String = "", Optional ByVal bareTable As Boolean = False)
            Dim native As Integer = 0
            Dim state As String = ""
            If ex.Errors.Count > 0 Then
                native = ex.Errors(0).NativeError
                state = ex.Errors(0).SQLState
            End If
            Dim msg As String = ex.Message
            Select Case native
                Case 1062, 1586
                    Raise(3022, "The changes you requested to the table were not successful because they would create duplicate values in the index, primary key, or relationship. " & msg)
                Case 1146, 1051
                    If bareTable Then
                        Raise(3011, "The Microsoft Jet database engine could not find the object '" & objectName & "'. " & msg)
                    Else
                        Raise(3078, "The Microsoft Jet database engine cannot find the input table or query. " & msg)
                    End If
                Case 1054
                    Raise(3061, "Too few parameters. " & msg)
                Case 1060
                    Raise(3191, "Cannot define field more than once. " & msg)
                Case 1050
                    Raise(3010, "Table already exists. " & msg)
                Case 1061
                    Raise(3284, "Index already exists. " & msg)
                Case 1068
                    Raise(3283, "Primary key already exists. " & msg)
                Case 1091
                    Raise(3265, "Item not found in this collection. " & msg)
                Case 1205
                    Raise(3260, "Couldn't update; currently locked. " & msg)
                Case 1213
                    Raise(3218, "Could not update; currently locked. " & msg)
                Case 1048
                    Raise(3314, "The field cannot contain a Null value. " & msg)
                Case 1406
                    Raise(3163, "The field is too small to accept the amount of data you attempted to add. " & msg)
                Case 1044, 1045, 1049, 2002, 2003, 2005, 2006, 2013
                    Raise(3151, "ODBC--connection failed. " & msg)
                Case Else
                    If state = "IM002" OrElse state.StartsWith("08") Then
                        Raise(3151, "ODBC--connection failed. " & msg)
                    End If
                    Raise(3146, "ODBC--call failed. " & msg)
            End Select
        End Sub

    End Module

End Namespace
