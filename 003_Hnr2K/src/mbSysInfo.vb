' Reads a tool controller's system information over Modbus into a decoded entity, and writes
' selected parts of it back. Each ReadSysInfo method issues one or more block reads through pMbHnr
' and returns False at the first read whose count differs from the requested length. Otherwise it
' rebuilds pSysInfo from the whole pData register image through the nested SysInfoEntity
' constructor. The write methods go the other way: they put values into pData, call a multi-word
' write for that address range, then turn on a coil whose result must equal 1. pSysInfo stays
' Nothing until a read succeeds, so Item and WriteSoftDipSw depend on an earlier successful read.
Imports Modbus

Public Class mbSysInfo
    Inherits mbStsCheck

    ''' <summary>
    ''' Decoded snapshot. It is replaced only when a read method completes all of its reads, so a
    ''' failed read keeps the previous snapshot.
    ''' </summary>
    Private pSysInfo As SysInfoEntity

    ''' <summary>
    ''' id defaults to 1 and is passed unchanged to the base constructor; the read and write methods
    ''' take their own id on each call.
    ''' </summary>
    Public Sub New(ByVal mbHnr As mbHnr2K, Optional ByVal id As Integer = 1)
        MyBase.New(mbHnr, id)
    End Sub

    ''' <summary>
    ''' ツールシステム情報をリードする（非ソフトDipSw＆Remote IOマウントを除く）
    ''' </summary>
    ''' <param name="id"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function ReadSysInfo(ByVal id As Integer) As Boolean

        '********
        '* ブロック０　レジスタ（HReg:0000h-：223Words）
        '*   機器情報（デバイスID、システムシリアルNo、など）
        '*   クライアント仕様書表１－２(P42)
        '********
        Dim len As Integer = 223
        ' Holding registers 0 through 222 carry the block 0 text fields, which the entity
        ' constructor decodes as 16-word fields starting at 0, 16, 32 and so on up to 144, plus
        ' one at 208.
        Dim readCnt As Integer = pMbHnr.ReadHoldingRegMulti(id, 0, len)
        ' A short or failed read returns False at once. The remaining blocks are skipped and
        ' pSysInfo is left untouched.
        If readCnt <> len Then
            Return False
        End If


        '********
        '* ブロック1　レジスタ（HReg:1280-1310：33Words）
        '*   機器情報（デバイスID、システムシリアルNo、など）
        '*   クライアント仕様書表１－2(P42)
        '********
        '***  rev 6.004以降
        '********
        len = 15 '15Words(30Bytes)
        ' 1280 is 0x500 and 1296 is 0x510, the start offsets of the ToolType4 and ControllerType
        ' fields in the entity constructor.
        readCnt = pMbHnr.ReadHoldingRegMulti(id, 1280, len)
        If readCnt <> len Then
            Return False
        End If
        len = 15 '15Words(30Bytes)
        readCnt = pMbHnr.ReadHoldingRegMulti(id, 1296, len)
        If readCnt <> len Then
            Return False
        End If

        '********
        '* ブロック５　レジスタ（HReg:224-：2Words Read/Write）
        '*   ソフトDIPスイッチ（右舷・左舷）
        '*   クライアント仕様書表１－２(P42)
        '********
        len = 2
        ' 224 is 0xE0; these two words become SoftDipSw1 and SoftDipSw2 through BitString.
        readCnt = pMbHnr.ReadHoldingRegMulti(id, 224, len)
        If readCnt <> len Then
            Return False
        End If

        '********
        '* InputReg : 0000h-: 12Words　
        '*    H8sのバージョン情報
        '* InputReg : 0170h-: 2Words　
        '*    機器情報（デバイスID、システムシリアルNo、など）
        '*    クライアント仕様書表１－２(P42)
        '********
        len = 12 '12Words(24bytes)
        ' Input registers 0 through 11 supply the H8S version (words 0-3), the SH version (words
        ' 4-7) and the tightening ID built from words 10 and 11.
        readCnt = pMbHnr.ReadInputRegMulti(id, 0, len)
        If readCnt <> len Then
            Return False
        End If

        len = 2 '2Words(4bytes)
        ' 368 is 0x170, the two-word file-system version.
        readCnt = pMbHnr.ReadInputRegMulti(id, 368, len)
        If readCnt <> len Then
            Return False
        End If
        '********
        '* Remote I/Oマウント（Input Register:1200h)
        '*    クライアント仕様書表１－２(P42)
        '********
        len = 1
        ' 4608 is 0x1200; only the low byte of this word ends up in RemoteIOMount.
        readCnt = pMbHnr.ReadInputRegMulti(id, 4608, len)
        If readCnt <> len Then
            Return False
        End If

        '********
        '* External Memory File 2 Block 0
        '*    コントローラーシリアルNoのみ読み込み 0-1Words/File2
        '*    クライアント仕様書表１－２(P42)
        '*    2Word Write時にシリアルNoは初期化される
        '********
        len = 14 '14Words(28bytes)
        ' File 2 words 0-13 are decoded as Block0SerNum.
        readCnt = pMbHnr.ReadExtMemFileMulti(id, 2, 0, len)
        If readCnt <> len Then
            Return False
        End If

        '********
        '* External Memory File  Block 4
        '*    クライアント仕様書表１－２(P42)
        '********
        len = 128
        ' File 2 words 512-639 are the 128-word free area that WriteBlock4Area writes.
        readCnt = pMbHnr.ReadExtMemFileMulti(id, 2, 512, len)
        If readCnt <> len Then
            Return False
        End If

        '********
        '* External Memory File 2 Block 0
        '*    改定番号（Protocol Version）1Words(File2)
        '*    クライアント仕様書表１－２(P42)
        '*    2Word Write時にコントローラー名は初期化される
        '****  rev.6.004以降
        '********
        len = 13 '0-12 13Words(26bytes)
        ' File 2 words 20-32 are the controller name that WriteBlock0ControllerName writes.
        readCnt = pMbHnr.ReadExtMemFileMulti(id, 2, 20, len)
        If readCnt <> len Then
            Return False
        End If

        '****  リードの終わり
        pSysInfo = New SysInfoEntity(pData)

        ' True means every block returned its full count and pSysInfo has just been rebuilt.
        Return True

    End Function

    ''' <summary>
    ''' ツールシステム情報をリードする（ソフトDipSwのみ）
    ''' </summary>
    ''' <param name="id"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function ReadSysInfoSoftDipSw(ByVal id As Integer) As Boolean

        '********
        '* ブロック５　レジスタ（HReg:224-：2Words Read/Write）
        '*   ソフトDIPスイッチ（右舷・左舷）
        '*   クライアント仕様書表１－２(P42)
        '********
        Dim len As Integer = 2
        ' Only holding registers 224-225 are refreshed, but the entity below is rebuilt from all
        ' of pData. Every other property therefore reflects whatever pData already holds, such as
        ' values from an earlier full ReadSysInfo.
        Dim readCnt As Integer = pMbHnr.ReadHoldingRegMulti(id, 224, len)
        If readCnt <> len Then
            Return False
        End If

        '****  リードの終わり
        pSysInfo = New SysInfoEntity(pData)

        Return True

    End Function

    ''' <summary>
    ''' ツールシステム情報をリードする（Remote IOマウントのみ）
    ''' </summary>
    ''' <param name="id"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function ReadSysInfoRemoteIOMount(ByVal id As Integer) As Boolean

        '********
        '* Remote I/Oマウント（Input Register:1200h)
        '*    クライアント仕様書表１－２(P42)
        '********
        Dim len As Integer = 1
        ' Same partial-refresh pattern as ReadSysInfoSoftDipSw, for input register 0x1200 only;
        ' all other properties are decoded again from pData's existing contents.
        Dim readCnt As Integer = pMbHnr.ReadInputRegMulti(id, 4608, len)
        If readCnt <> len Then
            Return False
        End If

        '****  リードの終わり
        pSysInfo = New SysInfoEntity(pData)

        Return True

    End Function

    ''' <summary>
    ''' Returns the last decoded snapshot, or Nothing if no read method has succeeded yet.
    ''' </summary>
    Public Function Item() As SysInfoEntity
        Return pSysInfo
    End Function

    ''' <summary>
    ''' ツールシステム情報内のSoftDipSw１，２を登録する
    ''' </summary>
    ''' <param name="id"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function WriteSoftDipSw(ByVal id As Integer) As Boolean

        ' pSysInfo must already exist, or this call fails on Nothing. Its SoftDipSw1 and
        ' SoftDipSw2 strings are copied into pData holding registers 224 and 225 before the write.
        pSysInfo.SetRegisterSoftDipSw(pData)
        Dim len As Integer = 2
        Dim bRet As Boolean
        ' Writes two words starting at 224, the same range ReadSysInfoSoftDipSw reads.
        bRet = pMbHnr.WriteHoldingRegMulti(id, 224, len)

        If Not bRet Then
            MakeLogMsg(Me.GetType.ToString, System.Reflection.MethodBase.GetCurrentMethod.ToString, "WriteHoldingRegMulti:" & bRet.ToString)
            Return False
        End If

        Dim rr As Integer
        ' Coil 284 is turned on only after the register write succeeds, so a failed write never
        ' reaches it. Any result other than 1 counts as failure and is logged.
        rr = WriteCoilFlagOn(id, 284)

        If rr <> 1 Then
            MakeLogMsg(Me.GetType.ToString, System.Reflection.MethodBase.GetCurrentMethod.ToString, "WriteCoilFlagOn:COIL_WRITE_SYSTEM_DIP_SW")
            Return False
        End If

        Return True

    End Function

    ''' <summary>
    ''' ツールシステム情報内のコントローラーフリーエリア１を登録する
    ''' 機能:Shift_JISコードに変換し、０終端文字列として登録
    ''' </summary>
    ''' <param name="id"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function WriteBlock4Area(ByVal id As Integer, ByVal str As String, Optional ByVal writeFlash As Boolean = True) As Boolean

        ' Starts as False and becomes True only when the data write succeeds and, if requested,
        ' the flash coil also succeeds.
        WriteBlock4Area = False

        '文字列をbyte列に変換する
        Dim maxLen As Integer = 128
        Dim sjis As System.Text.Encoding
        sjis = System.Text.Encoding.GetEncoding("Shift_JIS")
        ' The Shift_JIS bytes are packed two per word, with the earlier byte in the high half.
        ' Bytes past the 256th (128 words) are not placed in pData.
        Dim bytBuf() As Byte = sjis.GetBytes(str)
        Dim bytIdx As Integer
        For bytIdx = 0 To maxLen - 1
            ' Each word is cleared first, so words past the end of the string stay 0, which the
            ' entity constructor treats as end of text. Example: "ABC" gives 0x4142, 0x4300, then
            ' 126 zero words, and decoding stops at the low 0x00 of the second word.
            pData.ExMF(2, 512 + bytIdx).Value = 0
            If (bytIdx * 2 < bytBuf.Length) Then pData.ExMF(2, 512 + bytIdx).HiByte = bytBuf(bytIdx * 2)
            If (bytIdx * 2 + 1 < bytBuf.Length) Then pData.ExMF(2, 512 + bytIdx).LoByte = bytBuf(bytIdx * 2 + 1)
        Next

        Dim bRet As Boolean
        ' The request always covers all 128 words, including the zeroed ones, so a shorter new
        ' text is followed by zeros rather than by leftovers in pData.
        bRet = pMbHnr.WriteExtMemFileMulti(id, 2, 512, maxLen)

        If bRet Then
            '****Write Flash Block4Area
            Dim rr As Integer
            If writeFlash Then
                ' Coil 299 is set only when writeFlash is True. With False the data is written,
                ' this step is skipped and the method still returns True.
                rr = WriteCoilFlagOn(id, 299)

                If rr <> 1 Then
                    MakeLogMsg(Me.GetType.ToString, System.Reflection.MethodBase.GetCurrentMethod.ToString, "WriteCoilFlagOn:COIL_WRITE_TO_EEPROM_4")
                    Return False
                End If

            End If
            WriteBlock4Area = True
        Else
            ' A failed data write is logged and returns False without touching the coil.
            MakeLogMsg(Me.GetType.ToString, System.Reflection.MethodBase.GetCurrentMethod.ToString, "WriteExtMemFileMulti:EMF3_BLOCK_4_FREE_AREA1")
            Return False
        End If

        Return WriteBlock4Area

    End Function

    ''' <summary>
    ''' ツールシステム情報内のコントローラーネームを登録する
    ''' 機能:Shift_JISコードに変換し、０終端文字列として登録
    ''' </summary>
    ''' <param name="id"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function WriteBlock0ControllerName(ByVal id As Integer, ByVal str As String, Optional ByVal writeFlash As Boolean = True) As Boolean

        ' Same packing as WriteBlock4Area, but into file 2 words 20-32, so at most 26 Shift_JIS
        ' bytes are kept.
        WriteBlock0ControllerName = False

        '文字列をbyte列に変換する
        Dim maxLen As Integer = 13
        Dim sjis As System.Text.Encoding
        sjis = System.Text.Encoding.GetEncoding("Shift_JIS")
        Dim bytBuf() As Byte = sjis.GetBytes(str)
        Dim bytIdx As Integer
        For bytIdx = 0 To maxLen - 1
            ' Zeroing each of the 13 words first means a name shorter than 26 bytes is followed by
            ' 0x00, where decoding stops. A name of exactly 26 bytes has no terminator and is
            ' bounded on reading by the 13-word loop limit instead.
            pData.ExMF(2, 20 + bytIdx).Value = 0
            If (bytIdx * 2 < bytBuf.Length) Then pData.ExMF(2, 20 + bytIdx).HiByte = bytBuf(bytIdx * 2)
            If (bytIdx * 2 + 1 < bytBuf.Length) Then pData.ExMF(2, 20 + bytIdx).LoByte = bytBuf(bytIdx * 2 + 1)
        Next

        Dim bRet As Boolean
        ' Writes file 2 from word 20 for 13 words, matching the range ReadSysInfo reads into
        ' Block0ControllerName.
        bRet = pMbHnr.WriteExtMemFileMulti(id, 2, 20, maxLen)

        If bRet Then
            '****Write Flash Block0
            Dim rr As Integer
            If writeFlash Then
                ' Coil 295 follows a successful write only when writeFlash is True; any result
                ' other than 1 is logged and returns False.
                rr = WriteCoilFlagOn(id, 295)

                If rr <> 1 Then
                    MakeLogMsg(Me.GetType.ToString, System.Reflection.MethodBase.GetCurrentMethod.ToString, "WriteCoilFlagOn:COIL_WRITE_TO_EEPROM_0")
                    Return False
                End If

            End If
            WriteBlock0ControllerName = True
        Else
            MakeLogMsg(Me.GetType.ToString, System.Reflection.MethodBase.GetCurrentMethod.ToString, "WriteExtMemFileMulti:EMF3_BLOCK_0_CONTROLLER_NAME")
            Return False
        End If

        Return WriteBlock0ControllerName

    End Function

    ''' <summary>
    ''' ツールシステム情報を登録する（ゴール後にコール）
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function WriteSystemInfo(ByVal id As Integer, Optional ByVal writeFlash As Boolean = True) As Integer

        '登録
        pSysInfo.SetRegister(pData)

    End Function


    ''' <summary>
    ''' ツールシステム情報にアクセスするクラス
    ''' </summary>
    ''' <remarks></remarks>
    Public Class SysInfoEntity


        ''' <summary>
        ''' Text fields hold Shift_JIS text cut at the first 0x00 or 0xFF byte. After any exception
        ''' during decoding, every string field is "" and mTightningId is 0.
        ''' </summary>
        Private mToolSerNo As String                'BLOCK0_SER_NO 		                    22Word(44bytes)
        Private mToolType As String                 'BLOCK0_TOOL_TYPE(表示名・機種名) 		11Word(22bytes)
        Private mToolType2 As String                'BLOCK0_TOOL_TYPE2(管理ツール名) 		11Word(22bytes)
        Private mToolType4 As String                'BLOCK0_TOOL_TYPE4(送信ツールタイプID)rev.6.004以降  11Word(22bytes)
        Private mControllerType As String           'BLOCK0_CONTROLLER_TYPE  			    11Word(22bytes)
        Private mToolTightID As String              'BLOCK0_TOOL_TIGHT_ID(締結機器ID)       11Word(22bytes)
        Private mToolCheckVal As String             'BLOCK0_TOOL_CHECK_VAL(検定機器ID)      11Word(22bytes)
        Private mToolInitZero As String             'BLOCK0_TOOL_INIT_ZERO                  11Words(22bytes)
        Private mToolTrueTrq As String              'BLOCK0_TOOL_TRUE_TRQ                   11Words(22bytes)
        Private mToolIntGear As String              'BLOCK0_TOOL_INT_GEAR                   11Words(22bytes)
        Private mToolExtGear As String              'BLOCK0_TOOL_EXT_GEAR                   11Words(22bytes)
        Private mToolSafeVal As String              'BLOCK0_TOOL_SAFE_VAL                   11Words(22bytes)
        Private mToolAdminArea As String            'BLOCK0_TOOL_ADMIN_AREA "EC0E1,EC0E2..       16Word(32bytes)
        Private mH8SSoftVersion As String            'Input Reg 0000h 2Word(4bytes)
        Private mSHSoftVersion As String             'Input Reg 0004h 2Word(4bytes)
        Private mFileSystemVersion As String         '0170h～0172h 2Word(4bytes)
        ''' <summary>
        ''' Built from two input registers with the high word first; see the constructor.
        ''' </summary>
        Private mTightningId As Long                 'BLOCK0_TIGHTNING_ID 		            2Word(4bytes)
        Private mSoftDipSw1 As String               'BLOCK0_SOFT_DIP_SW1                    1Word(2bytes)
        Private mSoftDipSw2 As String               'BLOCK0_SOFT_DIP_SW2                    1Word(2bytes)
        ''' <summary>
        ''' Decimal text of a single byte, not Shift_JIS text.
        ''' </summary>
        Private mRemoteIOMount As String             'Remote I/Oマウント情報(Input Register:1200h)   1Words(2bytes)

        'Read Only
        Private mBlock0SerNum As String         '0 BLOCK0_SER_NO(Read Only) コントローラーシリアルNo
        Private mBlock4FreeArea As String       'BLOCK4 コントローラーフリーエリア
        Private mBlock0ControllerName As String       'BLOCK0_CONTROLLER_NAME(Read Only) コントローラー名

        Public ReadOnly Property ToolSerNo() As String
            Get
                Return mToolSerNo
            End Get
        End Property
        Public ReadOnly Property ToolType() As String
            Get
                Return mToolType
            End Get
        End Property
        Public ReadOnly Property ToolType2() As String
            Get
                Return mToolType2
            End Get
        End Property
        '****  rev 6.004以降
        Public ReadOnly Property ToolType4() As String
            Get
                Return mToolType4
            End Get
        End Property
        Public ReadOnly Property ControllerType() As String
            Get
                Return mControllerType
            End Get
        End Property
        Public ReadOnly Property ToolTightID() As String
            Get
                Return mToolTightID
            End Get
        End Property
        Public ReadOnly Property ToolCheckVal() As String
            Get
                Return mToolCheckVal
            End Get
        End Property
        Public ReadOnly Property ToolInitZero() As String
            Get
                Return mToolInitZero
            End Get
        End Property
        Public ReadOnly Property ToolTrueTrq() As String
            Get
                Return mToolTrueTrq
            End Get
        End Property
        Public ReadOnly Property ToolIntGear() As String
            Get
                Return mToolIntGear
            End Get
        End Property
        Public ReadOnly Property ToolExtGear() As String
            Get
                Return mToolExtGear
            End Get
        End Property
        Public ReadOnly Property ToolSafeVal() As String
            Get
                Return mToolSafeVal
            End Get
        End Property
        Public ReadOnly Property ToolAdminArea() As String
            Get
                Return mToolAdminArea
            End Get
        End Property
        Public ReadOnly Property H8SSoftVersion() As String
            Get
                Return mH8SSoftVersion
            End Get
        End Property
        Public ReadOnly Property SHSoftVersion() As String
            Get
                Return mSHSoftVersion
            End Get
        End Property
        ''' <summary>
        ''' Settable so SetRegister can write the value back; SetRegister needs at least four
        ''' characters here.
        ''' </summary>
        Public Property FileSystemVersion() As String
            Get
                Return mFileSystemVersion
            End Get
            Set(ByVal Value As String)
                mFileSystemVersion = Value
            End Set
        End Property
        ''' <summary>
        ''' SoftDipSw1 and SoftDipSw2 are settable so WriteSoftDipSw can push edited values through
        ''' SetRegisterSoftDipSw.
        ''' </summary>
        Public Property SoftDipSw1() As String
            Get
                Return mSoftDipSw1
            End Get
            Set(ByVal Value As String)
                mSoftDipSw1 = Value
            End Set
        End Property
        Public Property SoftDipSw2() As String
            Get
                Return mSoftDipSw2
            End Get
            Set(ByVal Value As String)
                mSoftDipSw2 = Value
            End Set
        End Property
        Public ReadOnly Property RemoteIOMount() As String
            Get
                Return mRemoteIOMount
            End Get
        End Property

        Public ReadOnly Property TightningId() As Long
            Get
                Return mTightningId
            End Get
        End Property

        '****
        'BLOCK0 ReadOnly
        '
        Public ReadOnly Property Block0SerNum() As String
            Get
                Return mBlock0SerNum
            End Get
        End Property
        'BLOCK4
        Public ReadOnly Property Block4FreeArea() As String
            Get
                Return mBlock4FreeArea
            End Get
        End Property

        'BLOCK0
        Public ReadOnly Property Block0ControllerName() As String
            Get
                Return mBlock0ControllerName
            End Get
        End Property


        ''' <summary>
        ''' システム情報格納クラスコンストラクタ
        ''' </summary>
        ''' <param name="reg">mbHnr2KからSysInfo取得関数に渡されたデータが格納されているクラス</param>
        ''' <remarks></remarks>
        Public Sub New(ByVal reg As modMbRegister)

            ' Decodes every field from one register image in a single pass. Holding-register text
            ' fields are 16 words each at offsets 0, 16, 208, 1280, 1296, 32, 48, 64, 80, 96, 112,
            ' 128 and 144. Input-register fields and file 2 fields follow.
            Dim bytText() As Byte
            Dim sjis As System.Text.Encoding = System.Text.Encoding.GetEncoding("Shift_JIS")

            ' One Try covers all fields, so an exception in any one of them sends control to the
            ' Catch, which also clears fields already decoded.
            Try
                'sjisはシフトJISを表すエンコーディングは"Shift_JIS"

                ReDim bytText(16 * 2)    '16:Word(32Byte)Block0
                ' wIdx counts the bytes copied. The buffer has 33 slots, one more than the 32
                ' bytes a 16-word field can yield, and is trimmed after the loop.
                Dim wIdx As Integer = 0 'ワードインデックス カウンター
                For i As Integer = 0 To 15
                    ' A 0x00 or 0xFF byte ends the text. The high byte is checked before the low
                    ' byte, so a terminator in the low half keeps the high byte: 0x4142, 0x4300
                    ' yields A, B, C with wIdx 3.
                    If reg.HReg(0 + i).HiByte = &HFF Or reg.HReg(0 + i).HiByte = &H0 Then Exit For
                    bytText(i * 2) = reg.HReg(0 + i).HiByte
                    wIdx += 1
                    If reg.HReg(0 + i).LoByte = &HFF Or reg.HReg(0 + i).LoByte = &H0 Then Exit For
                    bytText(i * 2 + 1) = reg.HReg(0 + i).LoByte
                    wIdx += 1
                Next
                ' Shrinks the buffer to the wIdx bytes copied. When the first byte is a
                ' terminator, wIdx is 0, the upper bound is -1, the array is empty and the field
                ' becomes an empty string.
                ReDim Preserve bytText(wIdx - 1)
                mToolSerNo = sjis.GetString(bytText)
                '#########
                ReDim bytText(16 * 2)    '11:Word(22Byte)Block0
                wIdx = 0
                For i As Integer = 0 To 15
                    If reg.HReg(16 + i).HiByte = &HFF Or reg.HReg(16 + i).HiByte = &H0 Then Exit For
                    bytText(i * 2) = reg.HReg(16 + i).HiByte
                    wIdx += 1
                    If reg.HReg(16 + i).LoByte = &HFF Or reg.HReg(16 + i).LoByte = &H0 Then Exit For
                    bytText(i * 2 + 1) = reg.HReg(16 + i).LoByte
                    wIdx += 1
                Next
                ReDim Preserve bytText(wIdx - 1)
                mToolType = sjis.GetString(bytText)
                '#########
                ReDim bytText(16 * 2)    '11:Word(22Byte)Block0
                wIdx = 0
                For i As Integer = 0 To 15
                    If reg.HReg(208 + i).HiByte = &HFF Or reg.HReg(208 + i).HiByte = &H0 Then Exit For
                    bytText(i * 2) = reg.HReg(208 + i).HiByte
                    wIdx += 1
                    If reg.HReg(208 + i).LoByte = &HFF Or reg.HReg(208 + i).LoByte = &H0 Then Exit For
                    bytText(i * 2 + 1) = reg.HReg(208 + i).LoByte
                    wIdx += 1
                Next
                ReDim Preserve bytText(wIdx - 1)
                mToolType2 = sjis.GetString(bytText)

                '****  rev 6.004以降
                ReDim bytText(16 * 2)    '11:Word(22Byte)Block1  0500
                wIdx = 0
                For i As Integer = 0 To 15
                    ' The block 1 fields at 0x500 and 0x510 use the same 16-word decode and
                    ' terminator rule.
                    If reg.HReg(1280 + i).HiByte = &HFF Or reg.HReg(1280 + i).HiByte = &H0 Then Exit For
                    bytText(i * 2) = reg.HReg(1280 + i).HiByte
                    wIdx += 1
                    If reg.HReg(1280 + i).LoByte = &HFF Or reg.HReg(1280 + i).LoByte = &H0 Then Exit For
                    bytText(i * 2 + 1) = reg.HReg(1280 + i).LoByte
                    wIdx += 1
                Next
                ReDim Preserve bytText(wIdx - 1)
                mToolType4 = sjis.GetString(bytText)

                '****  rev 6.004以降 
                ReDim bytText(16 * 2)    '11:Word(22Byte)Block1  0510
                wIdx = 0
                For i As Integer = 0 To 15
                    If reg.HReg(1296 + i).HiByte = &HFF Or reg.HReg(1296 + i).HiByte = &H0 Then Exit For
                    bytText(i * 2) = reg.HReg(1296 + i).HiByte
                    wIdx += 1
                    If reg.HReg(1296 + i).LoByte = &HFF Or reg.HReg(1296 + i).LoByte = &H0 Then Exit For
                    bytText(i * 2 + 1) = reg.HReg(1296 + i).LoByte
                    wIdx += 1
                Next
                ReDim Preserve bytText(wIdx - 1)
                mControllerType = sjis.GetString(bytText)

                '#########
                ReDim bytText(16 * 2)    '11:Word(22Byte)Block0
                wIdx = 0
                For i As Integer = 0 To 15
                    If reg.HReg(32 + i).HiByte = &HFF Or reg.HReg(32 + i).HiByte = &H0 Then Exit For
                    bytText(i * 2) = reg.HReg(32 + i).HiByte
                    wIdx += 1
                    If reg.HReg(32 + i).LoByte = &HFF Or reg.HReg(32 + i).LoByte = &H0 Then Exit For
                    bytText(i * 2 + 1) = reg.HReg(32 + i).LoByte
                    wIdx += 1
                Next
                ReDim Preserve bytText(wIdx - 1)
                mToolTightID = sjis.GetString(bytText)

                '#########
                ReDim bytText(16 * 2)    '11:Word(22Byte)Block0
                wIdx = 0
                For i As Integer = 0 To 15
                    If reg.HReg(48 + i).HiByte = &HFF Or reg.HReg(48 + i).HiByte = &H0 Then Exit For
                    bytText(i * 2) = reg.HReg(48 + i).HiByte
                    wIdx += 1
                    If reg.HReg(48 + i).LoByte = &HFF Or reg.HReg(48 + i).LoByte = &H0 Then Exit For
                    bytText(i * 2 + 1) = reg.HReg(48 + i).LoByte
                    wIdx += 1
                Next
                ReDim Preserve bytText(wIdx - 1)
                mToolCheckVal = sjis.GetString(bytText)

                '#########
                ReDim bytText(16 * 2)    '11:Word(22Byte)Block0
                wIdx = 0
                For i As Integer = 0 To 15
                    If reg.HReg(64 + i).HiByte = &HFF Or reg.HReg(64 + i).HiByte = &H0 Then Exit For
                    bytText(i * 2) = reg.HReg(64 + i).HiByte
                    wIdx += 1
                    If reg.HReg(64 + i).LoByte = &HFF Or reg.HReg(64 + i).LoByte = &H0 Then Exit For
                    bytText(i * 2 + 1) = reg.HReg(64 + i).LoByte
                    wIdx += 1
                Next
                ReDim Preserve bytText(wIdx - 1)
                mToolInitZero = sjis.GetString(bytText)

                '#########
                ReDim bytText(16 * 2)    '11:Word(22Byte)Block0
                wIdx = 0
                For i As Integer = 0 To 15
                    If reg.HReg(80 + i).HiByte = &HFF Or reg.HReg(80 + i).HiByte = &H0 Then Exit For
                    bytText(i * 2) = reg.HReg(80 + i).HiByte
                    wIdx += 1
                    If reg.HReg(80 + i).LoByte = &HFF Or reg.HReg(80 + i).LoByte = &H0 Then Exit For
                    bytText(i * 2 + 1) = reg.HReg(80 + i).LoByte
                    wIdx += 1
                Next
                ReDim Preserve bytText(wIdx - 1)
                mToolTrueTrq = sjis.GetString(bytText)

                '#########
                ReDim bytText(16 * 2)    '11:Word(22Byte)Block0
                wIdx = 0
                For i As Integer = 0 To 15
                    If reg.HReg(96 + i).HiByte = &HFF Or reg.HReg(96 + i).HiByte = &H0 Then Exit For
                    bytText(i * 2) = reg.HReg(96 + i).HiByte
                    wIdx += 1
                    If reg.HReg(96 + i).LoByte = &HFF Or reg.HReg(96 + i).LoByte = &H0 Then Exit For
                    bytText(i * 2 + 1) = reg.HReg(96 + i).LoByte
                    wIdx += 1
                Next
                ReDim Preserve bytText(wIdx - 1)
                mToolIntGear = sjis.GetString(bytText)

                '#########
                ReDim bytText(16 * 2)    '11:Word(22Byte)Block0
                wIdx = 0
                For i As Integer = 0 To 15
                    If reg.HReg(112 + i).HiByte = &HFF Or reg.HReg(112 + i).HiByte = &H0 Then Exit For
                    bytText(i * 2) = reg.HReg(112 + i).HiByte
                    wIdx += 1
                    If reg.HReg(112 + i).LoByte = &HFF Or reg.HReg(112 + i).LoByte = &H0 Then Exit For
                    bytText(i * 2 + 1) = reg.HReg(112 + i).LoByte
                    wIdx += 1
                Next
                ReDim Preserve bytText(wIdx - 1)
                mToolExtGear = sjis.GetString(bytText)

                '#########
                ReDim bytText(16 * 2)    '11:Word(22Byte)Block0
                wIdx = 0
                For i As Integer = 0 To 15
                    If reg.HReg(128 + i).HiByte = &HFF Or reg.HReg(128 + i).HiByte = &H0 Then Exit For
                    bytText(i * 2) = reg.HReg(128 + i).HiByte
                    wIdx += 1
                    If reg.HReg(128 + i).LoByte = &HFF Or reg.HReg(128 + i).LoByte = &H0 Then Exit For
                    bytText(i * 2 + 1) = reg.HReg(128 + i).LoByte
                    wIdx += 1
                Next
                ReDim Preserve bytText(wIdx - 1)
                mToolSafeVal = sjis.GetString(bytText)

                '#########
                ReDim bytText(16 * 2)    '16:Word(32Byte)Block0
                wIdx = 0
                For i As Integer = 0 To 15
                    If reg.HReg(144 + i).HiByte = &HFF Or reg.HReg(144 + i).HiByte = &H0 Then Exit For
                    bytText(i * 2) = reg.HReg(144 + i).HiByte
                    wIdx += 1
                    If reg.HReg(144 + i).LoByte = &HFF Or reg.HReg(144 + i).LoByte = &H0 Then Exit For
                    bytText(i * 2 + 1) = reg.HReg(144 + i).LoByte
                    wIdx += 1
                Next
                ReDim Preserve bytText(wIdx - 1)
                mToolAdminArea = sjis.GetString(bytText)

                '****
                '*  InputRegister を読む
                '

                '#########
                ReDim bytText(1 * 2)    '1:Word(2Byte)
                wIdx = 0
                For i As Integer = 0 To 0
                    ' Unlike the text loops, this one never exits. A 0x00 or 0xFF byte is just
                    ' left as 0, wIdx always reaches 2, and the array stays two bytes long.
                    If reg.IReg(4608 + i).HiByte = &HFF Or reg.IReg(4608 + i).HiByte = &H0 Then
                    Else
                        bytText(i * 2) = reg.IReg(4608 + i).HiByte
                    End If
                    wIdx += 1
                    If reg.IReg(4608 + i).LoByte = &HFF Or reg.IReg(4608 + i).LoByte = &H0 Then
                    Else
                        bytText(i * 2 + 1) = reg.IReg(4608 + i).LoByte
                    End If
                    wIdx += 1
                Next
                ReDim Preserve bytText(wIdx - 1)
                ' Only the low byte is kept, as decimal text: 0x0003 gives "3", and a low byte of
                ' 0xFF gives "0".
                Me.mRemoteIOMount = bytText(1).ToString

                '#########
                ReDim bytText(4 * 2)    '4:Word(8Byte)
                wIdx = 0
                'Rev.6.002 H8SSoftware
                For i As Integer = 0 To 3
                    ' Version strings follow the same terminator rule over 4 words (up to 8
                    ' bytes), from input register 0 here and from register 4 for the SH version
                    ' below.
                    If reg.IReg(0 + i).HiByte = &HFF Or reg.IReg(0 + i).HiByte = &H0 Then Exit For
                    bytText(i * 2) = reg.IReg(0 + i).HiByte
                    wIdx += 1
                    If reg.IReg(0 + i).LoByte = &HFF Or reg.IReg(0 + i).LoByte = &H0 Then Exit For
                    bytText(i * 2 + 1) = reg.IReg(0 + i).LoByte
                    wIdx += 1
                Next
                ReDim Preserve bytText(wIdx - 1)
                Me.mH8SSoftVersion = sjis.GetString(bytText)
                '#########
                ReDim bytText(4 * 2)    '4:Word(8Byte)
                wIdx = 0
                'Rev.6.002 SH-3 Software
                For i As Integer = 0 To 3
                    If reg.IReg(4 + i).HiByte = &HFF Or reg.IReg(4 + i).HiByte = &H0 Then Exit For
                    bytText(i * 2) = reg.IReg(4 + i).HiByte
                    wIdx += 1
                    If reg.IReg(4 + i).LoByte = &HFF Or reg.IReg(4 + i).LoByte = &H0 Then Exit For
                    bytText(i * 2 + 1) = reg.IReg(4 + i).LoByte
                    wIdx += 1
                Next
                ReDim Preserve bytText(wIdx - 1)
                Me.mSHSoftVersion = sjis.GetString(bytText)

                ReDim bytText(2 * 2)    '2:Word(4Byte)
                wIdx = 0
                For i As Integer = 0 To 1
                    ' Two words at 0x170, up to 4 bytes; SetRegister later expects at least 4
                    ' characters in this field to write it back.
                    If reg.IReg(368 + i).HiByte = &HFF Or reg.IReg(368 + i).HiByte = &H0 Then Exit For
                    bytText(i * 2) = reg.IReg(368 + i).HiByte
                    wIdx += 1
                    If reg.IReg(368 + i).LoByte = &HFF Or reg.IReg(368 + i).LoByte = &H0 Then Exit For
                    bytText(i * 2 + 1) = reg.IReg(368 + i).LoByte
                    wIdx += 1
                Next
                ReDim Preserve bytText(wIdx - 1)
                Me.mFileSystemVersion = sjis.GetString(bytText)

                ' Register 10 is the high word: 0x0001 and 0x0002 give 65536 + 2 = 65538. CLng
                ' makes the multiplication use Long arithmetic.
                mTightningId = (CLng(reg.IReg(10).Value) * 65536) + CLng(reg.IReg(11).Value)

                '***
                '* EM File2:Block0
                '*

                '#########
                ReDim bytText(14 * 2)    '14:Word(28Byte)Block0
                wIdx = 0
                For i As Integer = 0 To 13
                    ' 14 words of file 2 from word 0, up to 28 bytes.
                    If reg.ExMF(2, 0 + i).HiByte = &HFF Or reg.ExMF(2, 0 + i).HiByte = &H0 Then Exit For
                    bytText(i * 2) = reg.ExMF(2, 0 + i).HiByte
                    wIdx += 1
                    If reg.ExMF(2, 0 + i).LoByte = &HFF Or reg.ExMF(2, 0 + i).LoByte = &H0 Then Exit For
                    bytText(i * 2 + 1) = reg.ExMF(2, 0 + i).LoByte
                    wIdx += 1
                Next
                ReDim Preserve bytText(wIdx - 1)
                Me.mBlock0SerNum = sjis.GetString(bytText)


                '#########
                'Block4
                Dim maxLen As Integer = 128 '128workds(256bytes)
                ' maxLen 128 gives a 257-slot buffer for at most 256 bytes, the same 128-word area
                ' that WriteBlock4Area fills.
                ReDim bytText(0 + (maxLen * 2))    '128:Word(256Byte)Block4
                wIdx = 0
                For i As Integer = 0 To maxLen - 1
                    If reg.ExMF(2, 512 + i).HiByte = &HFF Or reg.ExMF(2, 512 + i).HiByte = &H0 Then Exit For
                    bytText(i * 2) = reg.ExMF(2, 512 + i).HiByte
                    wIdx += 1
                    If reg.ExMF(2, 512 + i).LoByte = &HFF Or reg.ExMF(2, 512 + i).LoByte = &H0 Then Exit For
                    bytText(i * 2 + 1) = reg.ExMF(2, 512 + i).LoByte
                    wIdx += 1
                Next
                ReDim Preserve bytText(wIdx - 1)
                Me.mBlock4FreeArea = sjis.GetString(bytText)

                '#########
                ReDim bytText(13 * 2)    '13:Word(26Byte)Block0
                wIdx = 0
                For i As Integer = 0 To 12
                    ' Reads back the 13 words that WriteBlock0ControllerName writes; its zero
                    ' padding stops this loop.
                    If reg.ExMF(2, 20 + i).HiByte = &HFF Or reg.ExMF(2, 20 + i).HiByte = &H0 Then Exit For
                    bytText(i * 2) = reg.ExMF(2, 20 + i).HiByte
                    wIdx += 1
                    If reg.ExMF(2, 20 + i).LoByte = &HFF Or reg.ExMF(2, 20 + i).LoByte = &H0 Then Exit For
                    bytText(i * 2 + 1) = reg.ExMF(2, 20 + i).LoByte
                    wIdx += 1
                Next
                ReDim Preserve bytText(wIdx - 1)
                Me.mBlock0ControllerName = sjis.GetString(bytText)

                ' The DIP switch words are stored as BitString text rather than Shift_JIS, and
                ' SetRegisterSoftDipSw assigns them back the same way.
                mSoftDipSw1 = reg.HReg(224).BitString
                mSoftDipSw2 = reg.HReg(225).BitString

            Catch ex As Exception
                mToolSerNo = ""
                mToolType = ""
                mToolType2 = ""
                mToolType4 = ""
                mControllerType = ""
                mToolTightID = ""
                mToolCheckVal = ""
                mToolInitZero = ""
                mToolTrueTrq = ""
                mToolIntGear = ""
                mToolExtGear = ""
                mToolSafeVal = ""
                mToolAdminArea = ""
                mH8SSoftVersion = ""
                mSHSoftVersion = ""
                mFileSystemVersion = ""
                mRemoteIOMount = ""
                ' Nothing assigned to a Long yields 0.
                mTightningId = Nothing

                mBlock0SerNum = ""
                mBlock4FreeArea = ""
                mBlock0ControllerName = ""

                mSoftDipSw1 = ""
                mSoftDipSw2 = ""
            End Try

        End Sub


        ''' <summary>
        ''' システム情報を登録する
        ''' </summary>
        ''' <param name="reg"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function SetRegister(ByVal reg As modMbRegister) As Boolean
            ' Writes the file-system version two characters per register into input registers 368
            ' and 369 via CnvString: "0102" gives "01" then "02". A version shorter than four
            ' characters makes Substring throw, and the method returns False.
            Dim i As Integer = 0
            Try
                '****
                '*  システムバージョン

                '#########
                For i = 0 To 1
                    reg.IReg(368 + i).CnvString = mFileSystemVersion.Substring(i * 2, 2)
                Next
                Return True
            Catch ex As Exception
                Return False
            End Try

        End Function

        ''' <summary>
        ''' ソフトDipSwだけをするので別出し
        ''' </summary>
        ''' <param name="reg"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function SetRegisterSoftDipSw(ByVal reg As modMbRegister) As Boolean
            Try
                ' The stored strings go back through BitString. Any exception from that conversion
                ' becomes a False return instead of propagating to WriteSoftDipSw.
                reg.HReg(224).BitString = mSoftDipSw1
                reg.HReg(225).BitString = mSoftDipSw2
                Return True
            Catch ex As Exception
                Return False
            End Try
        End Function

    End Class


End Class
