' Works out, for one program column of the parameter spreadsheet, which parameter rows may be
' edited, based on the values already entered in that column, chiefly the fastening method in row
' 6 and the drive control in row 50. setEnable_P02_FASTENING_METHOD is the entry point. It first
' applies one enable flag to large groups of rows, then narrows them per method, and then calls
' the smaller setEnable_ helpers, each of which reads one on/off switch row and enables or
' disables the rows that depend on it. Calls run in sequence and the last write to a row wins, so
' the call order decides the final state. setEnable_P02_FASTENING_METHOD_Sheet_EasyEdit applies a
' smaller version of the same rules to the easy-setting controls instead of to spreadsheet cells.
Option Strict Off
Option Explicit On
Imports ZenvaLia.Settings
Imports C1.Win.C1Chart.DataBinding
Imports ZenvaLia.Models
Imports ZenvaLia.frmProgramParameterSetup_Control
Imports ZenvaLia.MdlHNRHeader
Imports ZenvaLia.MdlFileAndCtrVer

Imports ElmeRio

Partial Public Class frmProgramParameterSetup
    Inherits System.Windows.Forms.Form

#Region " Variable "

#End Region


#Region " SpreadEditChangeEvent Enable_setting "

    'CListButton change Event
    Private Sub setEnable_P02_FASTENING_METHOD(ByVal idx As Integer)
        ' The program index maps to a spreadsheet column three to the right, so idx 0 reads and
        ' writes column 3 and idx 5 uses column 8; every helper below repeats this offset.
        Dim Ch As Integer
        Ch = idx + 3
        Dim en_FasteningMethod1 As en_FasteningMethod

        ' Row 6 holds the fastening method. With Option Strict Off, the Object returned by
        ' GetValue is converted to the enum implicitly.
        en_FasteningMethod1 = spdDataModelSheet.GetValue(6, Ch)

        Dim EnableCellStatus As Boolean

        'P04 Rumdown ANGLE
        If en_FasteningMethod1 = en_FasteningMethod.ReverseAngle Then
            EnableCellStatus = False
            ' For ReverseAngle, the drive-mode rules run before the blanket block below. Any of
            ' their rows that also appear in that block end up False. Only rows outside the block,
            ' such as 51–55, 82 and 94–100, keep what setEnable_P07_1_MODE set.
            setEnable_P07_1_MODE(idx)
        Else
            EnableCellStatus = True
        End If

        ' Blanket pass: every listed row gets the same flag, False for ReverseAngle and True for
        ' every other method. The later code in this method then narrows these rows for the other
        ' methods.
        setCellStatus_SpreadProgpara(8, Ch, EnableCellStatus) 'P04_RUNDOWN_STD_PRESS
        setCellStatus_SpreadProgpara(9, Ch, EnableCellStatus) 'P04_RUNDOWN_PRESS
        setCellStatus_SpreadProgpara(10, Ch, EnableCellStatus) 'P04_REVERCE_PRESS
        setCellStatus_SpreadProgpara(11, Ch, EnableCellStatus) 'P04_RUNDOWN_STD_SPEED
        setCellStatus_SpreadProgpara(12, Ch, EnableCellStatus) 'P04_RUNDOWN_SPEED
        setCellStatus_SpreadProgpara(13, Ch, EnableCellStatus) 'P04_INSPECT_SPEED
        setCellStatus_SpreadProgpara(14, Ch, EnableCellStatus) 'P04_LOOSEN_SPEED
        setCellStatus_SpreadProgpara(15, Ch, EnableCellStatus) 'P04_RESET_SPEED
        setCellStatus_SpreadProgpara(17, Ch, EnableCellStatus) 'P04_1_TRANSFER_FUNCTION
        setCellStatus_SpreadProgpara(18, Ch, EnableCellStatus) 'P04_1_RUNDOWN_SPEED
        setCellStatus_SpreadProgpara(19, Ch, EnableCellStatus) 'P04_1_RUNDOWN_ANGLE
        setCellStatus_SpreadProgpara(20, Ch, EnableCellStatus) 'P04_YIELD_STD_REF
        setCellStatus_SpreadProgpara(21, Ch, EnableCellStatus) 'P04_YIELD_STD_REF_PER
        setCellStatus_SpreadProgpara(23, Ch, EnableCellStatus) 'P04_1_RUNDOWN_STOP_SELECT
        setCellStatus_SpreadProgpara(24, Ch, EnableCellStatus) 'P04_1_RUNDOWN_ANGLE_STOP
        setCellStatus_SpreadProgpara(25, Ch, EnableCellStatus) 'P04_1_RUNDOWN_ANGLE_STOP_RETURN
        setCellStatus_SpreadProgpara(26, Ch, EnableCellStatus) 'P04_1_REVERCE_ANGLE
        setCellStatus_SpreadProgpara(27, Ch, EnableCellStatus) 'P04_1_YIELD_STOP_RETURN
        setCellStatus_SpreadProgpara(28, Ch, EnableCellStatus) 'P04_1_HOLD_ANGLE
        setCellStatus_SpreadProgpara(30, Ch, EnableCellStatus) 'P04_2_TRANSFER_FUNCTION
        setCellStatus_SpreadProgpara(31, Ch, EnableCellStatus) 'P04_2_RUNDOWN_SPEED

        'P06 SHIFT_PUT
        setCellStatus_SpreadProgpara(38, Ch, EnableCellStatus) 'P06_1_SP_FUNCTION
        setCellStatus_SpreadProgpara(39, Ch, EnableCellStatus) 'P06_2_SP_ANGLE
        setCellStatus_SpreadProgpara(40, Ch, EnableCellStatus) 'P06_3_SP_TRANSFER_TORQUE
        setCellStatus_SpreadProgpara(41, Ch, EnableCellStatus) 'P06_4_SP_HIGH_SPEED
        setCellStatus_SpreadProgpara(42, Ch, EnableCellStatus) 'P06_5_SP_HIGH_SPEED_STD_PRESS
        setCellStatus_SpreadProgpara(43, Ch, EnableCellStatus) 'P06_6_SP_HIGH_SPEED_PRESS
        setCellStatus_SpreadProgpara(44, Ch, EnableCellStatus) 'P06_8_TRANSFER_FUNCTION
        setCellStatus_SpreadProgpara(45, Ch, EnableCellStatus) 'P06_9_TIGHTENING_SPEED_STD_PRESS
        setCellStatus_SpreadProgpara(46, Ch, EnableCellStatus) 'P06_10_TIGHTENING_SPEED_PRESS
        setCellStatus_SpreadProgpara(47, Ch, EnableCellStatus) 'P06_1_1_ROWER_CYCLE_SELECT
        setCellStatus_SpreadProgpara(48, Ch, EnableCellStatus) 'P06_12_ROWER_CYCLE


        'P07 PUTSE PARAMETERTER

        setCellStatus_SpreadProgpara(56, Ch, EnableCellStatus) 'P07_2_TRANSFER_FUNCTION
        setCellStatus_SpreadProgpara(57, Ch, EnableCellStatus) 'P07_3_PUT_FINAL_TIGHTENING_PERIOD
        setCellStatus_SpreadProgpara(58, Ch, EnableCellStatus) 'P07_3_1_TRANSFER_FUNCTION
        setCellStatus_SpreadProgpara(59, Ch, EnableCellStatus) 'P07_3_2_STANDAND_TIGHTENING_PERIOD
        setCellStatus_SpreadProgpara(60, Ch, EnableCellStatus) 'P07_4_TRANSFER_FUNCTION
        setCellStatus_SpreadProgpara(61, Ch, EnableCellStatus) 'P07_5_MICRO_PULSE_NUMBER
        setCellStatus_SpreadProgpara(62, Ch, EnableCellStatus) 'P07_6_MICRO_LOOSEN_PERIOD
        setCellStatus_SpreadProgpara(63, Ch, EnableCellStatus) 'P07_5_1_TRANSFER_FUNCTION
        setCellStatus_SpreadProgpara(64, Ch, EnableCellStatus) 'P07_6_1_MICRO_LOOSEN_NUMBER
        setCellStatus_SpreadProgpara(65, Ch, EnableCellStatus) 'P07_7_TRANSFER_FUNCTION
        setCellStatus_SpreadProgpara(66, Ch, EnableCellStatus) 'P07_7_1_PULSE_NUMBER_CYCLE_SELECT
        setCellStatus_SpreadProgpara(67, Ch, EnableCellStatus) 'P07_8_PULSE_NUMBER_CYCLE
        setCellStatus_SpreadProgpara(68, Ch, EnableCellStatus) 'P07_7_RETURN_PERIOD
        setCellStatus_SpreadProgpara(69, Ch, EnableCellStatus)

        'SELF MODE SETTING
        setCellStatus_SpreadProgpara(85, Ch, EnableCellStatus) 'P09_1_SELF_TAP_SELECT
        setCellStatus_SpreadProgpara(86, Ch, EnableCellStatus) 'P09_1_1_SELF_MIN_TORQUE
        setCellStatus_SpreadProgpara(87, Ch, EnableCellStatus) 'P09_1_2_SELF_MAX_TORQUE
        setCellStatus_SpreadProgpara(88, Ch, EnableCellStatus) 'P09_1_3_SELF_NORMARL_MAX_ANGLE
        setCellStatus_SpreadProgpara(89, Ch, EnableCellStatus)  'P09_2_S_MONITOR
        setCellStatus_SpreadProgpara(90, Ch, EnableCellStatus)  'P09_2_1_S_MIN_TORQUE
        setCellStatus_SpreadProgpara(91, Ch, EnableCellStatus)  'P09_2_2_S_MAX_TORQUE
        setCellStatus_SpreadProgpara(92, Ch, EnableCellStatus) 'P09_2_3_S_MAX_ANGLE
        setCellStatus_SpreadProgpara(93, Ch, EnableCellStatus) 'P09_2_4_S_MAX_TIME

        setCellStatus_SpreadProgpara(101, Ch, EnableCellStatus) 'P09_4_COMPENSATE_SELECT
        setCellStatus_SpreadProgpara(102, Ch, EnableCellStatus) 'P09_4_compensate_condition
        setCellStatus_SpreadProgpara(103, Ch, EnableCellStatus) 'P09_5_S_CURRENT_MONITOR
        setCellStatus_SpreadProgpara(104, Ch, EnableCellStatus) 'P09_5_1_S_CURRENT_MIN
        setCellStatus_SpreadProgpara(105, Ch, EnableCellStatus) 'P09_5_2_S_CURRENT_MAX
        setCellStatus_SpreadProgpara(106, Ch, EnableCellStatus) 'P09_5_3_S_CURRENT_MAX_ANGLE
        setCellStatus_SpreadProgpara(107, Ch, EnableCellStatus) 'P09_5_4_S_CURRENT_MAX_TIME
        setCellStatus_SpreadProgpara(111, Ch, EnableCellStatus) 'Manual Return Off

        '반력 프로그램조건 추가
        setCellStatus_SpreadProgpara(140, Ch, EnableCellStatus) 'Rtorque pulse

        ' Rows 74–81 take the inverse flag, so they are editable only when the method is
        ' ReverseAngle.
        setCellStatus_SpreadProgpara(74, Ch, Not (EnableCellStatus)) 'P10_1_a_INSULATION
        setCellStatus_SpreadProgpara(75, Ch, Not (EnableCellStatus)) 'P10_1_a1_DO_MODE
        setCellStatus_SpreadProgpara(76, Ch, Not (EnableCellStatus)) 'P10_1_a2_DO_TIME
        setCellStatus_SpreadProgpara(77, Ch, Not (EnableCellStatus)) 'P10_1_b_INSULATION
        setCellStatus_SpreadProgpara(78, Ch, Not (EnableCellStatus)) 'P10_1_b1_DO_MODE
        setCellStatus_SpreadProgpara(79, Ch, Not (EnableCellStatus)) 'P10_1_b2_DO_TIME
        setCellStatus_SpreadProgpara(80, Ch, Not (EnableCellStatus)) 'P10_1_c_INSULATION
        setCellStatus_SpreadProgpara(81, Ch, Not (EnableCellStatus)) 'P10_1_c1_DO_MODE
        ' Row 82 needs both ReverseAngle and Direct drive, so it is handled separately rather than
        ' inverted with its neighbours.
        setEnable_P08_9_SPEED(idx)

        setCellStatus_SpreadProgpara(83, Ch, Not (EnableCellStatus)) 'P10_1_c3_01_DO_CHECK

        'Strong insight임시로 20140116
        If en_FasteningMethod1 <> en_FasteningMethod.ReverseAngle Then
            ' Second pass for methods other than ReverseAngle: it overrides parts of the blanket
            ' True. For example, Torque turns rows 13–15, 26, 28 and 94–100 back off.
            If en_FasteningMethod1 = en_FasteningMethod.Torque Then
                EnableCellStatus = False
            Else
                EnableCellStatus = True
            End If
            setCellStatus_SpreadProgpara(13, Ch, EnableCellStatus) 'P04_INSPECT_SPEED
            setCellStatus_SpreadProgpara(14, Ch, EnableCellStatus) 'P04_LOOSEN_SPEED
            setCellStatus_SpreadProgpara(15, Ch, EnableCellStatus) 'P04_RESET_SPEED
            setCellStatus_SpreadProgpara(26, Ch, EnableCellStatus) 'P04_1_REVERCE_ANGLE
            setCellStatus_SpreadProgpara(28, Ch, EnableCellStatus) 'P04_1_HOLD_ANGLE
            ' Rows 94–100 are set here only provisionally. setEnable_P09_3_F_MONITOR runs later in
            ' this method and recomputes them from the drive control and the row 94 switch.
            setCellStatus_SpreadProgpara(94, Ch, EnableCellStatus) 'P09_3_F_MONITOR
            setCellStatus_SpreadProgpara(95, Ch, EnableCellStatus) 'P09_3_1_F_MIN_TORQUE
            setCellStatus_SpreadProgpara(96, Ch, EnableCellStatus) 'P09_3_2_F_MAX_TORQUE
            setCellStatus_SpreadProgpara(97, Ch, EnableCellStatus) 'P09_3_3_F_MAX_ANGLE
            setCellStatus_SpreadProgpara(98, Ch, EnableCellStatus) 'P09_3_4_F_MAX_TIME
            setCellStatus_SpreadProgpara(99, Ch, EnableCellStatus) 'P09_3_5_F_MAX_ANGLE_RETURN_FUNCTION
            setCellStatus_SpreadProgpara(100, Ch, EnableCellStatus) 'P09_3_6_F_MAX_ANGLE_RETURN_ANGLE

            ' For example, Yield gives False here, so rows 20 and 21 lock, while Angle or iTorque
            ' leave them editable.
            If en_FasteningMethod1 = en_FasteningMethod.Torque _
            Or en_FasteningMethod1 = en_FasteningMethod.TorqueAngleMonitor _
            Or en_FasteningMethod1 = en_FasteningMethod.Yield _
            Or en_FasteningMethod1 = en_FasteningMethod.YieldAngle Then
                EnableCellStatus = False
            Else
                EnableCellStatus = True
            End If
            setCellStatus_SpreadProgpara(20, Ch, EnableCellStatus) 'P04_YIELD_STD_REF
            setCellStatus_SpreadProgpara(21, Ch, EnableCellStatus) 'P04_YIELD_STD_REF_PER

            ' Row 27 is narrower than rows 20–21: only Torque and TorqueAngleMonitor lock it, and
            ' Yield keeps it editable.
            If en_FasteningMethod1 = en_FasteningMethod.Torque _
            Or en_FasteningMethod1 = en_FasteningMethod.TorqueAngleMonitor Then
                EnableCellStatus = False
            Else
                EnableCellStatus = True
            End If
            setCellStatus_SpreadProgpara(27, Ch, EnableCellStatus) 'P04_1_YIELD_STOP_RETURN

            ' Angle locks row 18, and the same flag is reused for row 111 two lines below.
            If en_FasteningMethod1 = en_FasteningMethod.Angle Then
                EnableCellStatus = False
            Else
                EnableCellStatus = True
            End If
            setCellStatus_SpreadProgpara(18, Ch, EnableCellStatus) 'P04_1_RUNDOWN_SPEED

            setCellStatus_SpreadProgpara(111, Ch, EnableCellStatus) 'Manual Return Off

            ' The drive-mode rules run again after the blanket True, so rows that depend on Direct
            ' versus non-Direct drive end with the drive-specific state rather than plain True.
            setEnable_P07_1_MODE(idx)

            ' Each of these helpers reads one switch row and enables its dependent rows only when
            ' that switch is not swOff. They must come after the blanket True, or the True would
            ' reopen rows whose switch is off.
            setEnable_P04_1_RUNDOWN_ANGLE(idx)
            setEnable_P06_4_SP_HIGH_SPEED(idx)
            setEnable_P09_1_SELF_TAP_SELECT(idx)
            setEnable_P09_2_S_MONITOR(idx)
            setEnable_P09_5_S_CURRENT_MONITOR(idx)

        End If


        If en_FasteningMethod1 <> en_FasteningMethod.Torque Then
            setEnable_P09_3_F_MONITOR(idx)
        End If

        ' The inspection-torque rows 141–156 are touched only when the model limit flag and the
        ' isLiteMoreVer14 check both hold. Otherwise this method leaves them as they were.
        If _ModelFunctionLimit.ModeInspectionTorque Then
            '(경도브릭보다 최신인지 확인) : P06->P07->P05->P14
            If isLiteMoreVer14(GL_System.Project(PIdx), 0, "") Then
                ' Torque and ReverseAngle lock the whole range 141–156 in one go.
                If en_FasteningMethod1 = en_FasteningMethod.Torque OrElse en_FasteningMethod1 = en_FasteningMethod.ReverseAngle Then
                    EnableCellStatus = False
                    setCellStatus_SpreadProgpara(141, Ch, EnableCellStatus) 'upstream off 
                    setCellStatus_SpreadProgpara(142, Ch, EnableCellStatus) 'downstream off
                    setCellStatus_SpreadProgpara(143, Ch, EnableCellStatus) 'compresstor
                    setCellStatus_SpreadProgpara(144, Ch, EnableCellStatus) 'tr mon-on
                    setCellStatus_SpreadProgpara(145, Ch, EnableCellStatus) 'tr min torque
                    setCellStatus_SpreadProgpara(146, Ch, EnableCellStatus) 'tr high torque 
                    setCellStatus_SpreadProgpara(147, Ch, EnableCellStatus) 'tr high torque
                    setCellStatus_SpreadProgpara(148, Ch, EnableCellStatus) 'tr high Angle
                    setCellStatus_SpreadProgpara(149, Ch, EnableCellStatus) 'bt-r mon-on
                    setCellStatus_SpreadProgpara(150, Ch, EnableCellStatus) 'btr min torque
                    setCellStatus_SpreadProgpara(151, Ch, EnableCellStatus) 'btr high torque
                    setCellStatus_SpreadProgpara(152, Ch, EnableCellStatus) 'btr high Angle
                    setCellStatus_SpreadProgpara(153, Ch, EnableCellStatus) 'I-Torque Angle
                    setCellStatus_SpreadProgpara(154, Ch, EnableCellStatus) 'I-Angle1
                    setCellStatus_SpreadProgpara(155, Ch, EnableCellStatus) 'I-Angle2
                    setCellStatus_SpreadProgpara(156, Ch, EnableCellStatus) 'Torque calculation mark
                Else
                    EnableCellStatus = False
                    ' For example, with method Yield and row 50 set to anything but Pulse, rows
                    ' 141–143 are enabled. With Torque already excluded above, Angle gives False
                    ' here.
                    If FpSpread1_Sheet1.GetValue(50, Ch) <> en_DriveControl.Pulse Then
                        If en_FasteningMethod1 = en_FasteningMethod.Yield OrElse en_FasteningMethod1 = en_FasteningMethod.YieldAngle OrElse en_FasteningMethod1 = en_FasteningMethod.iTorque Then
                            EnableCellStatus = True
                        End If
                    End If
                    setCellStatus_SpreadProgpara(141, Ch, EnableCellStatus) 'upstream off 
                    setCellStatus_SpreadProgpara(142, Ch, EnableCellStatus) 'downstream off
                    setCellStatus_SpreadProgpara(143, Ch, EnableCellStatus) 'compresstor
                    ' The TR monitor rows 144–151 are decided by their own helper, which repeats
                    ' the model and version checks.
                    setEnable_P14_5_TR_MON_FUNCTION(idx)
                    setEnable_P14_6_BTR_MON_FUNCTION(idx)
                End If

            End If
        End If

        ' These helpers run last, after every blanket write, so their per-switch results for rows
        ' 50–55 and 94–110 are the final state.
        setEnable_P07_1_MODE_Pulse(idx)
        setEnable_P09_3_F_MONITOR(idx)
        setEnable_P09_6_F_CURRENT_MONITOR(idx)

        ' The count rows follow switch row 113 regardless of the fastening method.
        setEnable_P10_1_COUNT_NO(idx)

        'Program Change 화면보기 Setting for P12
        setEnable_P12(idx)


    End Sub
    'P12 화면보기 Setting
    Private Sub setEnable_P12(ByVal idx As Integer)
        Dim Ch As Integer
        Ch = idx + 3
        Dim EnableCellStatus As Boolean

        ' Rows 120–131 are editable for every controller type except Handy2000CordLess.
        If GL_System.Project(PIdx).ControllerType <> Enum_ControllerType.Handy2000CordLess Then
            EnableCellStatus = True
        Else
            EnableCellStatus = False
        End If


        setCellStatus_SpreadProgpara(120, Ch, EnableCellStatus)
        setCellStatus_SpreadProgpara(121, Ch, EnableCellStatus)
        setCellStatus_SpreadProgpara(122, Ch, EnableCellStatus)
        setCellStatus_SpreadProgpara(123, Ch, EnableCellStatus)
        setCellStatus_SpreadProgpara(124, Ch, EnableCellStatus)
        setCellStatus_SpreadProgpara(125, Ch, EnableCellStatus)
        setCellStatus_SpreadProgpara(126, Ch, EnableCellStatus)
        setCellStatus_SpreadProgpara(127, Ch, EnableCellStatus)
        setCellStatus_SpreadProgpara(128, Ch, EnableCellStatus)
        setCellStatus_SpreadProgpara(129, Ch, EnableCellStatus)
        setCellStatus_SpreadProgpara(130, Ch, EnableCellStatus)
        setCellStatus_SpreadProgpara(131, Ch, EnableCellStatus)
    End Sub

    'P08_9 Speed
    Private Sub setEnable_P08_9_SPEED(ByVal idx As Integer)
        Dim Ch As Integer
        Ch = idx + 3
        ' Row 82 is enabled only when row 6 is ReverseAngle and row 50 is Direct; every other
        ' combination disables it.
        If spdDataModelSheet.GetValue(6, Ch) = en_FasteningMethod.ReverseAngle Then
            If spdDataModelSheet.GetValue(50, Ch) = en_DriveControl.Direct Then
                setCellStatus_SpreadProgpara(82, Ch, True) 'P10_1_c2_DO_TIME
            Else
                setCellStatus_SpreadProgpara(82, Ch, False) 'P10_1_c2_DO_TIME
            End If
        Else
            setCellStatus_SpreadProgpara(82, Ch, False) 'P10_1_c2_DO_TIME
        End If
    End Sub

#End Region

#Region "Easy Setting"

    'CListButton change Event
    Private Sub setEnable_P02_FASTENING_METHOD_Sheet_EasyEdit(ch As Integer)

        Dim idx As Integer

        ' Here ch is one higher than the idx used by the other methods, so ch 1 gives column 3,
        ' the same column that idx 0 gives elsewhere.
        idx = ch + 3 - 1

        Dim EnableCellStatus As Boolean

        'Rundown Angle
        If spdDataModelSheet.GetValue(6, idx) = en_FasteningMethod.ReverseAngle Then
            EnableCellStatus = False
        Else
            EnableCellStatus = True
        End If

        ' These easy-setting controls follow the same first rule as the spreadsheet: all are off
        ' for ReverseAngle and on for every other method.
        setUctrlStatus_Progpara(uctParaEasy_P03_4, EnableCellStatus) 'P04_RUNDOWN_STD_PRESS
        setUctrlStatus_Progpara(uctParaEasy_P03_7, EnableCellStatus) 'P04_RUNDOWN_PRESS
        setUctrlStatus_Progpara(uctParaEasy_P03_9, EnableCellStatus) 'P04_LOOSEN_SPEED
        setUctrlStatus_Progpara(uctParaEasy_P03_10, EnableCellStatus) 'P04_REVERCE_PRESS
        setUctrlStatus_Progpara(uctParaEasy_P03_11, EnableCellStatus) 'P04_RUNDOWN_STD_SPEED
        setUctrlStatus_Progpara(uctParaEasy_P04_2, EnableCellStatus) 'P04_RUNDOWN_SPEED
        setUctrlStatus_Progpara(uctParaEasy_P04_4, EnableCellStatus) 'P04_INSPECT_SPEED
        setUctrlStatus_Progpara(uctParaEasy_P06_2, EnableCellStatus) 'P04_RESET_SPEED
        setUctrlStatus_Progpara(uctParaEasy_P06_3, EnableCellStatus)

        ' The quick-set button follows the ReverseAngle flag only and is not changed by the
        ' narrower checks below.
        Button_QuickSet.Enabled = EnableCellStatus

        If spdDataModelSheet.GetValue(6, idx) <> en_FasteningMethod.ReverseAngle Then

            ' Torque locks three of the controls again, reflecting the spreadsheet rule that locks
            ' rows 13–15 for Torque.
            If spdDataModelSheet.GetValue(6, idx) = en_FasteningMethod.Torque Then
                EnableCellStatus = False
            Else
                EnableCellStatus = True
            End If

            setUctrlStatus_Progpara(uctParaEasy_P03_7, EnableCellStatus) 'P04_RUNDOWN_PRESS
            setUctrlStatus_Progpara(uctParaEasy_P04_2, EnableCellStatus) 'P04_RUNDOWN_SPEED
            setUctrlStatus_Progpara(uctParaEasy_P04_4, EnableCellStatus) 'P04_INSPECT_SPEED

            ' Angle locks only the P03_10 control. Every other method that is not ReverseAngle
            ' leaves it enabled.
            If spdDataModelSheet.GetValue(6, idx) = en_FasteningMethod.Angle Then
                EnableCellStatus = False
            Else
                EnableCellStatus = True
            End If
            setUctrlStatus_Progpara(uctParaEasy_P03_10, EnableCellStatus) 'P04_REVERCE_PRESS

            ' For Yield, YieldAngle and iTorque both mode combo boxes are disabled. Nothing in
            ' this method enables them again, so they stay disabled until other code changes them.
            If spdDataModelSheet.GetValue(6, idx) = en_FasteningMethod.Yield _
            OrElse spdDataModelSheet.GetValue(6, idx) = en_FasteningMethod.YieldAngle OrElse spdDataModelSheet.GetValue(6, idx) = en_FasteningMethod.iTorque Then
                cmbMode_Pulse.Enabled = False
                cmbMode.Enabled = False
            End If



        End If

    End Sub


#End Region

#Region " SpreadEditChangeEvent Enable_setting "

    Private Sub setEnable_P07_1_MODE(idx As Integer)

        Dim Ch As Integer
        Ch = idx + 3

        ' Row 50 picks the drive control. The Direct branch and the other branch enable mostly
        ' opposite sets of rows, such as 9, 40, 44–48 and 58–64.
        If spdDataModelSheet.GetValue(50, Ch) = en_DriveControl.Direct Then
            setCellStatus_SpreadProgpara(9, Ch, False) 'P04_RUNDOWN_PRESS

            setCellStatus_SpreadProgpara(40, Ch, True) 'P06_3_SP_TRANSFER_TORQUE

            setCellStatus_SpreadProgpara(44, Ch, True) 'P06_8_TRANSFER_FUNCTION
            ' In Direct mode row 44 itself is enabled, and rows 45–46 then follow row 44's value.
            setEnable_P06_5_SP_LOW_SPEED(idx)

            setCellStatus_SpreadProgpara(47, Ch, True) 'P06_1_1_ROWER_CYCLE_SELECT
            setCellStatus_SpreadProgpara(48, Ch, True) 'P06_12_ROWER_CYCLE


            ' Rows 51–54 are always locked in Direct mode. In the other branch, rows 53–54 are
            ' enabled and rows 51–52 depend on the pulse-tool flags.
            setCellStatus_SpreadProgpara(51, Ch, False) 'P07_1_RUN_DOWN_START_STATUS
            setCellStatus_SpreadProgpara(52, Ch, False) 'P07_1_1_RUN_DOWN_START_VALUE
            setCellStatus_SpreadProgpara(53, Ch, False) 'P07_1_2_RUN_DOWN_START_DO_OUT
            setCellStatus_SpreadProgpara(54, Ch, False) 'P07_1_2_1_RUN_DOWN_START_TIME

            setCellStatus_SpreadProgpara(58, Ch, True) 'P07_3_1_TRANSFER_FUNCTION
            setCellStatus_SpreadProgpara(59, Ch, True) 'P07_3_2_STANDAND_TIGHTENING_PERIOD

            ' The micro-pulse group 60–64 is locked in Direct mode without reading its switch.
            setCellStatus_SpreadProgpara(60, Ch, False) 'P07_4_TRANSFER_FUNCTION
            setCellStatus_SpreadProgpara(61, Ch, False) 'P07_5_MICRO_PULSE_NUMBER
            setCellStatus_SpreadProgpara(62, Ch, False) 'P07_6_MICRO_LOOSEN_PERIOD
            setCellStatus_SpreadProgpara(63, Ch, False) 'P07_5_1_TRANSFER_FUNCTION
            setCellStatus_SpreadProgpara(64, Ch, False) 'P07_6_1_MICRO_LOOSEN_NUMBER
            setCellStatus_SpreadProgpara(65, Ch, True)

            ' Row 65 is enabled in both branches, and rows 66–68 then follow its value and the
            ' pulse-tool flags.
            setEnable_P07_8_RVS_PULSE_SELECT(idx)

            'Strong insight 넣는데 Setting값이 없어 디폴트 처리
            setCellStatus_SpreadProgpara(101, Ch, True) 'P09_4_COMPENSATE_SELECT
            ' Row 101 is forced on in Direct mode, and row 102 is then enabled only if row 101's
            ' value is not swOff.
            setEnable_P09_4_COMPENSATE_SELECT(idx)

        Else
            ' For every drive control other than Direct, row 9 is enabled and rows 40 and 44–48
            ' are all locked.
            setCellStatus_SpreadProgpara(9, Ch, True) 'P04_RUNDOWN_PRESS

            setCellStatus_SpreadProgpara(40, Ch, False)

            setCellStatus_SpreadProgpara(44, Ch, False)
            setCellStatus_SpreadProgpara(45, Ch, False)
            setCellStatus_SpreadProgpara(46, Ch, False)

            setCellStatus_SpreadProgpara(47, Ch, False)
            setCellStatus_SpreadProgpara(48, Ch, False)
            ' Rows 50–52 and 55 are handed to the pulse helper, which also checks the fastening
            ' method and the pulse-tool flags.
            setEnable_P07_1_MODE_Pulse(idx)

            setCellStatus_SpreadProgpara(53, Ch, True)
            setCellStatus_SpreadProgpara(54, Ch, True)


            setCellStatus_SpreadProgpara(58, Ch, False)
            setCellStatus_SpreadProgpara(59, Ch, False)

            setCellStatus_SpreadProgpara(60, Ch, True)
            ' Row 60 is enabled first, but the helper may disable it again and also change its
            ' value for ReverseAngle.
            setEnable_P07_7_MICRO_PULSE_SELECT(idx)
            setCellStatus_SpreadProgpara(65, Ch, True)
            setEnable_P07_8_RVS_PULSE_SELECT(idx)


            'Strong insight 비보정기 임시로 Disable
            setCellStatus_SpreadProgpara(101, Ch, False)
            ' In non-Direct mode both rows 101 and 102 are off, whereas the Direct branch enables
            ' 101 and lets 102 follow its value.
            setCellStatus_SpreadProgpara(102, Ch, False)



        End If
        ' Both branches end by recomputing row 94 with its dependents and row 82, since both
        ' depend on the drive control just checked.
        setEnable_P09_3_F_MONITOR(idx)
        setEnable_P08_9_SPEED(idx)
    End Sub

    Private Sub setEnable_P07_1_MODE_Pulse(idx As Integer)
        Dim Ch As Integer
        Ch = idx + 3

        ' Row 50, the drive control itself, is locked for Yield, YieldAngle and iTorque and is
        ' editable for every other method.
        If spdDataModelSheet.GetValue(6, Ch) <> en_FasteningMethod.Yield _
        AndAlso spdDataModelSheet.GetValue(6, Ch) <> en_FasteningMethod.YieldAngle _
        AndAlso spdDataModelSheet.GetValue(6, Ch) <> en_FasteningMethod.iTorque Then
            setCellStatus_SpreadProgpara(50, Ch, True)
        Else
            setCellStatus_SpreadProgpara(50, Ch, False)
        End If

        ' The pulse-tool rules apply only when the drive control is not Direct. In Direct mode,
        ' rows 51, 52 and 55 keep whatever the caller set.
        If spdDataModelSheet.GetValue(50, Ch) <> en_DriveControl.Direct Then

            ' A pulse tool overrides the method check above and locks row 50 even for methods that
            ' would allow it.
            If blnPulseTool Or blnPulseOnlyTool Then
                setCellStatus_SpreadProgpara(50, Ch, False)
            End If

            ' For example, with blnPulseTool True rows 51 and 55 lock. Row 52 stays enabled only
            ' if blnPluseToolS1050P is also True.
            setCellStatus_SpreadProgpara(51, Ch, Not (blnPulseTool)) 'P07_1_RUN_DOWN_START_STATUS
            If blnPluseToolS1050P = True Then
                setCellStatus_SpreadProgpara(52, Ch, True)
            Else
                setCellStatus_SpreadProgpara(52, Ch, Not (blnPulseTool)) 'P07_1_1_RUN_DOWN_START_VALUE
            End If
            setCellStatus_SpreadProgpara(55, Ch, Not (blnPulseTool)) 'P07_2_TRANSFER_FUNCTION


        End If

    End Sub


    Private Sub setEnable_P06_5_SP_LOW_SPEED(idx As Integer)

        Dim EnableCellStatus As Boolean
        Dim Ch As Integer
        Ch = idx + 3

        ' Any value of row 44 other than swOff counts as on and opens rows 45 and 46.
        If spdDataModelSheet.GetValue(44, Ch) <> en_OffOn.swOff Then
            EnableCellStatus = True
        Else
            EnableCellStatus = False
        End If
        setCellStatus_SpreadProgpara(45, Ch, EnableCellStatus) 'P06_9_TIGHTENING_SPEED_STD_PRESS
        setCellStatus_SpreadProgpara(46, Ch, EnableCellStatus) 'P06_10_TIGHTENING_SPEED_PRESS

    End Sub


    Private Sub setEnable_P09_4_COMPENSATE_SELECT(idx As Integer)

        Dim EnableCellStatus As Boolean
        Dim Ch As Integer
        Ch = idx + 3

        ' Row 102 opens for any row 101 value except swOff.
        If spdDataModelSheet.GetValue(101, Ch) <> en_OffOn.swOff Then
            EnableCellStatus = True
        Else
            EnableCellStatus = False
        End If
        setCellStatus_SpreadProgpara(102, Ch, EnableCellStatus) 'P09_4_compensate_condition

    End Sub


    Private Sub setEnable_P07_7_MICRO_PULSE_SELECT(idx As Integer)

        Dim EnableCellStatus As Boolean
        Dim Ch As Integer
        Ch = idx + 3

        If spdDataModelSheet.GetValue(6, Ch) = en_FasteningMethod.ReverseAngle Then
            ' Unlike the other helpers, this one changes data as well as state: for ReverseAngle
            ' it writes swOff into row 60. The check that follows then always finds swOff and
            ' locks rows 61–64.
            spdDataModelSheet.SetValue(60, Ch, en_OffOn.swOff)
            setCellStatus_SpreadProgpara(60, Ch, False) 'P07_4_TRANSFER_FUNCTION
        End If

        ' For other methods, rows 61–64 follow the value already stored in row 60.
        If spdDataModelSheet.GetValue(60, Ch) <> en_OffOn.swOff Then
            EnableCellStatus = True
        Else
            EnableCellStatus = False
        End If
        setCellStatus_SpreadProgpara(61, Ch, EnableCellStatus) 'P07_5_MICRO_PULSE_NUMBER
        setCellStatus_SpreadProgpara(62, Ch, EnableCellStatus) 'P07_6_MICRO_LOOSEN_PERIOD
        setCellStatus_SpreadProgpara(63, Ch, EnableCellStatus) 'P07_5_1_TRANSFER_FUNCTION
        setCellStatus_SpreadProgpara(64, Ch, EnableCellStatus) 'P07_6_1_MICRO_LOOSEN_NUMBER

    End Sub


    Private Sub setEnable_P04_1_RUNDOWN_ANGLE(idx As Integer)

        Dim EnableCellStatus As Boolean
        Dim Ch As Integer
        Ch = idx + 3

        ' Row 23 acts as the switch for rows 24 and 25. Any value other than swOff enables both.
        If spdDataModelSheet.GetValue(23, Ch) <> en_OffOn.swOff Then
            EnableCellStatus = True
        Else
            EnableCellStatus = False
        End If
        setCellStatus_SpreadProgpara(24, Ch, EnableCellStatus) 'P04_1_RUNDOWN_ANGLE_STOP
        setCellStatus_SpreadProgpara(25, Ch, EnableCellStatus) 'P04_1_RUNDOWN_ANGLE_STOP_RETURN

    End Sub


    Private Sub setEnable_P06_4_SP_HIGH_SPEED(idx As Integer)

        Dim EnableCellStatus As Boolean
        Dim Ch As Integer
        Ch = idx + 3

        ' Row 41 acts as the switch for rows 42 and 43.
        If spdDataModelSheet.GetValue(41, Ch) <> en_OffOn.swOff Then
            EnableCellStatus = True
        Else
            EnableCellStatus = False
        End If
        setCellStatus_SpreadProgpara(42, Ch, EnableCellStatus) 'P06_5_SP_HIGH_SPEED_STD_PRESS
        setCellStatus_SpreadProgpara(43, Ch, EnableCellStatus) 'P06_6_SP_HIGH_SPEED_PRESS

    End Sub


    Private Sub setEnable_P07_8_RVS_PULSE_SELECT(idx As Integer)
        Dim Ch As Integer
        Ch = idx + 3

        ' When row 65 is on, row 68 is always enabled, and rows 66–67 depend on the tool type.
        If spdDataModelSheet.GetValue(65, Ch) <> en_OffOn.swOff Then

            ' Pulse tools lock row 66. Row 67 is open only for the S1050P variant. For example,
            ' with blnPulseTool True and the S1050P flag False, both 66 and 67 are locked.
            If blnPulseTool Then
                setCellStatus_SpreadProgpara(66, Ch, False)

                If blnPluseToolS1050P = True Then
                    setCellStatus_SpreadProgpara(67, Ch, True)
                Else
                    setCellStatus_SpreadProgpara(67, Ch, False)
                End If

            Else
                setCellStatus_SpreadProgpara(66, Ch, True)
                setCellStatus_SpreadProgpara(67, Ch, True)
            End If
            setCellStatus_SpreadProgpara(68, Ch, True)

        Else
            ' With row 65 off, all three dependent rows lock, whatever the tool type.
            setCellStatus_SpreadProgpara(66, Ch, False)
            setCellStatus_SpreadProgpara(67, Ch, False)
            setCellStatus_SpreadProgpara(68, Ch, False)

        End If


    End Sub

    Private Sub setEnable_P09_1_SELF_TAP_SELECT(idx As Integer)

        Dim EnableCellStatus As Boolean
        Dim Ch As Integer
        Ch = idx + 3

        ' Row 85 acts as the switch for rows 86–88.
        If spdDataModelSheet.GetValue(85, Ch) <> en_OffOn.swOff Then
            EnableCellStatus = True
        Else
            EnableCellStatus = False

        End If

        setCellStatus_SpreadProgpara(86, Ch, EnableCellStatus) 'P09_1_1_SELF_MIN_TORQUE
        setCellStatus_SpreadProgpara(87, Ch, EnableCellStatus) 'P09_1_2_SELF_MAX_TORQUE
        setCellStatus_SpreadProgpara(88, Ch, EnableCellStatus) 'SELF_NORMARL_MAX_ANGLE


    End Sub


    Private Sub setEnable_P09_2_S_MONITOR(idx As Integer)

        Dim EnableCellStatus As Boolean
        Dim Ch As Integer
        Ch = idx + 3

        ' Row 89 acts as the switch for rows 90–93. Unlike most helpers above, this one reads the
        ' value from FpSpread1_Sheet1.
        If FpSpread1_Sheet1.GetValue(89, Ch) <> en_OffOn.swOff Then
            EnableCellStatus = True
        Else
            EnableCellStatus = False
        End If

        setCellStatus_SpreadProgpara(90, Ch, EnableCellStatus) 'P09_2_1_S_MIN_TORQUE
        setCellStatus_SpreadProgpara(91, Ch, EnableCellStatus) 'P09_2_2_S_MAX_TORQUE
        setCellStatus_SpreadProgpara(92, Ch, EnableCellStatus) 'P09_2_3_S_MAX_ANGLE
        setCellStatus_SpreadProgpara(93, Ch, EnableCellStatus) 'P09_2_4_S_MAX_TIME

    End Sub


    Private Sub setEnable_P09_5_S_CURRENT_MONITOR(idx As Integer)

        Dim EnableCellStatus As Boolean
        Dim Ch As Integer
        Ch = idx + 3

        ' Row 103 acts as the switch for rows 104–107.
        If FpSpread1_Sheet1.GetValue(103, Ch) <> en_OffOn.swOff Then
            EnableCellStatus = True
        Else
            EnableCellStatus = False
        End If

        setCellStatus_SpreadProgpara(104, Ch, EnableCellStatus) 'P09_5_1_S_CURRENT_MIN
        setCellStatus_SpreadProgpara(105, Ch, EnableCellStatus) 'P09_5_2_S_CURRENT_MAX
        setCellStatus_SpreadProgpara(106, Ch, EnableCellStatus) 'P09_5_3_S_CURRENT_MAX_ANGLE
        setCellStatus_SpreadProgpara(107, Ch, EnableCellStatus) 'P09_5_4_S_CURRENT_MAX_TIME

    End Sub


    Private Sub setEnable_P09_3_F_MONITOR(idx As Integer)
        Dim EnableCellStatus As Boolean
        Dim Ch As Integer

        Ch = idx + 3

        ' Row 94 is editable only when the method is not Torque and the drive is Direct. If either
        ' condition fails, rows 95–100 are locked without reading row 94's value.
        If FpSpread1_Sheet1.GetValue(6, Ch) = en_FasteningMethod.Torque _
        OrElse FpSpread1_Sheet1.GetValue(50, Ch) <> en_DriveControl.Direct Then
            setCellStatus_SpreadProgpara(94, Ch, False) 'P09_3_F_MONITOR
            EnableCellStatus = False
        Else
            setCellStatus_SpreadProgpara(94, Ch, True) 'P09_3_F_MONITOR
            ' Only when row 94 is editable do its current value and the swOff test decide rows
            ' 95–100.
            If FpSpread1_Sheet1.GetValue(94, Ch) <> en_OffOn.swOff Then
                EnableCellStatus = True
            Else
                EnableCellStatus = False
            End If
        End If


        setCellStatus_SpreadProgpara(95, Ch, EnableCellStatus) 'P09_3_1_F_MIN_TORQUE
        setCellStatus_SpreadProgpara(96, Ch, EnableCellStatus) 'P09_3_2_F_MAX_TORQUE
        setCellStatus_SpreadProgpara(97, Ch, EnableCellStatus) 'P09_3_3_F_MAX_ANGLE
        setCellStatus_SpreadProgpara(98, Ch, EnableCellStatus) 'P09_3_4_F_MAX_TIME
        setCellStatus_SpreadProgpara(99, Ch, EnableCellStatus) 'P09_3_5_F_MAX_ANGLE_RETURN_FUNCTION
        setCellStatus_SpreadProgpara(100, Ch, EnableCellStatus)

    End Sub

    Private Sub setEnable_P09_6_F_CURRENT_MONITOR(idx As Integer)

        Dim EnableCellStatus As Boolean
        Dim Ch As Integer
        Ch = idx + 3

        ' Row 108 acts as the switch for rows 109 and 110. This helper does not check the
        ' fastening method or the drive control.
        If FpSpread1_Sheet1.GetValue(108, Ch) <> en_OffOn.swOff Then
            EnableCellStatus = True
        Else
            EnableCellStatus = False
        End If

        setCellStatus_SpreadProgpara(109, Ch, EnableCellStatus) 'P09_6_1_F_CURRENT_MIN
        setCellStatus_SpreadProgpara(110, Ch, EnableCellStatus) 'P09_6_2_F_CURRENT_MAX

    End Sub


    Private Sub setEnable_P10_1_COUNT_NO(idx As Integer)

        Dim EnableCellStatus As Boolean
        Dim Ch As Integer
        Ch = idx + 3

        ' Row 113 acts as the switch for rows 114, 115 and 117. Row 116 is not touched here.
        If FpSpread1_Sheet1.GetValue(113, Ch) <> en_OffOn.swOff Then
            EnableCellStatus = True
        Else
            EnableCellStatus = False
        End If

        setCellStatus_SpreadProgpara(114, Ch, EnableCellStatus) 'P10_1_COUNT_NO
        setCellStatus_SpreadProgpara(115, Ch, EnableCellStatus) 'P10_1_1_1_COUNT_NO_VALUE
        setCellStatus_SpreadProgpara(117, Ch, EnableCellStatus) 'P10_1_2_COUNT_DO_OUT

    End Sub

    Private Sub setEnable_P14_5_TR_MON_FUNCTION(idx As Integer)
        ' The helper repeats the caller's model and version checks, so it does nothing unless both
        ' pass, even when it is called directly.
        If _ModelFunctionLimit.ModeInspectionTorque Then
            If isLiteMoreVer14(GL_System.Project(PIdx), 0, "") = False Then Exit Sub

            Dim EnableCellStatus As Boolean
            Dim Ch As Integer
            Ch = idx + 3

            ' Torque and ReverseAngle lock switch row 144 and all of rows 145–151.
            If FpSpread1_Sheet1.GetValue(6, Ch) = en_FasteningMethod.Torque OrElse FpSpread1_Sheet1.GetValue(6, Ch) = en_FasteningMethod.ReverseAngle Then
                setCellStatus_SpreadProgpara(144, Ch, False)
                EnableCellStatus = False
            Else

                ' For other methods, a Pulse drive locks row 144. Any other drive enables it, and
                ' rows 145–151 then follow its value.
                If FpSpread1_Sheet1.GetValue(50, Ch) <> en_DriveControl.Pulse Then
                    setCellStatus_SpreadProgpara(144, Ch, True)
                    If FpSpread1_Sheet1.GetValue(144, Ch) <> en_OffOn.swOff Then
                        EnableCellStatus = True
                    Else
                        EnableCellStatus = False
                    End If
                Else
                    EnableCellStatus = False
                    setCellStatus_SpreadProgpara(144, Ch, EnableCellStatus)

                End If
            End If
            '하한 토크
            setCellStatus_SpreadProgpara(145, Ch, EnableCellStatus)
            ' Rows 145–151 all share the single flag derived from row 144. For example, Yield with
            ' Direct drive and row 144 on enables all of them, while row 144 set to swOff locks
            ' all of them.
            setCellStatus_SpreadProgpara(146, Ch, EnableCellStatus)
            setCellStatus_SpreadProgpara(147, Ch, EnableCellStatus)
            setCellStatus_SpreadProgpara(148, Ch, EnableCellStatus)
            setCellStatus_SpreadProgpara(149, Ch, EnableCellStatus)
            '상한 토크
            setCellStatus_SpreadProgpara(150, Ch, EnableCellStatus)
            setCellStatus_SpreadProgpara(151, Ch, EnableCellStatus)
        End If

    End Sub


#End Region

End Class
