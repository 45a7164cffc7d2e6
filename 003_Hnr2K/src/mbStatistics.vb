' Reads per-channel statistics from extended memory file 38 and sample history from files 39
' onward through the mbHnr2K handle, and clears all statistics on the device with a coil sequence.
' Each Read method first asks pMbHnr.ReadExtMemFileMulti for a block and builds an entity only
' when the reported length matches. The entity decodes the block from the register image pData,
' and the matching Get method returns that last result. ReadStatSamp reads a ring pointer and
' flag, then SetStatSampDataArr walks backward through the ring in chunks of up to 100 samples,
' newest first, stopping at 1000. AbortReq from the base class stops the walk and is cleared when
' honoured.
Option Strict Off
Option Explicit On

Imports Modbus
Imports Modbus.modMbRegister

Partial Public Class mbStatistics
    Inherits mbStsCheck

    ''' <summary>
    ''' Largest number of samples fetched per ReadExtMemFileMulti call in SetStatSampDataArr; at 8
    ''' positions per sample, one call asks for up to 800.
    ''' </summary>
    Const READ_SAMPDATA_UNIT As Integer = 100

    ''' <summary>
    ''' These hold the results of the last ReadStatParam, ReadStatInfo and ReadStatSamp. A failed
    ''' read keeps the earlier parameter and info objects, but ReadStatSamp replaces the sample list
    ''' on every call.
    ''' </summary>
    Dim pStatParam As StatParamEntity
    Dim pStatInfo As StatInfoEntity
    Dim pStatSampArr As ArrayList

    ''' <summary>
    ''' The id here only lets the base constructor pick the register image; the Read methods take
    ''' their own id for each device request.
    ''' </summary>
    Public Sub New(ByVal mbHnr As mbHnr2K, Optional ByVal id As Integer = 1)
        MyBase.New(mbHnr, id)
    End Sub

#Region "メソッド"

    ''' <summary>統計項目判定を取得する</summary>
    ''' <returns>1:統計項目判定が全て取得できた 0:統計項目判定が全て取得できていない</returns>
    Private Function GetAllStatJudge(ByVal id As Integer) As Integer
        Dim ret As Integer = 0
        Const leng As Integer = 99 * 2
        Dim is_leng As Integer
        Dim read_point As Integer = 0

        ' Reads 198 positions from offset 0 of file 38. StatParamEntity later takes StatJudge from
        ' this area at (ch-1)*2, which covers channels 1 to 99. Only a full-length read counts as
        ' success.
        is_leng = pMbHnr.ReadExtMemFileMulti(id, 38, read_point, leng)
        If is_leng = leng Then
            ret = 1
        End If

        Return ret
    End Function

    ''' <summary>統計のパラメータを読み込む</summary>
    ''' <param name="ch">chNo</param>
    ''' <returns>1:OK 0:読み込めなかった</returns>
    Public Function ReadStatParam(ByVal id As Integer, ByVal ch As Integer) As Integer
        Dim ret As Integer = 0

        ' The parameter block is read only after the judge area loads, so a new StatParamEntity is
        ' built only when both reads returned their full length.
        If GetAllStatJudge(id) = 1 Then
            Const leng As Integer = 2 * 8
            Dim is_leng As Integer
            ' Parameter blocks start at 208 with 16 positions per channel, and ch starts at 1. For
            ' ch 3 this reads 240 to 255, and StatParamEntity takes StatSelect to SampleSize from
            ' 240 to 243.
            Dim read_point = 2 * 104 + (ch - 1) * leng

            is_leng = pMbHnr.ReadExtMemFileMulti(id, 38, read_point, leng)
            If is_leng = leng Then
                ' The entity decodes from pData, not from anything returned by the read call.
                pStatParam = New StatParamEntity(id, pMbHnr, Me.pData, ch)
                ret = 1
            End If
        End If

        Return ret
    End Function

    ''' <summary>指定したChの統計パラメータを返す</summary>
    ''' <returns>統計パラメータEntity</returns>
    Public Function GetStatParam() As StatParamEntity
        ' Returns Nothing until a ReadStatParam succeeds; after that it returns the last
        ' successful result, even if later reads fail.
        GetStatParam = Me.pStatParam
    End Function

    ''' <summary>指定したChの統計情報を読み込む</summary>
    ''' <param name="ch">chNo</param>
    ''' <returns>1:OK 0:読み込めなかった</returns>
    Public Function ReadStatInfo(ByVal id As Integer, ByVal ch As Integer) As Integer
        Dim ret As Integer = 0
        Const leng As Integer = 2 * 16
        Dim is_leng As Integer
        ' Info blocks start at 2048 with 32 positions per channel. For ch 2 the read covers 2080
        ' to 2111, matching the offsets StatInfoEntity decodes.
        Dim read_point = 2 * 1024 + (ch - 1) * leng

        is_leng = pMbHnr.ReadExtMemFileMulti(id, 38, read_point, leng)
        If is_leng = leng Then
            pStatInfo = New StatInfoEntity(id, pMbHnr, Me.pData, ch)
            ret = 1
        End If

        Return ret
    End Function

    ''' <summary>指定したChの統計情報を返す</summary>
    ''' <returns>統計情報Entity</returns>
    Public Function GetStatInfo() As StatInfoEntity
        ' Like GetStatParam, this returns Nothing before the first successful ReadStatInfo.
        GetStatInfo = Me.pStatInfo
    End Function

    ''' <summary>指定したChの統計サンプルデータを読み込む</summary>
    ''' <param name="ch">chNo</param>
    ''' <returns>読み込んだデータのArrayList.MaxCountまで取得した場合は1000以上になる</returns>
    Public Function ReadStatSamp(ByVal id As Integer, ByVal ch As Integer) As Integer
        Dim ret As Integer = 0
        ' A new list is made on every call, so GetStatSampArr afterwards returns only this call's
        ' samples. That can be a partial list after an abort or a failed chunk.
        pStatSampArr = New ArrayList
        Dim leng As Integer = 2 * 1 '統計情報格納位置ポインタ=1*WORD 
        Dim is_leng As Integer
        ' Each channel has two positions from 5376: the ring pointer, then the flag read below.
        ' For ch 4 these are 5382 and 5383.
        Dim read_point = 2 * 2688 + (ch - 1) * leng
        Dim lastPnt As Integer '統計情報格納位置ポインタ
        Dim lastFlg As Integer '統計情報格納位置ポインタ

        is_leng = pMbHnr.ReadExtMemFileMulti(id, 38, read_point, leng)
        If is_leng = leng Then
            ' An abort requested before the samples are read returns 0 and clears the request, so
            ' the next call starts without it.
            If AbortReq Then
                AbortReq = False
                ret = 0
            Else
                lastPnt = pData.ExMF(38, read_point).Value
                lastFlg = pData.ExMF(38, read_point + 1).Value

                ' Pointer 0 with flag 0 means no sample is stored, so 0 is returned without
                ' touching the sample files.
                If lastPnt = 0 And lastFlg = 0 Then
                    ret = 0
                Else
                    ' The result is the number of samples collected, -1 if a chunk read fails, or
                    ' 0 on abort.
                    ret = SetStatSampDataArr(id, ch, lastPnt, lastFlg)
                End If
            End If
        End If

        Return ret
    End Function

    ''' <summary>ReadStatSampで取得した統計サンプルデータを格納したArrayListを返す</summary>
    Public Function GetStatSampArr() As ArrayList
        ' Returns Nothing before the first ReadStatSamp; the items are StatSampEntity objects,
        ' newest first.
        GetStatSampArr = pStatSampArr
    End Function

    ''' <summary>全ての統計データを初期化する</summary>
    ''' <returns>1:OK 0:初期化できなかった</returns>
    Public Function ClearAllStat(ByVal id As Integer) As Integer
        Const COIL_LOCK As Integer = 83
        Const COIL_STAT_ALL_CLEAR As Integer = 335 '統計データオールクリア

        ' Called without forceExec, in which case CheckFastenExecFlag returns OK without reading
        ' the device; any other result would be passed back unchanged.
        Dim ret As Integer = CheckFastenExecFlag(id)

        If ret <> 1 Then
            MakeLogMsg(Me.GetType.ToString, System.Reflection.MethodBase.GetCurrentMethod.ToString, "CheckFastenExecFlag:Error:" & ret.ToString)
            Return ret
        End If

        ' Coil 83 stays on while the clear runs, and is released also when the clear fails.
        If WriteCoilFlagOn(id, COIL_LOCK) <> 1 Then
            MakeLogMsg(Me.GetType.ToString, System.Reflection.MethodBase.GetCurrentMethod.ToString, "WriteCoilFlagOn:COIL_LOCK")
            Return 0
        End If
        ' Setting coil 335 starts the clear; if that write fails, the lock coil is released before
        ' returning 0.
        If WriteCoilFlagOn(id, COIL_STAT_ALL_CLEAR) <> 1 Then
            MakeLogMsg(Me.GetType.ToString, System.Reflection.MethodBase.GetCurrentMethod.ToString, "WriteCoilFlagOn:COIL_STAT_ALL_CLEAR")
            WriteCoilFlagOff(id, COIL_LOCK)
            Return 0
        End If
        ' Completion is taken as the moment a read of coil 335 returns 0. An abort or failed read
        ' ends the wait with 0, and the lock is released.
        If WaitCoilFlagOff(id, COIL_STAT_ALL_CLEAR) <> 1 Then
            MakeLogMsg(Me.GetType.ToString, System.Reflection.MethodBase.GetCurrentMethod.ToString, "WriteCoilFlagOff:COIL_STAT_ALL_CLEAR")
            WriteCoilFlagOff(id, COIL_LOCK)
            Return 0
        End If
        ' Even after a successful clear, a failure to release the lock returns 0.
        If WriteCoilFlagOff(id, COIL_LOCK) <> 1 Then
            MakeLogMsg(Me.GetType.ToString, System.Reflection.MethodBase.GetCurrentMethod.ToString, "WriteCoilFlagOff:COIL_LOCK")
            Return 0
        End If

        Return 1
    End Function

    ''' <summary>統計サンプルデータをArrayListに格納する</summary>
    Private Function SetStatSampDataArr(ByVal id As Integer, ByVal ch As Integer, ByVal lastPnt As Long, ByVal flag As Integer) As Integer
        Dim readCount As Integer
        Dim pointNow As Long
        Dim ret As Integer = -1
        Dim leng As Integer
        Dim is_leng As Integer

        pointNow = lastPnt

        ' Each pass reads one chunk below pointNow and adds its samples newest first. With flag 0
        ' the walk stops when pointNow reaches 0. With a nonzero flag, pointer 0 wraps to 1000,
        ' and only the 1000-sample cap, an abort or a failed read ends the loop. Example: lastPnt
        ' 250 with flag 0 reads 150 to 249, 50 to 149, then 0 to 49, giving 250 samples.
        Do
            If AbortReq Then
                AbortReq = False
                ret = 0
                Return ret
            End If

            If flag = 0 And pointNow = 0 Then
                '1点も保存されていない場合
                Exit Do
            End If

            ' GetReadStartPoint sets readCount and moves pointNow down to the first sample of the
            ' chunk.
            pointNow = GetReadStartPoint(pointNow, readCount)
            Dim fileNo = GetStatSampFileNo(ch)
            ' Eight positions per sample, so a full chunk of 100 asks for 800.
            leng = 8 * readCount '統計情報のサイズ
            Dim point = GetStatSampRegAddr(ch, pointNow)
            is_leng = pMbHnr.ReadExtMemFileMulti(id, fileNo, point, leng)

            ' A short read returns -1, and samples already added stay in pStatSampArr.
            If is_leng <> leng Then
                '読み込み失敗
                Return ret
            Else
                ' Walking ii down from readCount-1 puts the highest address, the newest sample of
                ' the chunk, first in the list.
                For ii As Integer = readCount - 1 To 0 Step -1
                    Dim stsSmp As StatSampEntity
                    stsSmp = New StatSampEntity(id, ch, pMbHnr, Me.pData, fileNo, point + 8 * ii)
                    pStatSampArr.Add(stsSmp)

                    ' Exit Do leaves both the For and the Do loop; the count is checked after
                    ' every add, so the list never exceeds 1000.
                    If pStatSampArr.Count >= 1000 Then
                        Exit Do
                    End If
                Next
            End If
        Loop

        ret = pStatSampArr.Count

        Return ret
    End Function

    ''' <summary>
    ''' Eight channels share each sample file: ch 1 to 8 use file 39 and ch 9 to 16 use file 40. For
    ''' ch 10 the result is 39 + 9\8 = 40.
    ''' </summary>
    Private Function GetStatSampFileNo(ByVal ch As Integer) As Integer
        GetStatSampFileNo = 39

        GetStatSampFileNo = GetStatSampFileNo + Int((ch - 1) \ 8)

    End Function

    ''' <summary>
    ''' Each channel's slot in its file spans 8000 positions (1000 samples of 8 each). For ch 10 and
    ''' pointer 900: (9 Mod 8)*8000 + 900*8 = 15200.
    ''' </summary>
    Private Function GetStatSampRegAddr(ByVal ch As Integer, ByVal pointer As Long) As Integer
        GetStatSampRegAddr = 0

        GetStatSampRegAddr = GetStatSampRegAddr + Int((ch - 1) Mod 8) * (1000 * 4 * 2)
        GetStatSampRegAddr = GetStatSampRegAddr + CInt(pointer) * 8

    End Function

    ''' <param name="point">統計値位置ポインタ</param>
    ''' <param name="count">読込件数</param>
    ''' <returns>統計値位置ポインタ</returns>
    Private Function GetReadStartPoint(ByVal point As Long, ByRef count As Integer) As Long
        ' Pointer 0 is treated as 1000, so a wrapped walk continues from the top of the ring
        ' downward.
        If point = 0 Then
            point = 1000
        End If

        ' Example: point 250 gives count 100 and returns 150; point 50 gives count 50 and returns
        ' 0.
        If point <= READ_SAMPDATA_UNIT Then
            count = point
        Else
            count = READ_SAMPDATA_UNIT
        End If

        GetReadStartPoint = point - count

    End Function

#End Region

#Region "クラス"

    ''' <summary>
    ''' Holds the statistics parameters of one channel, decoded from the file 38 image, plus the
    ''' channel's judge value.
    ''' </summary>
    Public Class StatParamEntity
        Private mCH As Integer
        Private mStatJudge As Long
        Private mStatSelect As Integer
        Private mTrendMonitor As Integer
        Private mSubgroupSize As Integer
        Private mSampleSize As Integer

        Public Property CH() As Integer
            Get
                Return mCH
            End Get
            Set(ByVal Value As Integer)
                mCH = Value
            End Set
        End Property
        Public Property StatJudge() As Long
            Get
                Return mStatJudge
            End Get
            Set(ByVal Value As Long)
                mStatJudge = Value
            End Set
        End Property
        Public Property StatSelect() As Integer
            Get
                Return mStatSelect
            End Get
            Set(ByVal Value As Integer)
                mStatSelect = Value
            End Set
        End Property
        Public Property TrendMonitor() As Integer
            Get
                Return mTrendMonitor
            End Get
            Set(ByVal Value As Integer)
                mTrendMonitor = Value
            End Set
        End Property
        Public Property SubgroupSize() As Integer
            Get
                Return mSubgroupSize
            End Get
            Set(ByVal Value As Integer)
                mSubgroupSize = Value
            End Set
        End Property
        Public Property SampleSize() As Integer
            Get
                Return mSampleSize
            End Get
            Set(ByVal Value As Integer)
                mSampleSize = Value
            End Set
        End Property

        Public Sub New(ByVal id As Integer, ByVal hnr As mbHnr2K, ByVal reg As modMbRegister, ByVal ch As Integer)
            Const leng As Integer = 2 * 8
            Dim fileNo As Integer = 38
            Dim point As Integer = (ch - 1) * leng

            ' An exception while decoding is caught and ignored: fields assigned before it keep
            ' their values, the rest stay 0, and the object is still created.
            Try
                mCH = ch
                ' StatJudge comes through ConvExMFToULong from the two positions at (ch-1)*2 that
                ' GetAllStatJudge loads; the other fields each read a single position.
                mStatJudge = hnr.ConvExMFToULong(id, 38, (ch - 1) * 2)
                mStatSelect = reg.ExMF(fileNo, point + 208).Value
                mTrendMonitor = reg.ExMF(fileNo, point + 209).Value
                mSubgroupSize = reg.ExMF(fileNo, point + 210).Value
                mSampleSize = reg.ExMF(fileNo, point + 211).Value

            Catch ex As Exception

            End Try

        End Sub
    End Class

    ''' <summary>
    ''' Holds the torque and angle statistics of one channel. Each channel uses 32 positions of file
    ''' 38 from 2048: torque values at offsets 0 to 10 and angle values at 16 to 26.
    ''' </summary>
    Public Class StatInfoEntity

        Private mCH As Integer
        Private mTrqX As Integer
        Private mTrqR As Integer
        Private mTrqX_UCL As Integer
        Private mTrqX_LCL As Integer
        Private mTrqR_UCL As Integer
        Private mTrqR_LCL As Integer
        Private mTrqSigma As Integer
        Private mTrqCP As Integer
        Private mTrqCPK As Integer
        Private mTrqUSL As Integer
        Private mTrqLSL As Integer
        Private mAngX As Integer
        Private mAngR As Integer
        Private mAngX_UCL As Integer
        Private mAngX_LCL As Integer
        Private mAngR_UCL As Integer
        Private mAngR_LCL As Integer
        Private mAngSigma As Integer
        Private mAngCP As Integer
        Private mAngCPK As Integer
        Private mAngUSL As Integer
        Private mAngLSL As Integer

        'Setterも含めたProperty定義
        Public Property CH() As Integer
            Get
                Return mCH
            End Get
            Set(ByVal Value As Integer)
                mCH = Value
            End Set
        End Property
        Public Property TrqX() As Integer
            Get
                Return mTrqX
            End Get
            Set(ByVal Value As Integer)
                mTrqX = Value
            End Set
        End Property
        Public Property TrqR() As Integer
            Get
                Return mTrqR
            End Get
            Set(ByVal Value As Integer)
                mTrqR = Value
            End Set
        End Property
        Public Property TrqX_UCL() As Integer
            Get
                Return mTrqX_UCL
            End Get
            Set(ByVal Value As Integer)
                mTrqX_UCL = Value
            End Set
        End Property
        Public Property TrqX_LCL() As Integer
            Get
                Return mTrqX_LCL
            End Get
            Set(ByVal Value As Integer)
                mTrqX_LCL = Value
            End Set
        End Property
        Public Property TrqR_UCL() As Integer
            Get
                Return mTrqR_UCL
            End Get
            Set(ByVal Value As Integer)
                mTrqR_UCL = Value
            End Set
        End Property
        Public Property TrqR_LCL() As Integer
            Get
                Return mTrqR_LCL
            End Get
            Set(ByVal Value As Integer)
                mTrqR_LCL = Value
            End Set
        End Property
        Public Property TrqSigma() As Integer
            Get
                Return mTrqSigma
            End Get
            Set(ByVal Value As Integer)
                mTrqSigma = Value
            End Set
        End Property
        Public Property TrqCP() As Integer
            Get
                Return mTrqCP
            End Get
            Set(ByVal Value As Integer)
                mTrqCP = Value
            End Set
        End Property
        Public Property TrqCPK() As Integer
            Get
                Return mTrqCPK
            End Get
            Set(ByVal Value As Integer)
                mTrqCPK = Value
            End Set
        End Property
        Public Property TrqUSL() As Integer
            Get
                Return mTrqUSL
            End Get
            Set(ByVal Value As Integer)
                mTrqUSL = Value
            End Set
        End Property
        Public Property TrqLSL() As Integer
            Get
                Return mTrqLSL
            End Get
            Set(ByVal Value As Integer)
                mTrqLSL = Value
            End Set
        End Property
        Public Property AngX() As Integer
            Get
                Return mAngX
            End Get
            Set(ByVal Value As Integer)
                mAngX = Value
            End Set
        End Property
        Public Property AngR() As Integer
            Get
                Return mAngR
            End Get
            Set(ByVal Value As Integer)
                mAngR = Value
            End Set
        End Property
        Public Property AngX_UCL() As Integer
            Get
                Return mAngX_UCL
            End Get
            Set(ByVal Value As Integer)
                mAngX_UCL = Value
            End Set
        End Property
        Public Property AngX_LCL() As Integer
            Get
                Return mAngX_LCL
            End Get
            Set(ByVal Value As Integer)
                mAngX_LCL = Value
            End Set
        End Property
        Public Property AngR_UCL() As Integer
            Get
                Return mAngR_UCL
            End Get
            Set(ByVal Value As Integer)
                mAngR_UCL = Value
            End Set
        End Property
        Public Property AngR_LCL() As Integer
            Get
                Return mAngR_LCL
            End Get
            Set(ByVal Value As Integer)
                mAngR_LCL = Value
            End Set
        End Property
        Public Property AngSigma() As Integer
            Get
                Return mAngSigma
            End Get
            Set(ByVal Value As Integer)
                mAngSigma = Value
            End Set
        End Property
        Public Property AngCP() As Integer
            Get
                Return mAngCP
            End Get
            Set(ByVal Value As Integer)
                mAngCP = Value
            End Set
        End Property
        Public Property AngCPK() As Integer
            Get
                Return mAngCPK
            End Get
            Set(ByVal Value As Integer)
                mAngCPK = Value
            End Set
        End Property
        Public Property AngUSL() As Integer
            Get
                Return mAngUSL
            End Get
            Set(ByVal Value As Integer)
                mAngUSL = Value
            End Set
        End Property
        Public Property AngLSL() As Integer
            Get
                Return mAngLSL
            End Get
            Set(ByVal Value As Integer)
                mAngLSL = Value
            End Set
        End Property


        ''' <summary>コンストラクタ（レジスタから作成）</summary>
        Public Sub New(ByVal id As Integer, ByVal hnr As mbHnr2K, ByVal reg As modMbRegister, ByVal ch As Integer)
            Const leng As Integer = 2 * 16
            Dim fileNo As Integer = 38
            Dim point As Integer = (ch - 1) * leng

            ' As in StatParamEntity, an exception is caught and ignored, and fields not yet
            ' assigned stay 0.
            Try
                mCH = ch

                ' For ch 1, torque X is position 2048 and angle X is position 2064.
                mTrqX = reg.ExMF(fileNo, point + 2048).Value
                mTrqR = reg.ExMF(fileNo, point + 2049).Value
                mTrqX_UCL = reg.ExMF(fileNo, point + 2050).Value
                mTrqX_LCL = reg.ExMF(fileNo, point + 2051).Value
                mTrqR_UCL = reg.ExMF(fileNo, point + 2052).Value
                mTrqR_LCL = reg.ExMF(fileNo, point + 2053).Value
                mTrqSigma = reg.ExMF(fileNo, point + 2054).Value
                mTrqCP = reg.ExMF(fileNo, point + 2055).Value
                mTrqCPK = reg.ExMF(fileNo, point + 2056).Value
                mTrqUSL = reg.ExMF(fileNo, point + 2057).Value
                mTrqLSL = reg.ExMF(fileNo, point + 2058).Value

                mAngX = reg.ExMF(fileNo, point + 2064).Value
                mAngR = reg.ExMF(fileNo, point + 2065).Value
                mAngX_UCL = reg.ExMF(fileNo, point + 2066).Value
                mAngX_LCL = reg.ExMF(fileNo, point + 2067).Value
                mAngR_UCL = reg.ExMF(fileNo, point + 2068).Value
                mAngR_LCL = reg.ExMF(fileNo, point + 2069).Value
                mAngSigma = reg.ExMF(fileNo, point + 2070).Value
                mAngCP = reg.ExMF(fileNo, point + 2071).Value
                mAngCPK = reg.ExMF(fileNo, point + 2072).Value
                mAngUSL = reg.ExMF(fileNo, point + 2073).Value
                mAngLSL = reg.ExMF(fileNo, point + 2074).Value

            Catch ex As Exception

            End Try

        End Sub

        ''' <summary>
        ''' Writes only into the given register image, not to the device, at the same positions the
        ''' constructor reads. It returns True when all 22 writes succeed. CUShort throws for a
        ''' value outside 0 to 65535, which returns False with the earlier positions already
        ''' changed.
        ''' </summary>
        Friend Function SetRegister(ByVal reg As modMbRegister, ByVal ch As Integer) As Boolean
            SetRegister = False

            Const leng As Integer = 2 * 16
            Dim fileNo As Integer = 38
            Dim point As Integer = (ch - 1) * leng

            Try
                reg.ExMF(fileNo, point + 2048).Value = CUShort(mTrqX)
                reg.ExMF(fileNo, point + 2049).Value = CUShort(mTrqR)
                reg.ExMF(fileNo, point + 2050).Value = CUShort(mTrqX_UCL)
                reg.ExMF(fileNo, point + 2051).Value = CUShort(mTrqX_LCL)
                reg.ExMF(fileNo, point + 2052).Value = CUShort(mTrqR_UCL)
                reg.ExMF(fileNo, point + 2053).Value = CUShort(mTrqR_LCL)
                reg.ExMF(fileNo, point + 2054).Value = CUShort(mTrqSigma)
                reg.ExMF(fileNo, point + 2055).Value = CUShort(mTrqCP)
                reg.ExMF(fileNo, point + 2056).Value = CUShort(mTrqCPK)
                reg.ExMF(fileNo, point + 2057).Value = CUShort(mTrqUSL)
                reg.ExMF(fileNo, point + 2058).Value = CUShort(mTrqLSL)

                reg.ExMF(fileNo, point + 2064).Value = CUShort(mAngX)
                reg.ExMF(fileNo, point + 2065).Value = CUShort(mAngR)
                reg.ExMF(fileNo, point + 2066).Value = CUShort(mAngX_UCL)
                reg.ExMF(fileNo, point + 2067).Value = CUShort(mAngX_LCL)
                reg.ExMF(fileNo, point + 2068).Value = CUShort(mAngR_UCL)
                reg.ExMF(fileNo, point + 2069).Value = CUShort(mAngR_LCL)
                reg.ExMF(fileNo, point + 2070).Value = CUShort(mAngSigma)
                reg.ExMF(fileNo, point + 2071).Value = CUShort(mAngCP)
                reg.ExMF(fileNo, point + 2072).Value = CUShort(mAngCPK)
                reg.ExMF(fileNo, point + 2073).Value = CUShort(mAngUSL)
                reg.ExMF(fileNo, point + 2074).Value = CUShort(mAngLSL)
                SetRegister = True

            Catch ex As Exception

            End Try

        End Function

    End Class

    Partial Public Class StatSampEntity
        Private mCH As Integer
        Private mYMDhms As Date
        Private mX_Trq As Integer
        Private mR_Trq As Integer
        Private mX_Ang As Integer
        Private mR_Ang As Integer

        ''' <summary>
        ''' Decodes the sample at addr of file: the date one byte per field (year from 2000), then
        ''' the torque and angle X and R values at the EMF_STAT_* offsets. An impossible date gives
        ''' Nothing.
        ''' </summary>
        Public Sub New(ByVal id As Integer, ByVal ch As Integer, ByVal mbHnr As mbHnr2K, ByVal reg As modMbRegister, ByVal file As Integer, ByVal addr As Integer)
            Dim ym As ExMFEntity = reg.ExMF(file, addr + EMF_STAT_DATE_YEAR_MONTH)
            Dim dh As ExMFEntity = reg.ExMF(file, addr + EMF_STAT_DATE_DAY_HOUR)
            Dim ms As ExMFEntity = reg.ExMF(file, addr + EMF_STAT_DATE_MINUTE_SECOND)
            mCH = ch
            Try
                mYMDhms = New Date(2000 + ym.HiByte, ym.LoByte, dh.HiByte, dh.LoByte, ms.HiByte, ms.LoByte)
            Catch ex As Exception
                ' Nothing for a Date is Date.MinValue, so callers get that value rather than a
                ' null.
                mYMDhms = Nothing
            End Try
            mX_Trq = reg.ExMF(file, addr + EMF_STAT_X_TRQ).Value
            mR_Trq = reg.ExMF(file, addr + EMF_STAT_R_TRQ).Value
            mX_Ang = reg.ExMF(file, addr + EMF_STAT_X_ANG).Value
            mR_Ang = reg.ExMF(file, addr + EMF_STAT_R_ANG).Value
        End Sub

        Public Property CH() As Integer
            Get
                Return mCH
            End Get
            Set(ByVal Value As Integer)
                mCH = Value
            End Set
        End Property
        ''' <summary>
        ''' Read-only; holds Date.MinValue when the stored date fields did not form a valid date.
        ''' </summary>
        Public ReadOnly Property YMDhms() As Date
            Get
                Return mYMDhms
            End Get
        End Property
        Public Property X_Trq() As Integer
            Get
                Return mX_Trq
            End Get
            Set(ByVal Value As Integer)
                mX_Trq = Value
            End Set
        End Property
        Public Property R_Trq() As Integer
            Get
                Return mR_Trq
            End Get
            Set(ByVal Value As Integer)
                mR_Trq = Value
            End Set
        End Property
        Public Property X_Ang() As Integer
            Get
                Return mX_Ang
            End Get
            Set(ByVal Value As Integer)
                mX_Ang = Value
            End Set
        End Property
        Public Property R_Ang() As Integer
            Get
                Return mR_Ang
            End Get
            Set(ByVal Value As Integer)
                mR_Ang = Value
            End Set
        End Property
    End Class

#End Region

End Class
