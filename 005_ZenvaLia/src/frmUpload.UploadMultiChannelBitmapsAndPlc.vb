' Sends edited channel settings and PLC ladder data from in-memory structures to the controller
' selected by id, using helper objects built on the form's pMbHnr. Each upload function follows
' the same pattern: build a helper, sometimes read the current record, copy fields into it, write,
' log the helper's LogMsg with gOutPutLog, and pass the result code through PortError before
' testing it against r.OK. Channel work covers array indices 0 to 98, which are sent as channel
' numbers 1 to 99, and touches only channels whose MuCh(n).Update is 1. The three bitmap functions
' share one string encoding of the use array. The PLC function places all of its writes between a
' sequence stop and a sequence start.
Option Strict Off
Option Explicit On

Imports Hnr2K
Imports Microsoft.VisualBasic.FileIO


Partial Public Class frmUpload
    Inherits System.Windows.Forms.Form

#Region "PRIVATE DECLARATION"

#End Region

#Region "UPLOAD PROCESSING"
    ''' <summary>
    ''' Uploads the program parameters of every channel flagged in MuCh, taking the values from
    ''' prog.CH(n). For each channel it reads the record, overwrites the Item fields and writes it
    ''' back, stopping at the first channel that fails. It returns r0, which is left at 0 when no
    ''' channel is flagged. Unlike uploadSpMultiCh, it does not clear the Update flags.
    ''' </summary>
    Private Function uploadSpProgMultiOnly(ByVal id As Integer, ByRef prog As STR_PROGPARA, ByVal use() As Integer, ByVal MuCh() As STR_MUCHPARA, ByVal blIsModeInspectionTorque As Boolean) As Integer
        ' Holds the result of the last channel processed. Each channel overwrites it, so after the
        ' loop it reflects only the final channel handled.
        Dim r0 As Integer = 0

        Dim r2 As Integer
        Dim updatemulti As Boolean

        '** UpdateのChをカウント
        Dim i As Integer
        ' Finds the 1-based number of the highest flagged channel. For example, if indices 2 and 7
        ' are flagged, i ends as 8. If no channel is flagged, i stays 0 and the loop below writes
        ' nothing.
        For n As Integer = 0 To 98
            If (MuCh(n).Update = 1) Then
                i = n + 1
            End If
        Next

        '--- PROGRAM PARAM
        Dim obj As New mbProgParam(Me.pMbHnr, blIsModeInspectionTorque, 1)
        ' Index n is sent to the controller as channel n + 1. The loop requires MuCh and prog.CH
        ' to have at least 99 elements.
        For n As Integer = 0 To 98
            If (MuCh(n).Update = 1) Then
                SetLogMessageSystemArea(GL_System.swLogMessage.Elapsed.ToString & " :   CH = " & (n + 1).ToString & " upload processing...")
                ' The current parameters are read first. Any Item field that is not assigned below
                ' keeps whatever the read left in it, so the write sends a mix of device values
                ' and edited values.
                r2 = obj.ReadProgParam(id, n + 1, False)
                r2 = PortError(r2, id, pname)
                ' The write is attempted only when this read succeeded. A failed read goes to the
                ' Else branch and ends the whole loop.
                If (r2 = r.OK) Then
                    ' Straight field-by-field copy from the channel's program structure into the
                    ' helper's Item. The source member names carry their own parameter numbers,
                    ' and a few targets pair with differently named sources (for example
                    ' CounterType and CountMethodB). Those pairs must be kept exactly as written
                    ' when fields are added or reordered.
                    obj.Item.ChannelName = prog.CH(n).CH01_CHANNEL_NAME
                    obj.Item.ChannelSpan = prog.CH(n).CH01_00_CHANNEL_SPAN
                    obj.Item.ChannelAngSpan = prog.CH(n).CH01_01_CHANNEL_ANG_SPAN
                    obj.Item.FastenMethod = prog.CH(n).CH01_02_FASTENING_METHOD
                    obj.Item.StartTrq = prog.CH(n).CH01_03_START_TRQ
                    obj.Item.PulseStartTrq = prog.CH(n).CH01_04_PULSE_START_TRQ
                    obj.Item.SeatTrq = prog.CH(n).CH01_05_SEAT_TRQ
                    obj.Item.SeatTrqMax = prog.CH(n).CH01_06_SEAT_TRQ_MAX
                    obj.Item.AngleStartTrq = prog.CH(n).CH01_07_ANGLE_START_TRQ
                    obj.Item.SnugTrq = prog.CH(n).CH01_08_SNUG_TRQ
                    obj.Item.FinalTrqMin = prog.CH(n).CH01_09_FINAL_TRQ_MIN
                    obj.Item.TargetTrq = prog.CH(n).CH01_10_TARGET_TRQ
                    obj.Item.FinalTrqMax = prog.CH(n).CH01_11_FINAL_TRQ_MAX
                    obj.Item.PeakTrqMin = prog.CH(n).CH01_12_PEAK_TRQ_MIN
                    obj.Item.PeakTrqMax = prog.CH(n).CH01_13_PEAK_TRQ_MAX
                    obj.Item.FinalAngleMin = prog.CH(n).CH01_14_FINAL_ANGLE_MIN
                    obj.Item.TargetAngle = prog.CH(n).CH01_15_TARGET_ANGLE
                    obj.Item.FinalAngleMax = prog.CH(n).CH01_16_FINAL_ANGLE_MAX
                    obj.Item.StepControl = prog.CH(n).CH01_17_STEP_CONTROL
                    obj.Item.TrqRamp = prog.CH(n).CH01_18_TRQ_RAMP
                    obj.Item.TRSelect = prog.CH(n).CH01_19_TR_SELECT
                    obj.Item.TR1FilterAngle = prog.CH(n).CH01_20_TR1_FILTER_ANGLE
                    obj.Item.TR2FilterAngle = prog.CH(n).CH01_21_TR2_FILTER_ANGLE
                    obj.Item.TR2MonitorAngle = prog.CH(n).CH01_22_TR2_MONITOR_ANGLE
                    obj.Item.TR1Min = prog.CH(n).CH01_23_TR1_MIN
                    obj.Item.TR1Max = prog.CH(n).CH01_24_TR1_MAX
                    obj.Item.TR2Min = prog.CH(n).CH01_25_TR2_MIN
                    obj.Item.TR2Max = prog.CH(n).CH01_26_TR2_MAX

                    obj.Item.BRSelect = prog.CH(n).CH01_27_BR_SELECT
                    obj.Item.BRFilterAngle = prog.CH(n).CH01_28_BR_FILTER_ANGLE
                    obj.Item.BRMonitorAngle = prog.CH(n).CH01_29_BR_MONITOR_ANGLE
                    obj.Item.BRMin = prog.CH(n).CH01_30_BR_MIN
                    obj.Item.BRMax = prog.CH(n).CH01_31_BR_MAX

                    obj.Item.SocketInTime = prog.CH(n).CH01_32_SOCKET_IN_TIME
                    obj.Item.PreSeatTrqTime = prog.CH(n).CH01_33_PRE_SEAT_TRQ_TIME
                    obj.Item.FinalTimeMin = prog.CH(n).CH01_34_FINAL_TIME_MIN
                    obj.Item.FinalTimeMax = prog.CH(n).CH01_35_FINAL_TIME_MAX
                    obj.Item.TotalTime = prog.CH(n).CH01_36_TOTAL_TIME
                    obj.Item.PauseTime = prog.CH(n).CH01_37_PAUSE_TIME


                    obj.Item.SocketInSpeed = prog.CH(n).CH01_38_SOCKE_IN_SPEED
                    obj.Item.FirstSpeed = prog.CH(n).CH01_39_FIRST_SPEED
                    obj.Item.FinalSpeed = prog.CH(n).CH01_40_FINAL_SPEED
                    obj.Item.HighSpeedSel = prog.CH(n).CH01_41_HIGH_SPEED_SELECT
                    obj.Item.HighSpeed = prog.CH(n).CH01_42_HIGH_SPEED
                    obj.Item.HighSpeedRev = prog.CH(n).CH01_43_HIGH_SPEED_REV
                    obj.Item.LowSpeedSel = prog.CH(n).CH01_44_LOW_SPEED_SELECT
                    obj.Item.LowSpeed = prog.CH(n).CH01_45_LOW_SPEED
                    obj.Item.LowSpeedChgTrq = prog.CH(n).CH01_46_LOW_SPEED_CHANGE_TRQ
                    obj.Item.DriveModeSel = prog.CH(n).CH01_47_DRIVE_MODE_SELECT
                    obj.Item.StopTime = prog.CH(n).CH01_48_STOP_TIME
                    obj.Item.RunTime = prog.CH(n).CH01_49_RUN_TIME
                    obj.Item.PulseLevel = prog.CH(n).CH01_50_PULSE_LEVEL
                    obj.Item.PulseCount = prog.CH(n).CH01_51_PULSE_COUNT
                    obj.Item.DriveControlSel = prog.CH(n).CH01_52_DRIVE_CONTROL_SELECT
                    obj.Item.FirstSlope = prog.CH(n).CH01_53_FIRST_SLOPE
                    obj.Item.DriveSlope = prog.CH(n).CH01_54_DRIVE_SLOPE
                    obj.Item.D_EndTrq = prog.CH(n).CH01_55_D_END_TRQ
                    obj.Item.D_EndTime = prog.CH(n).CH01_56_D_END_TIME
                    obj.Item.MicroPulseSel = prog.CH(n).CH01_57_MICRO_PULSE_SELECT
                    obj.Item.MicroPulseLevel = prog.CH(n).CH01_58_MICRO_PULSE_LEVEL
                    obj.Item.MicroPulseChgTrq = prog.CH(n).CH01_59_MICRO_PULSE_CHG_TRQ
                    obj.Item.MicroPulseSlope = prog.CH(n).CH01_60_MICRO_PULSE_SLOPE
                    obj.Item.EndPulseLevel = prog.CH(n).CH01_132_END_PULSE_LEVEL
                    obj.Item.RvsPulseSel = prog.CH(n).CH01_61_RVS_PULSE_SELECT
                    obj.Item.RvsPulseOffTime = prog.CH(n).CH01_62_RVS_PULSE_OFF_TIME
                    obj.Item.RvsPulseOnTime = prog.CH(n).CH01_63_RVS_PULSE_ON_TIME
                    obj.Item.RvsPulseLevel = prog.CH(n).CH01_64_RVS_PULSE_LEVEL
                    obj.Item.CurrentLimit = prog.CH(n).CH01_65_CURRENT_LIMIT

                    obj.Item.S_MonSel = prog.CH(n).CH01_66_S_MON_SELECT
                    obj.Item.S_MonStartRev = prog.CH(n).CH01_67_S_MON_START_REV
                    obj.Item.S_MonMonitorRev = prog.CH(n).CH01_68_S_MON_MONITOR_REV
                    obj.Item.MonitorTrqMin = prog.CH(n).CH01_69_MONITOR_TRQ_MIN
                    obj.Item.MonitorTrqMax = prog.CH(n).CH01_70_MONITOR_TRQ_MAX

                    obj.Item.S_CurMonSel = prog.CH(n).CH01_71_S_CUR_MON_SELECT
                    obj.Item.S_CurMonStartRev = prog.CH(n).CH01_72_S_CUR_MON_START_REV
                    obj.Item.S_CurMonRev = prog.CH(n).CH01_73_S_CUR_MON_REV
                    obj.Item.S_CurMonMin = prog.CH(n).CH01_74_S_CUR_MON_MIN
                    obj.Item.S_CurMonMax = prog.CH(n).CH01_75_S_CUR_MON_MAX
                    obj.Item.F_CurMonSel = prog.CH(n).CH01_76_F_CUR_MON_SELECT
                    obj.Item.F_CurMonMin = prog.CH(n).CH01_77_F_CUR_MON_MIN
                    obj.Item.F_CurMonMax = prog.CH(n).CH01_78_F_CUR_MON_MAX
                    obj.Item.UnderTargetTorque = prog.CH(n).CH01_133_UNDER_TARGET_TORQUE
                    obj.Item.ReleaseStartTrigger = prog.CH(n).CH01_134_RELEASE_START_TRIGGER
                    obj.Item.CounterType = prog.CH(n).CH01_97_COUNT_METHOD_B
                    obj.Item.CounterNumber = prog.CH(n).CH01_80_COUNTER_NUMBER
                    obj.Item.CounterMethodA = prog.CH(n).CH01_81_COUNTER_METHOD
                    obj.Item.Direction = prog.CH(n).CH01_82_DIRECTION
                    obj.Item.TrendMonitor = prog.CH(n).CH01_83_TREND_MONITOR
                    obj.Item.SampleSize = prog.CH(n).CH01_84_SAMPLE_SIZE
                    obj.Item.X_TrqMin = prog.CH(n).CH01_85_X_TRQ_MIN
                    obj.Item.X_TrqMax = prog.CH(n).CH01_86_X_TRQ_MAX
                    obj.Item.X_AngMin = prog.CH(n).CH01_87_X_ANG_MIN
                    obj.Item.X_AngMax = prog.CH(n).CH01_88_X_ANG_MAX
                    obj.Item.R_TrqMin = prog.CH(n).CH01_89_R_TRQ_MIN
                    obj.Item.R_TrqMax = prog.CH(n).CH01_90_R_TRQ_MAX
                    obj.Item.R_AngMin = prog.CH(n).CH01_91_R_ANG_MIN
                    obj.Item.R_AngMax = prog.CH(n).CH01_92_R_ANG_MAX
                    obj.Item.DataOut = prog.CH(n).CH01_93_DATA_OUT
                    obj.Item.RundownAng = prog.CH(n).CH01_94_RUNDOWN_ANGLE
                    obj.Item.RundownAngMin = prog.CH(n).CH01_95_RUNDOWN_ANGLE_MIN
                    obj.Item.RundownAngMax = prog.CH(n).CH01_96_RUNDOWN_ANGLE_MAX
                    obj.Item.CountMethodB = prog.CH(n).CH01_79_COUNTER_TYPE
                    obj.Item.ToolLock = prog.CH(n).CH01_98_TOOL_LOCK
                    obj.Item.SeatSpeedControlPoint = prog.CH(n).CH01_99_SEAT_SPEED_CONTROL_POINT
                    obj.Item.SeatTrqMin = prog.CH(n).CH01_100_SEAT_TRQ_MIN
                    obj.Item.AngStartTrqMin = prog.CH(n).CH01_101_ANG_START_TRQ_MIN
                    obj.Item.AngStartTrqMax = prog.CH(n).CH01_102_ANG_START_TRQ_MAX
                    obj.Item.IdleTime = prog.CH(n).CH01_103_IDOLE_TIME
                    obj.Item.SelfTapSelect = prog.CH(n).CH01_104_SELF_TAP_SELECT
                    obj.Item.SelfTapInterval = prog.CH(n).CH01_105_SELF_TAP_INTERVAL
                    obj.Item.SelfTapNum = prog.CH(n).CH01_106_SELF_TAP_NUM
                    obj.Item.SelfTapMin = prog.CH(n).CH01_107_SELF_TAP_MIN
                    obj.Item.SelfTapMax = prog.CH(n).CH01_108_SELF_TAP_MAX
                    obj.Item.CompensateSelect = prog.CH(n).CH01_109_COMPENSATE_SELECT
                    obj.Item.CompensatePoint = prog.CH(n).CH01_110_COMPENSATE_POINT
                    obj.Item.R_AngPlsStartTrq = prog.CH(n).CH01_111_R_ANG_PULSE_START_TORQUE
                    obj.Item.R_AngAngleTrq = prog.CH(n).CH01_112_R_ANG_ANGLE_START_TORQUE
                    obj.Item.R_AngFinalMinTrq = prog.CH(n).CH01_113_R_ANG_FINAL_MIN_TRQUE
                    obj.Item.R_AngFinalMaxTrq = prog.CH(n).CH01_114_R_ANG_FINAL_MAX_TORQUE
                    obj.Item.R_AngPeakMinTrq = prog.CH(n).CH01_115_R_ANG_PEAK_MIN_TORQUE
                    obj.Item.R_AngPeakMaxTrq = prog.CH(n).CH01_116_R_ANG_PEAK_MAX_TORQUE
                    obj.Item.R_AngFinalMinAngle = prog.CH(n).CH01_117_R_ANG_FINAL_MIN_ANGLE
                    obj.Item.R_AngTargetAngle = prog.CH(n).CH01_118_R_ANG_TARGET_ANGLE
                    obj.Item.R_AngFinalMaxAngle = prog.CH(n).CH01_119_R_ANG_FINAL_MAX_ANGLE
                    obj.Item.R_AngSpeed = prog.CH(n).CH01_120_R_ANG_SPEED
                    obj.Item.R_AngSlope = prog.CH(n).CH01_121_R_ANG_SLOPE
                    obj.Item.F_MonSel = prog.CH(n).CH01_122_F_MON_SEL
                    obj.Item.F_MonStartMinTrq = prog.CH(n).CH01_123_F_MON_START_MIN_TORQUE
                    obj.Item.F_MonStartMaxTrq = prog.CH(n).CH01_124_F_MON_START_MAX_TORQUE
                    obj.Item.F_MonEndMinTrq = prog.CH(n).CH01_125_F_MON_END_MIN_TORQUE
                    obj.Item.F_MonEndMaxTrq = prog.CH(n).CH01_126_F_MON_END_MAX_TORQUE
                    obj.Item.F_MonStartAngle = prog.CH(n).CH01_127_F_MON_START_ANGLE
                    obj.Item.F_MonEndAngle = prog.CH(n).CH01_128_F_MON_END_ANGLE
                    obj.Item.StatSelect = prog.CH(n).CH01_129_STAT_SELECT
                    obj.Item.StatSubGroupSize = prog.CH(n).CH01_130_STAT_SUBGROUP_SIZE
                    obj.Item.SeatSpeedControlSlope = prog.CH(n).CH01_131_SEAT_SPEED_CONTROL_SLOPE
                    obj.Item.EndPulseLevel = prog.CH(n).CH01_132_END_PULSE_LEVEL

                    ' The logger-prohibit field is copied only when the form-level
                    ' bUploadLoggerProhibit is set. Otherwise Item keeps the value from the read.
                    If bUploadLoggerProhibit Then
                        obj.Item.LoggerProhibitDataOut = prog.CH(n).CH01_138_LOGGER_PROHIBIT_DATA_OUT
                    End If
                    ' The three TargetTR fields are sent only in inspection-torque mode. This is
                    ' the same flag that was passed to the mbProgParam constructor.
                    If blIsModeInspectionTorque Then
                        obj.Item.TargetTR = prog.CH(n).P14_2_TARGET_TR
                        obj.Item.TargetTR2 = prog.CH(n).P14_3_TARGET_TR2
                        obj.Item.TargetTRFilterAng = prog.CH(n).P14_4_TARGET_TR_FILTER_ANG
                    End If
                    ' The easy-pulse fields are copied unconditionally, for every controller and
                    ' mode.
                    obj.Item.EasyPulseMode = prog.CH(n).CH38_EASY_PULSE_MODE

                    obj.Item.EasyPulseSocketLength = prog.CH(n).CH38_EASY_PULSE_SOCKET_LENGTH
                    obj.Item.EasyPulseJoint = prog.CH(n).CH38_EASY_PULSE_JOINT
                    obj.Item.EasyPulseOutputAdjust = prog.CH(n).CH38_EASY_PULSE_OUTPUT_ADJUST

                    '***************************
                    If i = n + 1 Then
                        ' Only the write of the last flagged channel (i from the first loop)
                        ' receives updatemulti = True. For example, with channels 3 and 8 flagged,
                        ' channel 3 is written with False and channel 8 with True.
                        updatemulti = True
                    Else
                        updatemulti = False
                    End If

                    ' Only the channel number is passed here. The controller id was given to
                    ' ReadProgParam just before, so the read must come first.
                    r2 = obj.WriteProgParam(n + 1, updatemulti)
                    gOutPutLog(obj.LogMsg)

                    r2 = PortError(r2, id, pname)

                    ' r0 takes the outcome of this write. The ERR case is handled by the check
                    ' after the If block, which ends the loop.
                    If r2 = r.OK Then
                        r0 = r.OK
                    Else
                        r0 = r.ERR
                    End If
                Else
                    ' When the read fails, the channel is not written at all, and the failure is
                    ' logged under the helper and method names.
                    r0 = r.ERR
                    gOutPutLog("mbProgParam", "ReadProgParam", "ReadError")
                End If
                ' On error, the helper's LogMessage is shown in the system area and the remaining
                ' flagged channels are skipped.
                If r0 <> r.OK Then
                    If (r0 = r.ERR) Then
                        SetLogMessageSystemArea(GL_System.swLogMessage.Elapsed.ToString & " : " & obj.LogMessage)
                        Exit For
                    End If
                End If
            End If
        Next

        ' Returns 0 if nothing was flagged. Otherwise it returns r.OK or r.ERR for the last
        ' channel attempted.
        Return r0
    End Function

    ''' <summary>
    ''' Uploads the multi-channel (stage) settings for each flagged channel, using the same read,
    ''' overwrite, write sequence as uploadSpProgMultiOnly. MuCh is ByRef, and after each successful
    ''' write that channel's Update flag is cleared. If a later channel fails, a retry therefore
    ''' resends only the channels that were not yet written.
    ''' </summary>
    Private Function uploadSpMultiCh(ByVal id As Integer, ByRef MuCh() As STR_MUCHPARA,
            ByVal use() As Integer) As Integer
        '***************************************************************************************************
        Dim updatemulti As Boolean

        Dim i As Integer
        Dim r2 As Integer

        '** UpdateのChをカウント
        Dim j As Integer
        ' j becomes the 1-based number of the highest flagged channel. Only that channel's write
        ' below gets updatemulti = True.
        For n As Integer = 0 To 98
            If (MuCh(n).Update = 1) Then
                j = n + 1
            End If
        Next

        Dim obj As New mbMultiCh(Me.pMbHnr, 1)

        Dim r0 As Integer = 0

        For n As Integer = 0 To 98
            If (MuCh(n).Update = 1) Then
                ' The read loads the channel's existing multi-channel record. Fields not assigned
                ' below keep the values that were read.
                r2 = obj.ReadMultiChParam(id, n + 1)
                r2 = PortError(r2, id, pname)
                If (r2 = r.OK) Then
                    ' An iChannel of 1 is sent as 0, and any other value is sent as &HFFFF.
                    If MuCh(n).iChannel = 1 Then
                        obj.Item.MultiChannel = 0
                    Else
                        obj.Item.MultiChannel = &HFFFF
                    End If

                    ' The structure's 0-based stage arrays (indices 0 to 7) fill Item's lists at
                    ' indices 1 to 8. MuCh(n).iStageCh and iStageTrq must each hold at least eight
                    ' entries.
                    For i = 0 To 7
                        obj.Item.StageList(i + 1) = MuCh(n).iStageCh(i)
                        obj.Item.TrqCurveStage1(i + 1) = MuCh(n).iStageTrq(i)
                    Next i
                    obj.Item.BatCount = MuCh(n).iBatCount
                    obj.Item.CounterType = MuCh(n).iBatCountMethod
                    obj.Item.BatSize = MuCh(n).iBatSize
                    obj.Item.ToolLock = MuCh(n).iToolLock
                    obj.Item.StopBwtweenStages = MuCh(n).iStageStop
                    ' iResult is positional: indices 0 to 8 map in order to the torque, angle,
                    ' rundown, self-tap, S_Mon, F_Mon, S_CurMon, F_CurMon and Stat result fields.
                    ' The array needs at least nine entries.
                    obj.Item.ResultTrq = MuCh(n).iResult(0)
                    obj.Item.ResultAng = MuCh(n).iResult(1)
                    obj.Item.ResultRundown = MuCh(n).iResult(2)
                    obj.Item.ResultSelfTap = MuCh(n).iResult(3)
                    obj.Item.ResultS_Mon = MuCh(n).iResult(4)
                    obj.Item.ResultF_Mon = MuCh(n).iResult(5)
                    obj.Item.ResultS_CurMon = MuCh(n).iResult(6)
                    obj.Item.ResultF_CurMon = MuCh(n).iResult(7)
                    obj.Item.ResultStat = MuCh(n).iResult(8)
                    obj.Item.DataOut = MuCh(n).iDataOut
                    ' As in the program upload, the logger-prohibit value is sent only when
                    ' bUploadLoggerProhibit is set.
                    If bUploadLoggerProhibit Then
                        obj.Item.LoggerProhibitDataOut = MuCh(n).iLoggerProhibitDataOut
                    End If


                    If j = n + 1 Then
                        updatemulti = True
                    Else
                        updatemulti = False
                    End If
                    ' Only the channel number is passed; the write relies on the id given to
                    ' ReadMultiChParam just before.
                    r2 = obj.WriteMultiChParam(n + 1, updatemulti)
                    gOutPutLog(obj.LogMsg)

                    r2 = PortError(r2, id, pname)

                    ' A failed write exits the loop at once, which also skips the Update reset
                    ' below, so this channel stays flagged.
                    If r2 = r.OK Then
                        r0 = r.OK
                    Else
                        r0 = r.ERR
                        Exit For
                    End If
                Else
                    ' A failed read also ends the loop. The channel is not written and its flag
                    ' stays set.
                    r0 = r.ERR
                    gOutPutLog("mbMultiCh", "ReadMultiChParam", "ReadError")
                    Exit For
                End If
                ' The Update flag is cleared only after a successful write. Because MuCh is ByRef,
                ' the caller sees the cleared flags.
                If (r0 = r.OK) Then
                    MuCh(n).Update = 0
                End If
            End If
        Next

        ' Returns 0 when no channel was flagged; otherwise r.OK if every flagged channel was
        ' written, else r.ERR.
        uploadSpMultiCh = r0
    End Function

    ''' <summary>
    ''' Writes the job bitmap built from the first 99 entries of use. It returns 0 on success and
    ''' r.ERR if the write's PortError result is not r.OK.
    ''' </summary>
    Private Function uploadSpJobBitmap(ByVal id As Integer, ByVal use() As Integer) As Integer
        '***************************************************************************************************
        Dim r0 As Integer = 0

        Dim r1 As Integer

        Dim usestr As String = ""

        ' Each Integer is appended as its decimal text, so entries of 0 or 1 give one character
        ' per channel. For example, use = {1,0,1,0,...} gives "1010...", 99 characters in all. use
        ' must have at least 99 elements.
        For n As Integer = 0 To 98
            usestr &= use(n)
        Next

        Dim obj As New mbChJobBitmap(pMbHnr, 1)

        ' The whole bitmap goes out in one call, so there is no per-channel loop or partial write
        ' to handle here.
        r1 = obj.WriteJobBitmap(id, usestr)
        gOutPutLog(obj.LogMsg)

        r1 = PortError(r1, id, pname)

        ' Only the PortError result is tested. The failure message is shown in the system area,
        ' while the helper's LogMsg has already been logged above.
        If r1 <> r.OK Then
            SetLogMessageSystemArea(GL_System.swLogMessage.Elapsed.ToString & " : Fails to Job bitmap write.")
            r0 = r.ERR
        End If

        ' r0 stays 0 unless the write failed.
        uploadSpJobBitmap = r0
    End Function

    ''' <summary>
    ''' Same encoding and flow as uploadSpJobBitmap, but the string is sent with WriteTraceJobBitmap
    ''' and failures show their own message. It returns 0 on success and r.ERR otherwise.
    ''' </summary>
    Private Function uploadSpTraceJobBitmap(ByVal id As Integer, ByVal use() As Integer) As Integer
        '***************************************************************************************************
        Dim r0 As Integer = 0

        Dim r1 As Integer

        Dim usestr As String = ""

        For n As Integer = 0 To 98
            usestr &= use(n)
        Next

        Dim obj As New mbChJobBitmap(pMbHnr, 1)

        ' usestr is built by the same loop as in uploadSpJobBitmap, so all three bitmap writes
        ' receive identically formatted strings for the same use array.
        r1 = obj.WriteTraceJobBitmap(id, usestr)
        gOutPutLog(obj.LogMsg)

        r1 = PortError(r1, id, pname)

        If r1 <> r.OK Then
            SetLogMessageSystemArea(GL_System.swLogMessage.Elapsed.ToString & " : Fails to Trace Job bitmap write.")
            r0 = r.ERR
        End If

        uploadSpTraceJobBitmap = r0
    End Function

    ''' <summary>
    ''' Third function with the same bitmap pattern, writing the string through WriteChBitmap. It
    ''' returns 0 on success and r.ERR on failure.
    ''' </summary>
    Private Function uploadSpChBitmap(ByVal id As Integer, ByVal use() As Integer) As Integer
        '***************************************************************************************************
        Dim r0 As Integer = 0
        Dim r1 As Integer

        Dim usestr As String = ""

        For n As Integer = 0 To 98
            usestr &= use(n)
        Next

        Dim obj As New mbChJobBitmap(pMbHnr, 1)

        ' The id goes to the write call itself. No read step comes before it, unlike in the
        ' channel parameter uploads.
        r1 = obj.WriteChBitmap(id, usestr)

        gOutPutLog(obj.LogMsg)

        r1 = PortError(r1, id, pname)
        If r1 <> r.OK Then
            SetLogMessageSystemArea(GL_System.swLogMessage.Elapsed.ToString & " : Fails to Channel bitmap write.")
            r0 = r.ERR
        End If

        uploadSpChBitmap = r0
    End Function

    ''' <summary>
    ''' Uploads PLC timer set values, comments, ladder image and ladder command, but only when
    ''' plc.LadderImageUpdate or plc.CommentUpdate is 1. It is ByRef so the two flags can be cleared
    ''' for the caller once everything has succeeded.
    ''' </summary>
    Private Function uploadSpPlcLadderData(ByRef pro As STR_PROJECT, ByVal id As Integer,
            ByRef plc As STR_PLCLADDER_DATA, ByRef spdl As STR_SPINDLE) As Integer
        '***************************************************************************************************
        Dim r1 As Integer
        ' Every Exit Function below returns this r.ERR. Only a full pass, or having nothing
        ' flagged, reaches the final Return 0.
        uploadSpPlcLadderData = r.ERR
        Dim comment As mbPlcLadder
        Dim commentArr As ArrayList
        ' With neither flag set, nothing is sent and the function returns 0.
        If plc.LadderImageUpdate = 1 Or plc.CommentUpdate = 1 Then
            SetLogMessageSystemArea(GL_System.swLogMessage.Elapsed.ToString & " : PLC ladder data upload processing...")
            gOutPutLog(Name, Reflection.MethodBase.GetCurrentMethod.ToString, "Upload PLC ladder start")
            comment = New mbPlcLadder(pMbHnr, 1)

            '    'Request "PLC sequence stop"
            r1 = comment.StopPlcSequence(id)
            ' The sequence stop must succeed before any data is written. Every failure after this
            ' point returns r.ERR without reaching StartPlcSequence further down.
            r1 = PortError(r1, id, pname)
            If r1 <> r.OK Then
                SetLogMessageSystemArea(GL_System.swLogMessage.Elapsed.ToString & " : Fails to PLC sequence stop.")
                gOutPutLog("mbPlcLadder", "StopPlcSequence", "COIL_SQ_STOP")
                Exit Function
            End If

            ' Timer set values are tied to the ladder-image flag, not to the comment flag. They
            ' are written before the comments and the image.
            If plc.LadderImageUpdate = 1 Then
                SetLogMessageSystemArea(GL_System.swLogMessage.Elapsed.ToString & " : PLC timer upload processing...")
                ' The helper receives a clone of the timer array, so it does not share the array
                ' instance held in plc.
                comment.PlcTimerSetVal = plc.PlcTimerSetVal.Clone
                r1 = comment.WritePlcTimerSetVal(id)
                gOutPutLog(comment.LogMsg)
                r1 = PortError(r1, id, pname)
                If r1 <> r.OK Then
                    SetLogMessageSystemArea(GL_System.swLogMessage.Elapsed.ToString & " : " & comment.LogMessage)
                    Exit Function
                End If
            End If

            ' Comments are written only when CommentUpdate is set, and independently of the ladder
            ' image.
            If plc.CommentUpdate = 1 Then
                SetLogMessageSystemArea(GL_System.swLogMessage.Elapsed.ToString & " : PLC ladder comment upload processing...")
                ' Commnt Arry Excludes D-common .
                commentArr = New ArrayList
                ' Does not include the comments of D-Common....
                If (isOverType4(spdl, pro.ControllerType) = False) Then
                    ' On controllers where isOverType4 is False, each comment is kept unless its
                    ' first four characters fall in one of three ranges. The test uses ordinary
                    ' string comparison, so every entry's ToString must be at least four
                    ' characters long or Substring throws.
                    For cnt As Integer = 0 To plc.PlcComment.Count - 1
                        ' For example, "11B3..." lies between "11A0" and "11C7" and is skipped,
                        ' "0415..." lies in "0400".."0427" and is skipped, and "1200..." matches
                        ' no range and is kept. Or and And do not short-circuit, so all six
                        ' comparisons are evaluated for each entry.
                        If ((plc.PlcComment(cnt).ToString.Substring(0, 4) >= "11A0" And plc.PlcComment(cnt).ToString.Substring(0, 4) <= "11C7") Or
                           (plc.PlcComment(cnt).ToString.Substring(0, 4) >= "0400" And plc.PlcComment(cnt).ToString.Substring(0, 4) <= "0427") Or
                           (plc.PlcComment(cnt).ToString.Substring(0, 4) >= "110A" And plc.PlcComment(cnt).ToString.Substring(0, 4) <= "110F")) Then
                            Continue For
                        Else
                            commentArr.Add(plc.PlcComment(cnt))
                        End If
                    Next cnt
                Else
                    ' On controllers where isOverType4 is True, the full comment list is sent
                    ' unfiltered, as a clone.
                    commentArr = plc.PlcComment.Clone
                End If
                ' Commnt Arry Excludes D-common .

                comment.CommentArr = commentArr.Clone
                ' The helper receives its own clone of commentArr before this write.
                r1 = comment.WriteComment(id)
                gOutPutLog(comment.LogMsg)
                r1 = PortError(r1, id, pname)
                If r1 <> r.OK Then
                    SetLogMessageSystemArea(GL_System.swLogMessage.Elapsed.ToString & " : " & comment.LogMessage)
                    Exit Function
                End If
            End If

            ' The ladder image is sent before the ladder command. Both are skipped when only the
            ' comments changed.
            If plc.LadderImageUpdate = 1 Then
                SetLogMessageSystemArea(GL_System.swLogMessage.Elapsed.ToString & " : PLC ladder image upload processing...")
                ' The image array is cloned into the helper, as with the timer and comment arrays.
                comment.LadderImageArr = plc.PlcLadderImage.Clone
                r1 = comment.WriteLadderImage(id, True)
                gOutPutLog(comment.LogMsg)
                r1 = PortError(r1, id, pname)
                If r1 <> r.OK Then
                    SetLogMessageSystemArea(GL_System.swLogMessage.Elapsed.ToString & " : " & comment.LogMessage)
                    Exit Function
                End If

                SetLogMessageSystemArea(GL_System.swLogMessage.Elapsed.ToString & " : PLC ladder command upload processing...")
                ' The command comes from plc.PlcLadderCommand and is passed straight to the write
                ' instead of through a helper property.
                r1 = comment.WriteLadderCommand(id, plc.PlcLadderCommand, True)
                gOutPutLog(comment.LogMsg)
                r1 = PortError(r1, id, pname)
                If r1 <> r.OK Then
                    SetLogMessageSystemArea(GL_System.swLogMessage.Elapsed.ToString & " : " & comment.LogMessage)
                    Exit Function
                End If
            End If

            ' Coil 328 is set on after every data write, and the next step waits for the same coil
            ' to turn off. This runs whether the comments, the image or both were sent.
            r1 = comment.WriteCoilFlagOn(id, 328)
            r1 = PortError(r1, id, pname)
            If r1 <> r.OK Then
                SetLogMessageSystemArea(GL_System.swLogMessage.Elapsed.ToString & " : Fails to  PLC ladder image coil write.(not ON)")
                gOutPutLog("mbStsCheck", "WriteCoilFlagOn", "COIL_WRITE_MANAGEMENT_AREA")
                Exit Function
            End If

            ' A failure of either coil step returns r.ERR before the sequence start.
            r1 = comment.WaitCoilFlagOff(id, 328)
            r1 = PortError(r1, id, pname)
            If r1 <> r.OK Then
                SetLogMessageSystemArea(GL_System.swLogMessage.Elapsed.ToString & " : Fails to  PLC ladder image coil write.(not OFF)")
                gOutPutLog("mbStsCheck", "WaitCoilFlagOff", "COIL_WRITE_MANAGEMENT_AREA")
                Exit Function
            End If

            'Request "PLC sequence start"
            r1 = comment.StartPlcSequence(id)
            ' The sequence is restarted only after all the writes and the coil step have
            ' succeeded.
            r1 = PortError(r1, id, pname)
            If r1 <> r.OK Then
                SetLogMessageSystemArea(GL_System.swLogMessage.Elapsed.ToString & " : Fails to PLC sequence start.")
                gOutPutLog("mbPlcLadder", "StartPlcSequence", "COIL_SQ_STOP")
                Exit Function
            End If

            ' The flags are cleared only here, after the restart succeeded. Any earlier failure
            ' leaves them set, so a later call sends the same data again.
            plc.LadderImageUpdate = 0
            plc.CommentUpdate = 0

            gOutPutLog(Name, Reflection.MethodBase.GetCurrentMethod.ToString, "Upload PLC ladder end")
        End If

        ' 0 is returned both when nothing was flagged and when the full upload succeeded.
        Return 0
    End Function


#End Region
End Class
