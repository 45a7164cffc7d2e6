' Drives a controller's teaching mode over a bus link: it starts and ends a teaching session,
' writes job and step numbers as bit patterns onto coils, issues the position-write and
' step-complete-answer coils, and reads back busy, completion, job-answer and current-position
' data. StartTeaching, or the two-argument SetTeachingJobNo, stores the slave address in pID, and
' every later write that takes no id checks that field first. Those methods return
' TEACHING_SEQ_ERR while pID is -1. EndTeaching clears the session coils and resets pID to -1.
' Each write first passes CheckFastenExecFlag and stops with its error code if that check fails.
Option Explicit On
Imports System.Reflection

Public Class mbTraceJobTeaching
    Inherits mbStsCheck
    ''' <summary>
    ''' Returned by the session-dependent write methods when they are called while pID is -1.
    ''' </summary>
    Public Const TEACHING_SEQ_ERR As Integer = -100
    ''' <summary>
    ''' Slave address of the open teaching session, or -1 when none is open; set to -1 by the
    ''' constructor and by a fully successful EndTeaching.
    ''' </summary>
    Private pID As Integer
    ''' <summary>
    ''' These snapshot fields change only in ReadTeachingInfo and keep their previous values until
    ''' it next succeeds at the matching step.
    ''' </summary>
    Private mTeachingBusy As Integer
    Private mTeachingComp As Integer
    Private mTeachingStepComp As Integer
    Private mJobAnsNo As Integer
    Private mNowPositionNo As Integer
    Private mNowPosX As Integer
    Private mNowPosY As Integer
    Private mNowPosZ As Integer
    Public ReadOnly Property TeachingBusy() As Integer
        Get
            Return mTeachingBusy
        End Get
    End Property
    Public ReadOnly Property TeachingComp() As Integer
        Get
            Return mTeachingComp
        End Get
    End Property
    Public ReadOnly Property TeachingStepComp() As Integer
        Get
            Return mTeachingStepComp
        End Get
    End Property
    Public ReadOnly Property JobAnsNo() As Integer
        Get
            Return mJobAnsNo
        End Get
    End Property
    Public ReadOnly Property NowPositionNo() As Integer
        Get
            Return mNowPositionNo
        End Get
    End Property
    Public ReadOnly Property NowPosX() As Integer
        Get
            Return mNowPosX
        End Get
    End Property
    Public ReadOnly Property NowPosY() As Integer
        Get
            Return mNowPosY
        End Get
    End Property
    Public ReadOnly Property NowPosZ() As Integer
        Get
            Return mNowPosZ
        End Get
    End Property
    Public Sub New(ByVal mbHnr As mbHnr2K, Optional ByVal id As Integer = 1)
        MyBase.New(mbHnr, id)
        ' Starts with no session, so session-dependent calls are refused until StartTeaching or
        ' the two-argument SetTeachingJobNo runs.
        pID = -1
    End Sub
    ''' <summary>
    ''' 教示モードのデータ確認処理(ステップ終了確認・現在ポイント・現在ジョブ確認)
    ''' </summary>
    ''' <param name="id">スレーブアドレス(IPモジュラの場合1)</param>
    ''' <returns>True:実行 , False:実行できない</returns>
    Public Function ReadTeachingInfo(ByVal id As Integer) As Integer
        Dim ret As Integer
        Dim iCount As Integer
        Dim iJobNo As Integer

        ' One block read of 29 input statuses from 194 must all arrive; only 194, 195 and 196 are
        ' used below.
        iCount = 29
        ret = pMbHnr.ReadInputStsMulti(id, 194, iCount)
        ' On a short read nothing has been updated yet; the result is 0 rather than an OK-style
        ' code.
        If ret <> iCount Then Return 0

        mTeachingBusy = pData.ISts(194).Value
        mTeachingComp = pData.ISts(195).Value
        mTeachingStepComp = pData.ISts(196).Value
        ' Status fields are already updated here, so if the job-number read fails the busy and
        ' completion fields are fresh while the job and position fields stay stale.
        ret = GetTeachingJobAnsNo(id, iJobNo)
        If ret <> 1 Then Return ret
        mJobAnsNo = iJobNo


        ' Twelve input registers from 1680 are read together; only 1680 to 1682 and 1691 are used.
        iCount = 12
        ret = pMbHnr.ReadInputRegMulti(id, 1680, iCount)
        If ret <> iCount Then Return 0

        ' The three coordinates are taken as signed values, while the position number at 1691 uses
        ' the unsigned Value.
        mNowPosX = pData.IReg(1680).SValue
        mNowPosY = pData.IReg(1681).SValue
        mNowPosZ = pData.IReg(1682).SValue
        mNowPositionNo = pData.IReg(1691).Value
        Return 1

    End Function
    ''' <summary>
    ''' 教示モード手動入力の開始指示
    ''' </summary>
    ''' <param name="id">スレーブアドレス(IPモジュラの場合1)</param>
    ''' <param name="bAll">全教示の場合True , それ以外 False</param>
    ''' <returns>True : 実行 , False:実行できない</returns>
    Public Function StartTeaching(ByVal id As Integer, ByVal bAll As Boolean) As Integer
        Dim ret As Integer
        Dim iAddr As Integer

        ' No teaching coil is raised while the fasten check fails, and pID is left untouched in
        ' that case.
        If CheckFastenExecFlag(id, True) <> OK Then
            MakeLogMsg(Me.GetType().ToString(), System.Reflection.MethodBase.GetCurrentMethod().ToString(), "FASTENING")
            Return FASTENING
        End If

        ' Coil 720 selects teaching of all points and 721 a single point; only one is raised here,
        ' and EndTeaching clears both.
        If bAll Then
            iAddr = 720
        Else
            iAddr = 721
        End If
        ret = WriteCoilFlagOn(id, iAddr)
        If ret <> OK Then
            MakeLogMsg(Me.GetType().ToString(), System.Reflection.MethodBase.GetCurrentMethod().ToString(), "WriteCoilFlagOn:Error")
            Return ret
        End If

        ' The address is recorded only after the coil write succeeds, which opens the session for
        ' the id-less methods.
        pID = id
        Return OK
    End Function
    ''' <summary>
    ''' 教示モード手動入力の終了指示
    ''' </summary>
    ''' <returns>True : 実行 , False:実行できない</returns>
    Public Function EndTeaching() As Integer
        Dim ret As Integer

        ' With no open session this returns OK without any bus traffic.
        If pID <> -1 Then
            ' Both coils are cleared whichever one StartTeaching raised. If either write fails,
            ' pID stays set so EndTeaching can be retried.
            ret = WriteCoilFlagOff(pID, 720)
            If ret <> OK Then
                MakeLogMsg(Me.GetType().ToString(), System.Reflection.MethodBase.GetCurrentMethod().ToString(), "WriteCoilFlagOn:COIL_TEACHING_ALL")
                Return ret
            End If
            ret = WriteCoilFlagOff(pID, 721)
            If ret <> OK Then
                MakeLogMsg(Me.GetType().ToString(), System.Reflection.MethodBase.GetCurrentMethod().ToString(), "WriteCoilFlagOn:COIL_TEACHING_POINT")
                Return ret
            End If
            pID = -1
        End If
        Return OK
    End Function
    ''' <summary>
    ''' 教示モードのビジー確認(ジョブ実施中確認)
    ''' </summary>
    ''' <param name="id">スレーブアドレス(IPモジュラの場合1)</param>
    ''' <param name="pBusy">True : ビジー中 , False : ビジーでない</param>
    ''' <returns>True:実行 , False:実行できない</returns>
    Public Function CheckTeachingBusy(ByVal id As Integer, ByRef pBusy As Boolean) As Integer
        Dim ret As Integer
        Dim iCount As Integer

        ' Statuses 80 and 194 are read in two separate single-status reads, and either failure
        ' returns 0 with pBusy left unchanged.
        iCount = 1
        ret = pMbHnr.ReadInputStsMulti(id, 80, iCount)
        If ret <> iCount Then Return 0

        iCount = 1
        ret = pMbHnr.ReadInputStsMulti(id, 194, iCount)
        If ret <> iCount Then Return 0

        ' Busy is reported only when status 80 is 0 and status 194 is 1; every other combination,
        ' including 80 at 1, gives False.
        If pData.ISts(80).Value = 0 And _
            pData.ISts(194).Value = 1 Then
            pBusy = True
        Else
            pBusy = False
        End If

        Return OK
    End Function
    ''' <summary>
    ''' 教示モード手動入力中のジョブ番号設定(1~99)
    ''' </summary>
    ''' <param name="JobNo">ジョブ番号(1~99)</param>
    ''' <returns>True : 実行 , False:実行できない</returns>
    Public Function SetTeachingJobNo(ByVal JobNo As Integer) As Integer
        Dim ret As Integer
        Dim iAddr As Integer
        Dim iCurrVal As Integer
        Dim iBitVal As Integer

        iCurrVal = 0
        ' This overload works only inside an open session and writes to its stored address.
        If pID = -1 Then
            MakeLogMsg(Me.GetType().ToString(), System.Reflection.MethodBase.GetCurrentMethod().ToString(), "TEACHING_SEQ_ERR")
            Return TEACHING_SEQ_ERR
        End If
        ' Only the upper bound is checked; 99 fits in the seven coils written below.
        If JobNo > 99 Then
            MakeLogMsg(Me.GetType().ToString(), System.Reflection.MethodBase.GetCurrentMethod().ToString(), "PARAM_ERR")
            Return PARAM_ERR
        End If

        ret = CheckFastenExecFlag(pID, True)
        If ret <> OK Then
            MakeLogMsg(Me.GetType().ToString(), System.Reflection.MethodBase.GetCurrentMethod().ToString(), "CheckFastenExecFlag:Error:" + ret.ToString())
            Return ret
        End If

        ' Writes JobNo MSB first onto coils 742 down to 736, bit 6 to bit 0. Each pass divides by
        ' the current bit weight to set that coil, then keeps the remainder for the next pass. For
        ' 37 (0100101), coils 741, 738 and 736 are set on and the other four off.
        iBitVal = 1 << 6
        iAddr = 742
        ' A failed coil write stops the loop and leaves the coils already written in place, so the
        ' pattern can be part new and part old.
        Do
            If JobNo \ iBitVal > 0 Then
                ret = WriteCoilFlagOn(pID, iAddr)
                If ret <> OK Then
                    MakeLogMsg(Me.GetType().ToString(), System.Reflection.MethodBase.GetCurrentMethod().ToString(), "WriteCoilFlagOn:iAddr=" + iAddr.ToString())
                    Return ret
                End If
            Else
                ret = WriteCoilFlagOff(pID, iAddr)
                If ret <> OK Then
                    MakeLogMsg(Me.GetType().ToString(), System.Reflection.MethodBase.GetCurrentMethod().ToString(), "WriteCoilFlagOff:iAddr=" + iAddr.ToString())
                    Return ret
                End If
            End If
            JobNo = JobNo Mod iBitVal
            iBitVal = iBitVal \ 2
            iAddr = iAddr - 1
        Loop While iAddr >= 736
        Return OK

    End Function
    ''' <summary>
    ''' 教示モード手動入力中のジョブ番号設定(1~99)
    ''' </summary>
    ''' <param name="id">スレーブアドレス(IPモジュラの場合1)</param>
    ''' <param name="JobNo">ジョブ番号(1~99)</param>
    ''' <returns>True : 実行 , False:実行できない</returns>
    Public Function SetTeachingJobNo(ByVal id As Integer, ByVal JobNo As Integer) As Integer
        Dim ret As Integer
        Dim iAddr As Integer
        Dim iCurrVal As Integer
        Dim iBitVal As Integer

        iCurrVal = 0
        ' This overload opens the session itself by storing id in pID before any check, so later
        ' id-less calls and EndTeaching act on this address even if the write below fails.
        pID = id

        If JobNo > 99 Then
            MakeLogMsg(Me.GetType().ToString(), System.Reflection.MethodBase.GetCurrentMethod().ToString(), "PARAM_ERR")
            Return PARAM_ERR
        End If

        ret = CheckFastenExecFlag(pID, True)
        If ret <> OK Then
            MakeLogMsg(Me.GetType().ToString(), System.Reflection.MethodBase.GetCurrentMethod().ToString(), "CheckFastenExecFlag:Error:" + ret.ToString())
            Return ret
        End If

        ' Same encoding as the other overload, with 64 on 742 down to 1 on 736.
        iBitVal = 1 << 6
        iAddr = 742
        Do
            If JobNo \ iBitVal > 0 Then
                ret = WriteCoilFlagOn(pID, iAddr)
                If ret <> OK Then
                    MakeLogMsg(Me.GetType().ToString(), System.Reflection.MethodBase.GetCurrentMethod().ToString(), "WriteCoilFlagOn:iAddr=" + iAddr.ToString())
                    Return ret
                End If
            Else
                ret = WriteCoilFlagOff(pID, iAddr)
                If ret <> OK Then
                    MakeLogMsg(Me.GetType().ToString(), System.Reflection.MethodBase.GetCurrentMethod().ToString(), "WriteCoilFlagOff:iAddr=" + iAddr.ToString())
                    Return ret
                End If
            End If
            JobNo = JobNo Mod iBitVal
            iBitVal = iBitVal \ 2
            iAddr = iAddr - 1
        Loop While iAddr >= 736
        Return OK

    End Function
    ''' <summary>
    ''' 教示モード手動入力中のステップ番号設定(1~63)
    ''' </summary>
    ''' <param name="StepNo">ステップ番号(1~63)</param>
    ''' <returns>True : 実行 , False:実行できない</returns>
    Public Function SetTeachingStepNo(ByVal StepNo As Integer) As Integer
        Dim ret As Integer
        Dim iAddr As Integer
        Dim iCurrVal As Integer
        Dim iBitVal As Integer
        iCurrVal = 0

        ' As with the job number, a session must be open first.
        If pID = -1 Then
            MakeLogMsg(Me.GetType().ToString(), System.Reflection.MethodBase.GetCurrentMethod().ToString(), "TEACHING_SEQ_ERR")
            Return TEACHING_SEQ_ERR
        End If
        ' 63 is the largest value that six coils can hold.
        If StepNo > 63 Then
            MakeLogMsg(Me.GetType().ToString(), System.Reflection.MethodBase.GetCurrentMethod().ToString(), "PARAM_ERR")
            Return PARAM_ERR
        End If

        ret = CheckFastenExecFlag(pID, True)
        If ret <> OK Then
            MakeLogMsg(Me.GetType().ToString(), System.Reflection.MethodBase.GetCurrentMethod().ToString(), "CheckFastenExecFlag:Error:" + ret.ToString())
            Return ret
        End If

        ' Six coils from 733 down to 728 carry bits 5 to 0, MSB first. For 21 (010101), coils 732,
        ' 730 and 728 are set on and 733, 731 and 729 off.
        iBitVal = 1 << 5
        iAddr = 733
        Do
            If StepNo \ iBitVal > 0 Then
                ret = WriteCoilFlagOn(pID, iAddr)
                If ret <> OK Then
                    MakeLogMsg(Me.GetType().ToString(), System.Reflection.MethodBase.GetCurrentMethod().ToString(), "WriteCoilFlagOn:iAddr=" + iAddr.ToString())
                    Return ret
                End If
            Else
                ret = WriteCoilFlagOff(pID, iAddr)
                If ret <> OK Then
                    MakeLogMsg(Me.GetType().ToString(), System.Reflection.MethodBase.GetCurrentMethod().ToString(), "WriteCoilFlagOff:iAddr=" + iAddr.ToString())
                    Return ret
                End If
            End If
            StepNo = StepNo Mod iBitVal
            iBitVal = iBitVal \ 2
            iAddr = iAddr - 1
        Loop While iAddr >= 728
        Return OK
    End Function
    ''' <summary>
    '''  教示中のジョブ応答ジョブ番号(1~99)のリード(パルスモードのジョブ番号応答)
    ''' </summary>
    ''' <param name="id">スレーブアドレス(IPモジュラの場合1)</param>
    ''' <param name="pJobNo">ジョブ番号(1~99)</param>
    ''' <returns>True : 実行 , False:実行できない</returns>
    Public Function GetTeachingJobAnsNo(ByVal id As Integer, ByRef pJobNo As Integer) As Integer
        Dim ret As Integer
        Dim iAddr As Integer
        Dim iCurrVal As Integer
        Dim iBitVal As Integer
        Dim iCount As Integer

        iCurrVal = 0
        ' Unlike the writes, this decodes LSB first: status 96 weighs 1 and status 102 weighs 64.
        ' Statuses 96 and 98 on with the rest off give 5.
        iBitVal = 1
        iCount = 7
        ret = pMbHnr.ReadInputStsMulti(id, 96, iCount)
        ' Returns 0 without touching pJobNo when the seven-status read comes back short.
        If ret <> iCount Then Return 0
        iAddr = 96
        Do
            ' Any status above 1 is not a valid bit and aborts the decode with 0, leaving pJobNo
            ' unchanged.
            If pData.ISts(iAddr).Value > 1 Then
                Return 0
            End If
            iCurrVal = iCurrVal + (pData.ISts(iAddr).Value * iBitVal)
            iBitVal = iBitVal * 2
            iAddr += 1
        Loop While iAddr <= (96 + 6)
        ' pJobNo is assigned only after all seven bits decode, and the result is 1, not OK.
        pJobNo = iCurrVal
        Return 1
    End Function
    ''' <summary>
    ''' 教示モード教示データライト処理
    ''' </summary>
    ''' <param name="WriteOnOff">0:停止 , 1:書込み指示</param>
    ''' <returns>True : 実行 , False:実行できない</returns>
    Public Function WritePosition(ByVal WriteOnOff As Integer) As Integer
        Dim ret As Integer
        Dim iAddr As Integer
        iAddr = 0

        ' A session opened by StartTeaching or the two-argument SetTeachingJobNo is required.
        If pID = -1 Then
            MakeLogMsg(Me.GetType().ToString(), System.Reflection.MethodBase.GetCurrentMethod().ToString(), "TEACHING_SEQ_ERR")
            Return TEACHING_SEQ_ERR
        End If

        ret = CheckFastenExecFlag(pID, True)
        If ret <> OK Then
            MakeLogMsg(Me.GetType().ToString(), System.Reflection.MethodBase.GetCurrentMethod().ToString(), "CheckFastenExecFlag:Error:" + ret.ToString())
            Return ret
        End If

        ' Only COIL_OFF and COIL_ON are accepted, both acting on coil 723; any other value returns
        ' PARAM_ERR without writing.
        Select Case WriteOnOff
            Case COIL_OFF
                iAddr = 723
                ret = WriteCoilFlagOff(pID, iAddr)
                If ret <> OK Then
                    MakeLogMsg(Me.GetType().ToString(), System.Reflection.MethodBase.GetCurrentMethod().ToString(), "WriteCoilFlagOff:COIL_POSITION_WRITE")
                    Return ret
                End If
            Case COIL_ON
                iAddr = 723
                ret = WriteCoilFlagOn(pID, iAddr)
                If ret <> OK Then
                    MakeLogMsg(Me.GetType().ToString(), System.Reflection.MethodBase.GetCurrentMethod().ToString(), "WriteCoilFlagOn:COIL_POSITION_WRITE")
                    Return ret
                End If
            Case Else
                MakeLogMsg(Me.GetType().ToString(), System.Reflection.MethodBase.GetCurrentMethod().ToString(), "PARAM_ERR")
                Return PARAM_ERR
        End Select

        Return OK
    End Function
    ''' <summary>
    ''' 教示モード教示完了の応答(パルスモード限定)
    ''' </summary>
    ''' <param name="WriteOnOff">0:停止 , 1:書込み指示</param>
    ''' <returns>True : 実行 , False:実行できない</returns>
    Public Function WriteTeachingStepCompAns(ByVal WriteOnOff As Integer) As Integer
        Dim ret As Integer
        Dim iAddr As Integer
        iAddr = 0

        ' The same session and fasten checks as WritePosition apply before the answer coil is
        ' touched.
        If pID = -1 Then
            MakeLogMsg(Me.GetType().ToString(), System.Reflection.MethodBase.GetCurrentMethod().ToString(), "TEACHING_SEQ_ERR")
            Return TEACHING_SEQ_ERR
        End If

        ret = CheckFastenExecFlag(pID, True)
        If ret <> OK Then
            MakeLogMsg(Me.GetType().ToString(), System.Reflection.MethodBase.GetCurrentMethod().ToString(), "CheckFastenExecFlag:Error:" + ret.ToString())
            Return ret
        End If

        ' The step-complete answer lives on coil 725; values other than COIL_OFF or COIL_ON are
        ' rejected with PARAM_ERR.
        Select Case WriteOnOff
            Case COIL_OFF
                iAddr = 725
                ret = WriteCoilFlagOff(pID, iAddr)
                If ret <> OK Then
                    MakeLogMsg(Me.GetType().ToString(), System.Reflection.MethodBase.GetCurrentMethod().ToString(), "WriteCoilFlagOff:COIL_TEACHING_STEP_COMP_ANS")
                    Return ret
                End If
            Case COIL_ON
                iAddr = 725
                ret = WriteCoilFlagOn(pID, iAddr)
                If ret <> OK Then
                    MakeLogMsg(Me.GetType().ToString(), System.Reflection.MethodBase.GetCurrentMethod().ToString(), "WriteCoilFlagOn:COIL_TEACHING_STEP_COMP_ANS")
                    Return ret
                End If
            Case Else
                MakeLogMsg(Me.GetType().ToString(), System.Reflection.MethodBase.GetCurrentMethod().ToString(), "PARAM_ERR")
                Return PARAM_ERR
        End Select

        Return OK
    End Function

End Class
