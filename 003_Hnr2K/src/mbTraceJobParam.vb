' Reads, edits and writes one trace job's parameters in a controller's extended memory file over
' Modbus, and triggers the controller-side initialisation of job and position data. ReadJobParam
' checks that no write is pending, then reads three per-job register blocks (parameters, name,
' coordinates) and decodes them into a TraceJobParamEntity, which holds the header values and 63
' TraceJobStepEntity steps. Callers edit that entity through Item, then WriteJobParam encodes it
' back into the register store and pushes the same three blocks. WriteJobParam needs a successful
' ReadJobParam first, because that call is what sets pID. InitJobParam and InitPositionParam need
' no read; each holds COIL_LOCK while it raises a command coil and waits for it to clear.
Option Explicit On
Option Strict On
Imports Modbus

''' <summary>
''' トレースジョブパラメーター クラス
''' </summary>
Public Class mbTraceJobParam
Inherits mbStsCheck

    ''' <summary>トレースジョブパラメーター</summary>
    Private pJobParam As TraceJobParamEntity

    ''' <summary>ID保持用</summary>
    Private pID As Integer = -1
    ''' <summary>エラーメッセージ</summary>
    Public LogMessage As String = ""

    ''' <summary>
    ''' 初期化を行います
    ''' </summary>
    ''' <param name="mbHnr">mbHnr2Kクラスのインスタンス</param>
    ''' <param name="id">id</param>
    Sub New(ByVal mbHnr As mbHnr2K, Optional ByVal id As Integer = 1)
        ' The id goes only to the base class. pID stays -1 until ReadJobParam succeeds, so
        ' WriteJobParam returns -3 on a freshly built instance.
        MyBase.New(mbHnr, id)
    End Sub

    ''' <summary>
    ''' トレースジョブパラメーター読み込みを行います
    ''' </summary>
    ''' <param name="id">id</param>
    ''' <param name="job">ジョブ番号</param>
    Public Function ReadJobParam(ByVal id As Integer, ByVal job As Integer) As Integer

        ' The result defaults to 0, meaning failure. It becomes 1 only after all three block reads
        ' succeed and the entity is built.
        Dim p As Integer = 0
        Dim count As Integer
        Dim t_size As Integer
        Dim addr As Integer

        ' Valid job numbers are 1 to 99. Anything else returns -4 before any Modbus traffic, and
        ' LogMessage records the id and job.
        If job < 1 Or job > 99 Then
            LogMessage = "Fails to CH parameter error. : id=" + id.ToString + " : job=" + job.ToString
            Return -4
        End If

        ' Reading starts only when the wait on the trace-job write coil returns 1. Otherwise the
        ' result stays 0 and nothing is read.
        If WaitCoilFlagOff(id, COIL_WRITE_TRACE_JOB_PARAM) = 1 Then
            '程番パラメータ
            t_size = 205
            ' Each job owns a 208-register stride starting at 8192, so job 1 starts at 8192 and
            ' job 2 at 8400. 205 registers are read: the header at offsets 0-9, then 63 steps of 3
            ' registers from offset 16, which ends at offset 16+188=204.
            addr = 8192 + (job - 1) * 208
            count = pMbHnr.ReadExtMemFileMulti(id, 1, addr, t_size)
            ' A short read returns 0. pJobParam and pID keep whatever an earlier successful read
            ' left in them.
            If count <> t_size Then
                LogMessage = "Fails to Trace Job Parameter read. : id=" + id.ToString + " : job=" + job.ToString
                Return p
            End If

            'ジョブ名称
            t_size = 13
            ' Names use 13 registers per job (26 bytes) from 28928. Job 99 starts at
            ' 28928+98*13=30202.
            addr = 28928 + (job - 1) * 13
            count = pMbHnr.ReadExtMemFileMulti(id, 1, addr, t_size)
            If count <> t_size Then
                LogMessage = "Fails to Trace Job Parameter name read. : id=" + id.ToString + " : job=" + job.ToString
                Return p
            End If

            '座標
            t_size = 192
            ' Coordinates use a 192-register stride from 32768, for example 32960 for job 2. The
            ' entity decodes the first 189 of them (63 steps × X, Y, Z).
            addr = 32768 + (job - 1) * 192
            count = pMbHnr.ReadExtMemFileMulti(id, 1, addr, t_size)
            If count <> t_size Then
                LogMessage = "Fails to Trace Job Parameter coordinate read. : id=" + id.ToString + " : job=" + job.ToString
                Return p
            End If

            ' The entity decodes all three blocks from pData, using the same address arithmetic as
            ' the reads above.
            pJobParam = New TraceJobParamEntity(pData, job)

            ' pID is recorded only after every read succeeds. It is both the "loaded" marker and
            ' the controller that WriteJobParam targets.
            pID = id
            p = 1
        Else
            LogMessage = "While writing from a different. : id=" + id.ToString + " : job=" + job.ToString
        End If

        Return p
    End Function

    ''' <summary>
    ''' トレースジョブパラメーターを返します
    ''' </summary>
    Public Function Item() As TraceJobParamEntity
        ' Returns Nothing until a read succeeds. Otherwise it returns the stored object itself, so
        ' edits made through its properties are exactly what WriteJobParam encodes.
        Return pJobParam
    End Function

    ''' <summary>
    ''' トレースジョブパラメーター書込みを行います
    ''' </summary>
    ''' <param name="job">ジョブ番号</param>
    ''' <param name="writeFlash">書込みフラグを立てるかどうか</param>
    Public Function WriteJobParam(ByVal job As Integer, Optional ByVal writeFlash As Boolean = True) As Integer

        ' Result codes: 1 success, 0 transfer or coil failure, -4 bad job number, -3 nothing read
        ' yet, or whatever CheckFastenExecFlag returns other than 1.
        Dim p As Integer = 0
        Dim ret As Integer
        Dim t_size As Integer
        Dim addr As Integer

        ' Same 1-99 range as ReadJobParam. Unlike the read path, each error here is also passed to
        ' MakeLogMsg.
        If job < 1 Or job > 99 Then
            LogMessage = "Trace job No error. : job=" + job.ToString
            MakeLogMsg(Me.GetType.ToString, System.Reflection.MethodBase.GetCurrentMethod.ToString, "PARAM_ERR")
            Return -4
        End If

        ' The job argument need not match the job that was read. The loaded entity is encoded at
        ' the addresses of whichever job is given here.
        If pID = -1 Then
            LogMessage = "job is not loaded. : job=" + job.ToString
            MakeLogMsg(Me.GetType.ToString, System.Reflection.MethodBase.GetCurrentMethod.ToString, "NOT_READ")
            Return -3
        End If


        ' Any value other than 1 is passed straight back to the caller, so results beyond 0, 1, -3
        ' and -4 are possible.
        ret = CheckFastenExecFlag(pID, False)
        If ret <> 1 Then
            LogMessage = "During the tightening error. : job=" + job.ToString
            MakeLogMsg(Me.GetType.ToString, System.Reflection.MethodBase.GetCurrentMethod.ToString, "CheckFastenExecFlag:Error:" + ret.ToString())
            Return ret
        End If

        If WaitCoilFlagOff(pID, COIL_WRITE_TRACE_JOB_PARAM) = 1 Then
            ' SetRegister encodes the entity into pData at this job's addresses. If it returns
            ' False, no block is sent and the result stays 0.
            If pID >= 0 And pJobParam.SetRegister(pData, job) Then
                t_size = 205
                ' These addresses and sizes are the same ones ReadJobParam uses, so a read
                ' followed by a write round-trips the same registers.
                addr = 8192 + (job - 1) * 208
                ' The blocks go out in order: parameters, then name, then coordinates, each only
                ' if the previous one succeeded. A failure part-way leaves the earlier blocks
                ' already written.
                If pMbHnr.WriteExtMemFileMulti(pID, 1, addr, t_size) Then
                    'ジョブ名称
                    t_size = 13
                    addr = 28928 + (job - 1) * 13
                    If pMbHnr.WriteExtMemFileMulti(pID, 1, addr, t_size) Then
                        t_size = 192
                        addr = 32768 + (job - 1) * 192
                        If pMbHnr.WriteExtMemFileMulti(pID, 1, addr, t_size) Then
                            ' With writeFlash False, neither coil is raised and the method returns
                            ' 1 once the three block writes succeed.
                            If writeFlash Then
                                If WriteCoilFlagOn(pID, COIL_WRITE_TRACE_JOB_PARAM) <> 1 Then
                                    LogMessage = "Fails to Trace Job Parameter coil write. : job=" + job.ToString
                                    MakeLogMsg(Me.GetType.ToString, System.Reflection.MethodBase.GetCurrentMethod.ToString, "WriteCoilFlagOn:COIL_WRITE_TRACE_JOB_PARAM")
                                    Return p
                                End If

                                ' The position coil is raised only after the job-parameter coil
                                ' succeeds. If the first coil fails, this one is never attempted.
                                If WriteCoilFlagOn(pID, COIL_WRITE_TRACE_POSITION) <> 1 Then
                                    LogMessage = "Fails to Trace Job Parameter position coil write. : job=" + job.ToString
                                    MakeLogMsg(Me.GetType.ToString, System.Reflection.MethodBase.GetCurrentMethod.ToString, "WriteCoilFlagOn:COIL_WRITE_TRACE_POSITION")
                                    Return p
                                End If
                            End If
                            p = 1
                        Else
                            LogMessage = "Fails to Trace Job Parameter coordinate write. : job=" + job.ToString
                            MakeLogMsg(Me.GetType.ToString, System.Reflection.MethodBase.GetCurrentMethod.ToString, "Fails to Trace Job Parameter coordinate write. : job=" + job.ToString)
                        End If
                    Else
                        LogMessage = "Fails to Trace Job Parameter name write. : job=" + job.ToString
                        MakeLogMsg(Me.GetType.ToString, System.Reflection.MethodBase.GetCurrentMethod.ToString, "Fails to Trace Job Parameter name write. : job=" + job.ToString)
                    End If
                Else
                    LogMessage = "Fails to Program Parameter write. : job=" + job.ToString
                    MakeLogMsg(Me.GetType.ToString, System.Reflection.MethodBase.GetCurrentMethod.ToString, "Fails to Program Parameter write. : job=" + job.ToString)
                End If
            End If
        Else
            LogMessage = "While writing from a different. : job=" + job.ToString
            MakeLogMsg(Me.GetType.ToString, System.Reflection.MethodBase.GetCurrentMethod.ToString, "WaitCoilFlagOff:COIL_WRITE_TRACE_JOB_PARAM")
        End If

        Return p
    End Function
    ''' <summary>トレースジョブパラメーター 初期化を行います</summary>
    ''' <param name="id">対象のコントローラーID</param>
    Public Function InitJobParam(ByVal id As Integer) As Integer
        Dim p As Integer

        ' Initialisation is refused unless CheckFastenExecFlag returns 1. Its code is passed back
        ' unchanged, before COIL_LOCK is touched.
        p = CheckFastenExecFlag(id, False)
        If p <> 1 Then
            MakeLogMsg(Me.GetType.ToString, System.Reflection.MethodBase.GetCurrentMethod.ToString, "CheckFastenExecFlag:Error:" + p.ToString())
            Return p
        End If

        ' From here on every failure releases COIL_LOCK before returning 0.
        If Me.WriteCoilFlagOn(id, COIL_LOCK) <> 1 Then
            MakeLogMsg(Me.GetType.ToString, System.Reflection.MethodBase.GetCurrentMethod.ToString, "WriteCoilFlagOn:COIL_LOCK")
            Return 0
        End If

        ' Waits for any pending trace-job write to clear before requesting initialisation.
        ' COIL_LOCK is already set, so this failure path must release it.
        If Me.WaitCoilFlagOff(id, COIL_WRITE_TRACE_JOB_PARAM) <> 1 Then
            MakeLogMsg(Me.GetType.ToString, System.Reflection.MethodBase.GetCurrentMethod.ToString, "WaitCoilFlagOff:COIL_WRITE_TRACE_JOB_PARAM")
            Me.WriteCoilFlagOff(id, COIL_LOCK)
            Return 0
        End If

        ' Handshake: raise the init coil, then wait for it to go off again before the next step.
        If Me.WriteCoilFlagOn(id, COIL_INIT_TRACE_JOB_PARAM) <> 1 Then
            MakeLogMsg(Me.GetType.ToString, System.Reflection.MethodBase.GetCurrentMethod.ToString, "WriteCoilFlagOn:COIL_INIT_TRACE_JOB_PARAM")
            Me.WriteCoilFlagOff(id, COIL_LOCK)
            Return 0
        End If

        If Me.WaitCoilFlagOff(id, COIL_INIT_TRACE_JOB_PARAM) <> 1 Then
            MakeLogMsg(Me.GetType.ToString, System.Reflection.MethodBase.GetCurrentMethod.ToString, "WaitCoilFlagOff:COIL_INIT_TRACE_JOB_PARAM")
            Me.WriteCoilFlagOff(id, COIL_LOCK)
            Return 0
        End If

        '初期化したジョブは書込み必須
        If Me.WriteCoilFlagOn(id, COIL_WRITE_TRACE_JOB_PARAM) <> 1 Then
            MakeLogMsg(Me.GetType.ToString, System.Reflection.MethodBase.GetCurrentMethod.ToString, "WriteCoilFlagOn:COIL_WRITE_TRACE_JOB_PARAM")
            Me.WriteCoilFlagOff(id, COIL_LOCK)
            Return 0
        End If

        ' The write coil must clear before the lock is released, so the forced write finishes
        ' while COIL_LOCK is still held.
        If Me.WaitCoilFlagOff(id, COIL_WRITE_TRACE_JOB_PARAM) <> 1 Then
            MakeLogMsg(Me.GetType.ToString, System.Reflection.MethodBase.GetCurrentMethod.ToString, "WaitCoilFlagOff:COIL_WRITE_TRACE_JOB_PARAM")
            Me.WriteCoilFlagOff(id, COIL_LOCK)
            Return 0
        End If

        ' If the lock cannot be released, the result is 0 even though the initialisation steps all
        ' completed.
        If Me.WriteCoilFlagOff(id, COIL_LOCK) <> 1 Then
            MakeLogMsg(Me.GetType.ToString, System.Reflection.MethodBase.GetCurrentMethod.ToString, "WriteCoilFlagOff:COIL_LOCK")
            Return 0
        End If

        Return 1
    End Function
    ''' <summary>トレースジョブパラメーターのポジション測定データの初期化を行います</summary>
    ''' <param name="id">対象のコントローラーID</param>
    Public Function InitPositionParam(ByVal id As Integer) As Integer
        Dim p As Integer

        ' Same guard as InitJobParam: any result other than 1 is returned before COIL_LOCK is set.
        p = CheckFastenExecFlag(id, False)
        If p <> 1 Then
            MakeLogMsg(Me.GetType.ToString, System.Reflection.MethodBase.GetCurrentMethod.ToString, "CheckFastenExecFlag:Error:" + p.ToString())
            Return p
        End If

        If Me.WriteCoilFlagOn(id, COIL_LOCK) <> 1 Then
            MakeLogMsg(Me.GetType.ToString, System.Reflection.MethodBase.GetCurrentMethod.ToString, "WriteCoilFlagOn:COIL_LOCK")
            Return 0
        End If

        ' Any failure after COIL_LOCK is set releases it before returning 0.
        If Me.WaitCoilFlagOff(id, COIL_WRITE_TRACE_POSITION) <> 1 Then
            MakeLogMsg(Me.GetType.ToString, System.Reflection.MethodBase.GetCurrentMethod.ToString, "WriteCoilFlagOff:COIL_WRITE_TRACE_POSITION")
            Me.WriteCoilFlagOff(id, COIL_LOCK)
            Return 0
        End If

        ' Sequence under the lock: wait for any pending position write, raise the clear coil and
        ' wait for it, then raise the position write coil and wait for it.
        If Me.WriteCoilFlagOn(id, COIL_CLEAR_TRACE_POSITION) <> 1 Then
            MakeLogMsg(Me.GetType.ToString, System.Reflection.MethodBase.GetCurrentMethod.ToString, "WriteCoilFlagOn:COIL_CLEAR_TRACE_POSITION")
            Me.WriteCoilFlagOff(id, COIL_LOCK)
            Return 0
        End If

        If Me.WaitCoilFlagOff(id, COIL_CLEAR_TRACE_POSITION) <> 1 Then
            MakeLogMsg(Me.GetType.ToString, System.Reflection.MethodBase.GetCurrentMethod.ToString, "WriteCoilFlagOff:COIL_CLEAR_TRACE_POSITION")
            Me.WriteCoilFlagOff(id, COIL_LOCK)
            Return 0
        End If

        ' Raising COIL_WRITE_TRACE_POSITION after the clear mirrors InitJobParam, which forces a
        ' job-parameter write after its init.
        If Me.WriteCoilFlagOn(id, COIL_WRITE_TRACE_POSITION) <> 1 Then
            MakeLogMsg(Me.GetType.ToString, System.Reflection.MethodBase.GetCurrentMethod.ToString, "WriteCoilFlagOn:COIL_WRITE_TRACE_POSITION")
            Me.WriteCoilFlagOff(id, COIL_LOCK)
            Return 0
        End If

        If Me.WaitCoilFlagOff(id, COIL_WRITE_TRACE_POSITION) <> 1 Then
            MakeLogMsg(Me.GetType.ToString, System.Reflection.MethodBase.GetCurrentMethod.ToString, "WriteCoilFlagOff:COIL_WRITE_TRACE_POSITION")
            Me.WriteCoilFlagOff(id, COIL_LOCK)
            Return 0
        End If

        ' A failed lock release returns 0 even though the clear and write handshakes succeeded.
        If Me.WriteCoilFlagOff(id, COIL_LOCK) <> 1 Then
            MakeLogMsg(Me.GetType.ToString, System.Reflection.MethodBase.GetCurrentMethod.ToString, "WriteCoilFlagOff:COIL_LOCK")
            Return 0
        End If

        Return 1
    End Function
    ''' <summary>
    ''' トレースジョブパラメーターエンティティー
    ''' </summary>
    Public Class TraceJobParamEntity

        ''' <summary>ジョブ名称</summary>
        Private mJobName As String
        ''' <summary>ジョブ 名称</summary>
        Public Property JobName() As String
            Get
                Return mJobName
            End Get
            Set(ByVal value As String)
                mJobName = value
            End Set
        End Property

        ''' <summary>シーケンス</summary>
        Private mSeaquence As Integer
        ''' <summary>シーケンス</summary>
        Public Property Seaquence() As Integer
            Get
                Return mSeaquence
            End Get
            Set(ByVal value As Integer)
                mSeaquence = value
            End Set
        End Property

        ''' <summary>スタート待ち時間</summary>
        Private mStartWaitTime As Integer
        ''' <summary>スタート待ち時間</summary>
        Public Property StartWaitTime() As Integer
            Get
                Return mStartWaitTime
            End Get
            Set(ByVal value As Integer)
                mStartWaitTime = value
            End Set
        End Property

        ''' <summary>ジョブ終了時間</summary>
        Private mJobEndTime As Integer
        ''' <summary>ジョブ終了時間</summary>
        Public Property JobEndTime() As Integer
            Get
                Return mJobEndTime
            End Get
            Set(ByVal value As Integer)
                mJobEndTime = value
            End Set
        End Property

        ''' <summary>カウント方法</summary>
        Private mCountMethod As Integer
        ''' <summary>カウント方法</summary>
        Public Property CountMethod() As Integer
            Get
                Return mCountMethod
            End Get
            Set(ByVal value As Integer)
                mCountMethod = value
            End Set
        End Property

        ''' <summary>LINE制御指定</summary>
        Private mLineControlSel As Integer
        ''' <summary>LINE制御指定</summary>
        Public Property LineControlSel() As Integer
            Get
                Return mLineControlSel
            End Get
            Set(ByVal value As Integer)
                mLineControlSel = value
            End Set
        End Property

        ''' <summary>リピートジョブ</summary>
        Private mRepeatJob As Integer
        ''' <summary>リピートジョブ</summary>
        Public Property RepeatJob() As Integer
            Get
                Return mRepeatJob
            End Get
            Set(ByVal value As Integer)
                mRepeatJob = value
            End Set
        End Property

        ''' <summary>ツールゆるみ時間</summary>
        Private mToolLoosing As Integer
        ''' <summary>ツールゆるみ時間</summary>
        Public Property ToolLoosing() As Integer
            Get
                Return mToolLoosing
            End Get
            Set(ByVal value As Integer)
                mToolLoosing = value
            End Set
        End Property

        ''' <summary>ツール戻り側のロック時間</summary>
        Private mToolLocked As Integer
        ''' <summary>ツール戻り側のロック時間</summary>
        Public Property ToolLocked() As Integer
            Get
                Return mToolLocked
            End Get
            Set(ByVal value As Integer)
                mToolLocked = value
            End Set
        End Property

        ''' <summary>終了位置定義</summary>
        Private mEndPosition As Integer
        ''' <summary>終了位置定義</summary>
        Public Property EndPosition() As Integer
            Get
                Return mEndPosition
            End Get
            Set(ByVal value As Integer)
                mEndPosition = value
            End Set
        End Property

        ''' <summary>ポジション監視時間</summary>
        Private mPositionMonitor As Integer
        ''' <summary>ポジション監視時間</summary>
        Public Property PositionMonitor() As Integer
            Get
                Return mPositionMonitor
            End Get
            Set(ByVal value As Integer)
                mPositionMonitor = value
            End Set
        End Property

        ''' <summary>ステップ情報</summary>
        Private mJobStep(62) As TraceJobStepEntity

        ''' <summary>ステップ情報を返します</summary>
        ''' <param name="StepNo">ステップ番号</param>
        Public Function JobStep(ByVal StepNo As Integer) As TraceJobStepEntity
            ' StepNo is 1-based, 1 to 63. 0 or 64 throws IndexOutOfRangeException. A step is
            ' Nothing if the constructor stopped before reaching it.
            Return mJobStep(StepNo - 1)
        End Function

        ''' <summary>
        ''' 初期化を行います
        ''' </summary>
        ''' <param name="reg">modMbRegisterクラスのインスタンス</param>
        ''' <param name="job">対象のジョブ</param>
        Public Sub New(ByVal reg As modMbRegister, ByVal job As Integer)

            ' Every register lookup in the entity uses id 1 with absolute addresses. The job
            ' number only selects the offset.
            Dim id As Integer = 1
            Dim i As Integer
            Dim index As Integer
            Dim indexPos As Integer
            Dim addr As Integer
            Dim addr_pos As Integer
            Dim pat_ch As Byte
            Dim t1 As Integer
            Dim t2 As Integer
            Dim p_x As Integer
            Dim p_y As Integer
            Dim p_z As Integer

            ' Any exception during decoding is swallowed. Fields assigned before it keep their
            ' values, and the rest stay at defaults or Nothing.
            Try
                '程番パラメータ
                addr = (job - 1) * 208
                addr_pos = (job - 1) * 192

                ' The ten header values come from consecutive registers at offsets 0-9, read as
                ' unsigned Value.
                mSeaquence = CType(reg.ExMF(id, addr + 8192), modMbRegister.AbstractRegisterEntity).Value
                mStartWaitTime = CType(reg.ExMF(id, addr + 8193), modMbRegister.AbstractRegisterEntity).Value
                mJobEndTime = CType(reg.ExMF(id, addr + 8194), modMbRegister.AbstractRegisterEntity).Value
                mCountMethod = CType(reg.ExMF(id, addr + 8195), modMbRegister.AbstractRegisterEntity).Value
                mLineControlSel = CType(reg.ExMF(id, addr + 8196), modMbRegister.AbstractRegisterEntity).Value
                mRepeatJob = CType(reg.ExMF(id, addr + 8197), modMbRegister.AbstractRegisterEntity).Value
                mToolLoosing = CType(reg.ExMF(id, addr + 8198), modMbRegister.AbstractRegisterEntity).Value
                mToolLocked = CType(reg.ExMF(id, addr + 8199), modMbRegister.AbstractRegisterEntity).Value
                mEndPosition = CType(reg.ExMF(id, addr + 8200), modMbRegister.AbstractRegisterEntity).Value
                mPositionMonitor = CType(reg.ExMF(id, addr + 8201), modMbRegister.AbstractRegisterEntity).Value

                'ステップパラメータ
                For i = 0 To mJobStep.Length - 1
                    ' Step i occupies three consecutive registers in each block. For example, i=62
                    ' uses offsets 16+186..16+188 in the parameter block and 186..188 in the
                    ' coordinate block.
                    index = i * 3
                    indexPos = i * 3

                    ' Only the low byte of the channel register is kept. SetRegister writes the
                    ' byte back as the whole register value, so its high byte becomes 0.
                    pat_ch = CType(reg.ExMF(id, addr + index + 8208), modMbRegister.AbstractRegisterEntity).LoByte
                    t1 = CType(reg.ExMF(id, addr + index + 8209), modMbRegister.AbstractRegisterEntity).Value
                    t2 = CType(reg.ExMF(id, addr + index + 8210), modMbRegister.AbstractRegisterEntity).Value

                    ' Coordinates are read as SValue, the signed form, whereas the header and
                    ' tolerances use unsigned Value.
                    p_x = CType(reg.ExMF(id, addr_pos + indexPos + 32768), modMbRegister.AbstractRegisterEntity).SValue
                    p_y = CType(reg.ExMF(id, addr_pos + indexPos + 32769), modMbRegister.AbstractRegisterEntity).SValue
                    p_z = CType(reg.ExMF(id, addr_pos + indexPos + 32770), modMbRegister.AbstractRegisterEntity).SValue

                    mJobStep(i) = New TraceJobStepEntity(pat_ch, t1, t2, p_x, p_y, p_z)
                Next
                'ジョブ名称パラメータ
                Dim sjis As System.Text.Encoding = System.Text.Encoding.GetEncoding("Shift_JIS")
                ' 27 slots, of which at most 26 are used (13 registers × 2 bytes). The array is
                ' trimmed below.
                Dim getstrb() As Byte = New Byte(26) {}

                addr = ((job - 1) * 13) + 28928
                Dim getstr_size As Integer = 0
                Dim msgCode As Byte

                ' Each register holds two Shift_JIS bytes, high byte first. Decoding stops at the
                ' first byte equal to 0 or 255.
                For i = 0 To 12
                    msgCode = CType(reg.ExMF(id, addr + i), modMbRegister.AbstractRegisterEntity).HiByte

                    ' Because the loop exits at the first terminator, the kept bytes fill indexes
                    ' 0..getstr_size-1 with no gaps, so trimming to getstr_size is exact.
                    If msgCode = 255 Or msgCode = 0 Then
                        Exit For
                    Else
                        getstrb(i * 2) = msgCode
                        getstr_size = getstr_size + 1
                    End If

                    msgCode = CType(reg.ExMF(id, addr + i), modMbRegister.AbstractRegisterEntity).LoByte
                    If msgCode = 255 Or msgCode = 0 Then
                        Exit For
                    Else
                        getstrb(i * 2 + 1) = msgCode
                        getstr_size = getstr_size + 1
                    End If
                Next

                'コピー
                ReDim Preserve getstrb(getstr_size - 1)
                ' Example: if register 0 holds two bytes and register 1 holds one byte and then 0,
                ' getstr_size=3 and three bytes are decoded. A terminator in the very first byte
                ' gives size 0, the ReDim leaves an empty array, and the name is an empty string.
                mJobName = sjis.GetString(getstrb)
            Catch ex As Exception

            End Try

        End Sub
        ''' <summary>
        ''' レジスタークラスにロードします
        ''' </summary>
        ''' <param name="reg">modMbRegisterクラスのインスタンス</param>
        ''' <param name="job">対象のジョブ</param>
        Friend Function SetRegister(ByVal reg As modMbRegister, ByVal job As Integer) As Boolean

            Dim id As Integer = 1
            Dim addr As Integer
            Dim addr_pos As Integer

            Try
                '程番パラメータ
                addr = (job - 1) * 208
                addr_pos = (job - 1) * 192

                ' CUShort accepts 0-65535. A negative or larger value throws OverflowException,
                ' which the Catch turns into False, leaving earlier registers already overwritten.
                CType(reg.ExMF(id, addr + 8192), modMbRegister.AbstractRegisterEntity).Value = CUShort(mSeaquence)
                CType(reg.ExMF(id, addr + 8193), modMbRegister.AbstractRegisterEntity).Value = CUShort(mStartWaitTime)
                CType(reg.ExMF(id, addr + 8194), modMbRegister.AbstractRegisterEntity).Value = CUShort(mJobEndTime)
                CType(reg.ExMF(id, addr + 8195), modMbRegister.AbstractRegisterEntity).Value = CUShort(mCountMethod)
                CType(reg.ExMF(id, addr + 8196), modMbRegister.AbstractRegisterEntity).Value = CUShort(mLineControlSel)
                CType(reg.ExMF(id, addr + 8197), modMbRegister.AbstractRegisterEntity).Value = CUShort(mRepeatJob)
                CType(reg.ExMF(id, addr + 8198), modMbRegister.AbstractRegisterEntity).Value = CUShort(mToolLoosing)
                CType(reg.ExMF(id, addr + 8199), modMbRegister.AbstractRegisterEntity).Value = CUShort(mToolLocked)
                CType(reg.ExMF(id, addr + 8200), modMbRegister.AbstractRegisterEntity).Value = CUShort(mEndPosition)
                CType(reg.ExMF(id, addr + 8201), modMbRegister.AbstractRegisterEntity).Value = CUShort(mPositionMonitor)

                Dim i As Integer
                Dim index As Integer
                Dim indexPos As Integer
                ' Fixed at 63 steps, matching the size of mJobStep. A step left Nothing by a
                ' failed decode raises an exception here, and the result is False.
                For i = 0 To 62
                    index = i * 3
                    indexPos = i * 3
                    CType(reg.ExMF(id, addr + index + 8208), modMbRegister.AbstractRegisterEntity).Value = mJobStep(i).Channel
                    CType(reg.ExMF(id, addr + index + 8209), modMbRegister.AbstractRegisterEntity).Value = CUShort(mJobStep(i).Tolerance1)
                    CType(reg.ExMF(id, addr + index + 8210), modMbRegister.AbstractRegisterEntity).Value = CUShort(mJobStep(i).Tolerance2)
                    ' CShort accepts -32768 to 32767. Coordinates outside that range make the
                    ' method return False.
                    CType(reg.ExMF(id, addr_pos + indexPos + 32768), modMbRegister.AbstractRegisterEntity).SValue = CShort(mJobStep(i).PosX)
                    CType(reg.ExMF(id, addr_pos + indexPos + 32769), modMbRegister.AbstractRegisterEntity).SValue = CShort(mJobStep(i).PosY)
                    CType(reg.ExMF(id, addr_pos + indexPos + 32770), modMbRegister.AbstractRegisterEntity).SValue = CShort(mJobStep(i).PosZ)
                Next
                'ジョブ名称のセット
                addr = ((job - 1) * 13) + 28928
                Dim sjis As System.Text.Encoding = System.Text.Encoding.GetEncoding("Shift_JIS")
                ' If mJobName is Nothing, GetBytes throws ArgumentNullException and the method
                ' returns False.
                Dim getstrb() As Byte = sjis.GetBytes(mJobName)


                ' Each register is zeroed before its bytes are set. Names longer than 26 bytes are
                ' truncated. With an odd length, the last register's low byte stays 0, which the
                ' decoder treats as a terminator. For example, 3 bytes give register 0 = b0,b1 and
                ' register 1 = b2,0.
                For i = 0 To 12
                    CType(reg.ExMF(id, addr + i), modMbRegister.AbstractRegisterEntity).Value = CUShort(0)
                    If i * 2 < getstrb.Length Then CType(reg.ExMF(id, addr + i), modMbRegister.AbstractRegisterEntity).HiByte = getstrb(i * 2)
                    If i * 2 + 1 < getstrb.Length Then CType(reg.ExMF(id, addr + i), modMbRegister.AbstractRegisterEntity).LoByte = getstrb(i * 2 + 1)
                Next

                Return True
            Catch ex As Exception
                ' False makes WriteJobParam skip all three block transfers.
                Return False
            End Try

        End Function

        ''' <summary>
        ''' トレースジョブパラメーターステップ情報エンティティークラス
        ''' </summary>
        Public Class TraceJobStepEntity

            ''' <summary>パターンチャネル</summary>
            Private mChannel As Byte
            ''' <summary>パターンチャネル</summary>
            Public Property Channel() As Byte
                Get
                    Return mChannel
                End Get
                Set(ByVal value As Byte)
                    mChannel = value
                End Set
            End Property

            ''' <summary>工程間時間(分)</summary>
            Private mTolerance1 As Integer
            ''' <summary>工程間時間(分)</summary>
            Public Property Tolerance1() As Integer
                Get
                    Return mTolerance1
                End Get
                Set(ByVal value As Integer)
                    mTolerance1 = value
                End Set
            End Property

            ''' <summary>工程間時間(秒)</summary>
            Private mTolerance2 As Integer
            ''' <summary>工程間時間(秒)</summary>
            Public Property Tolerance2() As Integer
                Get
                    Return mTolerance2
                End Get
                Set(ByVal value As Integer)
                    mTolerance2 = value
                End Set
            End Property

            ''' <summary>X軸</summary>
            Private mPosX As Integer
            ''' <summary>X軸</summary>
            Public Property PosX() As Integer
                Get
                    Return mPosX
                End Get
                Set(ByVal value As Integer)
                    mPosX = value
                End Set
            End Property

            ''' <summary>Y軸</summary>
            Private mPosY As Integer
            ''' <summary>Y軸</summary>
            Public Property PosY() As Integer
                Get
                    Return mPosY
                End Get
                Set(ByVal value As Integer)
                    mPosY = value
                End Set
            End Property

            ''' <summary>Z軸</summary>
            Private mPosZ As Integer
            ''' <summary>Z軸</summary>
            Public Property PosZ() As Integer
                Get
                    Return mPosZ
                End Get
                Set(ByVal value As Integer)
                    mPosZ = value
                End Set
            End Property

            ''' <summary>
            ''' 初期化を行います
            ''' </summary>
            Public Sub New(ByVal ch As Byte, ByVal tolerance1 As Integer, ByVal tolerance2 As Integer, ByVal posX As Integer, ByVal posY As Integer, ByVal posZ As Integer)
                ' Values are stored without range checks. Limits apply only when SetRegister
                ' converts them to register types.
                mChannel = ch
                mTolerance1 = tolerance1
                mTolerance2 = tolerance2
                mPosX = posX
                mPosY = posY
                mPosZ = posZ

            End Sub

        End Class

    End Class

End Class
