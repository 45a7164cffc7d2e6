Imports Modbus.modMbRegister
Imports System.Reflection

''' <summary>
''' Per-channel parameters live in extended memory file 0. Channel ch (1..99) owns a 50-word block
''' at &amp;H7800 + (ch - 1) * 50, of which the first 34 words are transferred. Example: channel 3
''' starts at &amp;H7864.
''' </summary>
Public Class mbMultiCh
    Inherits mbStsCheck

    ''' <summary>
    ''' Holds the last channel read successfully. pID stays -1 until a read succeeds, and
    ''' WriteMultiChParam refuses to write while it is -1.
    ''' </summary>
    Private pMultiChParam As mbMultiCh.MultiChParamEntity
    ''' <summary>
    ''' Besides gating writes, pID becomes the device id for WriteMultiChParam, so a write always
    ''' goes to the device of the last successful read, whatever id the object was built with.
    ''' </summary>
    Private pID As Integer = -1

    ''' <summary>
    ''' Set on each failure path and never cleared on success, so it can still hold a message from
    ''' an earlier call.
    ''' </summary>
    Public LogMessage As String = ""
    ''' <summary>コンストラクタ</summary>
    ''' <param name="mbHnr"></param>
    ''' <param name="id"></param>
    ''' <remarks></remarks>
    Public Sub New(ByVal mbHnr As mbHnr2K, Optional ByVal id As Integer = 1)
        ' The read and WriteMultiChannelAll methods take their own id argument, and
        ' WriteMultiChParam uses pID, so the id given here is not what those three methods send to
        ' the device.
        MyBase.New(mbHnr, id)
    End Sub

    ''' <summary>マルチCHパラメータを読込む。</summary>
    ''' <param name="id"></param>
    ''' <returns>1:成功 </returns>
    ''' <remarks></remarks>
    Public Function ReadMultiChParam(ByVal id As Integer, ByVal ch As Integer) As Integer

        ' Return codes: 1 on success, -4 for an out-of-range channel, and 0 for every other
        ' failure, including a failed wait on coil 244.
        Dim res As Integer = 0

        ' Or evaluates both comparisons. Channels 0 and 100 both fail here before any traffic, and
        ' this check runs before the coil wait.
        If (ch < 1) Or (ch > 99) Then
            res = -4
            ' On read failures only LogMessage is set and MakeLogMsg is not called, unlike the
            ' write methods.
            LogMessage = "Fails to CH parameter error. : id=" + id.ToString + " : ch=" + ch.ToString
            Return (res)
        End If

        ' The read proceeds only once coil 244 is off, the coil that WriteMultiChParam sets to
        ' commit a write.
        Dim ret As Integer = Me.WaitCoilFlagOff(id, 244)
        ' Any non-1 result from the wait is turned into 0, so the caller cannot tell a timeout
        ' from other wait failures.
        If (ret <> 1) Then
            LogMessage = "While writing from a different. : id=" + id.ToString + " : ch=" + ch.ToString
            Return (res)
        End If

        ' 34 words cover block offsets 0 through &H21, the last field MultiChParamEntity maps.
        Dim num As Integer = 34
        Dim result As Integer
        ' The block start grows by 50 words per channel. Example: ch 10 gives &H7800 + 9 * 50 =
        ' &H7800 + &H1C2 = &H79C2, and ch 99 gives &H8B24, so its 34 words run up to &H8B45.
        Dim adr = &H7800 + ((ch - 1) * 50)
        ' The return value is compared with the requested count, so a partial read counts as a
        ' failure and leaves the previous entity and pID unchanged.
        result = pMbHnr.ReadExtMemFileMulti(id, 0, adr, num)
        If result <> num Then
            LogMessage = "Fails to Multi Channel Parameter read. : id=" + id.ToString + " : ch=" + ch.ToString
            Return (res)
        End If

        ' The entity copies values out of the register cache, so it must be built after the read.
        ' The entity and pID change only on success.
        pMultiChParam = New MultiChParamEntity(pData, ch)
        ' pID is replaced only here, so a later failed read on another device leaves writes aimed
        ' at the previously read device.
        pID = id

        ' Reaching this point means the cache held all 34 words and the entity was rebuilt from
        ' them.
        res = 1
        Return (res)
    End Function
    ''' <summary>マルチCHパラメータを取得する。</summary>
    ''' <returns>マルチCHパラメータ</returns>
    ''' <remarks></remarks>
    Public Function Item() As mbMultiCh.MultiChParamEntity
        ' Returns Nothing before the first successful read. The returned object is the same
        ' instance WriteMultiChParam stages, so edits made through it are what the next write
        ' sends.
        Return pMultiChParam
    End Function

    ''' <summary>マルチCHパラメータを書込む。</summary>
    ''' <param name="ch">Ch番号</param>
    ''' <param name="writeFlash">True:FLASH書込</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function WriteMultiChParam(ByVal ch As Integer, Optional ByVal writeFlash As Boolean = True) As Integer

        ' Return codes: 1 on success, -4 for a bad channel, -3 when nothing was read, the
        ' CheckFastenExecFlag result when that is not 1, and 0 for the remaining failures.
        Dim res As Integer = 0
        Dim ret As Integer

        ' The channel check comes before the pID check, so a bad channel returns -4 even when
        ' nothing has been read yet.
        If (ch < 1) Or (ch > 99) Then
            LogMessage = "Fails to CH parameter error. : ch=" + ch.ToString
            ' Besides LogMessage, each write failure path also records the class, the method and a
            ' short tag through MakeLogMsg.
            MakeLogMsg(Me.GetType.ToString, MethodBase.GetCurrentMethod.ToString, "PARAM_ERR")
            Return (-4)
        End If

        ' The ch argument need not match the channel that was read. Reading ch 3 and writing ch 5
        ' copies channel 3's values into channel 5's block.
        If (pID = -1) Then
            LogMessage = "CH is not loaded. : ch=" + ch.ToString
            MakeLogMsg(Me.GetType.ToString, MethodBase.GetCurrentMethod.ToString, "NOT_READ")
            Return (-3)
        End If

        ' Any result other than 1 is passed straight back to the caller.
        ret = CheckFastenExecFlag(pID, False)
        If ret <> 1 Then
            LogMessage = "During the tightening error. : ch=" + ch.ToString
            MakeLogMsg(Me.GetType.ToString, MethodBase.GetCurrentMethod.ToString, "CheckFastenExecFlag:Error:" & ret.ToString)
            Return ret
        End If

        ' The coil wait comes after the fastening check, so a device busy fastening reports that
        ' result and not a coil wait failure.
        ret = Me.WaitCoilFlagOff(pID, 244)
        If ret <> 1 Then
            LogMessage = "While writing from a different. : ch=" + ch.ToString
            MakeLogMsg(Me.GetType.ToString, MethodBase.GetCurrentMethod.ToString, "WaitCoilFlagOff:COIL_WRITE_FAS_PARAM")
            Return (res)
        End If

        ' SetRegister stages the fields into the cache; a False there returns 0 without a log
        ' message. Offset &H16 is not mapped by the entity, so the block write sends whatever the
        ' cache holds for that word.
        If (pID >= 0) And (pMultiChParam.SetRegister(pData, ch)) Then
            ' The same 34-word span as the read, so the write covers offset &H16 too, with
            ' whatever value the cache holds for it.
            Dim num As Integer = 34
            ' The target block is derived from the ch argument, not from the channel the entity
            ' was built from.
            Dim adr = &H7800 + ((ch - 1) * 50)
            'リクエスト送信
            If (pMbHnr.WriteExtMemFileMulti(pID, 0, adr, num)) Then
                ' With writeFlash False the block is sent, but coil 244 is left off.
                If writeFlash = True Then
                    '書き込み実行
                    If (Me.WriteCoilFlagOn(pID, 244) <> 1) Then
                        ' The 34 words have already been sent when this fails, so the device holds
                        ' the new block while the call returns 0.
                        LogMessage = "Fails to Multi Channel Parameter coil write. : ch=" + ch.ToString
                        MakeLogMsg(Me.GetType.ToString, MethodBase.GetCurrentMethod.ToString, "WriteCoilFlagOn:COIL_WRITE_FAS_PARAM")
                        Return (res)
                    End If
                End If
                ' Reached both when coil 244 was set and when writeFlash is False and the coil was
                ' skipped.
                res = 1
            Else
                ' A failed block write falls through with res still 0, and coil 244 is not
                ' touched.
                LogMessage = "Fails to Multi Channel Parameter write. : ch=" + ch.ToString
                MakeLogMsg(Me.GetType.ToString, MethodBase.GetCurrentMethod.ToString, "Fails to Multi Channel Parameter write. : ch=" + ch.ToString)
            End If
        End If

        Return (res)
    End Function
    ''' <summary>
    ''' マルチチャンネル全体書込み。
    ''' プロセスチャンネル数+1(最後はtermination)分を書込みます。
    ''' </summary>
    ''' <param name="id"></param>
    ''' <param name="mChArr">最後はtermination(-1)でなくてはならない。</param>
    ''' <param name="writeFlash"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function WriteMultiChannelAll(ByVal id As Integer, ByVal mChArr As Integer(), _
                                         Optional ByVal writeFlash As Boolean = True) As Integer
        ' Uses the id argument and not pID, so this method needs no earlier ReadMultiChParam.
        Dim ret As Integer = CheckFastenExecFlag(id, False)
        If ret <> 1 Then
            LogMessage = "During the tightening error. : ch=All"
            MakeLogMsg(Me.GetType.ToString, MethodBase.GetCurrentMethod.ToString, "CheckFastenExecFlag:Error:" & ret.ToString)
            Return ret
        End If

        ' Same guard order as WriteMultiChParam. A non-1 wait result becomes 0.
        ret = Me.WaitCoilFlagOff(id, 244)
        If ret <> 1 Then
            LogMessage = "While writing from a different. : ch=All"
            MakeLogMsg(Me.GetType.ToString, MethodBase.GetCurrentMethod.ToString, "WaitCoilFlagOff:COIL_WRITE_FAS_PARAM")
            Return (0)
        End If

        ' Sends one request per channel. A failure returns 0 after earlier channels are already
        ' written and without setting coil 244.
        For index As Integer = 0 To mChArr.Length - 1
            ' Array index k addresses offset 0, the MultiChannel word, of channel k + 1. Example:
            ' index 2 gives &H7800 + 100 = &H7864, channel 3.
            Dim adr As Integer
            ' Every -1 entry is skipped, not only the last one, so the termination element itself
            ' is never sent.
            If mChArr(index) <> -1 Then
                adr = &H7800 + (index * 50)
                ' The value is staged in the local cache first, because the write below sends from
                ' the cache.
                DirectCast(pData.ExMF(0, adr), AbstractRegisterEntity).Value = mChArr(index)

                ' Each request carries a single word, so only the MultiChannel field of each block
                ' changes.
                If pMbHnr.WriteExtMemFileMulti(id, 0, adr, 1) = False Then
                    LogMessage = "Fails to Multi Channel Parameter write. : ch=All(" + index.ToString + ")"
                    MakeLogMsg(Me.GetType.ToString, MethodBase.GetCurrentMethod.ToString, "Fails to Multi Channel Parameter write. : ch=All(" + index.ToString + ")")
                    Return (0)
                End If
            End If
        Next

        ' Coil 244 is set once after all channels, and only when every single-word write
        ' succeeded.
        If writeFlash = True Then
            '書き込み実行
            If (Me.WriteCoilFlagOn(id, 244) <> 1) Then
                LogMessage = "Fails to Multi Channel Parameter coil write. : ch=All"
                MakeLogMsg(Me.GetType.ToString, MethodBase.GetCurrentMethod.ToString, "WriteCoilFlagOn:COIL_WRITE_FAS_PARAM")
                Return (0)
            End If
        End If

        ' Returns 1 even when every entry was -1 and nothing was written.
        Return (1)

    End Function

    ''' <summary>
    ''' An in-memory copy of one channel block. Offsets from the block start: 0 MultiChannel, 1..8
    ''' stage list, 9..&amp;H15 single values, &amp;H17..&amp;H1E torque curve stages,
    ''' &amp;H1F..&amp;H21 output settings. Offset &amp;H16 is neither read nor written.
    ''' </summary>
    Public Class MultiChParamEntity
        ''' <summary>
        ''' Block offset 0.
        ''' </summary>
        Public Property MultiChannel As Integer
            Get
                Return (mMultiChannel)
            End Get
            Set(ByVal Value As Integer)
                mMultiChannel = Value
            End Set
        End Property
        Private mMultiChannel As Integer
        ''' <summary>
        ''' The index is 1-based: 1..8 map to the stage words at offsets 1..8, and index 0 throws.
        ''' </summary>
        Default Public Property StageList(ByVal index As Integer) As Integer
            Get
                ' Index 1 reads element 0, the word at block offset 1.
                Return (mStageList(index - 1))
            End Get
            Set(ByVal Value As Integer)
                mStageList(index - 1) = Value
            End Set
        End Property
        ''' <summary>
        ''' VB bounds make this array 0..8. Index 9 therefore does not throw, but element 8 is never
        ''' filled from or written to the cache.
        ''' </summary>
        Private mStageList(8) As Integer
        ''' <summary>
        ''' Block offset 9.
        ''' </summary>
        Public Property BatCount As Integer
            Get
                Return (mBatCount)
            End Get
            Set(ByVal Value As Integer)
                mBatCount = Value
            End Set
        End Property
        Private mBatCount As Integer
        ''' <summary>
        ''' Block offset &amp;HA.
        ''' </summary>
        Public Property BatSize As Integer
            Get
                Return (mBatSize)
            End Get
            Set(ByVal Value As Integer)
                mBatSize = Value
            End Set
        End Property
        Private mBatSize As Integer
        ''' <summary>
        ''' Block offset &amp;HB.
        ''' </summary>
        Public Property ToolLock As Integer
            Get
                Return (mToolLock)
            End Get
            Set(ByVal Value As Integer)
                mToolLock = Value
            End Set
        End Property
        Private mToolLock As Integer
        ''' <summary>
        ''' Block offset &amp;HC.
        ''' </summary>
        Public Property StopBwtweenStages As Integer
            Get
                Return (mStopBwtweenStages)
            End Get
            Set(ByVal Value As Integer)
                mStopBwtweenStages = Value
            End Set
        End Property
        Private mStopBwtweenStages As Integer
        ''' <summary>
        ''' Block offset &amp;HD. Offsets &amp;HD through &amp;H15 follow one per property in
        ''' declaration order.
        ''' </summary>
        Public Property ResultTrq As Integer
            Get
                Return (mResultTrq)
            End Get
            Set(ByVal Value As Integer)
                mResultTrq = Value
            End Set
        End Property
        Private mResultTrq As Integer
        ''' <summary>
        ''' Block offset &amp;HE.
        ''' </summary>
        Public Property ResultAng As Integer
            Get
                Return (mResultAng)
            End Get
            Set(ByVal Value As Integer)
                mResultAng = Value
            End Set
        End Property
        Private mResultAng As Integer
        ''' <summary>
        ''' Block offset &amp;HF.
        ''' </summary>
        Public Property ResultRundown As Integer
            Get
                Return (mResultRundown)
            End Get
            Set(ByVal Value As Integer)
                mResultRundown = Value
            End Set
        End Property
        Private mResultRundown As Integer
        ''' <summary>
        ''' Block offset &amp;H10.
        ''' </summary>
        Public Property ResultSelfTap As Integer
            Get
                Return (mResultSelfTap)
            End Get
            Set(ByVal Value As Integer)
                mResultSelfTap = Value
            End Set
        End Property
        Private mResultSelfTap As Integer
        ''' <summary>
        ''' Block offset &amp;H11.
        ''' </summary>
        Public Property ResultS_Mon As Integer
            Get
                Return (mResultS_Mon)
            End Get
            Set(ByVal Value As Integer)
                mResultS_Mon = Value
            End Set
        End Property
        Private mResultS_Mon As Integer
        ''' <summary>
        ''' Block offset &amp;H12.
        ''' </summary>
        Public Property ResultF_Mon As Integer
            Get
                Return (mResultF_Mon)
            End Get
            Set(ByVal Value As Integer)
                mResultF_Mon = Value
            End Set
        End Property
        Private mResultF_Mon As Integer
        ''' <summary>
        ''' Block offset &amp;H13.
        ''' </summary>
        Public Property ResultS_CurMon As Integer
            Get
                Return (mResultS_CurMon)
            End Get
            Set(ByVal Value As Integer)
                mResultS_CurMon = Value
            End Set
        End Property
        Private mResultS_CurMon As Integer
        ''' <summary>
        ''' Block offset &amp;H14.
        ''' </summary>
        Public Property ResultF_CurMon As Integer
            Get
                Return (mResultF_CurMon)
            End Get
            Set(ByVal Value As Integer)
                mResultF_CurMon = Value
            End Set
        End Property
        Private mResultF_CurMon As Integer
        ''' <summary>
        ''' Block offset &amp;H15, the last single value before the unmapped word &amp;H16.
        ''' </summary>
        Public Property ResultStat As Integer
            Get
                Return (mResultStat)
            End Get
            Set(ByVal Value As Integer)
                mResultStat = Value
            End Set
        End Property
        Private mResultStat As Integer
        ''' <summary>
        ''' The index is 1-based like StageList: 1..8 map to offsets &amp;H17..&amp;H1E.
        ''' </summary>
        Public Property TrqCurveStage1(ByVal index As Integer) As Integer
            Get
                ' Index 1 reads the word at offset &H17.
                Return (mTrqCurveStage(index - 1))
            End Get
            Set(ByVal Value As Integer)
                mTrqCurveStage(index - 1) = Value
            End Set
        End Property
        ''' <summary>
        ''' Sized 0..7, so unlike StageList, index 9 throws here.
        ''' </summary>
        Private mTrqCurveStage(7) As Integer
        ''' <summary>
        ''' Block offset &amp;H1F.
        ''' </summary>
        Public Property DataOut As Integer
            Get
                Return (mDataOut)
            End Get
            Set(ByVal Value As Integer)
                mDataOut = Value
            End Set
        End Property
        Private mDataOut As Integer
        ''' <summary>
        ''' Block offset &amp;H20.
        ''' </summary>
        Public Property CounterType As Integer
            Get
                Return (mCounterType)
            End Get
            Set(ByVal Value As Integer)
                mCounterType = Value
            End Set
        End Property
        Private mCounterType As Integer
        ''' <summary>
        ''' Block offset &amp;H21, the 34th and last transferred word.
        ''' </summary>
        Public Property LoggerProhibitDataOut As Integer
            Get
                Return (mLoggerProhibitDataOut)
            End Get
            Set(ByVal Value As Integer)
                mLoggerProhibitDataOut = Value
            End Set
        End Property
        Private mLoggerProhibitDataOut As Integer

        ''' <summary>コンストラクタ</summary>
        ''' <param name="reg">データセット元</param>
        ''' <remarks></remarks>
        Public Sub New(ByVal reg As Modbus.modMbRegister, ByVal ch As Integer)
            ' Reads from the register cache, not the device. Any exception is caught and dropped,
            ' leaving the remaining fields at zero.
            Dim Mem_No As Integer = 0
            ' ReadMultiChannel builds the entity only after a full read, so the cache words it
            ' reads here come from that read.
            Try

                With reg
                    ' adr is relative to the file start, so each absolute address is adr + &H7800
                    ' + field offset. Example: ch 2, BatCount gives 50 + &H7809 = &H783B.
                    Dim adr = (ch - 1) * 50
                    ' Each cache word is cast to AbstractRegisterEntity to get its Value. A
                    ' failing cast or lookup lands in the Catch and leaves the later fields at 0.
                    mMultiChannel = (DirectCast(.ExMF(Mem_No, adr + &H7800), AbstractRegisterEntity)).Value
                    ' Offsets 1..8 go into elements 0..7. Element 8 is left at 0.
                    For index As Integer = 0 To 7
                        mStageList(index) = (DirectCast(.ExMF(Mem_No, adr + &H7801 + index), AbstractRegisterEntity)).Value
                    Next
                    mBatCount = (DirectCast(.ExMF(Mem_No, adr + &H7809), AbstractRegisterEntity)).Value
                    mBatSize = (DirectCast(.ExMF(Mem_No, adr + &H780A), AbstractRegisterEntity)).Value
                    mToolLock = (DirectCast(.ExMF(Mem_No, adr + &H780B), AbstractRegisterEntity)).Value
                    mStopBwtweenStages = (DirectCast(.ExMF(Mem_No, adr + &H780C), AbstractRegisterEntity)).Value
                    mResultTrq = (DirectCast(.ExMF(Mem_No, adr + &H780D), AbstractRegisterEntity)).Value
                    mResultAng = (DirectCast(.ExMF(Mem_No, adr + &H780E), AbstractRegisterEntity)).Value
                    mResultRundown = (DirectCast(.ExMF(Mem_No, adr + &H780F), AbstractRegisterEntity)).Value
                    mResultSelfTap = (DirectCast(.ExMF(Mem_No, adr + &H7810), AbstractRegisterEntity)).Value
                    mResultS_Mon = (DirectCast(.ExMF(Mem_No, adr + &H7811), AbstractRegisterEntity)).Value
                    mResultF_Mon = (DirectCast(.ExMF(Mem_No, adr + &H7812), AbstractRegisterEntity)).Value
                    mResultS_CurMon = (DirectCast(.ExMF(Mem_No, adr + &H7813), AbstractRegisterEntity)).Value
                    mResultF_CurMon = (DirectCast(.ExMF(Mem_No, adr + &H7814), AbstractRegisterEntity)).Value
                    mResultStat = (DirectCast(.ExMF(Mem_No, adr + &H7815), AbstractRegisterEntity)).Value
                    For index As Integer = 0 To 7
                        ' Offsets &H17..&H1E, skipping &H16.
                        mTrqCurveStage(index) = (DirectCast(.ExMF(Mem_No, adr + &H7817 + index), AbstractRegisterEntity)).Value
                    Next
                    mDataOut = (DirectCast(.ExMF(Mem_No, adr + &H781F), AbstractRegisterEntity)).Value
                    mCounterType = (DirectCast(.ExMF(Mem_No, adr + &H7820), AbstractRegisterEntity)).Value
                    ' The field order here matches SetRegister word for word, so a read followed
                    ' by a write sends back the same values unless a property was changed.
                    mLoggerProhibitDataOut = (DirectCast(.ExMF(Mem_No, adr + &H7821), AbstractRegisterEntity)).Value
                End With
            Catch ex As Exception
            End Try

        End Sub

        ''' <summary>レジスタ設定</summary>
        ''' <param name="reg">設定対象レジスタ</param>
        ''' <param name="ch"></param>
        ''' <remarks></remarks>
        Friend Function SetRegister(ByVal reg As Modbus.modMbRegister, ByVal ch As Integer) As Boolean
            ' Copies the fields into the cache for channel ch's block. Returns False if a cache
            ' access throws, possibly after some words were already staged.
            Dim Mem_No As Integer = 0
            ' Writes only to the local cache. Nothing is sent to the device until
            ' WriteExtMemFileMulti runs.
            Try

                With reg
                    ' Uses the ch passed in, which lets WriteMultiChParam stage one channel's
                    ' values into another channel's block.
                    Dim adr = (ch - 1) * 50
                    DirectCast(.ExMF(Mem_No, adr + &H7800), AbstractRegisterEntity).Value = mMultiChannel
                    For index As Integer = 0 To 7
                        DirectCast(.ExMF(Mem_No, adr + &H7801 + index), AbstractRegisterEntity).Value = mStageList(index)
                    Next
                    DirectCast(.ExMF(Mem_No, adr + &H7809), AbstractRegisterEntity).Value = mBatCount
                    DirectCast(.ExMF(Mem_No, adr + &H780A), AbstractRegisterEntity).Value = mBatSize
                    DirectCast(.ExMF(Mem_No, adr + &H780B), AbstractRegisterEntity).Value = mToolLock
                    DirectCast(.ExMF(Mem_No, adr + &H780C), AbstractRegisterEntity).Value = mStopBwtweenStages
                    DirectCast(.ExMF(Mem_No, adr + &H780D), AbstractRegisterEntity).Value = mResultTrq
                    DirectCast(.ExMF(Mem_No, adr + &H780E), AbstractRegisterEntity).Value = mResultAng
                    DirectCast(.ExMF(Mem_No, adr + &H780F), AbstractRegisterEntity).Value = mResultRundown
                    DirectCast(.ExMF(Mem_No, adr + &H7810), AbstractRegisterEntity).Value = mResultSelfTap
                    DirectCast(.ExMF(Mem_No, adr + &H7811), AbstractRegisterEntity).Value = mResultS_Mon
                    DirectCast(.ExMF(Mem_No, adr + &H7812), AbstractRegisterEntity).Value = mResultF_Mon
                    DirectCast(.ExMF(Mem_No, adr + &H7813), AbstractRegisterEntity).Value = mResultS_CurMon
                    DirectCast(.ExMF(Mem_No, adr + &H7814), AbstractRegisterEntity).Value = mResultF_CurMon
                    DirectCast(.ExMF(Mem_No, adr + &H7815), AbstractRegisterEntity).Value = mResultStat
                    For index As Integer = 0 To 7
                        DirectCast(.ExMF(Mem_No, adr + &H7817 + index), AbstractRegisterEntity).Value = mTrqCurveStage(index)
                    Next
                    DirectCast(.ExMF(Mem_No, adr + &H781F), AbstractRegisterEntity).Value = mDataOut
                    DirectCast(.ExMF(Mem_No, adr + &H7820), AbstractRegisterEntity).Value = mCounterType
                    DirectCast(.ExMF(Mem_No, adr + &H7821), AbstractRegisterEntity).Value = mLoggerProhibitDataOut
                End With
                ' True only after all 34 mapped words, minus &H16, have been staged.
                Return True
            Catch ex As Exception
                ' Returning False makes WriteMultiChParam skip the device write and return 0.
                Return False
            End Try
        End Function

    End Class

End Class
