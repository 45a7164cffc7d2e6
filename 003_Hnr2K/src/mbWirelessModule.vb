' Exchanges configuration with a wireless relay unit over Modbus through an mbHnr2K handler, using
' the register image pData as the buffer between the transport and a decoded entity object.
' ReadRelayUnitInfo requests one input range and two holding ranges, then builds a
' SysInfoEntityRelayUnit from pData, which turns the registers into hex strings, text and numbers.
' WriteRelayUnitInfo reverses this: the entity encodes its fields into pData, the two holding
' ranges are written, and coil handshakes optionally follow. A handshake sets a coil and then
' polls until the device clears it. WriteRelayUnitInfo uses the entity without a check, so
' ReadRelayUnitInfo or SetEntity must run first.
Imports Modbus

Public Class mbWirelessModule : Implements IDisposable
    '----------------------------------------------------------
    ' Coil (bit accessible)
    '----------------------------------------------------------
    Private Const COIL_WIRELESS_RESET = 0
    ''' <summary>
    ''' Coil numbers serve both as indexes into pData.Coil and as the addresses passed to
    ''' WriteCoilSingle and ReadCoilSingle.
    ''' </summary>
    Private Const COIL_WIRELESS_INIT = 4
    Private Const COIL_WIRELESS_PARAM_WRITE = 5

    '----------------------------------------------------------
    ' Input (read only)
    ' not byte
    '----------------------------------------------------------
    Private Const INPUT_SOFT_VERSION_LEN = 4
    ''' <summary>
    ''' The soft version fills input registers 0 to 3, and the 32-bit address fills registers 10 and
    ''' 11.
    ''' </summary>
    Private Const INPUT_SOFT_VERSION = 0
    Private Const INPUT_WIRELESS_32bit_ADDRESS_LEN = 2
    Private Const INPUT_WIRELESS_32bit_ADDRESS = 10

    '----------------------------------------------------------
    ' Holding (read/write)
    ' not byte
    '----------------------------------------------------------
    Private Const HOLD_COUNTERPART_MAC_ADDRESS_LEN = 4
    ''' <summary>
    ''' The holding layout is MAC in 0 to 3, 32-bit address in 4 and 5, channel in 6 and Tx power in
    ''' 16, all inside the 17-register block starting at 0.
    ''' </summary>
    Private Const HOLD_COUNTERPART_MAC_ADDRESS = 0
    Private Const HOLD_COUNTERPART_32bit_ADDRESS_LEN = 2
    Private Const HOLD_COUNTERPART_32bit_ADDRESS = 4
    Private Const HOLD_WIRELESS_CHANNEL = 6
    Private Const HOLD_Tx_POWER = 16

    Private Const HOLD_IF_UNIT_SERIAL_NUMBER_LEN = 15
    ''' <summary>
    ''' The second holding block starts at 0x1000: IF serial in 0x1000 to 0x100E, tool serial in
    ''' 0x1010 to 0x101F, tool MAC in 0x1020 to 0x1023 and tool 32-bit address in 0x1024 and 0x1025.
    ''' </summary>
    Private Const HOLD_IF_UNIT_SERIAL_NUMBER = &H1000

    Private Const HOLD_TOOL_UNIT_SERIAL_NUMBER_LEN = 16
    Private Const HOLD_TOOL_UNIT_SERIAL_NUMBER = &H1010

    Private Const HOLD_TOOL_MAC_ADDRESS_LEN = 4
    Private Const HOLD_TOOL_MAC_ADDRESS = &H1020

    Private Const HOLD_TOOL_32bit_ADDRESS_LEN = 2
    Private Const HOLD_TOOL_32bit_ADDRESS = &H1024

    ''' <summary>
    ''' OK and NG are the Integer results returned by ReadRelayUnitInfo and the coil helpers.
    ''' </summary>
    Public Const OK = &H1
    Public Const NG = &H0
    Public Const FASTENING = -&H1
    Public Const WRITING = -&H2
    Public Const NOT_READ = -&H3
    Public Const PARAM_ERR = -&H4
    Public Const NO_DATA = -&H5

    '----------------------------------------------------------
    ' variable
    '----------------------------------------------------------
    Public AbortReq As Boolean = False
    Friend pMbHnr As mbHnr2K
    ''' <summary>
    ''' This is the shared register image. Reads are decoded from it and writes are encoded into it,
    ''' so its contents between calls decide what goes to the device.
    ''' </summary>
    Friend pData As modMbRegister

    '----------------------------------------------------------
    ' Relay unit ID
    '----------------------------------------------------------
    Public Const RELAY_UNIT_ID = 219

    '----------------------------------------------------------
    ' Property
    '----------------------------------------------------------
    Private pSysInfoRelayUnit As SysInfoEntityRelayUnit

    Public Sub New(ByVal mbHnr As mbHnr2K, Optional ByVal id As Integer = RELAY_UNIT_ID)
        pMbHnr = mbHnr
        If pData IsNot Nothing Then
            pData = New modMbRegister(pData.Coil.Length, pData.ISts.Length, _
                pData.IReg.Length, pData.HReg.Length, pData.ExMF.Length, &HFFFF)
        Else
            ' A new instance still has pData as Nothing, so this branch runs. It sizes coils,
            ' input registers and holding registers at 0xFFFF each, which covers the highest
            ' address used here, 0x1026.
            pData = New modMbRegister(&HFFFF, 0, &HFFFF, &HFFFF, 0, 0)
        End If
        ' The image is registered under handler ID 31 whatever id is passed, so the handler's
        ' register calls work on this pData.
        pMbHnr.SetMbRegisterByID(31, pData)
    End Sub

    ''' <summary>
    ''' This returns Nothing until ReadRelayUnitInfo succeeds or SetEntity is called.
    ''' </summary>
    Public Function Item() As SysInfoEntityRelayUnit
        Return pSysInfoRelayUnit
    End Function

    Public Sub SetEntity(ByVal Value As SysInfoEntityRelayUnit)
        pSysInfoRelayUnit = Value
    End Sub

    '----------------------------------------------------------
    ' Read relay unit information
    '----------------------------------------------------------
    Public Function ReadRelayUnitInfo(ByVal id As Integer) As Integer

        Dim len As Integer

        'Input Regiters
        len = INPUT_WIRELESS_32bit_ADDRESS_LEN + INPUT_WIRELESS_32bit_ADDRESS

        ' The count is 10 + 2 = 12 registers from address 0, covering 0 to 11. Any short count
        ' fails the whole read before the entity is touched.
        If pMbHnr.ReadInputRegMulti(id, INPUT_SOFT_VERSION, len) <> len Then
            Return NG
        End If

        ' The count is 16 + 1 = 17 registers, covering holding addresses 0 to 16.
        len = HOLD_Tx_POWER + 1

        If pMbHnr.ReadHoldingRegMulti(id, HOLD_COUNTERPART_MAC_ADDRESS, len) <> len Then
            Return NG
        End If

        ' The count is 2 + 0x1024 + 1 - 0x1000 = 39 registers, covering 0x1000 to 0x1026.
        len = HOLD_TOOL_32bit_ADDRESS_LEN + HOLD_TOOL_32bit_ADDRESS + 1 - HOLD_IF_UNIT_SERIAL_NUMBER
        If pMbHnr.ReadHoldingRegMulti(id, HOLD_IF_UNIT_SERIAL_NUMBER, len) <> len Then
            Return NG
        End If

        ' The entity is rebuilt only after all three reads succeed. On NG the previous entity
        ' stays in place.
        pSysInfoRelayUnit = New SysInfoEntityRelayUnit(pData)
        Return OK
    End Function

    '----------------------------------------------------------
    ' Write Relay unit setting
    '----------------------------------------------------------
    Public Function WriteRelayUnitInfo(ByVal id As Integer, Optional ByVal writeFlash As Boolean = True) As Boolean

        Dim ret As Boolean = False
        Dim len As Integer
        ' If encoding fails, for example on a MAC string shorter than 16 hex digits, nothing is
        ' sent and False is returned.
        If pSysInfoRelayUnit.SetRegister(pData) Then

            len = HOLD_Tx_POWER + 1

            ' WriteHoldingRegMulti gets no data argument, so the values come from pData as
            ' SetRegister just filled it. The register writes go to RELAY_UNIT_ID, while the coil
            ' steps below use id.
            If pMbHnr.WriteHoldingRegMulti(RELAY_UNIT_ID, HOLD_COUNTERPART_MAC_ADDRESS, len) Then

                len = HOLD_TOOL_32bit_ADDRESS_LEN + HOLD_TOOL_32bit_ADDRESS + 1 - HOLD_IF_UNIT_SERIAL_NUMBER
                If pMbHnr.WriteHoldingRegMulti(RELAY_UNIT_ID, HOLD_IF_UNIT_SERIAL_NUMBER, len) Then

                    ' With writeFlash the parameter-write coil is only set, not waited on. The
                    ' reset coil is then set and polled until the device clears it. Without
                    ' writeFlash only the registers are written.
                    If writeFlash AndAlso WriteCoilFlagOn(id, COIL_WIRELESS_PARAM_WRITE) <> OK Then Return False
                    If writeFlash Then
                        If WriteCoilFlagOn(id, COIL_WIRELESS_RESET) <> OK Then Return False
                        If WaitCoilFlagOff(id, COIL_WIRELESS_RESET) <> OK Then Return False
                    End If

                    ret = True
                End If
            Else
                ' A failure of the first block returns False at once. A failure of the second
                ' block falls through with ret still False.
                Return False
            End If
        End If
        Return ret
    End Function

    '----------------------------------------------------------
    ' Init relay
    '----------------------------------------------------------
    Public Function InitRelayUnit(ByVal id As Integer) As Boolean
        Dim ret As Integer
        ' The init coil is set, then WaitCoilFlagOff polls it until the device clears it, an abort
        ' or a read failure ends the wait.
        ret = WriteCoilFlagOn(id, COIL_WIRELESS_INIT)
        If ret <> OK Then Return False

        If WaitCoilFlagOff(id, COIL_WIRELESS_INIT) <> OK Then Return False

        Return True
    End Function

    '============================================================
    ' Friend Sub
    '============================================================
    '----------------------------------------------------------
    ' write one coil flag
    '----------------------------------------------------------
    Private Function WriteCoilFlagOn(ByVal id As Integer, ByVal flag As Integer) As Integer
        ' In FileSystemMode the device and pData are left untouched and success is reported.
        If pMbHnr.FileSystemMode Then Return OK
        Dim ret As Integer = NG

        ' The image coil is set before the call, since WriteCoilSingle takes only id and address
        ' and the value it sends comes from pData.
        pData.Coil(flag).Value = 1

        If pMbHnr.WriteCoilSingle(id, flag) Then
            ret = OK
        End If
        Return ret
    End Function

    ''' <summary>
    ''' The wait polls every 500 ms with no time limit of its own. It returns OK once the coil reads
    ''' 0, and NG on an abort request or when ReadCoilSingle returns -1.
    ''' </summary>
    Public Function WaitCoilFlagOff(ByVal id As Integer, ByVal flag As Integer) As Integer
        If pMbHnr.FileSystemMode Then Return OK
        Dim ret As Integer = NG
        Do
            ' AbortReq is cleared as it is consumed, so it ends only the current wait and not a
            ' later one.
            If AbortReq Then AbortReq = False : Exit Do
            If pMbHnr.ReadCoilSingle(id, flag) = -1 Then
                Exit Do
            End If
            ' The coil is tested in pData after the read, so this relies on ReadCoilSingle
            ' updating the image.
            If pData.Coil(flag).Value = 0 Then
                ret = OK
                Exit Do
            End If
            System.Threading.Thread.Sleep(500)
            ' DoEvents keeps the UI message loop running during the wait, which lets a handler set
            ' AbortReq.
            System.Windows.Forms.Application.DoEvents()
        Loop
        Return ret
    End Function

    '============================================================
    ' IDisposable Support
    '============================================================
#Region " IDisposable Support "
    Private disposedValue As Boolean = False        ' 重複する呼び出しを検出するには

    ' IDisposable
    Protected Overridable Sub Dispose(ByVal disposing As Boolean)
        ' There is nothing to release. The call only marks the instance as disposed.
        If Not Me.disposedValue Then
        End If
        Me.disposedValue = True
    End Sub

#Region " IDisposable Support "
    ' このコードは、破棄可能なパターンを正しく実装できるように Visual Basic によって追加されました。
    Public Sub Dispose() Implements IDisposable.Dispose
        ' このコードを変更しないでください。クリーンアップ コードを Dispose(ByVal disposing As Boolean) に記述します。
        Dispose(True)
        GC.SuppressFinalize(Me)
    End Sub
#End Region

#End Region

    '----------------------------------------------------------
    ' Class for sysytem information
    '----------------------------------------------------------
    Public Class SysInfoEntityRelayUnit
        ''' <summary>
        ''' These fields hold the decoded relay settings. The hex-string fields need 4 hex digits
        ''' per register for SetRegister, so 16 digits for a MAC and 8 for a 32-bit address.
        ''' </summary>
        Private mSoftVersion As String          ' RO(Input)
        ''' <summary>
        ''' This field is filled from input registers 10 and 11 as 8 hex digits, and SetRegister
        ''' never writes it back.
        ''' </summary>
        Private mRelayUnitSerial As String       ' RO(Input)
        Private mMacAddress As String           ' o/p(Holding)
        Private m32BitAddress As String         ' o/p(Holding)
        ''' <summary>
        ''' This holds the channel register's BitString. When the register reads 0xFFFF, it defaults
        ''' to "0111111111111111".
        ''' </summary>
        Private mChannel As String              ' o/p(Holding)
        ''' <summary>
        ''' A register value of 0xFFFF counts as unset here, and the default is then 3.
        ''' </summary>
        Private mTxPower As Integer             ' o/p(Holding)
        Private mIfUnitSerial As String         ' o/p(Holding)
        Private mToolMacAddress As String       ' o/p(Holding)
        Private mTool32BitAddress As String     ' o/p(Holding)
        Private mToolUnitSerial As String       ' o/p(Holding)

        ''' <summary>
        ''' This is read-only because the soft version comes from input registers.
        ''' </summary>
        Public ReadOnly Property SoftVersion() As String
            Get
                Return mSoftVersion
            End Get
        End Property

        Public Property RelayUnitSerial() As String
            Get
                Return mRelayUnitSerial
            End Get
            Set(ByVal Value As String)
                mRelayUnitSerial = Value
            End Set
        End Property

        Public Property MacAddress() As String
            Get
                Return mMacAddress
            End Get
            Set(ByVal Value As String)
                mMacAddress = Value
            End Set
        End Property

        ''' <summary>
        ''' This must hold at least 8 hex digits, or SetRegister throws and returns False.
        ''' </summary>
        Public Property _32BitAddress() As String
            Get
                Return m32BitAddress
            End Get
            Set(ByVal Value As String)
                m32BitAddress = Value
            End Set
        End Property

        Public Property Channel() As String
            Get
                Return mChannel
            End Get
            Set(ByVal Value As String)
                mChannel = Value
            End Set
        End Property

        Public Property TxPower() As Integer
            Get
                Return mTxPower
            End Get
            Set(ByVal Value As Integer)
                mTxPower = Value
            End Set
        End Property

        Public Property IfUnitSerial() As String
            Get
                Return mIfUnitSerial
            End Get
            Set(ByVal Value As String)
                mIfUnitSerial = Value
            End Set
        End Property

        Public Property ToolMacAddress() As String
            Get
                Return mToolMacAddress
            End Get
            Set(ByVal Value As String)
                mToolMacAddress = Value
            End Set
        End Property

        Public Property Tool32BitAddress() As String
            Get
                Return mTool32BitAddress
            End Get
            Set(ByVal Value As String)
                mTool32BitAddress = Value
            End Set
        End Property

        Public Property ToolUnitSerial() As String
            Get
                Return mToolUnitSerial
            End Get
            Set(ByVal Value As String)
                mToolUnitSerial = Value
            End Set
        End Property


        '----------------------------------------------------------
        ' Constructor
        '----------------------------------------------------------
        Public Sub New(ByVal reg As modMbRegister)
            Dim byteVal As Byte()
            ' Shift_JIS is used both here and in SetRegister, so text decodes the same way it was
            ' encoded.
            Dim enc As System.Text.Encoding = System.Text.Encoding.GetEncoding("Shift_JIS")

            Try
                ' ReDim with an upper bound of 8 gives 9 slots. bvs counts the bytes actually
                ' taken, and the array is trimmed to that count afterwards.
                ReDim byteVal(INPUT_SOFT_VERSION_LEN * 2)
                Dim bvi As Integer
                Dim bvs As Integer = 0
                For bvi = 0 To INPUT_SOFT_VERSION_LEN - 1
                    ' Each register gives its high byte, then its low byte, and a byte of 0 or
                    ' 0xFF ends the text. For example, 0x1234 and 0x5600 give bytes 12 34 56 and
                    ' bvs = 3.
                    If reg.IReg(INPUT_SOFT_VERSION + bvi).HiByte = &HFF Or reg.IReg(INPUT_SOFT_VERSION + bvi).HiByte = 0 Then Exit For
                    byteVal(bvi * 2) = reg.IReg(INPUT_SOFT_VERSION + bvi).HiByte : bvs += 1
                    If reg.IReg(INPUT_SOFT_VERSION + bvi).LoByte = &HFF Or reg.IReg(INPUT_SOFT_VERSION + bvi).LoByte = 0 Then Exit For
                    byteVal(bvi * 2 + 1) = reg.IReg(INPUT_SOFT_VERSION + bvi).LoByte : bvs += 1
                Next
                ' If the very first byte is a terminator, bvs is 0, and ReDim to -1 gives an empty
                ' array and so an empty string.
                ReDim Preserve byteVal(bvs - 1)
                mSoftVersion = enc.GetString(byteVal)

                Dim s As String
                Dim i As Integer

                s = ""
                For i = 0 To INPUT_WIRELESS_32bit_ADDRESS_LEN - 1
                    ' Hex drops leading zeros, so PadLeft keeps each register at 4 digits. For
                    ' example, 0x12 and 0xABCD give "0012ABCD".
                    s = s & Hex(reg.IReg(INPUT_WIRELESS_32bit_ADDRESS + i).Value).PadLeft(4, "0"c)
                Next
                mRelayUnitSerial = s


                s = ""
                For i = 0 To HOLD_COUNTERPART_MAC_ADDRESS_LEN - 1
                    ' Four registers join into a 16-digit string.
                    s = s & Hex(reg.HReg(HOLD_COUNTERPART_MAC_ADDRESS + i).Value).PadLeft(4, "0"c)
                Next
                mMacAddress = s

                s = ""
                For i = 0 To HOLD_COUNTERPART_32bit_ADDRESS_LEN - 1
                    s = s & Hex(reg.HReg(HOLD_COUNTERPART_32bit_ADDRESS + i).Value).PadLeft(4, "0"c)
                Next
                m32BitAddress = s

                ' A channel register of 0xFFFF is treated as unset and replaced by the default bit
                ' string.
                If reg.HReg(HOLD_WIRELESS_CHANNEL).Value <> &HFFFF Then
                    mChannel = reg.HReg(HOLD_WIRELESS_CHANNEL).BitString
                Else
                    mChannel = "0111111111111111"
                End If

                If reg.HReg(HOLD_Tx_POWER).Value <> &HFFFF Then
                    mTxPower = reg.HReg(HOLD_Tx_POWER).Value
                Else
                    mTxPower = 3
                End If

                ' Up to 15 registers are read, so at most 30 bytes of IF serial, with the same
                ' terminator rule as the soft version.
                ReDim byteVal(HOLD_IF_UNIT_SERIAL_NUMBER_LEN * 2)
                bvs = 0
                For bvi = 0 To HOLD_IF_UNIT_SERIAL_NUMBER_LEN - 1
                    If reg.HReg(HOLD_IF_UNIT_SERIAL_NUMBER + bvi).HiByte = &HFF Or reg.HReg(HOLD_IF_UNIT_SERIAL_NUMBER + bvi).HiByte = 0 Then Exit For
                    byteVal(bvi * 2) = reg.HReg(HOLD_IF_UNIT_SERIAL_NUMBER + bvi).HiByte : bvs += 1
                    If reg.HReg(HOLD_IF_UNIT_SERIAL_NUMBER + bvi).LoByte = &HFF Or reg.HReg(HOLD_IF_UNIT_SERIAL_NUMBER + bvi).LoByte = 0 Then Exit For
                    byteVal(bvi * 2 + 1) = reg.HReg(HOLD_IF_UNIT_SERIAL_NUMBER + bvi).LoByte : bvs += 1
                Next
                ReDim Preserve byteVal(bvs - 1)
                mIfUnitSerial = enc.GetString(byteVal)


                s = ""
                For i = 0 To HOLD_TOOL_MAC_ADDRESS_LEN - 1
                    s = s & Hex(reg.HReg(HOLD_TOOL_MAC_ADDRESS + i).Value).PadLeft(4, "0"c)
                Next
                mToolMacAddress = s

                s = ""
                For i = 0 To HOLD_TOOL_32bit_ADDRESS_LEN - 1
                    s = s & Hex(reg.HReg(HOLD_TOOL_32bit_ADDRESS + i).Value).PadLeft(4, "0"c)
                Next
                mTool32BitAddress = s

                ' Up to 16 registers are read, so at most 32 bytes of tool serial.
                ReDim byteVal(HOLD_TOOL_UNIT_SERIAL_NUMBER_LEN * 2)
                bvs = 0
                For bvi = 0 To HOLD_TOOL_UNIT_SERIAL_NUMBER_LEN - 1
                    If reg.HReg(HOLD_TOOL_UNIT_SERIAL_NUMBER + bvi).HiByte = &HFF Or reg.HReg(HOLD_TOOL_UNIT_SERIAL_NUMBER + bvi).HiByte = 0 Then Exit For
                    byteVal(bvi * 2) = reg.HReg(HOLD_TOOL_UNIT_SERIAL_NUMBER + bvi).HiByte : bvs += 1
                    If reg.HReg(HOLD_TOOL_UNIT_SERIAL_NUMBER + bvi).LoByte = &HFF Or reg.HReg(HOLD_TOOL_UNIT_SERIAL_NUMBER + bvi).LoByte = 0 Then Exit For
                    byteVal(bvi * 2 + 1) = reg.HReg(HOLD_TOOL_UNIT_SERIAL_NUMBER + bvi).LoByte : bvs += 1
                Next
                ReDim Preserve byteVal(bvs - 1)
                mToolUnitSerial = enc.GetString(byteVal)

            Catch ex As Exception
                mSoftVersion = ""
                Dim bstr As String = "0"
                mMacAddress = bstr.PadLeft(16, "0"c)
                m32BitAddress = bstr.PadLeft(8, "0"c)
                mChannel = "0111111111111111"
                mTxPower = 3
                mIfUnitSerial = ""
                mToolMacAddress = bstr.PadLeft(16, "0"c)
                mTool32BitAddress = bstr.PadLeft(8, "0"c)
                mToolUnitSerial = ""
            End Try
        End Sub

        '----------------------------------------------------------
        ' Set relay unit information to register
        '----------------------------------------------------------
        Friend Function SetRegister(ByVal reg As modMbRegister) As Boolean
            Dim bvi As Integer
            Dim byteVal As Byte()
            Dim enc As System.Text.Encoding

            Try
                'MAC address
                For bvi = 0 To HOLD_COUNTERPART_MAC_ADDRESS_LEN - 1
                    ' Each 4-digit slice is parsed as base 16. For example, "0012ABCD..." gives
                    ' 0x0012 and then 0xABCD. Non-hex text or a string that is too short throws.
                    reg.HReg(HOLD_COUNTERPART_MAC_ADDRESS + bvi).Value = Convert.ToUInt16(mMacAddress.Substring(bvi * 4, 4), 16)
                Next

                '32bit address
                For bvi = 0 To HOLD_COUNTERPART_32bit_ADDRESS_LEN - 1
                    reg.HReg(HOLD_COUNTERPART_32bit_ADDRESS + bvi).Value = Convert.ToUInt16(m32BitAddress.Substring(bvi * 4, 4), 16)
                Next
                reg.HReg(HOLD_WIRELESS_CHANNEL).BitString = mChannel

                ' The conversion throws for values below 0 or above 65535, which makes the
                ' function return False.
                reg.HReg(HOLD_Tx_POWER).Value = CType(mTxPower, UInt16)

                enc = System.Text.Encoding.GetEncoding("Shift_JIS")
                byteVal = enc.GetBytes(mIfUnitSerial)
                ' Each register is zeroed, then filled high byte first. Bytes past 30 are dropped,
                ' and the zero registers left over end the text when read back. For example, 3
                ' bytes give b0b1, then b2 00, then zeros.
                For bvi = 0 To HOLD_IF_UNIT_SERIAL_NUMBER_LEN - 1
                    reg.HReg(HOLD_IF_UNIT_SERIAL_NUMBER + bvi).Value = 0
                    If (bvi * 2) < byteVal.Length Then reg.HReg(HOLD_IF_UNIT_SERIAL_NUMBER + bvi).HiByte = byteVal(bvi * 2)
                    If (bvi * 2 + 1) < byteVal.Length Then reg.HReg(HOLD_IF_UNIT_SERIAL_NUMBER + bvi).LoByte = byteVal(bvi * 2 + 1)
                Next

                byteVal = enc.GetBytes(mToolUnitSerial)
                ' This follows the same layout as the IF serial but with 16 registers, so at most
                ' 32 bytes are kept.
                For bvi = 0 To HOLD_TOOL_UNIT_SERIAL_NUMBER_LEN - 1
                    reg.HReg(HOLD_TOOL_UNIT_SERIAL_NUMBER + bvi).Value = 0
                    If (bvi * 2) < byteVal.Length Then reg.HReg(HOLD_TOOL_UNIT_SERIAL_NUMBER + bvi).HiByte = byteVal(bvi * 2)
                    If (bvi * 2 + 1) < byteVal.Length Then reg.HReg(HOLD_TOOL_UNIT_SERIAL_NUMBER + bvi).LoByte = byteVal(bvi * 2 + 1)
                Next

                'MAC address
                For bvi = 0 To HOLD_TOOL_MAC_ADDRESS_LEN - 1
                    ' The tool MAC string also needs 16 hex digits, parsed 4 per register.
                    reg.HReg(HOLD_TOOL_MAC_ADDRESS + bvi).Value = Convert.ToUInt16(mToolMacAddress.Substring(bvi * 4, 4), 16)
                Next

                '32bit address
                For bvi = 0 To HOLD_TOOL_32bit_ADDRESS_LEN - 1
                    ' The tool 32-bit address needs 8 hex digits, which fill 0x1024 and 0x1025.
                    reg.HReg(HOLD_TOOL_32bit_ADDRESS + bvi).Value = Convert.ToUInt16(mTool32BitAddress.Substring(bvi * 4, 4), 16)
                Next

                Return True
            Catch ex As Exception
                Return False
            End Try
        End Function
    End Class
End Class
