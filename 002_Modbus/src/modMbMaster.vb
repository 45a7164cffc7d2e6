' Implements a Modbus master over the ByteComm.frmByteComm link held in mbComm. The public methods
' cover function codes 0x01–0x06, 0x0F, 0x10, 0x14 and 0x15: they build a request in the shared
' bytCommand buffer and hand it to SendRecv, which sends it, reads the reply into a byte buffer
' and retries on timeout or a bad frame. Framing depends on commPortKind: serial and FTDI ports
' get a slave/function header with a CRC16 trailer, and other kinds get an 8-byte header whose
' length field SetLenToTcpHeader fills. AsciiMode turns the RTU frame into text before sending.
' Register reads and writes above reqRegisterMax are split into chunks, which AbortComLoop can
' stop between requests through the modbusCommAbortReq and modbusCommLoop flags. Overloads taking
' modMbRegister entity arrays copy between those arrays, indexed by Modbus address, and byte
' arrays, and then call the byte-array versions.
Option Strict Off
Option Explicit On
Imports System.Threading
Public Class modMbMaster
    Implements IDisposable
    '==========================================================================
    'Modbus Master Class Modul


    Public Delegate Sub mbCommDisposer()

    ''' <summary>
    ''' Port kinds passed to mbComm.PortOpen. Framing code treats MODE_SERIAL and MODE_USB_FTDI
    ''' alike (CRC-terminated frames) and handles every other value, including the initial 0, as the
    ''' TCP-style framed link.
    ''' </summary>
    Public Const MODE_SERIAL As Integer = 1
    Public Const MODE_TCP_CLIENT As Integer = 2
    Public Const MODE_USB_FTDI As Integer = 4

    ''' <summary>
    ''' Two fixed bytes that open every frame SetHeader builds for the TCP-style link. SendRecv
    ''' checks for them in the first two received bytes to detect that reply format.
    ''' </summary>
    Public Const TCP_HEADER1 As Byte = CByte(&HFA)
    Public Const TCP_HEADER2 As Byte = CByte(&H77)
    ''' <summary>
    ''' Set by SendRecv from the exception byte of an exception reply. No shown code clears it, so
    ''' it keeps the code of the most recent exception reply, even after later successful requests.
    ''' </summary>
    Public ModBusLastExceptionCode As Byte

    ''' <summary>
    ''' Chunk limit for the looping register methods. Each request carries at most reqRegisterMax -
    ''' 1 registers, which is 127 with this default.
    ''' </summary>
    Private reqRegisterMax As Integer = 128
    Private reqRegisterMaxEx As Integer = 500

    ''' <summary>
    ''' Created by the constructor and disposed in Dispose. Port setup, opening, closing, buffer
    ''' clearing and all byte I/O go through it.
    ''' </summary>
    Private mbComm As ByteComm.frmByteComm
    Public ReadOnly Property ByteComm() As ByteComm.frmByteComm
        Get
            Return mbComm
        End Get
    End Property

    ''' <summary>
    ''' Selects the framing in SetHeader, in the CRC-versus-length branch of every request builder,
    ''' and the kind OpenPort opens. It stays 0 if neither the kind constructor nor OpenPort
    ''' supplies a value.
    ''' </summary>
    Private commPortKind As Integer = 0

    ''' <summary>
    ''' One request and one reply buffer shared by every request method, so one request must finish
    ''' before the next one builds its frame. SetHeader zero-fills bytCommand at the start of each
    ''' request.
    ''' </summary>
    Private bytCommand(512) As Byte
    Private bytResponse(512) As Byte
    ''' <summary>
    ''' modbusCommLoop is True while a chunk loop or a SendRecv attempt runs. AbortComLoop sets
    ''' modbusCommAbortReq only then, and the flag is consumed (reset) by the next loop or retry
    ''' check that sees it.
    ''' </summary>
    Private modbusCommAbortReq As Boolean
    Private modbusCommLoop As Boolean = False

    ''' <summary>
    ''' SendRecv loops nRetry from 0 to this value, so the default 3 gives up to 4 send attempts per
    ''' request.
    ''' </summary>
    Private pCommandRetryMax As Integer = 3
    ''' <summary>
    ''' Passed unchanged as the wait argument to every ByteComm.GetData call in SendRecv.
    ''' </summary>
    Private pWaitRecvTimerT As Integer = 8000
    ''' <summary>
    ''' Milliseconds for Thread.Sleep after each failed SendRecv attempt. With defaults, a request
    ''' that never gets a reply sleeps 4 × 500 ms in total, plus the GetData waits.
    ''' </summary>
    Private pRetrySleepTime As Integer = 500
    ''' <summary>
    ''' When True, SendRecv converts the RTU frame (without its CRC) to ASCII text before sending.
    ''' </summary>
    Private pAsciiMode As Boolean = False

    Public Property CommandRetryMax() As Integer
        Get
            Return Me.pCommandRetryMax
        End Get
        Set(ByVal Value As Integer)
            Me.pCommandRetryMax = Value
        End Set
    End Property

    Public Property WaitRecvTimerT() As Integer
        Get
            Return Me.pWaitRecvTimerT
        End Get
        Set(ByVal Value As Integer)
            Me.pWaitRecvTimerT = Value
        End Set
    End Property

    Public Property RetrySleepTime() As Integer
        Get
            Return Me.pRetrySleepTime
        End Get
        Set(ByVal Value As Integer)
            Me.pRetrySleepTime = Value
        End Set
    End Property

    Public Property AsciiMode() As Boolean
        Get
            Return Me.pAsciiMode
        End Get
        Set(ByVal Value As Boolean)
            Me.pAsciiMode = Value
        End Set
    End Property

    '==========================================================================
    'Constractor
    '==========================================================================
    Public Sub New(Optional ByVal dbgForm As Boolean = False)
        ' Creates the communication object. The dbgForm flag is passed straight to its
        ' constructor.
        mbComm = New ByteComm.frmByteComm(dbgForm)
    End Sub

    Public Sub New(ByVal kind As Integer, Optional ByVal dbgForm As Boolean = False)
        Me.New(dbgForm)
        ' Stores the port kind after the chained constructor has created mbComm, so OpenPort can
        ' later be called with no argument.
        commPortKind = kind
    End Sub

    '==========================================================================
    'Port Control Function
    '==========================================================================
    Public Sub SetSerPortParam(ByVal PortName As String, ByVal BaudRate As String, ByVal Parity As String, _
      ByVal DataBits As String, ByVal StopBits As String, Optional ByVal Dtr As Boolean = False, Optional ByVal Rts As Boolean = False)
        Call mbComm.SetSerPortParam(PortName, BaudRate, Parity, DataBits, StopBits, Dtr, Rts)
    End Sub

    Public Sub SetTcpPortParam(ByVal IPAddr As String, ByVal PortNo As String, Optional ByVal BasePort As Integer = 6565)
        Call mbComm.SetTcpPortParam(IPAddr, PortNo, BasePort)
    End Sub

    Public Function OpenPort(Optional ByVal PortKind As Integer = 0) As Boolean
        ' A positive PortKind replaces the stored kind and also changes the framing of every later
        ' request. Zero or a negative value keeps the kind given earlier.
        If PortKind > 0 Then commPortKind = PortKind
        OpenPort = mbComm.PortOpen(commPortKind, False)
    End Function

    Public Sub ClosePort()
        Call mbComm.PortClose()
    End Sub

    Public Sub AbortComLoop()
        ' Only raises the request while a loop is marked active, so a call made while idle leaves
        ' no pending request that could cancel a later operation.
        If modbusCommLoop Then modbusCommAbortReq = True
    End Sub

    Public Function IsAbortComLoop() As Boolean
        ' Returns whether a communication loop is currently marked active, not whether an abort
        ' was requested.
        IsAbortComLoop = modbusCommLoop
    End Function

    '==========================================================================
    'Modbus Function (byte array)
    '==========================================================================
    '----- 0x01 Read Coil Status, 0x02 Read Input Status -----

    Public Function ReadCoilStatus(ByVal SlvAdr As Integer, ByVal Address As Integer, ByVal Num As Integer, ByRef Data() As Byte, Optional ByRef RetNum As Integer = 0, Optional ByVal offset As Integer = 0) As Boolean
        ' Doubles offset, so the first coil lands at Data(2 × offset). ReadInputStatus uses offset
        ' as given.
        offset *= 2
        Dim i, ix, BytePosix, BitPosix As Integer
        ReadCoilStatus = False
        ' Number of packed bytes the reply must carry: for Num = 10, 1 + Int(9 / 8) = 2.
        ' Dat(BytePosix) then has one spare element, which leaves room for the bounds check in
        ' ReadFunc01_04.
        BytePosix = 1 + Int((Num - 1) / 8)
        Dim Dat(BytePosix) As Byte
        ' ReadFunc01_04 returns the reply's data byte count, or 0 on failure, so anything shorter
        ' than the packed size counts as failure and leaves Data untouched.
        If ReadFunc01_04(SlvAdr, &H1, Address, Num, Dat) >= BytePosix Then
            For i = 0 To Num - 1
                ' Coils are packed least significant bit first: coil 9 is byte Int(9 / 8) = 1, bit
                ' 9 Mod 8 = 1, tested with mask 2. The result is one byte per coil, 0 or 1.
                BytePosix = Int(i / 8)
                BitPosix = i Mod 8
                If (Dat(BytePosix) And 2 ^ BitPosix) <> 0 Then
                    Data(offset + i) = CByte(1)
                Else
                    Data(offset + i) = CByte(0)
                End If
            Next i
            RetNum = Num
            ReadCoilStatus = True
        End If
    End Function

    ''' <summary>
    ''' Same unpacking as the byte-array ReadCoilStatus, but with function 0x02 and the offset taken
    ''' as an element index without doubling.
    ''' </summary>
    Public Function ReadInputStatus(ByVal SlvAdr As Integer, ByVal Address As Integer, ByVal Num As Integer, ByRef Data() As Byte, Optional ByRef RetNum As Integer = 0, Optional ByVal offset As Integer = 0) As Boolean
        Dim i, ix, BytePosix, BitPosix As Integer
        ReadInputStatus = False
        BytePosix = 1 + Int((Num - 1) / 8)
        Dim Dat(BytePosix) As Byte
        If ReadFunc01_04(SlvAdr, &H2, Address, Num, Dat, 0) >= BytePosix Then
            For i = 0 To Num - 1
                BytePosix = Int(i / 8)
                BitPosix = i Mod 8
                If (Dat(BytePosix) And 2 ^ BitPosix) <> 0 Then
                    Data(offset + i) = CByte(1)
                Else
                    Data(offset + i) = CByte(0)
                End If
            Next i
            RetNum = Num
            ReadInputStatus = True
        End If
    End Function

    '----- 0x03 Read Holding Register, 0x04 Read Input Register  -----

    Public Function ReadHoldingRegister(ByVal SlvAdr As Integer, ByVal Address As Integer, ByVal Num As Integer, ByRef Data() As Byte, Optional ByRef RetNum As Integer = 0, Optional ByVal offset As Integer = 0) As Boolean
        ' One chunk is at most 127 registers, i.e. 254 bytes, so the 256-byte localDt can hold it.
        Dim localDt(255) As Byte
        ' Converts offset from registers to bytes, because Data holds two bytes per register.
        offset *= 2
        Dim ix, IxEx As Integer
        Dim ixByte As Integer = 0
        Dim reqNum As Integer = Num
        Dim ret As Boolean
        ReadHoldingRegister = False
        ' Splits the request into chunks: Num = 300 gives requests of 127, 127 and 46 registers at
        ' Address, Address + 127 and Address + 254. If Num is 0 or less, no request is sent and
        ' the result is False.
        Do While Num > 0
            ' A pending abort ends the loop between chunks and returns True. RetNum then holds
            ' only the registers read so far.
            If modbusCommAbortReq Then
                modbusCommAbortReq = False
                ret = True
                Exit Do
            End If
            modbusCommLoop = True
            ' From Num = reqRegisterMax upward the chunk is reqRegisterMax - 1, and below that the
            ' whole remainder is requested.
            If Num >= reqRegisterMax Then
                IxEx = reqRegisterMax - 1
            Else
                IxEx = Num
            End If
            ret = False
            ' The result of ReadFunc01_04 is a byte count. A smaller value, including 0 for a
            ' failed or exception reply, ends the loop with ret False, and data from earlier
            ' chunks stays in Data.
            If ReadFunc01_04(SlvAdr, &H3, Address, IxEx, localDt) < IxEx Then
                Exit Do
            End If
            For ix = 0 To IxEx * 2 - 1
                Data(offset + ixByte + ix) = localDt(ix)
            Next
            ret = True

            ixByte += IxEx * 2
            Num = Num - IxEx
            Address = Address + IxEx
            ' Running count of registers copied into Data, updated after each successful chunk.
            RetNum = ixByte \ 2
        Loop
        ' Clears the loop marker so AbortComLoop no longer records requests once the transfer is
        ' over.
        modbusCommLoop = False
        Return ret
    End Function

    ''' <summary>
    ''' Same chunking, abort and copy logic as ReadHoldingRegister, sent with function 0x04.
    ''' </summary>
    Public Function ReadInputRegister(ByVal SlvAdr As Integer, ByVal Address As Integer, ByVal Num As Integer, ByRef Data() As Byte, Optional ByRef RetNum As Integer = 0, Optional ByVal offset As Integer = 0) As Boolean
        Dim localDt(255) As Byte
        offset *= 2
        Dim ix, IxEx As Integer
        Dim ixByte As Integer = 0
        Dim reqNum As Integer = Num
        Dim ret As Boolean
        ReadInputRegister = False
        Do While Num > 0
            If modbusCommAbortReq Then
                modbusCommAbortReq = False
                ret = True
                Exit Do
            End If
            modbusCommLoop = True
            If Num >= reqRegisterMax Then
                IxEx = reqRegisterMax - 1
            Else
                IxEx = Num
            End If
            ret = False
            If ReadFunc01_04(SlvAdr, &H4, Address, IxEx, localDt) < IxEx Then
                Exit Do
            End If
            For ix = 0 To IxEx * 2 - 1
                Data(offset + ixByte + ix) = localDt(ix)
            Next
            ret = True

            ixByte += IxEx * 2
            Num = Num - IxEx
            Address = Address + IxEx
            RetNum = ixByte \ 2
        Loop
        modbusCommLoop = False
        Return ret
    End Function

    '----- 0x05 Force Single Coil  -----

    Public Function ForceSingleCoil(ByVal SlvAdr As Integer, ByVal Address As Integer, ByVal Data As Byte) As Boolean
        Dim TmpData(1) As Byte
        ForceSingleCoil = False
        TmpData(0) = 0
        TmpData(1) = 0
        ' Only Data = 1 sends the ON value FF 00. Any other value, including 2, sends 00 00 (OFF).
        If Data = 1 Then TmpData(0) = CByte(&HFF)   ' &HFF00
        ' The 2 is the number of value bytes copied from TmpData after the address.
        If WriteFunc05_06(SlvAdr, &H5, Address, 2, TmpData) Then
            ForceSingleCoil = True
        End If
    End Function

    '----- 0x06 Preset Single Register  -----

    Public Function PresetSingleRegister(ByVal SlvAdr As Integer, ByVal Address As Integer, ByRef Data() As Byte, Optional ByVal offset As Integer = 0) As Boolean
        ' offset counts registers, so the two value bytes sent are Data(2 × offset) and Data(2 ×
        ' offset + 1).
        offset *= 2
        PresetSingleRegister = False
        If WriteFunc05_06(SlvAdr, &H6, Address, 2, Data, offset) Then
            PresetSingleRegister = True
        End If
    End Function

    '==========================================================================
    'Modbus Function (Modbus Register Class)
    '==========================================================================
    '----- 0x01 Read Coil Status, 0x02 Read Input Status -----

    Public Function ReadCoilStatus(ByVal SlvAdr As Integer, ByVal Address As Integer, ByVal Num As Integer, ByRef Data() As modMbRegister.CoilEntity) As Boolean
        Dim i, ix As Integer
        ' Dim jDat(Num) gives Num + 1 elements, one more than the coil count, which the
        ' doubled-offset call with offset 0 fills from index 0.
        Dim jDat(Num) As Byte

        ReadCoilStatus = ReadCoilStatus(SlvAdr, Address, Num, jDat)
        If ReadCoilStatus Then
            For i = 0 To Num - 1
                ' The entity array is indexed by Modbus address, not from zero: Address 100 and
                ' Num 3 fill Data(100) to Data(102), so the array must extend to Address + Num -
                ' 1.
                Data(Address + i).Value = jDat(i)
            Next
        End If
    End Function

    '----- 0x05 Force Single Coil -----

    Public Function ForceSingleCoil(ByVal SlvAdr As Integer, ByVal Address As Integer, ByRef Data As modMbRegister.CoilEntity) As Boolean
        ' The entity's Value goes through the byte overload, so only a stored 1 forces the coil
        ' ON.
        Dim jDat As Byte = Data.Value
        ForceSingleCoil = ForceSingleCoil(SlvAdr, Address, jDat)
    End Function

    '==========================================================================
    'Modbus Function (Modbus Register Class)
    '==========================================================================
    '----- 0x01 Read Coil Status, 0x02 Read Input Status -----

    Public Function ReadInputStatus(ByVal SlvAdr As Integer, ByVal Address As Integer, ByVal Num As Integer, ByRef Data() As modMbRegister.IStsEntity) As Boolean
        Dim i, ix As Integer
        ' The array is one longer than Num, and the byte overload fills indices 0 to Num - 1.
        Dim jDat(Num) As Byte

        ReadInputStatus = ReadInputStatus(SlvAdr, Address, Num, jDat)
        If ReadInputStatus Then
            For i = 0 To Num - 1
                ' Stores into Data at the coil's own address, as the coil overload does.
                Data(Address + i).Value = jDat(i)
            Next
        End If
    End Function

    '----- 0x03 Read Holding Register, 0x04 Read Input Register  -----

    Public Function ReadHoldingRegister(ByVal SlvAdr As Integer, ByVal Address As Integer, ByVal Num As Integer, ByRef Data() As modMbRegister.HRegEntity) As Boolean
        Dim i, ix As Integer
        ' Two bytes per register, with one spare element.
        Dim jDat(Num * 2) As Byte

        ReadHoldingRegister = ReadHoldingRegister(SlvAdr, Address, Num, jDat)
        If ReadHoldingRegister Then
            For i = 0 To Num - 1
                ' The first byte of each register pair in the reply is stored as HiByte and the
                ' second as LoByte.
                Data(Address + i).HiByte = jDat(i * 2)
                Data(Address + i).LoByte = jDat(i * 2 + 1)
            Next
        End If
    End Function

    ''' <summary>
    ''' Mirrors the holding-register entity overload but reads through function 0x04.
    ''' </summary>
    Public Function ReadInputRegister(ByVal SlvAdr As Integer, ByVal Address As Integer, ByVal Num As Integer, ByRef Data() As modMbRegister.IRegEntity) As Boolean
        Dim i As Integer
        Dim jDat(Num * 2) As Byte

        ReadInputRegister = ReadInputRegister(SlvAdr, Address, Num, jDat)
        If ReadInputRegister Then
            For i = 0 To Num - 1
                Data(Address + i).HiByte = jDat(i * 2)
                Data(Address + i).LoByte = jDat(i * 2 + 1)
            Next
        End If
    End Function

    '----- 0x06 Preset Single Register  -----

    Public Function PresetSingleRegister(ByVal SlvAdr As Integer, ByVal Address As Integer, ByRef Data As modMbRegister.HRegEntity) As Boolean
        ' Builds the two-byte value as HiByte then LoByte and sends it with offset 0.
        Dim jDat(1) As Byte
        jDat(0) = Data.HiByte
        jDat(1) = Data.LoByte
        PresetSingleRegister = PresetSingleRegister(SlvAdr, Address, jDat)
    End Function

    '----- 0x0F Force Multiple Coils  -----

    Public Function ForceMultipleCoils(ByVal slvAdr As Integer, ByVal address As Integer, ByVal num As Integer, ByRef data() As Byte, Optional ByVal offset As Integer = 0) As Boolean
        Dim i As Integer

        ' Number of packed data bytes: num = 10 gives Int(9 / 8) + 1 = 2. The whole set goes out
        ' in a single frame without chunking, so num is limited by the 513-byte bytCommand and by
        ' the one-byte count field.
        Dim bytenum As Integer = Int((num - 1) / 8) + 1

        Dim bytePos As Integer
        Dim bitPos As Integer

        ' offset is doubled here as in the byte-array ReadCoilStatus, so coil i is read from
        ' Data(2 × offset + i).
        offset *= 2
        ForceMultipleCoils = False

        'send command
        Dim idxBuf As Integer = SetHeader(slvAdr, &HF, bytCommand)
        Dim idxCmd As Integer
        With Me
            idxCmd = idxBuf
            ' Request body: start address, coil count, byte count, then the packed bits. Each
            ' number is written as the LongToByteHi byte followed by the LongToByteLo byte.
            bytCommand(idxCmd) = LongToByteHi(address)
            idxCmd += 1
            bytCommand(idxCmd) = LongToByteLo(address)
            idxCmd += 1

            bytCommand(idxCmd) = LongToByteHi(num)
            idxCmd += 1
            bytCommand(idxCmd) = LongToByteLo(num)
            idxCmd += 1

            ' CByte needs bytenum to be at most 255, that is num up to 2040.
            bytCommand(idxCmd) = CByte(bytenum)
            idxCmd += 1

            For i = 0 To num - 1

                ' Packs coils least significant bit first: coil 9 sets bit 1 (value 2) of the
                ' second data byte.
                bytePos = Int(i / 8)
                bitPos = i Mod 8

                ' The OR branch can build on zero because SetHeader cleared the whole bytCommand
                ' buffer before this frame.
                If data(offset + i) = 0 Then
                    bytCommand(idxCmd + bytePos) = bytCommand(idxCmd + bytePos) And Not CByte(2 ^ bitPos)
                Else
                    bytCommand(idxCmd + bytePos) = bytCommand(idxCmd + bytePos) Or CByte(2 ^ bitPos)
                End If
            Next i
            idxCmd += bytenum

            ' Serial-type links add the two CRC16 bytes after the data. The TCP-style link instead
            ' stores the body length in header bytes 4 and 5.
            If .commPortKind = MODE_SERIAL Or .commPortKind = MODE_USB_FTDI Then
                If CRC16(bytCommand, idxCmd, True) Then 'Append 2Byte
                    idxCmd += 2
                End If
            Else
                SetLenToTcpHeader(bytCommand, idxBuf, idxCmd)
            End If

            ' The reply lands in the shared bytResponse. SendRecv returns 0 after all attempts
            ' fail, which leaves this function returning False.
            Dim lRet As Integer = .SendRecv(bytCommand, idxCmd, bytResponse)
            ' Any reply but an exception reply counts as success.
            If lRet > 0 AndAlso (bytResponse(idxBuf - 1) And &H80) = 0 Then
                ForceMultipleCoils = True 'Response OK
            End If
        End With

    End Function


    Public Function ForceMultipleCoils(ByVal SlvAdr As Integer, ByVal Address As Integer, ByVal Num As Integer, ByRef Data() As modMbRegister.CoilEntity) As Boolean
        Dim i As Integer
        ' Holds the coil values in address order for the byte overload; the extra element is
        ' unused.
        Dim jDat(Num) As Byte

        For i = 0 To Num - 1
            ' Reads from Data(Address + i), matching the address-indexed layout used by the read
            ' overloads.
            jDat(i) = Data(Address + i).Value
        Next
        ForceMultipleCoils = ForceMultipleCoils(SlvAdr, Address, Num, jDat)
    End Function


    '----- 0x10 Preset Multiple Registers  -----

    Public Function PresetMultipleRegisters(ByVal SlvAdr As Integer, ByVal Address As Integer, ByVal Num As Integer, ByRef Data() As Byte, Optional ByRef RetNum As Integer = 0, Optional ByVal offset As Integer = 0) As Boolean
        ' Receives the two-byte register quantity that the slave echoes in a successful reply.
        Dim localDt(1) As Byte
        offset *= 2
        Dim ix, IxEx As Integer
        Dim bytenum As Integer
        Dim reqNum As Integer = Num
        Dim ret As Boolean
        PresetMultipleRegisters = False
        Do While Num > 0
            If modbusCommAbortReq Then
                modbusCommAbortReq = False
                ret = True
                Exit Do
            End If
            modbusCommLoop = True
            ' Same chunk sizing as the reads: at most reqRegisterMax - 1 registers per request.
            If Num >= reqRegisterMax Then
                IxEx = reqRegisterMax - 1
            Else
                IxEx = Num
            End If

            '送信コマンド作成
            'send command
            Dim idxBuf As Integer = SetHeader(SlvAdr, &H10, bytCommand)
            Dim idxCmd As Integer
            With Me
                idxCmd = idxBuf
                bytCommand(idxCmd) = LongToByteHi(Address)
                idxCmd += 1
                bytCommand(idxCmd) = LongToByteLo(Address)
                idxCmd += 1

                bytCommand(idxCmd) = LongToByteHi(IxEx)
                idxCmd += 1
                bytCommand(idxCmd) = LongToByteLo(IxEx)
                idxCmd += 1

                ' Two bytes per register. A chunk of 127 registers sends byte count 254.
                bytenum = IxEx * 2
                bytCommand(idxCmd) = CByte(bytenum)
                idxCmd += 1

                ' offset is a byte index into Data here. It advances by the chunk's byte count, so
                ' the next chunk continues where this one ended.
                For ix = 0 To bytenum - 1
                    bytCommand(idxCmd + ix) = Data(offset + ix)
                Next
                offset += bytenum
                idxCmd += bytenum

                ' Adds the CRC on serial-type links, or fills the header length field otherwise,
                ' as the other builders do.
                If .commPortKind = MODE_SERIAL Or .commPortKind = MODE_USB_FTDI Then
                    If CRC16(bytCommand, idxCmd, True) Then 'Append 2Byte
                        idxCmd += 2
                    End If
                Else
                    SetLenToTcpHeader(bytCommand, idxBuf, idxCmd)
                End If
            End With

            '送信・応答待ち
            'send-recv
            ret = False
            ' ret is set False before the exchange, so any exit below ends the whole operation
            ' with False, even after earlier chunks succeeded.
            Dim lRet As Integer = SendRecv(bytCommand, idxCmd, bytResponse)

            ' A reply counts only if SendRecv returned data and the function-code byte at idxBuf -
            ' 1 lacks the 0x80 exception bit.
            If lRet > 0 AndAlso (bytResponse(idxBuf - 1) And &H80) = 0 Then
                localDt(0) = bytResponse(idxBuf + 2)
                localDt(1) = bytResponse(idxBuf + 3)

                '応答チェック
                'response check
                ix = ByteHiLoToULong(localDt(0), localDt(1))
                ' The reply carries the echoed start address at idxBuf and idxBuf + 1, and the
                ' quantity at idxBuf + 2 and + 3. A quantity different from the chunk size stops
                ' the transfer.
                If IxEx <> ix Then
                    Exit Do
                End If
                ret = True

                ' Moves to the next chunk. RetNum is not updated by this method.
                Num = Num - IxEx
                Address = Address + IxEx
            Else
                Exit Do
            End If
        Loop
        modbusCommLoop = False
        Return ret

    End Function

    Public Function PresetMultipleRegisters(ByVal SlvAdr As Integer, ByVal Address As Integer, ByVal Num As Integer, ByRef Data() As modMbRegister.HRegEntity) As Boolean
        ' Flattens registers Address to Address + Num - 1 into HiByte/LoByte pairs starting at
        ' index 0, which the byte overload then sends with offset 0.
        Dim localDt(Num * 2) As Byte
        For i As Integer = 0 To Num - 1
            localDt(i * 2) = Data(Address + i).HiByte
            localDt(i * 2 + 1) = Data(Address + i).LoByte
        Next
        ' Num larger than 127 is chunked by the byte overload, and each chunk takes its data from
        ' the matching part of localDt.
        PresetMultipleRegisters = PresetMultipleRegisters(SlvAdr, Address, Num, localDt)
    End Function

    '----- 0x14 Read General Reference  -----
    Public Function ReadGeneralRefernce(ByVal SlvAdr As Integer, ByVal FileNum As Integer, ByVal Address As Integer, ByVal Num As Integer, _
    ByRef Data() As Byte, Optional ByRef RetNum As Integer = 0, Optional ByVal offset As Integer = 0) As Boolean
        ' offset counts registers, and ixByte counts bytes already stored after it.
        offset *= 2
        Dim ix, IxEx As Integer
        Dim reqNum, ixByte As Integer
        Dim ret As Boolean
        ReadGeneralRefernce = False
        reqNum = Num
        ixByte = 0
        Do While Num > 0
            If modbusCommAbortReq Then
                modbusCommAbortReq = False
                ret = True
                Exit Do
            End If
            modbusCommLoop = True
            ' Chunks of at most reqRegisterMax - 1 registers, with the abort check before each
            ' one, as in the register reads.
            If Num >= reqRegisterMax Then
                IxEx = reqRegisterMax - 1
            Else
                IxEx = Num
            End If
            '送信コマンド作成
            'send command
            Dim idxBuf As Integer = SetHeader(SlvAdr, &H14, bytCommand)
            Dim idxCmd As Integer
            With Me
                idxCmd = idxBuf
                ' The body starts with the fixed byte 6, followed by file number, starting address
                ' and register count, each as a two-byte pair.
                bytCommand(idxCmd) = 6
                idxCmd += 1
                ' FileNum is sent as given. The entity overload passes its own index plus 1.
                bytCommand(idxCmd) = LongToByteHi(FileNum)
                idxCmd += 1
                bytCommand(idxCmd) = LongToByteLo(FileNum)
                idxCmd += 1

                bytCommand(idxCmd) = LongToByteHi(Address)
                idxCmd += 1
                bytCommand(idxCmd) = LongToByteLo(Address)
                idxCmd += 1

                ' Register count of this chunk, i.e. the data length that the response check
                ' expects doubled.
                bytCommand(idxCmd) = LongToByteHi(IxEx)
                idxCmd += 1
                bytCommand(idxCmd) = LongToByteLo(IxEx)
                idxCmd += 1

                If .commPortKind = MODE_SERIAL Or .commPortKind = MODE_USB_FTDI Then
                    If CRC16(bytCommand, idxCmd, True) Then 'Append 2Byte
                        idxCmd += 2
                    End If
                Else
                    SetLenToTcpHeader(bytCommand, idxBuf, idxCmd)
                End If
            End With

            '送信・応答待ち
            'send-recv
            ret = False
            Dim lRet As Integer = SendRecv(bytCommand, idxCmd, bytResponse)

            If lRet > 0 Then
                ' The byte at idxBuf must equal twice the chunk size (10 registers → 20), and the
                ' function code must not carry the exception bit. The data bytes follow that count
                ' byte.
                If bytResponse(idxBuf) = IxEx * 2 AndAlso (bytResponse(idxBuf - 1) And &H80) = 0 Then '1File分の応答
                    lRet = bytResponse(idxBuf)
                    For ix = 0 To lRet - 1
                        ' Copies the lRet data bytes into Data after the bytes already stored, so
                        ' chunk data ends up contiguous.
                        Data(offset + ixByte) = bytResponse(idxBuf + 1 + ix)
                        ixByte += 1
                    Next
                    ret = True

                    Num = Num - IxEx
                    Address = Address + IxEx
                    ' Registers stored so far. After an abort or failure it reports only completed
                    ' chunks.
                    RetNum = (ixByte) \ 2
                Else
                    Exit Do
                End If
            Else
                Exit Do
            End If
        Loop
        modbusCommLoop = False
        Return ret
    End Function

    Public Function ReadGeneralReffernce(ByVal SlvAdr As Integer, ByVal FileNum As Integer, ByVal Address As Integer, ByVal Num As Integer, _
        ByRef Data(,) As modMbRegister.ExMFEntity) As Boolean
        ' Staging buffer of Num × 2 + 1 bytes for the byte overload, filled from index 0.
        Dim localDt(Num * 2) As Byte
        Dim ix As Integer
        Dim ret As Boolean

        ' The request uses file number FileNum + 1, while the data goes into the first dimension
        ' at FileNum: index 0 holds file 1.
        ret = ReadGeneralRefernce(SlvAdr, FileNum + 1, Address, Num, localDt)
        If ret Then
            For ix = 0 To Num - 1
                ' Stores each register pair at Data(FileNum, Address + ix), so the second
                ' dimension is indexed by address.
                Data(FileNum, Address + ix).HiByte = localDt(ix * 2)
                Data(FileNum, Address + ix).LoByte = localDt(ix * 2 + 1)
            Next
        End If

        ReadGeneralReffernce = ret
    End Function

    '----- &H15 Write General Reference  -----
    Public Function WriteGeneralRefernce(ByVal SlvAdr As Integer, ByVal FileNum As Integer, ByVal Address As Integer, ByVal Num As Integer, _
    ByRef Data() As Byte, Optional ByVal offset As Integer = 0) As Boolean
        ' Receives the two bytes of the reply that the check below compares with the chunk size.
        Dim localDt(1) As Byte
        offset *= 2
        Dim ix, IxEx As Integer
        Dim bytenum As Integer
        Dim reqNum As Integer
        Dim ixByte As Integer
        Dim ret As Boolean
        WriteGeneralRefernce = False
        reqNum = Num
        ixByte = 0
        Do While Num > 0
            If modbusCommAbortReq Then
                modbusCommAbortReq = False
                ret = True
                Exit Do
            End If
            modbusCommLoop = True
            If Num >= reqRegisterMax Then
                IxEx = reqRegisterMax - 1
            Else
                IxEx = Num
            End If

            '送信コマンド作成
            'send command
            Dim idxBuf As Integer = SetHeader(SlvAdr, &H15, bytCommand)
            Dim idxCmd As Integer
            With Me
                idxCmd = idxBuf
                ' Body layout: file number, address, register count, byte count, then the register
                ' bytes. There is no leading constant byte as in the 0x14 request.
                bytCommand(idxCmd) = LongToByteHi(FileNum)
                idxCmd += 1
                bytCommand(idxCmd) = LongToByteLo(FileNum)
                idxCmd += 1

                bytCommand(idxCmd) = LongToByteHi(Address)
                idxCmd += 1
                bytCommand(idxCmd) = LongToByteLo(Address)
                idxCmd += 1

                bytCommand(idxCmd) = LongToByteHi(IxEx)
                idxCmd += 1
                bytCommand(idxCmd) = LongToByteLo(IxEx)
                idxCmd += 1

                ' Two bytes per register. CByte limits this to 255, which the 127-register chunk
                ' limit keeps (254 bytes).
                bytenum = IxEx * 2
                bytCommand(idxCmd) = CByte(bytenum)
                idxCmd += 1

                ' Copies the next IxEx × 2 bytes; ixByte carries the position across chunks.
                Dim lcnt = IxEx * 2 - 1
                For ix = 0 To lcnt
                    bytCommand(idxCmd) = Data(offset + ixByte)
                    idxCmd += 1
                    ixByte += 1
                Next
                If .commPortKind = MODE_SERIAL Or .commPortKind = MODE_USB_FTDI Then
                    If CRC16(bytCommand, idxCmd, True) Then 'Append 2Byte
                        idxCmd += 2
                    End If
                Else
                    SetLenToTcpHeader(bytCommand, idxBuf, idxCmd)
                End If
            End With

            '送信・応答待ち
            'send-recv
            ret = False
            Dim lRet As Integer = SendRecv(bytCommand, idxCmd, bytResponse)

            If lRet > 0 AndAlso (bytResponse(idxBuf - 1) And &H80) = 0 Then
                ' The reply bytes at idxBuf + 4 and + 5 are read as the register count and must
                ' equal the chunk size, otherwise the transfer stops with False.
                localDt(0) = bytResponse(idxBuf + 4)        'データバイト数
                localDt(1) = bytResponse(idxBuf + 5)
                '応答チェック
                'response check
                lRet = ByteHiLoToULong(localDt(0), localDt(1))
                If IxEx <> lRet Then
                    Exit Do
                End If
                ret = True

                Num = Num - IxEx
                Address = Address + IxEx
            Else
                Exit Do
            End If
        Loop
        modbusCommLoop = False
        Return ret
    End Function

    Public Function WriteGeneralReffernce(ByVal SlvAdr As Integer, ByVal FileNum As Integer, ByVal Address As Integer, ByVal Num As Integer, _
        ByRef Data(,) As modMbRegister.ExMFEntity) As Boolean
        ' Packs each register's HiByte and LoByte from row FileNum, columns Address onward.
        Dim localDt(Num * 2) As Byte
        Dim ix As Integer
        For ix = 0 To Num - 1
            localDt(ix * 2) = Data(FileNum, Address + ix).HiByte
            localDt(ix * 2 + 1) = Data(FileNum, Address + ix).LoByte
        Next

        ' Like the read overload, it uses file number FileNum + 1 in the request for array row
        ' FileNum.
        WriteGeneralReffernce = WriteGeneralRefernce(SlvAdr, FileNum + 1, Address, Num, localDt)
    End Function


    '==========================================================================
    'Modbus Support Function
    '==========================================================================

    '----- MTB Header  -----
    Private Function SetHeader(ByVal SlvAdr As Integer, ByVal FncCode As Integer, ByRef Command() As Byte) As Object
        ' Zero-fills the entire command buffer, not just the header, so fields that builders skip
        ' are 0. The result is declared Object and reaches Integer variables through the implicit
        ' conversion that Option Strict Off allows.
        Dim idx As Integer
        With Me
            For idx = LBound(Command) To UBound(Command)
                Command(idx) = CByte(0)
            Next

            ' Serial-type frames start with slave address and function code, so body data begins
            ' at index 2 and the function code of the reply is at index 1.
            If .commPortKind = MODE_SERIAL Or .commPortKind = MODE_USB_FTDI Then
                Command(0) = CByte(SlvAdr And &HFF)
                Command(1) = CByte(FncCode And &HFF)
                SetHeader = 2
            Else
                ' TCP-style header: two marker bytes, two zero bytes, a two-byte length that
                ' SetLenToTcpHeader fills later, then slave and function, so body data begins at
                ' index 8.
                Command(0) = TCP_HEADER1
                Command(1) = TCP_HEADER2
                Command(2) = CByte(0)
                Command(3) = CByte(0)   'code
                Command(4) = CByte(0)   'len
                Command(5) = CByte(0)
                Command(6) = CByte(SlvAdr And &HFF)
                Command(7) = CByte(FncCode And &HFF)
                SetHeader = 8
            End If
        End With
    End Function

    '----- set the TCP Header Length  -----
    Private Sub SetLenToTcpHeader(ByRef Command() As Byte, ByVal HLen As Integer, ByVal SLen As Integer)
        Dim tmpi As Integer
        ' Length counts the slave and function bytes plus the body: a read request with idxBuf 8
        ' and idxCmd 12 gets 12 - 8 + 2 = 6.
        tmpi = SLen - HLen + 2
        Command(4) = LongToByteHi(tmpi)
        Command(5) = LongToByteLo(tmpi)
    End Sub

    '----- 0x01 Read Coil Status, 0x02 Read Input Status -----
    Private Function ReadFunc01_04(ByVal SlvAdr As Integer, ByVal FncCode As Integer, ByVal Address As Integer, ByVal Num As Integer, _
                                                        ByRef Data() As Byte, Optional ByVal offset As Integer = 0) As Long
        ' Returns the reply's data byte count, not an item count, or 0 when no valid reply arrived
        ' or the data would not fit.
        Dim ix, RetNum, datPos As Integer
        ReadFunc01_04 = 0

        'Command
        Dim idxBuf As Integer = SetHeader(SlvAdr, FncCode, bytCommand)
        Dim idxCmd As Integer
        With Me
            idxCmd = idxBuf
            bytCommand(idxCmd) = LongToByteHi(Address)
            idxCmd += 1
            bytCommand(idxCmd) = LongToByteLo(Address)
            idxCmd += 1
            ' Num is a quantity of coils, inputs or registers, sent as a two-byte pair after the
            ' address.
            bytCommand(idxCmd) = LongToByteHi(Num)
            idxCmd += 1
            bytCommand(idxCmd) = LongToByteLo(Num)
            idxCmd += 1

            If .commPortKind = MODE_SERIAL Or .commPortKind = MODE_USB_FTDI Then
                If CRC16(bytCommand, idxCmd, True) Then 'Append 2Byte
                    idxCmd += 2
                End If
            Else
                SetLenToTcpHeader(bytCommand, idxBuf, idxCmd)
            End If

            'send-recv
            Dim response1(512) As Byte
            ' Uses a local reply buffer rather than the shared bytResponse.
            RetNum = .SendRecv(bytCommand, idxCmd, response1)
            If RetNum > 0 AndAlso (response1(idxBuf - 1) And &H80) = 0 Then
                ' The byte after the function code (index 2 serial, index 8 TCP-style) is the
                ' number of data bytes.
                datPos = response1(idxBuf)          'データバイト数  Response(2)
                ' Rejects a count that would overrun Data from offset or read past the 513-byte
                ' reply buffer, and returns 0 in that case.
                If datPos > Data.Length - offset OrElse idxBuf + datPos >= response1.Length Then
                    Exit Function
                End If
                For ix = 0 To datPos - 1
                    Data(offset + ix) = response1(ix + idxBuf + 1)
                Next
                ' Hands back the byte count: 10 holding registers return 20, and 10 coils return
                ' 2.
                ReadFunc01_04 = datPos
            End If
        End With
    End Function

    '----- 0x05 Force Single Coil, 0x06 Preset Single Register  -----
    Private Function WriteFunc05_06(ByVal SlvAdr As Integer, ByVal FncCode As Integer, ByVal Address As Integer, ByVal Num As Integer, _
                                ByRef Data() As Byte, Optional ByVal offset As Integer = 0) As Boolean
        Dim ix As Integer
        Dim RetNum As Integer
        ' Returns True only when the reply length equals the request length, which is the case for
        ' a full echo of address and value.
        WriteFunc05_06 = False

        '送信コマンド作成
        'send command
        Dim idxBuf As Integer = SetHeader(SlvAdr, FncCode, bytCommand)
        Dim idxCmd As Integer
        With Me
            idxCmd = idxBuf
            ' Body: two address bytes, then Num bytes from Data starting at offset.
            bytCommand(idxCmd) = LongToByteHi(Address)
            idxCmd += 1
            bytCommand(idxCmd) = LongToByteLo(Address)
            idxCmd += 1
            ' 送信値
            'send data
            For ix = 0 To Num - 1
                ' Callers pass Num = 2, so two value bytes follow the address.
                bytCommand(idxCmd + ix) = Data(offset + ix)
            Next
            idxCmd += Num
            If .commPortKind = MODE_SERIAL Or .commPortKind = MODE_USB_FTDI Then
                If CRC16(bytCommand, idxCmd, True) Then 'Append 2Byte
                    idxCmd += 2
                End If
            Else
                SetLenToTcpHeader(bytCommand, idxBuf, idxCmd)
            End If

            '送信・応答待ち
            'send-recv
            RetNum = .SendRecv(bytCommand, idxCmd, bytResponse)
            '応答チェック（送信値と応答値との比較）
            'response check (sent data is same as response data)
            If idxCmd = RetNum Then
                ' Serial: 2 header + 2 address + 2 value + 2 CRC = 8 sent, and an echo of 8 is
                ' received. TCP-style: 12 sent, and a reply with length field 6 gives 6 + 6 = 12.
                WriteFunc05_06 = True
            End If
        End With
    End Function

    '----- comunicate func -----
    '   return - length of receive data
    Private Function SendRecv(ByRef Command() As Byte, ByVal Slen As Integer, ByRef response() As Byte) As Integer
        Dim i As Integer
        Dim RetNum, rDatLen As Integer
        ' Keeps an unmodified copy of the RTU frame, so ASCII conversion on every attempt starts
        ' from the binary request and not from text written into Command on an earlier attempt.
        Dim bytCode(Command.Length - 1) As Byte
        Array.Copy(Command, bytCode, Command.Length)

        With Me
            Dim dataLen As Integer = Slen

            Dim nRetry As Integer
            SendRecv = 0
            ' Runs pCommandRetryMax + 1 attempts. A successful reply leaves through Exit For with
            ' rDatLen intact, while each failed attempt passes Com_Fail, which zeroes it.
            For nRetry = 0 To .pCommandRetryMax

                ' A pending abort ends the exchange at once with result 0 and consumes the
                ' request.
                If modbusCommAbortReq Then
                    modbusCommAbortReq = False
                    Exit Function
                End If

                modbusCommLoop = True

                'Send command
                .ByteComm.ClearBuf()

                ' dataLen - 2 leaves out the two CRC bytes already appended to the RTU frame. The
                ' text is converted to bytes with code page 932.
                If .pAsciiMode Then
                    Dim bret As String = RtuToAsc(bytCode, dataLen - 2)
                    Dim bAsc() As Byte = Text.Encoding.GetEncoding(932).GetBytes(bret.ToCharArray)
                    ' Command is ByRef and callers pass bytCommand, so when the text is longer the
                    ' ReDim replaces the class buffer with a larger array.
                    If bytCode.Length < bAsc.Length Then ReDim Command(bAsc.Length - 1)
                    Array.Copy(bAsc, Command, bAsc.Length)
                    Slen = bAsc.Length
                End If

                '通信データ送出
                'Send data
                If .ByteComm.PutData(Command, Slen) <> True Then
                    ' A failed send ends the exchange with result 0 without retrying.
                    Exit Function
                End If
                '*** Write End ***

                'Recv ACK Header
                RetNum = .ByteComm.GetData(response, 2, .pWaitRecvTimerT, 0)
                ' Nothing received within the wait goes to the retry path. The reply format is
                ' chosen from the first two bytes.
                If RetNum > 0 Then
                    rDatLen = RetNum
                    If rDatLen = 2 Then
                        If response(0) = TCP_HEADER1 And response(1) = TCP_HEADER2 Then 'TCP Mode
                            ' Reads the rest of the 6-byte header; the length field is at bytes 4
                            ' and 5.
                            RetNum = .ByteComm.GetData(response, 4, .pWaitRecvTimerT, rDatLen)
                            If RetNum <= 0 Then GoTo Com_Fail
                            rDatLen += RetNum
                            ' The length counts the bytes after the header: a read of 2 registers
                            ' reports 7 (slave, function, count, 4 data bytes), for 13 bytes in
                            ' total.
                            RetNum = ByteHiLoToULong(response(4), response(5)) 'Get data count
                            ' Drops a length that would not fit in the rest of the buffer, for
                            ' example above 507 with the 513-byte buffers, and retries.
                            If RetNum < 0 OrElse RetNum > response.Length - rDatLen Then
                                .ByteComm.ClearBuf()
                                rDatLen = 0
                                GoTo Com_Fail
                            End If
                            RetNum = .ByteComm.GetData(response, RetNum, .pWaitRecvTimerT, rDatLen)
                            If RetNum <= 0 Then GoTo Com_Fail
                            rDatLen += RetNum

                            ' The TCP-style reply has no CRC. Its function code is at byte 7, and
                            ' an exception reply keeps its code from byte 8. Both cases end the
                            ' retries.
                            If (response(7) And CByte(&H80)) = 0 Then
                                'ACK
                            Else
                                .ModBusLastExceptionCode = response(8)
                            End If

                            Exit For
                        ElseIf response(0) = CByte(&H3A) Then 'FC_ASCII(":")
                            Dim bytens(0) As Byte
                            Dim tmpstr As String
                            bytens(0) = 0
                            ' The buffer grows when the text is longer than the reply array.
                            ' Because response is ByRef, the caller's array (bytResponse or
                            ' response1) is replaced by the larger one.
                            Do While bytens(0) <> &HA 'FC_LF
                                If .ByteComm.GetData(bytens, 1, .pWaitRecvTimerT, 0) <= 0 Then
                                    Exit Do
                                End If
                                If response.Length <= rDatLen Then
                                    ReDim Preserve response(rDatLen)
                                End If
                                response(rDatLen) = bytens(0)
                                rDatLen += 1
                            Loop
                            ' The last two received bytes are left out of the text passed to
                            ' AscToRtu, which rewrites response with the binary frame.
                            tmpstr = Text.Encoding.GetEncoding(932).GetString(response, 0, rDatLen - 2)
                            'Ascii to Rtu
                            If AscToRtu(tmpstr, response) = False Then
                                .ByteComm.ClearBuf()
                                rDatLen = 0
                                GoTo Com_Fail
                            End If
                            ' Converts the text length: 17 received bytes give (17 - 1) \ 2 = 8.
                            ' The ASCII path skips the CRC16 check below.
                            rDatLen = (rDatLen - 1) \ 2
                        Else
                            ' An RTU exception reply keeps its code in ModBusLastExceptionCode,
                            ' drops pending input and ends retrying. SendRecv then returns 2, the
                            ' address and function code.
                            If (response(1) And CByte(&H80)) <> 0 Then
                                .ByteComm.GetData(response, 1, .pWaitRecvTimerT, rDatLen)
                                .ModBusLastExceptionCode = response(2)
                                .ByteComm.ClearBuf()
                                Exit For
                            End If
                            ' The remaining length of a serial reply depends on the function code.
                            ' Codes not listed read nothing more before the CRC check.
                            Select Case response(1)
                                Case CByte(1), CByte(2), CByte(3), CByte(4), CByte(20) '0x14
                                    ' For reads, byte 2 is the data byte count, and that many
                                    ' bytes plus two CRC bytes follow: 10 registers give 2 + 1 +
                                    ' 20 + 2 = 25 bytes.
                                    RetNum = .ByteComm.GetData(response, 1, .pWaitRecvTimerT, rDatLen)
                                    If RetNum <= 0 Then GoTo Com_Fail
                                    rDatLen += RetNum
                                    RetNum = response(2)
                                    RetNum = .ByteComm.GetData(response, RetNum, .pWaitRecvTimerT, rDatLen)
                                    If RetNum <= 0 Then GoTo Com_Fail
                                    rDatLen += RetNum

                                    'CRCデータ受信 (recv crc )
                                    RetNum = .ByteComm.GetData(response, 2, .pWaitRecvTimerT, rDatLen)
                                    If RetNum <= 0 Then GoTo Com_Fail
                                    rDatLen += RetNum

                                Case CByte(5), CByte(6), CByte(8) '0x5, 0x6, 0x08
                                    ' A reply to 0x05, 0x06 or 0x08 is read to the same length as
                                    ' the request that was sent (8 for a single write).
                                    RetNum = .ByteComm.GetData(response, Slen - rDatLen, .pWaitRecvTimerT, rDatLen)
                                    If RetNum <= 0 Then GoTo Com_Fail
                                    rDatLen += RetNum

                                Case CByte(15), CByte(16) '0xF, 0x10
                                    ' A reply to 0x0F or 0x10 carries address, quantity and CRC: 6
                                    ' more bytes, 8 in total.
                                    RetNum = .ByteComm.GetData(response, 6, .pWaitRecvTimerT, rDatLen)
                                    If RetNum <= 0 Then GoTo Com_Fail
                                    rDatLen += RetNum

                                Case CByte(21), CByte(&H71) '0x15, 0x71
                                    ' A reply to 0x15 or 0x71 is read as 8 more bytes, 10 in
                                    ' total.
                                    RetNum = .ByteComm.GetData(response, 8, .pWaitRecvTimerT, rDatLen)
                                    If RetNum <= 0 Then GoTo Com_Fail
                                    rDatLen += RetNum
                            End Select

                            '受信データチェック (check recive data)
                            If CRC16(response, rDatLen - 2, False) = False Then
                                ' A CRC mismatch drops pending input and retries the whole
                                ' request.
                                .ByteComm.ClearBuf()
                                rDatLen = 0
                                GoTo Com_Fail
                            End If
                        End If
                        'ACK
                        Exit For
                    End If
                End If
' Shared failure path. The received length is discarded, and the retry waits pRetrySleepTime
' milliseconds.
Com_Fail:
                rDatLen = 0
                System.Threading.Thread.Sleep(.pRetrySleepTime)
                ' Processes pending window messages between attempts, so a UI handler can call
                ' AbortComLoop, which the next attempt or chunk then sees.
                System.Windows.Forms.Application.DoEvents()
            Next nRetry
            ' Returns the byte count of the accepted reply, or 0 after the last failed attempt.
            ' The loop marker is then cleared.
            SendRecv = rDatLen
            modbusCommLoop = False

        End With

    End Function

#Region "IDisposable Support"
    ''' <summary>
    ''' Guards Dispose so the communication object is released once; later calls do nothing.
    ''' </summary>
    Private disposedValue As Boolean = False        ' 重複する呼び出しを検出するには

    ' IDisposable
    Protected Overridable Sub Dispose(ByVal disposing As Boolean)
        ' mbComm is disposed whether or not disposing is True.
        If Not Me.disposedValue Then
            mbComm.Dispose()
            ' Forces a garbage collection after releasing the link.
            GC.Collect()
        End If
        Me.disposedValue = True
    End Sub

#End Region

    Public Sub Dispose() Implements IDisposable.Dispose
        ' このコードは、Disposable パターンを正しく実装できるように Visual Basic によって追加されました。
        Dispose(True)
        ' Tells the runtime no finalization is needed for this object once it has been disposed
        ' explicitly.
        GC.SuppressFinalize(Me)
    End Sub
End Class
