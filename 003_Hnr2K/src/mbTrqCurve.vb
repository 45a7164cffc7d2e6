' Reads tightening results and their torque/angle curves from a fastening controller through
' pMbHnr, keeping the latest result in pTrcInfo and the latest curve in pTrqAngArr. MonitorTrcInfo
' polls a 32-bit counter in the input registers and compares it with the value remembered per
' device in pPrevPointResult or pPrevPointTorque. Only when the counter has moved does it read the
' result block, build a TrcInfoEntity and re-read the counter to confirm no newer result arrived
' during the read. ReadTrcInfo instead looks a stored OK or NG record up by tightening ID in
' extended memory file 20. ReadTrqAngData and MonitorTrqAngData follow the loaded entity's
' TrcPointer and CycFlag backwards through a 5000-sample ring buffer in chunks of 500, so a result
' must be loaded before its curve is read. InitTrcInfo zeroes the pointers and ID lists in file 20
' while COIL_LOCK is set, and drops pTrcInfo.
Imports System.Reflection.MethodBase
Imports Modbus.modMbDevice
Imports Modbus.modMbRegister

''' <summary>
''' Uses pMbHnr, pData, AbortReq and LogMsg from the base class; every method here that honours
''' AbortReq also clears it, so one abort request stops one read.
''' </summary>
Public Class mbTrqCurve
    Inherits mbStsCheck

	''' <summary>
	''' Most samples fetched per pass of SetTrqAngDataArr: each pass reads this many torque
	''' registers and twice as many angle registers, so a full pass asks for 500 and then 1000
	''' registers.
	''' </summary>
	Private Const READ_TRCDATA_UNIT As Integer = 500

    Partial Public Class TrcInfoEntity
        Implements ICloneable
        ''' <summary>
        ''' Read-only snapshot of one tightening result. Every private field is set once in a
        ''' constructor and never changed afterwards, so replacing pTrcInfo never alters an entity a
        ''' caller already holds, apart from the two public fields mChannel and mMchNo.
        ''' </summary>
        Public ReadOnly Property TightningId() As Long
            Get
                Return mTightningId
            End Get
        End Property
        Private mTightningId As Long
        Public ReadOnly Property TrcPointer() As Integer
            Get
                Return mTrcPointer
            End Get
        End Property
        ''' <summary>
        ''' Sample position that SetTrqAngDataArr walks backwards from; it stays 0 when the entity
        ''' comes from the input registers.
        ''' </summary>
        Private mTrcPointer As Integer
        Public ReadOnly Property CycFlag() As Integer
            Get
                Return mCycFlag
            End Get
        End Property
        ''' <summary>
        ''' Non-zero lets SetTrqAngDataArr wrap from position 0 to the top of the buffer; zero ends
        ''' the walk at position 0.
        ''' </summary>
        Private mCycFlag As Integer
        Public ReadOnly Property SampleTime() As Integer
            Get
                Return mSampleTime
            End Get
        End Property
        Private mSampleTime As Integer
        Public ReadOnly Property YMDhms() As DateTime
            Get
                Return mYMDhms
            End Get
        End Property
        Private mYMDhms As DateTime
        Public ReadOnly Property Job() As Integer
            Get
                Return mJob
            End Get
        End Property
        Private mJob As Integer
        ''' <summary>
        ''' Public field behind the read-only Channel property, so code outside the class can
        ''' overwrite the value that Channel returns.
        ''' </summary>
        Public mChannel As Integer
        Public ReadOnly Property Channel() As Integer
            Get
                Return mChannel
            End Get
        End Property
        Public ReadOnly Property Counter() As Integer
            Get
                Return mCounter
            End Get
        End Property
        Private mCounter As Integer
        Public ReadOnly Property StartTrq() As Integer
            Get
                Return mStartTrq
            End Get
        End Property
        Private mStartTrq As Integer
        Public ReadOnly Property MonitorTrq() As Integer
            Get
                Return mMonitorTrq
            End Get
        End Property
        Private mMonitorTrq As Integer
        Public ReadOnly Property MonitorAngle() As Long
            Get
                Return mMonitorAngle
            End Get
        End Property
        Private mMonitorAngle As Long
        Public ReadOnly Property MonitorTime() As Long
            Get
                Return mMonitorTime
            End Get
        End Property
        Private mMonitorTime As Long
        Public ReadOnly Property PlsStartTrq() As Integer
            Get
                Return mPlsStartTrq
            End Get
        End Property
        Private mPlsStartTrq As Integer
        Public ReadOnly Property PlsStartAngle() As Long
            Get
                Return mPlsStartAngle
            End Get
        End Property
        Private mPlsStartAngle As Long
        Public ReadOnly Property PlsStartTime() As Long
            Get
                Return mPlsStartTime
            End Get
        End Property
        Private mPlsStartTime As Long
        Public ReadOnly Property SeatTrq() As Integer
            Get
                Return mSeatTrq
            End Get
        End Property
        Private mSeatTrq As Integer
        Public ReadOnly Property SeatAngle() As Long
            Get
                Return mSeatAngle
            End Get
        End Property
        Private mSeatAngle As Long
        Public ReadOnly Property SeatTime() As Long
            Get
                Return mSeatTime
            End Get
        End Property
        Private mSeatTime As Long
        Public ReadOnly Property SeatPeakTrq() As Integer
            Get
                Return mSeatPeakTrq
            End Get
        End Property
        Private mSeatPeakTrq As Integer
        Public ReadOnly Property SeatPeakAngle() As Long
            Get
                Return mSeatPeakAngle
            End Get
        End Property
        Private mSeatPeakAngle As Long
        Public ReadOnly Property SeatPeakTime() As Long
            Get
                Return mSeatPeakTime
            End Get
        End Property
        Private mSeatPeakTime As Long
        Public ReadOnly Property AngleStartTrq() As Integer
            Get
                Return mAngleStartTrq
            End Get
        End Property
        Private mAngleStartTrq As Integer
        Public ReadOnly Property AngleStartAngle() As Long
            Get
                Return mAngleStartAngle
            End Get
        End Property
        Private mAngleStartAngle As Long
        Public ReadOnly Property AngleStartTime() As Long
            Get
                Return mAngleStartTime
            End Get
        End Property
        Private mAngleStartTime As Long
        Public ReadOnly Property SnugTrq() As Integer
            Get
                Return mSnugTrq
            End Get
        End Property
        Private mSnugTrq As Integer
        Public ReadOnly Property SnugAngle() As Long
            Get
                Return mSnugAngle
            End Get
        End Property
        Private mSnugAngle As Long
        Public ReadOnly Property SnugTime() As Long
            Get
                Return mSnugTime
            End Get
        End Property
        Private mSnugTime As Long
        Public ReadOnly Property FinalTrq() As Integer
            Get
                Return mFinalTrq
            End Get
        End Property
        Private mFinalTrq As Integer
        Public ReadOnly Property FinalAngle() As Long
            Get
                Return mFinalAngle
            End Get
        End Property
        Private mFinalAngle As Long
        Public ReadOnly Property FinalTime() As Long
            Get
                Return mFinalTime
            End Get
        End Property
        Private mFinalTime As Long
        Public ReadOnly Property FinalTrqAngle() As Long
            Get
                Return mFinalTrqAngle
            End Get
        End Property
        Private mFinalTrqAngle As Long
        Public ReadOnly Property FinalTrqTime() As Long
            Get
                Return mFinalTrqTime
            End Get
        End Property
        Private mFinalTrqTime As Long
        Public ReadOnly Property PeakTrq() As Integer
            Get
                Return mPeakTrq
            End Get
        End Property
        Private mPeakTrq As Integer
        Public ReadOnly Property PeakAngle() As Long
            Get
                Return mPeakAngle
            End Get
        End Property
        Private mPeakAngle As Long
        Public ReadOnly Property PeakTime() As Long
            Get
                Return mPeakTime
            End Get
        End Property
        Private mPeakTime As Long
        Public ReadOnly Property LastFastenTR1Max() As Integer
            Get
                Return mLastFastenTR1Max
            End Get
        End Property
        Private mLastFastenTR1Max As Integer
        Public ReadOnly Property LastFastenTR2Max() As Integer
            Get
                Return mLastFastenTR2Max
            End Get
        End Property
        Private mLastFastenTR2Max As Integer
        Public ReadOnly Property LastFastenBTRMax() As Integer
            Get
                Return mLastFastenBTRMax
            End Get
        End Property
        Private mLastFastenBTRMax As Integer
        Public ReadOnly Property YieldAngle() As Long
            Get
                Return mYieldAngle
            End Get
        End Property
        Private mYieldAngle As Long
        Public ReadOnly Property SectionCurMon() As Integer
            Get
                Return mSectionCurMon
            End Get
        End Property
        Private mSectionCurMon As Integer
        Public ReadOnly Property FinalCurMon() As Integer
            Get
                Return mFinalCurMon
            End Get
        End Property
        Private mFinalCurMon As Integer
        Public ReadOnly Property TotalTime() As Long
            Get
                Return mTotalTime
            End Get
        End Property
        Private mTotalTime As Long
        Public ReadOnly Property ResultBit() As Long
            Get
                Return mResultBit
            End Get
        End Property
        Private mResultBit As Long
        Public ReadOnly Property TargetTrq() As Integer
            Get
                Return mTargetTrq
            End Get
        End Property
        Private mTargetTrq As Integer
        Public ReadOnly Property LastTrqMin() As Integer
            Get
                Return mLastTrqMin
            End Get
        End Property
        Private mLastTrqMin As Integer
        Public ReadOnly Property LastTrqMax() As Integer
            Get
                Return mLastTrqMax
            End Get
        End Property
        Private mLastTrqMax As Integer
        Public ReadOnly Property PeakTrqMin() As Integer
            Get
                Return mPeakTrqMin
            End Get
        End Property
        Private mPeakTrqMin As Integer
        Public ReadOnly Property PeakTrqMax() As Integer
            Get
                Return mPeakTrqMax
            End Get
        End Property
        Private mPeakTrqMax As Integer
        Public ReadOnly Property TargetAngle() As Integer
            Get
                Return mTargetAngle
            End Get
        End Property
        Private mTargetAngle As Integer
        Public ReadOnly Property FinalAngleMin() As Integer
            Get
                Return mFinalAngleMin
            End Get
        End Property
        Private mFinalAngleMin As Integer
        Public ReadOnly Property FinalAngleMax() As Integer
            Get
                Return mFinalAngleMax
            End Get
        End Property
        Private mFinalAngleMax As Integer
        Public ReadOnly Property PreSeatTrqTime() As Integer
            Get
                Return mPreSeatTrqTime
            End Get
        End Property
        Private mPreSeatTrqTime As Integer
        Public ReadOnly Property FinalTimeMin() As Integer
            Get
                Return mFinalTimeMin
            End Get
        End Property
        Private mFinalTimeMin As Integer
        Public ReadOnly Property FinalTimeMax() As Integer
            Get
                Return mFinalTimeMax
            End Get
        End Property
        Private mFinalTimeMax As Integer
        Public ReadOnly Property IdNumber() As String
            Get
                Return mIdNumber
            End Get
        End Property
        Private mIdNumber As String
        Public ReadOnly Property JobStep() As Integer
            Get
                Return mJobStep
            End Get
        End Property
        Private mJobStep As Integer
        Public ReadOnly Property JobTotalJudge() As Integer
            Get
                Return mJobTotalJudge
            End Get
        End Property
        Private mJobTotalJudge As Integer
        Public ReadOnly Property FastenMethod() As Integer
            Get
                Return mFastenMethod
            End Get
        End Property
        Private mFastenMethod As Integer
        Public ReadOnly Property StartPoint() As Integer
            Get
                Return mStartPoint
            End Get
        End Property
        Private mStartPoint As Integer
        Public ReadOnly Property RundownAngle() As Long
            Get
                Return mRundownAngle
            End Get
        End Property
        Private mRundownAngle As Long
        Public ReadOnly Property ResultBit2() As Long
            Get
                Return mResultBit2
            End Get
        End Property
        Private mResultBit2 As Long
        Public ReadOnly Property SelfTapPeakTrq() As Integer
            Get
                Return mSelfTapPeakTrq
            End Get
        End Property
        Private mSelfTapPeakTrq As Integer
        Public ReadOnly Property SelfTapPeakAngle() As Long
            Get
                Return mSelfTapPeakAngle
            End Get
        End Property
        Private mSelfTapPeakAngle As Long
        Public ReadOnly Property SelfTapPeakTime() As Long
            Get
                Return mSelfTapPeakTime
            End Get
        End Property
        Private mSelfTapPeakTime As Long
        Public ReadOnly Property CompensateTrq() As Integer
            Get
                Return mCompensateTrq
            End Get
        End Property
        Private mCompensateTrq As Integer
        Public ReadOnly Property SeatTrqMin() As Integer
            Get
                Return mSeatTrqMin
            End Get
        End Property
        Private mSeatTrqMin As Integer
        Public ReadOnly Property SeatTrqMax() As Integer
            Get
                Return mSeatTrqMax
            End Get
        End Property
        Private mSeatTrqMax As Integer
        Public ReadOnly Property AngleStartTrqMin() As Integer
            Get
                Return mAngleStartTrqMin
            End Get
        End Property
        Private mAngleStartTrqMin As Integer
        Public ReadOnly Property AngleStartTrqMax() As Integer
            Get
                Return mAngleStartTrqMax
            End Get
        End Property
        Private mAngleStartTrqMax As Integer
        Public ReadOnly Property F_MonTrq() As Integer
            Get
                Return mF_MonTrq
            End Get
        End Property
        Private mF_MonTrq As Integer
        Public ReadOnly Property F_MonAngle() As Long
            Get
                Return mF_MonAngle
            End Get
        End Property
        Private mF_MonAngle As Long
        Public ReadOnly Property F_MonTime() As Long
            Get
                Return mF_MonTime
            End Get
        End Property
        Private mF_MonTime As Long
        Public ReadOnly Property ResultBit3() As Long
            Get
                Return mResultBit3
            End Get
        End Property
        Private mResultBit3 As Long
        ''' <summary>
        ''' Public field behind MchNo; it is filled only from the second part of a file record and
        ''' stays 0 on the input-register path.
        ''' </summary>
        Public mMchNo As Integer
        Public ReadOnly Property MchNo() As Integer
            Get
                Return mMchNo
            End Get
        End Property
        Public ReadOnly Property LastFastenBatchSize() As Integer
            Get
                Return mLastFastenBatchSize
            End Get
        End Property
        ''' <summary>
        ''' Set only by SetFromInputReg; the file path never writes it, so it stays 0 there.
        ''' </summary>
        Private mLastFastenBatchSize As Integer
        Public ReadOnly Property SystemError() As Integer
            Get
                Return mSystemError
            End Get
        End Property
        ''' <summary>
        ''' Like the batch size, filled only from the input registers and 0 for results decoded from
        ''' the file.
        ''' </summary>
        Private mSystemError As Integer
        Public ReadOnly Property PositionData1() As Integer
            Get
                Return mPositionData1
            End Get
        End Property
        Private mPositionData1 As Integer
        Public ReadOnly Property PositionData2() As Integer
            Get
                Return mPositionData2
            End Get
        End Property
        Private mPositionData2 As Integer
        Public ReadOnly Property PositionData3() As Integer
            Get
                Return mPositionData3
            End Get
        End Property
        Private mPositionData3 As Integer
        Public ReadOnly Property LastFastenTR1Min() As Integer
            Get
                Return mLastFastenTR1Min
            End Get
        End Property
        Private mLastFastenTR1Min As Integer
        Public ReadOnly Property LastFastenTR2Min() As Integer
            Get
                Return mLastFastenTR2Min
            End Get
        End Property
        Private mLastFastenTR2Min As Integer
        Public ReadOnly Property LastFastenBTRMin() As Integer
            Get
                Return mLastFastenBTRMin
            End Get
        End Property
        Private mLastFastenBTRMin As Integer
        Public ReadOnly Property LastFastenSnugTR() As Integer
            Get
                Return mLastFastenSnugTR
            End Get
        End Property
        Private mLastFastenSnugTR As Integer
        Public ReadOnly Property LastFastenYieldTR() As Integer
            Get
                Return mLastFastenYieldTR
            End Get
        End Property
        Private mLastFastenYieldTR As Integer

        ''' <summary>
        ''' Keeps the type from being created without decoding a result; iClone copies through
        ''' MemberwiseClone, which calls no constructor.
        ''' </summary>
        Private Sub New()
        End Sub

        ''' <summary>
        ''' Decodes one result. idx 0 with a negative tightId takes the latest fastening from the
        ''' input registers (INPUT_LAST_FASTEN_*, INPUT_TIGHTENING_ID or, for cordless,
        ''' INPUT_TOOL_TIGHTENING_ID), as MonitorTrcInfo reads them. Otherwise the result comes from
        ''' file EMF_LAST_TRC_AREA: idx 0 is the last-trace block, and idx n is record n of the OK or
        ''' NG list, whose two parts hold the last-trace fields without the tightening ID. Fields a
        ''' block does not hold stay 0.
        ''' </summary>
        Public Sub New(ByVal id As Integer, ByVal mbHnr As mbHnr2K, ByVal reg As Modbus.modMbRegister, ByVal isOk As Boolean, ByVal idx As Integer, ByVal tightId As Long, ByVal cordless As Boolean)
            ' MonitorTrcInfo's input-register path is the only caller here that passes idx 0 with
            ' -1; its file path passes the ID read from file 20, registers 0 and 1, so it falls
            ' through to the file branch below.
            If idx = 0 And tightId < 0 Then
                SetFromInputReg(id, mbHnr, reg, cordless)
                Exit Sub
            End If

            ' Start of the first and second part of the record, or -1 for the last-trace block.
            Dim base1 As Integer = -1
            Dim base2 As Integer = -1
            ' Example: OK record 3 starts its first part at EMF_OK_TRC1_POINTER + 2 *
            ' EMF_OK_TRC_NUM and its second at EMF_OK_TRC1_RESULT_BIT2 + 2 * EMF_OK_TRC_NUM2; idx
            ' 0 leaves both bases at -1.
            If idx > 0 Then
                If isOk Then
                    base1 = EMF_OK_TRC1_POINTER + (idx - 1) * EMF_OK_TRC_NUM
                    base2 = EMF_OK_TRC1_RESULT_BIT2 + (idx - 1) * EMF_OK_TRC_NUM2
                Else
                    base1 = EMF_NG_TRC1_POINTER + (idx - 1) * EMF_NG_TRC_NUM
                    base2 = EMF_NG_TRC1_RESULT_BIT2 + (idx - 1) * EMF_NG_TRC_NUM2
                End If
            End If
            ' The last-trace block and the OK and NG records are all decoded from this one file
            ' number.
            Dim fno As Integer = EMF_LAST_TRC_AREA
            ' The lambda captures base1 and base2, so both must be final before the first u16, u32
            ' or s32 call below.
            Dim adr = Function(lastAdr As Integer) As Integer
                          ' Maps a last-trace address to the same field of the record.
                          If base1 < 0 Then Return lastAdr
                          ' Example: a field two registers past EMF_LAST_TRC_POINTER maps to base1
                          ' + 2, since a record keeps its first-part fields in the same order as
                          ' the last-trace block.
                          If lastAdr >= EMF_LAST_TRC_POINTER And lastAdr <= EMF_LAST_TRC_RUNDOWN_ANGLE Then Return base1 + lastAdr - EMF_LAST_TRC_POINTER
                          ' Fields from RESULT_BIT2 onwards sit in the record's second part at the
                          ' same offset from base2.
                          If lastAdr >= EMF_LAST_TRC_RESULT_BIT2 And lastAdr <= EMF_LAST_TRC_Z_POSITION_DATA Then Return base2 + lastAdr - EMF_LAST_TRC_RESULT_BIT2
                          ' Addresses outside both ranges have no place in a record; the u16, u32
                          ' and s32 helpers turn this -1 into 0.
                          Return -1
                      End Function
            ' 16-bit value read straight from the register image; an unmapped field reads as 0.
            Dim u16 = Function(lastAdr As Integer) As Integer
                          Dim a As Integer = adr(lastAdr)
                          If a < 0 Then Return 0
                          Return reg.ExMF(fno, a).Value
                      End Function
            ' Unsigned 32-bit value over two registers starting at the mapped address, converted
            ' by mbHnr.
            Dim u32 = Function(lastAdr As Integer) As Long
                          Dim a As Integer = adr(lastAdr)
                          If a < 0 Then Return 0
                          Return mbHnr.ConvExMFToULong(id, fno, a)
                      End Function
            ' Signed 32-bit counterpart; every angle field below goes through it, while times and
            ' judge bits use u32.
            Dim s32 = Function(lastAdr As Integer) As Long
                          Dim a As Integer = adr(lastAdr)
                          If a < 0 Then Return 0
                          Return mbHnr.ConvExMFToSLong(id, fno, a)
                      End Function

            ' A caller-supplied ID takes priority, which is how stored records get their ID; with
            ' none, the 32-bit ID is read from the last-trace address without mapping.
            If tightId >= 0 Then
                mTightningId = tightId
            Else
                mTightningId = mbHnr.ConvExMFToULong(id, fno, EMF_LAST_TRC_TIGHTENING_ID)
            End If
            mTrcPointer = u16(EMF_LAST_TRC_POINTER)
            mCycFlag = u16(EMF_LAST_TRC_FLAG)
            mSampleTime = u16(EMF_LAST_TRC_SAMPLE_TIME)
            ' The date spans three consecutive registers starting at the mapped year/month
            ' address, read directly rather than through u16.
            Dim a1 As Integer = adr(EMF_LAST_TRC_YEAR_MONTH)
            mYMDhms = ToDateTime(reg.ExMF(fno, a1), reg.ExMF(fno, a1 + 1), reg.ExMF(fno, a1 + 2))
            mJob = u16(EMF_LAST_TRC_JOB)
            mChannel = u16(EMF_LAST_TRC_CHANNEL)
            mCounter = u16(EMF_LAST_TRC_COUNTER)
            mStartTrq = u16(EMF_LAST_TRC_START_TORQUE)
            mMonitorTrq = u16(EMF_LAST_TRC_MON_TORQUE)
            mMonitorAngle = s32(EMF_LAST_TRC_MON_ANGLE)
            mMonitorTime = u32(EMF_LAST_TRC_MON_TIME)
            mPlsStartTrq = u16(EMF_LAST_TRC_PULSE_START_TORQUE)
            mPlsStartAngle = s32(EMF_LAST_TRC_PULSE_START_ANGLE)
            mPlsStartTime = u32(EMF_LAST_TRC_PULSE_START_TIME)
            mSeatTrq = u16(EMF_LAST_TRC_SEAT_TORQUE)
            mSeatAngle = s32(EMF_LAST_TRC_SEAT_ANGLE)
            mSeatTime = u32(EMF_LAST_TRC_SEAT_TIME)
            mSeatPeakTrq = u16(EMF_LAST_TRC_SEAT_PEAK_TORQUE)
            mSeatPeakAngle = s32(EMF_LAST_TRC_SEAT_PEAK_ANGLE)
            mSeatPeakTime = u32(EMF_LAST_TRC_SEAT_PEAK_TIME)
            mAngleStartTrq = u16(EMF_LAST_TRC_ANGLE_START_TORQUE)
            mAngleStartAngle = s32(EMF_LAST_TRC_ANGLE_START_ANGLE)
            mAngleStartTime = u32(EMF_LAST_TRC_ANGLE_START_TIME)
            mSnugTrq = u16(EMF_LAST_TRC_SNUG_TORQUE)
            mSnugAngle = s32(EMF_LAST_TRC_SNUG_ANGLE)
            mSnugTime = u32(EMF_LAST_TRC_SNUG_TIME)
            mFinalTrq = u16(EMF_LAST_TRC_FINAL_TORQUE)
            mFinalAngle = s32(EMF_LAST_TRC_FINAL_ANGLE)
            mFinalTime = u32(EMF_LAST_TRC_FINAL_TIME)
            mFinalTrqAngle = s32(EMF_LAST_TRC_FINAL_TORQUE_ANGLE)
            mFinalTrqTime = u32(EMF_LAST_TRC_FINAL_TORQUE_TIME)
            mPeakTrq = u16(EMF_LAST_TRC_PEAK_TORQUE)
            mPeakAngle = s32(EMF_LAST_TRC_PEAK_ANGLE)
            mPeakTime = u32(EMF_LAST_TRC_PEAK_TIME)
            mLastFastenTR1Max = u16(EMF_LAST_TRC_TORQUE_RATE_1)
            mLastFastenTR2Max = u16(EMF_LAST_TRC_TORQUE_RATE_2)
            mLastFastenBTRMax = u16(EMF_LAST_TRC_BACK_RATE)
            mYieldAngle = s32(EMF_LAST_TRC_YIELD_ANGLE)
            mSectionCurMon = u16(EMF_LAST_TRC_SECTION_CUR_MON)
            mFinalCurMon = u16(EMF_LAST_TRC_FINAL_CUR_MON)
            mTotalTime = u32(EMF_LAST_TRC_TOTAL_TIME)
            mResultBit = u32(EMF_LAST_TRC_RESULT_BIT)
            mTargetTrq = u16(EMF_LAST_TRC_TARGET_TORQUE)
            mLastTrqMin = u16(EMF_LAST_TRC_LAST_TORQUE_MIN)
            mLastTrqMax = u16(EMF_LAST_TRC_LAST_TORQUE_MAX)
            mPeakTrqMin = u16(EMF_LAST_TRC_PEAK_TORQUE_MIN)
            mPeakTrqMax = u16(EMF_LAST_TRC_PEAK_TORQUE_MAX)
            mTargetAngle = u16(EMF_LAST_TRC_TARGET_ANGLE)
            mFinalAngleMin = u16(EMF_LAST_TRC_FINAL_ANGLE_MIN)
            mFinalAngleMax = u16(EMF_LAST_TRC_FINAL_ANGLE_MAX)
            mPreSeatTrqTime = u16(EMF_LAST_TRC_PRE_SEAT_TRQ_TIME)
            mFinalTimeMin = u16(EMF_LAST_TRC_FINAL_TIME_MIN)
            mFinalTimeMax = u16(EMF_LAST_TRC_FINAL_TIME_MAX)
            ' The ID text spans EMF_LAST_TRC_ID_NUMBER_LEN consecutive registers starting at the
            ' mapped address, two bytes per register.
            Dim ids(EMF_LAST_TRC_ID_NUMBER_LEN - 1) As AbstractRegisterEntity
            a1 = adr(EMF_LAST_TRC_ID_NUMBER)
            For i As Integer = 0 To ids.Length - 1
                ids(i) = reg.ExMF(fno, a1 + i)
            Next
            mIdNumber = ToText(ids)
            mJobStep = u16(EMF_LAST_TRC_JOB_STEP)
            mJobTotalJudge = u16(EMF_LAST_TRC_JOB_TOTAL_JUDGE)
            mFastenMethod = u16(EMF_LAST_TRC_FASTENING_METHOD)
            mStartPoint = u16(EMF_LAST_TRC_START_POINT)
            mRundownAngle = s32(EMF_LAST_TRC_RUNDOWN_ANGLE)
            ' From here on every field lies in the second part of a record, mapped through base2.
            mResultBit2 = u32(EMF_LAST_TRC_RESULT_BIT2)
            mSelfTapPeakTrq = u16(EMF_LAST_TRC_SELF_TAP_PEAK_TRQ)
            mSelfTapPeakAngle = s32(EMF_LAST_TRC_SELF_TAP_PEAK_ANGLE)
            mSelfTapPeakTime = u32(EMF_LAST_TRC_SELF_TAP_PEAK_TIME)
            mCompensateTrq = u16(EMF_LAST_TRC_COMPENSATE_TRQUE)
            mSeatTrqMin = u16(EMF_LAST_TRC_SEAT_TRQUE_MIN)
            mSeatTrqMax = u16(EMF_LAST_TRC_SEAT_TRQUE_MAX)
            mAngleStartTrqMin = u16(EMF_LAST_TRC_ANGLE_START_TRQUE_MIN)
            mAngleStartTrqMax = u16(EMF_LAST_TRC_ANGLE_START_TRQUE_MAX)
            mF_MonTrq = u16(EMF_LAST_TRC_F_MON_TORQUE)
            mF_MonAngle = s32(EMF_LAST_TRC_F_MON_ANGLE)
            mF_MonTime = u32(EMF_LAST_TRC_F_MON_TIME)
            mResultBit3 = u32(EMF_LAST_TRC_RESULT_BIT3)
            mMchNo = u16(EMF_LAST_TRC_MCH_NO)
            mPositionData1 = u16(EMF_LAST_TRC_X_POSITION_DATA)
            mPositionData2 = u16(EMF_LAST_TRC_Y_POSITION_DATA)
            mPositionData3 = u16(EMF_LAST_TRC_Z_POSITION_DATA)
            mLastFastenTR1Min = u16(EMF_LAST_TRC_LAST_FASTEN_TR1MIN)
            mLastFastenTR2Min = u16(EMF_LAST_TRC_LAST_FASTEN_TR2MIN)
            mLastFastenBTRMin = u16(EMF_LAST_TRC_LAST_FASTEN_BTRMIN)
            mLastFastenSnugTR = u16(EMF_LAST_TRC_LAST_FASTEN_SNUGTR)
            mLastFastenYieldTR = u16(EMF_LAST_TRC_LAST_FASTEN_YIELDTR)
        End Sub

        ''' <summary>
        ''' The input registers carry the judges, torques and limits, one angle pair each for the
        ''' final and yield angle and the rundown angle, and no trace pointer, so those stay 0.
        ''' </summary>
        Private Sub SetFromInputReg(ByVal id As Integer, ByVal mbHnr As mbHnr2K, ByVal reg As Modbus.modMbRegister, ByVal cordless As Boolean)
            ' Cordless tools report their ID at a different input register, chosen by the caller's
            ' flag.
            If cordless Then
                mTightningId = mbHnr.ConvIRegToULong(id, INPUT_TOOL_TIGHTENING_ID)
            Else
                mTightningId = mbHnr.ConvIRegToULong(id, INPUT_TIGHTENING_ID)
            End If
            ' Same three-register date layout as in the file, taken from the input registers
            ' instead.
            mYMDhms = ToDateTime(reg.IReg(INPUT_LAST_FASTEN_YEAR_MONTH), reg.IReg(INPUT_LAST_FASTEN_DAY_HOUR), reg.IReg(INPUT_LAST_FASTEN_MINUTE_SECOND))
            mJob = reg.IReg(INPUT_LAST_FASTEN_JOB).Value
            mChannel = reg.IReg(INPUT_LAST_FASTEN_CHANNEL).Value
            mJobStep = reg.IReg(INPUT_LAST_FASTEN_STEP).Value
            mCounter = reg.IReg(INPUT_LAST_FASTEN_COUNTER).Value
            mResultBit = mbHnr.ConvIRegToULong(id, INPUT_LAST_FASTEN_JUDGE)
            mStartTrq = reg.IReg(INPUT_LAST_FASTEN_START_TORQUE).Value
            mMonitorTrq = reg.IReg(INPUT_LAST_FASTEN_MON_TORQUE).Value
            mPlsStartTrq = reg.IReg(INPUT_LAST_FASTEN_PULSE_START_TORQUE).Value
            mSeatTrq = reg.IReg(INPUT_LAST_FASTEN_SEAT_TORQUE).Value
            mAngleStartTrq = reg.IReg(INPUT_LAST_FASTEN_ANGLE_START_TORQUE).Value
            mSnugTrq = reg.IReg(INPUT_LAST_FASTEN_SNUG_TORQUE).Value
            mFinalTrq = reg.IReg(INPUT_LAST_FASTEN_FINAL_TORQUE).Value
            ' Angles arrive as signed 32-bit register pairs, converted by mbHnr from the input
            ' register image.
            mFinalAngle = mbHnr.ConvIRegToSLong(id, INPUT_LAST_FASTEN_FINAL_ANGLE)
            ' FinalTime and TotalTime come from a single 16-bit register here, while the file path
            ' reads both as unsigned 32-bit values.
            mFinalTime = reg.IReg(INPUT_LAST_FASTEN_FINAL_TIME).Value
            mPeakTrq = reg.IReg(INPUT_LAST_FASTEN_PEAK_TORQUE).Value
            mLastFastenTR1Max = reg.IReg(INPUT_LAST_FASTEN_LAST_FASTEN_TR1MAX).Value
            mLastFastenTR2Max = reg.IReg(INPUT_LAST_FASTEN_LAST_FASTEN_TR2MAX).Value
            mLastFastenBTRMax = reg.IReg(INPUT_LAST_FASTEN_LAST_FASTEN_BTRMAX).Value
            mYieldAngle = mbHnr.ConvIRegToSLong(id, INPUT_LAST_FASTEN_YIELD_ANGLE)
            mSectionCurMon = reg.IReg(INPUT_LAST_FASTEN_SECTION_CUR_MON).Value
            mFinalCurMon = reg.IReg(INPUT_LAST_FASTEN_FINAL_CUR_MON).Value
            mPreSeatTrqTime = reg.IReg(INPUT_LAST_FASTEN_FINAL_PRE_SEAT_TIME).Value
            mTotalTime = reg.IReg(INPUT_LAST_FASTEN_TOTAL_TIME).Value
            mTargetTrq = reg.IReg(INPUT_LAST_FASTEN_TARGET_TORQUE).Value
            mLastTrqMin = reg.IReg(INPUT_LAST_FASTEN_FINAL_TORQUE_MIN).Value
            mLastTrqMax = reg.IReg(INPUT_LAST_FASTEN_FINAL_TORQUE_MAX).Value
            mPeakTrqMin = reg.IReg(INPUT_LAST_FASTEN_PEAK_TORQUE_MIN).Value
            mPeakTrqMax = reg.IReg(INPUT_LAST_FASTEN_PEAK_TORQUE_MAX).Value
            mTargetAngle = reg.IReg(INPUT_LAST_FASTEN_TARGET_ANGLE).Value
            mFinalAngleMin = reg.IReg(INPUT_LAST_FASTEN_FINAL_ANGLE_MIN).Value
            mFinalAngleMax = reg.IReg(INPUT_LAST_FASTEN_FINAL_ANGLE_MAX).Value
            ' The ID text spans INPUT_LAST_FASTEN_ID_NUMBER_LEN registers from
            ' INPUT_LAST_FASTEN_ID_NUMBER, two bytes each.
            Dim ids(INPUT_LAST_FASTEN_ID_NUMBER_LEN - 1) As AbstractRegisterEntity
            For i As Integer = 0 To ids.Length - 1
                ids(i) = reg.IReg(INPUT_LAST_FASTEN_ID_NUMBER + i)
            Next
            mIdNumber = ToText(ids)
            mJobTotalJudge = reg.IReg(INPUT_LAST_FASTEN_JOB_JUDGE).Value
            ' SystemError and, further down, LastFastenBatchSize are filled only on this path.
            mSystemError = reg.IReg(INPUT_LAST_FASTEN_SYSTEM_ERROR_NO).Value
            mRundownAngle = mbHnr.ConvIRegToSLong(id, INPUT_LAST_FASTEN_RUNDOWN_ANGLE)
            mResultBit2 = mbHnr.ConvIRegToULong(id, INPUT_LAST_FASTEN_JUDGE2)
            mSelfTapPeakTrq = reg.IReg(INPUT_LAST_FASTEN_SELF_TAP_PEAK_TRQUE).Value
            mCompensateTrq = reg.IReg(INPUT_LAST_FASTEN_COMPENSATE_TRQUE).Value
            mSeatTrqMin = reg.IReg(INPUT_LAST_FASTEN_SEAT_TRQUE_MIN).Value
            mSeatTrqMax = reg.IReg(INPUT_LAST_FASTEN_SEAT_TRQUE_MAX).Value
            mAngleStartTrqMin = reg.IReg(INPUT_LAST_FASTEN_ANGLE_START_TORQUE_MIN).Value
            mAngleStartTrqMax = reg.IReg(INPUT_LAST_FASTEN_ANGLE_START_TORQUE_MAX).Value
            mF_MonTrq = reg.IReg(INPUT_LAST_FASTEN_F_MON_TORQUE).Value
            mResultBit3 = mbHnr.ConvIRegToULong(id, INPUT_LAST_FASTEN_JUDGE3)
            mLastFastenBatchSize = reg.IReg(INPUT_LAST_FASTEN_BATCH_SIZE).Value
            mPositionData1 = reg.IReg(INPUT_LAST_FASTEN_X_POSITION_DATA).Value
            mPositionData2 = reg.IReg(INPUT_LAST_FASTEN_Y_POSITION_DATA).Value
            mPositionData3 = reg.IReg(INPUT_LAST_FASTEN_Z_POSITION_DATA).Value
            mLastFastenTR1Min = reg.IReg(INPUT_LAST_FASTEN_LAST_FASTEN_TR1MIN).Value
            mLastFastenTR2Min = reg.IReg(INPUT_LAST_FASTEN_LAST_FASTEN_TR2MIN).Value
            mLastFastenBTRMin = reg.IReg(INPUT_LAST_FASTEN_LAST_FASTEN_BTRMIN).Value
            mLastFastenSnugTR = reg.IReg(INPUT_LAST_FASTEN_LAST_FASTEN_SNUGTR).Value
            mLastFastenYieldTR = reg.IReg(INPUT_LAST_FASTEN_LAST_FASTEN_YIELDTR).Value
        End Sub

        ''' <summary>
        ''' One byte per field, high byte first: year from 2000, month, day, hour, minute, second.
        ''' An impossible date gives Nothing (DateTime.MinValue).
        ''' </summary>
        Private Shared Function ToDateTime(ByVal ym As AbstractRegisterEntity, ByVal dh As AbstractRegisterEntity, ByVal ms As AbstractRegisterEntity) As DateTime
            ' Example: HiByte n of ym gives year 2000 + n and its LoByte the month; a month byte
            ' of 0 makes the DateTime constructor throw, which ends in the Catch.
            Try
                Return New DateTime(2000 + ym.HiByte, ym.LoByte, dh.HiByte, dh.LoByte, ms.HiByte, ms.LoByte)
            Catch ex As Exception
                Return Nothing
            End Try
        End Function

        ''' <summary>
        ''' Shift_JIS, two bytes per register, high byte first. The whole fixed-length field is
        ''' kept, zero bytes included; callers trim them.
        ''' </summary>
        Private Shared Function ToText(ByVal regs() As AbstractRegisterEntity) As String
            ' An N-register field decodes from 2N bytes; example: a register holding 0x4142 gives
            ' bytes 0x41 then 0x42, the text AB.
            Dim buf(regs.Length * 2 - 1) As Byte
            For i As Integer = 0 To regs.Length - 1
                buf(i * 2) = regs(i).HiByte
                buf(i * 2 + 1) = regs(i).LoByte
            Next
            Return System.Text.Encoding.GetEncoding("Shift_JIS").GetString(buf)
        End Function

        ''' <summary>
        ''' Shallow copy through MemberwiseClone; every field is a value type or a String, so the
        ''' copy shares nothing that can change.
        ''' </summary>
        Public Function Clone() As TrcInfoEntity
            Return CType(iClone(), TrcInfoEntity)
        End Function

        Private Function iClone() As Object Implements ICloneable.Clone
            Return MemberwiseClone()
        End Function
    End Class

    ''' <summary>
    ''' Latest decoded result, replaced by ReadTrcInfo and MonitorTrcInfo and cleared by
    ''' InitTrcInfo; the curve readers take their start position and wrap flag from it.
    ''' </summary>
    Private pTrcInfo As TrcInfoEntity
    ''' <summary>
    ''' One curve sample; Current is filled only for curves from the last-trace area (idx 0) and
    ''' stays 0 for stored OK or NG records.
    ''' </summary>
    Public Class TrqAngEntity
        Private mTrque As Integer
        Private mAngle As Long
        Private mCurrent As Long

        Public Property Trque() As Integer
            Get
                Return mTrque
            End Get
            Set(ByVal value As Integer)
                mTrque = value
            End Set
        End Property

        Public Property Angle() As Long
            Get
                Return mAngle
            End Get
            Set(ByVal value As Long)
                mAngle = value
            End Set
        End Property

        Public Property Current() As Long
            Get
                Return mCurrent
            End Get
            Set(ByVal value As Long)
                mCurrent = value
            End Set
        End Property

        Public Sub New(ByVal trq As Integer, ByVal ang As Long, Optional ByVal crr As Long = 0)
            mTrque = trq
            mAngle = ang
            mCurrent = crr
        End Sub
    End Class
    ''' <summary>
    ''' Samples of the latest curve, newest first; Nothing until a curve read runs, then replaced by
    ''' a new list at the start of each read, so a list a caller already holds is never cleared.
    ''' </summary>
    Private pTrqAngArr As ArrayList

    '*********************************************************************************
    '*********************************************************************************
    '*********************************************************************************
    '  トルクカーブ情報取得のためのメソッド群(mbTrqCurve)
    '       [取得データ]
    '         pTrcInfo : トルクカーブ情報
    Public Sub New(ByVal mbHnr As mbHnr2K, Optional ByVal id As Integer = 1)
        MyBase.New(mbHnr, id)
        ' Marks all 31 device slots of both baselines as unseen (-1), so the first MonitorTrcInfo
        ' per device only records the counter and reports no new result.
        For i As Integer = 0 To 30
            pPrevPointResult(i) = -1
            pPrevPointTorque(i) = -1
        Next
    End Sub
    '＜参照プロパティ＞
    Private pPrevPointResult(30) As Long
    ''' <summary>
    ''' One slot per device for ids 1 to 31, indexed by id - 1, with id 101 sharing slot 0; holds
    ''' the input-register counter for which a result was last taken.
    ''' </summary>
    Public Property PrevPointResult() As Long()
        Get
            ' Returns a copy, so changing the returned array does not touch the stored counters.
            Dim ret(pPrevPointResult.Length - 1) As Long
            For i As Integer = 0 To ret.Length - 1
                ret(i) = pPrevPointResult(i)
            Next
            Return ret
        End Get
        Set(ByVal value As Long())
            ' Copies the shorter of the two lengths: a 10-element value overwrites slots 0 to 9
            ' and keeps the rest; an empty array changes nothing.
            Dim len As Integer = pPrevPointResult.Length - 1
            If value.Length - 1 < pPrevPointResult.Length - 1 Then
                len = value.Length - 1
            End If
            For i As Integer = 0 To len
                pPrevPointResult(i) = value(i)
            Next
        End Set
    End Property

    ''' <summary>
    ''' Same layout as pPrevPointResult, for the counter at input register 48 that MonitorTrcInfo
    ''' watches when reading from the file.
    ''' </summary>
    Private pPrevPointTorque(30) As Long
    ''' <summary>
    ''' Same copy-in and copy-out rules as PrevPointResult.
    ''' </summary>
    Public Property PrevPointTorque() As Long()
        Get
            Dim ret(pPrevPointTorque.Length - 1) As Long
            For i As Integer = 0 To ret.Length - 1
                ret(i) = pPrevPointTorque(i)
            Next
            Return ret
        End Get
        Set(ByVal value As Long())
            Dim len As Integer = pPrevPointTorque.Length - 1
            If value.Length - 1 < pPrevPointTorque.Length - 1 Then
                len = value.Length - 1
            End If
            For i As Integer = 0 To len
                pPrevPointTorque(i) = value(i)
            Next
        End Set
    End Property

    Private Read_Count_Max As Long = Long.MaxValue

    ''' <summary>
    ''' Returns the stored tightening IDs of the OK list (20) or NG list (10) in file 20 in record
    ''' order, so position i belongs to record i + 1. Empty slots come back as 0, and a short read
    ''' gives Nothing.
    ''' </summary>
    Public Function GetAllTightId(ByVal id As Integer, ByVal isOk As Boolean) As ArrayList

        Dim pList As ArrayList = Nothing

        Dim ret As New ArrayList
        Dim recCount As Integer
        Dim trcCount As Integer
        Dim regAddr As Integer
        ' OK IDs start at register 0x102 with 0x2A = 42 registers read; NG IDs start at 0x2102
        ' with 0x116 = 278 registers read. Each ID takes two registers.
        If isOk = True Then
            recCount = &H2A
            regAddr = &H102
            trcCount = 20
        Else
            recCount = &H116
            regAddr = &H2102
            trcCount = 10
        End If
        ' Decoding relies on the whole block having arrived; any other count leaves pList as
        ' Nothing.
        Dim ret_readCount As Integer = pMbHnr.ReadExtMemFileMulti(id, 20, regAddr, recCount)
        If ret_readCount = recCount Then
            For Idx As Integer = 0 To trcCount - 1
                ' Example: Idx 3 decodes the unsigned 32-bit ID at regAddr + 6 and regAddr + 7.
                Dim wCount As Long = pMbHnr.ConvExMFToULong(id, 20, regAddr + Idx * 2)
                ret.Add(wCount)
            Next
            pList = ret
        End If

        Return pList

    End Function

    ''' <summary>
    ''' Returns the 1-based record number whose stored ID equals tightId, or -1 when no slot matches
    ''' or the read comes back short.
    ''' </summary>
    Private Function SearchTrcIndex(ByVal id As Integer, ByVal isOk As Boolean, ByVal tightId As Long) As Integer
        Dim findIdx As Integer = -1
        Dim recCount As Integer
        Dim trcCount As Integer
        Dim regAddr As Integer
        If isOk = True Then
            ' Reads just the ID list: 0x14 IDs of two registers each (40 registers from 0x102) for
            ' OK, and 0xA IDs (20 registers from 0x2102) for NG.
            recCount = &H14 * 2
            regAddr = &H102
            trcCount = &H14
        Else
            recCount = &HA * 2
            regAddr = &H2102
            trcCount = &HA
        End If
        Dim ret_readCount As Integer = pMbHnr.ReadExtMemFileMulti(id, 20, regAddr, recCount)
        If ret_readCount = recCount Then
            For Idx As Integer = 0 To trcCount - 1
                Dim wCount As Long = pMbHnr.ConvExMFToULong(id, 20, regAddr + Idx * 2)
                ' Zero marks an empty slot, so a tightId of 0 never matches, and the first match
                ' wins if an ID appears twice. Example: a match at Idx 2, registers 0x106 and
                ' 0x107 of the OK list, returns 3.
                If (wCount > 0) And (tightId = wCount) Then
                    findIdx = Idx + 1
                    Exit For
                End If
            Next
        End If
        Return findIdx
    End Function

    ''' <summary>
    ''' Loads pTrcInfo from file 20: a non-negative tightId selects the stored OK or NG record
    ''' holding that ID, a negative one takes the last-trace block. Returns 1 on success, -5 when
    ''' the ID is not listed and 0 when a read comes back short; on failure pTrcInfo keeps its
    ''' earlier value.
    ''' </summary>
    Public Function ReadTrcInfo(ByVal id As Integer, ByVal isOk As Boolean, ByVal tightId As Long) As Integer
        Dim ret As Integer = 0

        ' トルク履歴情報の調べる
        Dim P_Idx As Integer = 1
        ' P_Idx keeps its starting value 1 when no ID is given, so the offset added before the
        ' first read is 0.
        If tightId >= 0 Then
            P_Idx = SearchTrcIndex(id, isOk, tightId)
            If P_Idx < 0 Then
                ret = -5
                GoTo m_exit
            End If
        End If

        Dim regAddr As Integer = 0
        ' With no ID, the read covers 127 registers from address 0, the last-trace block.
        Dim recCount As Integer = 127
        If tightId >= 0 Then
            If isOk = True Then
                regAddr = &H200
                ' Each stored record's first part takes 48 * 2 = 96 registers; example: OK record
                ' 3 starts at 0x200 + 2 * 96 = 0x2C0.
                recCount = 48 * 2
            Else
                regAddr = &H2200
                recCount = 48 * 2
            End If
        End If

        ' トルク履歴情報の取得
        regAddr = regAddr + (P_Idx - 1) * recCount
        ' The offset of record P_Idx is added here; for the last-trace case it is 0.
        Dim ret_readCount As Integer = pMbHnr.ReadExtMemFileMulti(id, 20, regAddr, recCount)
        If ret_readCount = recCount Then
            If tightId >= 0 Then
                If isOk = True Then
                    ' Second part of the same record, 0x30 = 48 registers each; example: OK record
                    ' 3 starts at 0x1500 + 2 * 48 = 0x1560.
                    regAddr = &H1500
                    recCount = &H30
                Else
                    regAddr = &H3000
                    recCount = &H30
                End If
                regAddr = regAddr + (P_Idx - 1) * recCount
                ret_readCount = pMbHnr.ReadExtMemFileMulti(id, 20, regAddr, recCount)
                If ret_readCount <> recCount Then
                    GoTo m_exit
                End If
            End If

            ' The last-trace ID is the unsigned 32-bit value at registers 0 and 1, and P_Idx 0
            ' makes the entity use last-trace addresses.
            If tightId < 0 Then
                tightId = pMbHnr.ConvExMFToULong(id, 20, 0)
                P_Idx = 0
            End If
            ' The entity decodes from pData and pMbHnr's file 20 conversions, so it is built only
            ' after every read above has returned its full count; cordless is always False here.
            pTrcInfo = New TrcInfoEntity(id, pMbHnr, pData, isOk, P_Idx, tightId, False)

            ret = 1
        End If

m_exit:
        Return ret
    End Function

    '１つのトルクカーブの読み取り
    Public Function MonitorTrcInfo(ByVal id As Integer, Optional ByVal fromEMF As Boolean = False, Optional ByVal bCordless As Boolean = False) As Integer
        ' Polls for a new result and, if there is one, replaces pTrcInfo. Returns 1 for a
        ' confirmed new result and 0 when the counter is unchanged, an abort was requested, a
        ' later block read came up short or the counter moved during the read. Returns -1 when a
        ' counter read or the file read fails.
        Dim ret As Integer = -1

        Dim tmp As Long
        Dim val As Long
        Dim dID As Integer

        Dim recCount As Integer = 2
        Dim regAddr As Integer
        ' Counter registers: 12 for wired tools, 50 for cordless ones, 48 when reading from the
        ' file. Each counter is a 32-bit value over two registers.
        If fromEMF = False Then '次にポイントされている内容の読み取り
            ' 現在の最終トルク値の読み取り
            If bCordless = True Then
                regAddr = 50
            Else
                regAddr = 12
            End If
        Else '現在の最新トルク値の読み取り
            regAddr = 48
        End If

        ' 現在の最終トルク値の読み取り
        Dim ret_readCount As Integer = pMbHnr.ReadInputRegMulti(id, regAddr, recCount)

        If ret_readCount = recCount Then
            ' Checked only after a successful counter read; the request is consumed and the poll
            ' reports no result.
            If AbortReq Then
                AbortReq = False
                ret = 0
                GoTo m_exit
            End If

            ' トルク値の取り込み
            '次のトルク値の読み取り
            dID = IIf(id = 101, 1, id)
            ' dID, set just above, maps id 101 to slot 0 and every other id to slot id - 1, so ids
            ' must be 1 to 31 to stay inside the 31-slot arrays.
            If fromEMF = False Then
                tmp = pMbHnr.ConvIRegToULong(id, regAddr)
                ' On the first poll for a device the slot is -1, so it takes the current counter
                ' and the equality test below returns 0. No result is reported until the counter
                ' moves again. Example: slot 41 and counter 42 mean a new result.
                If pPrevPointResult(dID - 1) = -1 Then
                    LogMsg = "Pointer=-1" & vbCrLf
                End If
                If pPrevPointResult(dID - 1) = -1 Then
                    pPrevPointResult(dID - 1) = tmp
                End If
                If tmp = pPrevPointResult(dID - 1) Then '同じなので次の読み取りは待つ
                    ret = 0
                    GoTo m_exit
                End If
            Else
                ' The file path keeps its own baseline in pPrevPointTorque, so it and the
                ' input-register path track progress separately.
                tmp = pMbHnr.ConvIRegToULong(id, 48)
                If pPrevPointResult(dID - 1) = -1 Then
                    LogMsg = "Pointer=-1" & vbCrLf
                End If
                If pPrevPointTorque(dID - 1) = -1 Then
                    pPrevPointTorque(dID - 1) = tmp
                End If
                If tmp = pPrevPointTorque(dID - 1) Then '同じなので次の読み取りは待つ
                    ret = 0
                    GoTo m_exit
                End If
            End If
        Else
            GoTo m_exit
        End If

        ' A second abort check before the block reads, so a request made during the counter read
        ' is still honoured.
        If AbortReq Then
            AbortReq = False
            ret = 0
            GoTo m_exit
        End If

        'トルクチャート情報（開始、検索パラメータ）
        If fromEMF = False Then
            ' Wired or cordless: seven registers from 8, which span the wired counter registers 12
            ' and 13, then 127 registers from 0x100. The entity then decodes from the input
            ' registers.
            recCount = &H7
            regAddr = 8
            ret_readCount = pMbHnr.ReadInputRegMulti(id, regAddr, recCount)
            If ret_readCount <> recCount Then
                ret = 0
                GoTo m_exit
            End If
            'トルクチャート情報（トルクカーブ）
            recCount = &H7F
            regAddr = &H100
            ret_readCount = pMbHnr.ReadInputRegMulti(id, regAddr, recCount)
            If ret_readCount <> recCount Then
                ret = 0
                GoTo m_exit
            End If
            ' pTrcInfo is replaced before the counter re-check, so it already holds the new data
            ' even when the method goes on to return 0.
            pTrcInfo = New TrcInfoEntity(id, pMbHnr, pData, True, 0, -1, bCordless)

        Else
            'トルクチャートリスト（拡張メモリーファイル）の読み取り
            recCount = &H80
            ' File path: 128 registers from address 0 of file 20, covering the last-trace block
            ' that the entity decodes.
            regAddr = 0
            ret_readCount = pMbHnr.ReadExtMemFileMulti(id, 20, regAddr, recCount)
            If ret_readCount <> recCount Then
                GoTo m_exit
            End If

            ' P_Idx here holds the 32-bit value from registers 0 and 1 and is passed on as the
            ' tightening ID; with idx 0 and a non-negative ID, the entity decodes the last-trace
            ' block of the file.
            Dim P_Idx As Long
            P_Idx = pMbHnr.ConvExMFToULong(id, 20, 0)

            pTrcInfo = New TrcInfoEntity(id, pMbHnr, pData, True, 0, P_Idx, False)
        End If

        If fromEMF = False Then
            If bCordless = True Then
                regAddr = 50
            Else
                regAddr = 12
            End If
        Else '現在の最新トルク値の読み取り
            regAddr = 48
        End If

        ' 現在の最終トルク値の読み取り
        recCount = 2
        ' The same counter is read again after the block reads.
        ret_readCount = pMbHnr.ReadInputRegMulti(id, regAddr, recCount)
        ' val keeps the counter seen before the block reads, so a difference shows that another
        ' result arrived in between.
        If ret_readCount = recCount Then
            val = tmp
            ' トルク値の取り込み
            If fromEMF = False Then '次のトルク値の読み取り
                tmp = pMbHnr.ConvIRegToULong(id, regAddr)
                If pPrevPointResult(dID - 1) = -1 Then
                    pPrevPointResult(dID - 1) = tmp
                End If

                ' A changed counter means the block may mix two results, so the slot keeps its old
                ' value and the next poll treats the newer counter as new and reads again.
                ' Example: slot 41, first read 42, re-read 43 returns 0, and the next poll picks
                ' up 43.
                If tmp <> val Then
                    ret = 0
                    GoTo m_exit
                Else
                    ' Only a confirmed read moves the baseline forward; LogMsg gets the counter
                    ' and tightening ID appended.
                    pPrevPointResult(dID - 1) = tmp
                    LogMsg &= tmp.ToString & ":" & pTrcInfo.TightningId.ToString & vbCrLf
                End If
            Else
                tmp = pMbHnr.ConvIRegToULong(id, 48)
                If pPrevPointTorque(dID - 1) = -1 Then
                    pPrevPointTorque(dID - 1) = tmp
                End If
                If tmp <> val Then
                    ret = 0
                    GoTo m_exit
                Else
                    pPrevPointTorque(dID - 1) = tmp
                    LogMsg &= tmp.ToString & ":" & pTrcInfo.TightningId.ToString
                End If
            End If

            ret = 1
        End If

m_exit:

        Return ret

    End Function

    ' トルクカーブ情報の取得
    Public Function GetTrcInfo() As TrcInfoEntity
        ' Returns the shared instance, or Nothing before any read and after InitTrcInfo; later
        ' reads replace it rather than change it.
        Dim ret As TrcInfoEntity = pTrcInfo

        Return ret

    End Function

    ''' <summary>
    ''' Needs pTrcInfo to be set; the copy then stays independent of later reads.
    ''' </summary>
    Public Function GetTrcInfoClone() As TrcInfoEntity
        Dim ret As TrcInfoEntity = pTrcInfo.Clone

        Return ret

    End Function

    'トルクカーブの初期化
    Public Function InitTrcInfo(ByVal id As Integer) As Integer
        ' Clears the last-trace pointer and both stored-result ID areas in file 20 while COIL_LOCK
        ' is held, then drops pTrcInfo. Returns 1 on success and 0 on a coil or write failure.
        ' When the fastening check does not give 1, its own result is returned.
        Dim i As Integer
        Dim recCount As Integer
        Dim regAddr As Integer
        Dim ret As Integer = 0

        ' ねじ締め中の確認
        ret = CheckFastenExecFlag(id, False)
        ' Any result other than 1 is returned unchanged, and COIL_LOCK is never set in that case.
        If ret <> 1 Then
            MakeLogMsg(Me.GetType.ToString, GetCurrentMethod.ToString, "CheckFastenExecFlag:Error:" & ret.ToString)
            GoTo m_exit
        End If

        ' コイルのセット
        ret = WriteCoilFlagOn(id, COIL_LOCK)
        ' If the lock coil cannot be set, nothing in the file is touched.
        If ret <> 1 Then
            MakeLogMsg(Me.GetType.ToString, GetCurrentMethod.ToString, "WriteCoilFlagOn:COIL_LOCK")
            ret = 0
            GoTo m_exit
        End If

        ' The write below is given only the file, address and count, so the values to send are
        ' placed in pData first.
        pData.ExMF(20, &H2).Value = 0
        pData.ExMF(20, &H3).Value = 0

        '最終トルクカーブポインターの書き込み
        recCount = &H2
        regAddr = &H2
        ' A failed write here or below clears coil 83 and returns 0.
        If Not pMbHnr.WriteExtMemFileMulti(id, 20, regAddr, recCount) Then
            MakeLogMsg(Me.GetType.ToString, GetCurrentMethod.ToString, "WriteExtMemFileMulti:EMF_LAST_TRC_POINTER")
            WriteCoilFlagOff(id, COIL_LOCK)
            ret = 0
            GoTo m_exit
        End If

        '前回OKトルクカーブの最終対象ポインターの書き込み
        recCount = &H2A
        ' 42 registers from 0x100, which include the OK ID list at 0x102 to 0x129 read by
        ' SearchTrcIndex. Afterwards every slot is 0, which the search treats as empty, so
        ' ReadTrcInfo with an ID returns -5.
        regAddr = &H100
        For i = 0 To recCount - 1
            pData.ExMF(20, regAddr + i).Value = 0
        Next
        If Not pMbHnr.WriteExtMemFileMulti(id, 20, regAddr, recCount) Then
            MakeLogMsg(Me.GetType.ToString, GetCurrentMethod.ToString, "WriteExtMemFileMulti:EMF_OK_TRC_LAST_AREA_POINT")
            WriteCoilFlagOff(id, COIL_LOCK)
            ret = 0
            GoTo m_exit
        End If

        '前回NGトルクカーブの最終対象ポインターの書き込み
        recCount = &H116
        ' 278 registers from 0x2000 through 0x2115, which include the NG ID list at 0x2102 to
        ' 0x2115.
        regAddr = &H2000
        For i = 0 To recCount - 1
            pData.ExMF(20, regAddr + i).Value = 0
        Next
        If Not pMbHnr.WriteExtMemFileMulti(id, 20, regAddr, recCount) Then
            MakeLogMsg(Me.GetType.ToString, GetCurrentMethod.ToString, "WriteExtMemFileMulti:EMF_NG_TRC_LAST_AREA_POINT")
            WriteCoilFlagOff(id, COIL_LOCK)
            ret = 0
            GoTo m_exit
        End If

        ' コイルのリセット
        pTrcInfo = Nothing
        ' pTrcInfo is cleared just before this reset, so the old result is gone even if the coil
        ' reset fails and 0 is returned.
        ret = WriteCoilFlagOff(id, COIL_LOCK)
        If ret <> 1 Then
            MakeLogMsg(Me.GetType.ToString, GetCurrentMethod.ToString, "WriteCoilFlagOff:COIL_LOCK")
            ret = 0
            GoTo m_exit
        End If

m_exit:
        Return ret
    End Function

    ''' <summary>
    ''' Reads the curve for the result in pTrcInfo, which the caller must have loaded with the same
    ''' isOk and idx: idx 0 is the last-trace area, and idx n is stored record n, the same numbering
    ''' as GetAllTightId position + 1. Returns 0 with an empty list when no result is loaded, and 1
    ''' otherwise unless a sample read fails.
    ''' </summary>
    Public Function ReadTrqAngData(ByVal id As Integer, ByVal isOk As Boolean, ByVal idx As Integer) As Integer
        Dim ret As Integer = 0

        ' The list is replaced before any check, so a skipped or failed read leaves
        ' GetTrqAngDataArray returning an empty list, not the previous curve.
        pTrqAngArr = New ArrayList

        ' Exit Function here returns the Integer default 0.
        If pTrcInfo Is Nothing Then
            Exit Function
        End If

        Dim lPnt As Long = pTrcInfo.TrcPointer
        Dim lFlag As Integer = pTrcInfo.CycFlag

        ' Pointer and flag both 0 mean an empty buffer: success with no samples.
        If lPnt = 0 And lFlag = 0 Then
            ret = 1
        Else
            ' An abort inside SetTrqAngDataArr still counts as success here, with however many
            ' samples were gathered before it.
            If SetTrqAngDataArr(id, isOk, idx, lPnt, lFlag) >= 0 Then
                ret = 1
            End If
        End If

        Return ret

    End Function

    ' トルク・角度データの読み取り
    Public Function MonitorTrqAngData(ByVal id As Integer) As Integer
        ' Returns the sample count of a new curve, 0 when MonitorTrcInfo finds no new result or
        ' was aborted, and -1 when any read fails.
        Dim lPnt As Long
        Dim lFlag As Integer
        Dim ret As Integer

        ' Uses the file path because only the last-trace block fills TrcPointer and CycFlag; the
        ' input-register path leaves both 0.
        ret = MonitorTrcInfo(id, True, False)

        ' Emptied even when no new result is found, so GetTrqAngDataArray only returns samples
        ' after a call that reached the collection.
        pTrqAngArr = New ArrayList


        If ret <> 1 Then
            GoTo m_exit
        End If

        lPnt = pTrcInfo.TrcPointer
        lFlag = pTrcInfo.CycFlag


        ' Always the last-trace area (isOk True, idx 0), which also supplies current samples.
        If SetTrqAngDataArr(id, True, 0, lPnt, lFlag) < 0 Then
            ret = -1
            GoTo m_exit
        End If

        ret = pTrqAngArr.Count

m_exit:

        Return ret

    End Function

    ' トルク・角度データの収集
    Private Function SetTrqAngDataArr(ByVal id As Integer, ByVal isOk As Boolean, ByVal idx As Integer, ByVal lastPnt As Long, ByVal flag As Integer) As Integer
        ' Walks backwards from lastPnt through the 5000-sample ring buffer of the chosen file, up
        ' to 500 samples per pass, appending newest first. It stops at position 0 when flag is 0,
        ' at 5000 samples, or on an abort. Returns the count, or -1 when a read comes back short;
        ' samples from earlier passes stay in the list.
        Dim rCnt As Integer
        Dim pnt As Long
        Dim ret As Integer = -1
        Dim count As Integer
        Dim trp As Integer
        Dim ang As Integer
        Dim crr As Integer
        Dim trq As Integer
        Dim readCount As Integer

        count = 0
        pnt = lastPnt

        While True

            'トルク・角度データの読み取り
            If AbortReq Then
                AbortReq = False
                ret = 0
                Exit While
            End If

            ' Without wrap (flag 0) the walk ends at position 0. With flag set, GetReadStartPoint
            ' wraps 0 to 5000, and only the 5000-sample cap ends the loop.
            If flag = 0 And pnt = 0 Then
                Exit While
            End If

            ' pnt becomes the first position of this chunk and rCnt its length; example: from 1234
            ' the chunks are 734 to 1233, 234 to 733, then 0 to 233.
            pnt = GetReadStartPoint(pnt, rCnt)
            trp = GetTrqRegAddr(idx, pnt)
            ' Torque: one register per sample.
            readCount = pMbHnr.ReadExtMemFileMulti(id, GetTrqAngFileNo(isOk, idx), trp, rCnt * 1)
            If readCount <> rCnt * 1 Then
                GoTo m_exit
            End If
            ang = GetAngRegAddr(idx, pnt)
            ' Angle: two registers per sample, decoded below as signed 32-bit values.
            readCount = pMbHnr.ReadExtMemFileMulti(id, GetTrqAngFileNo(isOk, idx), ang, rCnt * 2)
            If readCount <> rCnt * 2 Then
                GoTo m_exit
            End If
            crr = GetCrrRegAddr(idx, pnt)
            ' Only the last-trace file has a current region, starting at 0x7A98; stored records
            ' give Current 0.
            If idx = 0 Then '最大（ピーク）トルクの場合
                readCount = pMbHnr.ReadExtMemFileMulti(id, GetTrqAngFileNo(isOk, idx), crr, rCnt * 1)
                If readCount <> rCnt * 1 Then
                    GoTo m_exit
                End If
            End If
            '上記で読み取ったデータをコレクションに保存する
            Dim tAng As Long
            Dim tCrr As Long
            ' Iterating each chunk from its end keeps the whole list newest first across chunks.
            For i As Integer = rCnt - 1 To 0 Step -1

                trq = pData.ExMF(GetTrqAngFileNo(isOk, idx), trp + i * 1).Value
                tAng = pMbHnr.ConvExMFToSLong(id, GetTrqAngFileNo(isOk, idx), ang + i * 2)
                tCrr = 0
                If idx = 0 Then
                    '最大（ピーク）トルクの場合
                    tCrr = pData.ExMF(GetTrqAngFileNo(isOk, idx), crr + i * 1).Value
                End If
                Dim trqAng As New TrqAngEntity(trq, tAng, tCrr)
                pTrqAngArr.Add(trqAng)
                ' 0x1388 = 5000 samples, one full buffer; Exit While leaves both the For and the
                ' While, and the count is returned as success.
                If pTrqAngArr.Count >= &H1388 Then
                    Exit While
                End If

            Next

        End While

        ret = pTrqAngArr.Count


m_exit:

        Return ret

    End Function

    ' トルク・角度データの取得
    Public Function GetTrqAngDataArray() As ArrayList
        ' Returns the live list, or Nothing before any curve read; the next read assigns a new
        ' list rather than clearing this one.
        Dim ret As ArrayList = pTrqAngArr

        Return ret

    End Function

    ''' <summary>
    ''' Shallow copy: the list itself is separate, but the TrqAngEntity objects, whose properties
    ''' are settable, are shared with pTrqAngArr.
    ''' </summary>
    Public Function GetTrqAngDataArrayClone() As ArrayList
        Dim ret As ArrayList = CType(pTrqAngArr.Clone, ArrayList)

        Return ret

    End Function

    ' トルク・角度データ収集用の補助関数
    ' トルク・角度データのファイル番号の取り出し
    Private Function GetTrqAngFileNo(ByVal isOk As Boolean, ByVal idx As Integer) As Integer
        ' idx 0 is file 20, and stored records pair up two per file, OK from 21 and NG from 31.
        ' Example: OK idx 3 and 4 both give 21 + 2 \ 2 = 22, and NG idx 1 gives 31.
        Dim ret As Integer
        If idx = 0 Then
            ret = 20
        Else
            If isOk = True Then
                ret = 21
            Else
                ret = 31
            End If
            ret = ret + Int((idx - 1) \ 2)
        End If

        Return ret

    End Function

    ''' <summary>
    ''' Odd idx, the first of a pair, keeps torques from 0; even idx and idx 0 keep them from
    ''' 0x4000. Each region holds 5000 registers. Example: OK idx 4 with pointer 734 reads from
    ''' 0x4000 + 734 = 0x42DE.
    ''' </summary>
    Private Function GetTrqRegAddr(ByVal idx As Integer, ByVal pointer As Long) As Integer
        Dim ret As Integer

        If idx = 0 Then
            ret = &H4000
        ElseIf (idx - 1) Mod 2 = 0 Then
            ret = 0
        Else
            ret = &H4000
        End If
        ret += CInt(pointer) * 1

        Return ret

    End Function

    ''' <summary>
    ''' Angles follow their torques at 0x1388 for the first slot and 0x5388 for the second, two
    ''' registers per sample, so 5000 angles end at 0x3A98 and 0x7A98. Example: pointer 734 in the
    ''' second slot gives 0x5388 + 1468 = 0x5944.
    ''' </summary>
    Private Function GetAngRegAddr(ByVal idx As Integer, ByVal pointer As Long) As Integer
        Dim ret As Integer

        If idx = 0 Then
            ret = &H5388
        ElseIf (idx - 1) Mod 2 = 0 Then
            ret = &H1388
        Else
            ret = &H5388
        End If
        ret = ret + CInt(pointer) * 2

        Return ret

    End Function

    ''' <summary>
    ''' Currents start right after the second slot's angles at 0x7A98, one register per sample; idx
    ''' is ignored here, and only idx 0 reads this region.
    ''' </summary>
    Private Function GetCrrRegAddr(ByVal idx As Integer, ByVal pointer As Long) As Integer
        Dim ret As Integer

        ret = &H7A98
        ret = ret + CInt(pointer) * 1

        Return ret

    End Function

    ''' <summary>
    ''' Given the position just past the next chunk, returns where the chunk starts and sets count
    ''' to its length, at most READ_TRCDATA_UNIT.
    ''' </summary>
    Private Function GetReadStartPoint(ByVal point As Long, ByRef count As Integer) As Long
        Dim ret As Long

        ' Position 0 wraps to the buffer end, 5000, so a wrapped buffer is read on from its top;
        ' example: 0 gives count 500 and start 4500.
        If point = 0 Then
            point = &H1388
        End If

        ' Example: 234 gives count 234 and start 0, while 1234 gives count 500 and start 734.
        If point <= READ_TRCDATA_UNIT Then
            count = point
        Else
            count = READ_TRCDATA_UNIT
        End If

        ret = point - count

        Return ret

    End Function

End Class
