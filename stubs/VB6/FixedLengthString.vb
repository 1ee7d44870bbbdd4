' Stand-in for Microsoft.VisualBasic.Compatibility.VB6.FixedLengthString (VB6 compatibility
' library): VB6's String * n. A value is cut to n characters or padded with spaces.
Namespace Microsoft.VisualBasic.Compatibility.VB6

    Public Class FixedLengthString

        Private ReadOnly maxChars As Integer
        Private m_Value As String

        Public Sub New(ByVal MaxChars As Integer)
            Me.maxChars = MaxChars
            m_Value = New String(ChrW(0), MaxChars)
        End Sub

        Public Property Value As String
            Get
                Return m_Value
            End Get
            Set(ByVal v As String)
                If v Is Nothing Then v = ""
                If v.Length >= maxChars Then
                    m_Value = v.Substring(0, maxChars)
                Else
                    m_Value = v.PadRight(maxChars)
                End If
            End Set
        End Property

        Public Overrides Function ToString() As String
            Return m_Value
        End Function

    End Class

End Namespace
