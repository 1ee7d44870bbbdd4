' Stand-in for the ActiveX control Microsoft Winsock (MSWINSCK.OCX) as wrapped by AxMSWinsockLib / MSWinsockLib:
' TCP through System.Net.Sockets. Listen/Accept(requestID) on the server side, Connect on the client side, SendData
' and GetData (text as the control's 8-bit characters), Close, CtlState. Its events (ConnectEvent,
' ConnectionRequest, DataArrival, CloseEvent, Error) are raised on the UI thread through Control.BeginInvoke.
' Invisible at run time, like the control.
Imports System.ComponentModel
Imports System.Net
Imports System.Net.Sockets
Imports System.Text
Imports System.Threading

Namespace AxMSWinsockLib

    Public Class AxWinsock
        Inherits Control
        Implements ISupportInitialize

        ' The control's strings are 8-bit characters; Latin-1 maps each byte to one character and back.
        Private Shared ReadOnly Chars As Encoding = Encoding.GetEncoding(28591)

        Private Const sckInvalidOp As Integer = 40020
        Private Const sckBadState As Integer = 40006

        Private ReadOnly mLock As New Object()
        Private ReadOnly mInbox As New List(Of Byte)
        Private ReadOnly mRequests As New Dictionary(Of Integer, Socket)
        Private mNextRequest As Integer = 1
        Private mState As MSWinsockLib.StateConstants = MSWinsockLib.StateConstants.sckClosed
        Private mProtocol As MSWinsockLib.ProtocolConstants = MSWinsockLib.ProtocolConstants.sckTCPProtocol
        Private mLocalPort As Integer
        Private mListener As TcpListener
        Private mSocket As Socket
        ' Bumped by every Close: work of an earlier connection that arrives later is dropped.
        Private mGeneration As Integer
        Private mOcxState As AxHost.State

        Public Event ConnectEvent As EventHandler
        Public Event CloseEvent As EventHandler
        Public Event ConnectionRequest(sender As Object, e As DMSWinsockControlEvents_ConnectionRequestEvent)
        Public Event DataArrival(sender As Object, e As DMSWinsockControlEvents_DataArrivalEvent)
        Public Event [Error](sender As Object, e As DMSWinsockControlEvents_ErrorEvent)

        Public Sub New()
            Visible = False
        End Sub

        ''' <summary>The designer's stored control state. Accepted (Nothing too) and not read.</summary>
        <Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
        Public Property OcxState As AxHost.State
            Get
                Return mOcxState
            End Get
            Set(value As AxHost.State)
                mOcxState = value
            End Set
        End Property

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub

        ''' <summary>This machine's address (IPv4), the loopback address when it has no other.</summary>
        <Browsable(False)>
        Public ReadOnly Property LocalIP As String
            Get
                Try
                    For Each a As IPAddress In Dns.GetHostAddresses(Dns.GetHostName())
                        If a.AddressFamily = AddressFamily.InterNetwork AndAlso Not IPAddress.IsLoopback(a) Then Return a.ToString()
                    Next
                Catch ex As SocketException
                End Try
                Return IPAddress.Loopback.ToString()
            End Get
        End Property

        ''' <summary>Port to listen on, or to connect from (0: any). After Listen/Connect, the port in use.</summary>
        Public Property LocalPort As Integer
            Get
                Return mLocalPort
            End Get
            Set(value As Integer)
                If mState <> MSWinsockLib.StateConstants.sckClosed Then Err.Raise(sckInvalidOp, "Winsock", "Invalid operation at current state")
                mLocalPort = value
            End Set
        End Property

        Public Property Protocol As MSWinsockLib.ProtocolConstants
            Get
                Return mProtocol
            End Get
            Set(value As MSWinsockLib.ProtocolConstants)
                If mState <> MSWinsockLib.StateConstants.sckClosed Then Err.Raise(sckInvalidOp, "Winsock", "Invalid operation at current state")
                mProtocol = value
            End Set
        End Property

        <Browsable(False)>
        Public ReadOnly Property CtlState As Short
            Get
                Return CShort(mState)
            End Get
        End Property

        ''' <summary>Waits for connections on LocalPort; each raises ConnectionRequest.</summary>
        Public Sub Listen()
            CheckTcpClosed()
            EnsureHandle()
            Dim l As New TcpListener(IPAddress.Any, mLocalPort)
            Try
                l.Server.SetSocketOption(SocketOptionLevel.Socket, SocketOptionName.ReuseAddress, True)
                l.Start()
            Catch ex As SocketException
                Err.Raise(CInt(ex.SocketErrorCode), "Winsock", ex.Message)
            End Try
            mListener = l
            mLocalPort = CType(l.LocalEndpoint, IPEndPoint).Port
            mState = MSWinsockLib.StateConstants.sckListening
            Dim gen As Integer = mGeneration
            StartThread(Sub() AcceptLoop(l, gen))
        End Sub

        Private Sub AcceptLoop(l As TcpListener, gen As Integer)
            Do
                Dim s As Socket
                Try
                    s = l.AcceptSocket()
                Catch ex As Exception When TypeOf ex Is SocketException OrElse TypeOf ex Is ObjectDisposedException OrElse TypeOf ex Is InvalidOperationException
                    Exit Do ' stopped by Close
                End Try
                Dim id As Integer
                SyncLock mLock
                    id = mNextRequest
                    mNextRequest += 1
                    mRequests(id) = s
                End SyncLock
                Post(gen, Sub() RaiseConnectionRequest(id), Sub() DropRequest(id))
            Loop
        End Sub

        Private Sub RaiseConnectionRequest(id As Integer)
            RaiseEvent ConnectionRequest(Me, New DMSWinsockControlEvents_ConnectionRequestEvent(id))
            ' A request the handler did not take is refused.
            DropRequest(id)
        End Sub

        Private Sub DropRequest(id As Integer)
            Dim s As Socket = Nothing
            SyncLock mLock
                If mRequests.TryGetValue(id, s) Then mRequests.Remove(id)
            End SyncLock
            If s IsNot Nothing Then s.Close()
        End Sub

        ''' <summary>Takes the connection of a ConnectionRequest on this (closed) control.</summary>
        Public Sub Accept(requestID As Integer)
            CheckTcpClosed()
            Dim s As Socket = Nothing
            SyncLock mLock
                If mRequests.TryGetValue(requestID, s) Then mRequests.Remove(requestID)
            End SyncLock
            If s Is Nothing Then Err.Raise(sckInvalidOp, "Winsock", "Invalid operation at current state")
            EnsureHandle()
            Opened(s)
        End Sub

        ''' <summary>Connects to remoteHost:remotePort; ConnectEvent or Error follows.</summary>
        Public Sub Connect(remoteHost As String, remotePort As Integer)
            ' Both arguments are required here, and there are no RemoteHost or RemotePort
            ' properties. In the real control both arguments are optional and default to those
            ' properties.
            CheckTcpClosed()
            EnsureHandle()
            mState = MSWinsockLib.StateConstants.sckConnecting
            Dim gen As Integer = mGeneration
            Dim localPort As Integer = mLocalPort
            StartThread(Sub() ConnectWork(remoteHost, remotePort, localPort, gen))
        End Sub

        Private Sub ConnectWork(host As String, port As Integer, localPort As Integer, gen As Integer)
            Dim failure As SocketException = Nothing
            Try
                Dim addresses As IPAddress() = Dns.GetHostAddresses(host)
                ' IPv4 first: a listener here listens on IPv4.
                For Each a As IPAddress In addresses.OrderBy(Function(x) If(x.AddressFamily = AddressFamily.InterNetwork, 0, 1))
                    Dim s As New Socket(a.AddressFamily, SocketType.Stream, ProtocolType.Tcp)
                    Try
                        If localPort <> 0 Then
                            s.SetSocketOption(SocketOptionLevel.Socket, SocketOptionName.ReuseAddress, True)
                            s.Bind(New IPEndPoint(If(a.AddressFamily = AddressFamily.InterNetwork, IPAddress.Any, IPAddress.IPv6Any), localPort))
                        End If
                        s.Connect(a, port)
                        Post(gen, Sub() Connected(s), Sub() s.Close())
                        Return
                    Catch ex As SocketException
                        failure = ex
                        s.Close()
                    End Try
                Next
            Catch ex As SocketException
                failure = ex
            End Try
            Dim number As Integer = If(failure Is Nothing, CInt(SocketError.HostNotFound), CInt(failure.SocketErrorCode))
            Dim text As String = If(failure Is Nothing, "Host not found", failure.Message)
            Post(gen, Sub() Failed(number, text), Nothing)
        End Sub

        Private Sub Connected(s As Socket)
            Opened(s)
            RaiseEvent ConnectEvent(Me, EventArgs.Empty)
        End Sub

        Private Sub Opened(s As Socket)
            mSocket = s
            mState = MSWinsockLib.StateConstants.sckConnected
            mLocalPort = CType(s.LocalEndPoint, IPEndPoint).Port
            Dim gen As Integer = mGeneration
            StartThread(Sub() ReceiveLoop(s, gen))
        End Sub

        Private Sub ReceiveLoop(s As Socket, gen As Integer)
            Dim buffer(8191) As Byte
            Do
                Dim n As Integer
                Try
                    n = s.Receive(buffer)
                Catch ex As SocketException
                    Dim number As Integer = CInt(ex.SocketErrorCode)
                    Dim text As String = ex.Message
                    Post(gen, Sub() Failed(number, text), Nothing)
                    Exit Do
                Catch ex As ObjectDisposedException
                    Exit Do ' closed here
                End Try
                If n = 0 Then
                    Post(gen, AddressOf PeerClosed, Nothing)
                    Exit Do
                End If
                SyncLock mLock
                    For i As Integer = 0 To n - 1
                        mInbox.Add(buffer(i))
                    Next
                End SyncLock
                Post(gen, AddressOf RaiseDataArrival, Nothing)
            Loop
        End Sub

        Private Sub RaiseDataArrival()
            Dim total As Integer
            SyncLock mLock
                total = mInbox.Count
            End SyncLock
            ' Data an earlier GetData already took raises nothing.
            If total > 0 Then RaiseEvent DataArrival(Me, New DMSWinsockControlEvents_DataArrivalEvent(total))
        End Sub

        Private Sub PeerClosed()
            mState = MSWinsockLib.StateConstants.sckClosing
            RaiseEvent CloseEvent(Me, EventArgs.Empty)
        End Sub

        Private Sub Failed(number As Integer, description As String)
            mState = MSWinsockLib.StateConstants.sckError
            RaiseEvent [Error](Me, New DMSWinsockControlEvents_ErrorEvent(CShort(number), description))
        End Sub

        ''' <summary>Sends a String (as 8-bit characters) or a Byte array.</summary>
        Public Sub SendData(data As Object)
            If mState <> MSWinsockLib.StateConstants.sckConnected OrElse mSocket Is Nothing Then
                Err.Raise(sckBadState, "Winsock", "Wrong protocol or connection state for the requested transaction or request")
            End If
            Dim bytes As Byte()
            If TypeOf data Is Byte() Then
                bytes = DirectCast(data, Byte())
            Else
                bytes = Chars.GetBytes(CStr(data))
            End If
            Try
                ' This blocks on the calling thread until the socket accepts the bytes, and no
                ' further event follows. The real control also has SendProgress and SendComplete
                ' events, which this stub does not declare.
                mSocket.Send(bytes)
            Catch ex As SocketException
                Err.Raise(CInt(ex.SocketErrorCode), "Winsock", ex.Message)
            End Try
        End Sub

        ''' <summary>
        ''' Takes the data received so far (at most maxLen bytes) into data: a String, or a Byte array when type is
        ''' vbByte / vbArray + vbByte or data already holds one.
        ''' </summary>
        Public Sub GetData(ByRef data As Object, Optional type As Object = Nothing, Optional maxLen As Object = Nothing)
            Dim bytes As Byte()
            SyncLock mLock
                Dim n As Integer = mInbox.Count
                If maxLen IsNot Nothing AndAlso Not TypeOf maxLen Is System.Reflection.Missing Then n = Math.Min(n, CInt(maxLen))
                bytes = mInbox.GetRange(0, n).ToArray()
                mInbox.RemoveRange(0, n)
            End SyncLock
            Dim asBytes As Boolean
            If type Is Nothing OrElse TypeOf type Is System.Reflection.Missing Then
                asBytes = TypeOf data Is Byte()
            Else
                ' Only vbByte (17) and vbArray + vbByte (8209) give a Byte array. Any other type,
                ' such as vbInteger or vbLong, gives a String here, while the real control
                ' converts the received data to those types.
                asBytes = (CInt(type) = VariantType.Byte OrElse CInt(type) = (VariantType.Array Or VariantType.Byte))
            End If
            If asBytes Then
                data = bytes
            Else
                data = Chars.GetString(bytes)
            End If
        End Sub

        ''' <summary>Ends listening or the connection; the control is closed (CtlState 0) at once.</summary>
        Public Sub Close()
            mGeneration += 1
            SyncLock mLock
                mInbox.Clear()
            End SyncLock
            If mListener IsNot Nothing Then
                mListener.Stop()
                mListener = Nothing
            End If
            If mSocket IsNot Nothing Then
                Try
                    mSocket.Shutdown(SocketShutdown.Both)
                Catch ex As SocketException
                End Try
                mSocket.Close()
                mSocket = Nothing
            End If
            mState = MSWinsockLib.StateConstants.sckClosed
        End Sub

        Protected Overrides Sub Dispose(disposing As Boolean)
            If disposing Then
                Close()
                SyncLock mLock
                    For Each s As Socket In mRequests.Values
                        s.Close()
                    Next
                    mRequests.Clear()
                End SyncLock
            End If
            MyBase.Dispose(disposing)
        End Sub

        Private Sub CheckTcpClosed()
            ' Any protocol other than TCP raises sckBadState, so UDP cannot be used here. The real
            ' control also works over UDP through Bind, SendData and GetData.
            If mProtocol <> MSWinsockLib.ProtocolConstants.sckTCPProtocol Then
                Err.Raise(sckBadState, "Winsock", "Wrong protocol or connection state for the requested transaction or request")
            End If
            If mState <> MSWinsockLib.StateConstants.sckClosed Then Err.Raise(sckInvalidOp, "Winsock", "Invalid operation at current state")
        End Sub

        Private Sub EnsureHandle()
            If Not IsHandleCreated Then CreateHandle()
        End Sub

        Private Shared Sub StartThread(work As ThreadStart)
            Dim t As New Thread(work)
            t.IsBackground = True
            t.Start()
        End Sub

        ' Runs action on the UI thread if no Close came in between; otherwise orphan (if any).
        Private Sub Post(gen As Integer, action As Action, orphan As Action)
            Try
                BeginInvoke(New MethodInvoker(
                    Sub()
                        If gen = mGeneration Then
                            action()
                        ElseIf orphan IsNot Nothing Then
                            orphan()
                        End If
                    End Sub))
            Catch ex As InvalidOperationException
                ' The control is gone.
                If orphan IsNot Nothing Then orphan()
            End Try
        End Sub

    End Class

    Public Class DMSWinsockControlEvents_ConnectionRequestEvent
        Inherits EventArgs
        Public requestID As Integer

        Public Sub New(requestID As Integer)
            Me.requestID = requestID
        End Sub
    End Class

    Public Class DMSWinsockControlEvents_DataArrivalEvent
        Inherits EventArgs
        Public bytesTotal As Integer

        Public Sub New(bytesTotal As Integer)
            Me.bytesTotal = bytesTotal
        End Sub
    End Class

    ''' <summary>
    ''' These arguments carry only number and description. The real control's Error event arguments
    ''' also have scode, source, helpFile, helpContext and cancelDisplay.
    ''' </summary>
    Public Class DMSWinsockControlEvents_ErrorEvent
        Inherits EventArgs
        Public number As Short
        Public description As String

        Public Sub New(number As Short, description As String)
            Me.number = number
            Me.description = description
        End Sub
    End Class

End Namespace

Namespace MSWinsockLib

    Public Enum ProtocolConstants
        sckTCPProtocol = 0
        sckUDPProtocol = 1
    End Enum

    Public Enum StateConstants
        sckClosed = 0
        sckOpen = 1
        sckListening = 2
        sckConnectionPending = 3
        sckResolvingHost = 4
        sckHostResolved = 5
        sckConnecting = 6
        sckConnected = 7
        sckClosing = 8
        sckError = 9
    End Enum

End Namespace
