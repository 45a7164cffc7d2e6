''' <summary>
''' 002_Modbus: master and slave on loopback TCP through ByteComm, the RTU/ASCII framing, and the
''' slips found in them. The forms' socket events run on this thread while the master waits.
''' </summary>
Public Class ModbusTests

    Private Const SLV As Integer = 1

    ' A loopback port free for TCP, and for UDP on it and on the next one (chained unit 2).
    Private Shared Function FreePort() As Integer
        Do
            Dim l As New Net.Sockets.TcpListener(Net.IPAddress.Loopback, 0)
            l.Start()
            Dim port As Integer = CType(l.LocalEndpoint, Net.IPEndPoint).Port
            l.Stop()
            Try
                Using u1 As New Net.Sockets.UdpClient(port), u2 As New Net.Sockets.UdpClient(port + 1)
                End Using
                Return port
            Catch ex As Net.Sockets.SocketException
            End Try
        Loop
    End Function

    Private Shared Function NewRegister() As Modbus.modMbRegister
        Return New Modbus.modMbRegister(99, 99, 399, 399, 2, 399)
    End Function

    Private Shared Function NewSlave(ByVal reg As Modbus.modMbRegister, ByVal port As Integer) As Modbus.modMbSlave
        Dim slave As New Modbus.modMbSlave(reg, Modbus.modMbSlave.MODE_TCP_LISTENER)
        slave.LoopInterval = 10
        ' Base port = own port: a single unit that answers everything itself.
        slave.SetTcpPortParam(port.ToString, port)
        Return slave
    End Function

    Private Shared Function NewMaster(ByVal port As Integer) As Modbus.modMbMaster
        Dim master As New Modbus.modMbMaster(Modbus.modMbMaster.MODE_TCP_CLIENT)
        master.CommandRetryMax = 0
        master.WaitRecvTimerT = 1500
        master.SetTcpPortParam("127.0.0.1", port.ToString)
        Xunit.Assert.True(master.OpenPort())
        Return master
    End Function

    ' Lets the slave threads see their abort flag and end.
    Private Shared Sub Settle()
        For i As Integer = 1 To 20
            Threading.Thread.Sleep(20)
            Application.DoEvents()
        Next
    End Sub

    Private Shared Sub WithSlave(ByVal body As Action(Of Modbus.modMbMaster, Modbus.modMbRegister))
        Dim reg As Modbus.modMbRegister = NewRegister()
        Dim port As Integer = FreePort()
        Dim slave As Modbus.modMbSlave = NewSlave(reg, port)
        Dim master As Modbus.modMbMaster = Nothing
        Try
            slave.OpenPort()
            master = NewMaster(port)
            body(master, reg)
        Finally
            If master IsNot Nothing Then master.ClosePort() : master.Dispose()
            slave.ClosePort()
            Settle()
            slave.Dispose()
        End Try
    End Sub

    ' Runs body with a master dialling a plain ByteComm listener, which answer serves on its own thread.
    Private Shared Sub WithPeer(ByVal answer As Action(Of ByteComm.frmByteComm), ByVal body As Action(Of Modbus.modMbMaster))
        Dim port As Integer = FreePort()
        Dim peer As New ByteComm.frmByteComm()
        Dim master As Modbus.modMbMaster = Nothing
        Dim th As Threading.Thread = Nothing
        Try
            peer.SetTcpPortParam("127.0.0.1", port.ToString)
            Xunit.Assert.True(peer.PortOpen(ByteComm.frmByteComm.MODE_TCP_LISTENER))
            master = NewMaster(port)
            th = New Threading.Thread(Sub() answer(peer))
            th.Start()
            body(master)
        Finally
            If th IsNot Nothing Then th.Join()
            If master IsNot Nothing Then master.ClosePort() : master.Dispose()
            peer.PortClose()
            peer.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Job 1: FC01/02/03/04/14 reads; 300 registers go out as 127 + 127 + 46.
    ''' </summary>
    <Xunit.Fact>
    Public Sub MasterReadsWhatTheSlaveHolds()
        WithSlave(Sub(master, reg)
                      For i As Integer = 0 To 9
                          reg.Coil(i).Value = CByte(If(i Mod 3 = 0, 1, 0))
                          reg.ISts(i).Value = CByte(i Mod 2)
                      Next
                      For i As Integer = 0 To 299
                          reg.HReg(i).Value = CUShort(i * 7 + 1)
                          reg.IReg(i).Value = CUShort(&HA000 + i)
                          reg.ExMF(0, i).Value = CUShort(&H5000 + i)
                      Next
                      Dim bits(9) As Byte
                      Xunit.Assert.True(master.ReadCoilStatus(SLV, 0, 10, bits))
                      For i As Integer = 0 To 9
                          Xunit.Assert.Equal(reg.Coil(i).Value, bits(i))
                      Next
                      Xunit.Assert.True(master.ReadInputStatus(SLV, 0, 10, bits))
                      For i As Integer = 0 To 9
                          Xunit.Assert.Equal(reg.ISts(i).Value, bits(i))
                      Next

                      Dim data(599) As Byte, n As Integer
                      Xunit.Assert.True(master.ReadHoldingRegister(SLV, 0, 300, data, n))
                      Xunit.Assert.Equal(300, n)
                      For i As Integer = 0 To 299
                          Xunit.Assert.Equal(reg.HReg(i).Value, CUShort(data(i * 2) * 256 + data(i * 2 + 1)))
                      Next
                      Xunit.Assert.True(master.ReadInputRegister(SLV, 10, 3, data, n))
                      Xunit.Assert.Equal(New Byte() {&HA0, 10, &HA0, 11, &HA0, 12}, data.Take(6).ToArray())
                      ' Files are 1-based on the wire: file 1 is ExMF(0, …).
                      Xunit.Assert.True(master.ReadGeneralRefernce(SLV, 1, 0, 200, data, n))
                      Xunit.Assert.Equal(200, n)
                      Xunit.Assert.Equal(New Byte() {&H50, 199}, data.Skip(398).Take(2).ToArray())
                  End Sub)
    End Sub

    ''' <summary>
    ''' Job 2: FC05/06/0F/10/15 writes land in the slave's register map. FC06 with 0x1234 used to
    ''' get exception 2 (the value was checked as a register count).
    ''' </summary>
    <Xunit.Fact>
    Public Sub MasterWritesLandInTheRegisterMap()
        WithSlave(Sub(master, reg)
                      Xunit.Assert.True(master.ForceSingleCoil(SLV, 3, 1))
                      Xunit.Assert.Equal(CByte(1), reg.Coil(3).Value)
                      Xunit.Assert.True(master.PresetSingleRegister(SLV, 5, New Byte() {&H12, &H34}))
                      Xunit.Assert.Equal(CUShort(&H1234), reg.HReg(5).Value)

                      Dim bits() As Byte = {1, 0, 1, 1, 0, 0, 0, 1, 0, 1}
                      Xunit.Assert.True(master.ForceMultipleCoils(SLV, 20, 10, bits))
                      For i As Integer = 0 To 9
                          Xunit.Assert.Equal(bits(i), reg.Coil(20 + i).Value)
                      Next

                      Dim data(599) As Byte
                      For i As Integer = 0 To 599
                          data(i) = CByte((i * 13) And &HFF)
                      Next
                      Xunit.Assert.True(master.PresetMultipleRegisters(SLV, 100, 300, data))
                      For i As Integer = 0 To 299
                          Xunit.Assert.Equal(data(i * 2), reg.HReg(100 + i).HiByte)
                          Xunit.Assert.Equal(data(i * 2 + 1), reg.HReg(100 + i).LoByte)
                      Next
                      Xunit.Assert.True(master.WriteGeneralRefernce(SLV, 2, 5, 130, data))
                      For i As Integer = 0 To 129
                          Xunit.Assert.Equal(data(i * 2), reg.ExMF(1, 5 + i).HiByte)
                          Xunit.Assert.Equal(data(i * 2 + 1), reg.ExMF(1, 5 + i).LoByte)
                      Next
                  End Sub)
    End Sub

    ''' <summary>
    ''' Job 3: a bad address gives exception 2, which the master reports and no longer takes as data
    ''' (a TCP read returned True with zeros), nor as an accepted FC10/FC15 write (the quantity was
    ''' taken from the previous reply). A bad function and a short value give 1 and 3.
    ''' </summary>
    <Xunit.Fact>
    Public Sub SlaveExceptionsReachTheMaster()
        WithSlave(Sub(master, reg)
                      Dim data(3) As Byte
                      Xunit.Assert.False(master.ReadHoldingRegister(SLV, 399, 2, data))
                      Xunit.Assert.Equal(CByte(2), master.ModBusLastExceptionCode)
                      Xunit.Assert.True(master.PresetMultipleRegisters(SLV, 0, 2, data))
                      Xunit.Assert.False(master.PresetMultipleRegisters(SLV, 399, 2, data))
                      Xunit.Assert.True(master.WriteGeneralRefernce(SLV, 1, 0, 2, data))
                      Xunit.Assert.False(master.WriteGeneralRefernce(SLV, 1, 399, 2, data))

                      ' FC07 is not served; FC10 announcing 2 registers brings only 1.
                      Dim reply(8) As Byte
                      Dim comm As ByteComm.frmByteComm = master.ByteComm
                      Xunit.Assert.True(comm.PutData(New Byte() {&HFA, &H77, 0, 0, 0, 6, SLV, 7, 0, 0, 0, 1}, 12))
                      Xunit.Assert.Equal(9, comm.GetData(reply, 9, 1500))
                      Xunit.Assert.Equal(New Byte() {&HFA, &H77, 0, 0, 0, 3, SLV, &H87, 1}, reply)
                      Xunit.Assert.True(comm.PutData(New Byte() {&HFA, &H77, 0, 0, 0, 9, SLV, &H10, 0, 0, 0, 2, 4, &H12, &H34}, 15))
                      Xunit.Assert.Equal(9, comm.GetData(reply, 9, 1500))
                      Xunit.Assert.Equal(New Byte() {&HFA, &H77, 0, 0, 0, 3, SLV, &H90, 3}, reply)
                      Xunit.Assert.Equal(CUShort(0), reg.HReg(0).Value)
                      ' FC03/04/14 for 128 registers (256 bytes, past the one-byte count) ended the process.
                      Xunit.Assert.True(comm.PutData(New Byte() {&HFA, &H77, 0, 0, 0, 6, SLV, 3, 0, 0, 0, 128}, 12))
                      Xunit.Assert.Equal(9, comm.GetData(reply, 9, 1500))
                      Xunit.Assert.Equal(New Byte() {&HFA, &H77, 0, 0, 0, 3, SLV, &H83, 3}, reply)
                      Xunit.Assert.True(comm.PutData(New Byte() {&HFA, &H77, 0, 0, 0, 6, SLV, 4, 0, 0, 0, 128}, 12))
                      Xunit.Assert.Equal(9, comm.GetData(reply, 9, 1500))
                      Xunit.Assert.Equal(New Byte() {&HFA, &H77, 0, 0, 0, 3, SLV, &H84, 3}, reply)
                      Xunit.Assert.True(comm.PutData(New Byte() {&HFA, &H77, 0, 0, 0, 9, SLV, &H14, 6, 0, 1, 0, 0, 0, 128}, 15))
                      Xunit.Assert.Equal(9, comm.GetData(reply, 9, 1500))
                      Xunit.Assert.Equal(New Byte() {&HFA, &H77, 0, 0, 0, 3, SLV, &H94, 3}, reply)
                      Xunit.Assert.True(master.ReadHoldingRegister(SLV, 0, 2, data))
                  End Sub)
    End Sub

    ''' <summary>
    ''' An exception reply is no success for FC0F (any reply counted) nor for FC14 (code 2 passed
    ''' as the byte count of one register).
    ''' </summary>
    <Xunit.Fact>
    Public Sub ExceptionReplyFailsForceMultipleCoilsAndFc14()
        WithSlave(Sub(master, reg)
                      Dim data(3) As Byte
                      Xunit.Assert.False(master.ForceMultipleCoils(SLV, 99, 2, data))
                      Xunit.Assert.Equal(CByte(2), master.ModBusLastExceptionCode)
                      master.ModBusLastExceptionCode = 0
                      Xunit.Assert.False(master.ReadGeneralRefernce(SLV, 9, 0, 1, data))
                      Xunit.Assert.Equal(CByte(2), master.ModBusLastExceptionCode)
                  End Sub)
    End Sub

    ''' <summary>
    ''' FC08 echoes the request only, not the whole 513-byte receive buffer.
    ''' </summary>
    <Xunit.Fact>
    Public Sub DiagnosticsEchoesTheRequest()
        WithSlave(Sub(master, reg)
                      Dim req() As Byte = {&HFA, &H77, 0, 0, 0, 6, SLV, 8, 0, 0, &H12, &H34}
                      Dim reply(11) As Byte
                      Dim comm As ByteComm.frmByteComm = master.ByteComm
                      Xunit.Assert.True(comm.PutData(req, 12))
                      Xunit.Assert.Equal(12, comm.GetData(reply, 12, 1500))
                      Xunit.Assert.Equal(req, reply)
                      Xunit.Assert.Equal(-1, comm.GetData(reply, 1, 300))
                  End Sub)
    End Sub

    ''' <summary>
    ''' An RTU exception reply (here from a plain ByteComm listener) reports its code, 2, not the
    ''' 0 of a byte not yet read.
    ''' </summary>
    <Xunit.Fact>
    Public Sub RtuExceptionCodeIsReadBeforeItIsTaken()
        Dim reply() As Byte = {SLV, &H83, 2, 0, 0}
        Modbus.modMbCRC16.CRC16(reply, 3)
        WithPeer(Sub(peer)
                     Dim req(11) As Byte
                     If peer.GetData(req, 12, 3000) = 12 Then peer.PutData(reply, 5)
                 End Sub,
                 Sub(master)
                     Dim data(3) As Byte
                     Xunit.Assert.False(master.ReadHoldingRegister(SLV, 0, 2, data))
                     Xunit.Assert.Equal(CByte(2), master.ModBusLastExceptionCode)
                 End Sub)
    End Sub

    ''' <summary>
    ''' A reply that stops after its first bytes is no success: the master no longer takes the rest
    ''' from the previous reply.
    ''' </summary>
    <Xunit.Fact>
    Public Sub PartialReplyIsNoData()
        ' Two register writes: the first is answered in full, the second only up to its header.
        WithPeer(Sub(peer)
                     Dim req(16) As Byte
                     Dim reply() As Byte = {&HFA, &H77, 0, 0, 0, 6, SLV, &H10, 0, 0, 0, 2}
                     If peer.GetData(req, 17, 3000) = 17 Then peer.PutData(reply, 12)
                     If peer.GetData(req, 17, 3000) = 17 Then peer.PutData(reply, 8)
                 End Sub,
                 Sub(master)
                     Dim data(3) As Byte
                     Xunit.Assert.True(master.PresetMultipleRegisters(SLV, 0, 2, data))
                     Xunit.Assert.False(master.PresetMultipleRegisters(SLV, 0, 2, data))
                 End Sub)
    End Sub

    ''' <summary>
    ''' The slave opened again right after ClosePort, while its thread still sleeps, serves again.
    ''' </summary>
    <Xunit.Fact>
    Public Sub SlaveServesAgainWhenOpenedRightAfterClose()
        Dim reg As Modbus.modMbRegister = NewRegister()
        Dim port As Integer = FreePort()
        Dim slave As Modbus.modMbSlave = NewSlave(reg, port)
        Dim master As Modbus.modMbMaster = Nothing
        Try
            slave.LoopInterval = 200
            slave.OpenPort()
            Settle()
            slave.ClosePort()
            slave.OpenPort()
            reg.HReg(0).Value = &H1234
            master = NewMaster(port)
            Dim data(1) As Byte
            Xunit.Assert.True(master.ReadHoldingRegister(SLV, 0, 1, data))
            Xunit.Assert.Equal(New Byte() {&H12, &H34}, data)
        Finally
            If master IsNot Nothing Then master.ClosePort() : master.Dispose()
            slave.ClosePort()
            Settle()
            slave.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Job 4: CRC16, LRC and the RTU/ASCII conversions.
    ''' </summary>
    <Xunit.Fact>
    Public Sub RtuAndAsciiFraming()
        Dim frame() As Byte = {1, 3, 0, 0, 0, 1, 0, 0}
        Xunit.Assert.True(Modbus.modMbCRC16.CRC16(frame, 6))
        Xunit.Assert.Equal(New Byte() {1, 3, 0, 0, 0, 1, &H84, &HA}, frame)
        Xunit.Assert.True(Modbus.modMbCRC16.CRC16(frame, 6, False))
        frame(7) = 0
        Xunit.Assert.False(Modbus.modMbCRC16.CRC16(frame, 6, False))

        Dim lrc() As Byte = {1, 3, 0, 0, 0, 1, 0}
        Xunit.Assert.True(Modbus.modMbCRC16.LRC(lrc, 6))
        Xunit.Assert.Equal(CByte(&HFB), lrc(6))

        Dim rtu() As Byte = {1, 3, 0, 0, 0, 1}
        Xunit.Assert.Equal(":010300000001FB" & vbCrLf, Modbus.modMbCRC16.RtuToAsc(rtu, 6))
        Dim back(8) As Byte
        Xunit.Assert.True(Modbus.modMbCRC16.AscToRtu(":010300000001FB" & vbCrLf, back))
        Xunit.Assert.Equal(New Byte() {1, 3, 0, 0, 0, 1, &H84, &HA}, back.Take(8).ToArray())
        Xunit.Assert.False(Modbus.modMbCRC16.AscToRtu(":010300000001FC", back))
    End Sub

    ''' <summary>
    ''' Job 5: the unit on the base port relays a request for unit 2 over UDP to base + 1, and
    ''' passes unit 2's reply back to the master.
    ''' </summary>
    <Xunit.Fact>
    Public Sub BaseUnitRelaysToChainedUnitOverUdp()
        Dim port As Integer = FreePort()
        Dim reg1 As Modbus.modMbRegister = NewRegister()
        Dim reg2 As Modbus.modMbRegister = NewRegister()
        reg2.HReg(0).Value = &H1234
        reg2.HReg(1).Value = &H5678
        Dim unit1 As Modbus.modMbSlave = NewSlave(reg1, port)
        Dim unit2 As New Modbus.modMbSlave(reg2)
        Dim master As Modbus.modMbMaster = Nothing
        Try
            unit2.LoopInterval = 10
            unit2.SetTcpPortParam((port + 1).ToString, port)
            unit2.SetUdpPortParam((port + 1).ToString)
            unit1.SetUdpPortParam(port.ToString)
            unit1.OpenPort()
            master = NewMaster(port)
            Dim data(3) As Byte
            Xunit.Assert.True(master.ReadHoldingRegister(2, 0, 2, data))
            Xunit.Assert.Equal(New Byte() {&H12, &H34, &H56, &H78}, data)
            Xunit.Assert.True(master.ReadHoldingRegister(SLV, 0, 2, data))
            Xunit.Assert.Equal(New Byte() {0, 0, 0, 0}, data)
        Finally
            If master IsNot Nothing Then master.ClosePort() : master.Dispose()
            unit1.SetUdpPortParam("0")
            unit2.SetUdpPortParam("0")
            unit1.ClosePort()
            unit2.ClosePort()
            Settle()
            unit1.Dispose()
            unit2.Dispose()
        End Try
    End Sub

End Class
