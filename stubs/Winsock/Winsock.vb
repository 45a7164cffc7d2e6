' Stand-in for the Winsock component (namespace Winsock): one socket per component, doing real
' TCP client, TCP listener and UDP work on System.Net.Sockets. Data passes as raw bytes.
' Events are raised through SynchronizingObject when it is set and asks for it, else on the
' socket's own thread.
Imports System.ComponentModel
Imports System.Net
Imports System.Net.Sockets
Imports System.Threading

''' <summary>
''' Transport of a Winsock.
''' </summary>
Public Enum WinsockProtocols
    Tcp = 0
    Udp = 1
End Enum

''' <summary>
''' States of a Winsock.
''' </summary>
Public Enum WinsockStates
    Closed = 0
    Listening
    ResolvingHost
    Connecting
    Connected
    Closing
End Enum

''' <summary>
''' StateChanged: the state entered.
''' </summary>
Public Class WinsockStateChangingEventArgs
    Inherits EventArgs
    Private ReadOnly _new As WinsockStates
    Public Sub New(ByVal newState As WinsockStates)
        _new = newState
    End Sub
    ''' <summary>The state entered</summary>
    Public ReadOnly Property New_State() As WinsockStates
        Get
            Return _new
        End Get
    End Property
End Class

''' <summary>
''' DataArrival: the size of the data that Get hands over next (never 0).
''' </summary>
Public Class WinsockDataArrivalEventArgs
    Inherits EventArgs
    Private ReadOnly _total As Integer
    Public Sub New(ByVal totalBytes As Integer)
        _total = totalBytes
    End Sub
    ''' <summary>Bytes arrived</summary>
    Public ReadOnly Property TotalBytes() As Integer
        Get
            Return _total
        End Get
    End Property
End Class

''' <summary>
''' ConnectionRequest: a peer waits on the listener. Call Accept(Client) or set Cancel.
''' </summary>
Public Class WinsockClientReceivedEventArgs
    Inherits EventArgs
    Private ReadOnly _ip As String
    Private ReadOnly _client As Socket
    Public Sub New(ByVal clientIP As String, ByVal client As Socket)
        _ip = clientIP
        _client = client
    End Sub
    ''' <summary>Address of the peer</summary>
    Public ReadOnly Property ClientIP() As String
        Get
            Return _ip
        End Get
    End Property
    ''' <summary>The peer's socket, for Accept</summary>
    Public ReadOnly Property Client() As Socket
        Get
            Return _client
        End Get
    End Property
    ''' <summary>True refuses the peer</summary>
    Public Property Cancel() As Boolean
End Class

''' <summary>
''' A socket component: TCP client (Connect), TCP listener (Listen, Accept) or UDP (Listen(port), Send).
''' </summary>
Public Class Winsock
    Inherits Component

    Private ReadOnly _lock As New Object
    Private _state As WinsockStates = WinsockStates.Closed
    ' Each open and each close starts a new generation; socket threads of an older one stay silent.
    Private _gen As Integer
    Private _socket As Socket
    Private _listener As Socket
    ' One entry a DataArrival, handed over by Get in order
    Private ReadOnly _rcvQueue As New Queue(Of Byte())

    ''' <summary>Receive buffer size of a TCP socket</summary>
    Public Property BufferSize() As Integer = 8192
    ''' <summary>Data is always passed as raw bytes</summary>
    Public Property LegacySupport() As Boolean
    ''' <summary>Port Listen binds to (TCP client: not used)</summary>
    Public Property LocalPort() As Integer
    ''' <summary>Backlog of the TCP listener</summary>
    Public Property MaxPendingConnections() As Integer = 1
    ''' <summary>Tcp or Udp</summary>
    Public Property Protocol() As WinsockProtocols = WinsockProtocols.Tcp
    ''' <summary>Port Connect and UDP Send go to</summary>
    Public Property RemotePort() As Integer
    ''' <summary>Host Connect and UDP Send go to</summary>
    Public Property RemoteServer() As String = "localhost"
    ''' <summary>Object that events are raised through (a form)</summary>
    Public Property SynchronizingObject() As ISynchronizeInvoke

    ''' <summary>
    ''' The current state.
    ''' </summary>
    Public ReadOnly Property State() As WinsockStates
        Get
            SyncLock _lock
                Return _state
            End SyncLock
        End Get
    End Property

    ''' <summary>A peer waits on the TCP listener : Accept it or set Cancel</summary>
    Public Event ConnectionRequest(ByVal sender As Object, ByVal e As WinsockClientReceivedEventArgs)
    ''' <summary>State changed; a peer that closes gives Closed</summary>
    Public Event StateChanged(ByVal sender As Object, ByVal e As WinsockStateChangingEventArgs)
    ''' <summary>Data arrived; take it with Get</summary>
    Public Event DataArrival(ByVal sender As Object, ByVal e As WinsockDataArrivalEventArgs)

    ''' <summary>
    ''' Connects to RemoteServer:RemotePort. Returns at once; State becomes Connected, or Closed
    ''' when the connection fails.
    ''' </summary>
    Public Sub Connect()
        Dim gen As Integer = NewOpen()
        Dim host As String = RemoteServer
        Dim port As Integer = RemotePort
        SetState(gen, WinsockStates.ResolvingHost)
        StartThread(Sub() ConnectProc(gen, host, port))
    End Sub

    ''' <summary>
    ''' Listens on LocalPort: TCP waits for peers (ConnectionRequest), UDP takes datagrams
    ''' (DataArrival).
    ''' </summary>
    Public Sub Listen()
        Dim gen As Integer = NewOpen()
        Dim sck As Socket
        Try
            If Protocol = WinsockProtocols.Udp Then
                sck = New Socket(AddressFamily.InterNetwork, SocketType.Dgram, ProtocolType.Udp)
                sck.Bind(New IPEndPoint(IPAddress.Any, LocalPort))
            Else
                sck = New Socket(AddressFamily.InterNetwork, SocketType.Stream, ProtocolType.Tcp)
                sck.SetSocketOption(SocketOptionLevel.Socket, SocketOptionName.ReuseAddress, True)
                sck.Bind(New IPEndPoint(IPAddress.Any, LocalPort))
                sck.Listen(Math.Max(MaxPendingConnections, 1))
            End If
        Catch ex As Exception
            CloseFrom(gen)
            Throw
        End Try
        SyncLock _lock
            If Protocol = WinsockProtocols.Udp Then _socket = sck Else _listener = sck
        End SyncLock
        SetState(gen, WinsockStates.Listening)
        If Protocol = WinsockProtocols.Udp Then
            StartThread(Sub() ReceiveProc(gen, sck))
        Else
            StartThread(Sub() AcceptProc(gen, sck))
        End If
    End Sub

    ''' <summary>
    ''' Sets LocalPort and listens on it.
    ''' </summary>
    Public Sub Listen(ByVal port As Integer)
        LocalPort = port
        Listen()
    End Sub

    ''' <summary>
    ''' Takes a peer offered by ConnectionRequest: this Winsock becomes Connected to it. Accepted on
    ''' the listening Winsock itself, the listening ends.
    ''' </summary>
    Public Sub Accept(ByVal client As Socket)
        Dim gen As Integer
        Dim lsn As Socket
        SyncLock _lock
            If _socket IsNot Nothing Then Throw New InvalidOperationException("Winsock is already connected")
            lsn = _listener
            _listener = Nothing
            _socket = client
            _rcvQueue.Clear()
            gen = _gen
        End SyncLock
        Shut(lsn)
        SetState(gen, WinsockStates.Connected)
        StartThread(Sub() ReceiveProc(gen, client))
    End Sub

    ''' <summary>
    ''' Sends the bytes: TCP to the connected peer, UDP to RemoteServer:RemotePort.
    ''' </summary>
    Public Sub Send(ByVal data As Byte())
        Dim sck As Socket
        Dim gen As Integer
        SyncLock _lock
            sck = _socket
            gen = _gen
        End SyncLock
        If Protocol = WinsockProtocols.Udp Then
            Dim ep As New IPEndPoint(ResolveHost(RemoteServer), RemotePort)
            If sck IsNot Nothing Then
                sck.SendTo(data, ep)
            Else
                ' Not listening: a socket of its own for this datagram
                Using tmp As New Socket(AddressFamily.InterNetwork, SocketType.Dgram, ProtocolType.Udp)
                    tmp.Bind(New IPEndPoint(IPAddress.Any, LocalPort))
                    tmp.SendTo(data, ep)
                End Using
            End If
        ElseIf sck IsNot Nothing And State = WinsockStates.Connected Then
            Try
                sck.Send(data)
            Catch ex As Exception
                ' the link broke
                CloseFrom(gen)
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Hands over the data of the oldest DataArrival not yet taken (an empty array if none).
    ''' </summary>
    Public Sub [Get](ByRef data As Byte())
        SyncLock _lock
            If _rcvQueue.Count > 0 Then
                data = _rcvQueue.Dequeue()
            Else
                data = New Byte() {}
            End If
        End SyncLock
    End Sub

    ''' <summary>
    ''' Closes the socket (and the listener). State goes Closing, then Closed. Calling it again,
    ''' also from StateChanged, does nothing.
    ''' </summary>
    Public Sub Close()
        Dim sck, lsn As Socket
        Dim old As WinsockStates
        SyncLock _lock
            _gen += 1
            sck = _socket
            lsn = _listener
            _socket = Nothing
            _listener = Nothing
            _rcvQueue.Clear()
            old = _state
            If old <> WinsockStates.Closed Then _state = WinsockStates.Closing
        End SyncLock
        If old <> WinsockStates.Closed Then RaiseStateChanged(WinsockStates.Closing)
        Shut(sck)
        Shut(lsn)
        If old <> WinsockStates.Closed Then
            SyncLock _lock
                _state = WinsockStates.Closed
            End SyncLock
            RaiseStateChanged(WinsockStates.Closed)
        End If
    End Sub

    ' Starts a new generation from Closed.
    Private Function NewOpen() As Integer
        SyncLock _lock
            If _state <> WinsockStates.Closed Then Throw New InvalidOperationException("Winsock is not closed (" & _state.ToString & ")")
            _gen += 1
            _rcvQueue.Clear()
            Return _gen
        End SyncLock
    End Function

    Private Sub ConnectProc(ByVal gen As Integer, ByVal host As String, ByVal port As Integer)
        Dim sck As Socket
        Try
            Dim addr As IPAddress = ResolveHost(host)
            sck = New Socket(addr.AddressFamily, SocketType.Stream, ProtocolType.Tcp)
            SyncLock _lock
                If gen <> _gen Then
                    sck.Close()
                    Exit Sub
                End If
                _socket = sck
            End SyncLock
            SetState(gen, WinsockStates.Connecting)
            sck.Connect(New IPEndPoint(addr, port))
        Catch ex As Exception
            ' host unknown or connection refused
            CloseFrom(gen)
            Exit Sub
        End Try
        If SetState(gen, WinsockStates.Connected) Then ReceiveProc(gen, sck)
    End Sub

    Private Sub AcceptProc(ByVal gen As Integer, ByVal lsn As Socket)
        Try
            While True
                Dim client As Socket = lsn.Accept()
                Dim e As New WinsockClientReceivedEventArgs(CType(client.RemoteEndPoint, IPEndPoint).Address.ToString, client)
                Raise(Sub() RaiseEvent ConnectionRequest(Me, e), True)
                ' refused: the peer is let go
                If e.Cancel Then Shut(client)
            End While
        Catch ex As Exception
            ' the listener was closed (Close or Accept) or failed
            Dim failed As Boolean
            SyncLock _lock
                failed = _listener Is lsn
            End SyncLock
            If failed Then CloseFrom(gen)
        End Try
    End Sub

    Private Sub ReceiveProc(ByVal gen As Integer, ByVal sck As Socket)
        Dim buf(If(sck.SocketType = SocketType.Dgram, 65535, Math.Max(BufferSize, 1) - 1)) As Byte
        While True
            Dim n As Integer
            Try
                n = sck.Receive(buf)
            Catch ex As SocketException When sck.SocketType = SocketType.Dgram AndAlso
                                            ex.SocketErrorCode = SocketError.ConnectionReset
                Continue While
            Catch ex As Exception
                Exit While
            End Try
            If n <= 0 Then
                ' TCP: the peer closed. UDP: an empty datagram gives no DataArrival.
                If sck.SocketType = SocketType.Dgram Then Continue While
                Exit While
            End If
            Dim chunk(n - 1) As Byte
            Array.Copy(buf, chunk, n)
            SyncLock _lock
                If gen <> _gen Then Exit Sub
                _rcvQueue.Enqueue(chunk)
            End SyncLock
            Raise(Sub() RaiseEvent DataArrival(Me, New WinsockDataArrivalEventArgs(n)))
        End While
        CloseFrom(gen)
    End Sub

    ' Goes Closed from a socket thread (peer closed, connect failed), if gen is still the current one.
    ' Data not yet taken by Get stays.
    Private Sub CloseFrom(ByVal gen As Integer)
        Dim sck, lsn As Socket
        Dim old As WinsockStates
        SyncLock _lock
            If gen <> _gen Then Exit Sub
            _gen += 1
            sck = _socket
            lsn = _listener
            _socket = Nothing
            _listener = Nothing
            old = _state
            _state = WinsockStates.Closed
        End SyncLock
        Shut(sck)
        Shut(lsn)
        If old <> WinsockStates.Closed Then RaiseStateChanged(WinsockStates.Closed)
    End Sub

    Private Function SetState(ByVal gen As Integer, ByVal newState As WinsockStates) As Boolean
        Dim old As WinsockStates
        SyncLock _lock
            If gen <> _gen Then Return False
            old = _state
            _state = newState
        End SyncLock
        If old <> newState Then RaiseStateChanged(newState)
        Return True
    End Function

    Private Sub RaiseStateChanged(ByVal newState As WinsockStates)
        Dim e As New WinsockStateChangingEventArgs(newState)
        Raise(Sub() RaiseEvent StateChanged(Me, e))
    End Sub

    ' Runs the raise through SynchronizingObject when it asks for it (wait: until handled).
    Private Sub Raise(ByVal d As Action, Optional ByVal wait As Boolean = False)
        Dim so As ISynchronizeInvoke = SynchronizingObject
        If so IsNot Nothing AndAlso so.InvokeRequired Then
            Try
                If wait Then
                    so.Invoke(d, Nothing)
                Else
                    so.BeginInvoke(d, Nothing)
                End If
            Catch ex As ObjectDisposedException
                ' the form is gone
            Catch ex As InvalidOperationException
            End Try
        Else
            d()
        End If
    End Sub

    Private Shared Sub StartThread(ByVal proc As ThreadStart)
        Dim t As New Thread(proc)
        t.IsBackground = True
        t.Name = "Winsock"
        t.Start()
    End Sub

    Private Shared Sub Shut(ByVal sck As Socket)
        If sck Is Nothing Then Exit Sub
        Try
            If sck.Connected Then sck.Shutdown(SocketShutdown.Both)
        Catch ex As Exception
        End Try
        sck.Close()
    End Sub

    ' An address as written, else the host's first IPv4 address.
    Private Shared Function ResolveHost(ByVal host As String) As IPAddress
        Dim addr As IPAddress = Nothing
        If IPAddress.TryParse(host, addr) Then Return addr
        Dim all As IPAddress() = Dns.GetHostAddresses(host)
        For Each a As IPAddress In all
            If a.AddressFamily = AddressFamily.InterNetwork Then Return a
        Next
        Return all(0)
    End Function

End Class
