Option Strict Off
Option Explicit On 

Imports System.Text
Imports System.Net.Sockets

''' <summary>
''' buffer(BufferSize) has upper bound 4096, so it holds 4097 bytes.
''' </summary>
Public Class StateObject
    ' Client socket.
    Public workSocket As Socket = Nothing
    ' Size of receive buffer.
    Public Const BufferSize As Integer = 4096
    ' Receive buffer.
    Public buffer(BufferSize) As Byte
    ' Received data string.
    Public sb As New StringBuilder
End Class 'StateObject
