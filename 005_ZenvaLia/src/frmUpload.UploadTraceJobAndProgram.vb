' Uploads edited settings for one spindle to the device through two private functions of the form:
' uploadSpTraceJob sends trace job records and uploadSpProg sends channel program records. Both
' first find the highest entry flagged for upload. Then, for each flagged entry in order, they
' read its record from the device, fill the record's Item from the local structure and write it
' back, passing True as the second write argument only for that highest entry. Every read and
' write result passes through MdlHNRCommon.PortError, and only 1 counts as success. A successful
' entry has its Update flag cleared, the first failure stops the loop, and each function returns
' 1, -1, or 0 when nothing was flagged.
#Region "Imports"

Imports C1.Win.C1Chart
Imports System.Data.SQLite
Imports System.Windows.Forms
Imports Hnr2K

#End Region

Partial Public Class frmUpload
    Inherits System.Windows.Forms.Form

#Region "Variable宣言"
#End Region

#Region "■[ Private Function ]"
#Region "TRACEJOB情報を書き込む"
    ''' <summary>
    ''' Returns 0 when no job qualified, 1 when every qualifying job was read and written, and -1 at
    ''' the first failed read or write. Jobs after a failure are not touched and keep their Update
    ''' mark. Because spdl is ByRef, clearing Job(index).Update changes the caller's structure, so a
    ''' later call resends only what is still marked.
    ''' </summary>
    Private Function uploadSpTraceJob(ByRef spdl As MdlHNRHeader.STR_SPINDLE, ByVal use() As Integer) As Integer
        Dim ret_rdParam As Integer = 0
        Dim ret_wtParam As Integer = 0
        Dim objmbTraceJobParam As mbTraceJobParam
        Dim Adrs As Integer
        Dim JobCnt As Integer
        Dim Wti_flg As Boolean

        ' The spindle's parameter address is the target of every ReadJobParam call and is also
        ' handed to PortError with each result.
        Adrs = spdl.SysPara.S_PRM_CODE_ADDRESS  'スピンドルの設定値を取得
        With spdl.TraceJobPara

            ' ジョブ総数取得
            JobCnt = 0
            ' JobCnt becomes the 1-based number of the highest job that the loop below writes. For
            ' example, marks at index 4 and 10 give JobCnt = 11; with no mark and the clear flag
            ' False it stays 0, and with the clear flag True it is 99.
            For i As Integer = 0 To 98
                ' The clear flag is tested per index but is the same for all of them, so while it
                ' is True all 99 jobs qualify whatever their Update value. This function never
                ' resets it, so every call keeps rewriting all 99 until something else clears it.
                If .Job(i).Update = 1 Or spdl.TraceArmSysInfo.TCU_OFFSET_DATA_CLEAR_FLAG = True Then
                    JobCnt = i + 1
                End If
            Next i

            ' A single parameter object is reused for every job; its Item is refilled from the
            ' local job before each write.
            objmbTraceJobParam = New mbTraceJobParam(pMbHnr, 1)
            For index = 0 To 98
                ' This condition must stay identical to the one used for JobCnt. Otherwise JobCnt
                ' could name a job that is never written, and no write would get True.
                If .Job(index).Update = 1 Or spdl.TraceArmSysInfo.TCU_OFFSET_DATA_CLEAR_FLAG = True Then
                    '書込みパラメータセット
                    ret_wtParam = objmbTraceJobParam.ReadJobParam(Adrs, index + 1)
                    ' Jobs on the device are numbered from 1, so local index 0 is job 1.
                    ' ret_wtParam holds the read result here; only 1 lets the job be filled and
                    ' written.
                    ret_wtParam = MdlHNRCommon.PortError(ret_wtParam, Adrs, pname)
                    If ret_wtParam = 1 Then
                        'メンバ
                        objmbTraceJobParam.Item.JobName = .Job(index).JOB01_JOB_NAME
                        objmbTraceJobParam.Item.Seaquence = .Job(index).JOB01_SEAQUENCE
                        objmbTraceJobParam.Item.StartWaitTime = .Job(index).JOB01_START_WAIT_TIME
                        objmbTraceJobParam.Item.JobEndTime = .Job(index).JOB01_JOB_END_TIME
                        objmbTraceJobParam.Item.CountMethod = .Job(index).JOB01_COUNT_METHOD
                        objmbTraceJobParam.Item.LineControlSel = .Job(index).JOB01_LINE_CONTROL_SELECT
                        objmbTraceJobParam.Item.RepeatJob = .Job(index).JOB01_REPEAT_JOB
                        objmbTraceJobParam.Item.ToolLoosing = .Job(index).JOB01_TOOL_LOOSING
                        objmbTraceJobParam.Item.ToolLocked = .Job(index).JOB01_TOOL_LOCKED
                        objmbTraceJobParam.Item.EndPosition = .Job(index).JOB01_END_POSITION
                        objmbTraceJobParam.Item.PositionMonitor = .Job(index).JOB01_POSITION_MONITOR
                        ' メンバ
                        For ii = 0 To 62
                            ' Local steps are 0-based while Item.JobStep is addressed from 1, so
                            ' local steps 0 to 62 fill Item steps 1 to 63.
                            objmbTraceJobParam.Item.JobStep(ii + 1).Channel = .Job(index).JobStep(ii).JOB01_STEP01_CH
                            objmbTraceJobParam.Item.JobStep(ii + 1).Tolerance1 = .Job(index).JobStep(ii).JOB01_STEP01_TOLERANCE1
                            objmbTraceJobParam.Item.JobStep(ii + 1).Tolerance2 = .Job(index).JobStep(ii).JOB01_STEP01_TOLERANCE2
                            objmbTraceJobParam.Item.JobStep(ii + 1).PosX = .Job(index).JobStep(ii).JOB01_STEP01_XPOS
                            objmbTraceJobParam.Item.JobStep(ii + 1).PosY = .Job(index).JobStep(ii).JOB01_STEP01_YPOS
                            objmbTraceJobParam.Item.JobStep(ii + 1).PosZ = .Job(index).JobStep(ii).JOB01_STEP01_ZPOS
                        Next ii
                        ' 書込み処理
                        If JobCnt = (index + 1) Then
                            ' Only the highest qualifying job gets True. With marks at index 4 and
                            ' 10, JobCnt is 11, job 5 is written with False and job 11 with True.
                            Wti_flg = True
                        Else
                            Wti_flg = False
                        End If

                        ' The write's own log text is output whether or not the write succeeded;
                        ' the result is judged only after PortError.
                        ret_wtParam = objmbTraceJobParam.WriteJobParam(index + 1, Wti_flg)
                        gOutPutLog(objmbTraceJobParam.LogMsg)
                        ret_wtParam = MdlHNRCommon.PortError(ret_wtParam, Adrs, pname)
                        If ret_wtParam = 1 Then
                            ret_rdParam = 1
                        Else
                            ret_rdParam = -1
                            ' ログメッセージ設定
                            SetLogMessageSystemArea(GL_System.swLogMessage.Elapsed.ToString & " : " & objmbTraceJobParam.LogMessage)
                            Exit For
                        End If
                    Else
                        ret_rdParam = -1
                        ' A failed read is logged with gOutPutLog only; unlike a failed write,
                        ' nothing is sent to the system log area.
                        gOutPutLog("mbJobParam", "ReadJobParam", "ReadError")
                        Exit For
                    End If

                    If ret_rdParam = 1 Then
                        ' Update is cleared only after a confirmed write, so any job not written
                        ' successfully stays marked for the next upload.
                        .Job(index).Update = 0
                    End If

                End If
            Next index
        End With
        ' After a failure this holds -1, because the loop exits before another job can set it back
        ' to 1.
        Return ret_rdParam
    End Function

#End Region

#Region "PROG情報を書き込む"
    ''' <summary>
    ''' Uploads up to 99 channels of one program, using id as the device target for reads and
    ''' PortError. Returns 0 if no channel qualified, 1 if all qualifying channels were written, and
    ''' -1 at the first failed read or write. The inspection torque flag selects the parameter
    ''' object's mode and also decides whether the TargetTR values are copied.
    ''' </summary>
    Private Function uploadSpProg(ByVal id As Integer, ByRef prog As MdlHNRHeader.STR_PROGPARA, ByVal use() As Integer, _
                                  ByVal MuCh() As MdlHNRHeader.STR_MUCHPARA, ByVal blIsModeInspectionTorque As Boolean _
                                  ) As Integer
        ' Stays True only for the first ReadProgParam call of this upload and is lowered right
        ' after it, whatever the result.
        Dim first As Boolean = True
        Dim ret_rdParam As Integer = 0 '戻り値
        Dim ret_wtParam As Integer = 0 '戻り値
        Dim objmbProgParam As mbProgParam
        Dim CHs As Integer
        Dim Wti_flg As Boolean

        With prog
            For index = 0 To 98
                ' CHs becomes the 1-based number of the highest qualifying channel. For example,
                ' Update = 1 at index 2 and easy pulse mode 1 at index 7 give CHs = 8, while no
                ' qualifying channel leaves CHs at 0.
                If .CH(index).Update = 1 Or .CH(index).CH38_EASY_PULSE_MODE = 1 Then
                    CHs = index + 1
                End If
            Next
            ' One parameter object is created per upload and reused for every channel.
            objmbProgParam = New mbProgParam(pMbHnr, blIsModeInspectionTorque, 1)
            'CH毎にチェック
            For index = 0 To 98
                ' CHチェック用のUpdateが1の時とCH38_EASY_PULSE_MODEが1の時にライトする。
                If .CH(index).Update = 1 Or .CH(index).CH38_EASY_PULSE_MODE = 1 Then
                    ' A channel in easy pulse mode qualifies even with Update = 0. Because the
                    ' mode is not cleared here, such a channel is rewritten on every upload.
                    SetLogMessageSystemArea(GL_System.swLogMessage.Elapsed.ToString & " :   CH = " & (index + 1).ToString & " upload processing...") '2015/07/10
                    ''ログ領域へメッセージをセット
                    '読込みパラメータセット
                    ret_rdParam = objmbProgParam.ReadProgParam(id, index + 1, first)
                    ' Channels on the device are numbered from 1, so local index 0 is channel 1.
                    ret_rdParam = MdlHNRCommon.PortError(ret_rdParam, id, pname)
                    first = False
                    If ret_rdParam = 1 Then
                        'メンバ
                        objmbProgParam.Item.ChannelName = .CH(index).CH01_CHANNEL_NAME
                        objmbProgParam.Item.ChannelSpan = .CH(index).CH01_00_CHANNEL_SPAN
                        objmbProgParam.Item.ChannelAngSpan = .CH(index).CH01_01_CHANNEL_ANG_SPAN
                        objmbProgParam.Item.FastenMethod = .CH(index).CH01_02_FASTENING_METHOD
                        objmbProgParam.Item.StartTrq = .CH(index).CH01_03_START_TRQ
                        objmbProgParam.Item.PulseStartTrq = .CH(index).CH01_04_PULSE_START_TRQ
                        objmbProgParam.Item.SeatTrq = .CH(index).CH01_05_SEAT_TRQ
                        objmbProgParam.Item.SeatTrqMax = .CH(index).CH01_06_SEAT_TRQ_MAX
                        objmbProgParam.Item.AngleStartTrq = .CH(index).CH01_07_ANGLE_START_TRQ
                        objmbProgParam.Item.SnugTrq = .CH(index).CH01_08_SNUG_TRQ
                        objmbProgParam.Item.FinalTrqMin = .CH(index).CH01_09_FINAL_TRQ_MIN
                        objmbProgParam.Item.TargetTrq = .CH(index).CH01_10_TARGET_TRQ
                        objmbProgParam.Item.FinalTrqMax = .CH(index).CH01_11_FINAL_TRQ_MAX
                        objmbProgParam.Item.PeakTrqMin = .CH(index).CH01_12_PEAK_TRQ_MIN
                        objmbProgParam.Item.PeakTrqMax = .CH(index).CH01_13_PEAK_TRQ_MAX
                        objmbProgParam.Item.FinalAngleMin = .CH(index).CH01_14_FINAL_ANGLE_MIN
                        objmbProgParam.Item.TargetAngle = .CH(index).CH01_15_TARGET_ANGLE
                        objmbProgParam.Item.FinalAngleMax = .CH(index).CH01_16_FINAL_ANGLE_MAX
                        objmbProgParam.Item.StepControl = .CH(index).CH01_17_STEP_CONTROL
                        objmbProgParam.Item.TrqRamp = .CH(index).CH01_18_TRQ_RAMP
                        objmbProgParam.Item.TRSelect = .CH(index).CH01_19_TR_SELECT
                        objmbProgParam.Item.TR1FilterAngle = .CH(index).CH01_20_TR1_FILTER_ANGLE
                        objmbProgParam.Item.TR2FilterAngle = .CH(index).CH01_21_TR2_FILTER_ANGLE
                        objmbProgParam.Item.TR2MonitorAngle = .CH(index).CH01_22_TR2_MONITOR_ANGLE
                        objmbProgParam.Item.TR1Min = .CH(index).CH01_23_TR1_MIN
                        objmbProgParam.Item.TR1Max = .CH(index).CH01_24_TR1_MAX
                        objmbProgParam.Item.TR2Min = .CH(index).CH01_25_TR2_MIN
                        objmbProgParam.Item.TR2Max = .CH(index).CH01_26_TR2_MAX
                        objmbProgParam.Item.BRSelect = .CH(index).CH01_27_BR_SELECT
                        objmbProgParam.Item.BRFilterAngle = .CH(index).CH01_28_BR_FILTER_ANGLE
                        objmbProgParam.Item.BRMonitorAngle = .CH(index).CH01_29_BR_MONITOR_ANGLE
                        objmbProgParam.Item.BRMin = .CH(index).CH01_30_BR_MIN
                        objmbProgParam.Item.BRMax = .CH(index).CH01_31_BR_MAX
                        objmbProgParam.Item.SocketInTime = .CH(index).CH01_32_SOCKET_IN_TIME
                        objmbProgParam.Item.PreSeatTrqTime = .CH(index).CH01_33_PRE_SEAT_TRQ_TIME
                        objmbProgParam.Item.FinalTimeMin = .CH(index).CH01_34_FINAL_TIME_MIN
                        objmbProgParam.Item.FinalTimeMax = .CH(index).CH01_35_FINAL_TIME_MAX
                        objmbProgParam.Item.TotalTime = .CH(index).CH01_36_TOTAL_TIME
                        objmbProgParam.Item.PauseTime = .CH(index).CH01_37_PAUSE_TIME
                        objmbProgParam.Item.SocketInSpeed = .CH(index).CH01_38_SOCKE_IN_SPEED
                        objmbProgParam.Item.FirstSpeed = .CH(index).CH01_39_FIRST_SPEED
                        objmbProgParam.Item.FinalSpeed = .CH(index).CH01_40_FINAL_SPEED
                        objmbProgParam.Item.HighSpeedSel = .CH(index).CH01_41_HIGH_SPEED_SELECT
                        objmbProgParam.Item.HighSpeed = .CH(index).CH01_42_HIGH_SPEED
                        objmbProgParam.Item.HighSpeedRev = .CH(index).CH01_43_HIGH_SPEED_REV
                        objmbProgParam.Item.LowSpeedSel = .CH(index).CH01_44_LOW_SPEED_SELECT
                        objmbProgParam.Item.LowSpeed = .CH(index).CH01_45_LOW_SPEED
                        objmbProgParam.Item.LowSpeedChgTrq = .CH(index).CH01_46_LOW_SPEED_CHANGE_TRQ
                        objmbProgParam.Item.DriveModeSel = .CH(index).CH01_47_DRIVE_MODE_SELECT
                        objmbProgParam.Item.StopTime = .CH(index).CH01_48_STOP_TIME
                        objmbProgParam.Item.RunTime = .CH(index).CH01_49_RUN_TIME
                        objmbProgParam.Item.PulseLevel = .CH(index).CH01_50_PULSE_LEVEL
                        objmbProgParam.Item.PulseCount = .CH(index).CH01_51_PULSE_COUNT
                        objmbProgParam.Item.DriveControlSel = .CH(index).CH01_52_DRIVE_CONTROL_SELECT
                        objmbProgParam.Item.FirstSlope = .CH(index).CH01_53_FIRST_SLOPE
                        objmbProgParam.Item.DriveSlope = .CH(index).CH01_54_DRIVE_SLOPE
                        objmbProgParam.Item.D_EndTrq = .CH(index).CH01_55_D_END_TRQ
                        objmbProgParam.Item.D_EndTime = .CH(index).CH01_56_D_END_TIME
                        objmbProgParam.Item.MicroPulseSel = .CH(index).CH01_57_MICRO_PULSE_SELECT
                        objmbProgParam.Item.MicroPulseLevel = .CH(index).CH01_58_MICRO_PULSE_LEVEL
                        objmbProgParam.Item.MicroPulseChgTrq = .CH(index).CH01_59_MICRO_PULSE_CHG_TRQ
                        objmbProgParam.Item.MicroPulseSlope = .CH(index).CH01_60_MICRO_PULSE_SLOPE
                        objmbProgParam.Item.EndPulseLevel = .CH(index).CH01_132_END_PULSE_LEVEL
                        objmbProgParam.Item.RvsPulseSel = .CH(index).CH01_61_RVS_PULSE_SELECT
                        objmbProgParam.Item.RvsPulseOffTime = .CH(index).CH01_62_RVS_PULSE_OFF_TIME
                        objmbProgParam.Item.RvsPulseOnTime = .CH(index).CH01_63_RVS_PULSE_ON_TIME
                        objmbProgParam.Item.RvsPulseLevel = .CH(index).CH01_64_RVS_PULSE_LEVEL
                        objmbProgParam.Item.CurrentLimit = .CH(index).CH01_65_CURRENT_LIMIT
                        objmbProgParam.Item.S_MonSel = .CH(index).CH01_66_S_MON_SELECT
                        objmbProgParam.Item.S_MonStartRev = .CH(index).CH01_67_S_MON_START_REV
                        objmbProgParam.Item.S_MonMonitorRev = .CH(index).CH01_68_S_MON_MONITOR_REV
                        objmbProgParam.Item.MonitorTrqMin = .CH(index).CH01_69_MONITOR_TRQ_MIN
                        objmbProgParam.Item.MonitorTrqMax = .CH(index).CH01_70_MONITOR_TRQ_MAX
                        objmbProgParam.Item.S_CurMonSel = .CH(index).CH01_71_S_CUR_MON_SELECT
                        objmbProgParam.Item.S_CurMonStartRev = .CH(index).CH01_72_S_CUR_MON_START_REV
                        objmbProgParam.Item.S_CurMonRev = .CH(index).CH01_73_S_CUR_MON_REV
                        objmbProgParam.Item.S_CurMonMin = .CH(index).CH01_74_S_CUR_MON_MIN
                        objmbProgParam.Item.S_CurMonMax = .CH(index).CH01_75_S_CUR_MON_MAX
                        objmbProgParam.Item.F_CurMonSel = .CH(index).CH01_76_F_CUR_MON_SELECT
                        objmbProgParam.Item.F_CurMonMin = .CH(index).CH01_77_F_CUR_MON_MIN
                        objmbProgParam.Item.F_CurMonMax = .CH(index).CH01_78_F_CUR_MON_MAX

                        objmbProgParam.Item.UnderTargetTorque = .CH(index).CH01_133_UNDER_TARGET_TORQUE       '' V7.10.1.0⑧
                        objmbProgParam.Item.ReleaseStartTrigger = .CH(index).CH01_134_RELEASE_START_TRIGGER '' V7.10.1.0①

                        objmbProgParam.Item.CounterType = .CH(index).CH01_97_COUNT_METHOD_B
                        objmbProgParam.Item.CounterNumber = .CH(index).CH01_80_COUNTER_NUMBER
                        objmbProgParam.Item.CounterMethodA = .CH(index).CH01_81_COUNTER_METHOD
                        objmbProgParam.Item.Direction = .CH(index).CH01_82_DIRECTION
                        objmbProgParam.Item.TrendMonitor = .CH(index).CH01_83_TREND_MONITOR
                        objmbProgParam.Item.SampleSize = .CH(index).CH01_84_SAMPLE_SIZE
                        objmbProgParam.Item.X_TrqMin = .CH(index).CH01_85_X_TRQ_MIN
                        objmbProgParam.Item.X_TrqMax = .CH(index).CH01_86_X_TRQ_MAX
                        objmbProgParam.Item.X_AngMin = .CH(index).CH01_87_X_ANG_MIN
                        objmbProgParam.Item.X_AngMax = .CH(index).CH01_88_X_ANG_MAX
                        objmbProgParam.Item.R_TrqMin = .CH(index).CH01_89_R_TRQ_MIN
                        objmbProgParam.Item.R_TrqMax = .CH(index).CH01_90_R_TRQ_MAX
                        objmbProgParam.Item.R_AngMin = .CH(index).CH01_91_R_ANG_MIN
                        objmbProgParam.Item.R_AngMax = .CH(index).CH01_92_R_ANG_MAX
                        objmbProgParam.Item.DataOut = .CH(index).CH01_93_DATA_OUT
                        objmbProgParam.Item.RundownAng = .CH(index).CH01_94_RUNDOWN_ANGLE
                        objmbProgParam.Item.RundownAngMin = .CH(index).CH01_95_RUNDOWN_ANGLE_MIN
                        objmbProgParam.Item.RundownAngMax = .CH(index).CH01_96_RUNDOWN_ANGLE_MAX
                        objmbProgParam.Item.CountMethodB = .CH(index).CH01_79_COUNTER_TYPE
                        objmbProgParam.Item.ToolLock = .CH(index).CH01_98_TOOL_LOCK
                        objmbProgParam.Item.SeatSpeedControlPoint = .CH(index).CH01_99_SEAT_SPEED_CONTROL_POINT
                        objmbProgParam.Item.SeatTrqMin = .CH(index).CH01_100_SEAT_TRQ_MIN
                        objmbProgParam.Item.AngStartTrqMin = .CH(index).CH01_101_ANG_START_TRQ_MIN
                        objmbProgParam.Item.AngStartTrqMax = .CH(index).CH01_102_ANG_START_TRQ_MAX
                        objmbProgParam.Item.IdleTime = .CH(index).CH01_103_IDOLE_TIME
                        objmbProgParam.Item.SelfTapSelect = .CH(index).CH01_104_SELF_TAP_SELECT
                        objmbProgParam.Item.SelfTapInterval = .CH(index).CH01_105_SELF_TAP_INTERVAL
                        objmbProgParam.Item.SelfTapNum = .CH(index).CH01_106_SELF_TAP_NUM
                        objmbProgParam.Item.SelfTapMin = .CH(index).CH01_107_SELF_TAP_MIN
                        objmbProgParam.Item.SelfTapMax = .CH(index).CH01_108_SELF_TAP_MAX
                        objmbProgParam.Item.CompensateSelect = .CH(index).CH01_109_COMPENSATE_SELECT
                        objmbProgParam.Item.CompensatePoint = .CH(index).CH01_110_COMPENSATE_POINT
                        objmbProgParam.Item.R_AngPlsStartTrq = .CH(index).CH01_111_R_ANG_PULSE_START_TORQUE
                        objmbProgParam.Item.R_AngAngleTrq = .CH(index).CH01_112_R_ANG_ANGLE_START_TORQUE
                        objmbProgParam.Item.R_AngFinalMinTrq = .CH(index).CH01_113_R_ANG_FINAL_MIN_TRQUE
                        objmbProgParam.Item.R_AngFinalMaxTrq = .CH(index).CH01_114_R_ANG_FINAL_MAX_TORQUE
                        objmbProgParam.Item.R_AngPeakMinTrq = .CH(index).CH01_115_R_ANG_PEAK_MIN_TORQUE
                        objmbProgParam.Item.R_AngPeakMaxTrq = .CH(index).CH01_116_R_ANG_PEAK_MAX_TORQUE
                        objmbProgParam.Item.R_AngFinalMinAngle = .CH(index).CH01_117_R_ANG_FINAL_MIN_ANGLE
                        objmbProgParam.Item.R_AngTargetAngle = .CH(index).CH01_118_R_ANG_TARGET_ANGLE
                        objmbProgParam.Item.R_AngFinalMaxAngle = .CH(index).CH01_119_R_ANG_FINAL_MAX_ANGLE
                        objmbProgParam.Item.R_AngSpeed = .CH(index).CH01_120_R_ANG_SPEED
                        objmbProgParam.Item.R_AngSlope = .CH(index).CH01_121_R_ANG_SLOPE
                        objmbProgParam.Item.F_MonSel = .CH(index).CH01_122_F_MON_SEL
                        objmbProgParam.Item.F_MonStartMinTrq = .CH(index).CH01_123_F_MON_START_MIN_TORQUE
                        objmbProgParam.Item.F_MonStartMaxTrq = .CH(index).CH01_124_F_MON_START_MAX_TORQUE
                        objmbProgParam.Item.F_MonEndMinTrq = .CH(index).CH01_125_F_MON_END_MIN_TORQUE
                        objmbProgParam.Item.F_MonEndMaxTrq = .CH(index).CH01_126_F_MON_END_MAX_TORQUE
                        objmbProgParam.Item.F_MonStartAngle = .CH(index).CH01_127_F_MON_START_ANGLE
                        objmbProgParam.Item.F_MonEndAngle = .CH(index).CH01_128_F_MON_END_ANGLE
                        objmbProgParam.Item.StatSelect = .CH(index).CH01_129_STAT_SELECT
                        objmbProgParam.Item.StatSubGroupSize = .CH(index).CH01_130_STAT_SUBGROUP_SIZE
                        objmbProgParam.Item.SeatSpeedControlSlope = .CH(index).CH01_131_SEAT_SPEED_CONTROL_SLOPE

                        ' ver.3.8 2011.02.12
                        If (bUploadLoggerProhibit = True) Then
                            ' Depends on the form-level bUploadLoggerProhibit flag. When it is
                            ' False, this member is not assigned here.
                            objmbProgParam.Item.LoggerProhibitDataOut = .CH(index).CH01_138_LOGGER_PROHIBIT_DATA_OUT
                        End If

                        If blIsModeInspectionTorque = True Then
                            ' The three TargetTR values are copied only in inspection torque mode,
                            ' the same mode passed to the parameter object's constructor.
                            objmbProgParam.Item.TargetTR = .CH(index).P14_2_TARGET_TR
                            objmbProgParam.Item.TargetTR2 = .CH(index).P14_3_TARGET_TR2
                            objmbProgParam.Item.TargetTRFilterAng = .CH(index).P14_4_TARGET_TR_FILTER_ANG
                        End If

                        '.39BB-004 ADD_S 20140630
                        objmbProgParam.Item.EasyPulseMode = .CH(index).CH38_EASY_PULSE_MODE
                        ' The easy pulse values are assigned for every written channel, including
                        ' those whose easy pulse mode is 0.
                        objmbProgParam.Item.EasyPulseSocketLength = .CH(index).CH38_EASY_PULSE_SOCKET_LENGTH
                        objmbProgParam.Item.EasyPulseJoint = .CH(index).CH38_EASY_PULSE_JOINT
                        objmbProgParam.Item.EasyPulseOutputAdjust = .CH(index).CH38_EASY_PULSE_OUTPUT_ADJUST
                        '.39BB-004 ADD_E 20140630

                        '書込みパラメータセット
                        If CHs = index + 1 Then
                            ' As with trace jobs, only the highest qualifying channel (number CHs)
                            ' is written with True. For CHs = 8, channel 3 gets False and channel
                            ' 8 gets True.
                            Wti_flg = True
                        Else
                            Wti_flg = False
                        End If

                        ret_wtParam = objmbProgParam.WriteProgParam(index + 1, Wti_flg)
                        ' The write's log text is output before its result is checked.
                        gOutPutLog(objmbProgParam.LogMsg)
                        ret_wtParam = MdlHNRCommon.PortError(ret_wtParam, id, pname)
                        If (ret_wtParam = 1) Then
                            ret_rdParam = 1
                        Else
                            ' A failed write does not exit here. Both read and write failures
                            ' leave -1 for the check below, which handles them in one place.
                            ret_rdParam = -1
                        End If
                    Else
                        ret_rdParam = -1
                        gOutPutLog("mbProgParam", "ReadProgParam", "ReadError")
                    End If

                    If ret_rdParam = 1 Then
                        ' Update is cleared only after a successful write, so a failed channel
                        ' stays marked for the next upload.
                        .CH(index).Update = 0
                    ElseIf ret_rdParam = -1 Then
                        ' ログメッセージ設定
                        SetLogMessageSystemArea(GL_System.swLogMessage.Elapsed.ToString & " : " & objmbProgParam.LogMessage)
                        ' Both read and write failures reach this point: the parameter object's
                        ' message goes to the system log area and the remaining channels are
                        ' skipped. Those channels keep their Update mark.
                        Exit For
                    End If

                End If
            Next
        End With
        ' Holds the result of the last channel processed. Because the loop exits on the first -1,
        ' a 1 here means every qualifying channel was written.
        Return ret_rdParam
    End Function
#End Region
#End Region
End Class
