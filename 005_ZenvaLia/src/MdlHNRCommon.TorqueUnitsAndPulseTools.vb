' Prepares per-channel tightening parameters for a spindle and converts torque values between unit
' codes. getProgramParameterPercentValue turns the ratio table dblPercentData into scaled torque
' values stored on the spindle. ChInitData copies those stored values into one channel, together
' with speeds derived from motor speed and gear ratios and with drive timing chosen by tool model.
' The changeTrqUnit functions share one conversion scheme: scale to an integer count, multiply by
' a per-unit factor over 100000, round, and scale back. The EventTrqSet routines turn the event
' points of one trace record into chart coordinates and append each point through AddPeakPoint or
' AddPeakPoint2.
Imports System.Math

Imports ZenvaLia.MdlHNRHeader
Imports Microsoft.VisualBasic.ErrText
Imports Hnr2K
Imports FarPoint
Imports System.Data.OleDb

Partial Module MdlHNRCommon

#Region "初期化処理（共有メモリのデータ、その他の領域のデータ)"
    ''' <summary>
    ''' Resets channel cIdx and fills it. The torque fields are read from
    ''' sp.lngProgramParameterPercentValue, the table that getProgramParameterPercentValue fills, so
    ''' that routine has to run for this spindle first. The table index for each field is fixed, and
    ''' several fields share one index; for example, index 9 feeds seat max, target and R-angle
    ''' final max.
    ''' </summary>
    Public Sub ChInitData(ByRef sp As STR_SPINDLE, ByVal cIdx As Integer, ByVal blnPulseOnlyTool As Boolean)

        Dim cNum As Integer
        Dim spDefaultSpd As Double, dblPD As Double, dblExRaito As Double

        With sp.ProgPara.CH(cIdx)
            ' Init runs first, so every field not assigned below keeps the value Init gives it;
            ' the in-place conversions near the end rely on this.
            .Init(cIdx)
            cNum = sp.SysPara.S_PRM_UNIT

            .CH01_03_START_TRQ = sp.lngProgramParameterPercentValue(1)  '通信用フォーマットに変換
            ' Pulse start torque uses table index 4 only for a pulse-only, high-speed tool; every
            ' other case uses index 2.
            If blnPulseOnlyTool = True Then
                If sp.Tool.IsHighSpeedTool = True Then
                    .CH01_04_PULSE_START_TRQ = sp.lngProgramParameterPercentValue(4)
                Else
                    .CH01_04_PULSE_START_TRQ = sp.lngProgramParameterPercentValue(2)
                End If
            Else
                .CH01_04_PULSE_START_TRQ = sp.lngProgramParameterPercentValue(2)
            End If
            .CH01_05_SEAT_TRQ = sp.lngProgramParameterPercentValue(3)
            .CH01_06_SEAT_TRQ_MAX = sp.lngProgramParameterPercentValue(9)
            .CH01_07_ANGLE_START_TRQ = sp.lngProgramParameterPercentValue(5)

            .CH01_08_SNUG_TRQ = sp.lngProgramParameterPercentValue(6)

            .CH01_09_FINAL_TRQ_MIN = sp.lngProgramParameterPercentValue(8)
            .CH01_10_TARGET_TRQ = sp.lngProgramParameterPercentValue(9)
            .CH01_11_FINAL_TRQ_MAX = sp.lngProgramParameterPercentValue(10)
            .CH01_12_PEAK_TRQ_MIN = sp.lngProgramParameterPercentValue(0)
            .CH01_13_PEAK_TRQ_MAX = sp.lngProgramParameterPercentValue(12)

            .CH01_102_ANG_START_TRQ_MAX = sp.lngProgramParameterPercentValue(12)
            .CH01_114_R_ANG_FINAL_MAX_TORQUE = sp.lngProgramParameterPercentValue(9)
            .CH01_116_R_ANG_PEAK_MAX_TORQUE = sp.lngProgramParameterPercentValue(12)
            .CH01_124_F_MON_START_MAX_TORQUE = sp.lngProgramParameterPercentValue(11)
            .CH01_126_F_MON_END_MAX_TORQUE = sp.lngProgramParameterPercentValue(11)


            ' Both ratios must be non-zero, or the default speed stays 0 and every speed field
            ' below becomes 0.
            If sp.Tool.dblGearRatio <> 0 And sp.Tool.dblExtRatio <> 0 Then '分母が０つまり割り算ができないケースを想定する
                ' Without an active external gear (select 0 or ratio 100), the motor speed is
                ' divided by the gear ratio and then by dblExtRatio, rounding half up after each
                ' step. Example: motor speed 2000 and gear ratio 3 give 666.67, which rounds to
                ' 667; a dblExtRatio of 1.2345 is cut to 1.234, and 667 / 1.234 = 540.52 rounds to
                ' 541.
                If sp.SysPara.S_PRM_EX_GEAR_SELECT = 0 Or sp.SysPara.S_PRM_EX_GEAR_RATIO = 100 Then  '2011.02.15 Add
                    spDefaultSpd = CDbl(sp.Tool.lngMotorSpeed) '基本速度＊ＩＣ比＊外部ギヤ比　否スプリングの反発力をカットするかしないか
                    spDefaultSpd = spDefaultSpd / sp.Tool.dblGearRatio
                    spDefaultSpd = Fix(spDefaultSpd + 0.5)       '四捨五入 

                    ' The ratio is truncated to three decimals before dividing, so digits beyond
                    ' the third never affect the speed.
                    dblPD = Fix(sp.Tool.dblExtRatio * 1000) / 1000
                    spDefaultSpd = spDefaultSpd / dblPD
                    spDefaultSpd = Fix(spDefaultSpd + 0.5)       '四捨五入 
                Else
                    ' With an external gear, the motor speed times 100 is first passed through
                    ' rdiv with the gear ratio setting, and the same two rounded divisions follow.
                    Dim a As Long = sp.Tool.lngMotorSpeed * 100 '2011.02.15 追加
                    spDefaultSpd = rdiv(a, sp.SysPara.S_PRM_EX_GEAR_RATIO)
                    spDefaultSpd = spDefaultSpd / sp.Tool.dblGearRatio
                    spDefaultSpd = Fix(spDefaultSpd + 0.5)       '四捨五入 

                    dblExRaito = Fix(sp.Tool.dblExtRatio * 1000) / 1000
                    spDefaultSpd = spDefaultSpd / dblExRaito
                    spDefaultSpd = Fix(spDefaultSpd + 0.5)       '四捨五入 
                End If

            Else
                spDefaultSpd = 0.0
            End If

            ' Each speed is a percentage of the default speed. Most use Math.Round's default
            ' half-to-even rule, but the first speed rounds halves away from zero: with a default
            ' of 541, 541 * 0.5 = 270.5 gives 271 here, where the default rule would give 270.
            .CH01_38_SOCKE_IN_SPEED = CInt(Math.Round((spDefaultSpd * 0.05)))    'ソケットワークスピード　（５％）B Speed
            .CH01_39_FIRST_SPEED = CInt(Math.Round((spDefaultSpd * 0.5), MidpointRounding.AwayFromZero))           'ファーストスピード　（５０％）B+
            ' Timing depends on the model. A pulse tool gets the base pulse timing. The model
            ' matched by IsPluseToolS1050P then overrides run time, reverse ON time and current
            ' limit. A pulse-only tool gets timing only when cordless.
            If IsPluseTool(sp.Tool.strModel) = True Then
                .CH01_47_DRIVE_MODE_SELECT = 1  'ドライブモードセレクト（ノーマル　丘丘）
                .CH01_48_STOP_TIME = 20 'ストップタイム
                .CH01_49_RUN_TIME = 15  'ランタイム
                .CH01_62_RVS_PULSE_OFF_TIME = 20    '逆ドライブパルスOFF量
                .CH01_63_RVS_PULSE_ON_TIME = 15 '逆ドライブパルスON量

                If IsPluseToolS1050P(sp.Tool.strModel) = True Then
                    .CH01_49_RUN_TIME = 17  'ランタイム
                    .CH01_63_RVS_PULSE_ON_TIME = 17 '逆ドライブパルスON量
                    .CH01_65_CURRENT_LIMIT = 100 '2017.02.21 ADD
                End If
            ElseIf IsPluseOnlyTool(sp.Tool.strModel) = True Then
                .CH01_47_DRIVE_MODE_SELECT = 1  'ドライブモードセレクト（パルス）
                .CH01_65_CURRENT_LIMIT = 100
                If sp.Tool.blUsedByCordless = True Then
                    .CH01_48_STOP_TIME = 20 'ストップタイム
                    .CH01_49_RUN_TIME = 16  'ランタイム
                    .CH01_62_RVS_PULSE_OFF_TIME = 20    '逆ドライブパルスOFF量
                    .CH01_63_RVS_PULSE_ON_TIME = 16 '逆ドライブパルスON量

                End If
            End If
            ' Runs after the model branches, so cordless use sets the current limit to 100
            ' whatever the tool kind.
            If sp.Tool.blUsedByCordless = True Then
                .CH01_65_CURRENT_LIMIT = 100
            End If
            .CH01_40_FINAL_SPEED = CInt(Math.Round((spDefaultSpd * 0.05)))   'フィニッシュスピード　（５％）B Speed
            .CH01_42_HIGH_SPEED = CInt(Math.Round((spDefaultSpd * 1.0)))  'ハイスピード　（１００％）
            .CH01_45_LOW_SPEED = CInt(Math.Round((spDefaultSpd * 0.01)))      'ロースピード　（１％）回転モニタ用


            .CH01_69_MONITOR_TRQ_MIN = sp.lngProgramParameterPercentValue(0)    ' MON TRQ MIN 再生データチェック処理用
            .CH01_70_MONITOR_TRQ_MAX = sp.lngProgramParameterPercentValue(3)    ' MON TRQ MAX

            .CH01_85_X_TRQ_MIN = sp.lngProgramParameterPercentValue(0)          '汎用モニタ用（トルクの最小・最大値）－－２
            .CH01_86_X_TRQ_MAX = sp.lngProgramParameterPercentValue(0)

            .CH01_89_R_TRQ_MIN = sp.lngProgramParameterPercentValue(0)          '汎用モニタ用（トルクの最小・最大値）－－２
            .CH01_90_R_TRQ_MAX = sp.lngProgramParameterPercentValue(0)


            .CH01_100_SEAT_TRQ_MIN = sp.lngProgramParameterPercentValue(0)
            .CH01_101_ANG_START_TRQ_MIN = sp.lngProgramParameterPercentValue(0)

            .CH01_108_SELF_TAP_MAX = sp.lngProgramParameterPercentValue(11)
            .CH01_116_R_ANG_PEAK_MAX_TORQUE = sp.lngProgramParameterPercentValue(12)

            ' These fields are not taken from the table. The value Init left is converted in place
            ' into the spindle's unit, and because changeTrqUnitByLong returns a Long, unit codes
            ' 1 to 3 leave only the whole part of the converted number.
            .CH01_107_SELF_TAP_MIN = changeTrqUnitByLong(cNum, .CH01_107_SELF_TAP_MIN)
            .CH01_111_R_ANG_PULSE_START_TORQUE = changeTrqUnitByLong(cNum, .CH01_111_R_ANG_PULSE_START_TORQUE)
            .CH01_112_R_ANG_ANGLE_START_TORQUE = changeTrqUnitByLong(cNum, .CH01_112_R_ANG_ANGLE_START_TORQUE)
            .CH01_113_R_ANG_FINAL_MIN_TRQUE = changeTrqUnitByLong(cNum, .CH01_113_R_ANG_FINAL_MIN_TRQUE)
            .CH01_123_F_MON_START_MIN_TORQUE = changeTrqUnitByLong(cNum, .CH01_123_F_MON_START_MIN_TORQUE)
            .CH01_125_F_MON_END_MIN_TORQUE = changeTrqUnitByLong(cNum, .CH01_125_F_MON_END_MIN_TORQUE)

            ' Speed at 30% of the default, rounded half to even; the slope is a fixed 20.
            .CH01_120_R_ANG_SPEED = CInt(Math.Round((spDefaultSpd * 0.3)))
            .CH01_121_R_ANG_SLOPE = 20

        End With

    End Sub

#End Region

    ''' <summary>
    ''' Converts a torque into unit code aUnit. Codes 1, 2 and 3 keep 3, 2 and 1 decimals
    ''' respectively, and any other code returns the value unchanged. Example: unit 2 and 10.0 give
    ''' 1000 * 73731 / 100000 = 737.31, which rounds to 737 and is returned as 7.37.
    ''' </summary>
    Public Function changeTrqUnitByDouble(ByVal aUnit As Integer, ByVal TargetTrq As Double) As Double

        Dim dblResult As Double
        Dim dblKeta As Double

        Select Case aUnit
            Case 1
                dblKeta = 1000.0
            Case 2
                dblKeta = 100.0
            Case 3
                dblKeta = 10.0
            Case Else
                dblResult = TargetTrq
                Return dblResult
        End Select

        ' From here the math is in Decimal, so the factor product and the halfway rounding are not
        ' disturbed by binary fractions.
        Dim dcmlTrq As Decimal = CDec(TargetTrq * dblKeta)

        Select Case aUnit
            Case 1
                dcmlTrq = dcmlTrq * 10197D
            Case 2
                dcmlTrq = dcmlTrq * 73731D
            Case 3
                dcmlTrq = dcmlTrq * 885070D
        End Select

        ' Rounding happens on the scaled count, so the result is a multiple of 1 / dblKeta.
        dcmlTrq = dcmlTrq / 100000D
        dcmlTrq = Decimal.Round(dcmlTrq, MidpointRounding.AwayFromZero)
        dcmlTrq = dcmlTrq / CDec(dblKeta)
        dblResult = CDbl(dcmlTrq)

        Return dblResult

    End Function

    ''' <summary>
    ''' Same conversion as changeTrqUnitByDouble but in Decimal, with the scale Keta supplied by the
    ''' caller and a selectable rounding step; unit 0 returns the input unchanged. Example: unit 1,
    ''' value 5 and Keta 100 give 500 * 10197 / 100000 = 50.985; Round and Ceiling make that 51 and
    ''' Foor makes it 50, returned as 0.51 or 0.50.
    ''' </summary>
    Public Function changeTrqUnitByDecimal(ByVal aUnit As Integer, ByVal TargetTrq As Decimal, ByVal Keta As Decimal, Optional ByVal roundingStyle As enmRounding = enmRounding.Round) As Decimal

        Dim dcmlResult As Decimal

        If aUnit = 0 Then
            dcmlResult = TargetTrq
        Else
            Dim dcmlTrq As Decimal = TargetTrq * Keta

            Select Case aUnit
                Case 1
                    dcmlTrq = dcmlTrq * 10197D
                Case 2
                    dcmlTrq = dcmlTrq * 73731D
                Case 3
                    dcmlTrq = dcmlTrq * 885070D
            End Select

            dcmlTrq = dcmlTrq / 100000D

            ' A rounding style other than these three leaves the scaled value unrounded before it
            ' is divided back.
            If roundingStyle = enmRounding.Round Then
                dcmlTrq = Decimal.Round(dcmlTrq, MidpointRounding.AwayFromZero)
            ElseIf roundingStyle = enmRounding.Ceiling Then
                dcmlTrq = Math.Ceiling(dcmlTrq)
            ElseIf roundingStyle = enmRounding.Foor Then
                dcmlTrq = Math.Floor(dcmlTrq)
            End If

            dcmlResult = dcmlTrq / Keta
        End If

        Return dcmlResult

    End Function

    ''' <summary>
    ''' Builds the spindle's torque table. First a reference torque comes from GetToolMaxTrq with
    ''' entry 11 times 100 and is converted into the spindle's unit; then each dblPercentData entry
    ''' becomes that reference times its ratio. Each result is stored twice: as a value, and as an
    ''' integer count of 1 / keta steps that ChInitData reads. Example: reference 12.34, keta 100
    ''' and ratio 0.5 give 1234 * 0.5 = 617, stored as 6.17 and 617.
    ''' </summary>
    Public Sub getProgramParameterPercentValue(ByVal sp As STR_SPINDLE)

        Dim dcmlTeikaku As Decimal
        Dim dcmlUnitKeta As Decimal
        Dim unitValue As enmUnit = CType(sp.SysPara.S_PRM_UNIT, enmUnit)

        dcmlUnitKeta = CDec(GetUnitKeta(sp))

        Dim roundingValue As enmRounding = enmRounding.Round
        ' For this one model in ftlbs, the reference torque is rounded down; the style is reset to
        ' Round before the loop, so table entries still round to nearest.
        If sp.Tool.strModel = "EH2-R2180-A" And unitValue = enmUnit.ftlbs Then
            roundingValue = enmRounding.Foor
        End If

        Dim i As Integer
        Dim dcmlValue As Decimal

        dcmlTeikaku = changeTrqUnitByDecimal(unitValue, CDec(GetToolMaxTrq(sp, dblPercentData(11) * 100.0, 1)), dcmlUnitKeta, roundingValue)
        roundingValue = enmRounding.Round

        For i = 0 To dblPercentData.Length - 1
            dcmlValue = getProgramParameterValue(dcmlTeikaku, dblPercentData(i), dcmlUnitKeta, roundingValue)
            ' For this one model in inlbs, entry 13 is recomputed with rounding down, and the
            ' style is restored straight after so later entries are unaffected.
            If sp.Tool.strModel = "EH2-R3270-A" And unitValue = enmUnit.inlbs And i = 13 Then
                roundingValue = enmRounding.Foor
                dcmlValue = getProgramParameterValue(dcmlTeikaku, dblPercentData(i), dcmlUnitKeta, roundingValue)
                roundingValue = enmRounding.Round
            End If
            sp.dblProgramParameterPercentValue(i) = CDbl(dcmlValue)
            ' The count is exact because dcmlValue was already rounded to a multiple of 1 / keta.
            sp.lngProgramParameterPercentValue(i) = CLng(dcmlValue * dcmlUnitKeta)
        Next

    End Sub

    ''' <summary>
    ''' Returns reference times ratio, rounded on the keta-scaled value so the result is a multiple
    ''' of 1 / keta. The reference passes through Single first, so only single-precision digits of
    ''' it take part in the product.
    ''' </summary>
    Public Function getProgramParameterValue(ByVal dcmlTeikaku As Decimal, ByVal per As Double, ByVal dcmlUnitKeta As Decimal, Optional ByVal roundingStyle As enmRounding = enmRounding.Round) As Decimal

        Dim dcmlValue As Decimal = CDec(CSng(dcmlTeikaku))

        dcmlValue = dcmlValue * dcmlUnitKeta
        dcmlValue = dcmlValue * CDec(per)

        If roundingStyle = enmRounding.Round Then
            dcmlValue = Decimal.Round(dcmlValue, MidpointRounding.AwayFromZero)
        ElseIf roundingStyle = enmRounding.Ceiling Then
            dcmlValue = Math.Ceiling(dcmlValue)
        ElseIf roundingStyle = enmRounding.Foor Then
            dcmlValue = Math.Floor(dcmlValue)
        End If

        Return dcmlValue / dcmlUnitKeta

    End Function

    ''' <summary>
    ''' Long form of changeTrqUnitByDouble. CLng rounds the converted decimals to the nearest
    ''' integer, with halves to even; for example, unit 2 and 1000 give 737.31 and then 737.
    ''' </summary>
    Public Function changeTrqUnitByLong(ByVal aUnit As Integer, ByVal TargetTrq As Long) As Long

        Dim lngResult As Long = CLng(changeTrqUnitByDouble(aUnit, TargetTrq))

        Return lngResult

    End Function

    ''' <summary>
    ''' Linear search of GL_ToolModel for an entry flagged blPulseTool whose model string equals the
    ''' argument; returns False when no entry matches or the list is empty.
    ''' </summary>
    Public Function IsPluseTool(ByVal szTargetToolModel As String) As Boolean

        Dim i As Integer

        For i = 0 To GL_ToolModel.Length - 1
            If GL_ToolModel(i).blPulseTool = False Then
                Continue For
            End If
            If GL_ToolModel(i).strModel = szTargetToolModel Then
                Return True
            End If
        Next

        Return False

    End Function

    Public Function IsPluseToolS1050P(ByVal szTargetToolModel As String) As Boolean

        If szTargetToolModel = "EH2-S1050-P" Then
            Return True
        End If

        Return False

    End Function

    ''' <summary>
    ''' Same search as IsPluseTool, on the blPulseOnly flag.
    ''' </summary>
    Public Function IsPluseOnlyTool(ByVal szTargetToolModel As String) As Boolean

        Dim i As Integer

        For i = 0 To GL_ToolModel.Length - 1
            If GL_ToolModel(i).blPulseOnly = False Then
                Continue For
            End If
            If GL_ToolModel(i).strModel = szTargetToolModel Then
                Return True
            End If
        Next

        Return False

    End Function

    ''' <summary>
    ''' Decides from the tool's prohibition value and the external gear setting. The checks run in
    ''' order and later ones win: with gear select 1, a prohibition at or below the gear ratio
    ''' (setting / 100) gives True; 99.99 always gives True; and 0 always gives False. Example: a
    ''' setting of 150 is 1.5, so a prohibition of 1.2 gives True and 2.0 gives False.
    ''' </summary>
    Public Function IsPluseKinsiTool(ByVal sp As STR_SPINDLE) As Boolean

        Dim dblProhibition As Double
        Dim intGearSelect As Integer = sp.SysPara.S_PRM_EX_GEAR_SELECT
        Dim dblGearRatio As Double = sp.SysPara.S_PRM_EX_GEAR_RATIO / 100.0
        Dim blnResult As Boolean = False

        dblProhibition = sp.Tool.dblPulseProhibition

        If intGearSelect = 1 AndAlso dblProhibition <= dblGearRatio Then
            blnResult = True
        End If
        If dblProhibition = 99.99 Then
            blnResult = True
        End If
        If dblProhibition = 0.0 Then
            blnResult = False
        End If

        Return blnResult

    End Function

#Region "EventTrqSet2"
    ''' <summary>
    ''' Appends the event points of one trace record to the chart arrays, also passing curXY to
    ''' AddPeakPoint2. StartPoint 0 adds all eight events, 1 adds six (no curve-over or seat point),
    ''' and any other value adds only pulse start, snug, final and peak. Points go in event order.
    ''' </summary>
    Public Sub EventTrqSet2(ByRef trqY() As Double, ByRef timeX() As Double, ByRef angX() As Double, ByRef curXY() As Double, ByVal newInfo As mbTrqCurve.TrcInfoEntity, ByVal sp As STR_SPINDLE)

        ' A SampleTime of 0 adds no points and leaves the arrays untouched.
        If newInfo.SampleTime = 0 Then Exit Sub

        Dim beUsize As Integer
        Dim temp_trq As Double          '一旦、実数型に変換する
        Dim temp_time As Double         '一旦、実数型に変換する
        Dim temp_ang As Double
        Dim temp_offset As Double

        temp_offset = 0.0#
        ' For a cyclic trace, every event time is shifted back by (CycFlag - 1) * 5000 +
        ' TrcPointer samples times the interval read from LIST_S_PRM_TRC_SAMPLE. Example: CycFlag
        ' 2, TrcPointer 100 and an interval of 0.5 give 5100 * 0.5 = 2550.
        If newInfo.CycFlag > 0 Then
            temp_offset = (((newInfo.CycFlag - 1) * 5000 + newInfo.TrcPointer) * Val(LIST_S_PRM_TRC_SAMPLE(newInfo.SampleTime)))
        End If

        Dim tempScale As Double
        tempScale = 10.0#

        ' ｶｰﾌﾞｵｰﾊﾞｰ時の位置
        If newInfo.StartPoint = 0 Then
            ' Torque is divided by the unit keta and formatted, while angle and time are divided
            ' by 10 and formatted to one decimal. Assigning the strings back to Double rounds each
            ' value to its display precision; for example, MonitorAngle 1234 becomes 123.4.
            temp_trq = Format$(((newInfo.MonitorTrq) / GetUnitKeta(sp)), GetMaxMinFormat(sp))
            temp_ang = Format$((newInfo.MonitorAngle) / 10.0#, "###0.0")
            temp_time = Format$((newInfo.MonitorTime) / tempScale, "###0.0")
            temp_time = temp_time - temp_offset

            ' The index is one past trqY's current upper bound. It is recomputed before each call
            ' because the arrays are passed ByRef and the previous call may have changed them.
            beUsize = UBound(trqY) + 1
            AddPeakPoint2(trqY, timeX, angX, curXY, beUsize, temp_trq, temp_time, temp_ang)
        End If

        ' The pulse start point is added whatever StartPoint is.
        temp_trq = Format$(((newInfo.PlsStartTrq) / GetUnitKeta(sp)), GetMaxMinFormat(sp))
        temp_ang = Format$((newInfo.PlsStartAngle) / 10.0#, "###0.0")
        temp_time = Format$((newInfo.PlsStartTime) / tempScale, "###0.0")
        temp_time = temp_time - temp_offset

        beUsize = UBound(trqY) + 1
        AddPeakPoint2(trqY, timeX, angX, curXY, beUsize, temp_trq, temp_time, temp_ang)

        If newInfo.StartPoint = 0 Then
            ' ｼｰﾄ時の位置
            temp_trq = Format$(((newInfo.SeatTrq) / GetUnitKeta(sp)), GetMaxMinFormat(sp))
            temp_ang = Format$((newInfo.SeatAngle) / 10.0#, "###0.0")
            temp_time = Format$((newInfo.SeatTime) / tempScale, "###0.0")
            temp_time = temp_time - temp_offset

            beUsize = UBound(trqY) + 1
            AddPeakPoint2(trqY, timeX, angX, curXY, beUsize, temp_trq, temp_time, temp_ang)
        End If

        ' Seat peak and angle start are kept for StartPoint 1, while the curve-over and seat
        ' points need 0.
        If newInfo.StartPoint = 0 Or newInfo.StartPoint = 1 Then
            ' ｼｰﾄﾋﾟｰｸの位置
            temp_trq = Format$(((newInfo.SeatPeakTrq) / GetUnitKeta(sp)), GetMaxMinFormat(sp))
            temp_ang = Format$((newInfo.SeatPeakAngle) / 10.0#, "###0.0")
            temp_time = Format$((newInfo.SeatPeakTime) / tempScale, "###0.0")
            temp_time = temp_time - temp_offset

            beUsize = UBound(trqY) + 1
            AddPeakPoint2(trqY, timeX, angX, curXY, beUsize, temp_trq, temp_time, temp_ang)
        End If


        If newInfo.StartPoint = 0 Or newInfo.StartPoint = 1 Then
            ' ｱﾝｸﾞﾙｽﾀｰﾄ時
            temp_trq = Format$(((newInfo.AngleStartTrq) / GetUnitKeta(sp)), GetMaxMinFormat(sp))
            temp_ang = Format$((newInfo.AngleStartAngle) / 10.0#, "###0.0")
            temp_time = Format$((newInfo.AngleStartTime) / tempScale, "###0.0")
            temp_time = temp_time - temp_offset

            beUsize = UBound(trqY) + 1
            AddPeakPoint2(trqY, timeX, angX, curXY, beUsize, temp_trq, temp_time, temp_ang)
        End If

        ' ｽﾇｸﾞ時の位置
        temp_trq = Format$(((newInfo.SnugTrq) / GetUnitKeta(sp)), GetMaxMinFormat(sp))
        temp_ang = Format$((newInfo.SnugAngle) / 10.0#, "###0.0")
        temp_time = Format$((newInfo.SnugTime) / tempScale, "###0.0")
        temp_time = temp_time - temp_offset

        beUsize = UBound(trqY) + 1
        AddPeakPoint2(trqY, timeX, angX, curXY, beUsize, temp_trq, temp_time, temp_ang)

        ' ファイナル時の位置
        temp_trq = Format$(((newInfo.FinalTrq) / GetUnitKeta(sp)), GetMaxMinFormat(sp))
        temp_ang = Format$((newInfo.FinalTrqAngle) / 10.0#, "###0.0")
        temp_time = Format$((newInfo.FinalTrqTime) / tempScale, "###0.0")
        temp_time = temp_time - temp_offset

        beUsize = UBound(trqY) + 1
        AddPeakPoint2(trqY, timeX, angX, curXY, beUsize, temp_trq, temp_time, temp_ang)

        ' ピーク時の位置
        temp_trq = Format$(((newInfo.PeakTrq) / GetUnitKeta(sp)), GetMaxMinFormat(sp))
        temp_ang = Format$((newInfo.PeakAngle) / 10.0#, "###0.0")
        temp_time = Format$((newInfo.PeakTime) / tempScale, "###0.0")
        temp_time = temp_time - temp_offset

        beUsize = UBound(trqY) + 1
        AddPeakPoint2(trqY, timeX, angX, curXY, beUsize, temp_trq, temp_time, temp_ang)


    End Sub
#End Region

#Region "EventTrqSet1"

    ''' <summary>
    ''' Same conversion and time offset as EventTrqSet2, without the curXY array, using
    ''' AddPeakPoint. Unlike EventTrqSet2, the angle start point is added for every StartPoint, so
    ''' StartPoint 1 adds six points and other values add five.
    ''' </summary>
    Public Sub EventTrqSet(ByRef trqY() As Double, ByRef timeX() As Double, ByRef angX() As Double, ByVal newInfo As mbTrqCurve.TrcInfoEntity, ByVal sp As STR_SPINDLE)

        If newInfo.SampleTime = 0 Then Exit Sub

        Dim beUsize As Integer
        Dim temp_trq As Double          '一旦、実数型に変換する
        Dim temp_time As Double         '一旦、実数型に変換する
        Dim temp_ang As Double
        Dim temp_offset As Double

        temp_offset = 0.0#
        If newInfo.CycFlag > 0 Then
            temp_offset = (((newInfo.CycFlag - 1) * 5000 + newInfo.TrcPointer) * Val(LIST_S_PRM_TRC_SAMPLE(newInfo.SampleTime)))
        End If

        Dim tempScale As Double
        tempScale = 10.0#

        ' ｶｰﾌﾞｵｰﾊﾞｰ時の位置
        If newInfo.StartPoint = 0 Then
            temp_trq = Format$(((newInfo.MonitorTrq) / GetUnitKeta(sp)), GetMaxMinFormat(sp))
            temp_ang = Format$((newInfo.MonitorAngle) / 10.0#, "###0.0")
            temp_time = Format$((newInfo.MonitorTime) / tempScale, "###0.0")
            temp_time = temp_time - temp_offset

            beUsize = UBound(trqY) + 1
            AddPeakPoint(trqY, timeX, angX, beUsize, temp_trq, temp_time, temp_ang)

        End If

        ' ﾊﾟﾙｽｽﾀｰﾄ時の位置

        temp_trq = Format$(((newInfo.PlsStartTrq) / GetUnitKeta(sp)), GetMaxMinFormat(sp))
        temp_ang = Format$((newInfo.PlsStartAngle) / 10.0#, "###0.0")
        temp_time = Format$((newInfo.PlsStartTime) / tempScale, "###0.0")
        temp_time = temp_time - temp_offset


        beUsize = UBound(trqY) + 1
        AddPeakPoint(trqY, timeX, angX, beUsize, temp_trq, temp_time, temp_ang)

        If newInfo.StartPoint = 0 Then
            ' ｼｰﾄ時の位置

            temp_trq = Format$(((newInfo.SeatTrq) / GetUnitKeta(sp)), GetMaxMinFormat(sp))
            temp_ang = Format$((newInfo.SeatAngle) / 10.0#, "###0.0")
            temp_time = Format$((newInfo.SeatTime) / tempScale, "###0.0")
            temp_time = temp_time - temp_offset

            beUsize = UBound(trqY) + 1
            AddPeakPoint(trqY, timeX, angX, beUsize, temp_trq, temp_time, temp_ang)
        End If

        If newInfo.StartPoint = 0 Or newInfo.StartPoint = 1 Then
            ' ｼｰﾄﾋﾟｰｸの位置

            temp_trq = Format$(((newInfo.SeatPeakTrq) / GetUnitKeta(sp)), GetMaxMinFormat(sp))
            temp_ang = Format$((newInfo.SeatPeakAngle) / 10.0#, "###0.0")
            temp_time = Format$((newInfo.SeatPeakTime) / tempScale, "###0.0")
            temp_time = temp_time - temp_offset

            beUsize = UBound(trqY) + 1
            AddPeakPoint(trqY, timeX, angX, beUsize, temp_trq, temp_time, temp_ang)

        End If

        ' ｱﾝｸﾞﾙｽﾀｰﾄ時

        temp_trq = Format$(((newInfo.AngleStartTrq) / GetUnitKeta(sp)), GetMaxMinFormat(sp))
        temp_ang = Format$((newInfo.AngleStartAngle) / 10.0#, "###0.0")
        temp_time = Format$((newInfo.AngleStartTime) / tempScale, "###0.0")
        temp_time = temp_time - temp_offset

        beUsize = UBound(trqY) + 1
        AddPeakPoint(trqY, timeX, angX, beUsize, temp_trq, temp_time, temp_ang)

        ' ｽﾇｸﾞ時の位置

        temp_trq = Format$(((newInfo.SnugTrq) / GetUnitKeta(sp)), GetMaxMinFormat(sp))
        temp_ang = Format$((newInfo.SnugAngle) / 10.0#, "###0.0")
        temp_time = Format$((newInfo.SnugTime) / tempScale, "###0.0")
        temp_time = temp_time - temp_offset

        beUsize = UBound(trqY) + 1
        AddPeakPoint(trqY, timeX, angX, beUsize, temp_trq, temp_time, temp_ang)

        ' ファイナル時の位置

        temp_trq = Format$(((newInfo.FinalTrq) / GetUnitKeta(sp)), GetMaxMinFormat(sp))
        temp_ang = Format$((newInfo.FinalTrqAngle) / 10.0#, "###0.0")
        temp_time = Format$((newInfo.FinalTrqTime) / tempScale, "###0.0")
        temp_time = temp_time - temp_offset

        beUsize = UBound(trqY) + 1
        AddPeakPoint(trqY, timeX, angX, beUsize, temp_trq, temp_time, temp_ang)

        ' ピーク時の位置
        temp_trq = Format$(((newInfo.PeakTrq) / GetUnitKeta(sp)), GetMaxMinFormat(sp))
        temp_ang = Format$((newInfo.PeakAngle) / 10.0#, "###0.0")
        temp_time = Format$((newInfo.PeakTime) / tempScale, "###0.0")
        temp_time = temp_time - temp_offset


        beUsize = UBound(trqY) + 1
        AddPeakPoint(trqY, timeX, angX, beUsize, temp_trq, temp_time, temp_ang)


    End Sub

#End Region

End Module
