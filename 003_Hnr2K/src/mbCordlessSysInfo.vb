''' <summary>
''' Fetches the wireless module's system information from a controller over Modbus and exposes it as
''' a decoded entity. Each Read method first pulls a fixed block of input registers or extended
''' memory file words into the shared register image pData through pMbHnr. Only when the returned
''' count matches does it rebuild pCordlessSysInfo from the whole image, so fields outside that read
''' reflect whatever pData held before. A relay-unit flag fixed at construction enables the file 0
''' block at 53248. WriteRelayUnitInfo runs the other way: it encodes the entity's relay fields into
''' pData, writes that block and pulses coil 285, so an entity must already be in place from a read
''' or SetEntity.
''' </summary>
Public Class mbCordlessSysInfo
	Inherits mbStsCheck
    ''' <summary>
    ''' Stays Nothing until a Read method succeeds or SetEntity is called; each successful read
    ''' replaces the instance rather than updating it.
    ''' </summary>
    Private pCordlessSysInfo As SysInfoEntityWirelessModule
    ''' <summary>
    ''' Set once by the constructor; when False the relay-unit methods return False before any
    ''' communication, which callers cannot tell apart from a communication failure.
    ''' </summary>
    Private _ModeRelayUnit As Boolean
    ''' <summary>
    ''' Only WriteRelayUnitInfo assigns this, on some of its failure paths, and nothing here clears
    ''' it, so after a later success it still holds the last failure text.
    ''' </summary>
    Public LogMessage As String = ""

    ''' <summary>コンストラクタ</summary>
    ''' <param name="mbHnr">基本クラス</param>
    ''' <param name="id">コントローラのスレープアドレス</param>
    ''' <remarks></remarks>
    Public Sub New(ByVal mbHnr As mbHnr2K, Optional ByVal id As Integer = 1, Optional ByVal ModeRelayUnit As Boolean = False)
        MyBase.New(mbHnr, id)
        _ModeRelayUnit = ModeRelayUnit
    End Sub

    ''' <summary>システム情報エンティティを参照するプロパティ</summary>
    Public Function Item() As SysInfoEntityWirelessModule
        ' Returns Nothing until a Read method has succeeded or SetEntity was called.
        Return pCordlessSysInfo
    End Function

    ''' <summary>認証処理用にシステム情報の更新(偽装用)</summary>
    ''' <param name="Value">システム情報エンティティ</param>
    Public Sub SetEntity(ByVal Value As SysInfoEntityWirelessModule)
        ' The given entity is kept as is and is overwritten by the next successful read;
        ' WriteRelayUnitInfo encodes whatever relay fields it carries.
        pCordlessSysInfo = Value
    End Sub


    ''' <summary>システム情報をコントローラと通信して読み込む</summary>
    ''' <param name="id">コントローラのスレープアドレス</param>
    ''' <returns>0:失敗 1:成功</returns>
    Public Function ReadSysInfoCordLess(ByVal id As Integer) As Integer

        ' First block is 16 input registers from 32768 (0x8000), from which the entity decodes the
        ' software version, library version, MAC address, 32-bit address and used channel.
        Dim size As Integer = 16             'Input Reg(0-15)
        Dim addr As Integer = 32768
        Dim ret As Integer = pMbHnr.ReadInputRegMulti(id, addr, size)
        ' Any short read returns 0 at once, leaving the previous entity in place while pData may
        ' already hold newer registers.
        If ret <> size Then Return 0

        size = 16             'Input Reg(0-15)
        ' Second block is 16 input registers at 33024 (0x8100), which carry the tool versions that
        ' the entity decodes.
        addr = 33024
        ret = pMbHnr.ReadInputRegMulti(id, addr, size)
        If ret <> size Then Return 0

        ' Words from 33 of extended memory file 2; the entity uses words 33 to 38 for the tool MAC
        ' and tool 32-bit address.
        size = 35             'EMF1(33-66)
        addr = 33
        ret = pMbHnr.ReadExtMemFileMulti(id, 2, addr, size)
        If ret <> size Then Return 0

        ' Outside relay mode this block is skipped, and ret and size still hold the matching
        ' values from the file 2 read, so the check below passes.
        If _ModeRelayUnit = True Then
            size = 7          'EMF0(0-6)
            addr = 53248
            ret = pMbHnr.ReadExtMemFileMulti(id, 0, addr, size)
        End If
        If ret <> size Then Return 0

        ' Built from all of pData, so every field is decoded again, including registers not read
        ' in this call.
        pCordlessSysInfo = New SysInfoEntityWirelessModule(MyBase.pData, _ModeRelayUnit)

        Return 1
    End Function

    ' 2014/10/28 add S SLT制御情報Input Register読み込み
    ''' <summary>SLT制御情報をコントローラと通信して読み込む</summary>
    ''' <param name="id">コントローラのスレープアドレス</param>
    ''' <returns>False:失敗 True:成功</returns>
    Public Function ReadMonitorInfoCordLess(ByVal id As Integer) As Boolean

        ' One input register at 0x800E, which is 32782, the register the entity decodes as the
        ' used channel.
        Dim size As Integer = 1             'Input Reg(0x800E)
        Dim addr As Integer = &H800E
        Dim ret As Integer = pMbHnr.ReadInputRegMulti(id, addr, size)
        If ret <> size Then Return False

        ' Every other field is decoded from whatever pData held from earlier reads, so calling
        ' this before ReadSysInfoCordLess yields an entity built mostly from registers not yet
        ' read.
        pCordlessSysInfo = New SysInfoEntityWirelessModule(MyBase.pData, _ModeRelayUnit)

        Return True
    End Function
    ' 2014/10/28 add E

    ''' <summary>中継ユニット情報をコントローラと通信して読み込む</summary>
    ''' <param name="id">コントローラのスレープアドレス</param>
    ''' <returns>False:失敗 True:成功</returns>
    Public Function ReadRelayUnitInfoCordLess(ByVal id As Integer) As Boolean

        ' Returns False both when relay mode is off and when the read is short.
        If _ModeRelayUnit = False Then Return False

        Dim size As Integer = 7          'EMF0(0-6)
        ' Seven words of extended memory file 0 from 53248 (0xD000): four for the relay software
        ' version, two for the serial and one for the select value.
        Dim addr As Integer = 53248
        Dim ret As Integer = pMbHnr.ReadExtMemFileMulti(id, 0, addr, size)
        If ret <> size Then Return False

        pCordlessSysInfo = New SysInfoEntityWirelessModule(MyBase.pData, _ModeRelayUnit)

        Return True
    End Function

    ''' <summary>中継ユニット情報をコントローラと通信して初期化</summary>
    ''' <param name="id">コントローラのスレープアドレス</param>
    ''' <returns>False:失敗 True:成功</returns>
    Public Function InitRelayUnitInfo(ByVal id As Integer) As Boolean
        ' Two coil handshakes in fixed order: coil 286 is set and must drop back to off before
        ' coil 285 is set and awaited the same way; a failure at any step returns False and skips
        ' the later steps.
        If _ModeRelayUnit = False Then Return False
        Dim ret As Integer

        ' Initialize Info.
        ret = WriteCoilFlagOn(id, 286)
        If ret <> 1 Then
            MakeLogMsg(Me.GetType.ToString, System.Reflection.MethodBase.GetCurrentMethod.ToString, "WriteCoilFlagOn:Error" & ret.ToString)
            Return False
        End If
        ' WaitCoilFlagOff must return 1, meaning the coil dropped back; any other result aborts
        ' here before coil 285 is touched.
        ret = WaitCoilFlagOff(id, 286)
        If ret <> 1 Then
            MakeLogMsg(Me.GetType.ToString, System.Reflection.MethodBase.GetCurrentMethod.ToString, "WaitCoilFlagOff:COIL_INIT_RELAY_UNIT_INFO")
            Return False
        End If

        ' Flash write
        ret = WriteCoilFlagOn(id, 285)
        If ret <> 1 Then
            MakeLogMsg(Me.GetType.ToString, System.Reflection.MethodBase.GetCurrentMethod.ToString, "WriteCoilFlagOn:Error" & ret.ToString)
            Return False
        End If
        ' Both coils returning to off is the only path to True.
        ret = WaitCoilFlagOff(id, 285)
        If ret <> 1 Then
            MakeLogMsg(Me.GetType.ToString, System.Reflection.MethodBase.GetCurrentMethod.ToString, "WaitCoilFlagOff:COIL_WRITE_RELAY_UNIT_INFO")
            Return False
        End If
        Return True
	End Function

    ''' <summary>
    ''' Needs pCordlessSysInfo set by a read or SetEntity, because its relay fields are encoded into
    ''' pData before the file 0 block is sent; with writeFlash False the block is written but coil
    ''' 285 is not set.
    ''' </summary>
    Public Function WriteRelayUnitInfo(ByVal id As Integer, Optional ByVal writeFlash As Boolean = True) As Boolean
        If _ModeRelayUnit = False Then Return False
        Dim size As Integer
        Dim addr As Integer
        ' Waits for coil 285 to be off before writing anything, so this write does not start while
        ' another coil 285 cycle is still running.
        If WaitCoilFlagOff(id, 285) <> 1 Then
            LogMessage = "While writing from a different."
            MakeLogMsg(Me.GetType.ToString, System.Reflection.MethodBase.GetCurrentMethod.ToString, "WaitCoilFlagOff:COIL_WRITE_RELAY_UNIT_INFO")
            Return False
        End If

        ' Write registers
        If pCordlessSysInfo.SetRegRelayUnit(MyBase.pData) = True Then
            size = 7             'EMF0(0-6)
            addr = 53248
            ' Sends the same seven words from 53248 that ReadRelayUnitInfoCordLess reads.
            If pMbHnr.WriteExtMemFileMulti(id, 0, addr, size) Then
                ' Flash write
                If writeFlash = True Then
                    ' Coil 285 is set only after the register write succeeded, then awaited until
                    ' off before True is returned.
                    If WriteCoilFlagOn(id, 285) <> 1 Then
                        LogMessage = "Fails to System Parameter coil write."
                        MakeLogMsg(Me.GetType.ToString, System.Reflection.MethodBase.GetCurrentMethod.ToString, "WriteCoilFlagOn:COIL_WRITE_RELAY_UNIT_INFO")
                        Return False
                    End If
                    If WaitCoilFlagOff(id, 285) <> 1 Then
                        MakeLogMsg(Me.GetType.ToString, System.Reflection.MethodBase.GetCurrentMethod.ToString, "WaitCoilFlagOff:COIL_WRITE_RELAY_UNIT_INFO")
                        Return False
                    End If
                End If
            Else
                LogMessage = "Fails to Relay Unit Info write."
                MakeLogMsg(Me.GetType.ToString, System.Reflection.MethodBase.GetCurrentMethod.ToString, "WriteExtMemFileMulti:EMF1_RELAY_UNIT_SOFT_VERSION")
                Return False
            End If
        Else
            ' This path sets neither LogMessage nor a log entry.
            Return False
        End If

        Return True
    End Function

    ''' <summary>ワイヤレスモジュールのシステム情報エンティティクラス</summary>
    Public Class SysInfoEntityWirelessModule
        Public LogMessage As String = ""

        ''' <summary>
        ''' Values of the controller's wireless module, decoded by the constructor from the input
        ''' block at 32768.
        ''' </summary>
        Private mSoftVersion As String
        Private mLibraryVersion As String
        Private mMacAddress As String
        Private m32BitAddress As String
        Private mUsedChannel As Integer

        Public ReadOnly Property SoftVersion() As String
            Get
                Return mSoftVersion
            End Get
        End Property
        Public ReadOnly Property LibraryVersion() As String
            Get
                Return mLibraryVersion
            End Get
        End Property
        Public ReadOnly Property MacAddress() As String
            Get
                Return mMacAddress
            End Get
        End Property
        Public ReadOnly Property _32BitAddress() As String
            Get
                Return m32BitAddress
            End Get
        End Property
        Public ReadOnly Property UsedChannel() As Integer
            Get
                Return mUsedChannel
            End Get
        End Property

        ''' <summary>
        ''' Tool-side values, decoded by the constructor from the input block at 33024 and from
        ''' extended memory file 2.
        ''' </summary>
        Private mIsToolConnect As Boolean
        Private mToolSoftVersion1 As String
        Private mToolSoftVersion2 As String
        Private mServoDriverSoftVer As Integer
        Private mTransBoardSoftVer As Integer
        Private mToolWirelessMdlSoftVer As String
        Private mToolMacAddress As String
        Private mTool32BitAddress As String

        Public ReadOnly Property IsToolConnect() As Boolean
            Get
                Return mIsToolConnect
            End Get
        End Property
        Public ReadOnly Property ToolSoftVersion1() As String
            Get
                Return mToolSoftVersion1
            End Get
        End Property
        Public ReadOnly Property ToolSoftVersion2() As String
            Get
                Return mToolSoftVersion2
            End Get
        End Property
        Public ReadOnly Property ServoDriverSoftVer() As Integer
            Get
                Return mServoDriverSoftVer
            End Get
        End Property
        Public ReadOnly Property TransBoardSoftVer() As Integer
            Get
                Return mTransBoardSoftVer
            End Get
        End Property
        Public ReadOnly Property ToolWirelessMdlSoftVer() As String
            Get
                Return mToolWirelessMdlSoftVer
            End Get
        End Property
        Public ReadOnly Property ToolMacAddress() As String
            Get
                Return mToolMacAddress
            End Get
        End Property
        Public ReadOnly Property Tool32BitAddress() As String
            Get
                Return mTool32BitAddress
            End Get
        End Property

        ' Relay Unit,Relay Unit Serial,Relay Unit Serial select
        Private mRelaySoftVersion As String
        Private mRelayUnitSerial As String
        Private mRelayUnitSelect As Integer
        ''' <summary>
        ''' Unlike the other properties, the three relay values are writable, so a caller can change
        ''' them before WriteRelayUnitInfo encodes them back through SetRegRelayUnit.
        ''' </summary>
        Public Property RelaySoftVersion() As String
            Get
                Return mRelaySoftVersion
            End Get
            Set(ByVal Value As String)
                mRelaySoftVersion = Value
            End Set
        End Property
        Public Property RelayUnitSerial() As String
            Get
                Return mRelayUnitSerial
            End Get
            Set(ByVal Value As String)
                mRelayUnitSerial = Value
            End Set
        End Property
        Public Property RelayUnitSelect() As Integer
            Get
                Return mRelayUnitSelect
            End Get
            Set(ByVal Value As Integer)
                mRelayUnitSelect = Value
            End Set
        End Property

        ''' <summary>コンストラクタ</summary>
        ''' <param name="reg">Modbusレジスタクラス</param>
        ''' <remarks></remarks>
        Sub New(ByVal reg As Modbus.modMbRegister, ByVal ModeRelayUnit As Boolean)
            ' Decodes everything from the register image in one pass; outside relay mode the three
            ' relay fields stay Nothing.
            Dim b() As Byte
            Dim enc As System.Text.Encoding = System.Text.Encoding.GetEncoding("Shift_JIS")
            Try
                Dim i As Integer
                Dim len As Integer

                'Software Version
                ReDim b(32)
                ' Text is packed two bytes per register, high byte first; the scan stops at the
                ' first 0x00 or 0xFF byte and len counts the bytes kept, e.g. registers 0x4142 and
                ' 0x4300 give bytes 41 42 43 and the text "ABC". The 33-element buffer fits the 32
                ' bytes of 16 registers.
                len = 0
                For i = 0 To 15
                    If (reg.IReg(32768 + i).HiByte = &HFF Or reg.IReg(32768 + i).HiByte = 0) Then
                        Exit For
                    End If
                    b(i * 2) = reg.IReg(32768 + i).HiByte
                    len += 1
                    If (reg.IReg(32768 + i).LoByte = &HFF Or reg.IReg(32768 + i).LoByte = 0) Then
                        Exit For
                    End If
                    b(i * 2 + 1) = reg.IReg(32768 + i).LoByte
                    len += 1
                Next
                ' Trims the buffer to len bytes; when the very first byte is a terminator len is
                ' 0, and ReDim to -1 leaves an empty array, giving an empty string.
                ReDim Preserve b(len - 1)
                mSoftVersion = enc.GetString(b)

                'Library Version
                Dim str As String = ""
                For i = 0 To 1
                    ' Each register becomes four uppercase hex digits, so 0x0102 and 0x0A00 give
                    ' "01020A00"; PadLeft keeps the leading zeros that Hex alone would drop.
                    str = str & Hex(reg.IReg(32772 + i).Value).PadLeft(4, "0"c)
                Next
                mLibraryVersion = str

                'MAC Address
                str = ""
                For i = 0 To 3
                    ' Four registers, 32774 to 32777, give a sixteen-digit hex string.
                    str = str & Hex(reg.IReg(32774 + i).Value).PadLeft(4, "0"c)
                Next
                mMacAddress = str

                '32ビットアドレス
                str = ""
                For i = 0 To 1
                    str = str & Hex(reg.IReg(32778 + i).Value).PadLeft(4, "0"c)
                Next
                m32BitAddress = str

                'Used Channel
                mUsedChannel = reg.IReg(32782).Value

                'Tool Software Version1
                ReDim b(8)
                ' Same terminator scan over four registers, 33024 to 33027, so at most eight
                ' bytes.
                len = 0
                For i = 0 To 3
                    If (reg.IReg(33024 + i).HiByte = &HFF Or reg.IReg(33024 + i).HiByte = 0) Then
                        Exit For
                    End If
                    b(i * 2) = reg.IReg(33024 + i).HiByte
                    len += 1
                    If (reg.IReg(33024 + i).LoByte = &HFF Or reg.IReg(33024 + i).LoByte = 0) Then
                        Exit For
                    End If
                    b(i * 2 + 1) = reg.IReg(33024 + i).LoByte
                    len += 1
                Next
                ReDim Preserve b(len - 1)
                mToolSoftVersion1 = enc.GetString(b)

                'Tool Software Version2()
                ReDim b(8)
                len = 0
                For i = 0 To 3
                    If (reg.IReg(33028 + i).HiByte = &HFF Or reg.IReg(33028 + i).HiByte = 0) Then
                        Exit For
                    End If
                    b(i * 2) = reg.IReg(33028 + i).HiByte
                    len += 1
                    If (reg.IReg(33028 + i).LoByte = &HFF Or reg.IReg(33028 + i).LoByte = 0) Then
                        Exit For
                    End If
                    b(i * 2 + 1) = reg.IReg(33028 + i).LoByte
                    len += 1
                Next
                ReDim Preserve b(len - 1)
                mToolSoftVersion2 = enc.GetString(b)

                'Servo Driver Software Version
                mServoDriverSoftVer = reg.IReg(33032).Value

                'Trans Board Software Version
                mTransBoardSoftVer = reg.IReg(33033).Value

                'Wireless Module Software Version
                ReDim b(8)
                len = 0
                For i = 0 To 3
                    If (reg.IReg(33034 + i).HiByte = &HFF Or reg.IReg(33034 + i).HiByte = 0) Then
                        Exit For
                    End If
                    b(i * 2) = reg.IReg(33034 + i).HiByte
                    len += 1
                    If (reg.IReg(33034 + i).LoByte = &HFF Or reg.IReg(33034 + i).LoByte = 0) Then
                        Exit For
                    End If
                    b(i * 2 + 1) = reg.IReg(33034 + i).LoByte
                    len += 1
                Next
                ReDim Preserve b(len - 1)
                mToolWirelessMdlSoftVer = enc.GetString(b)

                'Tool MAC Address
                str = ""
                For i = 0 To 3
                    ' The tool MAC comes from file 2 words 33 to 36, not from input registers, so
                    ' it depends on the file 2 read in ReadSysInfoCordLess.
                    str = str & Hex(reg.ExMF(2, 33 + i).Value).PadLeft(4, "0"c)
                Next
                mToolMacAddress = str

                'Tool 32ビットアドレス
                str = ""
                For i = 0 To 1
                    str = str & Hex(reg.ExMF(2, 37 + i).Value).PadLeft(4, "0"c)
                Next
                mTool32BitAddress = str

                ' Relay Unit soft version
                ' Relay Unit Serial
                ' Relay Unit Serial Select
                If ModeRelayUnit = True Then
                    ReDim b(8)
                    ' Relay values are decoded only in relay mode, from file 0 words 53248 to
                    ' 53254, using the same text and hex rules as above.
                    len = 0
                    For i = 0 To 3
                        If (reg.ExMF(0, 53248 + i).HiByte = &HFF Or reg.ExMF(0, 53248 + i).HiByte = 0) Then
                            Exit For
                        End If
                        b(i * 2) = reg.ExMF(0, 53248 + i).HiByte
                        len += 1
                        If (reg.ExMF(0, 53248 + i).LoByte = &HFF Or reg.ExMF(0, 53248 + i).LoByte = 0) Then
                            Exit For
                        End If
                        b(i * 2 + 1) = reg.ExMF(0, 53248 + i).LoByte
                        len += 1
                    Next
                    ReDim Preserve b(len - 1)
                    mRelaySoftVersion = enc.GetString(b)
                    str = ""
                    For i = 0 To 1
                        str = str & Hex(reg.ExMF(0, 53252 + i).Value).PadLeft(4, "0"c)
                    Next
                    mRelayUnitSerial = str
                    ' Assigned through the property setter, unlike the other fields.
                    RelayUnitSelect = reg.ExMF(0, 53254).Value
                End If

            Catch ex As Exception
                ' Any exception anywhere in the decode discards the values decoded so far and
                ' resets every field to empty or zero.
                mSoftVersion = ""
                mLibraryVersion = ""
                mMacAddress = ""
                m32BitAddress = ""
                mUsedChannel = 0
                mToolSoftVersion1 = ""
                mToolSoftVersion2 = ""
                mServoDriverSoftVer = 0
                mTransBoardSoftVer = 0
                mToolWirelessMdlSoftVer = ""
                mToolMacAddress = ""
                mTool32BitAddress = ""
                mRelaySoftVersion = ""
                ' The serial falls back to eight hex digits, so SetRegRelayUnit can still parse it
                ' and writes 0xFFFF to both serial words.
                mRelayUnitSerial = "FFFFFFFF"
                ' Nothing for an Integer is 0.
                RelayUnitSelect = Nothing
            End Try
        End Sub

        ''' <summary>
        ''' Reverse of the relay decode: only file 0 words 53248 to 53254 in reg are changed, and
        ''' any exception becomes False.
        ''' </summary>
        Friend Function SetRegRelayUnit(ByVal reg As Modbus.modMbRegister) As Boolean
            ' Relay Unit soft version
            ' Relay Unit Serial
            ' Relay Unit Serial Select
            Try
                Dim b() As Byte
                Dim enc As System.Text.Encoding = System.Text.Encoding.GetEncoding("Shift_JIS")
                Dim i As Integer
                ' A relay version of Nothing, as in an entity built outside relay mode, makes
                ' GetBytes throw, which returns False here.
                b = enc.GetBytes(mRelaySoftVersion)
                For i = 0 To 3
                    ' Each word is zeroed before its bytes are placed, so text shorter than eight
                    ' bytes leaves zero bytes that the decoder reads as the end; bytes past the
                    ' eighth are dropped.
                    reg.ExMF(0, 53248 + i).Value = 0
                    If (i * 2) < b.Length Then
                        reg.ExMF(0, 53248 + i).HiByte = b(i * 2)
                    End If
                    If (i * 2 + 1) < b.Length Then
                        reg.ExMF(0, 53248 + i).LoByte = b(i * 2 + 1)
                    End If
                Next
                For i = 0 To 1
                    ' The serial is split into two four-character chunks parsed as base 16, e.g.
                    ' "12AB34CD" gives 0x12AB and 0x34CD; a serial shorter than eight characters
                    ' or with non-hex characters throws and ends in False.
                    reg.ExMF(0, 53252 + i).Value = Convert.ToUInt16(mRelayUnitSerial.Substring((i * 4), 4), 16)
                Next
                ' CUShort throws for a select value below 0 or above 65535, which also returns
                ' False, while the words already set above stay changed in reg.
                reg.ExMF(0, 53254).Value = CUShort(mRelayUnitSelect)
                Return True
            Catch ex As Exception
                Return False
            End Try
        End Function

    End Class

End Class
