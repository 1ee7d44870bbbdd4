Option Strict Off
Option Explicit On

Imports System.Net
Imports System.Net.Sockets
Imports System.Threading
Imports System.Text

''' <summary>
''' All signals, the response text and the accept loop are Shared, so every caller in the process
''' uses the same events and the same response.
''' </summary>
Public Class AsynchronousSocket
    ' Listener -----

    ' ThreadSignal
    Public Shared allDone As New ManualResetEvent(False)
    Public Shared readDone As New ManualResetEvent(False)

    Private Shared port As Integer = 17901

    ' Service
    Public Shared Sub OpenInbound(ByVal xPortLocal As Integer)
        Dim bytes(4095) As Byte
        Dim I As Long
        ' für Mehrfache IP-Adressen einschleifen.

        Dim ipHost As System.Net.IPHostEntry
        ipHost = System.Net.Dns.Resolve(System.Net.Dns.GetHostName)
        Dim wahlIP As Integer
        ' The user is asked only when the host has more than one address. A single address, or No
        ' to every prompt, uses index 0. With several Yes answers the last one wins.
        If UBound(ipHost.AddressList) > 0 Then
            For X As Long = 0 To UBound(ipHost.AddressList)
                Dim yValue As Long = MsgBox(ipHost.AddressList(X).ToString & " verwenden?", MsgBoxStyle.YesNo)
                If yValue = vbYes Then wahlIP = X
            Next
        End If
        Dim ipLoc As System.Net.IPAddress = ipHost.AddressList(wahlIP)
        Dim ipEPLocal As System.Net.IPEndPoint = New System.Net.IPEndPoint(ipLoc, xPortLocal)
        Dim serverInfo As String = "Empfang auf " & ipLoc.ToString & " : " & xPortLocal

        ' Create a TCP/IP socket.
        Dim listener As System.Net.Sockets.Socket = New System.Net.Sockets.Socket(System.Net.Sockets.AddressFamily.InterNetwork, System.Net.Sockets.SocketType.Stream, System.Net.Sockets.ProtocolType.Tcp)

        ' Bind the socket to the local endpoint and listen for incoming connections.
        listener.Bind(ipEPLocal)
        ' Up to 100 connections can queue while the current request is still being handled.
        listener.Listen(100)

        I = 0
        ' This loop never returns and blocks its thread. Each pass accepts one connection, then
        ' waits until Send or SendCallback sets allDone.
        While True
            I = I + 1
            If Aktuell.Entwicklung > 1 Then glbDebugForm.lblMeldungen.Text = "[OpenInbound] - Start" & Str(I) & vbCrLf & glbDebugForm.lblMeldungen.Text
            ' Set the ManualResetEvent too nonsignaled state.
            allDone.Reset()

            ' Start an asynchronous Socket to listen of connections.
            listener.BeginAccept(New AsyncCallback(AddressOf AcceptCallback), _
            listener)

            'wait until a connection is made before continuing.
            allDone.WaitOne()
        End While
    End Sub

    Public Shared Sub AcceptCallback(ByVal ar As IAsyncResult)

        ' Get the socket that handles the client request.
        Dim listener As System.Net.Sockets.Socket = CType(ar.AsyncState, System.Net.Sockets.Socket)
        ' EndAccept gives a separate socket for this client; the listener keeps listening.
        Dim handler As System.Net.Sockets.Socket = listener.EndAccept(ar)

        ' Create the state object.
        Dim state As StateObject = New StateObject
        state.workSocket = handler
        ' Each read takes up to 4096 bytes, so the StateObject buffer must hold at least that
        ' many.
        handler.BeginReceive(state.buffer, 0, 4096, 0, _
        New AsyncCallback(AddressOf ReadCallback), state)
    End Sub

    Public Shared Sub ReadCallback(ByVal ar As IAsyncResult)
        Dim content As String = String.Empty
        Dim daten As String

        ' Retrieve the state object and handler socket from the asynchronous state object.

        Dim state As StateObject = CType(ar.AsyncState, StateObject)
        Dim handler As System.Net.Sockets.Socket = state.workSocket

        ' Read data from the client socket
        Dim bytesRead As Integer = handler.EndReceive(ar)

        ' Zero bytes means the client closed its side; its socket is closed and the accept loop released.
        If (bytesRead > 0) Then
            ' There might be more data, so store the data received so far. 
            state.sb.Append(Encoding.ASCII.GetString(state.buffer, 0, bytesRead))

            ' Check for end-of-file tag. If it isn't there, read more data.
            content = state.sb.ToString()
            ' The whole text received so far is searched, so a closing tag split across two reads
            ' is still found. Either tag ends the request.
            If content.IndexOf("</ewt>") > -1 Or content.IndexOf("</evt>") > -1 Then
                Console.WriteLine("Read {0} bytes from socket. " & vbLf & " Data : {1}", content.Length, content)
                If xFunkDebug > 0 Then glbDebugForm.lblMeldungen.Text = Now & " - " & content & vbCrLf & glbDebugForm.lblMeldungen.Text
                ' All the data has been read from the client. Display it on the console.
                daten = glbDRANOVANForm.DatenVerarbeiten(content)

                Send(handler, daten)
            Else
                ' Not all data received. Get more.
                handler.BeginReceive(state.buffer, 0, 4096, 0, _
                New AsyncCallback(AddressOf ReadCallback), state)
            End If
        Else
            handler.Close()
            allDone.Set()
        End If
    End Sub

    Private Shared Sub Send(ByVal handler As Socket, ByVal data As String)
        ' Convert the string data to byte data using ASCII encoding.
        If xFunkDebug > 0 Then glbDebugForm.lblMeldungen.Text = "[SendDaten] - " & data & vbCrLf & vbCrLf & glbDebugForm.lblMeldungen.Text
        ' Begin sending the data to the remote device.
        If Len(data) > 0 Then
            Dim byteData As Byte() = Encoding.ASCII.GetBytes(data)
            handler.BeginSend(byteData, 0, byteData.Length, 0, _
            New AsyncCallback(AddressOf SendCallback), handler)
        Else
            ' With nothing to send, the connection is closed and the accept loop released.
            handler.Close()
            allDone.Set()
        End If
    End Sub

    Private Shared Sub SendCallback(ByVal ar As IAsyncResult)

        ' Retrieve the socket from the state object.
        Dim handler As Socket = CType(ar.AsyncState, Socket)

        ' Complete sending the data to the remote device
        Dim bytesSent As Integer = handler.EndSend(ar)
        Console.WriteLine("Sent {0} bytes to client.", bytesSent)

        ' This closes the listener's connection; SendMessage releases its own socket after the reply.
        If Not handler Is clientSocket Then
            handler.Shutdown(SocketShutdown.Both)
            handler.Close()
        End If

        ' Signal the main thread to continue ... ??
        allDone.Set()
        sendDone.Set()
    End Sub

    ''' <summary>
    ''' Connects to this host's chosen address at Aktuell.IPAdrMainPort and sends xDaten. If asked,
    ''' it waits for the reply. Every wait blocks the calling thread.
    ''' </summary>
    Public Shared Function SendMessage(ByVal xDaten As String, ByVal xAufAntwortWarten As Boolean) As String
        On Error GoTo errorHandler
        ' Reset first so that signals and a reply left over from an earlier call cannot release
        ' the waits below or be returned.
        connectDone.Reset()
        sendDone.Reset()
        receiveDone.Reset()
        response = String.Empty

        Dim client As Socket
        Dim ipHost As System.Net.IPHostEntry
        ipHost = System.Net.Dns.Resolve(System.Net.Dns.GetHostName)
        Dim wahlIP As Integer
        Dim X2 As Integer
        ' Same address choice as OpenInbound, asked again on every message.
        If UBound(ipHost.AddressList) > 0 Then
            For X As Integer = 0 To UBound(ipHost.AddressList)
                X2 = MsgBox(ipHost.AddressList(X).ToString & " verwenden?", MsgBoxStyle.YesNo)
                If X2 = vbYes Then wahlIP = X
            Next
        End If
        Dim ipLoc As System.Net.IPAddress = ipHost.AddressList(wahlIP)
        Dim ipEPLocal As System.Net.IPEndPoint = New System.Net.IPEndPoint(ipLoc, Aktuell.IPAdrMainPort)
        Dim serverInfo As String = "Empfang auf " & ipLoc.ToString & " : " & Aktuell.IPAdrMainPort

        ' Create a TCP/IP socket.
        Dim listener As System.Net.Sockets.Socket = New System.Net.Sockets.Socket(System.Net.Sockets.AddressFamily.InterNetwork, System.Net.Sockets.SocketType.Stream, System.Net.Sockets.ProtocolType.Tcp)
        clientSocket = listener

        ' Connect to the remote endpoint.
        listener.BeginConnect(ipEPLocal, _
            New AsyncCallback(AddressOf ConnectCallback), listener)

        ' connectDone.Set() wird bei Erfolg gesetzt.
        connectDone.WaitOne()

        ' Send data to the remote device.
        Send(listener, xDaten)
        ' sendDone.Set() wird bei Erfolg gesetzt.
        sendDone.WaitOne(1000, True)

        If xAufAntwortWarten Then
            ' receiveDone is set only when a read returns zero bytes, so the peer must close the
            ' connection to end its reply.
            Receive(listener)
            receiveDone.WaitOne()
        End If

        Debug.Print("[SendMessage] Response received : {0}", response)

        ' Release the socket.
        If listener.Connected Then listener.Shutdown(SocketShutdown.Both)
        listener.Close()
        Return response
errorHandler:
        Select Case Err.Number
            ' 10053 shows no message; the function then returns the current response.
            Case 10053 ' Im Moment wiederum nicht so behandeln, da Maskenwechsel verhindert wird. Evtl. wenn kein Quittung von Fernmelden kommt Behandeln ?
            Case 10004
                ' Resume Next continues with the statement after the one that failed.
                Resume Next
            Case Else
                MessageBox.Show("[SendMessage]: " & Err.Number & ":" & Err.Description)
        End Select
        Return response
    End Function

    ' State object for receiving data from remote device.

    Private Shared Sub Receive(ByVal client As Socket)

        ' Create the state object.
        Dim state As StateObject = New StateObject()
        state.workSocket = client

        ' Begin receiving the data from the remote device.
        client.BeginReceive(state.buffer, 0, 4096, 0, _
            New AsyncCallback(AddressOf ReceiveCallback), state)
        Debug.Print("[Receive] RemoteEndPoint : {0}", client.RemoteEndPoint.ToString())
    End Sub

    Private Shared Sub ReceiveCallback(ByVal ar As IAsyncResult)

        ' Retrieve the state object and the client socket 
        ' from the asynchronous state object.
        Dim state As StateObject = CType(ar.AsyncState, StateObject)
        Dim client As Socket = state.workSocket

        ' Read data from the remote device.
        Dim bytesRead As Integer = client.EndReceive(ar)

        ' Unlike ReadCallback, no tag ends the reply here; only the peer closing does.
        If bytesRead > 0 Then
            ' There might be more data, so store the data received so far.
            state.sb.Append(Encoding.ASCII.GetString(state.buffer, 0, bytesRead))

            ' Get the rest of the data.
            client.BeginReceive(state.buffer, 0, 4096, 0, _
                New AsyncCallback(AddressOf ReceiveCallback), state)
        Else
            ' All the data has arrived; put it in response.
            If state.sb.Length > 1 Then
                ' A reply of one character or less leaves response empty.
                response = state.sb.ToString()
            End If
            ' Signal that all bytes have been received.
            receiveDone.Set()
        End If
        Debug.Print("[ReceiveCallback] Receive : {0}", response)
    End Sub

    ' Client -----------

    ' ThreadSignal
    Private Shared connectDone As New ManualResetEvent(False)
    Private Shared sendDone As New ManualResetEvent(False)
    Private Shared receiveDone As New ManualResetEvent(False)

    ' The response from the remote device.
    Private Shared response As String = String.Empty
    ' The socket SendMessage sends on.
    Private Shared clientSocket As Socket

    ' Service
    Private Shared Sub ConnectCallback(ByVal ar As IAsyncResult)

        ' Retrieve the socket from the state object.
        Dim client As Socket = CType(ar.AsyncState, Socket)
        ' A failed connect is swallowed and connectDone is set anyway, so SendMessage goes on
        ' whether or not a connection exists.
        Try
            ' Complete the connection.
            client.EndConnect(ar)
            Debug.Print("[ConnectCallback] Socket connected to {0}", client.RemoteEndPoint.ToString())

        Catch e As Exception
        End Try
        ' Signal that the connection has been made.
        connectDone.Set()
    End Sub

End Class
