' Reads socket-tray identity strings and four socket-tray selection settings from a controller
' over Modbus, and writes the settings back. ReadSocketTrayInfo pulls a block of input registers
' and ReadSocketTraySysParam pulls four extended-memory words, both into the shared register
' buffer pData, and each then rebuilds a SocketTraySysParamEntity that decodes that buffer.
' Callers change values through Item, and WriteSocketTryaSysParam copies them back and writes them
' to the controller id that ReadSocketTraySysParam last succeeded on. Coil &HF3 is waited on
' before reading or writing the settings, and is set after a write when flash saving is requested.
Option Explicit On

Imports System.Text.Encoding
Imports Modbus
Imports Modbus.modModbusCrc

''' <summary>
''' Methods return 1 for success and 0 for failure and put a message in LogMessage on most failure
''' paths; the write method can also return -3 or a code passed through from CheckFastenExecFlag.
''' </summary>
Public Class mbSocketTraySysInfo
    Inherits mbStsCheck

    'mbSocketTraySysInfo系メソッド呼び出し時のログメッセージがNothingで返された時用
    Public LogMessage As String

    ''' <summary>
    ''' Holds the last parsed entity; it is Nothing until one of the two read methods succeeds, so
    ''' Item returns Nothing before that.
    ''' </summary>
    Private pSocketTraySysParam As SocketTraySysParamEntity
    ''' <summary>
    ''' Controller id the settings were last read from; -1 means no successful
    ''' ReadSocketTraySysParam since construction or since the last ReadSocketTrayInfo. The write
    ''' method uses it as its target instead of taking an id.
    ''' </summary>
    Private pID As Integer = -1

    ''' <summary>
    ''' id goes to the base class; the read methods take their own id argument.
    ''' </summary>
    Sub New(ByVal mbHnr As mbHnr2K, Optional ByVal id As _
                                     Integer = 1)
        MyBase.New(mbHnr, id)
        LogMessage = ""
    End Sub

    'ソケットトレイ情報を吸い上げる
    '(TrayType, シリアルナンバ、ソフトバージョン）InputReg 0x3000-0x3240
    Function ReadSocketTrayInfo(ByVal id As Integer) As Integer

        ' 32 * 18 = 576 words, so &H3000 to &H323F, which covers all three string tables the
        ' entity decodes: versions up to &H302F, types from &H3040 and serials up to &H31FF.
        Dim stWordCount As Integer = 32 * 18
        Dim wordCount As Integer
        wordCount = pMbHnr.ReadInputRegMulti(id, &H3000, stWordCount)

        ' A short or failed read returns 0 and leaves the previous entity in place.
        If wordCount <> stWordCount Then
            LogMessage = "Fails to Socket tray Info read. : id=" & id.ToString
            Return 0
        End If
        'Parse!
        pSocketTraySysParam = New SocketTraySysParamEntity(pData)
        ' pID is cleared here because the four parameters are not read, and WriteSocketTryaSysParam
        ' refuses to run while it is still -1.
        pID = -1
        Return 1
    End Function

    'ソケットトレイ選択を吸い上げる
    'EMF1-00360,EMF1-00361,EMF1-00362,EMF1-00363 ExtMemFile1
    Function ReadSocketTraySysParam(ByVal id As Integer) As Integer
        '取込禁止
        If WaitCoilFlagOff(id, &HF3) <> 1 Then
            LogMessage = "While writing from a different. : id=" & id.ToString
            Return 0
        End If

        ' Four consecutive words of extended memory file 0, &HD010 to &HD013, which the entity
        ' maps to tray selection, socket count, connect selection and mode.
        Dim stWordCount As Integer = &H4
        Dim wordCount As Integer
        wordCount = pMbHnr.ReadExtMemFileMulti(id, 0, &HD010, stWordCount)

        If wordCount <> stWordCount Then
            LogMessage = "Fails to Socket tray Parameter read. : id=" & id.ToString
            Return 0
        End If
        'Parse!
        pSocketTraySysParam = New SocketTraySysParamEntity(pData)
        ' Remembering the id here is what enables WriteSocketTryaSysParam, which writes back to
        ' this controller.
        pID = id
        Return 1
    End Function

    ''' <summary>
    ''' Returns the same entity object the class holds, so setting its properties changes what the
    ''' next write sends.
    ''' </summary>
    Function Item() As SocketTraySysParamEntity
        Return pSocketTraySysParam
    End Function

    'ソケットトレイ選択を書き込む
    Function WriteSocketTryaSysParam(ByVal ControllerType As mbHnr2K.Enum_ControllerType, _
                            Optional ByVal writeFlash As Boolean = True) As Integer
        ' Stays 0 when the If below is skipped, which the caller sees as failure with no
        ' LogMessage set.
        Dim len As Integer = 0
        '最後のReadRegister, WriteRegister から Setが既に呼ばれている前提
        If pID = -1 Then
            MakeLogMsg(Me.GetType().ToString(), Reflection.MethodBase.GetCurrentMethod().ToString(), "NOT_READ")
            ' -3 lets callers tell a missing prior read apart from the 0 returned by the other
            ' failure paths.
            Return -3
        End If
        'トルク制御中は書き込み禁止
        Dim result As Integer
        ' Any result other than 1 is handed back unchanged, so callers may see codes besides 0, 1
        ' and -3.
        result = CheckFastenExecFlag(pID, False)
        If result <> 1 Then
            LogMessage = "During the tightening error."
            MakeLogMsg(Me.GetType().ToString(), Reflection.MethodBase.GetCurrentMethod().ToString(), _
            "CheckFastenExecFlag:Error:" & result.ToString)
            Return result
        End If
        '取込禁止
        If WaitCoilFlagOff(pID, &HF3) <> 1 Then
            LogMessage = "While writing from a different."
            MakeLogMsg(Me.GetType().ToString(), Reflection.MethodBase.GetCurrentMethod().ToString(), _
                       "WaitCoilFlagOff:COIL_WRITE_SYS_PARAM")
            Return 0
        End If
        ' And evaluates both sides, so SetRegister runs even when pID is negative. SetRegister
        ' stages the entity's four settings in pData before the write; if it returns False nothing
        ' is written and 0 is returned.
        If pID >= 0 And pSocketTraySysParam.SetRegister(pData) Then
            Dim stWordCount As Integer
            '符号なししか書き込めないので
            stWordCount = &H4
            If pMbHnr.WriteExtMemFileMulti(pID, 0, _
                                       &HD010, stWordCount) Then
                ' Setting coil &HF3 is skipped when writeFlash is False; a failure to set it
                ' returns 0 even though the four words were already written.
                If writeFlash Then
                    If WriteCoilFlagOn(pID, &HF3) <> 1 Then
                        LogMessage = "Fails to Socket Tray System Parameter coil write."
                        MakeLogMsg(Me.GetType().ToString(), Reflection.MethodBase.GetCurrentMethod().ToString(), _
                                   "WriteCoilFlagOn:COIL_WRITE_SYS_PARAM")
                        Return 0
                    End If
                End If
                len = 1
            Else
                LogMessage = "Fails to Socket Tray System Parameter write.(Socket Tray Area)"
                MakeLogMsg(Me.GetType().ToString(), Reflection.MethodBase.GetCurrentMethod().ToString(), _
                        "WriteExtMemFileMulti:EMF1_S_PRM_SOCKET_TRAY_SELECT")
                Return 0
            End If

            len = 1
        End If
        ' 1 only when the words were written and, if requested, the coil was set.
        Return len
    End Function

    ''' <summary>
    ''' Decodes socket-tray data from a register buffer when constructed and keeps it as fields;
    ''' only the four numeric settings are writable, and only they go back through SetRegister.
    ''' </summary>
    Public Class SocketTraySysParamEntity

        ''' <summary>
        ''' Twelve entries per array (indices 0 to 11), one per tray; the indexed properties throw
        ''' for any other index.
        ''' </summary>
        Private mSocketTraySoftVer(11) As String
        Private mSocketTrayType(11) As String
        Private mSocketTraySerial(11) As String
        Private mSocketTraySel As Integer
        Private mSocketNumber As Integer
        Private mSelectConnect As Integer
        Private mModeSelect As Integer


        Sub New(ByVal reg As modMbRegister)
            '読み取り

            Dim stBufferArray() As Byte
            ' Bytes are decoded as Shift_JIS, so single-byte ASCII values come out as the same
            ' characters.
            Dim enc As System.Text.Encoding = System.Text.Encoding.GetEncoding("Shift_JIS")
            Dim i As Integer

            Try
                'ソケットトレイ・コントローラ・ソフトVER
                For i = 0 To 11
                    ' Nine bytes leaves room for the four words (eight bytes) a version string may
                    ' span; the unused tail is trimmed after the loop.
                    ReDim stBufferArray(8)
                    Dim loopCount As Integer = 0
                    Dim nextAddress As Integer = 0
                    Dim j As Integer = 0
                    Do
                        ' Each version occupies four words, so tray i starts at &H3000 + 4 * i;
                        ' tray 2 starts at &H3008.
                        nextAddress = 4 * i
                        '0xFF or NULL が現れたら終了
                        If reg.IReg(&H3000 + j + nextAddress).HiByte = &HFF Or reg.IReg(&H3000 + j + nextAddress).HiByte = 0 Then
                            Exit Do
                        End If
                        stBufferArray(j * 2) = reg.IReg(&H3000 + j + nextAddress).HiByte
                        loopCount += 1
                        '0xFF or NULL が現れたら終了
                        If reg.IReg(&H3000 + j + nextAddress).LoByte = &HFF Or reg.IReg(&H3000 + j + nextAddress).LoByte = 0 Then
                            Exit Do
                        End If
                        stBufferArray(j * 2 + 1) = reg.IReg(&H3000 + j + nextAddress).LoByte
                        loopCount += 1
                        ' When all four words are full the loop ends at j = 4 with loopCount 8,
                        ' giving an eight-byte string without any terminator.
                        j += 1
                    Loop While (j <= 3)

                    'バッファ・サイズの変更
                    ReDim Preserve stBufferArray(loopCount - 1)
                    '文字列変換
                    mSocketTraySoftVer(i) = enc.GetString(stBufferArray)
                Next i


                'ソケットトレイ・タイプ
                For i = 0 To 11
                    ' Type and serial strings span up to sixteen words (32 bytes); the 33-byte
                    ' buffer is trimmed to loopCount in the same way.
                    ReDim stBufferArray(&H20)
                    Dim loopCount As Integer = 0
                    Dim nextAddress As Integer = 0
                    Dim j As Integer = 0
                    Do
                        ' Each tray's type takes &H10 words, so tray i starts at &H3040 + &H10 * i
                        ' and tray 11 ends at &H30FF.
                        nextAddress = &H10 * i
                        '0xFF or NULL が現れたら終了
                        If reg.IReg(&H3040 + j + nextAddress).HiByte = &HFF Or reg.IReg(&H3040 + j + nextAddress).HiByte = 0 Then
                            Exit Do
                        End If
                        'ビット列変換
                        stBufferArray(j * 2) = reg.IReg(&H3040 + j + nextAddress).HiByte
                        loopCount += 1
                        '0xFF or NULL が現れたら終了
                        If reg.IReg(&H3040 + j + nextAddress).LoByte = &HFF Or reg.IReg(&H3040 + j + nextAddress).LoByte = 0 Then
                            Exit Do
                        End If
                        stBufferArray(j * 2 + 1) = reg.IReg(&H3040 + j + nextAddress).LoByte
                        loopCount += 1
                        j += 1
                    Loop While (j <= 15)

                    'バッファ・サイズの変更
                    ReDim Preserve stBufferArray(loopCount - 1)
                    '文字列変換
                    mSocketTrayType(i) = enc.GetString(stBufferArray)
                Next i

                'ソケットトレイ・シリアル
                For i = 0 To 11
                    ReDim stBufferArray(&H20)
                    Dim loopCount As Integer = 0
                    Dim nextAddress As Integer = 0
                    Dim j As Integer = 0
                    Do
                        ' Serials use the same &H10-word layout from &H3140, so tray 11 ends at
                        ' &H31FF.
                        nextAddress = &H10 * i
                        '0xFF or NULL が現れたら終了
                        If reg.IReg(&H3140 + j + nextAddress).HiByte = &HFF Or reg.IReg(&H3140 + j + nextAddress).HiByte = 0 Then
                            Exit Do
                        End If
                        'ビット列変換
                        stBufferArray(j * 2) = reg.IReg(&H3140 + j + nextAddress).HiByte
                        loopCount += 1
                        '0xFF or NULL が現れたら終了
                        If reg.IReg(&H3140 + j + nextAddress).LoByte = &HFF Or reg.IReg(&H3140 + j + nextAddress).LoByte = 0 Then
                            Exit Do
                        End If
                        stBufferArray(j * 2 + 1) = reg.IReg(&H3140 + j + nextAddress).LoByte
                        loopCount += 1
                        j += 1
                    Loop While (j <= 15)

                    'バッファ・サイズの変更
                    ReDim Preserve stBufferArray(loopCount - 1)
                    '文字列変換
                    mSocketTraySerial(i) = enc.GetString(stBufferArray)
                Next i

                ' The four settings come from file 0 at &HD010 to &HD013, the words
                ' ReadSocketTraySysParam fetches; when built by ReadSocketTrayInfo they hold
                ' whatever the buffer contains at those addresses.
                i = 0
                'ソケットトレイ選択
                mSocketTraySel = reg.ExMF(i, &HD010).Value
                '使用ソケット本数設定
                mSocketNumber = reg.ExMF(i, &HD011).Value
                '選択／混載無線連動ベース選択
                mSelectConnect = reg.ExMF(i, &HD012).Value
                '使用モード選択
                mModeSelect = reg.ExMF(i, &HD013).Value

            Catch ex As Exception
                'ソケットトレイ・コントローラ・ソフトVER
                For i = 0 To 11
                    '空白文字列を設定
                    mSocketTraySoftVer(i) = ""
                    mSocketTrayType(i) = ""
                    mSocketTraySerial(i) = ""
                Next i


                ' After an exception while parsing, strings decoded before it are blanked by the
                ' loop above, and the settings fall back to selection 0, four sockets, connect 0
                ' and mode 1.
                With Me
                    'ソケットトレイ選択
                    .mSocketTraySel = 0
                    '使用ソケット本数設定
                    .mSocketNumber = 4
                    '選択／混載無線連動ベース選択
                    .mSelectConnect = 0
                    '使用モード選択
                    .mModeSelect = 1
                End With
            End Try
        End Sub

        'Writeリクエスト発行前に必ず呼ぶ。
        Friend Function SetRegister(ByVal reg As modMbRegister) As Boolean
            '書き込み
            Dim tmpI As Integer
            Try

                ' Writes the four fields to the same file 0 addresses the constructor reads, so an
                ' entity written back unchanged stages the values it was read with.
                tmpI = 0
                'ソケットトレイ選択
                reg.ExMF(tmpI, &HD010).Value = mSocketTraySel
                '使用ソケット本数設定
                reg.ExMF(tmpI, &HD011).Value = mSocketNumber
                '選択／混載無線連動ベース選択
                reg.ExMF(tmpI, &HD012).Value = mSelectConnect
                '使用モード選択
                reg.ExMF(tmpI, &HD013).Value = mModeSelect
                Return True
            Catch ex As Exception
                ' An exception from the buffer becomes False, which makes the write method return
                ' 0 without sending anything.
                Return False
            End Try
        End Function

        '使用ソケット本数設定
        Public Property SocketNumber() As Integer
            Get
                Return mSocketNumber
            End Get
            Set(ByVal Value As Integer)
                mSocketNumber = Value
            End Set
        End Property

        'ソケットトレイ・コントローラ・ソフトVER
        Default Public ReadOnly Property SocketTraySoftVer(ByVal iNo As Integer) As String
            Get
                ' Default property, so entity(i) returns tray i's version string; iNo must be 0 to
                ' 11.
                Return mSocketTraySoftVer(iNo)
            End Get
        End Property
        'ソケットトレイ・タイプ
        Public ReadOnly Property SocketTrayType(ByVal iNo As Integer) As String
            Get
                Return mSocketTrayType(iNo)
            End Get
        End Property

        'ソケットトレイ・シリアル
        Public ReadOnly Property SocketTraySerial(ByVal iNo As Integer) As String
            Get
                Return mSocketTraySerial(iNo)
            End Get
        End Property

        'ソケットトレイ選択
        Public Property SocketTraySel() As Integer
            Get
                Return mSocketTraySel
            End Get
            Set(ByVal Value As Integer)
                mSocketTraySel = Value
            End Set
        End Property

        '選択／混載無線連動ベース選択
        Public Property SelectConnect() As Integer
            Get
                Return mSelectConnect
            End Get
            Set(ByVal Value As Integer)
                mSelectConnect = Value
            End Set
        End Property

        '使用モード選択
        '0 : キー制御モード(デフォルト)
        '1 : PTP制御モード
        '2 : Hnr2用キー制御モード
        '3 : Hnr2用PTP制御モード
        Public Property ModeSelect() As Integer
            Get
                Return mModeSelect
            End Get
            Set(ByVal Value As Integer)
                mModeSelect = Value
            End Set
        End Property


    End Class
End Class
