' Validates numeric entries for one spindle's program parameter rows. For each row it picks a
' minimum, a maximum, a display format and a unit label, and shows a message box when a value
' falls outside them. The constructor captures the project and spindle index and copies that
' spindle entry into sp. It also precomputes the tool-derived limits (maximum speed and drive
' slope range) and loads the message table before any check runs. checkNumCheck then combines
' these cached values with the spindle's unit setting and its percent-value array to build the
' range for the row named by an en_ProgramParam value; the enums at the end supply those row
' identifiers and related integer codes.
Option Strict Off
Option Explicit On

Imports ZenvaLia.Models

''' <summary>
''' All limits that depend on the tool or on system parameters are computed once in the constructor,
''' so a new instance is needed to see changes made to the spindle after construction.
''' </summary>
Public Class frmProgramParameterSetup_Control
    ''' <summary>
    ''' Message table loaded by key in the constructor; checkNumCheck uses element 30 as the prefix
    ''' of every range error, so the table must hold at least 31 entries.
    ''' </summary>
    Private lgKensaErrMsg() As String
    Private prj As STR_PROJECT
    ''' <summary>
    ''' Index into prj.Spindle; sp and every tool or model test in this class read this same entry.
    ''' </summary>
    Private SIdx As Integer
    Private sp As STR_SPINDLE

    ''' <summary>
    ''' Cached result of getMaxRpm; it caps the speed rows and is 0 when the tool's gear or extra
    ''' ratio is 0.
    ''' </summary>
    Private maxRpm As Double
    Private maxDriveSlope As Double
    ''' <summary>
    ''' maxDriveSlope and maxDriveSlopeFormat are set together by getMaxDriveSlope so the printed
    ''' bound always has enough digit places for its value.
    ''' </summary>
    Private maxDriveSlopeFormat As String

    'ISO&TR&BTR Range Auto Setting
    Public IDInfoAreaCount As Integer
    ''' <summary>
    ''' Filled by CheckID500 during construction and exposed publicly for callers; nothing in
    ''' checkNumCheck reads it.
    ''' </summary>
    Public blIDInfoArea As Boolean
    Public P10_COUNT_UP_COMBDATA() As String
    Public blP10_COUNT_UP As Integer

    ''' <summary>
    ''' Set from the tool model through IsPluseToolS1050P. It switches three limits in
    ''' checkNumCheck: the pulse start torque index, a 1400 rpm speed cap and a 0.01–0.025 s
    ''' run-time window.
    ''' </summary>
    Private blnPluseToolS1050P As Boolean = False

#Region "チェック処理"


#Region "■詳細●新コード "
    ''' <summary>
    ''' The assignment order matters: sp and blnPluseToolS1050P must be set before getMaxRpm and
    ''' getMaxDriveSlope run, because both read the spindle fields.
    ''' </summary>
    Public Sub New(ByRef _STR_PROJECT As STR_PROJECT, ByVal _SIdx As Integer)
        prj = _STR_PROJECT
        SIdx = _SIdx
        sp = prj.Spindle(SIdx)
        blnPluseToolS1050P = IsPluseToolS1050P(prj.Spindle(SIdx).Tool.strModel)

        maxRpm = getMaxRpm()
        getMaxDriveSlope()

        '共通メッセージ取得
        lgKensaErrMsg = ConstandDataReadDB("frmProgramParameterSetup_Check_Err_Msg")
        '↓Add start at 2012-03-14
        'ISO&TR&BTR Range Auto Setting
        blIDInfoArea = ZenvaLia.Models.ModelProcess_IDAreaAssign.CheckID500(prj, SIdx, IDInfoAreaCount)
        ' The ID area check and the count-up check run last; the count-up result is stored as an
        ' Integer and P10_COUNT_UP_COMBDATA is passed to the call alongside it.
        blP10_COUNT_UP = CType(ModelProcess_ProgramParameterSetup.Check_P10COUNT_UP(prj, SIdx, P10_COUNT_UP_COMBDATA), Integer)
        '↑Add end at 2012-03-14
    End Sub

    ''' <summary>
    ''' Returns True when the value passes or is not range-checked, and False after showing a
    ''' message box with the allowed range. DriveModeSelect takes no part in choosing the range;
    ''' isPulseTool and isPulseOnlyTool affect only the pulse start torque row.
    ''' </summary>
    Public Function checkNumCheck(ByVal rowIndex As en_ProgramParam, ByVal data As Object, ByVal DriveModeSelect As Integer, _
                                  ByVal isPulseTool As Boolean, ByVal isPulseOnlyTool As Boolean) As Boolean
        Dim minV As Double = 0
        Dim maxV As Double = 0
        Dim unit As MdlHNRHeader.enmUnit
        Dim conv As Boolean
        Dim x As String = ""
        Dim format As String
        Dim trqRateFormat As String
        Dim tanni As String = ""

        ' The unit label from GetTanni and the default format from GetMaxMinFormat serve the
        ' torque rows, which keep format unchanged; every other row overwrites format with its own
        ' pattern.
        unit = CType(sp.SysPara.S_PRM_UNIT, MdlHNRHeader.enmUnit)
        tanni = MdlHNRCommon.GetTanni(unit)
        format = MdlHNRCommon.GetMaxMinFormat(sp)
        trqRateFormat = GetTrqRateMaxMinFormat(sp)

        ' Text that does not parse as a Double is accepted here, so blank or non-numeric input
        ' never triggers this range message.
        conv = Double.TryParse(CType(data, String), Nothing)
        If conv = False Then Return True

        Select Case rowIndex
            ' Span rows allow 75 to 125 percent, printed with one decimal, so an entry of 130
            ' yields the range text "75.0 - 125.0 (%)".
            Case en_ProgramParam.P01_1_CH_SPAN, en_ProgramParam.P01_2_ANGLE_SPAN
                x = "%"
                format = "##0.0"
                minV = 75
                maxV = 125

            Case en_ProgramParam.P03_1_START_TRQ _
                , en_ProgramParam.P08_x_PULSE_START_TRQ
                x = tanni
                format = format
                minV = 0
                ' The maximum for these torque rows comes from the spindle's percent-value array
                ' at index 9; the other torque groups below use indexes 4, 5, 7, 11 and 13 in the
                ' same way.
                maxV = sp.dblProgramParameterPercentValue(9)

            Case en_ProgramParam.P03_2_PULSE_START_TRQ
                ' The pulse start torque maximum depends on the tool kind: pulse tools use index 5
                ' when the model flag is set, else index 4. Pulse-only tools use index 7 if
                ' high-speed or cordless, else index 9. All other tools use index 9.
                If (isPulseTool = True) Then
                    If (blnPluseToolS1050P = True) Then
                        x = tanni
                        format = format
                        minV = 0
                        maxV = sp.dblProgramParameterPercentValue(5)
                    Else
                        x = tanni
                        format = format
                        minV = 0
                        maxV = sp.dblProgramParameterPercentValue(4)
                    End If
                ElseIf (isPulseOnlyTool = True) Then
                    If prj.Spindle(SIdx).Tool.IsHighSpeedTool = True Then
                        x = tanni
                        format = format
                        minV = 0
                        maxV = sp.dblProgramParameterPercentValue(7)
                    ElseIf prj.Spindle(SIdx).Tool.blUsedByCordless Then 'Add 2013/02/12 Sprint2
                        x = tanni
                        format = format
                        minV = 0
                        maxV = sp.dblProgramParameterPercentValue(7)
                    Else
                        x = tanni
                        format = format
                        minV = 0
                        maxV = sp.dblProgramParameterPercentValue(9)
                    End If
                Else
                    x = tanni
                    format = format
                    minV = 0
                    maxV = sp.dblProgramParameterPercentValue(9)
                End If

            ' Seat, angle-start-low, self-tap, S-monitor and snug torque rows all share the
            ' maximum at index 11.
            Case en_ProgramParam.P03_3_SEAT_LOW_TRQ _
                , en_ProgramParam.P03_4_SEAT_TRQ _
                , en_ProgramParam.P03_5_SEAT_HI_TRQ _
                , en_ProgramParam.P03_6_ANGLE_START_LOW_TRQ _
                , en_ProgramParam.P03_7_ANGLE_START_TRQ _
                , en_ProgramParam.P08_1_ANGLE_START_TRQ _
                , en_ProgramParam.P09_1_2_TRQ_MIN _
                , en_ProgramParam.P09_1_3_TRQ_MAX _
                , en_ProgramParam.P09_2_3_S_TRQ_MIN _
                , en_ProgramParam.P09_2_4_S_TRQ_MAX _
                , en_ProgramParam.P14_1_SNUG_TRQ
                x = tanni
                format = format
                minV = 0
                maxV = sp.dblProgramParameterPercentValue(11)

            ' Final, peak, F-monitor and statistics torque limits all share the maximum at index
            ' 13.
            Case en_ProgramParam.P03_8_ANGLE_START_HI_TRQ _
                , en_ProgramParam.P03_9_FINAL_MIN_TRQ _
                , en_ProgramParam.P03_10_TARGET_TRQ _
                , en_ProgramParam.P03_11_FINAL_MAX_TRQ _
                , en_ProgramParam.P03_12_PEAK_MIN_TRQ _
                , en_ProgramParam.P03_13_PEAK_MAX_TRQ _
                , en_ProgramParam.P08_2_FINAL_MIN_TRQ _
                , en_ProgramParam.P08_3_FINAL_MAX_TRQ _
                , en_ProgramParam.P08_4_PEAK_MIN_TRQ _
                , en_ProgramParam.P08_5_PEAK_MAX_TRQ _
                , en_ProgramParam.P09_3_1_F_START_MIN_TRQ _
                , en_ProgramParam.P09_3_2_F_START_MAX_TRQ _
                , en_ProgramParam.P09_3_3_F_END_MIN_TRQ _
                , en_ProgramParam.P09_3_4_F_END_MAX_TRQ _
                , en_ProgramParam.P12_5_X_TRQ_LOWER _
                , en_ProgramParam.P12_6_X_TRQ_UPPER _
                , en_ProgramParam.P12_9_R_TRQ_LOWER _
                , en_ProgramParam.P12_10_R_TRQ_UPPER
                x = tanni
                format = format
                minV = 0
                maxV = sp.dblProgramParameterPercentValue(13)

            ' Rundown and monitor-start angles are whole degrees up to 65000, while the angle rows
            ' in the next case use tenths of a degree and stop at 6500.
            Case en_ProgramParam.P04_1_1_RUNDOWN_MIN_ANGLE _
                , en_ProgramParam.P04_1_2_RUNDOWN_MAX_ANGLE _
                , en_ProgramParam.P09_1_1_INTERVAL _
                , en_ProgramParam.P09_2_1_S_START_ANGLE _
                , en_ProgramParam.P09_5_1_START_ANGLE
                x = "deg"
                format = "####0"
                minV = 0
                maxV = 65000

            Case en_ProgramParam.P04_2_MIN_ANGLE _
                , en_ProgramParam.P04_3_TARGET_ANGLE _
                , en_ProgramParam.P04_4_MAX_ANGLE _
                , en_ProgramParam.P08_6_FINAL_MIN_ANGLE _
                , en_ProgramParam.P08_7_TARGET_ANGLE _
                , en_ProgramParam.P08_8_FINAL_MAX_ANGLE _
                , en_ProgramParam.P09_3_5_F_START_ANGLE _
                , en_ProgramParam.P12_7_X_ANG_LOWER _
                , en_ProgramParam.P12_8_X_ANG_UPPER _
                , en_ProgramParam.P12_11_R_ANG_LOWER _
                , en_ProgramParam.P12_12_R_ANG_UPPER
                x = "deg"
                format = "###0.0"
                minV = 0
                maxV = 6500

            Case en_ProgramParam.P05_1_SOCKET_IN_TIME
                x = "sec"
                format = "0.0"
                minV = 0
                maxV = 2

            Case en_ProgramParam.P05_2_PRE_SEAT_TRQ_TIME _
                , en_ProgramParam.P05_3_FINAL_MIN_TIME _
                , en_ProgramParam.P05_4_FINAL_MAX_TIME _
                , en_ProgramParam.P05_7_PAUSE_TIME
                x = "sec"
                format = "0.0"
                minV = 0
                maxV = 9.9

            Case en_ProgramParam.P05_5_TOTAL_TIME _
                , en_ProgramParam.P05_6_IDLE_TIME
                x = "sec"
                format = "#0.0"
                minV = 0
                maxV = 30

            Case en_ProgramParam.P06_1_SOCKET_SPEED _
                , en_ProgramParam.P06_2_FIRST_SPEED
                x = "rpm"
                format = "###0"
                minV = 1
                ' The model flag and three specific model strings get fixed caps. Every other tool
                ' is limited to the smaller of 2000 and maxRpm; for example, maxRpm 1621 gives a
                ' range of 1 to 1621, and maxRpm 2400 gives 1 to 2000.
                If (blnPluseToolS1050P = True) Then
                    maxV = 1400
                ElseIf prj.Spindle(SIdx).Tool.strModel = "EH2-H1070-A" Then
                    maxV = 1000
                ElseIf prj.Spindle(SIdx).Tool.strModel = "EH2-H2120-A" Then
                    maxV = 750
                ElseIf prj.Spindle(SIdx).Tool.strModel = "EH2-H2160-A" Then
                    maxV = 500
                Else
                    If maxRpm >= 2000 Then
                        maxV = 2000
                    Else
                        maxV = maxRpm
                    End If
                End If

            Case en_ProgramParam.P06_3_FINAL_SPEED _
                , en_ProgramParam.P06_5_1_SPEED _
                , en_ProgramParam.P08_9_SPEED
                x = "rpm"
                format = "###0"
                minV = 1
                If maxRpm >= 2000 Then
                    maxV = 2000
                Else
                    maxV = maxRpm
                End If

            ' Unlike the other speed rows, this one is bounded by maxRpm alone with no 2000 cap;
            ' when maxRpm is 0 the maximum falls below the minimum of 1 and every number is
            ' rejected.
            Case en_ProgramParam.P06_4_1_SPEED
                x = "rpm"
                format = "###0"
                minV = 1
                maxV = maxRpm

            Case en_ProgramParam.P06_4_2_REVOLUTION
                x = "rpm"
                format = "#0"
                minV = 1
                maxV = 99

            Case en_ProgramParam.P06_5_2_CHANGE_TRQ _
                , en_ProgramParam.P06_6_SP_SEAT_PT _
                , en_ProgramParam.P06_7_SP_SEAT_SL _
                , en_ProgramParam.P07_3_FIRST_SLOPE _
                , en_ProgramParam.P07_5_DRIVE_END_TRQ _
                , en_ProgramParam.P07_9_PRE_CURRENT_LIMIT _
                , en_ProgramParam.P08_10_SLOPE _
                , en_ProgramParam.P09_5_3_CURRENT_MIN _
                , en_ProgramParam.P09_5_4_CURRENT_MAX _
                , en_ProgramParam.P09_6_1_CURRENT_MIN _
                , en_ProgramParam.P09_6_2_CURRENT_MAX
                x = "%"
                format = "##0"
                minV = 0
                maxV = 100

            ' Stop times are accepted from 0.001 to 0.1 seconds and printed to three decimals.
            Case en_ProgramParam.P07_1_1_STOP_TIME _
                , en_ProgramParam.P07_8_1_STOP_TIME
                x = "sec"
                format = "0.000"
                minV = 0.001
                maxV = 0.1

            Case en_ProgramParam.P07_1_2_RUN_TIME _
                , en_ProgramParam.P07_8_2_RUN_TIME
                x = "sec"
                format = "0.000"
                ' Run time allows 0.01 to 0.025 s for the flagged model and 0.001 to 0.018 s for
                ' all others.
                If (blnPluseToolS1050P = True) Then
                    minV = 0.01
                    maxV = 0.025
                Else
                    minV = 0.001
                    maxV = 0.018
                End If

            Case en_ProgramParam.P07_1_3_PULSE_LEVEL _
                , en_ProgramParam.P07_7_1_PULSE_LEVEL _
                , en_ProgramParam.P07_7_2_CHANGE_TRQ _
                , en_ProgramParam.P07_7_3_SLOPE _
                , en_ProgramParam.P07_7_4_END_PULSE_LEVEL _
                , en_ProgramParam.P07_8_3_PULSE_LEVEL
                x = "%"
                format = "##0"
                minV = 1
                maxV = 100

            Case en_ProgramParam.P07_1_4_PULSE_COUNT
                x = ""
                format = "#0"
                minV = 0
                maxV = 20

            ' The drive slope starts at 2 percent and its upper bound and format come from
            ' getMaxDriveSlope, so the maximum is either 100 or 1000.
            Case en_ProgramParam.P07_4_DRIVE_SLOPE
                x = "%"
                format = maxDriveSlopeFormat
                minV = 2
                maxV = maxDriveSlope

            Case en_ProgramParam.P07_6_DRIVE_END_TIME
                x = "sec"
                format = "0.00"
                minV = 0
                maxV = 2

            Case en_ProgramParam.P09_2_2_S_MON_ANGLE _
                , en_ProgramParam.P09_5_2_MON_ANGLE
                x = "deg"
                format = "####0"
                minV = 1
                maxV = 65000

            Case en_ProgramParam.P09_3_6_F_END_ANGLE
                x = "deg"
                format = "###0.0"
                minV = 0.1
                maxV = 6500

            Case en_ProgramParam.P09_4_1_POINT
                x = "deg"
                format = "###0"
                minV = 0
                maxV = 9999

            Case en_ProgramParam.P10_1_1_COUNT_NO
                x = ""
                format = "#0"
                minV = 1
                maxV = 99

            Case en_ProgramParam.P12_3_SUBGROUP_SIZE
                x = ""
                format = "#0"
                minV = 2
                maxV = 20

            Case en_ProgramParam.P12_4_SAMPLE_SIZE
                x = ""
                format = "###0"
                minV = 1
                maxV = 1000

            Case en_ProgramParam.P14_2_TARGET_TR
                x = "%"
                format = "##0.0"
                minV = 0
                maxV = 100

            Case en_ProgramParam.P14_3_TARGET_TR2 _
                , en_ProgramParam.P14_5_4_MAX_TR1 _
                , en_ProgramParam.P14_5_5_MIN_TR1 _
                , en_ProgramParam.P14_5_6_MAX_TR2 _
                , en_ProgramParam.P14_5_7_MIN_TR2 _
                , en_ProgramParam.P14_6_3_MAX_BTR _
                , en_ProgramParam.P14_6_4_MIN_BTR
                ' Torque-rate rows are labeled torque unit per degree, and their bounds are ±9999
                ' divided by GetTrqRateUnitKeta(sp); if that returns 100, the range is -99.99 to
                ' 99.99.
                x = tanni & "/deg"
                format = trqRateFormat
                minV = -9999 / GetTrqRateUnitKeta(sp)
                maxV = 9999 / GetTrqRateUnitKeta(sp)

            Case en_ProgramParam.P14_5_3_TR2_MON_ANG _
                , en_ProgramParam.P14_6_1_BTR_MON_ANG
                x = "deg"
                format = "###0"
                minV = 0
                maxV = 999

            Case en_ProgramParam.P14_4_TARGET_TR_FILTER_ANG
                x = "deg"
                format = "###0"
                minV = 1
                maxV = 999

            Case en_ProgramParam.P14_5_1_TR1_FILTER_ANG _
                , en_ProgramParam.P14_5_2_TR2_FILTER_ANG _
                , en_ProgramParam.P14_6_2_BTR_FILTYER_ANG
                x = "deg"
                format = "###0"
                minV = 0
                maxV = 999
            ' Rows not listed, such as section titles, names and selectors, have no numeric range
            ' and always pass.
            Case Else
                'No Error
                Return True
        End Select

        ' Both bounds are inclusive. Because Option Strict is Off, data is compared to the Double
        ' bounds through late binding, after the string parse above has succeeded.
        If minV > data Or maxV < data Then
            ' The text combines message 30 with both bounds printed in the row's format, then adds
            ' the unit in parentheses only when the row has a unit label.
            Dim errMsg As String = lgKensaErrMsg(30) & minV.ToString(format) & " - " & maxV.ToString(format)
            If x <> "" Then errMsg &= " (" & x & ")"
            MsgBox(errMsg)
            Return False
        End If
        Return True
    End Function

    ''' <summary>
    ''' Derives the spindle's maximum output speed from motor speed, gear ratio and extra ratio,
    ''' rounding half up after each division.
    ''' </summary>
    Public Function getMaxRpm() As Double
        Dim maxRPM As Double

        ' A zero gear or extra ratio would divide by zero below, so the speed is reported as 0
        ' instead.
        If (sp.Tool.dblGearRatio <> 0) And (sp.Tool.dblExtRatio <> 0) Then
            ' This path is taken when the external gear is not selected or its ratio field equals
            ' 100; it divides the motor speed directly without calling rdiv.
            If (sp.SysPara.S_PRM_EX_GEAR_SELECT = 0) Or (sp.SysPara.S_PRM_EX_GEAR_RATIO = 100) Then
                maxRPM = sp.Tool.lngMotorSpeed
                maxRPM /= sp.Tool.dblGearRatio
                ' Fix(x + 0.5) rounds a positive quotient to the nearest whole number; for
                ' example, 20000 rpm over gear ratio 10 gives 2000.
                maxRPM = Microsoft.VisualBasic.Fix(maxRPM + 0.5)
                ' The extra ratio is truncated to three decimals before dividing. A ratio of
                ' 1.2345 becomes 1.234, so 2000 / 1.234 = 1620.75, which rounds to 1621.
                Dim dblExtRatio As Double = Microsoft.VisualBasic.Fix(sp.Tool.dblExtRatio * 1000) / 1000
                maxRPM /= dblExtRatio
                maxRPM = Microsoft.VisualBasic.Fix(maxRPM + 0.5)
            Else
                ' The motor speed is scaled by 100 into a Long before rdiv with the external gear
                ' ratio field; the later steps match the first branch.
                Dim ITEM_MNS_4 As Long = sp.Tool.lngMotorSpeed * 100
                maxRPM = rdiv(ITEM_MNS_4, sp.SysPara.S_PRM_EX_GEAR_RATIO)
                maxRPM /= sp.Tool.dblGearRatio
                maxRPM = Fix(maxRPM + 0.5)
                Dim dblExtRatio As Double = Fix(sp.Tool.dblExtRatio * 1000) / 1000
                maxRPM /= dblExtRatio
                maxRPM = Fix(maxRPM + 0.5)
            End If
        Else
            maxRPM = 0
        End If
        Return maxRPM
    End Function

    ''' <summary>
    ''' Chooses the drive slope ceiling from isOverType4_5: 1000 with a four-digit format when it is
    ''' true, otherwise 100 with three digits.
    ''' </summary>
    Public Sub getMaxDriveSlope()
        If isOverType4_5(prj, SIdx) Then
            maxDriveSlopeFormat = "###0"
            maxDriveSlope = 1000
        Else
            maxDriveSlopeFormat = "##0"
            maxDriveSlope = 100
        End If
    End Sub

#End Region

#End Region

    ''' <summary>
    ''' Integer codes for drive control; the explicit values allow conversion to and from stored
    ''' numbers.
    ''' </summary>
    Public Enum en_DriveControl As Integer
        Direct = 0
        Pulse = 1
    End Enum

    ''' <summary>
    ''' Fastening method codes 0 to 8, with explicit values so the numbering stays fixed if members
    ''' are reordered.
    ''' </summary>
    Public Enum en_FasteningMethod As Integer
        Torque = 0
        TorqueAngleMonitor = 1
        Angle = 2
        TorqueOrAngle = 3
        TorqueAndAngle = 4
        ReverseAngle = 5
        Yield = 6
        YieldAngle = 7
        iTorque = 8
    End Enum

    Public Enum en_OffOn As Integer
        swOff = 0
        swOn = 1
    End Enum

    ''' <summary>
    ''' Row identifiers passed to checkNumCheck as rowIndex. The values run consecutively from 1 to
    ''' 156, and each Case there matches these names, so renumbering changes which range a row
    ''' receives.
    ''' </summary>
    Public Enum en_ProgramParam As Integer
        CHANNEL_NUMBER = 1
        CHANNEL_NAME = 2
        P01_CHANNEL_SPAN = 3
        P01_1_CH_SPAN = 4
        P01_2_ANGLE_SPAN = 5
        P02_FASTENING_METHOD = 6
        P03_SETUP_TORQUE = 7
        P03_1_START_TRQ = 8
        P03_2_PULSE_START_TRQ = 9
        P03_3_SEAT_LOW_TRQ = 10
        P03_4_SEAT_TRQ = 11
        P03_5_SEAT_HI_TRQ = 12
        P03_6_ANGLE_START_LOW_TRQ = 13
        P03_7_ANGLE_START_TRQ = 14
        P03_8_ANGLE_START_HI_TRQ = 15
        P03_x_SNUG_TRQ = 16
        P03_9_FINAL_MIN_TRQ = 17
        P03_10_TARGET_TRQ = 18
        P03_11_FINAL_MAX_TRQ = 19
        P03_12_PEAK_MIN_TRQ = 20
        P03_13_PEAK_MAX_TRQ = 21
        P04_SETUP_ANGLE = 22
        P04_1_RUNDOWN_ANGLE = 23
        P04_1_1_RUNDOWN_MIN_ANGLE = 24
        P04_1_2_RUNDOWN_MAX_ANGLE = 25
        P04_2_MIN_ANGLE = 26
        P04_3_TARGET_ANGLE = 27
        P04_4_MAX_ANGLE = 28
        P05_SETUP_TIME = 29
        P05_1_SOCKET_IN_TIME = 30
        P05_2_PRE_SEAT_TRQ_TIME = 31
        P05_3_FINAL_MIN_TIME = 32
        P05_4_FINAL_MAX_TIME = 33
        P05_5_TOTAL_TIME = 34
        P05_6_IDLE_TIME = 35
        P05_7_PAUSE_TIME = 36
        P06_SETUP_SPEED = 37
        P06_1_SOCKET_SPEED = 38
        P06_2_FIRST_SPEED = 39
        P06_3_FINAL_SPEED = 40
        P06_4_SP_HIGH_SPEED = 41
        P06_4_1_SPEED = 42
        P06_4_2_REVOLUTION = 43
        P06_5_SP_LOW_SPEED = 44
        P06_5_1_SPEED = 45
        P06_5_2_CHANGE_TRQ = 46
        P06_6_SP_SEAT_PT = 47
        P06_7_SP_SEAT_SL = 48
        P07_DRIVE_CONTROL = 49
        P07_1_MODE = 50
        P07_1_1_STOP_TIME = 51
        P07_1_2_RUN_TIME = 52
        P07_1_3_PULSE_LEVEL = 53
        P07_1_4_PULSE_COUNT = 54
        P07_2_DRIVE_CONTROL = 55
        P07_3_FIRST_SLOPE = 56
        P07_4_DRIVE_SLOPE = 57
        P07_5_DRIVE_END_TRQ = 58
        P07_6_DRIVE_END_TIME = 59
        P07_7_MICRO_PULSE_SELECT = 60
        P07_7_1_PULSE_LEVEL = 61
        P07_7_2_CHANGE_TRQ = 62
        P07_7_3_SLOPE = 63
        P07_7_4_END_PULSE_LEVEL = 64
        P07_8_RVS_PULSE_SELECT = 65
        P07_8_1_STOP_TIME = 66
        P07_8_2_RUN_TIME = 67
        P07_8_3_PULSE_LEVEL = 68
        P07_9_PRE_CURRENT_LIMIT = 69
        P07_10_STEP_CONTROL = 70
        P07_11_TRQ_RAMP = 71
        P08_REVERSE_ANGLE = 72
        P08_x_PULSE_START_TRQ = 73
        P08_1_ANGLE_START_TRQ = 74
        P08_2_FINAL_MIN_TRQ = 75
        P08_3_FINAL_MAX_TRQ = 76
        P08_4_PEAK_MIN_TRQ = 77
        P08_5_PEAK_MAX_TRQ = 78
        P08_6_FINAL_MIN_ANGLE = 79
        P08_7_TARGET_ANGLE = 80
        P08_8_FINAL_MAX_ANGLE = 81
        P08_9_SPEED = 82
        P08_10_SLOPE = 83
        P09_OPTION = 84
        P09_1_SELF_TAP_SELECT = 85
        P09_1_1_INTERVAL = 86
        P09_1_2_TRQ_MIN = 87
        P09_1_3_TRQ_MAX = 88
        P09_2_S_MONITOR = 89
        P09_2_1_S_START_ANGLE = 90
        P09_2_2_S_MON_ANGLE = 91
        P09_2_3_S_TRQ_MIN = 92
        P09_2_4_S_TRQ_MAX = 93
        P09_3_F_MONITOR = 94
        P09_3_1_F_START_MIN_TRQ = 95
        P09_3_2_F_START_MAX_TRQ = 96
        P09_3_3_F_END_MIN_TRQ = 97
        P09_3_4_F_END_MAX_TRQ = 98
        P09_3_5_F_START_ANGLE = 99
        P09_3_6_F_END_ANGLE = 100
        P09_4_COMPENSATE_SELECT = 101
        P09_4_1_POINT = 102
        P09_5_S_CURRENT_MONITOR = 103
        P09_5_1_START_ANGLE = 104
        P09_5_2_MON_ANGLE = 105
        P09_5_3_CURRENT_MIN = 106
        P09_5_4_CURRENT_MAX = 107
        P09_6_F_CURRENT_MONITOR = 108
        P09_6_1_CURRENT_MIN = 109
        P09_6_2_CURRENT_MAX = 110
        P09_7_UNDR_TG_TRQ = 111
        P09_8_REL_S_TRIGR = 112
        P10_1_COUNT = 113
        P10_1_1_COUNT_NO = 114
        P10_1_2_COUNT_METHOD = 115
        P10_1_x_COUNT_NUMBER = 116
        P10_1_3_TOOL_LOCK = 117
        P11_DIRECTION = 118
        P12_SETUP_STATISTICS = 119
        P12_1_STATISTICS_SELECT = 120
        P12_2_TREND_MONITOR = 121
        P12_3_SUBGROUP_SIZE = 122
        P12_4_SAMPLE_SIZE = 123
        P12_5_X_TRQ_LOWER = 124
        P12_6_X_TRQ_UPPER = 125
        P12_7_X_ANG_LOWER = 126
        P12_8_X_ANG_UPPER = 127
        P12_9_R_TRQ_LOWER = 128
        P12_10_R_TRQ_UPPER = 129
        P12_11_R_ANG_LOWER = 130
        P12_12_R_ANG_UPPER = 131
        P13_DATA_OUT = 132
        _EASY_PULSE = 133
        _1_MODE = 134
        _2_SOCKET_LENGTH = 135
        _3_JOINT = 136
        _4_OUTPUT_ADJUST = 137
        P1x_LOGGER_PROHIBIT_DATA_OUT = 138
        P14_0_TR_TITLE = 139
        P14_1_SNUG_TRQ = 140
        P14_2_TARGET_TR = 141
        P14_3_TARGET_TR2 = 142
        P14_4_TARGET_TR_FILTER_ANG = 143
        P14_5_TR_MON_FUNCTION = 144
        P14_5_1_TR1_FILTER_ANG = 145
        P14_5_2_TR2_FILTER_ANG = 146
        P14_5_3_TR2_MON_ANG = 147
        P14_5_4_MAX_TR1 = 148
        P14_5_5_MIN_TR1 = 149
        P14_5_6_MAX_TR2 = 150
        P14_5_7_MIN_TR2 = 151
        P14_6_BTR_MON_FUNCTION = 152
        P14_6_1_BTR_MON_ANG = 153
        P14_6_2_BTR_FILTYER_ANG = 154
        P14_6_3_MAX_BTR = 155
        P14_6_4_MIN_BTR = 156
    End Enum

End Class
