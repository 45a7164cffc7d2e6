Imports Modbus.PLC.Omron
''' <summary>
''' Reads, holds and writes one channel's program parameters, and can reset all programs. LogMessage
''' holds the text of the last failure of a read or write.
''' </summary>
Public Class mbProgParam
    Inherits mbStsCheck

    ''' <summary>
    ''' This holds the entity from the last successful ReadProgParam and stays Nothing before one.
    ''' </summary>
    Private pProgParam As ProgParamEntity
    ''' <summary>
    ''' -1 means no successful read yet. Otherwise it is the id that was read and the one writes go
    ''' to.
    ''' </summary>
    Private pID As Integer = -1
    ''' <summary>
    ''' Each failing branch of ReadProgParam and WriteProgParam overwrites this text, and a success
    ''' leaves it as it was, so after a success it can still hold an earlier failure.
    ''' LoadManagementArea and InitProgParam report only through MakeLogMsg and never set it.
    ''' </summary>
    Public LogMessage As String = ""
    ''' <summary>
    ''' When True, the three registers &amp;H27CF..&amp;H27D1 of block 2 are decoded and encoded as
    ''' well.
    ''' </summary>
    Private _ModeInspectionTorque As Boolean

    ''' <summary>
    ''' id is passed only to the base constructor. The controller id used for I/O comes from
    ''' ReadProgParam.
    ''' </summary>
    Public Sub New(ByVal mbHnr As mbHnr2K, ByVal ModeInspectionTorque As Boolean, Optional ByVal id As Integer = 1)
        MyBase.New(mbHnr, id)
        ' The flag is fixed for the life of this object and is handed to every ProgParamEntity
        ' that ReadProgParam builds, so each entity reads and writes the three mode-dependent
        ' registers under the same setting.
        _ModeInspectionTorque = ModeInspectionTorque
    End Sub

    ''' <summary>
    ''' Maps one channel's program onto four register areas. These are block 1 (&amp;H100, stride
    ''' 100), block 2 (&amp;H27AC, stride 50), the name (&amp;H6000, stride 13) and easy pulse (area
    ''' &amp;H25, stride 8). All values are held as Integer but go to 16-bit registers.
    ''' </summary>
    Public Class ProgParamEntity
        ''' <summary>
        ''' SetRegister checks this copy, so an entity always encodes &amp;H27CF..&amp;H27D1 under
        ''' the same choice it used when decoding them.
        ''' </summary>
        Private _ModeInspectionTorque As Boolean
        ''' <summary>
        ''' Decodes every field for channel ch from the register image reg. The image must already
        ''' hold the four areas for ch, as ReadProgParam arranges.
        ''' </summary>
        Public Sub New(ByVal reg As Modbus.modMbRegister, ByVal ModeInspectionTorque As Boolean, ByVal ch As Integer)
            _ModeInspectionTorque = ModeInspectionTorque
            ' mbCount selects the register area. It is 0 for blocks 1, 2 and the name, and 37
            ' (&H25) for easy pulse, the same area ReadExtMemFileMulti uses.
            Dim mbCount As Integer = 0
            ' An exception from any register access or from the encoding ends decoding at that
            ' step. Fields not yet assigned keep 0, and the name stays Nothing if the failure came
            ' before the name step.
            Try
                Dim st As Integer
                ' The block 1 offset is (ch - 1) * 100, matching the &H64 stride in ReadProgParam.
                Dim sz As Integer = (ch - 1) * 100
                ' For ch = 1 this is register &H100 and for ch = 3 it is &H1C8. The other block 1
                ' fields follow at consecutive offsets up to +&H63.
                mChannelSpan = reg.ExMF(mbCount, sz + &H100).Value
                mChannelAngSpan = reg.ExMF(mbCount, sz + &H101).Value
                mFastenMethod = reg.ExMF(mbCount, sz + &H102).Value
                mStartTrq = reg.ExMF(mbCount, sz + &H103).Value
                mPulseStartTrq = reg.ExMF(mbCount, sz + &H104).Value
                mSeatTrq = reg.ExMF(mbCount, sz + &H105).Value
                mSeatTrqMax = reg.ExMF(mbCount, sz + &H106).Value
                mAngleStartTrq = reg.ExMF(mbCount, sz + &H107).Value
                mSnugTrq = reg.ExMF(mbCount, sz + &H108).Value
                mFinalTrqMin = reg.ExMF(mbCount, sz + &H109).Value
                mTargetTrq = reg.ExMF(mbCount, sz + &H10A).Value
                mFinalTrqMax = reg.ExMF(mbCount, sz + &H10B).Value
                mPeakTrqMin = reg.ExMF(mbCount, sz + &H10C).Value
                mPeakTrqMax = reg.ExMF(mbCount, sz + &H10D).Value
                mFinalAngleMin = reg.ExMF(mbCount, sz + &H10E).Value
                mTargetAngle = reg.ExMF(mbCount, sz + &H10F).Value
                mFinalAngleMax = reg.ExMF(mbCount, sz + &H110).Value
                ' StepControl, TR1Min/Max, TR2Min/Max, BRMin/Max and TargetTR2 are read with
                ' SValue as signed 16-bit. All other fields use the unsigned Value.
                mStepControl = reg.ExMF(mbCount, sz + &H111).SValue
                mTrqRamp = reg.ExMF(mbCount, sz + &H112).Value
                mTRSelect = reg.ExMF(mbCount, sz + &H113).Value
                mTR1FilterAngle = reg.ExMF(mbCount, sz + &H114).Value
                mTR2FilterAngle = reg.ExMF(mbCount, sz + &H115).Value
                mTR2MonitorAngle = reg.ExMF(mbCount, sz + &H116).Value
                mTR1Min = reg.ExMF(mbCount, sz + &H117).SValue
                mTR1Max = reg.ExMF(mbCount, sz + &H118).SValue
                mTR2Min = reg.ExMF(mbCount, sz + &H119).SValue
                mTR2Max = reg.ExMF(mbCount, sz + &H11A).SValue
                mBRSelect = reg.ExMF(mbCount, sz + &H11B).Value
                mBRFilterAngle = reg.ExMF(mbCount, sz + &H11C).Value
                mBRMonitorAngle = reg.ExMF(mbCount, sz + &H11D).Value
                mBRMin = reg.ExMF(mbCount, sz + &H11E).SValue
                mBRMax = reg.ExMF(mbCount, sz + &H11F).SValue
                mSocketInTime = reg.ExMF(mbCount, sz + &H120).Value
                mPreSeatTrqTime = reg.ExMF(mbCount, sz + &H121).Value
                mFinalTimeMin = reg.ExMF(mbCount, sz + &H122).Value
                mFinalTimeMax = reg.ExMF(mbCount, sz + &H123).Value
                mTotalTime = reg.ExMF(mbCount, sz + &H124).Value
                mPauseTime = reg.ExMF(mbCount, sz + &H125).Value
                mSocketInSpeed = reg.ExMF(mbCount, sz + &H126).Value
                mFirstSpeed = reg.ExMF(mbCount, sz + &H127).Value
                mFinalSpeed = reg.ExMF(mbCount, sz + &H128).Value
                mHighSpeedSel = reg.ExMF(mbCount, sz + &H129).Value
                mHighSpeed = reg.ExMF(mbCount, sz + &H12A).Value
                mHighSpeedRev = reg.ExMF(mbCount, sz + &H12B).Value
                mLowSpeedSel = reg.ExMF(mbCount, sz + &H12C).Value
                mLowSpeed = reg.ExMF(mbCount, sz + &H12D).Value
                mLowSpeedChgTrq = reg.ExMF(mbCount, sz + &H12E).Value
                mDriveModeSel = reg.ExMF(mbCount, sz + &H12F).Value
                mStopTime = reg.ExMF(mbCount, sz + &H130).Value
                mRunTime = reg.ExMF(mbCount, sz + &H131).Value
                mPulseLevel = reg.ExMF(mbCount, sz + &H132).Value
                mPulseCount = reg.ExMF(mbCount, sz + &H133).Value
                mDriveControlSel = reg.ExMF(mbCount, sz + &H134).Value
                mFirstSlope = reg.ExMF(mbCount, sz + &H135).Value
                mDriveSlope = reg.ExMF(mbCount, sz + &H136).Value
                mD_EndTrq = reg.ExMF(mbCount, sz + &H137).Value
                mD_EndTime = reg.ExMF(mbCount, sz + &H138).Value
                mMicroPulseSel = reg.ExMF(mbCount, sz + &H139).Value
                mMicroPulseLevel = reg.ExMF(mbCount, sz + &H13A).Value
                mMicroPulseChgTrq = reg.ExMF(mbCount, sz + &H13B).Value
                mMicroPulseSlope = reg.ExMF(mbCount, sz + &H13C).Value
                mRvsPulseSel = reg.ExMF(mbCount, sz + &H13D).Value
                mRvsPulseOffTime = reg.ExMF(mbCount, sz + &H13E).Value
                mRvsPulseOnTime = reg.ExMF(mbCount, sz + &H13F).Value
                mRvsPulseLevel = reg.ExMF(mbCount, sz + &H140).Value
                mCurrentLimit = reg.ExMF(mbCount, sz + &H141).Value
                mS_MonSel = reg.ExMF(mbCount, sz + &H142).Value
                mS_MonStartRev = reg.ExMF(mbCount, sz + &H143).Value
                mS_MonMonitorRev = reg.ExMF(mbCount, sz + &H144).Value
                mMonitorTrqMin = reg.ExMF(mbCount, sz + &H145).Value
                mMonitorTrqMax = reg.ExMF(mbCount, sz + &H146).Value
                mS_CurMonSel = reg.ExMF(mbCount, sz + &H147).Value
                mS_CurMonStartRev = reg.ExMF(mbCount, sz + &H148).Value
                mS_CurMonRev = reg.ExMF(mbCount, sz + &H149).Value
                mS_CurMonMin = reg.ExMF(mbCount, sz + &H14A).Value
                mS_CurMonMax = reg.ExMF(mbCount, sz + &H14B).Value
                mF_CurMonSel = reg.ExMF(mbCount, sz + &H14C).Value
                mF_CurMonMin = reg.ExMF(mbCount, sz + &H14D).Value
                mF_CurMonMax = reg.ExMF(mbCount, sz + &H14E).Value
                mCounterType = reg.ExMF(mbCount, sz + &H14F).Value
                mCounterNumber = reg.ExMF(mbCount, sz + &H150).Value
                mCounterMethodA = reg.ExMF(mbCount, sz + &H151).Value
                mDirection = reg.ExMF(mbCount, sz + &H152).Value
                mTrendMonitor = reg.ExMF(mbCount, sz + &H153).Value
                mSampleSize = reg.ExMF(mbCount, sz + &H154).Value
                mX_TrqMin = reg.ExMF(mbCount, sz + &H155).Value
                mX_TrqMax = reg.ExMF(mbCount, sz + &H156).Value
                mX_AngMin = reg.ExMF(mbCount, sz + &H157).Value
                mX_AngMax = reg.ExMF(mbCount, sz + &H158).Value
                mR_TrqMin = reg.ExMF(mbCount, sz + &H159).Value
                mR_TrqMax = reg.ExMF(mbCount, sz + &H15A).Value
                mR_AngMin = reg.ExMF(mbCount, sz + &H15B).Value
                mR_AngMax = reg.ExMF(mbCount, sz + &H15C).Value
                mDataOut = reg.ExMF(mbCount, sz + &H15D).Value
                mRundownAng = reg.ExMF(mbCount, sz + &H15E).Value
                mRundownAngMin = reg.ExMF(mbCount, sz + &H15F).Value
                mRundownAngMax = reg.ExMF(mbCount, sz + &H160).Value
                mCountMethodB = reg.ExMF(mbCount, sz + &H161).Value
                mToolLock = reg.ExMF(mbCount, sz + &H162).Value
                ' This is the last block 1 field, at offset &H63 = 99, so all 100 registers that
                ' ReadProgParam reads for the channel are decoded.
                mSeatSpeedControlPoint = reg.ExMF(mbCount, sz + &H163).Value
                ' The name is stored in Shift_JIS, so a multi-byte character takes two of the 26
                ' bytes.
                Dim enc As System.Text.Encoding = System.Text.Encoding.GetEncoding("Shift_JIS")
                ' This has 27 slots (0..26), enough for the 26 bytes that 13 words can hold.
                Dim b(26) As Byte
                ' sIndex grows by one for each byte copied into b and becomes the final length of
                ' the name.
                Dim sIndex As Integer = 0
                ' The name offset is (ch - 1) * 13 + &H6000, which is 13 words per channel.
                sz = (ch - 1) * 13 + &H6000
                ' The loop visits only the 13 words of this channel's name slot. A name that fills
                ' all 26 bytes has no terminator and ends when st passes 12, with sIndex = 26.
                For st = 0 To 12
                    ' A high or low byte of &H00 or &HFF ends the name. The name is at most 13
                    ' words, which is 26 bytes, stored high byte first. For example, "AB" is the
                    ' word &H4142, and a zero high byte in the next word stops the loop with
                    ' sIndex = 2.
                    If reg.ExMF(mbCount, sz + st).HiByte = &HFF Or reg.ExMF(mbCount, sz + st).HiByte = &H0 Then
                        ' Leaving on the high byte means the low byte of this word is never looked
                        ' at, so a word such as &H0041 ends the name without keeping &H41.
                        Exit For
                    Else
                        b(st * 2) = reg.ExMF(mbCount, sz + st).HiByte
                        sIndex += 1
                    End If
                    ' If the high byte was kept and the low byte ends the name, sIndex is odd. For
                    ' example, "AB" followed by the word &H4100 keeps &H41 as a third byte and
                    ' gives sIndex = 3.
                    If reg.ExMF(mbCount, sz + st).LoByte = &HFF Or reg.ExMF(mbCount, sz + st).LoByte = &H0 Then
                        Exit For
                    Else
                        b(st * 2 + 1) = reg.ExMF(mbCount, sz + st).LoByte
                        sIndex += 1
                    End If
                Next st
                ' sIndex counts the bytes kept before the first &H00 or &HFF. Every stored byte
                ' lies below that point, so trimming to sIndex leaves exactly the name bytes. If
                ' the very first byte ends the name, sIndex is 0 and b becomes an empty array, so
                ' the name is an empty string.
                ReDim Preserve b(sIndex - 1)
                ' GetString sees only the sIndex bytes left after trimming, so the unused tail of
                ' b never reaches the string.
                mChannelName = enc.GetString(b)

                ' The block 2 offset is (ch - 1) * &H32. This differs from block 1's stride of
                ' 100, so the two must not be swapped.
                sz = (ch - 1) * &H32
                ' For ch = 1 this is &H27AC and for ch = 3 it is &H2810. The block 2 fields sit at
                ' consecutive offsets +0 through +&H26.
                mSeatTrqMin = reg.ExMF(mbCount, (sz + &H27AC)).Value
                mAngStartTrqMin = reg.ExMF(mbCount, (sz + &H27AD)).Value
                mAngStartTrqMax = reg.ExMF(mbCount, (sz + &H27AE)).Value
                mIdleTime = reg.ExMF(mbCount, (sz + &H27AF)).Value
                mSelfTapSelect = reg.ExMF(mbCount, (sz + &H27B0)).Value
                mSelfTapInterval = reg.ExMF(mbCount, (sz + &H27B1)).Value
                mSelfTapNum = reg.ExMF(mbCount, (sz + &H27B2)).Value
                mSelfTapMin = reg.ExMF(mbCount, (sz + &H27B3)).Value
                mSelfTapMax = reg.ExMF(mbCount, (sz + &H27B4)).Value
                mCompensateSelect = reg.ExMF(mbCount, (sz + &H27B5)).Value
                mCompensatePoint = reg.ExMF(mbCount, (sz + &H27B6)).Value
                mR_AngPlsStartTrq = reg.ExMF(mbCount, (sz + &H27B7)).Value
                mR_AngAngleStartTrq = reg.ExMF(mbCount, (sz + &H27B8)).Value
                mR_AngFinalMinTrq = reg.ExMF(mbCount, (sz + &H27B9)).Value
                mR_AngFinalMaxTrq = reg.ExMF(mbCount, (sz + &H27BA)).Value
                mR_AngPeakMinTrq = reg.ExMF(mbCount, (sz + &H27BB)).Value
                mR_AngPeakMaxTrq = reg.ExMF(mbCount, (sz + &H27BC)).Value
                mR_AngFinalMinAngle = reg.ExMF(mbCount, (sz + &H27BD)).Value
                mR_AngTargetAngle = reg.ExMF(mbCount, (sz + &H27BE)).Value
                mR_AngFinalMaxAngle = reg.ExMF(mbCount, (sz + &H27BF)).Value
                mR_AngSpeed = reg.ExMF(mbCount, (sz + &H27C0)).Value
                mR_AngSlope = reg.ExMF(mbCount, (sz + &H27C1)).Value
                mF_MonSel = reg.ExMF(mbCount, (sz + &H27C2)).Value
                mF_MonStartMinTrq = reg.ExMF(mbCount, (sz + &H27C3)).Value
                mF_MonStartMaxTrq = reg.ExMF(mbCount, (sz + &H27C4)).Value
                mF_MonEndMinTrq = reg.ExMF(mbCount, (sz + &H27C5)).Value
                mF_MonEndMaxTrq = reg.ExMF(mbCount, (sz + &H27C6)).Value
                mF_MonStartAngle = reg.ExMF(mbCount, (sz + &H27C7)).Value
                mF_MonEndAngle = reg.ExMF(mbCount, (sz + &H27C8)).Value
                mStatSelect = reg.ExMF(mbCount, (sz + &H27C9)).Value
                mStatSubGroupSize = reg.ExMF(mbCount, (sz + &H27CA)).Value
                mSeatSpeedControlSlope = reg.ExMF(mbCount, (sz + &H27CB)).Value
                mEndPulseLevel = reg.ExMF(mbCount, (sz + &H27CC)).Value
                mUnderTargetTorque = reg.ExMF(mbCount, (sz + &H27CD)).Value
                mReleaseStartTrigger = reg.ExMF(mbCount, (sz + &H27CE)).Value
                ' &H27D2 is handled whatever the mode. Only &H27CF..&H27D1 depend on
                ' _ModeInspectionTorque.
                mLoggerProhibitDataOut = reg.ExMF(mbCount, (sz + &H27D2)).Value
                ' When the mode is off, TargetTR, TargetTR2 and TargetTRFilterAng stay 0.
                If _ModeInspectionTorque Then
                    mTargetTR = reg.ExMF(mbCount, (sz + &H27CF)).Value
                    mTargetTR2 = reg.ExMF(mbCount, (sz + &H27D0)).SValue
                    mTargetTRFilterAng = reg.ExMF(mbCount, (sz + &H27D1)).Value
                End If

                ' The easy pulse fields live in area 37 (&H25), not area 0 like the blocks above.
                mbCount = 37
                ' The slot stride is 8 but only offsets 0..3 are used. ch = 1 decodes
                ' &H9B70..&H9B73 and ch = 2 decodes &H9B78..&H9B7B.
                sz = (ch - 1) * 8
                mEasyPulseMode = reg.ExMF(mbCount, (sz + &H9B70)).Value
                mEasyPulseSocketLength = reg.ExMF(mbCount, (sz + &H9B71)).Value
                mEasyPulseJoint = reg.ExMF(mbCount, (sz + &H9B72)).Value
                ' EasyPulseOutputAdjust is decoded last, so an exception anywhere earlier leaves
                ' all four easy pulse fields at 0.
                mEasyPulseOutputAdjust = reg.ExMF(mbCount, (sz + &H9B73)).Value

            Catch ex As Exception

            End Try
        End Sub
        ''' <summary>
        ''' Copies the fields back into the register image for channel ch, in the same layout the
        ''' constructor reads. Returns False if any conversion or access throws. Fields written
        ''' before the throw stay in the image.
        ''' </summary>
        Friend Function SetRegister(ByVal reg As Modbus.modMbRegister, ByVal ch As Integer) As Boolean
            ' Area 0 holds block 1, block 2 and the name. The method switches to area 37 only for
            ' the easy pulse slot near the end.
            Dim mbAreaCount As Integer = 0
            ' result keeps its default of False unless control reaches the assignment at the end
            ' of the Try block.
            Dim result As Boolean
            Try
                ' This is the same block 1 offset the constructor uses. For ch = 2 the fields go
                ' to &H164..&H1C7, the range WriteProgParam then sends as 100 registers.
                Dim sz As Integer = (ch - 1) * 100
                ' CType to UInt16 throws an OverflowException for values below 0 or above 65535
                ' under the default overflow checks. That ends the method with False.
                reg.ExMF(mbAreaCount, (sz + &H100)).Value = CType(mChannelSpan, UInt16)
                reg.ExMF(mbAreaCount, (sz + &H101)).Value = CType(mChannelAngSpan, UInt16)
                reg.ExMF(mbAreaCount, (sz + &H102)).Value = CType(mFastenMethod, UInt16)
                reg.ExMF(mbAreaCount, (sz + &H103)).Value = CType(mStartTrq, UInt16)
                reg.ExMF(mbAreaCount, (sz + &H104)).Value = CType(mPulseStartTrq, UInt16)
                reg.ExMF(mbAreaCount, (sz + &H105)).Value = CType(mSeatTrq, UInt16)
                reg.ExMF(mbAreaCount, (sz + &H106)).Value = CType(mSeatTrqMax, UInt16)
                reg.ExMF(mbAreaCount, (sz + &H107)).Value = CType(mAngleStartTrq, UInt16)
                reg.ExMF(mbAreaCount, (sz + &H108)).Value = CType(mSnugTrq, UInt16)
                reg.ExMF(mbAreaCount, (sz + &H109)).Value = CType(mFinalTrqMin, UInt16)
                reg.ExMF(mbAreaCount, (sz + &H10A)).Value = CType(mTargetTrq, UInt16)
                reg.ExMF(mbAreaCount, (sz + &H10B)).Value = CType(mFinalTrqMax, UInt16)
                reg.ExMF(mbAreaCount, (sz + &H10C)).Value = CType(mPeakTrqMin, UInt16)
                reg.ExMF(mbAreaCount, (sz + &H10D)).Value = CType(mPeakTrqMax, UInt16)
                reg.ExMF(mbAreaCount, (sz + &H10E)).Value = CType(mFinalAngleMin, UInt16)
                reg.ExMF(mbAreaCount, (sz + &H10F)).Value = CType(mTargetAngle, UInt16)
                reg.ExMF(mbAreaCount, (sz + &H110)).Value = CType(mFinalAngleMax, UInt16)
                ' Signed fields are narrowed to Short, so values outside -32768..32767 make
                ' SetRegister return False.
                reg.ExMF(mbAreaCount, (sz + &H111)).SValue = CType(mStepControl, Short)
                reg.ExMF(mbAreaCount, (sz + &H112)).Value = CType(mTrqRamp, UInt16)
                reg.ExMF(mbAreaCount, (sz + &H113)).Value = CType(mTRSelect, UInt16)
                reg.ExMF(mbAreaCount, (sz + &H114)).Value = CType(mTR1FilterAngle, UInt16)
                reg.ExMF(mbAreaCount, (sz + &H115)).Value = CType(mTR2FilterAngle, UInt16)
                reg.ExMF(mbAreaCount, (sz + &H116)).Value = CType(mTR2MonitorAngle, UInt16)
                reg.ExMF(mbAreaCount, (sz + &H117)).SValue = CType(mTR1Min, Short)
                reg.ExMF(mbAreaCount, (sz + &H118)).SValue = CType(mTR1Max, Short)
                reg.ExMF(mbAreaCount, (sz + &H119)).SValue = CType(mTR2Min, Short)
                reg.ExMF(mbAreaCount, (sz + &H11A)).SValue = CType(mTR2Max, Short)
                reg.ExMF(mbAreaCount, (sz + &H11B)).Value = CType(mBRSelect, UInt16)
                reg.ExMF(mbAreaCount, (sz + &H11C)).Value = CType(mBRFilterAngle, UInt16)
                reg.ExMF(mbAreaCount, (sz + &H11D)).Value = CType(mBRMonitorAngle, UInt16)
                reg.ExMF(mbAreaCount, (sz + &H11E)).SValue = CType(mBRMin, Short)
                reg.ExMF(mbAreaCount, (sz + &H11F)).SValue = CType(mBRMax, Short)
                reg.ExMF(mbAreaCount, (sz + &H120)).Value = CType(mSocketInTime, UInt16)
                reg.ExMF(mbAreaCount, (sz + &H121)).Value = CType(mPreSeatTrqTime, UInt16)
                reg.ExMF(mbAreaCount, (sz + &H122)).Value = CType(mFinalTimeMin, UInt16)
                reg.ExMF(mbAreaCount, (sz + &H123)).Value = CType(mFinalTimeMax, UInt16)
                reg.ExMF(mbAreaCount, (sz + &H124)).Value = CType(mTotalTime, UInt16)
                reg.ExMF(mbAreaCount, (sz + &H125)).Value = CType(mPauseTime, UInt16)
                reg.ExMF(mbAreaCount, (sz + &H126)).Value = CType(mSocketInSpeed, UInt16)
                reg.ExMF(mbAreaCount, (sz + &H127)).Value = CType(mFirstSpeed, UInt16)
                reg.ExMF(mbAreaCount, (sz + &H128)).Value = CType(mFinalSpeed, UInt16)
                reg.ExMF(mbAreaCount, (sz + &H129)).Value = CType(mHighSpeedSel, UInt16)
                reg.ExMF(mbAreaCount, (sz + &H12A)).Value = CType(mHighSpeed, UInt16)
                reg.ExMF(mbAreaCount, (sz + &H12B)).Value = CType(mHighSpeedRev, UInt16)
                reg.ExMF(mbAreaCount, (sz + &H12C)).Value = CType(mLowSpeedSel, UInt16)
                reg.ExMF(mbAreaCount, (sz + &H12D)).Value = CType(mLowSpeed, UInt16)
                reg.ExMF(mbAreaCount, (sz + &H12E)).Value = CType(mLowSpeedChgTrq, UInt16)
                reg.ExMF(mbAreaCount, (sz + &H12F)).Value = CType(mDriveModeSel, UInt16)
                reg.ExMF(mbAreaCount, (sz + &H130)).Value = CType(mStopTime, UInt16)
                reg.ExMF(mbAreaCount, (sz + &H131)).Value = CType(mRunTime, UInt16)
                reg.ExMF(mbAreaCount, (sz + &H132)).Value = CType(mPulseLevel, UInt16)
                reg.ExMF(mbAreaCount, (sz + &H133)).Value = CType(mPulseCount, UInt16)
                reg.ExMF(mbAreaCount, (sz + &H134)).Value = CType(mDriveControlSel, UInt16)
                reg.ExMF(mbAreaCount, (sz + &H135)).Value = CType(mFirstSlope, UInt16)
                reg.ExMF(mbAreaCount, (sz + &H136)).Value = CType(mDriveSlope, UInt16)
                reg.ExMF(mbAreaCount, (sz + &H137)).Value = CType(mD_EndTrq, UInt16)
                reg.ExMF(mbAreaCount, (sz + &H138)).Value = CType(mD_EndTime, UInt16)
                reg.ExMF(mbAreaCount, (sz + &H139)).Value = CType(mMicroPulseSel, UInt16)
                reg.ExMF(mbAreaCount, (sz + &H13A)).Value = CType(mMicroPulseLevel, UInt16)
                reg.ExMF(mbAreaCount, (sz + &H13B)).Value = CType(mMicroPulseChgTrq, UInt16)
                reg.ExMF(mbAreaCount, (sz + &H13C)).Value = CType(mMicroPulseSlope, UInt16)
                reg.ExMF(mbAreaCount, (sz + &H13D)).Value = CType(mRvsPulseSel, UInt16)
                reg.ExMF(mbAreaCount, (sz + &H13E)).Value = CType(mRvsPulseOffTime, UInt16)
                reg.ExMF(mbAreaCount, (sz + &H13F)).Value = CType(mRvsPulseOnTime, UInt16)
                reg.ExMF(mbAreaCount, (sz + &H140)).Value = CType(mRvsPulseLevel, UInt16)
                reg.ExMF(mbAreaCount, (sz + &H141)).Value = CType(mCurrentLimit, UInt16)
                reg.ExMF(mbAreaCount, (sz + &H142)).Value = CType(mS_MonSel, UInt16)
                reg.ExMF(mbAreaCount, (sz + &H143)).Value = CType(mS_MonStartRev, UInt16)
                reg.ExMF(mbAreaCount, (sz + &H144)).Value = CType(mS_MonMonitorRev, UInt16)
                reg.ExMF(mbAreaCount, (sz + &H145)).Value = CType(mMonitorTrqMin, UInt16)
                reg.ExMF(mbAreaCount, (sz + &H146)).Value = CType(mMonitorTrqMax, UInt16)
                reg.ExMF(mbAreaCount, (sz + &H147)).Value = CType(mS_CurMonSel, UInt16)
                reg.ExMF(mbAreaCount, (sz + &H148)).Value = CType(mS_CurMonStartRev, UInt16)
                reg.ExMF(mbAreaCount, (sz + &H149)).Value = CType(mS_CurMonRev, UInt16)
                reg.ExMF(mbAreaCount, (sz + &H14A)).Value = CType(mS_CurMonMin, UInt16)
                reg.ExMF(mbAreaCount, (sz + &H14B)).Value = CType(mS_CurMonMax, UInt16)
                reg.ExMF(mbAreaCount, (sz + &H14C)).Value = CType(mF_CurMonSel, UInt16)
                reg.ExMF(mbAreaCount, (sz + &H14D)).Value = CType(mF_CurMonMin, UInt16)
                reg.ExMF(mbAreaCount, (sz + &H14E)).Value = CType(mF_CurMonMax, UInt16)
                reg.ExMF(mbAreaCount, (sz + &H14F)).Value = CType(mCounterType, UInt16)
                reg.ExMF(mbAreaCount, (sz + &H150)).Value = CType(mCounterNumber, UInt16)
                reg.ExMF(mbAreaCount, (sz + &H151)).Value = CType(mCounterMethodA, UInt16)
                reg.ExMF(mbAreaCount, (sz + &H152)).Value = CType(mDirection, UInt16)
                reg.ExMF(mbAreaCount, (sz + &H153)).Value = CType(mTrendMonitor, UInt16)
                reg.ExMF(mbAreaCount, (sz + &H154)).Value = CType(mSampleSize, UInt16)
                reg.ExMF(mbAreaCount, (sz + &H155)).Value = CType(mX_TrqMin, UInt16)
                reg.ExMF(mbAreaCount, (sz + &H156)).Value = CType(mX_TrqMax, UInt16)
                reg.ExMF(mbAreaCount, (sz + &H157)).Value = CType(mX_AngMin, UInt16)
                reg.ExMF(mbAreaCount, (sz + &H158)).Value = CType(mX_AngMax, UInt16)
                reg.ExMF(mbAreaCount, (sz + &H159)).Value = CType(mR_TrqMin, UInt16)
                reg.ExMF(mbAreaCount, (sz + &H15A)).Value = CType(mR_TrqMax, UInt16)
                reg.ExMF(mbAreaCount, (sz + &H15B)).Value = CType(mR_AngMin, UInt16)
                reg.ExMF(mbAreaCount, (sz + &H15C)).Value = CType(mR_AngMax, UInt16)
                reg.ExMF(mbAreaCount, (sz + &H15D)).Value = CType(mDataOut, UInt16)
                reg.ExMF(mbAreaCount, (sz + &H15E)).Value = CType(mRundownAng, UInt16)
                reg.ExMF(mbAreaCount, (sz + &H15F)).Value = CType(mRundownAngMin, UInt16)
                reg.ExMF(mbAreaCount, (sz + &H160)).Value = CType(mRundownAngMax, UInt16)
                reg.ExMF(mbAreaCount, (sz + &H161)).Value = CType(mCountMethodB, UInt16)
                reg.ExMF(mbAreaCount, (sz + &H162)).Value = CType(mToolLock, UInt16)
                ' The last block 1 register, offset 99, is filled here, so every one of the 100
                ' registers WriteProgParam sends for the channel comes from a field of this
                ' entity.
                reg.ExMF(mbAreaCount, (sz + &H163)).Value = CType(mSeatSpeedControlPoint, UInt16)

                Dim st As Integer
                ' This is the name slot for ch, 13 words wide. ch = 2 gives &H600D..&H6019.
                sz = (ch - 1) * 13 + &H6000
                Dim enc As System.Text.Encoding = System.Text.Encoding.GetEncoding("Shift_JIS")
                ' A Nothing name makes GetBytes throw, so SetRegister returns False before the
                ' name or block 2 is written.
                Dim b() As Byte = enc.GetBytes(mChannelName)
                For st = 0 To 12
                    ' Each word is cleared before its bytes are set. Bytes past the end of the
                    ' name then stay &H00, and the reader treats &H00 as the end of the name. Only
                    ' the first 26 bytes of the encoded name are stored.
                    reg.ExMF(mbAreaCount, (sz + st)).Value = CType(&H0, UInt16)
                    ' For a 3-byte name, word 0 gets bytes 0 and 1, and word 1 gets byte 2 in its
                    ' high half and keeps &H00 in the low half. Words 2..12 stay &H0000.
                    If (st * 2) < b.Length Then
                        reg.ExMF(mbAreaCount, sz + st).HiByte = b(st * 2)
                    End If
                    If (st * 2 + 1) < b.Length Then
                        reg.ExMF(mbAreaCount, sz + st).LoByte = b(st * 2 + 1)
                    End If
                Next st
                ' Block 2 uses the &H32 stride again, so ch = 3 writes from &H2810 onward, where
                ' the constructor reads it.
                sz = (ch - 1) * &H32
                reg.ExMF(mbAreaCount, (sz + &H27AC)).Value = CType(mSeatTrqMin, UInt16)
                reg.ExMF(mbAreaCount, (sz + &H27AD)).Value = CType(mAngStartTrqMin, UInt16)
                reg.ExMF(mbAreaCount, (sz + &H27AE)).Value = CType(mAngStartTrqMax, UInt16)
                reg.ExMF(mbAreaCount, (sz + &H27AF)).Value = CType(mIdleTime, UInt16)
                reg.ExMF(mbAreaCount, (sz + &H27B0)).Value = CType(mSelfTapSelect, UInt16)
                reg.ExMF(mbAreaCount, (sz + &H27B1)).Value = CType(mSelfTapInterval, UInt16)
                reg.ExMF(mbAreaCount, (sz + &H27B2)).Value = CType(mSelfTapNum, UInt16)
                reg.ExMF(mbAreaCount, (sz + &H27B3)).Value = CType(mSelfTapMin, UInt16)
                reg.ExMF(mbAreaCount, (sz + &H27B4)).Value = CType(mSelfTapMax, UInt16)
                reg.ExMF(mbAreaCount, (sz + &H27B5)).Value = CType(mCompensateSelect, UInt16)
                reg.ExMF(mbAreaCount, (sz + &H27B6)).Value = CType(mCompensatePoint, UInt16)
                reg.ExMF(mbAreaCount, (sz + &H27B7)).Value = CType(mR_AngPlsStartTrq, UInt16)
                reg.ExMF(mbAreaCount, (sz + &H27B8)).Value = CType(mR_AngAngleStartTrq, UInt16)
                reg.ExMF(mbAreaCount, (sz + &H27B9)).Value = CType(mR_AngFinalMinTrq, UInt16)
                reg.ExMF(mbAreaCount, (sz + &H27BA)).Value = CType(mR_AngFinalMaxTrq, UInt16)
                reg.ExMF(mbAreaCount, (sz + &H27BB)).Value = CType(mR_AngPeakMinTrq, UInt16)
                reg.ExMF(mbAreaCount, (sz + &H27BC)).Value = CType(mR_AngPeakMaxTrq, UInt16)
                reg.ExMF(mbAreaCount, (sz + &H27BD)).Value = CType(mR_AngFinalMinAngle, UInt16)
                reg.ExMF(mbAreaCount, (sz + &H27BE)).Value = CType(mR_AngTargetAngle, UInt16)
                reg.ExMF(mbAreaCount, (sz + &H27BF)).Value = CType(mR_AngFinalMaxAngle, UInt16)
                reg.ExMF(mbAreaCount, (sz + &H27C0)).Value = CType(mR_AngSpeed, UInt16)
                reg.ExMF(mbAreaCount, (sz + &H27C1)).Value = CType(mR_AngSlope, UInt16)
                reg.ExMF(mbAreaCount, (sz + &H27C2)).Value = CType(mF_MonSel, UInt16)
                reg.ExMF(mbAreaCount, (sz + &H27C3)).Value = CType(mF_MonStartMinTrq, UInt16)
                reg.ExMF(mbAreaCount, (sz + &H27C4)).Value = CType(mF_MonStartMaxTrq, UInt16)
                reg.ExMF(mbAreaCount, (sz + &H27C5)).Value = CType(mF_MonEndMinTrq, UInt16)
                reg.ExMF(mbAreaCount, (sz + &H27C6)).Value = CType(mF_MonEndMaxTrq, UInt16)
                reg.ExMF(mbAreaCount, (sz + &H27C7)).Value = CType(mF_MonStartAngle, UInt16)
                reg.ExMF(mbAreaCount, (sz + &H27C8)).Value = CType(mF_MonEndAngle, UInt16)
                reg.ExMF(mbAreaCount, (sz + &H27C9)).Value = CType(mStatSelect, UInt16)
                reg.ExMF(mbAreaCount, (sz + &H27CA)).Value = CType(mStatSubGroupSize, UInt16)
                reg.ExMF(mbAreaCount, (sz + &H27CB)).Value = CType(mSeatSpeedControlSlope, UInt16)
                reg.ExMF(mbAreaCount, (sz + &H27CC)).Value = CType(mEndPulseLevel, UInt16)
                reg.ExMF(mbAreaCount, (sz + &H27CD)).Value = CType(mUnderTargetTorque, UInt16)
                reg.ExMF(mbAreaCount, (sz + &H27CE)).Value = CType(mReleaseStartTrigger, UInt16)
                reg.ExMF(mbAreaCount, (sz + &H27D2)).Value = CType(mLoggerProhibitDataOut, UInt16)
                ' When the mode is off, &H27CF..&H27D1 keep whatever the image already holds. The
                ' 39-register write of block 2 still sends them.
                If _ModeInspectionTorque Then
                    reg.ExMF(mbAreaCount, (sz + &H27CF)).Value = CType(mTargetTR, UInt16)
                    reg.ExMF(mbAreaCount, (sz + &H27D0)).SValue = CType(mTargetTR2, Int16)
                    reg.ExMF(mbAreaCount, (sz + &H27D1)).Value = CType(mTargetTRFilterAng, UInt16)
                End If

                ' Area 37 (&H25) is the easy pulse area that WriteProgParam sends separately.
                mbAreaCount = 37
                ' This is the easy pulse slot for ch in area 37. ch = 3 writes &H9B80..&H9B83, the
                ' same four registers WriteProgParam sends first.
                sz = (ch - 1) * 8
                reg.ExMF(mbAreaCount, (sz + &H9B70)).Value = CType(mEasyPulseMode, UInt16)
                reg.ExMF(mbAreaCount, (sz + &H9B71)).Value = CType(mEasyPulseSocketLength, UInt16)
                reg.ExMF(mbAreaCount, (sz + &H9B72)).Value = CType(mEasyPulseJoint, UInt16)
                reg.ExMF(mbAreaCount, (sz + &H9B73)).Value = CType(mEasyPulseOutputAdjust, UInt16)

                ' This is reached only when every conversion, register access and the name
                ' encoding above has succeeded.
                result = True
            Catch ex As Exception
                ' A failure part-way leaves the registers already assigned changed in the image.
                ' WriteProgParam then sends nothing and logs the SetRegister error.
                result = False
            End Try
            Return result
        End Function

        ''' <summary>
        ''' Decoded from the 13-word name slot, so a read yields at most 26 Shift_JIS bytes. A name
        ''' whose encoding contains a &amp;H00 or &amp;HFF byte comes back cut at that byte after a
        ''' write and reread.
        ''' </summary>
        Public Property ChannelName() As String
            Get
                Return mChannelName
            End Get
            Set(ByVal Value As String)
                mChannelName = Value
            End Set
        End Property
        Private mChannelName As String
        ''' <summary>
        ''' Block 1 offset 0: register &amp;H100 for ch = 1, &amp;H164 for ch = 2 and &amp;H1C8 for
        ''' ch = 3, decoded and encoded as unsigned 16-bit.
        ''' </summary>
        Public Property ChannelSpan() As Integer
            Get
                Return mChannelSpan
            End Get
            Set(ByVal Value As Integer)
                mChannelSpan = Value
            End Set
        End Property
        Private mChannelSpan As Integer
        ''' <summary>
        ''' Block 1 offset 1: &amp;H101 for ch = 1 and &amp;H165 for ch = 2, unsigned.
        ''' </summary>
        Public Property ChannelAngSpan() As Integer
            Get
                Return mChannelAngSpan
            End Get
            Set(ByVal Value As Integer)
                mChannelAngSpan = Value
            End Set
        End Property
        Private mChannelAngSpan As Integer
        ''' <summary>
        ''' Block 1 offset 2: &amp;H102 for ch = 1. Like every unsigned field, a value of -1 here
        ''' makes SetRegister return False.
        ''' </summary>
        Public Property FastenMethod() As Integer
            Get
                Return mFastenMethod
            End Get
            Set(ByVal Value As Integer)
                mFastenMethod = Value
            End Set
        End Property
        Private mFastenMethod As Integer
        ''' <summary>
        ''' Block 1 offset 3: &amp;H103 for ch = 1 and &amp;H167 for ch = 2, unsigned.
        ''' </summary>
        Public Property StartTrq() As Integer
            Get
                Return mStartTrq
            End Get
            Set(ByVal Value As Integer)
                mStartTrq = Value
            End Set
        End Property
        Private mStartTrq As Integer
        ''' <summary>
        ''' Block 1 offset 4: &amp;H104 for ch = 1. It is unsigned, so any value 0..65535 survives a
        ''' write and a reread unchanged.
        ''' </summary>
        Public Property PulseStartTrq() As Integer
            Get
                Return mPulseStartTrq
            End Get
            Set(ByVal Value As Integer)
                mPulseStartTrq = Value
            End Set
        End Property
        Private mPulseStartTrq As Integer
        ''' <summary>
        ''' Block 1 offset 5: &amp;H105 for ch = 1. SeatTrqMax sits next to it in block 1, but
        ''' SeatTrqMin is in block 2 at &amp;H27AC.
        ''' </summary>
        Public Property SeatTrq() As Integer
            Get
                Return mSeatTrq
            End Get
            Set(ByVal Value As Integer)
                mSeatTrq = Value
            End Set
        End Property
        Private mSeatTrq As Integer
        ''' <summary>
        ''' Block 1 offset 6: &amp;H106 for ch = 1 and &amp;H16A for ch = 2, unsigned.
        ''' </summary>
        Public Property SeatTrqMax() As Integer
            Get
                Return mSeatTrqMax
            End Get
            Set(ByVal Value As Integer)
                mSeatTrqMax = Value
            End Set
        End Property
        Private mSeatTrqMax As Integer
        ''' <summary>
        ''' Block 1 offset 7: &amp;H107 for ch = 1. The related AngStartTrqMin and AngStartTrqMax
        ''' are in block 2 at &amp;H27AD and &amp;H27AE.
        ''' </summary>
        Public Property AngleStartTrq() As Integer
            Get
                Return mAngleStartTrq
            End Get
            Set(ByVal Value As Integer)
                mAngleStartTrq = Value
            End Set
        End Property
        Private mAngleStartTrq As Integer
        ''' <summary>
        ''' Block 1 offset 8: &amp;H108 for ch = 1 and &amp;H16C for ch = 2, unsigned.
        ''' </summary>
        Public Property SnugTrq() As Integer
            Get
                Return mSnugTrq
            End Get
            Set(ByVal Value As Integer)
                mSnugTrq = Value
            End Set
        End Property
        Private mSnugTrq As Integer
        ''' <summary>
        ''' Block 1 offset 9: &amp;H109 for ch = 1, just before TargetTrq and FinalTrqMax, unsigned.
        ''' </summary>
        Public Property FinalTrqMin() As Integer
            Get
                Return mFinalTrqMin
            End Get
            Set(ByVal Value As Integer)
                mFinalTrqMin = Value
            End Set
        End Property
        Private mFinalTrqMin As Integer
        ''' <summary>
        ''' Block 1 offset &amp;H0A: &amp;H10A for ch = 1 and &amp;H16E for ch = 2, unsigned.
        ''' </summary>
        Public Property TargetTrq() As Integer
            Get
                Return mTargetTrq
            End Get
            Set(ByVal Value As Integer)
                mTargetTrq = Value
            End Set
        End Property
        Private mTargetTrq As Integer
        ''' <summary>
        ''' Block 1 offset &amp;H0B: &amp;H10B for ch = 1, unsigned.
        ''' </summary>
        Public Property FinalTrqMax() As Integer
            Get
                Return mFinalTrqMax
            End Get
            Set(ByVal Value As Integer)
                mFinalTrqMax = Value
            End Set
        End Property
        Private mFinalTrqMax As Integer
        ''' <summary>
        ''' Block 1 offset &amp;H0C: &amp;H10C for ch = 1 and &amp;H170 for ch = 2, unsigned.
        ''' </summary>
        Public Property PeakTrqMin() As Integer
            Get
                Return mPeakTrqMin
            End Get
            Set(ByVal Value As Integer)
                mPeakTrqMin = Value
            End Set
        End Property
        Private mPeakTrqMin As Integer
        ''' <summary>
        ''' Block 1 offset &amp;H0D: &amp;H10D for ch = 1, unsigned.
        ''' </summary>
        Public Property PeakTrqMax() As Integer
            Get
                Return mPeakTrqMax
            End Get
            Set(ByVal Value As Integer)
                mPeakTrqMax = Value
            End Set
        End Property
        Private mPeakTrqMax As Integer
        ''' <summary>
        ''' Block 1 offset &amp;H0E: &amp;H10E for ch = 1 and &amp;H172 for ch = 2, unsigned.
        ''' </summary>
        Public Property FinalAngleMin() As Integer
            Get
                Return mFinalAngleMin
            End Get
            Set(ByVal Value As Integer)
                mFinalAngleMin = Value
            End Set
        End Property
        Private mFinalAngleMin As Integer
        ''' <summary>
        ''' Block 1 offset &amp;H0F: &amp;H10F for ch = 1, unsigned.
        ''' </summary>
        Public Property TargetAngle() As Integer
            Get
                Return mTargetAngle
            End Get
            Set(ByVal Value As Integer)
                mTargetAngle = Value
            End Set
        End Property
        Private mTargetAngle As Integer
        ''' <summary>
        ''' Block 1 offset &amp;H10: &amp;H110 for ch = 1. It is the last field of the unsigned run
        ''' before the first signed one.
        ''' </summary>
        Public Property FinalAngleMax() As Integer
            Get
                Return mFinalAngleMax
            End Get
            Set(ByVal Value As Integer)
                mFinalAngleMax = Value
            End Set
        End Property
        Private mFinalAngleMax As Integer
        ''' <summary>
        ''' Block 1 offset &amp;H11: &amp;H111 for ch = 1 and &amp;H175 for ch = 2. It is signed, so
        ''' a register holding &amp;HFFFF reads as -1.
        ''' </summary>
        Public Property StepControl() As Integer
            Get
                Return mStepControl
            End Get
            Set(ByVal Value As Integer)
                mStepControl = Value
            End Set
        End Property
        Private mStepControl As Integer
        ''' <summary>
        ''' Block 1 offset &amp;H12: &amp;H112 for ch = 1, unsigned again after StepControl.
        ''' </summary>
        Public Property TrqRamp() As Integer
            Get
                Return mTrqRamp
            End Get
            Set(ByVal Value As Integer)
                mTrqRamp = Value
            End Set
        End Property
        Private mTrqRamp As Integer
        ''' <summary>
        ''' Block 1 offset &amp;H13: &amp;H113 for ch = 1 and &amp;H177 for ch = 2, unsigned.
        ''' </summary>
        Public Property TRSelect() As Integer
            Get
                Return mTRSelect
            End Get
            Set(ByVal Value As Integer)
                mTRSelect = Value
            End Set
        End Property
        Private mTRSelect As Integer
        ''' <summary>
        ''' Block 1 offset &amp;H14: &amp;H114 for ch = 1, unsigned.
        ''' </summary>
        Public Property TR1FilterAngle() As Integer
            Get
                Return mTR1FilterAngle
            End Get
            Set(ByVal Value As Integer)
                mTR1FilterAngle = Value
            End Set
        End Property
        Private mTR1FilterAngle As Integer
        ''' <summary>
        ''' Block 1 offset &amp;H15: &amp;H115 for ch = 1, unsigned.
        ''' </summary>
        Public Property TR2FilterAngle() As Integer
            Get
                Return mTR2FilterAngle
            End Get
            Set(ByVal Value As Integer)
                mTR2FilterAngle = Value
            End Set
        End Property
        Private mTR2FilterAngle As Integer
        ''' <summary>
        ''' Block 1 offset &amp;H16: &amp;H116 for ch = 1 and &amp;H17A for ch = 2, unsigned.
        ''' </summary>
        Public Property TR2MonitorAngle() As Integer
            Get
                Return mTR2MonitorAngle
            End Get
            Set(ByVal Value As Integer)
                mTR2MonitorAngle = Value
            End Set
        End Property
        Private mTR2MonitorAngle As Integer
        ''' <summary>
        ''' Block 1 offset &amp;H17: &amp;H117 for ch = 1 and &amp;H17B for ch = 2. It is signed, so
        ''' a negative value such as -5 can be written.
        ''' </summary>
        Public Property TR1Min() As Integer
            Get
                Return mTR1Min
            End Get
            Set(ByVal Value As Integer)
                mTR1Min = Value
            End Set
        End Property
        Private mTR1Min As Integer
        ''' <summary>
        ''' Block 1 offset &amp;H18: &amp;H118 for ch = 1, signed.
        ''' </summary>
        Public Property TR1Max() As Integer
            Get
                Return mTR1Max
            End Get
            Set(ByVal Value As Integer)
                mTR1Max = Value
            End Set
        End Property
        Private mTR1Max As Integer
        ''' <summary>
        ''' Block 1 offset &amp;H19: &amp;H119 for ch = 1, signed.
        ''' </summary>
        Public Property TR2Min() As Integer
            Get
                Return mTR2Min
            End Get
            Set(ByVal Value As Integer)
                mTR2Min = Value
            End Set
        End Property
        Private mTR2Min As Integer
        ''' <summary>
        ''' Block 1 offset &amp;H1A: &amp;H11A for ch = 1, signed. A value of 40000 does not fit a
        ''' Short, so SetRegister returns False.
        ''' </summary>
        Public Property TR2Max() As Integer
            Get
                Return mTR2Max
            End Get
            Set(ByVal Value As Integer)
                mTR2Max = Value
            End Set
        End Property
        Private mTR2Max As Integer
        ''' <summary>
        ''' Block 1 offset &amp;H1B: &amp;H11B for ch = 1 and &amp;H17F for ch = 2, unsigned.
        ''' </summary>
        Public Property BRSelect() As Integer
            Get
                Return mBRSelect
            End Get
            Set(ByVal Value As Integer)
                mBRSelect = Value
            End Set
        End Property
        Private mBRSelect As Integer
        ''' <summary>
        ''' Block 1 offset &amp;H1C: &amp;H11C for ch = 1, unsigned.
        ''' </summary>
        Public Property BRFilterAngle() As Integer
            Get
                Return mBRFilterAngle
            End Get
            Set(ByVal Value As Integer)
                mBRFilterAngle = Value
            End Set
        End Property
        Private mBRFilterAngle As Integer
        ''' <summary>
        ''' Block 1 offset &amp;H1D: &amp;H11D for ch = 1, unsigned.
        ''' </summary>
        Public Property BRMonitorAngle() As Integer
            Get
                Return mBRMonitorAngle
            End Get
            Set(ByVal Value As Integer)
                mBRMonitorAngle = Value
            End Set
        End Property
        Private mBRMonitorAngle As Integer
        ''' <summary>
        ''' Block 1 offset &amp;H1E: &amp;H11E for ch = 1 and &amp;H182 for ch = 2, signed.
        ''' </summary>
        Public Property BRMin() As Integer
            Get
                Return mBRMin
            End Get
            Set(ByVal Value As Integer)
                mBRMin = Value
            End Set
        End Property
        Private mBRMin As Integer
        ''' <summary>
        ''' Block 1 offset &amp;H1F: &amp;H11F for ch = 1. It is signed and is the last signed field
        ''' of block 1.
        ''' </summary>
        Public Property BRMax() As Integer
            Get
                Return mBRMax
            End Get
            Set(ByVal Value As Integer)
                mBRMax = Value
            End Set
        End Property
        Private mBRMax As Integer
        ''' <summary>
        ''' Block 1 offset &amp;H20: &amp;H120 for ch = 1, &amp;H184 for ch = 2 and &amp;H1E8 for ch
        ''' = 3, unsigned.
        ''' </summary>
        Public Property SocketInTime() As Integer
            Get
                Return mSocketInTime
            End Get
            Set(ByVal Value As Integer)
                mSocketInTime = Value
            End Set
        End Property
        Private mSocketInTime As Integer
        ''' <summary>
        ''' Block 1 offset &amp;H21: &amp;H121 for ch = 1, unsigned.
        ''' </summary>
        Public Property PreSeatTrqTime() As Integer
            Get
                Return mPreSeatTrqTime
            End Get
            Set(ByVal Value As Integer)
                mPreSeatTrqTime = Value
            End Set
        End Property
        Private mPreSeatTrqTime As Integer
        ''' <summary>
        ''' Block 1 offset &amp;H22: &amp;H122 for ch = 1, unsigned.
        ''' </summary>
        Public Property FinalTimeMin() As Integer
            Get
                Return mFinalTimeMin
            End Get
            Set(ByVal Value As Integer)
                mFinalTimeMin = Value
            End Set
        End Property
        Private mFinalTimeMin As Integer
        ''' <summary>
        ''' Block 1 offset &amp;H23: &amp;H123 for ch = 1, unsigned.
        ''' </summary>
        Public Property FinalTimeMax() As Integer
            Get
                Return mFinalTimeMax
            End Get
            Set(ByVal Value As Integer)
                mFinalTimeMax = Value
            End Set
        End Property
        Private mFinalTimeMax As Integer
        ''' <summary>
        ''' Block 1 offset &amp;H24: &amp;H124 for ch = 1, unsigned.
        ''' </summary>
        Public Property TotalTime() As Integer
            Get
                Return mTotalTime
            End Get
            Set(ByVal Value As Integer)
                mTotalTime = Value
            End Set
        End Property
        Private mTotalTime As Integer
        ''' <summary>
        ''' Block 1 offset &amp;H25: &amp;H125 for ch = 1. It is in area 0 like the rest of block 1,
        ''' unsigned.
        ''' </summary>
        Public Property PauseTime() As Integer
            Get
                Return mPauseTime
            End Get
            Set(ByVal Value As Integer)
                mPauseTime = Value
            End Set
        End Property
        Private mPauseTime As Integer
        ''' <summary>
        ''' Block 1 offset &amp;H26: &amp;H126 for ch = 1, unsigned.
        ''' </summary>
        Public Property SocketInSpeed() As Integer
            Get
                Return mSocketInSpeed
            End Get
            Set(ByVal Value As Integer)
                mSocketInSpeed = Value
            End Set
        End Property
        Private mSocketInSpeed As Integer
        ''' <summary>
        ''' Block 1 offset &amp;H27: &amp;H127 for ch = 1, unsigned.
        ''' </summary>
        Public Property FirstSpeed() As Integer
            Get
                Return mFirstSpeed
            End Get
            Set(ByVal Value As Integer)
                mFirstSpeed = Value
            End Set
        End Property
        Private mFirstSpeed As Integer
        ''' <summary>
        ''' Block 1 offset &amp;H28: &amp;H128 for ch = 1, unsigned.
        ''' </summary>
        Public Property FinalSpeed() As Integer
            Get
                Return mFinalSpeed
            End Get
            Set(ByVal Value As Integer)
                mFinalSpeed = Value
            End Set
        End Property
        Private mFinalSpeed As Integer
        ''' <summary>
        ''' Block 1 offset &amp;H29: &amp;H129 for ch = 1, unsigned.
        ''' </summary>
        Public Property HighSpeedSel() As Integer
            Get
                Return mHighSpeedSel
            End Get
            Set(ByVal Value As Integer)
                mHighSpeedSel = Value
            End Set
        End Property
        Private mHighSpeedSel As Integer
        ''' <summary>
        ''' Block 1 offset &amp;H2A: &amp;H12A for ch = 1, unsigned.
        ''' </summary>
        Public Property HighSpeed() As Integer
            Get
                Return mHighSpeed
            End Get
            Set(ByVal Value As Integer)
                mHighSpeed = Value
            End Set
        End Property
        Private mHighSpeed As Integer
        ''' <summary>
        ''' Block 1 offset &amp;H2B: &amp;H12B for ch = 1, unsigned.
        ''' </summary>
        Public Property HighSpeedRev() As Integer
            Get
                Return mHighSpeedRev
            End Get
            Set(ByVal Value As Integer)
                mHighSpeedRev = Value
            End Set
        End Property
        Private mHighSpeedRev As Integer
        ''' <summary>
        ''' Block 1 offset &amp;H2C: &amp;H12C for ch = 1, unsigned.
        ''' </summary>
        Public Property LowSpeedSel() As Integer
            Get
                Return mLowSpeedSel
            End Get
            Set(ByVal Value As Integer)
                mLowSpeedSel = Value
            End Set
        End Property
        Private mLowSpeedSel As Integer
        ''' <summary>
        ''' Block 1 offset &amp;H2D: &amp;H12D for ch = 1, unsigned.
        ''' </summary>
        Public Property LowSpeed() As Integer
            Get
                Return mLowSpeed
            End Get
            Set(ByVal Value As Integer)
                mLowSpeed = Value
            End Set
        End Property
        Private mLowSpeed As Integer
        ''' <summary>
        ''' Block 1 offset &amp;H2E: &amp;H12E for ch = 1, unsigned.
        ''' </summary>
        Public Property LowSpeedChgTrq() As Integer
            Get
                Return mLowSpeedChgTrq
            End Get
            Set(ByVal Value As Integer)
                mLowSpeedChgTrq = Value
            End Set
        End Property
        Private mLowSpeedChgTrq As Integer
        ''' <summary>
        ''' Block 1 offset &amp;H2F: &amp;H12F for ch = 1, unsigned.
        ''' </summary>
        Public Property DriveModeSel() As Integer
            Get
                Return mDriveModeSel
            End Get
            Set(ByVal Value As Integer)
                mDriveModeSel = Value
            End Set
        End Property
        Private mDriveModeSel As Integer
        ''' <summary>
        ''' Block 1 offset &amp;H30: &amp;H130 for ch = 1, unsigned.
        ''' </summary>
        Public Property StopTime() As Integer
            Get
                Return mStopTime
            End Get
            Set(ByVal Value As Integer)
                mStopTime = Value
            End Set
        End Property
        Private mStopTime As Integer
        ''' <summary>
        ''' Block 1 offset &amp;H31: &amp;H131 for ch = 1, unsigned.
        ''' </summary>
        Public Property RunTime() As Integer
            Get
                Return mRunTime
            End Get
            Set(ByVal Value As Integer)
                mRunTime = Value
            End Set
        End Property
        Private mRunTime As Integer
        ''' <summary>
        ''' Block 1 offset &amp;H32: &amp;H132 for ch = 1, unsigned.
        ''' </summary>
        Public Property PulseLevel() As Integer
            Get
                Return mPulseLevel
            End Get
            Set(ByVal Value As Integer)
                mPulseLevel = Value
            End Set
        End Property
        Private mPulseLevel As Integer
        ''' <summary>
        ''' Block 1 offset &amp;H33: &amp;H133 for ch = 1, unsigned.
        ''' </summary>
        Public Property PulseCount() As Integer
            Get
                Return mPulseCount
            End Get
            Set(ByVal Value As Integer)
                mPulseCount = Value
            End Set
        End Property
        Private mPulseCount As Integer
        ''' <summary>
        ''' Block 1 offset &amp;H34: &amp;H134 for ch = 1, unsigned.
        ''' </summary>
        Public Property DriveControlSel() As Integer
            Get
                Return mDriveControlSel
            End Get
            Set(ByVal Value As Integer)
                mDriveControlSel = Value
            End Set
        End Property
        Private mDriveControlSel As Integer
        ''' <summary>
        ''' Block 1 offset &amp;H35: &amp;H135 for ch = 1, unsigned.
        ''' </summary>
        Public Property FirstSlope() As Integer
            Get
                Return mFirstSlope
            End Get
            Set(ByVal Value As Integer)
                mFirstSlope = Value
            End Set
        End Property
        Private mFirstSlope As Integer
        ''' <summary>
        ''' Block 1 offset &amp;H36: &amp;H136 for ch = 1, unsigned.
        ''' </summary>
        Public Property DriveSlope() As Integer
            Get
                Return mDriveSlope
            End Get
            Set(ByVal Value As Integer)
                mDriveSlope = Value
            End Set
        End Property
        Private mDriveSlope As Integer
        ''' <summary>
        ''' Block 1 offset &amp;H37: &amp;H137 for ch = 1, unsigned.
        ''' </summary>
        Public Property D_EndTrq() As Integer
            Get
                Return mD_EndTrq
            End Get
            Set(ByVal Value As Integer)
                mD_EndTrq = Value
            End Set
        End Property
        Private mD_EndTrq As Integer
        ''' <summary>
        ''' Block 1 offset &amp;H38: &amp;H138 for ch = 1, unsigned.
        ''' </summary>
        Public Property D_EndTime() As Integer
            Get
                Return mD_EndTime
            End Get
            Set(ByVal Value As Integer)
                mD_EndTime = Value
            End Set
        End Property
        Private mD_EndTime As Integer
        ''' <summary>
        ''' Block 1 offset &amp;H39: &amp;H139 for ch = 1, unsigned.
        ''' </summary>
        Public Property MicroPulseSel() As Integer
            Get
                Return mMicroPulseSel
            End Get
            Set(ByVal Value As Integer)
                mMicroPulseSel = Value
            End Set
        End Property
        Private mMicroPulseSel As Integer
        ''' <summary>
        ''' Block 1 offset &amp;H3A: &amp;H13A for ch = 1, unsigned.
        ''' </summary>
        Public Property MicroPulseLevel() As Integer
            Get
                Return mMicroPulseLevel
            End Get
            Set(ByVal Value As Integer)
                mMicroPulseLevel = Value
            End Set
        End Property
        Private mMicroPulseLevel As Integer
        ''' <summary>
        ''' Block 1 offset &amp;H3B: &amp;H13B for ch = 1, unsigned.
        ''' </summary>
        Public Property MicroPulseChgTrq() As Integer
            Get
                Return mMicroPulseChgTrq
            End Get
            Set(ByVal Value As Integer)
                mMicroPulseChgTrq = Value
            End Set
        End Property
        Private mMicroPulseChgTrq As Integer
        ''' <summary>
        ''' Block 1 offset &amp;H3C: &amp;H13C for ch = 1, unsigned.
        ''' </summary>
        Public Property MicroPulseSlope() As Integer
            Get
                Return mMicroPulseSlope
            End Get
            Set(ByVal Value As Integer)
                mMicroPulseSlope = Value
            End Set
        End Property
        Private mMicroPulseSlope As Integer
        ''' <summary>
        ''' Block 1 offset &amp;H3D: &amp;H13D for ch = 1, unsigned.
        ''' </summary>
        Public Property RvsPulseSel() As Integer
            Get
                Return mRvsPulseSel
            End Get
            Set(ByVal Value As Integer)
                mRvsPulseSel = Value
            End Set
        End Property
        Private mRvsPulseSel As Integer
        ''' <summary>
        ''' Block 1 offset &amp;H3E: &amp;H13E for ch = 1, unsigned.
        ''' </summary>
        Public Property RvsPulseOffTime() As Integer
            Get
                Return mRvsPulseOffTime
            End Get
            Set(ByVal Value As Integer)
                mRvsPulseOffTime = Value
            End Set
        End Property
        Private mRvsPulseOffTime As Integer
        ''' <summary>
        ''' Block 1 offset &amp;H3F: &amp;H13F for ch = 1, unsigned.
        ''' </summary>
        Public Property RvsPulseOnTime() As Integer
            Get
                Return mRvsPulseOnTime
            End Get
            Set(ByVal Value As Integer)
                mRvsPulseOnTime = Value
            End Set
        End Property
        Private mRvsPulseOnTime As Integer
        ''' <summary>
        ''' Block 1 offset &amp;H40: &amp;H140 for ch = 1 and &amp;H208 for ch = 3, unsigned.
        ''' </summary>
        Public Property RvsPulseLevel() As Integer
            Get
                Return mRvsPulseLevel
            End Get
            Set(ByVal Value As Integer)
                mRvsPulseLevel = Value
            End Set
        End Property
        Private mRvsPulseLevel As Integer
        ''' <summary>
        ''' Block 1 offset &amp;H41: &amp;H141 for ch = 1 and &amp;H1A5 for ch = 2, unsigned.
        ''' </summary>
        Public Property CurrentLimit() As Integer
            Get
                Return mCurrentLimit
            End Get
            Set(ByVal Value As Integer)
                mCurrentLimit = Value
            End Set
        End Property
        Private mCurrentLimit As Integer
        ''' <summary>
        ''' Block 1 offset &amp;H42: &amp;H142 for ch = 1, unsigned.
        ''' </summary>
        Public Property S_MonSel() As Integer
            Get
                Return mS_MonSel
            End Get
            Set(ByVal Value As Integer)
                mS_MonSel = Value
            End Set
        End Property
        Private mS_MonSel As Integer
        ''' <summary>
        ''' Block 1 offset &amp;H43: &amp;H143 for ch = 1, unsigned.
        ''' </summary>
        Public Property S_MonStartRev() As Integer
            Get
                Return mS_MonStartRev
            End Get
            Set(ByVal Value As Integer)
                mS_MonStartRev = Value
            End Set
        End Property
        Private mS_MonStartRev As Integer
        ''' <summary>
        ''' Block 1 offset &amp;H44: &amp;H144 for ch = 1, unsigned.
        ''' </summary>
        Public Property S_MonMonitorRev() As Integer
            Get
                Return mS_MonMonitorRev
            End Get
            Set(ByVal Value As Integer)
                mS_MonMonitorRev = Value
            End Set
        End Property
        Private mS_MonMonitorRev As Integer
        ''' <summary>
        ''' Block 1 offset &amp;H45: &amp;H145 for ch = 1, unsigned.
        ''' </summary>
        Public Property MonitorTrqMin() As Integer
            Get
                Return mMonitorTrqMin
            End Get
            Set(ByVal Value As Integer)
                mMonitorTrqMin = Value
            End Set
        End Property
        Private mMonitorTrqMin As Integer
        ''' <summary>
        ''' Block 1 offset &amp;H46: &amp;H146 for ch = 1, unsigned.
        ''' </summary>
        Public Property MonitorTrqMax() As Integer
            Get
                Return mMonitorTrqMax
            End Get
            Set(ByVal Value As Integer)
                mMonitorTrqMax = Value
            End Set
        End Property
        Private mMonitorTrqMax As Integer
        ''' <summary>
        ''' Block 1 offset &amp;H47: &amp;H147 for ch = 1, unsigned.
        ''' </summary>
        Public Property S_CurMonSel() As Integer
            Get
                Return mS_CurMonSel
            End Get
            Set(ByVal Value As Integer)
                mS_CurMonSel = Value
            End Set
        End Property
        Private mS_CurMonSel As Integer
        ''' <summary>
        ''' Block 1 offset &amp;H48: &amp;H148 for ch = 1, unsigned.
        ''' </summary>
        Public Property S_CurMonStartRev() As Integer
            Get
                Return mS_CurMonStartRev
            End Get
            Set(ByVal Value As Integer)
                mS_CurMonStartRev = Value
            End Set
        End Property
        Private mS_CurMonStartRev As Integer
        ''' <summary>
        ''' Block 1 offset &amp;H49: &amp;H149 for ch = 1, unsigned.
        ''' </summary>
        Public Property S_CurMonRev() As Integer
            Get
                Return mS_CurMonRev
            End Get
            Set(ByVal Value As Integer)
                mS_CurMonRev = Value
            End Set
        End Property
        Private mS_CurMonRev As Integer
        ''' <summary>
        ''' Block 1 offset &amp;H4A: &amp;H14A for ch = 1, unsigned.
        ''' </summary>
        Public Property S_CurMonMin() As Integer
            Get
                Return mS_CurMonMin
            End Get
            Set(ByVal Value As Integer)
                mS_CurMonMin = Value
            End Set
        End Property
        Private mS_CurMonMin As Integer
        ''' <summary>
        ''' Block 1 offset &amp;H4B: &amp;H14B for ch = 1, unsigned.
        ''' </summary>
        Public Property S_CurMonMax() As Integer
            Get
                Return mS_CurMonMax
            End Get
            Set(ByVal Value As Integer)
                mS_CurMonMax = Value
            End Set
        End Property
        Private mS_CurMonMax As Integer
        ''' <summary>
        ''' Block 1 offset &amp;H4C: &amp;H14C for ch = 1, unsigned.
        ''' </summary>
        Public Property F_CurMonSel() As Integer
            Get
                Return mF_CurMonSel
            End Get
            Set(ByVal Value As Integer)
                mF_CurMonSel = Value
            End Set
        End Property
        Private mF_CurMonSel As Integer
        ''' <summary>
        ''' Block 1 offset &amp;H4D: &amp;H14D for ch = 1, unsigned.
        ''' </summary>
        Public Property F_CurMonMin() As Integer
            Get
                Return mF_CurMonMin
            End Get
            Set(ByVal Value As Integer)
                mF_CurMonMin = Value
            End Set
        End Property
        Private mF_CurMonMin As Integer
        ''' <summary>
        ''' Block 1 offset &amp;H4E: &amp;H14E for ch = 1, unsigned.
        ''' </summary>
        Public Property F_CurMonMax() As Integer
            Get
                Return mF_CurMonMax
            End Get
            Set(ByVal Value As Integer)
                mF_CurMonMax = Value
            End Set
        End Property
        Private mF_CurMonMax As Integer
        ''' <summary>
        ''' Block 1 offset &amp;H4F: &amp;H14F for ch = 1 and &amp;H1B3 for ch = 2, unsigned.
        ''' </summary>
        Public Property CounterType() As Integer
            Get
                Return mCounterType
            End Get
            Set(ByVal Value As Integer)
                mCounterType = Value
            End Set
        End Property
        Private mCounterType As Integer
        ''' <summary>
        ''' Block 1 offset &amp;H50: &amp;H150 for ch = 1, unsigned.
        ''' </summary>
        Public Property CounterNumber() As Integer
            Get
                Return mCounterNumber
            End Get
            Set(ByVal Value As Integer)
                mCounterNumber = Value
            End Set
        End Property
        Private mCounterNumber As Integer
        ''' <summary>
        ''' Block 1 offset &amp;H51: &amp;H151 for ch = 1, unsigned. CountMethodB is further on, at
        ''' offset &amp;H61.
        ''' </summary>
        Public Property CounterMethodA() As Integer
            Get
                Return mCounterMethodA
            End Get
            Set(ByVal Value As Integer)
                mCounterMethodA = Value
            End Set
        End Property
        Private mCounterMethodA As Integer
        ''' <summary>
        ''' Block 1 offset &amp;H52: &amp;H152 for ch = 1, unsigned.
        ''' </summary>
        Public Property Direction() As Integer
            Get
                Return mDirection
            End Get
            Set(ByVal Value As Integer)
                mDirection = Value
            End Set
        End Property
        Private mDirection As Integer
        ''' <summary>
        ''' Block 1 offset &amp;H53: &amp;H153 for ch = 1, unsigned.
        ''' </summary>
        Public Property TrendMonitor() As Integer
            Get
                Return mTrendMonitor
            End Get
            Set(ByVal Value As Integer)
                mTrendMonitor = Value
            End Set
        End Property
        Private mTrendMonitor As Integer
        ''' <summary>
        ''' Block 1 offset &amp;H54: &amp;H154 for ch = 1, unsigned.
        ''' </summary>
        Public Property SampleSize() As Integer
            Get
                Return mSampleSize
            End Get
            Set(ByVal Value As Integer)
                mSampleSize = Value
            End Set
        End Property
        Private mSampleSize As Integer
        ''' <summary>
        ''' Block 1 offset &amp;H55: &amp;H155 for ch = 1, unsigned.
        ''' </summary>
        Public Property X_TrqMin() As Integer
            Get
                Return mX_TrqMin
            End Get
            Set(ByVal Value As Integer)
                mX_TrqMin = Value
            End Set
        End Property
        Private mX_TrqMin As Integer
        ''' <summary>
        ''' Block 1 offset &amp;H56: &amp;H156 for ch = 1, unsigned.
        ''' </summary>
        Public Property X_TrqMax() As Integer
            Get
                Return mX_TrqMax
            End Get
            Set(ByVal Value As Integer)
                mX_TrqMax = Value
            End Set
        End Property
        Private mX_TrqMax As Integer
        ''' <summary>
        ''' Block 1 offset &amp;H57: &amp;H157 for ch = 1, unsigned.
        ''' </summary>
        Public Property X_AngMin() As Integer
            Get
                Return mX_AngMin
            End Get
            Set(ByVal Value As Integer)
                mX_AngMin = Value
            End Set
        End Property
        Private mX_AngMin As Integer
        ''' <summary>
        ''' Block 1 offset &amp;H58: &amp;H158 for ch = 1, unsigned.
        ''' </summary>
        Public Property X_AngMax() As Integer
            Get
                Return mX_AngMax
            End Get
            Set(ByVal Value As Integer)
                mX_AngMax = Value
            End Set
        End Property
        Private mX_AngMax As Integer
        ''' <summary>
        ''' Block 1 offset &amp;H59: &amp;H159 for ch = 1, unsigned.
        ''' </summary>
        Public Property R_TrqMin() As Integer
            Get
                Return mR_TrqMin
            End Get
            Set(ByVal Value As Integer)
                mR_TrqMin = Value
            End Set
        End Property
        Private mR_TrqMin As Integer
        ''' <summary>
        ''' Block 1 offset &amp;H5A: &amp;H15A for ch = 1, unsigned.
        ''' </summary>
        Public Property R_TrqMax() As Integer
            Get
                Return mR_TrqMax
            End Get
            Set(ByVal Value As Integer)
                mR_TrqMax = Value
            End Set
        End Property
        Private mR_TrqMax As Integer
        ''' <summary>
        ''' Block 1 offset &amp;H5B: &amp;H15B for ch = 1, unsigned.
        ''' </summary>
        Public Property R_AngMin() As Integer
            Get
                Return mR_AngMin
            End Get
            Set(ByVal Value As Integer)
                mR_AngMin = Value
            End Set
        End Property
        Private mR_AngMin As Integer
        ''' <summary>
        ''' Block 1 offset &amp;H5C: &amp;H15C for ch = 1, unsigned.
        ''' </summary>
        Public Property R_AngMax() As Integer
            Get
                Return mR_AngMax
            End Get
            Set(ByVal Value As Integer)
                mR_AngMax = Value
            End Set
        End Property
        Private mR_AngMax As Integer
        ''' <summary>
        ''' Block 1 offset &amp;H5D: &amp;H15D for ch = 1, unsigned.
        ''' </summary>
        Public Property DataOut() As Integer
            Get
                Return mDataOut
            End Get
            Set(ByVal Value As Integer)
                mDataOut = Value
            End Set
        End Property
        Private mDataOut As Integer
        ''' <summary>
        ''' Block 1 offset &amp;H5E: &amp;H15E for ch = 1, unsigned.
        ''' </summary>
        Public Property RundownAng() As Integer
            Get
                Return mRundownAng
            End Get
            Set(ByVal Value As Integer)
                mRundownAng = Value
            End Set
        End Property
        Private mRundownAng As Integer
        ''' <summary>
        ''' Block 1 offset &amp;H5F: &amp;H15F for ch = 1, unsigned.
        ''' </summary>
        Public Property RundownAngMin() As Integer
            Get
                Return mRundownAngMin
            End Get
            Set(ByVal Value As Integer)
                mRundownAngMin = Value
            End Set
        End Property
        Private mRundownAngMin As Integer
        ''' <summary>
        ''' Block 1 offset &amp;H60: &amp;H160 for ch = 1 and &amp;H228 for ch = 3, unsigned.
        ''' </summary>
        Public Property RundownAngMax() As Integer
            Get
                Return mRundownAngMax
            End Get
            Set(ByVal Value As Integer)
                mRundownAngMax = Value
            End Set
        End Property
        Private mRundownAngMax As Integer
        ''' <summary>
        ''' Block 1 offset &amp;H61: &amp;H161 for ch = 1, unsigned.
        ''' </summary>
        Public Property CountMethodB() As Integer
            Get
                Return mCountMethodB
            End Get
            Set(ByVal Value As Integer)
                mCountMethodB = Value
            End Set
        End Property
        Private mCountMethodB As Integer
        ''' <summary>
        ''' Block 1 offset &amp;H62: &amp;H162 for ch = 1, unsigned.
        ''' </summary>
        Public Property ToolLock() As Integer
            Get
                Return mToolLock
            End Get
            Set(ByVal Value As Integer)
                mToolLock = Value
            End Set
        End Property
        Private mToolLock As Integer
        ''' <summary>
        ''' Block 1 offset &amp;H63, the last of the 100: &amp;H163 for ch = 1 and &amp;H1C7 for ch
        ''' = 2. SeatSpeedControlSlope is in block 2 at &amp;H27CB.
        ''' </summary>
        Public Property SeatSpeedControlPoint() As Integer
            Get
                Return mSeatSpeedControlPoint
            End Get
            Set(ByVal Value As Integer)
                mSeatSpeedControlPoint = Value
            End Set
        End Property
        Private mSeatSpeedControlPoint As Integer
        ''' <summary>
        ''' Block 2 offset 0: &amp;H27AC for ch = 1 and &amp;H27DE for ch = 2, unsigned.
        ''' </summary>
        Public Property SeatTrqMin() As Integer
            Get
                Return mSeatTrqMin
            End Get
            Set(ByVal Value As Integer)
                mSeatTrqMin = Value
            End Set
        End Property
        Private mSeatTrqMin As Integer
        ''' <summary>
        ''' Block 2 offset 1: &amp;H27AD for ch = 1, unsigned.
        ''' </summary>
        Public Property AngStartTrqMin() As Integer
            Get
                Return mAngStartTrqMin
            End Get
            Set(ByVal Value As Integer)
                mAngStartTrqMin = Value
            End Set
        End Property
        Private mAngStartTrqMin As Integer
        ''' <summary>
        ''' Block 2 offset 2: &amp;H27AE for ch = 1, unsigned.
        ''' </summary>
        Public Property AngStartTrqMax() As Integer
            Get
                Return mAngStartTrqMax
            End Get
            Set(ByVal Value As Integer)
                mAngStartTrqMax = Value
            End Set
        End Property
        Private mAngStartTrqMax As Integer
        ''' <summary>
        ''' Block 2 offset 3: &amp;H27AF for ch = 1, unsigned.
        ''' </summary>
        Public Property IdleTime() As Integer
            Get
                Return mIdleTime
            End Get
            Set(ByVal Value As Integer)
                mIdleTime = Value
            End Set
        End Property
        Private mIdleTime As Integer
        ''' <summary>
        ''' Block 2 offset 4: &amp;H27B0 for ch = 1, unsigned.
        ''' </summary>
        Public Property SelfTapSelect() As Integer
            Get
                Return mSelfTapSelect
            End Get
            Set(ByVal Value As Integer)
                mSelfTapSelect = Value
            End Set
        End Property
        Private mSelfTapSelect As Integer
        ''' <summary>
        ''' Block 2 offset 5: &amp;H27B1 for ch = 1, unsigned.
        ''' </summary>
        Public Property SelfTapInterval() As Integer
            Get
                Return mSelfTapInterval
            End Get
            Set(ByVal Value As Integer)
                mSelfTapInterval = Value
            End Set
        End Property
        Private mSelfTapInterval As Integer
        ''' <summary>
        ''' Block 2 offset 6: &amp;H27B2 for ch = 1, unsigned.
        ''' </summary>
        Public Property SelfTapNum() As Integer
            Get
                Return mSelfTapNum
            End Get
            Set(ByVal Value As Integer)
                mSelfTapNum = Value
            End Set
        End Property
        Private mSelfTapNum As Integer
        ''' <summary>
        ''' Block 2 offset 7: &amp;H27B3 for ch = 1, unsigned.
        ''' </summary>
        Public Property SelfTapMin() As Integer
            Get
                Return mSelfTapMin
            End Get
            Set(ByVal Value As Integer)
                mSelfTapMin = Value
            End Set
        End Property
        Private mSelfTapMin As Integer
        ''' <summary>
        ''' Block 2 offset 8: &amp;H27B4 for ch = 1, unsigned.
        ''' </summary>
        Public Property SelfTapMax() As Integer
            Get
                Return mSelfTapMax
            End Get
            Set(ByVal Value As Integer)
                mSelfTapMax = Value
            End Set
        End Property
        Private mSelfTapMax As Integer
        ''' <summary>
        ''' Block 2 offset 9: &amp;H27B5 for ch = 1, unsigned.
        ''' </summary>
        Public Property CompensateSelect() As Integer
            Get
                Return mCompensateSelect
            End Get
            Set(ByVal Value As Integer)
                mCompensateSelect = Value
            End Set
        End Property
        Private mCompensateSelect As Integer
        ''' <summary>
        ''' Block 2 offset &amp;H0A: &amp;H27B6 for ch = 1, unsigned.
        ''' </summary>
        Public Property CompensatePoint() As Integer
            Get
                Return mCompensatePoint
            End Get
            Set(ByVal Value As Integer)
                mCompensatePoint = Value
            End Set
        End Property
        Private mCompensatePoint As Integer
        ''' <summary>
        ''' Block 2 offset &amp;H0B: &amp;H27B7 for ch = 1 and &amp;H27E9 for ch = 2, unsigned.
        ''' </summary>
        Public Property R_AngPlsStartTrq() As Integer
            Get
                Return mR_AngPlsStartTrq
            End Get
            Set(ByVal Value As Integer)
                mR_AngPlsStartTrq = Value
            End Set
        End Property
        Private mR_AngPlsStartTrq As Integer
        ''' <summary>
        ''' The property name differs from its field. It exposes mR_AngAngleStartTrq, register
        ''' &amp;H27B8 of block 2.
        ''' </summary>
        Public Property R_AngAngleTrq() As Integer
            Get
                Return mR_AngAngleStartTrq
            End Get
            Set(ByVal Value As Integer)
                mR_AngAngleStartTrq = Value
            End Set
        End Property
        Private mR_AngAngleStartTrq As Integer
        ''' <summary>
        ''' Block 2 offset &amp;H0D: &amp;H27B9 for ch = 1, unsigned.
        ''' </summary>
        Public Property R_AngFinalMinTrq() As Integer
            Get
                Return mR_AngFinalMinTrq
            End Get
            Set(ByVal Value As Integer)
                mR_AngFinalMinTrq = Value
            End Set
        End Property
        Private mR_AngFinalMinTrq As Integer
        ''' <summary>
        ''' Block 2 offset &amp;H0E: &amp;H27BA for ch = 1, unsigned.
        ''' </summary>
        Public Property R_AngFinalMaxTrq() As Integer
            Get
                Return mR_AngFinalMaxTrq
            End Get
            Set(ByVal Value As Integer)
                mR_AngFinalMaxTrq = Value
            End Set
        End Property
        Private mR_AngFinalMaxTrq As Integer
        ''' <summary>
        ''' Block 2 offset &amp;H0F: &amp;H27BB for ch = 1, unsigned.
        ''' </summary>
        Public Property R_AngPeakMinTrq() As Integer
            Get
                Return mR_AngPeakMinTrq
            End Get
            Set(ByVal Value As Integer)
                mR_AngPeakMinTrq = Value
            End Set
        End Property
        Private mR_AngPeakMinTrq As Integer
        ''' <summary>
        ''' Block 2 offset &amp;H10: &amp;H27BC for ch = 1, unsigned.
        ''' </summary>
        Public Property R_AngPeakMaxTrq() As Integer
            Get
                Return mR_AngPeakMaxTrq
            End Get
            Set(ByVal Value As Integer)
                mR_AngPeakMaxTrq = Value
            End Set
        End Property
        Private mR_AngPeakMaxTrq As Integer
        ''' <summary>
        ''' Block 2 offset &amp;H11: &amp;H27BD for ch = 1, unsigned.
        ''' </summary>
        Public Property R_AngFinalMinAngle() As Integer
            Get
                Return mR_AngFinalMinAngle
            End Get
            Set(ByVal Value As Integer)
                mR_AngFinalMinAngle = Value
            End Set
        End Property
        Private mR_AngFinalMinAngle As Integer
        ''' <summary>
        ''' Block 2 offset &amp;H12: &amp;H27BE for ch = 1, unsigned.
        ''' </summary>
        Public Property R_AngTargetAngle() As Integer
            Get
                Return mR_AngTargetAngle
            End Get
            Set(ByVal Value As Integer)
                mR_AngTargetAngle = Value
            End Set
        End Property
        Private mR_AngTargetAngle As Integer
        ''' <summary>
        ''' Block 2 offset &amp;H13: &amp;H27BF for ch = 1, unsigned.
        ''' </summary>
        Public Property R_AngFinalMaxAngle() As Integer
            Get
                Return mR_AngFinalMaxAngle
            End Get
            Set(ByVal Value As Integer)
                mR_AngFinalMaxAngle = Value
            End Set
        End Property
        Private mR_AngFinalMaxAngle As Integer
        ''' <summary>
        ''' Block 2 offset &amp;H14: &amp;H27C0 for ch = 1, unsigned.
        ''' </summary>
        Public Property R_AngSpeed() As Integer
            Get
                Return mR_AngSpeed
            End Get
            Set(ByVal Value As Integer)
                mR_AngSpeed = Value
            End Set
        End Property
        Private mR_AngSpeed As Integer
        ''' <summary>
        ''' Block 2 offset &amp;H15: &amp;H27C1 for ch = 1, unsigned.
        ''' </summary>
        Public Property R_AngSlope() As Integer
            Get
                Return mR_AngSlope
            End Get
            Set(ByVal Value As Integer)
                mR_AngSlope = Value
            End Set
        End Property
        Private mR_AngSlope As Integer
        ''' <summary>
        ''' Block 2 offset &amp;H16: &amp;H27C2 for ch = 1 and &amp;H27F4 for ch = 2, unsigned.
        ''' </summary>
        Public Property F_MonSel() As Integer
            Get
                Return mF_MonSel
            End Get
            Set(ByVal Value As Integer)
                mF_MonSel = Value
            End Set
        End Property
        Private mF_MonSel As Integer
        ''' <summary>
        ''' Block 2 offset &amp;H17: &amp;H27C3 for ch = 1, unsigned.
        ''' </summary>
        Public Property F_MonStartMinTrq() As Integer
            Get
                Return mF_MonStartMinTrq
            End Get
            Set(ByVal Value As Integer)
                mF_MonStartMinTrq = Value
            End Set
        End Property
        Private mF_MonStartMinTrq As Integer
        ''' <summary>
        ''' Block 2 offset &amp;H18: &amp;H27C4 for ch = 1, unsigned.
        ''' </summary>
        Public Property F_MonStartMaxTrq() As Integer
            Get
                Return mF_MonStartMaxTrq
            End Get
            Set(ByVal Value As Integer)
                mF_MonStartMaxTrq = Value
            End Set
        End Property
        Private mF_MonStartMaxTrq As Integer
        ''' <summary>
        ''' Block 2 offset &amp;H19: &amp;H27C5 for ch = 1, unsigned.
        ''' </summary>
        Public Property F_MonEndMinTrq() As Integer
            Get
                Return mF_MonEndMinTrq
            End Get
            Set(ByVal Value As Integer)
                mF_MonEndMinTrq = Value
            End Set
        End Property
        Private mF_MonEndMinTrq As Integer
        ''' <summary>
        ''' Block 2 offset &amp;H1A: &amp;H27C6 for ch = 1, unsigned.
        ''' </summary>
        Public Property F_MonEndMaxTrq() As Integer
            Get
                Return mF_MonEndMaxTrq
            End Get
            Set(ByVal Value As Integer)
                mF_MonEndMaxTrq = Value
            End Set
        End Property
        Private mF_MonEndMaxTrq As Integer
        ''' <summary>
        ''' Block 2 offset &amp;H1B: &amp;H27C7 for ch = 1, unsigned.
        ''' </summary>
        Public Property F_MonStartAngle() As Integer
            Get
                Return mF_MonStartAngle
            End Get
            Set(ByVal Value As Integer)
                mF_MonStartAngle = Value
            End Set
        End Property
        Private mF_MonStartAngle As Integer
        ''' <summary>
        ''' Block 2 offset &amp;H1C: &amp;H27C8 for ch = 1, unsigned.
        ''' </summary>
        Public Property F_MonEndAngle() As Integer
            Get
                Return mF_MonEndAngle
            End Get
            Set(ByVal Value As Integer)
                mF_MonEndAngle = Value
            End Set
        End Property
        Private mF_MonEndAngle As Integer
        ''' <summary>
        ''' Block 2 offset &amp;H1D: &amp;H27C9 for ch = 1, unsigned.
        ''' </summary>
        Public Property StatSelect() As Integer
            Get
                Return mStatSelect
            End Get
            Set(ByVal Value As Integer)
                mStatSelect = Value
            End Set
        End Property
        Private mStatSelect As Integer
        ''' <summary>
        ''' Block 2 offset &amp;H1E: &amp;H27CA for ch = 1, unsigned.
        ''' </summary>
        Public Property StatSubGroupSize() As Integer
            Get
                Return mStatSubGroupSize
            End Get
            Set(ByVal Value As Integer)
                mStatSubGroupSize = Value
            End Set
        End Property
        Private mStatSubGroupSize As Integer
        ''' <summary>
        ''' Block 2 offset &amp;H1F: &amp;H27CB for ch = 1, unsigned.
        ''' </summary>
        Public Property SeatSpeedControlSlope() As Integer
            Get
                Return mSeatSpeedControlSlope
            End Get
            Set(ByVal Value As Integer)
                mSeatSpeedControlSlope = Value
            End Set
        End Property
        Private mSeatSpeedControlSlope As Integer
        ''' <summary>
        ''' Block 2 offset &amp;H20: &amp;H27CC for ch = 1, unsigned.
        ''' </summary>
        Public Property EndPulseLevel() As Integer
            Get
                Return mEndPulseLevel
            End Get
            Set(ByVal Value As Integer)
                mEndPulseLevel = Value
            End Set
        End Property
        Private mEndPulseLevel As Integer
        ''' <summary>
        ''' Block 2 offset &amp;H21: &amp;H27CD for ch = 1, unsigned.
        ''' </summary>
        Public Property UnderTargetTorque() As Integer
            Get
                Return mUnderTargetTorque
            End Get
            Set(ByVal Value As Integer)
                mUnderTargetTorque = Value
            End Set
        End Property
        Private mUnderTargetTorque As Integer
        ''' <summary>
        ''' Block 2 offset &amp;H22: &amp;H27CE for ch = 1. It is the last field before the three
        ''' mode-dependent registers and is handled whatever the mode.
        ''' </summary>
        Public Property ReleaseStartTrigger() As Integer
            Get
                Return mReleaseStartTrigger
            End Get
            Set(ByVal Value As Integer)
                mReleaseStartTrigger = Value
            End Set
        End Property
        Private mReleaseStartTrigger As Integer
        ''' <summary>
        ''' Register &amp;H27D2 is the last of the 39 in block 2 and is placed after the three
        ''' mode-dependent registers.
        ''' </summary>
        Public Property LoggerProhibitDataOut() As Integer
            Get
                Return mLoggerProhibitDataOut
            End Get
            Set(ByVal Value As Integer)
                mLoggerProhibitDataOut = Value
            End Set
        End Property
        Private mLoggerProhibitDataOut As Integer
        ''' <summary>
        ''' EasyPulseMode and the three properties after it map to area &amp;H25 at (ch - 1) * 8 +
        ''' &amp;H9B70..&amp;H9B73.
        ''' </summary>
        Public Property EasyPulseMode() As Integer
            Get
                Return mEasyPulseMode
            End Get
            Set(ByVal Value As Integer)
                mEasyPulseMode = Value
            End Set
        End Property
        Private mEasyPulseMode As Integer
        ''' <summary>
        ''' Easy pulse offset 1: &amp;H9B71 for ch = 1 and &amp;H9B79 for ch = 2, unsigned.
        ''' </summary>
        Public Property EasyPulseSocketLength() As Integer
            Get
                Return mEasyPulseSocketLength
            End Get
            Set(ByVal Value As Integer)
                mEasyPulseSocketLength = Value
            End Set
        End Property
        Private mEasyPulseSocketLength As Integer
        ''' <summary>
        ''' Easy pulse offset 2: &amp;H9B72 for ch = 1 and &amp;H9B7A for ch = 2, unsigned.
        ''' </summary>
        Public Property EasyPulseJoint() As Integer
            Get
                Return mEasyPulseJoint
            End Get
            Set(ByVal Value As Integer)
                mEasyPulseJoint = Value
            End Set
        End Property
        Private mEasyPulseJoint As Integer
        ''' <summary>
        ''' Easy pulse offset 3: &amp;H9B73 for ch = 1 and &amp;H9B7B for ch = 2. It is the last
        ''' register of the four-register slot.
        ''' </summary>
        Public Property EasyPulseOutputAdjust() As Integer
            Get
                Return mEasyPulseOutputAdjust
            End Get
            Set(ByVal Value As Integer)
                mEasyPulseOutputAdjust = Value
            End Set
        End Property
        Private mEasyPulseOutputAdjust As Integer
        ''' <summary>
        ''' Block 2 offset &amp;H23: &amp;H27CF for ch = 1 and &amp;H2801 for ch = 2. With the mode
        ''' off it reads as 0, and values set here are never written.
        ''' </summary>
        Public Property TargetTR() As Integer
            Get
                Return mTargetTR
            End Get
            Set(ByVal Value As Integer)
                mTargetTR = Value
            End Set
        End Property
        Private mTargetTR As Integer
        ''' <summary>
        ''' This is a signed register (SValue), handled only when _ModeInspectionTorque is True.
        ''' </summary>
        Public Property TargetTR2() As Integer
            Get
                Return mTargetTR2
            End Get
            Set(ByVal Value As Integer)
                mTargetTR2 = Value
            End Set
        End Property
        Private mTargetTR2 As Integer
        ''' <summary>
        ''' Block 2 offset &amp;H25: &amp;H27D1 for ch = 1, unsigned. Like TargetTR, it is ignored
        ''' in both directions while the mode is off.
        ''' </summary>
        Public Property TargetTRFilterAng() As Integer
            Get
                Return mTargetTRFilterAng
            End Get
            Set(ByVal Value As Integer)
                mTargetTRFilterAng = Value
            End Set
        End Property
        Private mTargetTRFilterAng As Integer
    End Class

    ''' <summary>
    ''' Reads channel ch's program into a new ProgParamEntity. The data is read in four parts: 100
    ''' registers of block 1, 39 of block 2, 13 of the name, and 4 of easy pulse. Returns 1 on
    ''' success, -4 for ch outside 1..100, and 0 on any other failure with LogMessage set.
    ''' pProgParam and pID change only on success.
    ''' </summary>
    Public Function ReadProgParam(ByVal id As Integer, ByVal ch As Integer, Optional ByVal bl As Boolean = False) As Integer
        ' res stays 0 for every failure except the range check, which sets -4.
        Dim res As Integer = 0
        ' The range check comes first, so an invalid ch never touches the controller. Both ch = 0
        ' and ch = 101 return -4.
        If ch < 1 Or ch > 100 Then
            res = -4
            LogMessage = "Fails to CH parameter error. : id=" & id.ToString & " : ch=" & ch.ToString
        ElseIf WaitCoilFlagOff(id, 244) <> 1 Then
            ' When WaitCoilFlagOff does not return 1 for coil 244, no register is fetched and the
            ' result stays 0.
            LogMessage = "While writing from a different. : id=" & id.ToString & " : ch=" & ch.ToString
        Else
            ' sz is reused as the expected count for each of the four reads in turn: 100, 39, 13
            ' and 4.
            Dim sz As Integer = 100
            Dim addr As Integer
            Dim cnt As Integer
            ' Block 1 uses a stride of &H64 (100) from &H100. For example, ch = 2 starts at &H164
            ' and ch = 100 at &H2773.
            addr = (ch - 1) * &H64 + &H100
            ' Only a returned count equal to sz counts as success. A short read of, say, 99
            ' registers fails this step.
            cnt = pMbHnr.ReadExtMemFileMulti(id, 0, addr, sz)
            If cnt <> sz Then
                LogMessage = "Fails to Program Parameter 1 read. : id=" & id.ToString & " : ch=" & ch.ToString
            Else
                sz = 39
                ' Block 2 uses a stride of &H32 (50) from &H27AC, and only 39 of the 50 registers
                ' are read (&H27AC..&H27D2 for ch = 1). For example, ch = 2 starts at &H27DE.
                addr = (ch - 1) * &H32 + &H27AC
                ' Each area is read only after the one before it succeeded, so a failure stops the
                ' chain and no entity is built.
                cnt = pMbHnr.ReadExtMemFileMulti(id, 0, addr, sz)
                If cnt <> sz Then
                    LogMessage = "Fails to Program Parameter 2 read. : id=" & id.ToString & " : ch=" & ch.ToString
                Else
                    sz = 13
                    ' The name block uses a stride of 13 from &H6000. For example, ch = 2 starts
                    ' at &H600D.
                    addr = (ch - 1) * 13 + &H6000
                    ' For ch = 100 the name occupies &H6507..&H6513.
                    cnt = pMbHnr.ReadExtMemFileMulti(id, 0, addr, sz)
                    If cnt <> sz Then
                        LogMessage = "Fails to CH Name read. : id=" & id.ToString & " : ch=" & ch.ToString
                    Else
                        ' With bl True, the management area is loaded through coil 329 before the
                        ' easy pulse registers are read. With bl False, the read uses whatever the
                        ' controller last placed in that area.
                        If bl AndAlso LoadManagementArea(id) <> 1 Then
                            ' With bl True and a failed load, the easy pulse read is skipped and
                            ' the result stays 0.
                            LogMessage = "Fails to load the Management Area. : id=" & id.ToString & " : ch=" & ch.ToString
                        Else
                            sz = 4
                            ' Easy pulse uses a stride of 8 in area &H25, and only the first 4
                            ' registers of each slot are used. For example, ch = 2 starts at
                            ' &H9B78.
                            addr = (ch - 1) * 8 + &H9B70
                            ' This is the only read from area &H25. The other three use area 0,
                            ' matching the areas the entity constructor decodes from.
                            cnt = pMbHnr.ReadExtMemFileMulti(id, &H25, addr, sz)
                            If cnt <> sz Then
                                ' A failed easy pulse read leaves no new entity, even though
                                ' blocks 1, 2 and the name were already fetched.
                                LogMessage = "Fails to Easy pulse read. : id=" & id.ToString & " : ch=" & ch.ToString
                            Else
                                ' The entity is built from the register image only after all four
                                ' reads succeed. It decodes every field from pData at this ch.
                                pProgParam = New ProgParamEntity(pData, _ModeInspectionTorque, ch)
                                ' pID records the controller that was read. WriteProgParam uses it
                                ' and takes no id of its own.
                                pID = id
                                res = 1
                            End If
                        End If
                    End If
                End If
            End If
        End If
        ' After a failure, pProgParam and pID still describe the previous successful read, so Item
        ' and WriteProgParam go on using it.
        Return res
    End Function

    ''' <summary>
    ''' Asks the controller to load the management area. It raises coil 329 and waits for the
    ''' controller to clear it. Returns 1 only when both steps succeed, otherwise 0 with a log
    ''' entry.
    ''' </summary>
    Public Function LoadManagementArea(ByVal id As Integer) As Integer
        Dim res As Integer = 0
        ' Coil 329 is raised first. If that write does not return 1, no wait is attempted and 0 is
        ' returned.
        If WriteCoilFlagOn(id, 329) <> 1 Then
            ' MakeLogMsg receives the runtime type name, the current method's signature and the
            ' name of the failing coil step.
            MakeLogMsg(Me.GetType().ToString(), System.Reflection.MethodBase.GetCurrentMethod().ToString(), "WriteCoilFlagOn:" & "COIL_READ_MANAGEMENT_AREA")
        ElseIf WaitCoilFlagOff(id, 329) <> 1 Then
            ' This method never clears coil 329 itself, so after a failed wait the coil stays as
            ' the controller left it.
            MakeLogMsg(Me.GetType().ToString(), System.Reflection.MethodBase.GetCurrentMethod().ToString(), "WaitCoilFlagOff:" & "COIL_READ_MANAGEMENT_AREA")
        Else
            res = 1
        End If
        Return res
    End Function

    ''' <summary>
    ''' Returns Nothing until ReadProgParam has succeeded, and after that the entity from the latest
    ''' successful read.
    ''' </summary>
    Public Function Item() As ProgParamEntity
        ' The same object is returned on every call until the next successful read. Property
        ' changes made through it are therefore what WriteProgParam encodes later.
        Return pProgParam
    End Function

    ''' <summary>
    ''' Writes the entity from the last successful ReadProgParam to channel ch on the controller
    ''' read at that time (pID). ch may differ from the channel that was read, and the values then
    ''' go to ch. Returns 1 on success, -4 for ch outside 1..100, and -3 if nothing has been read.
    ''' It returns CheckFastenExecFlag's code when that code is not 1, and 0 on any other failure.
    ''' </summary>
    Public Function WriteProgParam(ByVal ch As Integer, Optional ByVal writeFlash As Boolean = True) As Integer
        ' The range check runs before the pID check, so an out-of-range ch returns -4 even when
        ' nothing has been read.
        If ch < 1 Or ch > 100 Then
            LogMessage = "CH No error. : ch=" & ch.ToString
            MakeLogMsg(Me.GetType().ToString(), System.Reflection.MethodBase.GetCurrentMethod().ToString(), "PARAM_ERR")
            Return -4
        End If

        ' pID stays -1 until ReadProgParam succeeds, so pProgParam is not used before it has been
        ' built.
        If pID = -1 Then
            LogMessage = "CH is not read. : ch=" & ch.ToString
            MakeLogMsg(Me.GetType().ToString(), System.Reflection.MethodBase.GetCurrentMethod().ToString(), "NOT_READ")
            ' This returns before any coil or register access.
            Return -3
        End If

        'Check Error Status
        Dim rtnCode As Integer = CheckFastenExecFlag(pID, False)
        ' Any code other than 1 from CheckFastenExecFlag goes straight back to the caller, so
        ' callers can see values other than 1, 0, -3 and -4.
        If rtnCode <> 1 Then
            LogMessage = "During the tightening error. : ch=" & ch.ToString
            MakeLogMsg(Me.GetType().ToString(), System.Reflection.MethodBase.GetCurrentMethod().ToString(), "CheckFastenExecFlag:Error:" & rtnCode.ToString)
            Return rtnCode
        End If

        ' This waits until coil 244 (COIL_WRITE_FAS_PARAM) is off, so this write does not overlap
        ' one already in progress.
        If WaitCoilFlagOff(pID, 244) <> 1 Then
            LogMessage = "While writing from a different. : ch=" & ch.ToString
            MakeLogMsg(Me.GetType().ToString(), System.Reflection.MethodBase.GetCurrentMethod().ToString(), "WaitCoilFlagOff:" & "COIL_WRITE_FAS_PARAM")
            ' On this path SetRegister has not run yet, so neither the image nor the controller
            ' has changed.
            Return 0
        End If

        ' SetRegister only fills the local register image; nothing reaches the controller until
        ' the multi-register writes below. If SetRegister returns False, the branch is skipped and
        ' the function returns 0, because the return value is never assigned.
        If pID >= 0 And pProgParam.SetRegister(pData, ch) Then
            ' Coil 328 (COIL_WRITE_MANAGEMENT_AREA) must be off before the easy pulse area is
            ' sent, so an earlier management-area write has finished.
            If WaitCoilFlagOff(pID, 328) <> 1 Then
                LogMessage = "While writing from a different. : ch=" & ch.ToString
                MakeLogMsg(Me.GetType().ToString(), System.Reflection.MethodBase.GetCurrentMethod().ToString(), "WaitCoilFlagOff:" & "COIL_WRITE_MANAGEMENT_AREA")
                ' By now SetRegister has already changed the image for ch, but nothing has been
                ' sent to the controller.
                Return 0
            End If
            ' Only this channel's four easy pulse registers are sent, the same slot ReadProgParam
            ' reads. For example, ch = 3 sends the four registers &H9B80..&H9B83.
            Dim sz As Integer = 4
            Dim addr As Integer = (ch - 1) * 8 + &H9B70
            ' The easy pulse area (&H25) is sent and, when writeFlash is set, coil 328 is raised
            ' before the program blocks are written. If a later block write fails, the easy pulse
            ' values have already been sent.
            If pMbHnr.WriteExtMemFileMulti(pID, &H25, addr, sz) Then
                If writeFlash Then
                    If WriteCoilFlagOn(pID, 328) <> 1 Then
                        LogMessage = "Fails to Easy pulse coil write. : ch=" & ch.ToString
                        MakeLogMsg(Me.GetType().ToString(), System.Reflection.MethodBase.GetCurrentMethod().ToString(), "WriteCoilFlagOn:" & "COIL_WRITE_MANAGEMENT_AREA")
                        ' At this point the easy pulse registers are already on the controller,
                        ' while block 1, block 2 and the name are not.
                        Return 0
                    End If
                End If
            Else
                ' A failed easy pulse write stops before any program block is sent.
                LogMessage = "Fails to Easy pulse write. : ch=" & ch.ToString
                MakeLogMsg(Me.GetType().ToString(), System.Reflection.MethodBase.GetCurrentMethod().ToString(), "Fails to Easy pulse write. : ch=" & ch.ToString)
                Return 0
            End If
            ' This is block 1 for ch. ch = 2 sends the 100 registers &H164..&H1C7 from the image
            ' that SetRegister just filled.
            sz = 100
            addr = (ch - 1) * &H64 + &H100
            If pMbHnr.WriteExtMemFileMulti(pID, 0, addr, sz) Then
                sz = 39
                ' This is block 2 for ch. ch = 2 sends the 39 registers &H27DE..&H2804, and the
                ' remaining 11 registers of the 50-wide slot are not sent.
                addr = (ch - 1) * &H32 + &H27AC
                If pMbHnr.WriteExtMemFileMulti(pID, 0, addr, sz) Then
                    sz = 13
                    ' This is the name slot for ch. ch = 2 sends &H600D..&H6019.
                    addr = (ch - 1) * 13 + &H6000
                    If pMbHnr.WriteExtMemFileMulti(pID, 0, addr, sz) Then
                        ' With writeFlash False, all four areas are written but coils 328 and 244
                        ' are never set.
                        If writeFlash Then
                            ' Coil 244 is raised only after all three blocks are written, so the
                            ' controller is signalled only once the block data is complete.
                            If WriteCoilFlagOn(pID, 244) <> 1 Then
                                LogMessage = "Fails to Program Parameter 1 coil write. : ch=" & ch.ToString
                                MakeLogMsg(Me.GetType().ToString(), System.Reflection.MethodBase.GetCurrentMethod().ToString(), "WriteCoilFlagOn:" & "COIL_WRITE_FAS_PARAM")
                                Return 0
                            End If
                        End If
                        ' The return value is set only here. Every failure branch below leaves it
                        ' at 0.
                        WriteProgParam = 1
                    Else
                        ' After a failed name write, blocks 1 and 2 are already sent and coil 244
                        ' is not raised. The function returns 0.
                        LogMessage = "Fails to Program Parameter name write. : ch=" & ch.ToString
                        MakeLogMsg(Me.GetType().ToString(), System.Reflection.MethodBase.GetCurrentMethod().ToString(), "Fails to Program Parameter name write. : ch=" & ch.ToString)
                    End If
                Else
                    ' Block 1 has been sent here, but block 2 and the name have not.
                    LogMessage = "Fails to Program Parameter 2 write. : ch=" & ch.ToString
                    MakeLogMsg(Me.GetType().ToString(), System.Reflection.MethodBase.GetCurrentMethod().ToString(), "Fails to Program Parameter 2 write. : ch=" & ch.ToString)
                End If
            Else
                ' Only the easy pulse slot has been sent here, plus coil 328 when writeFlash is
                ' True.
                LogMessage = "Fails to Program Parameter 1 write. : ch=" & ch.ToString
                MakeLogMsg(Me.GetType().ToString(), System.Reflection.MethodBase.GetCurrentMethod().ToString(), "Fails to Program Parameter 1 write. : ch=" & ch.ToString)
            End If
        Else
            ' When SetRegister fails, every write is skipped, the controller is unchanged and the
            ' function returns 0.
            LogMessage = "Fails to set Program Parameter. : ch=" & ch.ToString
            MakeLogMsg(Me.GetType().ToString(), System.Reflection.MethodBase.GetCurrentMethod().ToString(), "SetRegister:Error")
        End If
    End Function

    'Program Parameter
    Public Function InitProgParam(ByVal id As Integer) As Integer
        ' Resets the program parameters through a coil handshake. CheckFastenExecFlag must return
        ' 1, then COIL_LOCK is held while coil 241 and then coil 244 are each raised and waited
        ' off. It returns 1 on success, CheckFastenExecFlag's code when that is not 1, and 0 when
        ' any coil step fails. pProgParam and pID are not touched, so an entity read before the
        ' reset is still what a later WriteProgParam would send.
        Dim rtn As Integer

        ' This check runs before COIL_LOCK is raised, so a result other than 1 returns with no
        ' coil changed.
        rtn = CheckFastenExecFlag(id, False)
        If rtn <> 1 Then
            MakeLogMsg(Me.GetType().ToString(), System.Reflection.MethodBase.GetCurrentMethod().ToString(), "CheckFastenExecFlag:Error:" & rtn.ToString)
            Return rtn
        End If

        ' Coil 83 is raised before the reset coils and cleared only after them.
        If WriteCoilFlagOn(id, COIL_LOCK) <> 1 Then
            MakeLogMsg(Me.GetType().ToString(), System.Reflection.MethodBase.GetCurrentMethod().ToString(), "WriteCoilFlagOn:" & "COIL_LOCK")
            ' Nothing else has been set yet, so this path needs no cleanup.
            Return 0
        End If
        ' A parameter write already in progress (coil 244) must finish before the reset is
        ' requested.
        If WaitCoilFlagOff(id, 244) <> 1 Then
            MakeLogMsg(Me.GetType().ToString(), System.Reflection.MethodBase.GetCurrentMethod().ToString(), "WriteCoilFlagOff:" & "COIL_WRITE_FAS_PARAM")
            ' Every failure after COIL_LOCK is raised clears that coil before returning, and the
            ' result of the clearing call is ignored.
            WriteCoilFlagOff(id, COIL_LOCK)
            Return 0
        End If

        ' Coil 241 is raised and then waited on until the controller clears it. Coil 244 is then
        ' cycled the same way, after the reset has completed.
        If WriteCoilFlagOn(id, 241) <> 1 Then
            MakeLogMsg(Me.GetType().ToString(), System.Reflection.MethodBase.GetCurrentMethod().ToString(), "WriteCoilFlagOn:" & "COIL_INIT_FAS_PARAM")
            WriteCoilFlagOff(id, COIL_LOCK)
            Return 0
        End If
        If WaitCoilFlagOff(id, 241) <> 1 Then
            MakeLogMsg(Me.GetType().ToString(), System.Reflection.MethodBase.GetCurrentMethod().ToString(), "WriteCoilFlagOff:" & "COIL_INIT_FAS_PARAM")
            WriteCoilFlagOff(id, COIL_LOCK)
            Return 0
        End If
        If WriteCoilFlagOn(id, 244) <> 1 Then
            MakeLogMsg(Me.GetType().ToString(), System.Reflection.MethodBase.GetCurrentMethod().ToString(), "WriteCoilFlagOn:" & "COIL_WRITE_FAS_PARAM")
            WriteCoilFlagOff(id, COIL_LOCK)
            Return 0
        End If
        If WaitCoilFlagOff(id, 244) <> 1 Then
            MakeLogMsg(Me.GetType().ToString(), System.Reflection.MethodBase.GetCurrentMethod().ToString(), "WriteCoilFlagOff:" & "COIL_WRITE_FAS_PARAM")
            WriteCoilFlagOff(id, COIL_LOCK)
            Return 0
        End If

        ' Coil 83 is released last; a failed step above also releases it before returning.
        If WriteCoilFlagOff(id, COIL_LOCK) <> 1 Then
            ' All the reset steps have finished by now, yet a failure to clear COIL_LOCK still
            ' makes the method return 0.
            MakeLogMsg(Me.GetType().ToString(), System.Reflection.MethodBase.GetCurrentMethod().ToString(), "WriteCoilFlagOff:" & "COIL_LOCK")
            Return 0
        End If
        Return 1
    End Function
End Class
