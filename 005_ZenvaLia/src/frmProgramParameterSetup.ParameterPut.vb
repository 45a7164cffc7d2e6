' Copies a program's per-channel parameter records into a FarPoint spread sheet, with one column
' per channel and one fixed row per parameter, and decides which pulse-drive cells stay editable.
' progparaPut walks channel indexes 0 to 98. For each channel that use marks with 1 and whose
' MuChPara entry has iChannel 0, it calls progparaPutSub, which writes that channel into column
' idx + 3. Stored integers are scaled on the way in: torques by the spindle's torque divisor,
' torque rates by its rate divisor, and spans, angles and times by fixed factors. After filling,
' progparaPut passes the list of written channel numbers to setComboData and then shows exactly
' the columns it filled; PIdx, SIdx, blnPulseTool, blnPulseOnlyTool and blnPluseToolS1050P are
' read but not set here.
Imports FarPoint.Win.Spread
Imports FarPoint.Win
Imports FarPoint.Win.Spread.Model
Imports Microsoft.VisualBasic.FileIO.FileSystem
Imports ZenvaLia.CommDataAcquisition
Imports ZenvaLia.Models

Partial Public Class frmProgramParameterSetup
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Writes channel idx of Prog into sheet column idx + 3; every SetValue below takes the
    ''' parameter row first and this column second, so each parameter has a fixed row number. Rows
    ''' such as 3, 7, 16, 22 and 133 are never written by this method and keep whatever they held.
    ''' Values are divided on the way in, so a stored 125 with a divisor of 10.0 shows as 12.5.
    ''' </summary>
    Private Sub progparaPutSub(ByRef Prog As MdlHNRHeader.STR_PROGPARA, idx As Integer)
        Dim r As Integer
        Dim TorqueKeta As Double
        Dim TrqRateKeta As Double
        ' Channel columns start at 3, so channel index 0 lands in column 3 and index 98 in column
        ' 101; progparaPut uses the same offset when it shows and hides columns.
        r = idx + 3
        ' Divisor for every torque row below, taken from the current spindle; a stored torque is
        ' shown as stored / TorqueKeta.
        TorqueKeta = GetUnitKeta(GL_System.Project(PIdx).Spindle(SIdx))
        ' Separate divisor, used only for the torque-rate rows inside the inspection block at the
        ' end.
        TrqRateKeta = GetTrqRateUnitKeta(GL_System.Project(PIdx).Spindle(SIdx))
        ' Refreshes this form-level flag for the current spindle on each call; blnPulseTool,
        ' blnPulseOnlyTool and blnPluseToolS1050P are not set here and are read as they stand.
        blnPulseKinsiTool = IsPluseKinsiTool(GL_System.Project(PIdx).Spindle(SIdx))
        ' Values go through spdDataModelSheet while lock states go through FpSpread1_Sheet1.Cells,
        ' both addressed by the same (row, column) pair.
        With spdDataModelSheet
            'No
            .SetValue(1, r, Prog.CH(idx).No)
            ' Channel Name
            .SetValue(2, r, Prog.CH(idx).CH01_CHANNEL_NAME)
            ' Channel span
            .SetValue(4, r, Prog.CH(idx).CH01_00_CHANNEL_SPAN / 10.0)
            'Channel angle span
            .SetValue(5, r, Prog.CH(idx).CH01_01_CHANNEL_ANG_SPAN / 10.0)
            '4.Tool Moving
            '  Fastening Method
            .SetValue(6, r, Prog.CH(idx).CH01_02_FASTENING_METHOD)
            '5.Torque Setting
            '  Start Torque
            .SetValue(8, r, Prog.CH(idx).CH01_03_START_TRQ / TorqueKeta)
            '  Pulse Start.Torque
            .SetValue(9, r, Prog.CH(idx).CH01_04_PULSE_START_TRQ / TorqueKeta)
            '  Seat.Torque(Min)
            .SetValue(10, r, Prog.CH(idx).CH01_100_SEAT_TRQ_MIN / TorqueKeta)
            '  Seat.Torque
            .SetValue(11, r, Prog.CH(idx).CH01_05_SEAT_TRQ / TorqueKeta)
            '  Seat.Torque(Max)
            .SetValue(12, r, Prog.CH(idx).CH01_06_SEAT_TRQ_MAX / TorqueKeta)
            '  Angle.Start Torque(Min)
            .SetValue(13, r, Prog.CH(idx).CH01_101_ANG_START_TRQ_MIN / TorqueKeta)
            '  Angle.Start Torque
            .SetValue(14, r, Prog.CH(idx).CH01_07_ANGLE_START_TRQ / TorqueKeta)
            '  Angle.Start Torque(Max)
            .SetValue(15, r, Prog.CH(idx).CH01_102_ANG_START_TRQ_MAX / TorqueKeta)
            '  Final.Torque(Min)
            .SetValue(17, r, Prog.CH(idx).CH01_09_FINAL_TRQ_MIN / TorqueKeta)
            '  Final.Torque
            .SetValue(18, r, Prog.CH(idx).CH01_10_TARGET_TRQ / TorqueKeta)
            '  Final.Torque(Max)
            .SetValue(19, r, Prog.CH(idx).CH01_11_FINAL_TRQ_MAX / TorqueKeta)
            '  Peak.Torque(Min)
            .SetValue(20, r, Prog.CH(idx).CH01_12_PEAK_TRQ_MIN / TorqueKeta)
            '  Peak.Torque(Max)
            .SetValue(21, r, Prog.CH(idx).CH01_13_PEAK_TRQ_MAX / TorqueKeta)
            '  Runndown Angle
            .SetValue(23, r, Prog.CH(idx).CH01_94_RUNDOWN_ANGLE)
            '  Runndown Min
            .SetValue(24, r, Prog.CH(idx).CH01_95_RUNDOWN_ANGLE_MIN)
            '  Runndown Max
            .SetValue(25, r, Prog.CH(idx).CH01_96_RUNDOWN_ANGLE_MAX)
            '6.Angle Setting
            '  Final.Angle(Min)
            .SetValue(26, r, Prog.CH(idx).CH01_14_FINAL_ANGLE_MIN / 10.0)
            '  Final.Angle
            .SetValue(27, r, Prog.CH(idx).CH01_15_TARGET_ANGLE / 10.0)
            '  Final.Angle(Max)
            .SetValue(28, r, Prog.CH(idx).CH01_16_FINAL_ANGLE_MAX / 10.0)
            '7.Time Setting
            '  Socket.In Time
            .SetValue(30, r, Prog.CH(idx).CH01_32_SOCKET_IN_TIME / 10.0)
            '  Pre Seat .Torque Time
            .SetValue(31, r, Prog.CH(idx).CH01_33_PRE_SEAT_TRQ_TIME / 10.0)
            '  Final.Time (Min)
            .SetValue(32, r, Prog.CH(idx).CH01_34_FINAL_TIME_MIN / 10.0)
            '  Final.Time (Max)
            .SetValue(33, r, Prog.CH(idx).CH01_35_FINAL_TIME_MAX / 10.0)
            '  Total Time
            .SetValue(34, r, Prog.CH(idx).CH01_36_TOTAL_TIME / 10.0)
            '  Idle Time
            .SetValue(35, r, Prog.CH(idx).CH01_103_IDOLE_TIME / 10.0)
            '  Pause Time
            .SetValue(36, r, Prog.CH(idx).CH01_37_PAUSE_TIME / 10.0)
            '8.Speed Setting
            '  Socket In Speed
            .SetValue(38, r, Prog.CH(idx).CH01_38_SOCKE_IN_SPEED)
            '  First Speed
            .SetValue(39, r, Prog.CH(idx).CH01_39_FIRST_SPEED)
            '  Final Speed 
            .SetValue(40, r, Prog.CH(idx).CH01_40_FINAL_SPEED)
            '  High Speed Changer 1.Select
            .SetValue(41, r, Prog.CH(idx).CH01_41_HIGH_SPEED_SELECT)
            '  High Speed Changer 1.Value
            .SetValue(42, r, Prog.CH(idx).CH01_42_HIGH_SPEED)
            '  High Speed Changer 1.Rev
            .SetValue(43, r, Prog.CH(idx).CH01_43_HIGH_SPEED_REV)
            '  Low Speed Changer.Select
            .SetValue(44, r, Prog.CH(idx).CH01_44_LOW_SPEED_SELECT)
            '  Low Speed Changer.Value
            .SetValue(45, r, Prog.CH(idx).CH01_45_LOW_SPEED)
            '  Low Speed Changer.Torque
            .SetValue(46, r, Prog.CH(idx).CH01_46_LOW_SPEED_CHANGE_TRQ)
            'seat speed control point
            .SetValue(47, r, Prog.CH(idx).CH01_99_SEAT_SPEED_CONTROL_POINT)
            ' Seat Speed Control Slope
            .SetValue(48, r, Prog.CH(idx).CH01_131_SEAT_SPEED_CONTROL_SLOPE)
            '9.Drive Setting

            .SetValue(50, r, Prog.CH(idx).CH01_47_DRIVE_MODE_SELECT)
            ' Row 50 lock rule: when blnPulseKinsiTool is set the cell is always locked.
            ' Otherwise, if either pulse flag is set, the lock follows blnPulseTool, so a
            ' pulse-only tool without blnPulseTool stays unlocked. If none of the three flags is
            ' set, the cell keeps the lock state it already had.
            If blnPulseKinsiTool = True Then
                FpSpread1_Sheet1.Cells(50, r).Locked = True
            ElseIf blnPulseTool = True Or blnPulseOnlyTool = True Then
                FpSpread1_Sheet1.Cells(50, r).Locked = blnPulseTool
            End If
            ' Stop time is divided by 1000.0, so a stored 1500 shows as 1.5.
            .SetValue(51, r, Prog.CH(idx).CH01_48_STOP_TIME / 1000.0)
            ' Unlike row 50, there is no case that leaves the lock state as it was: outside the
            ' blnPulseKinsiTool case the lock always equals blnPulseTool.
            If blnPulseKinsiTool = True Then
                FpSpread1_Sheet1.Cells(51, r).Locked = True
            Else
                FpSpread1_Sheet1.Cells(51, r).Locked = blnPulseTool
            End If
            .SetValue(52, r, Prog.CH(idx).CH01_49_RUN_TIME / 1000.0)
            ' Row 52 adds an exception: when blnPluseToolS1050P is set, run time stays editable
            ' even if blnPulseTool would lock it, but blnPulseKinsiTool is checked first and still
            ' locks it.
            If blnPulseKinsiTool = True Then
                FpSpread1_Sheet1.Cells(52, r).Locked = True
            ElseIf blnPluseToolS1050P = True Then
                FpSpread1_Sheet1.Cells(52, r).Locked = False
            Else
                FpSpread1_Sheet1.Cells(52, r).Locked = blnPulseTool
            End If
            .SetValue(53, r, Prog.CH(idx).CH01_50_PULSE_LEVEL)
            ' Rows 53, 54, 60 to 65 and 68 hand their edit state to
            ' setSheetProgparaEnableByPulseKinsiTool with row, column and flag instead of setting
            ' Locked inline.
            setSheetProgparaEnableByPulseKinsiTool(r, 53, blnPulseKinsiTool)
            .SetValue(54, r, Prog.CH(idx).CH01_51_PULSE_COUNT)
            setSheetProgparaEnableByPulseKinsiTool(r, 54, blnPulseKinsiTool)
            '--------------------------------------------------------------------------------
            ' Drive Control Select
            .SetValue(55, r, Prog.CH(idx).CH01_52_DRIVE_CONTROL_SELECT)
            ' Drive control select ignores blnPulseKinsiTool; its lock depends on blnPulseTool
            ' alone.
            FpSpread1_Sheet1.Cells(55, r).Locked = blnPulseTool
            '--------------------------------------------------------------------------------
            ' First Slope
            .SetValue(56, r, Prog.CH(idx).CH01_53_FIRST_SLOPE)
            ' Drive Slope
            .SetValue(57, r, Prog.CH(idx).CH01_54_DRIVE_SLOPE)
            '--------------------------------------------------------------------------------
            ' End Pulse Torque
            .SetValue(58, r, Prog.CH(idx).CH01_55_D_END_TRQ)
            ' End Pulse Time
            .SetValue(59, r, Prog.CH(idx).CH01_56_D_END_TIME / 100.0)
            '--------------------------------------------------------------------------------
            ' Micro Pulse Select
            .SetValue(60, r, Prog.CH(idx).CH01_57_MICRO_PULSE_SELECT)
            setSheetProgparaEnableByPulseKinsiTool(r, 60, blnPulseKinsiTool)

            ' Micro Pulse Level
            .SetValue(61, r, Prog.CH(idx).CH01_58_MICRO_PULSE_LEVEL)
            setSheetProgparaEnableByPulseKinsiTool(r, 61, blnPulseKinsiTool)

            ' Micro Pulse CKG Torque
            .SetValue(62, r, Prog.CH(idx).CH01_59_MICRO_PULSE_CHG_TRQ)
            setSheetProgparaEnableByPulseKinsiTool(r, 62, blnPulseKinsiTool)

            ' Micro Pulse Slope
            .SetValue(63, r, Prog.CH(idx).CH01_60_MICRO_PULSE_SLOPE)
            ' Row 64 follows the same helper-based rule as the micro pulse rows above it.
            setSheetProgparaEnableByPulseKinsiTool(r, 63, blnPulseKinsiTool)
            '--------------------------------------------------------------------------------
            ' S1050P _End Pulse Modify
            .SetValue(64, r, Prog.CH(idx).CH01_132_END_PULSE_LEVEL)
            setSheetProgparaEnableByPulseKinsiTool(r, 64, blnPulseKinsiTool)
            '--------------------------------------------------------------------------------
            ' RVS_Pulse.Select
            .SetValue(65, r, Prog.CH(idx).CH01_61_RVS_PULSE_SELECT)
            setSheetProgparaEnableByPulseKinsiTool(r, 65, blnPulseKinsiTool)
            ' RVS_Pulse.OFF TIME
            .SetValue(66, r, Prog.CH(idx).CH01_62_RVS_PULSE_OFF_TIME / 1000.0)
            ' RVS pulse OFF time repeats the row 51 rule: locked for blnPulseKinsiTool, otherwise
            ' locked exactly when blnPulseTool is set.
            If blnPulseKinsiTool = True Then
                FpSpread1_Sheet1.Cells(66, r).Locked = True

            Else
                FpSpread1_Sheet1.Cells(66, r).Locked = blnPulseTool

            End If
            '  RVS_Pulse.ON TIME
            .SetValue(67, r, Prog.CH(idx).CH01_63_RVS_PULSE_ON_TIME / 1000.0)
            ' RVS pulse ON time repeats the row 52 rule, including the blnPluseToolS1050P
            ' exception that keeps it editable.
            If blnPulseKinsiTool = True Then
                FpSpread1_Sheet1.Cells(67, r).Locked = True

            ElseIf blnPluseToolS1050P = True Then
                FpSpread1_Sheet1.Cells(67, r).Locked = False

            Else
                FpSpread1_Sheet1.Cells(67, r).Locked = blnPulseTool

            End If
            ' RVS_Pulse.Level
            .SetValue(68, r, Prog.CH(idx).CH01_64_RVS_PULSE_LEVEL)
            setSheetProgparaEnableByPulseKinsiTool(r, 68, blnPulseKinsiTool)
            ' Current Limit
            .SetValue(69, r, Prog.CH(idx).CH01_65_CURRENT_LIMIT)
            '10.Step Control
            .SetValue(70, r, Prog.CH(idx).CH01_17_STEP_CONTROL)
            '11.Torque Control
            .SetValue(71, r, Prog.CH(idx).CH01_18_TRQ_RAMP)
            '12.Reverse Angle Setting
            '  Pulse Start.Trq
            .SetValue(73, r, Prog.CH(idx).CH01_111_R_ANG_PULSE_START_TORQUE / TorqueKeta)
            '  Start.Angle Torque
            .SetValue(74, r, Prog.CH(idx).CH01_112_R_ANG_ANGLE_START_TORQUE / TorqueKeta)
            '  Final.Min Torque
            .SetValue(75, r, Prog.CH(idx).CH01_113_R_ANG_FINAL_MIN_TRQUE / TorqueKeta)
            '  Final.Max Torque
            .SetValue(76, r, Prog.CH(idx).CH01_114_R_ANG_FINAL_MAX_TORQUE / TorqueKeta)
            '  Peak.Min Torque
            .SetValue(77, r, Prog.CH(idx).CH01_115_R_ANG_PEAK_MIN_TORQUE / TorqueKeta)
            '  Peak.Max Torque
            .SetValue(78, r, Prog.CH(idx).CH01_116_R_ANG_PEAK_MAX_TORQUE / TorqueKeta)
            '  Final.Angle
            .SetValue(79, r, Prog.CH(idx).CH01_117_R_ANG_FINAL_MIN_ANGLE / 10.0)
            '  Target Angle
            .SetValue(80, r, Prog.CH(idx).CH01_118_R_ANG_TARGET_ANGLE / 10.0)
            '  Final.Max Angle
            .SetValue(81, r, Prog.CH(idx).CH01_119_R_ANG_FINAL_MAX_ANGLE / 10.0)
            '  Reverse Speed
            .SetValue(82, r, Prog.CH(idx).CH01_120_R_ANG_SPEED)
            '  Reverse Slope
            .SetValue(83, r, Prog.CH(idx).CH01_121_R_ANG_SLOPE)
            '13.Self Tapping Setting
            '  Self Tap.Select
            .SetValue(85, r, Prog.CH(idx).CH01_104_SELF_TAP_SELECT)
            '  Self Tap.Interval
            .SetValue(86, r, Prog.CH(idx).CH01_105_SELF_TAP_INTERVAL)
            '  Self Tap Min
            .SetValue(87, r, Prog.CH(idx).CH01_107_SELF_TAP_MIN / TorqueKeta)
            '  Self Tap Max
            .SetValue(88, r, Prog.CH(idx).CH01_108_SELF_TAP_MAX / TorqueKeta)
            '14.Start Stall Monitoring
            '  Monitoring.Select
            .SetValue(89, r, Prog.CH(idx).CH01_66_S_MON_SELECT)
            '  Monitoring.Start Rev
            .SetValue(90, r, Prog.CH(idx).CH01_67_S_MON_START_REV)
            '  Monitoring.Monitor Rev
            .SetValue(91, r, Prog.CH(idx).CH01_68_S_MON_MONITOR_REV)
            '  Monitoring.Torque(Min)
            .SetValue(92, r, Prog.CH(idx).CH01_69_MONITOR_TRQ_MIN / TorqueKeta)
            '  Monitoring.Torque(Max)
            .SetValue(93, r, Prog.CH(idx).CH01_70_MONITOR_TRQ_MAX / TorqueKeta)
            '15.Fastening Stall Monitoring
            '  Monitoring.Select
            .SetValue(94, r, Prog.CH(idx).CH01_122_F_MON_SEL)
            '  Monitoring.Start Min Torque
            .SetValue(95, r, Prog.CH(idx).CH01_123_F_MON_START_MIN_TORQUE / TorqueKeta)
            '  Monitoring.Start Max Torque
            .SetValue(96, r, Prog.CH(idx).CH01_124_F_MON_START_MAX_TORQUE / TorqueKeta)
            '  Monitoring.End Min Torque
            .SetValue(97, r, Prog.CH(idx).CH01_125_F_MON_END_MIN_TORQUE / TorqueKeta)
            '  Monitoring.End Max Torque
            .SetValue(98, r, Prog.CH(idx).CH01_126_F_MON_END_MAX_TORQUE / TorqueKeta)
            '  Monitoring.Start Angle
            .SetValue(99, r, Prog.CH(idx).CH01_127_F_MON_START_ANGLE / 10.0)
            ' Monitoring_End Angle
            .SetValue(100, r, Prog.CH(idx).CH01_128_F_MON_END_ANGLE / 10.0)
            '16.Compensating
            .SetValue(101, r, Prog.CH(idx).CH01_109_COMPENSATE_SELECT)
            ' Compensate point is written as stored, with no divisor, like the current monitoring
            ' rows that follow.
            .SetValue(102, r, Prog.CH(idx).CH01_110_COMPENSATE_POINT)
            '17.Start Stall Current Monitoring
            'Monitoring.Select
            .SetValue(103, r, Prog.CH(idx).CH01_71_S_CUR_MON_SELECT)
            'Monitoring.Start Stall Current Monitoring
            .SetValue(104, r, Prog.CH(idx).CH01_72_S_CUR_MON_START_REV)
            'Monitoring.Start Stall Rev
            .SetValue(105, r, Prog.CH(idx).CH01_73_S_CUR_MON_REV)
            'Monitoring.Current min
            .SetValue(106, r, Prog.CH(idx).CH01_74_S_CUR_MON_MIN)
            'Monitoring.Stall Current Max
            .SetValue(107, r, Prog.CH(idx).CH01_75_S_CUR_MON_MAX)
            '18.Fastening Stall Current Monitoring
            'Monitoring.Select
            .SetValue(108, r, Prog.CH(idx).CH01_76_F_CUR_MON_SELECT)
            'Monitoring.Stall Current Min
            .SetValue(109, r, Prog.CH(idx).CH01_77_F_CUR_MON_MIN)
            'Monitoring.Stall Current Max
            .SetValue(110, r, Prog.CH(idx).CH01_78_F_CUR_MON_MAX)
            ' Rows 111 to 118 are copied as stored, with no scaling.
            .SetValue(111, r, Prog.CH(idx).CH01_133_UNDER_TARGET_TORQUE)
            'Release Start Trigger
            .SetValue(112, r, Prog.CH(idx).CH01_134_RELEASE_START_TRIGGER)
            ''count Method B
            .SetValue(113, r, Prog.CH(idx).CH01_97_COUNT_METHOD_B)

            'counting number
            .SetValue(114, r, Prog.CH(idx).CH01_80_COUNTER_NUMBER)
            'counter type
            .SetValue(115, r, Prog.CH(idx).CH01_79_COUNTER_TYPE)
            ''19.Tool Lock
            .SetValue(117, r, Prog.CH(idx).CH01_98_TOOL_LOCK)
            ''20.Fastening Direction
            .SetValue(118, r, Prog.CH(idx).CH01_82_DIRECTION)
            ''21.Statistical Monitor
            ''trend
            .SetValue(120, r, Prog.CH(idx).CH01_129_STAT_SELECT)
            ''trend moniotering
            .SetValue(121, r, Prog.CH(idx).CH01_83_TREND_MONITOR)
            ''Subgroup size
            .SetValue(122, r, Prog.CH(idx).CH01_130_STAT_SUBGROUP_SIZE)
            '   Sample Size
            .SetValue(123, r, Prog.CH(idx).CH01_84_SAMPLE_SIZE)
            '   X Torque
            .SetValue(124, r, Prog.CH(idx).CH01_85_X_TRQ_MIN / TorqueKeta)
            '   X Torque Max
            .SetValue(125, r, Prog.CH(idx).CH01_86_X_TRQ_MAX / TorqueKeta)
            '   X Angle Min
            .SetValue(126, r, Prog.CH(idx).CH01_87_X_ANG_MIN / 10.0)
            '   X Angle Max
            .SetValue(127, r, Prog.CH(idx).CH01_88_X_ANG_MAX / 10.0)
            '   R Torque
            .SetValue(128, r, Prog.CH(idx).CH01_89_R_TRQ_MIN / TorqueKeta)
            '   R Torque Max
            .SetValue(129, r, Prog.CH(idx).CH01_90_R_TRQ_MAX / TorqueKeta)
            '   R Angle Min
            .SetValue(130, r, Prog.CH(idx).CH01_91_R_ANG_MIN / 10.0)
            '   R Angle Max
            .SetValue(131, r, Prog.CH(idx).CH01_92_R_ANG_MAX / 10.0)
            '   Last Sample Data Out
            .SetValue(132, r, Prog.CH(idx).CH01_93_DATA_OUT)
            ' Row 138 is written out of row order, before the easy pulse rows 134 to 137; the
            ' order does not matter, because each call targets its own cell.
            .SetValue(138, r, Prog.CH(idx).CH01_138_LOGGER_PROHIBIT_DATA_OUT)
            'Easy pulse
            .SetValue(134, r, Prog.CH(idx).CH38_EASY_PULSE_MODE)
            ' Easy pulse values are copied as stored, with no scaling.
            .SetValue(135, r, Prog.CH(idx).CH38_EASY_PULSE_SOCKET_LENGTH)
            .SetValue(136, r, Prog.CH(idx).CH38_EASY_PULSE_JOINT)
            .SetValue(137, r, Prog.CH(idx).CH38_EASY_PULSE_OUTPUT_ADJUST)

            '_001_VER14_S2500_Inspection
            If _ModelFunctionLimit.ModeInspectionTorque = True AndAlso _
                                    isLiteMoreVer14(GL_System.Project(PIdx), 0, "") Then

                '4.12 16Ver Inspection
                .SetValue(140, r, Prog.CH(idx).CH01_08_SNUG_TRQ / TorqueKeta)
                ' This block runs only when the model allows inspection torque and isLiteMoreVer14
                ' passes for the project; otherwise rows 140 to 156 are left as they were. Target
                ' TR is divided by 10.0, while Target TR2 uses TrqRateKeta.
                .SetValue(141, r, Prog.CH(idx).P14_2_TARGET_TR / 10.0)
                ' TR2 here and the TR1, TR2 and BR limits below are divided by TrqRateKeta, while
                ' the filter and monitor angles are copied raw.
                .SetValue(142, r, Prog.CH(idx).P14_3_TARGET_TR2 / TrqRateKeta)

                'Application Target TR Apply Filter Angle
                .SetValue(143, r, Prog.CH(idx).P14_4_TARGET_TR_FILTER_ANG)

                'TR Select
                .SetValue(144, r, Prog.CH(idx).CH01_19_TR_SELECT)
                '  TR1 Filter Angle
                .SetValue(145, r, Prog.CH(idx).CH01_20_TR1_FILTER_ANGLE)
                '  TR2 Filter Angle
                .SetValue(146, r, Prog.CH(idx).CH01_21_TR2_FILTER_ANGLE)
                '  TR2 Monitor Angle
                .SetValue(147, r, Prog.CH(idx).CH01_22_TR2_MONITOR_ANGLE)
                '  TR1 Max
                .SetValue(148, r, Prog.CH(idx).CH01_24_TR1_MAX / TrqRateKeta)
                '  TR1 Min
                .SetValue(149, r, Prog.CH(idx).CH01_23_TR1_MIN / TrqRateKeta)
                '  TR2 Max
                .SetValue(150, r, Prog.CH(idx).CH01_26_TR2_MAX / TrqRateKeta)
                '  TR2 Min
                .SetValue(151, r, Prog.CH(idx).CH01_25_TR2_MIN / TrqRateKeta)
                '  BR Select
                .SetValue(152, r, Prog.CH(idx).CH01_27_BR_SELECT)
                '  BR Monitor Angle
                .SetValue(153, r, Prog.CH(idx).CH01_29_BR_MONITOR_ANGLE)
                '  BR Filter Angle
                .SetValue(154, r, Prog.CH(idx).CH01_28_BR_FILTER_ANGLE)
                '  BR Max
                .SetValue(155, r, Prog.CH(idx).CH01_31_BR_MAX / TrqRateKeta)
                '  BR Min
                .SetValue(156, r, Prog.CH(idx).CH01_30_BR_MIN / TrqRateKeta)

                '4.12 16Ver Inspection
            End If

        End With

    End Sub
    ''' <summary>
    ''' Fills the sheet for every usable channel, then shows only those channels' columns. A channel
    ''' counts as usable when use(idx) is 1 and its MuChPara entry on the current spindle has
    ''' iChannel 0. The same test is repeated in both loops, so the visible columns match the filled
    ''' ones.
    ''' </summary>
    Private Sub progparaPut(ByRef Prog As MdlHNRHeader.STR_PROGPARA, use() As Integer)
        ' Column of channel index 0; this must match the idx + 3 used in progparaPutSub.
        Dim iChannel As Integer = 3
        '(Channel No)
        Dim idx As Integer
        ' Holds 1-based channel numbers in the order found; 100 slots cover the at most 99 indexes
        ' the loop can add.
        Dim iChlSel(99) As Integer
        Dim iChlCnt As Integer = 0

        ' Indexes 0 to 98 cover 99 channels, so use and MuChPara each need at least 99 entries.
        For idx = 0 To 98

            ' VB And evaluates both sides, so MuChPara(idx) is read even when use(idx) is not 1.
            If use(idx) = 1 And GL_System.Project(PIdx).Spindle(SIdx).MuChPara(idx).iChannel = 0 Then
                ' Stored as idx + 1: with use(0) and use(2) set to 1, all other use entries 0, and
                ' both iChannel values 0, iChlSel starts {1, 3} and iChlCnt ends at 2.
                iChlSel(iChlCnt) = idx + 1
                iChlCnt += 1
                progparaPutSub(Prog, idx)
                ' Lets the form process pending window messages between channels, so the window
                ' keeps responding while up to 99 columns are filled.
                Application.DoEvents()
            End If

        Next
        ' Receives the whole array together with the count; slots from iChlCnt onward stay 0.
        setComboData(iChlSel, iChlCnt)

        ' Also hides columns left visible by an earlier call for channels that are now skipped. In
        ' the example above, columns 3 and 5 become visible and column 4 is hidden.
        For idx = 0 To 98

            If use(idx) = 1 And GL_System.Project(PIdx).Spindle(SIdx).MuChPara(idx).iChannel = 0 Then
                FpSpread1_Sheet1.Columns(iChannel + idx).Visible = True
            Else
                FpSpread1_Sheet1.Columns(iChannel + idx).Visible = False

            End If

        Next


    End Sub
  
End Class
