' Stand-in for Microsoft.VisualBasic.Compatibility.VB6.ListBoxItem (VB6 compatibility library):
' a list or combo box entry that carries VB6's ItemData beside its text and shows the text.
Namespace Microsoft.VisualBasic.Compatibility.VB6

    Public Class ListBoxItem

        Public Property ItemString As String
        Public Property ItemData As Integer

        Public Sub New(ByVal ItemString As String, ByVal ItemData As Integer)
            Me.ItemString = ItemString
            Me.ItemData = ItemData
        End Sub

        Public Overrides Function ToString() As String
            Return ItemString
        End Function

    End Class

End Namespace
