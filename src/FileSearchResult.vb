''' <summary>
''' Holds a file name and size together, and renders them as the name followed by the size in
''' parentheses.
''' </summary>
Public Class FileSearchResult
    Public name As String
    Public size As Long

    Public Sub New()

    End Sub

    Public Sub New(ByVal nName As String, ByVal nSize As Long)
        Me.name = nName
        Me.size = nSize
    End Sub

    Public Overrides Function ToString() As String
        Return (Me.name & " (" & Me.size & ")")
    End Function
End Class
