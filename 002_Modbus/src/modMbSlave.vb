Option Explicit On

Imports System.Threading
Imports System.Windows.Forms
Imports ByteComm

''' <summary>
''' Slave side of the protocol. A background thread polls for one request at a time, serves it from
''' the shared pMbData store and replies on the same port. When this instance listens on the base
''' port, it relays requests to chained units over UDP.
''' </summary>
Public Class modMbSlave : Implements IDisposable

    Public Const MODE_SERIAL As Integer = 1
    Public Const MODE_TCP_LISTENER As Integer = 3
    Public LoopInterval As Integer = 200        ' Slave Polling period is 200mS.
    ''' <summary>
    ''' Timeout passed to each GetData call after a frame's first two bytes have arrived. The first
    ''' read uses a shorter 100 so the loop comes back often to check the abort flag.
    ''' </summary>
    Private Const pWaitRecvTimerT As Integer = 1500

    Private pMbComm As frmByteComm              ' Data Communication class
    Private pPortKind As Integer = 0            ' Communication Port Selection
    Private pMbData As modMbRegister            ' Transmit data and parameters are stored.

    Private pTcpPort As Integer = 0             ' Selected TCPPort No.
    Private pUnitID As Integer = 0
    Private pRecvLen As Integer = 0             ' Receive Command Buffer Lenght
    ''' <summary>
    ''' With 0, requests for units 2 to 100 that arrive on the base port are relayed to the chained
    ''' units instead of being answered here.
    ''' </summary>
    Private pStand As Integer = 0               ' 0:Slave Single, 1:Slave Connect
    ''' <summary>
    ''' Chained unit N listens on pBasePort + N - 1, so with 6565, unit 5 is on 6569. An instance whose
    ''' port is above this value sends its replies back to this port.
    ''' </summary>
    Private pBasePort As Integer = 6565         ' TCP Base Port No.

    '-- MbSlave Service variables
    Private thrSlaveProc As New System.Threading.Thread(AddressOf SlaveProc)
    Private thrAbortReq As Boolean = False
    Private pAsciiMode As Boolean = False

    '-- Create MbSlave Class --
    Public Sub New(ByVal data As modMbRegister, Optional ByVal dbgForm As Boolean = False)
        MyBase.New()
        pMbData = data
        pMbComm = New frmByteComm(dbgForm)
    End Sub
    '-- Create MbSlave Class --
    Public Sub New(ByVal data As modMbRegister, ByVal kind As Integer, Optional ByVal dbgForm As Boolean = False)
        Me.New(data, dbgForm)
        pPortKind = kind

    End Sub

    '-- Set Communication Parameter --
    Public Sub SetSerPortParam(ByVal PortName As String, ByVal BaudRate As String, ByVal Parity As String, _
                               ByVal DataBits As String, ByVal StopBits As String, _
                               Optional ByVal Dtr As Boolean = False, Optional ByVal Rts As Boolean = False)
        pMbComm.SetSerPortParam(PortName, BaudRate, Parity, DataBits, StopBits, Dtr, Rts)
    End Sub
    Public Sub SetTcpPortParam(ByVal PortNo As String, Optional ByVal BasePort As Integer = 6565)
        pMbComm.SetTcpPortParam("localhost", PortNo, BasePort)
        pTcpPort = CType(PortNo, Integer)
        pBasePort = BasePort
    End Sub
    Public Sub SetUdpPortParam(ByVal PortNo As String, Optional ByVal iStand As Integer = 0)
        pMbComm.SetUdpLocalPort(CType(PortNo, Integer))
        pTcpPort = CType(PortNo, Integer)
        pStand = iStand

        ' The slave thread is started only once. Setting the UDP port again while it runs just
        ' changes the fields it reads; one that ClosePort asked to end is waited for first.
        If thrAbortReq AndAlso thrSlaveProc.IsAlive Then thrSlaveProc.Join()
        If thrSlaveProc.IsAlive = False Then
            thrSlaveProc = New System.Threading.Thread(AddressOf SlaveProc)
            thrAbortReq = False
            thrSlaveProc.IsBackground = True
            thrSlaveProc.Start()
        End If

    End Sub

    '-- Open communication Port --
    Public Function OpenPort(Optional ByVal PortKind As Integer = 0) As Boolean
        ' Zero keeps the kind given to the constructor or set earlier.
        If PortKind > 0 Then
            pPortKind = PortKind
        End If
        OpenPort = pMbComm.PortOpen(pPortKind, False)

        ' Multitask Slave Service Start --
        ' A thread that ClosePort asked to end is waited for, so that a new one is started.
        If thrAbortReq AndAlso thrSlaveProc.IsAlive Then thrSlaveProc.Join()
        If thrSlaveProc.IsAlive = False Then
            thrSlaveProc = New System.Threading.Thread(AddressOf SlaveProc)
            ' The abort flag must be cleared before Start. Otherwise a thread restarted after
            ' ClosePort would exit at once.
            thrAbortReq = False
            thrSlaveProc.IsBackground = True
            thrSlaveProc.Start()
        End If

    End Function
    '-- Close communication Port --
    Public Sub ClosePort()
        ' The flag is checked only at the top of each loop pass, so the thread ends after its
        ' current receive and reply finish.
        thrAbortReq = True
        pMbComm.PortClose()
    End Sub
    Public Function GetPortStatus() As Integer
        GetPortStatus = pMbComm.GetPortStatus
    End Function

    '-- Slave Command Recive and Send Library Main Procedure --
    Public Sub SlaveProc()
        ' One 513-byte buffer is reused for every request. Bytes past pRecvLen may be left over
        ' from an earlier frame, which is why length checks go through FrameHolds.
        Dim Command(512) As Byte
        Dim intCmdCode As Integer

        While True
            If Me.thrAbortReq Then
                Exit Sub
            End If

            ' -- Recive Command from Master --
            intCmdCode = RecvCommand(Command)
            ' A request from the master (function code below 64) is relayed unchanged to the
            ' chained unit's port. For example, with base 6565, unit 3 goes to 6567.
            If intCmdCode > 0 AndAlso intCmdCode < 64 _
                      AndAlso pTcpPort = pBasePort AndAlso pUnitID > 1 AndAlso pUnitID < 101 AndAlso pStand = 0 Then
                ' Conect Slave
                pMbComm.PutDataUdp(pTcpPort + pUnitID - 1, Command, pRecvLen)

            ElseIf intCmdCode > 64 AndAlso pTcpPort = pBasePort AndAlso pUnitID > 1 AndAlso pUnitID < 101 Then
                ' Conect Slave
                If (Command(0) = modMbMaster.TCP_HEADER1) And (Command(1) = modMbMaster.TCP_HEADER2) Then
                    Command(7) = CByte(Command(7) - 64)
                Else
                    Command(1) = CByte(Command(1) - 64)
                End If
                ' pTcpPort equals pBasePort here, so SendResponse does not add 64 again.
                SendResponse(Command, pRecvLen)

            Else
                Select Case intCmdCode
                    Case 0
                        'Nop
                    Case 1
                        'FC01:ReadCoilStatus
                        ReadCoilStatus(Command)
                    Case 2
                        'FC02:ReadInputStatus
                        ReadInputStatus(Command)
                    Case 3
                        'FC03:ReadHoldingRegister
                        ReadHoldingRegister(Command)
                    Case 4
                        'FC04:ReadInputRegister
                        ReadInputRegister(Command)
                    Case 5
                        'FC05:ForceSingleCoil
                        ForceSingleCoil(Command)
                    Case 6
                        'FC06:PresetSingleRegister
                        PresetSingleRegister(Command)
                    Case 8
                        'FC08:Diagnostics
                        SendDiagnostics(Command)
                    Case 15
                        'FC15:ForceMultipleCoils
                        ForceMultipleCoils(Command)
                    Case 16
                        'FC16:PresetMultipleRegisters
                        PresetMultipleRegisters(Command)
                    Case 20
                        'FC20:ReadGeneralReffernce
                        ReadGeneralReffernce(Command)
                    Case 21
                        'FC21:WriteGeneralReffernce
                        WriteGeneralReffernce(Command)
                    Case Else
                        ' Unread bytes are flushed first so the rest of an unknown request is not
                        ' taken as the next frame.
                        pMbComm.ClearBuf()
                        SendException(Command, 1)
                        'Exception Send (Illigal Function)

                End Select
            End If

            ' Paces polling. DoEvents lets the communication form keep processing messages while
            ' this thread runs.
            System.Threading.Thread.Sleep(LoopInterval)
            Application.DoEvents()
        End While

    End Sub


    '--- Protected Procedures ---
    '- Get Header Sub Procedure -
    Private Function GetHeader(ByRef Command() As Byte, _
            Optional ByRef intHLen As Integer = 0, _
            Optional ByRef intCRCLen As Integer = 0, _
            Optional ByRef intStart As Integer = 0, Optional ByRef intRegNum As Integer = 0) As Boolean
        ' intHLen - TCP Header Length
        ' intCRCLen - Modbus CRC Length

        If pPortKind <> MODE_SERIAL Then
            ' Modbus TCP/IP
            ' Command Header Length is 8
            ' Start Register No. is 8,9
            ' Register Numbers are 10,11
            intHLen = 8
            ' Non-serial frames carry a 6-byte header plus unit ID and function code, so fields
            ' start at index 8 and no CRC is added.
            intCRCLen = 0
            intStart = CType(modMbUtils.ByteHiLoToULong(Command(8), Command(9)), Integer)
            intRegNum = CType(modMbUtils.ByteHiLoToULong(Command(10), Command(11)), Integer)
            ' True marks binary TCP framing. RecvCommand uses this result to choose how to read
            ' the rest of a frame.
            Return True
        Else
            ' Modbus RTU
            ' Command Header Length is 2
            ' Start Register No. is 2,3
            ' Register Number are 4,5
            intHLen = 2
            ' The RTU header is the address and function code. A two-byte CRC follows the data.
            intCRCLen = 2
            intStart = CType(modMbUtils.ByteHiLoToULong(Command(2), Command(3)), Integer)
            intRegNum = CType(modMbUtils.ByteHiLoToULong(Command(4), Command(5)), Integer)
            Return False
        End If

    End Function

    '- Set Length to TCP/IP Append Header.
    Private Sub SetLenToTcpHeader(ByRef Command() As Byte, ByVal HLen As Integer, ByVal SLen As Integer)
        Dim TLen As Integer
        ' The length field counts the bytes after index 5, i.e. SLen - 6, which equals SLen - HLen
        ' + 2 when HLen is 8. For example, reading two registers gives SLen 13 and a length of 7.
        TLen = SLen - HLen + 2
        Command(4) = modMbUtils.LongToByteHi(TLen)
        Command(5) = modMbUtils.LongToByteLo(TLen)

    End Sub

    '- Read Coil Status -
    Private Function ReadCoilStatus(ByRef Command() As Byte) As Boolean
        Dim i, j, k, l As Integer
        Dim intHLen, intCRCLen, intStart, intRegNum As Integer
        '-- Get Command Header
        GetHeader(Command, intHLen, intCRCLen, intStart, intRegNum)
        ' Check Coil No. Overflow
        If intStart + intRegNum - 1 > pMbData.Coil.GetUpperBound(0) Then
            '-- Send Exception (Illigal Data Address)
            SendException(Command, 2)
            Return False
        End If

        ' Int floors, so this is the byte count rounded up: 16 coils give 2 bytes, 17 give 3, and
        ' 0 gives 0.
        Dim intSByteNo As Integer = CType(Int((intRegNum - 1) / 8) + 1, Integer)            ' checked ex 16Coil=2Byte
        ' Check Byte Count Overflow (the count is sent in one byte)
        If intSByteNo > 255 Then
            SendException(Command, 3)           ' Exception Send (Illegal data value)
            Return False
        End If
        Dim TxB(intHLen + 1 + intSByteNo + intCRCLen) As Byte
        '-- Set Command Header
        Array.Copy(Command, TxB, intHLen)
        TxB(intHLen) = CType(intSByteNo, Byte)                                              ' Set Command Length
        j = intHLen + 1
        '-- Set Coil Status Data
        For i = 0 To intRegNum - 1
            ' Coil intStart + i goes to byte i \ 8, bit i Mod 8, with the lowest coil in bit 0.
            ' For example, i = 10 lands in byte 1, bit 2.
            k = CType(Int(i / 8), Integer)
            l = i Mod 8
            If pMbData.Coil(intStart + i).Value = 0 Then
                TxB(j + k) = CType(TxB(j + k) And Not Math.Pow(CDbl(2), CDbl(l)), Byte)
            Else
                TxB(j + k) = CType(TxB(j + k) Or Math.Pow(CDbl(2), CDbl(l)), Byte)
            End If
        Next
        j += intSByteNo
        '-- Set CRC or TCP
        If intCRCLen > 0 Then
            ' The length grows by the two CRC bytes only when CRC16 returns True.
            If modMbCRC16.CRC16(TxB, j, True) Then j += 2
        Else
            SetLenToTcpHeader(TxB, intHLen, j)
        End If

        '-- Send Response to Serial
        If SendResponse(TxB, j) = False Then
            Return False
        End If

        Return True

    End Function

    '-- Read Input Status -
    Private Function ReadInputStatus(ByRef Command() As Byte) As Boolean
        Dim i, j, k, l As Integer
        Dim intHLen, intCRCLen, intStart, intRegNum As Integer
        '-- Get Command Header
        GetHeader(Command, intHLen, intCRCLen, intStart, intRegNum)
        ' Check Coil No. Overflow
        If intStart + intRegNum - 1 > pMbData.ISts.GetUpperBound(0) Then
            '-- Send Exception (Illigal Data Address)
            SendException(Command, 2)
            Return False
        End If

        Dim intSByteNo As Integer = CType(Int((intRegNum - 1) / 8) + 1, Integer)            ' checked ex 16Coil=2Byte
        ' Check Byte Count Overflow (the count is sent in one byte)
        If intSByteNo > 255 Then
            SendException(Command, 3)           ' Exception Send (Illegal data value)
            Return False
        End If
        Dim TxB(intHLen + 1 + intSByteNo + intCRCLen) As Byte
        '-- Set Command Header
        Array.Copy(Command, TxB, intHLen)
        TxB(intHLen) = CType(intSByteNo, Byte)                                              ' Set Command Length
        j = intHLen + 1
        '-- Set Coil Status Data
        For i = 0 To intRegNum - 1
            ' Same bit packing as for coils, lowest input in bit 0.
            k = CType(Int(i / 8), Integer)
            l = i Mod 8
            If pMbData.ISts(intStart + i).Value = 0 Then
                TxB(j + k) = CType(TxB(j + k) And Not Math.Pow(CDbl(2), CDbl(l)), Byte)
            Else
                TxB(j + k) = CType(TxB(j + k) Or Math.Pow(CDbl(2), CDbl(l)), Byte)
            End If
        Next
        j += intSByteNo
        '-- Set CRC or TCP
        If intCRCLen > 0 Then
            If modMbCRC16.CRC16(TxB, j, True) Then j += 2
        Else
            SetLenToTcpHeader(TxB, intHLen, j)
        End If

        '-- Send Response to Serial
        If Me.SendResponse(TxB, j) = False Then
            Return False
        End If

        Return True

    End Function

    '-- Read Holding Register
    Private Function ReadHoldingRegister(ByRef Command() As Byte) As Boolean
        Dim i, j As Integer
        Dim intHLen, intCRCLen, intStart, intRegNum As Integer

        GetHeader(Command, intHLen, intCRCLen, intStart, intRegNum)
        ' Check Output Register No. Overflow
        If intStart + intRegNum - 1 > pMbData.HReg.GetUpperBound(0) Then
            SendException(Command, 2)           ' Exception Send (Illegal data address)
            Return False
        End If

        Dim intSByteNo As Integer = intRegNum * 2
        ' Check Byte Count Overflow (the count is sent in one byte)
        If intSByteNo > 255 Then
            SendException(Command, 3)           ' Exception Send (Illegal data value)
            Return False
        End If
        Dim TxB(intHLen + 1 + intSByteNo + intCRCLen) As Byte
        ' Set data Length
        Array.Copy(Command, TxB, intHLen)
        TxB(intHLen) = CType(intSByteNo, Byte)
        j = intHLen + 1
        ' Set Register Data.
        For i = 0 To intRegNum - 1
            ' Each register is sent high byte first.
            TxB(j + i * 2) = pMbData.HReg(intStart + i).HiByte
            TxB(j + i * 2 + 1) = pMbData.HReg(intStart + i).LoByte
        Next
        j += intSByteNo
        '-- Set CRC
        If intCRCLen > 0 Then
            If modMbCRC16.CRC16(TxB, j, True) Then j += 2
        Else
            SetLenToTcpHeader(TxB, intHLen, j)
        End If

        ' Send Response Messsage for Master and leftEvents
        If Me.SendResponse(TxB, j) = False Then
            Return False
        End If

        Return True

    End Function

    '-- Read Input Register
    Private Function ReadInputRegister(ByRef Command() As Byte) As Boolean
        Dim i, j As Integer
        Dim intHLen, intCRCLen, intStart, intRegNum As Integer
        '-- Get Header
        GetHeader(Command, intHLen, intCRCLen, intStart, intRegNum)
        ' Check Input Register No. Overflow
        If intStart + intRegNum - 1 > pMbData.IReg.GetUpperBound(0) Then
            SendException(Command, 2)           ' Exception Send (Illegal data address)
            Return False
        End If

        Dim intSByteNo As Integer = intRegNum * 2
        ' Check Byte Count Overflow (the count is sent in one byte)
        If intSByteNo > 255 Then
            SendException(Command, 3)           ' Exception Send (Illegal data value)
            Return False
        End If
        Dim TxB(intHLen + 1 + intSByteNo + intCRCLen) As Byte
        ' Set data Length
        Array.Copy(Command, TxB, intHLen)
        TxB(intHLen) = CType(intSByteNo, Byte)
        j = intHLen + 1
        ' Set Register Data.
        For i = 0 To intRegNum - 1
            TxB(j + i * 2) = pMbData.IReg(intStart + i).HiByte
            TxB(j + i * 2 + 1) = pMbData.IReg(intStart + i).LoByte
        Next
        j += intSByteNo
        '-- Set CRC
        If intCRCLen > 0 Then
            If modMbCRC16.CRC16(TxB, j, True) Then j += 2
        Else
            SetLenToTcpHeader(TxB, intHLen, j)
        End If

        ' Send Response Messsage for Master and leftEvents
        If Me.SendResponse(TxB, j) = False Then
            Return False
        End If

        Return True

    End Function

    '- Force Single Coil -
    Private Function ForceSingleCoil(ByRef Command() As Byte) As Boolean
        ' No count is read for a single coil. Only the start address is range-checked.
        Dim intHLen, intCRCLen, intStart, intLastData As Integer
        '-- Get Header
        GetHeader(Command, intHLen, intCRCLen, intStart)
        ' Check Coil No. Overflow
        If intStart > pMbData.Coil.GetUpperBound(0) Then
            SendException(Command, 2)           ' Exception Send (Illegal data address)
            Return False
        End If

        ' The reply is the request's header, address and value echoed back, i.e. intHLen + 4
        ' bytes.
        intLastData = intHLen + 4
        '-- Alloc Send Command and Length
        Dim TxB(intHLen + 4 + intCRCLen) As Byte
        '-- Set header
        Array.Copy(Command, TxB, intLastData)
        '-- Write Data
        If Command(intHLen + 2) = &HFF Then
            pMbData.Coil(intStart).Value = 1
        Else
            pMbData.Coil(intStart).Value = 0
        End If
        '-- Setting CRC or TCP
        If intCRCLen > 0 Then
            If modMbCRC16.CRC16(TxB, intLastData, True) Then intLastData += 2
        Else
            SetLenToTcpHeader(TxB, intHLen, intLastData)
        End If

        If Me.SendResponse(TxB, intLastData) = False Then
            Return False
        End If

        Return True

    End Function

    '-- Preset Single Register --
    Private Function PresetSingleRegister(ByRef Command() As Byte) As Boolean
        Dim intHLen, intCRCLen, intStart, intRegNum As Integer
        Dim intSByteNo, intLastData As Integer
        '-- Get Header
        GetHeader(Command, intHLen, intCRCLen, intStart, intRegNum)
        ' Check Coil No. Overflow
        If intStart > pMbData.HReg.GetUpperBound(0) Then
            SendException(Command, 2)           ' Exception Send (Illegal data address)
            Return False
        End If

        intSByteNo = intRegNum * 2
        intLastData = intHLen + 4
        '-- Alloc Send Command and Length
        Dim TxB(intHLen + 4 + intCRCLen) As Byte
        '-- Set header
        Array.Copy(Command, TxB, intLastData)
        '-- Write Data
        pMbData.HReg(intStart).HiByte = Command(intHLen + 2)
        pMbData.HReg(intStart).LoByte = Command(intHLen + 3)
        '-- Setting CRC or TCP
        If intCRCLen > 0 Then
            If modMbCRC16.CRC16(TxB, intLastData, True) Then intLastData += 2
        Else
            SetLenToTcpHeader(TxB, intHLen, intLastData)
        End If

        If SendResponse(TxB, intLastData) = False Then
            Return False
        End If

        Return True

    End Function

    '- Force Multiple Coils
    Private Function ForceMultipleCoils(ByRef Command() As Byte) As Boolean
        Dim i As Integer
        Dim intHLen, intCRCLen, intStart, intRegNum As Integer
        Dim intSByteNo, intLastData, intBi, intBp As Integer
        '-- Get Header
        GetHeader(Command, intHLen, intCRCLen, intStart, intRegNum)

        ' Check Coil No. Overflow
        If intStart + intRegNum - 1 > pMbData.Coil.GetUpperBound(0) Then
            SendException(Command, 2)                   ' Exception Send (Illegal data address)
            Return False
        End If

        ' Same round-up byte count as in ReadCoilStatus.
        intSByteNo = CType(Int((intRegNum - 1) / 8) + 1, Integer)
        ' Check Received Data Length
        If Not FrameHolds(Command, intHLen + 4 + intSByteNo) Then
            SendException(Command, 3)                   ' Exception Send (Illegal data value)
            Return False
        End If
        '-- Alloc Send Command and Length
        Dim TxB(intHLen + 4 + intCRCLen) As Byte
        '-- Set header
        intLastData = intHLen + 4
        ' The reply echoes the header, start and quantity only, not the data.
        Array.Copy(Command, TxB, intLastData)
        '-- Write Coil Status Data
        For i = 0 To intRegNum - 1
            intBi = CType(Int(i / 8), Integer)
            intBp = i Mod 8
            ' Data starts at intHLen + 5, after start (2), count (2) and byte count (1). Bit order
            ' matches ReadCoilStatus.
            If Command(intHLen + 5 + intBi) And Math.Pow(CDbl(2), CDbl(intBp)) Then
                pMbData.Coil(intStart + i).Value = 1
            Else
                pMbData.Coil(intStart + i).Value = 0
            End If
        Next
        '-- Setting CRC or TCP
        If intCRCLen > 0 Then
            If modMbCRC16.CRC16(TxB, intLastData, True) Then intLastData += 2
        Else
            SetLenToTcpHeader(TxB, intHLen, intLastData)
        End If

        If Me.SendResponse(TxB, intLastData) = False Then
            Return False
        End If

        Return True

    End Function

    '-- Preset Multiple Registers --
    Private Function PresetMultipleRegisters(ByRef Command() As Byte) As Boolean
        Dim i, j As Integer
        Dim intHLen, intCRCLen, intStart, intRegNum As Integer
        '-- Get Header
        GetHeader(Command, intHLen, intCRCLen, intStart, intRegNum)
        ' Check Coil No. Overflow
        If intStart + intRegNum - 1 > pMbData.HReg.GetUpperBound(0) Then
            SendException(Command, 2)           ' Exception Send (Illegal data address)
            Return False
        End If

        Dim intSByteNo As Integer = CType(intRegNum * 2, Integer)
        ' Check Received Data Length
        If Not FrameHolds(Command, intHLen + 4 + intSByteNo) Then
            SendException(Command, 3)           ' Exception Send (Illegal data value)
            Return False
        End If
        j = intHLen + 4
        '-- Alloc Send Command and Length
        Dim TxB(intHLen + 4 + intCRCLen) As Byte
        '-- Set Header
        Array.Copy(Command, TxB, j)
        '-- Write Register Data
        For i = 0 To intRegNum - 1
            ' Register i is read from intHLen + 5 + 2i, high byte first.
            pMbData.HReg(intStart + i).HiByte = Command(intHLen + 5 + i * 2)
            pMbData.HReg(intStart + i).LoByte = Command(intHLen + 5 + i * 2 + 1)
        Next
        '-- Set CRC or TCP
        If intCRCLen > 0 Then
            If modMbCRC16.CRC16(TxB, j, True) Then j += 2
        Else
            SetLenToTcpHeader(TxB, intHLen, j)
        End If

        If Me.SendResponse(TxB, j) = False Then
            Return False
        End If

        Return True

    End Function


    '-- Read Gelenal Reffernce --
    Private Function ReadGeneralReffernce(ByRef Command() As Byte) As Boolean
        Dim i As Integer
        Dim intHLen, intCRCLen, intRegNum As Integer
        Dim ByteCount, intFileNo, intRecNo, intLastData As Integer
        '-- Get Header
        GetHeader(Command, intHLen, intCRCLen)
        ' File numbers on the wire start at 1 and are shifted to the 0-based first index of ExMF,
        ' so file 0 becomes -1 and is rejected. Record numbers index the second dimension as sent.
        intFileNo = CType(modMbUtils.ByteHiLoToULong(Command(intHLen + 1), Command(intHLen + 2)) - 1, Integer)
        intRecNo = CType(modMbUtils.ByteHiLoToULong(Command(intHLen + 3), Command(intHLen + 4)), Integer)
        intRegNum = CType(modMbUtils.ByteHiLoToULong(Command(intHLen + 5), Command(intHLen + 6)), Integer)
        ' Chech File No.
        If intFileNo < 0 Or intFileNo > pMbData.ExMF.GetUpperBound(0) _
                Or intRecNo + intRegNum - 1 > pMbData.ExMF.GetUpperBound(1) Then
            SendException(Command, 2)                   ' Exception Send (Illegal data address)
            Return False
        End If

        ByteCount = intRegNum * 2
        ' Check Byte Count Overflow (the count is sent in one byte)
        If ByteCount > 255 Then
            SendException(Command, 3)                   ' Exception Send (Illegal data value)
            Return False
        End If
        Dim TxB(intHLen + 1 + ByteCount + intCRCLen) As Byte
        Array.Copy(Command, TxB, intHLen)
        ' The byte count is held in a single byte.
        TxB(intHLen) = CType(ByteCount, Byte)
        intLastData = intHLen + 1
        For i = 0 To intRegNum - 1
            TxB(intLastData + i * 2) = pMbData.ExMF(intFileNo, intRecNo + i).HiByte
            TxB(intLastData + i * 2 + 1) = pMbData.ExMF(intFileNo, intRecNo + i).LoByte
        Next
        intLastData += ByteCount
        '-- Set CRC or TCP Header
        If intCRCLen > 0 Then
            If modMbCRC16.CRC16(TxB, intLastData, True) Then intLastData += 2
        Else
            SetLenToTcpHeader(TxB, intHLen, intLastData)
        End If

        If Me.SendResponse(TxB, intLastData) = False Then
            Return False
        End If

        Return True

    End Function

    '-- Write Gelenal Reffernce --
    Private Function WriteGeneralReffernce(ByRef Command() As Byte) As Boolean
        Dim i As Integer
        Dim intHLen, intCRCLen, intRegNum As Integer
        Dim intLastData, ByteCount, intFileNo, intRecNo As Integer
        '-- Get Header
        GetHeader(Command, intHLen, intCRCLen)
        ' The write request's fields start one byte earlier than in the read request: file at
        ' intHLen, record at +2, length at +4.
        intFileNo = CType(modMbUtils.ByteHiLoToULong(Command(intHLen + 0), Command(intHLen + 1)) - 1, Integer)
        intRecNo = CType(modMbUtils.ByteHiLoToULong(Command(intHLen + 2), Command(intHLen + 3)), Integer)
        intRegNum = CType(modMbUtils.ByteHiLoToULong(Command(intHLen + 4), Command(intHLen + 5)), Integer)
        '-- Chech File No.
        If intFileNo < 0 Or intFileNo > pMbData.ExMF.GetUpperBound(0) _
               Or intRecNo + intRegNum - 1 > pMbData.ExMF.GetUpperBound(1) Then
            SendException(Command, 2)                   ' Exception Send (Illegal data address)
            Return False
        End If
        '-- Check Received Data Length
        If Not FrameHolds(Command, intHLen + 6 + intRegNum * 2) Then
            SendException(Command, 3)                   ' Exception Send (Illegal data value)
            Return False
        End If

        ByteCount = intRegNum * 2
        ' The reply echoes the header and the file, record and length fields only.
        intLastData = intHLen + 6
        '-- Alloc Send Command and Length
        Dim TxB(intHLen + 6 + intCRCLen) As Byte
        '-- Set Header
        Array.Copy(Command, TxB, intLastData)
        '-- Write Register Data
        For i = 0 To intRegNum - 1
            pMbData.ExMF(intFileNo, intRecNo + i).HiByte = Command(intHLen + 7 + i * 2)
            pMbData.ExMF(intFileNo, intRecNo + i).LoByte = Command(intHLen + 7 + i * 2 + 1)
        Next
        '-- Set CRC or TCP Header
        If intCRCLen > 0 Then
            If modMbCRC16.CRC16(TxB, intLastData, True) Then intLastData += 2
        Else
            SetLenToTcpHeader(TxB, intHLen, intLastData)
        End If

        If Me.SendResponse(TxB, intLastData) = False Then
            Return False
        End If

        Return True

    End Function


    '-- Recive Command from Master --
    '   Receive Completed      function return Function Code, otherwise 0
    Private Function RecvCommand(ByRef Response() As Byte) As Integer
        Dim i, i1 As Integer
        Dim intUnitID As Integer = 0
        Dim data() As Byte
        Dim strCmd As String

        ' Get Slave Address End Function Code Max 8Byte (For TCP-IP SlaveAddr=6Byte+FC=1+SubFC=1)
        i = pMbComm.GetData(Response, 2, 100, 0)
        If i <= 0 Then
            Return 0
        End If

        i1 = i

        Select Case i1
            Case 2
                ' Address & Function code OK
                If GetHeader(Response) <> 0 Then
                    ' Modbus Binary Mode
                    i = pMbComm.GetData(Response, 4, pWaitRecvTimerT, i1)
                    If i > 0 Then
                        i1 += i
                        i = CType(modMbUtils.ByteHiLoToULong(Response(4), Response(5)), Integer)
                        ' A length that would run past the buffer is refused, and the line is
                        ' flushed.
                        If i > Response.Length - i1 Then
                            pMbComm.ClearBuf()
                            Return 0
                        End If
                        i = pMbComm.GetData(Response, i, pWaitRecvTimerT, i1)
                        If i > 0 Then
                            i1 += i
                            '-- Get Unit ID
                            intUnitID = CType(Response(7), Integer)
                            pUnitID = CType(Response(6), Integer)
                            pRecvLen = i1
                        End If
                    End If

                Else
                    ' 58 is ':', the start of an ASCII frame. Bytes are read one at a time until
                    ' line feed (10) or a timeout.
                    If Response(0) = 58 Then
                        ' Modbus ASCII Mode (":")
                        pAsciiMode = True
                        data = New Byte() {0}
                        Do While data(0) <> 10
                            If pMbComm.GetData(data, 1, pWaitRecvTimerT, 0) <= 0 Then
                                Exit Do
                            End If
                            If i1 >= Response.Length Then
                                pMbComm.ClearBuf()
                                Return 0
                            End If
                            Response(i1) = data(0)
                            i1 += 1
                        Loop

                        ' String Cnanged
                        strCmd = System.Text.Encoding.GetEncoding("Shift_JIS").GetString(Response, 0, i1 - 2)
                        If modMbCRC16.AscToRtu(strCmd, Response) = False Then
                            Return 0
                        End If

                    Else
                        ' The amount to read depends on the function code. Each case ends with the
                        ' frame complete except for its two CRC bytes.
                        Select Case Response(1)
                            Case 1, 2, 3, 4, 5, 6, 8
                                ' Command length + CRC
                                i = pMbComm.GetData(Response, 4, pWaitRecvTimerT, i1)
                                If i <= 0 Then Return 0
                                i1 += i
                            Case 15, 16
                                ' Command length + Byte No.
                                i = pMbComm.GetData(Response, 4, pWaitRecvTimerT, i1)
                                If i <= 0 Then Return 0
                                i1 += i
                                ' Data (SByteNo) + CRC
                                i = pMbComm.GetData(Response, 1, pWaitRecvTimerT, i1)
                                If i <= 0 Then Return 0
                                i1 += i
                                ' For FC15 and FC16, the byte count is at index 6, after address,
                                ' function, start and quantity.
                                i = CType(Response(6), Integer)
                                i = pMbComm.GetData(Response, i, pWaitRecvTimerT, i1)
                                If i <= 0 Then Return 0
                                i1 += i
                            Case 20 ' &H14
                                ' Command length + Byte No.
                                i = pMbComm.GetData(Response, 1, pWaitRecvTimerT, i1)
                                If i <= 0 Then Return 0
                                i1 += i
                                ' Data (SByteNo) + CRC
                                i = CType(Response(2), Integer)
                                i = pMbComm.GetData(Response, i, pWaitRecvTimerT, i1)
                                If i <= 0 Then Return 0
                                i1 += i
                            Case 21 ' &H15
                                ' Command length + Byte No.
                                i = pMbComm.GetData(Response, 6, pWaitRecvTimerT, i1)
                                If i <= 0 Then Return 0
                                i1 += i
                                i = pMbComm.GetData(Response, 1, pWaitRecvTimerT, i1)
                                If i <= 0 Then Return 0
                                i1 += i
                                ' Data (SByteNo) + CRC
                                i = CType(Response(8), Integer)
                                i = pMbComm.GetData(Response, i, pWaitRecvTimerT, i1)
                                If i <= 0 Then Return 0
                                i1 += i
                            Case Else
                                ' An unknown RTU function code is flushed and dropped without an
                                ' exception reply, because its length cannot be known.
                                pMbComm.ClearBuf()
                                Return 0
                        End Select
                        ' Remain CRC length
                        i = pMbComm.GetData(Response, 2, pWaitRecvTimerT, i1)
                        If i <= 0 Then
                            Return 0
                        End If
                        i1 += i
                        ' With False, CRC16 checks the received checksum. A mismatch drops the
                        ' frame silently and flushes the line.
                        If modMbCRC16.CRC16(Response, i1 - 2, False) = False Then
                            pMbComm.ClearBuf()
                            Return 0
                        End If
                    End If

                    ' OK, Response Received OK
                    intUnitID = CType(Response(1), Integer)
                    pUnitID = CType(Response(0), Integer)
                    pRecvLen = i1
                End If

            Case Else
                ' Break
        End Select

        Return intUnitID

    End Function

    '-- Write Transmisson Exception Message --
    Private Sub SendException(ByVal Command() As Byte, ByVal ExceptCode As Byte)
        Dim intHLen, intCRCLen, intLastData, intStart As Integer
        ' Exception Send (intSlave Address/Func + 128/ ExceptCode/ CRC16)
        ' Get Command Header Length
        GetHeader(Command, intHLen, intCRCLen, intStart)

        intLastData = intHLen
        ' Set Command Send(Exception)
        Dim TxB(intHLen + 1 + intCRCLen) As Byte
        Array.Copy(Command, TxB, intLastData)
        ' Setting the high bit of the function code marks the reply as an exception. For example,
        ' FC03 becomes 0x83.
        TxB(intHLen - 1) = CType((TxB(intHLen - 1) Or CType(&H80, Byte)), Byte)
        TxB(intHLen) = ExceptCode
        intLastData = intHLen + 1
        '-- Set CRC or TCP Header
        If intCRCLen > 0 Then
            If modMbCRC16.CRC16(TxB, intLastData, True) Then intLastData += 2
        Else
            SetLenToTcpHeader(TxB, intHLen, intLastData)
        End If

        SendResponse(TxB, intLastData)

    End Sub

    '-- Received frame contains the byte at index intLast --
    Private Function FrameHolds(ByVal Command() As Byte, ByVal intLast As Integer) As Boolean
        ' Checks against both the bytes actually received for this request and the buffer size.
        Return intLast < pRecvLen AndAlso intLast <= Command.GetUpperBound(0)
    End Function

    Private Sub SendDiagnostics(ByVal Command() As Byte)
        ' FC08 replies by sending the command buffer back as received.
        SendResponse(Command, pRecvLen)
    End Sub

    Private Function SendResponse(ByRef Response() As Byte, ByVal intLen As Integer) As Boolean
        Dim data() As Byte

        ' ASCII Mode if
        If pAsciiMode Then
            ' Converts all but the two CRC bytes of the binary reply to ASCII text.
            Dim strCmd As String = modMbCRC16.RtuToAsc(Response, intLen - 2)
            data = System.Text.Encoding.GetEncoding("Shift_JIS").GetBytes(strCmd, 0, strCmd.Length)
            ' Response is ByRef and may be reallocated here to hold the longer ASCII form.
            If Response.Length < data.Length Then ReDim Response(data.Length - 1)
            Array.Copy(data, Response, data.Length)
            intLen = data.Length
            pAsciiMode = False
        End If

        ' A chained unit marks its reply by adding 64 to the function code and sends it to the
        ' base port, which strips the marker again.
        If pTcpPort > pBasePort Then
            If (Response(0) = modMbMaster.TCP_HEADER1) And (Response(1) = modMbMaster.TCP_HEADER2) Then
                Response(7) = CByte(Response(7) + 64)
            Else
                Response(1) = CByte(Response(1) + 64)
            End If
            Return pMbComm.PutDataUdp(pBasePort, Response, intLen)
        End If

        Return pMbComm.PutData(Response, intLen)

    End Function


#Region " IDisposable Support "
    Private disposedValue As Boolean = False        ' To detect redundant calls

    Protected Overridable Sub Dispose(ByVal disposing As Boolean)
        ' Only the first call disposes pMbComm. Later calls do nothing.
        If Not Me.disposedValue Then
            pMbComm.Dispose()
            ' the slave's thread may outlive it (Mono keeps it): it lets go of the register map
            pMbData = Nothing
            '-- Garbage Collection and dispose unmannaged resorces
            System.GC.Collect()
        End If
        Me.disposedValue = True
    End Sub

#Region " IDisposable Implementation "
    ''-- This code added by Visual Basic to correctly implement the disposable pattern.
    Public Sub Dispose() Implements IDisposable.Dispose
        ' Dispose unmanaged resources
        Dispose(True)
        GC.SuppressFinalize(Me)
    End Sub
#End Region

#End Region


End Class
