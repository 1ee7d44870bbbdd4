' Stand-in for the Winsock control array wrapper AxWinsockArray (a VB6 upgrade control array of Winsock controls):
' one form declares a field of this type and never uses it.
Imports System.ComponentModel

Namespace AxWinsockArray

    Public Class AxWinsockArray
        Inherits Component
        Implements ISupportInitialize

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub

    End Class

End Namespace
