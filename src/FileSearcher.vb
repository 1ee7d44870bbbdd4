''' <summary>
''' Recursively walks a directory tree from startdir and collects a FileSearchResult for files and
''' folders whose names match any of the given patterns, raising FileFound for each hit before
''' adding it to the list that Search returns. Both Search overloads pass a fresh list to _Search,
''' which fills it in place through its recursive calls.
''' </summary>
Public Class FileSearcher
    Public Delegate Sub FileFoundEventHandler(ByVal sr As FileSearchResult)
    Public Event FileFound As FileFoundEventHandler

    Function Search(ByVal startdir As String, ByVal name As String) As ArrayList
        Dim results As New ArrayList
        Dim names As New ArrayList
        names.Add(name)
        Me._Search(startdir, names, results)
        Return results
    End Function

    Function Search(ByVal startdir As String, ByVal names As ArrayList) As ArrayList
        Dim results As New ArrayList
        Me._Search(startdir, names, results)
        Return results
    End Function

    Private Sub _Search(ByVal startdir As String, ByVal names As ArrayList, ByVal ergebnis As ArrayList)

        Dim di As New System.IO.DirectoryInfo(startdir)
        ' Any exception inside one directory silently ends the work for that directory, including
        ' its remaining subdirectories; results already added to ergebnis are kept.
        Try
            Dim fi As System.IO.FileInfo
            Dim name As String
            Dim dixx As System.IO.DirectoryInfo
            For Each name In names
                For Each fi In di.GetFiles(name)
                    Dim result As New FileSearchResult(fi.FullName, fi.Length)
                    RaiseEvent FileFound(result)
                    ergebnis.Add(result)
                Next fi
                For Each dixx In di.GetDirectories(name)
                    ' Matching folders are reported with length 0, and they are still descended
                    ' into by the loop below.
                    Dim result As New FileSearchResult(dixx.FullName, 0)
                    RaiseEvent FileFound(result)
                    ergebnis.Add(result)
                Next dixx
            Next name
            For Each dixx In di.GetDirectories
                Me._Search(dixx.FullName, names, ergebnis)
            Next dixx
        Catch
            'If error: Do nothing!
        End Try
    End Sub
End Class
