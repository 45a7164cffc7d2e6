''' <summary>
''' 001_ByteComm: frmByteComm as TCP client and TCP listener on loopback, its own screen, UDP and
''' USB (the driver stand-in finds no device). Hidden forms get their socket events on the socket
''' thread; the shown form gets them through its message loop, pumped here.
''' </summary>
Public Class ByteCommTests

    ''' <summary>
    ''' Binding to port 0 lets the OS choose a free loopback port; the listener is stopped at once,
    ''' so only the number is kept for the form or receiver to bind later.
    ''' </summary>
    Private Shared Function FreePort() As Integer
        Dim l As New Net.Sockets.TcpListener(Net.IPAddress.Loopback, 0)
        l.Start()
        FreePort = CType(l.LocalEndpoint, Net.IPEndPoint).Port
        l.Stop()
    End Function

    ' Pumps messages until cond holds or ms pass.
    Private Shared Function WaitFor(ByVal cond As Func(Of Boolean), Optional ByVal ms As Integer = 3000) As Boolean
        ' The deadline is taken from the wall clock; DoEvents lets the shown form's message loop
        ' deliver its socket events between checks, and the 10 ms sleep keeps the loop from
        ' spinning. On timeout it returns False, so the caller's assertion fails instead of
        ' hanging.
        Dim limit As DateTime = DateTime.Now.AddMilliseconds(ms)
        While Not cond()
            If DateTime.Now > limit Then Return False
            Application.DoEvents()
            Threading.Thread.Sleep(10)
        End While
        Return True
    End Function

    ''' <summary>
    ''' TCP may hand back fewer bytes than asked, so Read is repeated until n bytes arrive. A read
    ''' of 0 means the peer closed, and only the bytes already got are returned. For example, a
    ''' closed connection gives an empty array.
    ''' </summary>
    Private Shared Function ReadBytes(ByVal peer As Net.Sockets.TcpClient, ByVal n As Integer) As Byte()
        Dim buf(n - 1) As Byte
        Dim got As Integer = 0
        ' With a read timeout of 3000 ms, a stalled read throws instead of blocking the test
        ' forever.
        peer.GetStream().ReadTimeout = 3000
        While got < n
            Dim r As Integer = peer.GetStream().Read(buf, got, n - got)
            If r = 0 Then Exit While
            got += r
        End While
        Return buf.Take(got).ToArray()
    End Function

    ''' <summary>
    ''' Find with True also searches nested containers; indexing (0) throws when no control has that
    ''' name, and CType throws when it is of another type.
    ''' </summary>
    Private Shared Function Ctl(Of T As Control)(ByVal frm As Form, ByVal name As String) As T
        Return CType(frm.Controls.Find(name, True)(0), T)
    End Function

    ' Opens frm as TCP client to a listener of the test's own; returns the accepted peer.
    Private Shared Function OpenClient(ByVal frm As ByteComm.frmByteComm, ByVal lsn As Net.Sockets.TcpListener) As Net.Sockets.TcpClient
        ' The listener is bound to port 0, so its real port is known only after Start; the accept
        ' is begun before PortOpen so that Wait can pick up the form's connection.
        lsn.Start()
        Dim peer = lsn.AcceptTcpClientAsync()
        frm.SetTcpPortParam("127.0.0.1", CType(lsn.LocalEndpoint, Net.IPEndPoint).Port.ToString)
        Xunit.Assert.True(frm.PortOpen(ByteComm.frmByteComm.MODE_TCP_CLIENT))
        Xunit.Assert.True(peer.Wait(3000))
        Return peer.Result
    End Function

    <Xunit.Fact>
    Public Sub TcpClient_PutsGetsTimesOutAndFallsClosedWithPeer()
        Dim lsn As New Net.Sockets.TcpListener(Net.IPAddress.Loopback, 0)
        Using frm As New ByteComm.frmByteComm()
            Using peer As Net.Sockets.TcpClient = OpenClient(frm, lsn)
                ' Status 1 is the connected state; the listener test shows 2 for listening and 0
                ' for closed.
                Xunit.Assert.Equal(1, frm.GetPortStatus())
                ' The length argument limits the send: only the first 3 of the 4 bytes go out,
                ' which is what the peer reads next.
                Xunit.Assert.True(frm.PutData(New Byte() {1, 2, 3, 4}, 3))
                Xunit.Assert.Equal(New Byte() {1, 2, 3}, ReadBytes(peer, 3))

                peer.GetStream().Write(New Byte() {&H10, &H20}, 0, 2)
                Dim buf(9) As Byte
                ' GetData(buffer, length, timeout) returns the count copied; both bytes arrive
                ' within the 3000 ms.
                Xunit.Assert.Equal(2, frm.GetData(buf, 2, 3000))
                Xunit.Assert.Equal(New Byte() {&H10, &H20}, buf.Take(2).ToArray())
                ' Nothing more is buffered, so the 200 ms wait runs out and -1 comes back.
                Xunit.Assert.Equal(-1, frm.GetData(buf, 1, 200))

                peer.Close()
                ' The form learns of the peer's close from a socket event, so the status is polled
                ' rather than read once.
                Xunit.Assert.True(WaitFor(Function() frm.GetPortStatus() = 0))
                ' Once the port has fallen closed, a read again gives -1 after its 100 ms.
                Xunit.Assert.Equal(-1, frm.GetData(buf, 1, 100))
            End Using
            frm.PortClose()
        End Using
        lsn.Stop()
    End Sub

    <Xunit.Fact>
    Public Sub GetData_LeavesWhatDoesNotFitAndTakesAllBufferedForZero()
        Dim lsn As New Net.Sockets.TcpListener(Net.IPAddress.Loopback, 0)
        Using frm As New ByteComm.frmByteComm()
            Using peer As Net.Sockets.TcpClient = OpenClient(frm, lsn)
                peer.GetStream().Write(New Byte() {1, 2, 3, 4, 5}, 0, 5)
                Dim small(2) As Byte
                ' only 2 fit after the offset; the other 3 stay for the next call
                Xunit.Assert.Equal(2, frm.GetData(small, 5, 3000, 1))
                Xunit.Assert.Equal(New Byte() {0, 1, 2}, small)
                Dim buf(9) As Byte
                ' Length 0 takes everything buffered, here the 3 bytes the previous call left
                ' behind.
                Xunit.Assert.Equal(3, frm.GetData(buf, 0))
                Xunit.Assert.Equal(New Byte() {3, 4, 5}, buf.Take(3).ToArray())
                ' empty buffer, length 0: nothing to wait for
                Xunit.Assert.Equal(0, frm.GetData(buf, 0))
            End Using
            frm.PortClose()
        End Using
        lsn.Stop()
    End Sub

    <Xunit.Fact>
    Public Sub TcpListener_ListensAcceptsAndCarriesBothWays()
        ' The form itself listens here, so it needs a free port number chosen in advance.
        Dim port As Integer = FreePort()
        Using frm As New ByteComm.frmByteComm()
            frm.SetTcpPortParam("127.0.0.1", port.ToString)
            Xunit.Assert.True(frm.PortOpen(ByteComm.frmByteComm.MODE_TCP_LISTENER))
            ' Opened as listener with no client yet, the status is 2.
            Xunit.Assert.Equal(2, frm.GetPortStatus())
            Using peer As New Net.Sockets.TcpClient()
                peer.Connect(Net.IPAddress.Loopback, port)
                ' Accepting the client happens on a socket event, so the status is polled until it
                ' turns 1.
                Xunit.Assert.True(WaitFor(Function() frm.GetPortStatus() = 1))
                peer.GetStream().Write(New Byte() {&HA, &HB}, 0, 2)
                Dim buf(9) As Byte
                Xunit.Assert.Equal(2, frm.GetData(buf, 2, 3000))
                Xunit.Assert.Equal(New Byte() {&HA, &HB}, buf.Take(2).ToArray())
                Xunit.Assert.True(frm.PutData(New Byte() {&HC}, 1))
                Xunit.Assert.Equal(New Byte() {&HC}, ReadBytes(peer, 1))

                frm.PortClose()
                ' PortClose drops the status to 0 at once, without waiting for an event.
                Xunit.Assert.Equal(0, frm.GetPortStatus())
                ' The empty read shows that closing the listener also closed the connection it had
                ' accepted.
                Xunit.Assert.Empty(ReadBytes(peer, 1))
            End Using
        End Using
    End Sub

    <Xunit.Fact>
    Public Sub Screen_OpensPutsHexGetsBytesLogsAndDumps()
        Dim lsn As New Net.Sockets.TcpListener(Net.IPAddress.Loopback, 0)
        lsn.Start()
        Dim accepted = lsn.AcceptTcpClientAsync()
        Using frm As New ByteComm.frmByteComm(True)
            Ctl(Of TextBox)(frm, "txtIPAddr").Text = "127.0.0.1"
            Ctl(Of TextBox)(frm, "txtPortNo").Text = CType(lsn.LocalEndpoint, Net.IPEndPoint).Port.ToString
            Ctl(Of CheckBox)(frm, "chkLogEnable").Checked = True
            Ctl(Of CheckBox)(frm, "chkHexDump").Checked = True
            ' Mode 2 is the TCP client, as the form's caption "TcpClient" confirms after the open.
            Ctl(Of RadioButton)(frm, "rdoMode2").Checked = True
            Ctl(Of Button)(frm, "btnOpen").PerformClick()
            Xunit.Assert.Equal(1, frm.GetPortStatus())
            Xunit.Assert.Equal("TcpClient", frm.Text)
            Xunit.Assert.False(Ctl(Of Button)(frm, "btnOpen").Enabled)
            Xunit.Assert.True(accepted.Wait(3000))
            Using peer As Net.Sockets.TcpClient = accepted.Result
                ' 16 bytes: one whole dump row
                Dim rcv As TextBox = Ctl(Of TextBox)(frm, "txtRcvData")
                ' For Put, the hex text in the receive box is the data sent: 16 bytes, exactly one
                ' dump row.
                rcv.Text = "30 31 32 33 34 35 36 37 38 39 41 42 43 44 0D 0A"
                Ctl(Of Button)(frm, "btnPut").PerformClick()
                Xunit.Assert.Equal(New Byte() {&H30, &H31, &H32, &H33, &H34, &H35, &H36, &H37,
                                         &H38, &H39, &H41, &H42, &H43, &H44, &HD, &HA}, ReadBytes(peer, 16))

                peer.GetStream().Write(New Byte() {&H7E, 1}, 0, 2)
                Ctl(Of Button)(frm, "btnClear").PerformClick()
                Ctl(Of TextBox)(frm, "txtGetNum").Text = "2"
                Ctl(Of Button)(frm, "btnGet").PerformClick()
                ' Get writes each received byte as two hex digits and a space, so 2 bytes give "7E
                ' 01 ".
                Xunit.Assert.Equal("7E 01 ", rcv.Text)

                Dim log As String = Ctl(Of TextBox)(frm, "txtLog").Text
                Xunit.Assert.Contains("Winsock 16 Bytes Sent", log)
                Xunit.Assert.Contains("Winsock 30 31 32 33 34 35 36 37 38 39 41 42 43 44 0D 0A - 0123456789ABCD..", log)
                ' A send of exactly 16 bytes leaves no blank trailing row: 48 spaces is 16 missing
                ' bytes of 3 characters each.
                Xunit.Assert.DoesNotContain("Winsock " & Space(48) & "- ", log)
                Xunit.Assert.Contains("Winsock 2 Bytes Received", log)
                ' A short row is padded to full width: 2 bytes take 6 characters, the 14 missing
                ' take 42 spaces, then "- " and the text, with 7E shown as "~" and 01 as ".".
                Xunit.Assert.Contains("Winsock 7E 01 " & Space(42) & "- ~.", log)

                Ctl(Of Button)(frm, "btnClose").PerformClick()
                Xunit.Assert.Equal(0, frm.GetPortStatus())
                Xunit.Assert.True(Ctl(Of Button)(frm, "btnOpen").Enabled)
                Xunit.Assert.Contains("Change State - Closed", Ctl(Of TextBox)(frm, "txtLog").Text)
            End Using
        End Using
        lsn.Stop()
    End Sub

    <Xunit.Fact>
    Public Sub Usb_ReportsNoDeviceAndLeavesSetupOpen()
        Using frm As New ByteComm.frmByteComm(True)
            Ctl(Of CheckBox)(frm, "chkLogEnable").Checked = True
            Ctl(Of RadioButton)(frm, "rdoMode4").Checked = True
            Ctl(Of Button)(frm, "btnOpen").PerformClick()
            ' The failed open leaves the port closed, the error is kept in OpenErrorMsg and
            ' written to the log, and the Open button stays enabled for another try.
            Xunit.Assert.Equal(0, frm.GetPortStatus())
            Xunit.Assert.Equal("USB31 Open Error", frm.OpenErrorMsg)
            Xunit.Assert.Contains("USB1 Open Error", Ctl(Of TextBox)(frm, "txtLog").Text)
            Xunit.Assert.True(Ctl(Of Button)(frm, "btnOpen").Enabled)
            ' With nothing open, a send reports False and a read -1.
            Xunit.Assert.False(frm.PutData(New Byte() {1}, 1))
            Dim buf(0) As Byte
            Xunit.Assert.Equal(-1, frm.GetData(buf, 1, 100))
        End Using
    End Sub

    <Xunit.Fact>
    Public Sub Serial_OpenErrorIsReportedForAPortThatIsNotThere()
        ' COM names do not exist on Linux; Mono opens /dev/tty* devices (and raises no DataReceived)
        Using frm As New ByteComm.frmByteComm()
            ' Port settings are passed as text: name, baud rate, parity, data bits, stop bits.
            frm.SetSerPortParam("COM1", "9600", "None", "8", "1")
            Xunit.Assert.False(frm.PortOpen(ByteComm.frmByteComm.MODE_SERIAL))
            Xunit.Assert.StartsWith("SerialPort Open Error(", frm.OpenErrorMsg)
            Xunit.Assert.Equal(0, frm.GetPortStatus())
            ' unrecognised stop bits text: SerialPort rejects the setting, the open fails the same way
            frm.SetSerPortParam("COM1", "9600", "None", "8", "One")
            Xunit.Assert.False(frm.PortOpen(ByteComm.frmByteComm.MODE_SERIAL))
            Xunit.Assert.StartsWith("SerialPort Open Error(", frm.OpenErrorMsg)
        End Using
    End Sub

    <Xunit.Fact>
    Public Sub Udp_DatagramSentToReceiverPortArrives()
        Dim port As Integer = FreePort()
        Using rcvr As New ByteComm.frmByteComm(), sndr As New ByteComm.frmByteComm()
            ' Setting a local UDP port is enough to receive; no PortOpen call is made.
            rcvr.SetUdpLocalPort(port)
            ' never opened: the UDP receiver counts as open above the base port (0 here)
            Xunit.Assert.Equal(1, rcvr.GetPortStatus())
            ' The sending form's datagram goes to the receiver's port; the receiver then reads it
            ' through the same GetData used for TCP.
            Xunit.Assert.True(sndr.PutDataUdp(port, New Byte() {9, 8, 7}, 3))
            Dim buf(9) As Byte
            Xunit.Assert.Equal(3, rcvr.GetData(buf, 3, 3000))
            Xunit.Assert.Equal(New Byte() {9, 8, 7}, buf.Take(3).ToArray())
            ' The local port is set back to 0 before the form is disposed.
            rcvr.SetUdpLocalPort(0)
        End Using
    End Sub

    <Xunit.Fact>
    Public Sub SetTcpPortParam_KeepsOldSettingsForBadDottedAddress()
        Using frm As New ByteComm.frmByteComm()
            Dim ip As TextBox = Ctl(Of TextBox)(frm, "txtIPAddr")
            Dim portNo As TextBox = Ctl(Of TextBox)(frm, "txtPortNo")
            frm.SetTcpPortParam("10.1.2.3", "502")
            ' An octet above 255, an empty octet and an empty address are each refused, and the
            ' port number given with them is dropped too, so the first settings remain.
            frm.SetTcpPortParam("10.1.2.300", "600")
            frm.SetTcpPortParam("10..2.3", "600")
            frm.SetTcpPortParam("", "600")
            Xunit.Assert.Equal("10.1.2.3", ip.Text)
            Xunit.Assert.Equal("502", portNo.Text)
            ' A dotted address ending in 0 is accepted but leaves the address box empty.
            frm.SetTcpPortParam("10.1.2.0", "503")
            Xunit.Assert.Equal("", ip.Text)
            ' Text that is not dotted is taken as it stands, together with its port.
            frm.SetTcpPortParam("plc", "504")
            Xunit.Assert.Equal("plc", ip.Text)
            Xunit.Assert.Equal("504", portNo.Text)
        End Using
    End Sub

End Class
