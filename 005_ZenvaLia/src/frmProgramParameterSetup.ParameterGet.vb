' Copies the tightening parameters of each channel from the spreadsheet control spdDataModelSheet
' into a STR_PROGPARA structure, then checks the copied values for consistency. progparaGet reads
' one sheet row per channel. It scales values by fixed factors or by factors taken from the
' current spindle GL_System.Project(PIdx).Spindle(SIdx), and sets a channel's Update flag whenever
' a stored value changes or its use state differs from the spindle's ChUse. After a channel is
' copied, a fixed chain of ordering rules is applied to it; the first rule that fails, or an empty
' drive slope cell, stops all further channels, lgMsgOut reports the channel and a message index,
' and the function returns False. Because Prog is passed by reference, every change written before
' such a stop stays in the caller's structure.
Partial Public Class frmProgramParameterSetup
    Inherits System.Windows.Forms.Form

#Region "******まとめ機能******"

    ''' <summary>
    ''' まとめ機能:パラメータ設定(Private)
    ''' 内容:Aシートの設定をBシートに読み込む
    ''' </summary>
    ''' <param name="Prog">STR_PROGPARA</param>
    ''' <param name="use">使用データ(1:有り 0:無し)</param>
    ''' <returns>Boolean</returns>
    Private Function progparaGet(ByRef Prog As STR_PROGPARA, ByVal use() As Integer) As Boolean

        ' Returns True only when every channel that is in use and has MuChPara(j).iChannel = 0
        ' passes all checks. idx holds the message index of the first failed rule, and Ck becomes
        ' False as soon as one rule fails. The use array is indexed from 0 to 98, so it needs at
        ' least 99 elements.
        Dim idx As Integer
        Dim i As Integer
        Dim j As Integer
        Dim ret As Integer
        Dim Ck As Boolean
        Dim num As Double
        Dim down As Double

        ' Row offset into the sheet: channel j is read from row i + j, so channel 0 is on row 3
        ' and channel 98 on row 101. Column numbers in the GetValue calls below are fixed, and
        ' some columns, for example 7, 16 and 22, are not read at all.
        i = 3
        Ck = True

        ' Multiplier for most torque columns. It is taken once from the current spindle, so every
        ' channel in this call uses the same scale. For example, if it were 100, a sheet value of
        ' 1.25 would be compared and stored as 125.
        num = GetUnitKeta(GL_System.Project(PIdx).Spindle(SIdx))
        ' Second multiplier, used only for the inspection-mode columns 142, 148 to 151, 155 and
        ' 156. All other columns are scaled by num, by a fixed 10, 100 or 1000, or copied
        ' unscaled.
        down = GetTrqRateUnitKeta(GL_System.Project(PIdx).Spindle(SIdx))

        ' Walks all 99 channel slots, 0 to 98. Channels whose MuChPara(j).iChannel is non-zero are
        ' skipped by both blocks below: they are not reset, flagged, copied or validated.
        For j = 0 To 98
            ' A change in use state compared with the spindle's ChUse marks the channel for update
            ' even when none of its values change. Example: use(5) = 1 with ChUse(5) = 0 sets
            ' Update before the copy. use(5) = 0 with ChUse(5) = 1 first resets the channel
            ' through Init and then sets Update.
            If (use(j) <> GL_System.Project(PIdx).Spindle(SIdx).ChUse(j)) And (GL_System.Project(PIdx).Spindle(SIdx).MuChPara(j).iChannel = 0) Then
                If (use(j) = 0) Then
                    ' Switching a channel off resets its stored parameters through Init(j). The
                    ' copy block below needs use(j) = 1, so it does not run for this channel.
                    Prog.CH(j).Init(j)
                End If
                ' Update is only ever set to 1 in this method and never cleared, so a flag already
                ' set by the caller stays set.
                Prog.CH(j).Update = 1
            End If

            ' Only used channels are copied and validated. A channel with use(j) = 0 keeps
            ' whatever Init or the caller left in Prog, and no rule is checked against it.
            If (use(j) = 1) And (GL_System.Project(PIdx).Spindle(SIdx).MuChPara(j).iChannel = 0) Then
                'Aシートのデータをコピー
                With spdDataModelSheet
                    ' No. is copied every time without a comparison, and unlike every other field
                    ' it does not affect Update.
                    Prog.CH(j).No = .GetValue(1, i + j) 'AシートのNo.
                    ' An empty name cell is treated as an empty string, so it compares equal to a
                    ' blank stored name instead of flagging an update. IIf evaluates both
                    ' branches, so GetValue is called for the cell in either case.
                    If Prog.CH(j).CH01_CHANNEL_NAME <> IIf(IsNothing(.GetValue(2, i + j)), "", .GetValue(2, i + j)) Then
                        Prog.CH(j).CH01_CHANNEL_NAME = IIf(IsNothing(.GetValue(2, i + j)), "", .GetValue(2, i + j))
                        Prog.CH(j).Update = 1
                    End If
                    ' Every field below follows the same pattern: the scaled sheet value is
                    ' compared with the stored value, and it is written together with Update = 1
                    ' only when they differ. Re-reading an unchanged sheet therefore leaves Update
                    ' as it was. Spans are stored at ten times the sheet value, so 12.5 becomes
                    ' 125.
                    If Prog.CH(j).CH01_00_CHANNEL_SPAN <> .GetValue(4, i + j) * 10 Then
                        Prog.CH(j).CH01_00_CHANNEL_SPAN = .GetValue(4, i + j) * 10
                        Prog.CH(j).Update = 1
                    End If

                    ' The angle span uses the same factor of 10 as the channel span.
                    If Prog.CH(j).CH01_01_CHANNEL_ANG_SPAN <> .GetValue(5, i + j) * 10 Then
                        Prog.CH(j).CH01_01_CHANNEL_ANG_SPAN = .GetValue(5, i + j) * 10
                        Prog.CH(j).Update = 1
                    End If

                    ' The fastening method is copied unscaled. The validation section below
                    ' chooses its rules by matching this value against single-character patterns.
                    If Prog.CH(j).CH01_02_FASTENING_METHOD <> .GetValue(6, i + j) Then
                        Prog.CH(j).CH01_02_FASTENING_METHOD = .GetValue(6, i + j)
                        Prog.CH(j).Update = 1
                    End If
                    ' Torque columns 8 to 15 and 17 to 21 are all multiplied by num. The start,
                    ' seat, angle-start, final and peak torques therefore share one scale and are
                    ' compared against each other directly in the checks below.
                    If Prog.CH(j).CH01_03_START_TRQ <> .GetValue(8, i + j) * num Then
                        Prog.CH(j).CH01_03_START_TRQ = .GetValue(8, i + j) * num
                        Prog.CH(j).Update = 1
                    End If
                    ' The pulse start torque is scaled like the start torque, so the later check
                    ' that the start torque is below it compares values on the same scale.
                    If Prog.CH(j).CH01_04_PULSE_START_TRQ <> .GetValue(9, i + j) * num Then
                        Prog.CH(j).CH01_04_PULSE_START_TRQ = .GetValue(9, i + j) * num
                        Prog.CH(j).Update = 1
                    End If
                    ' Seat min, seat and seat max (columns 10 to 12) are later required to satisfy
                    ' min <= seat < max.
                    If Prog.CH(j).CH01_100_SEAT_TRQ_MIN <> .GetValue(10, i + j) * num Then
                        Prog.CH(j).CH01_100_SEAT_TRQ_MIN = .GetValue(10, i + j) * num
                        Prog.CH(j).Update = 1
                    End If

                    If Prog.CH(j).CH01_05_SEAT_TRQ <> .GetValue(11, i + j) * num Then
                        Prog.CH(j).CH01_05_SEAT_TRQ = .GetValue(11, i + j) * num
                        Prog.CH(j).Update = 1
                    End If
                    If Prog.CH(j).CH01_06_SEAT_TRQ_MAX <> .GetValue(12, i + j) * num Then
                        Prog.CH(j).CH01_06_SEAT_TRQ_MAX = .GetValue(12, i + j) * num
                        Prog.CH(j).Update = 1
                    End If
                    ' Angle start min, value and max (columns 13 to 15) are later required to
                    ' satisfy min <= value <= max, with equality allowed on both sides.
                    If Prog.CH(j).CH01_101_ANG_START_TRQ_MIN <> .GetValue(13, i + j) * num Then
                        Prog.CH(j).CH01_101_ANG_START_TRQ_MIN = .GetValue(13, i + j) * num
                        Prog.CH(j).Update = 1
                    End If

                    If Prog.CH(j).CH01_07_ANGLE_START_TRQ <> .GetValue(14, i + j) * num Then
                        Prog.CH(j).CH01_07_ANGLE_START_TRQ = .GetValue(14, i + j) * num
                        Prog.CH(j).Update = 1
                    End If
                    If Prog.CH(j).CH01_102_ANG_START_TRQ_MAX <> .GetValue(15, i + j) * num Then
                        Prog.CH(j).CH01_102_ANG_START_TRQ_MAX = .GetValue(15, i + j) * num
                        Prog.CH(j).Update = 1
                    End If
                    ' Final min, target and final max torques (columns 17 to 19) and peak min and
                    ' max (columns 20 and 21) feed the method-dependent checks below.
                    If Prog.CH(j).CH01_09_FINAL_TRQ_MIN <> .GetValue(17, i + j) * num Then
                        Prog.CH(j).CH01_09_FINAL_TRQ_MIN = .GetValue(17, i + j) * num
                        Prog.CH(j).Update = 1
                    End If
                    If Prog.CH(j).CH01_10_TARGET_TRQ <> .GetValue(18, i + j) * num Then
                        Prog.CH(j).CH01_10_TARGET_TRQ = .GetValue(18, i + j) * num
                        Prog.CH(j).Update = 1
                    End If
                    If Prog.CH(j).CH01_11_FINAL_TRQ_MAX <> .GetValue(19, i + j) * num Then
                        Prog.CH(j).CH01_11_FINAL_TRQ_MAX = .GetValue(19, i + j) * num
                        Prog.CH(j).Update = 1
                    End If
                    If Prog.CH(j).CH01_12_PEAK_TRQ_MIN <> .GetValue(20, i + j) * num Then
                        Prog.CH(j).CH01_12_PEAK_TRQ_MIN = .GetValue(20, i + j) * num
                        Prog.CH(j).Update = 1
                    End If
                    If Prog.CH(j).CH01_13_PEAK_TRQ_MAX <> .GetValue(21, i + j) * num Then
                        Prog.CH(j).CH01_13_PEAK_TRQ_MAX = .GetValue(21, i + j) * num
                        Prog.CH(j).Update = 1
                    End If
                    ' The rundown angle values in columns 23 to 25 are stored as read, while the
                    ' final angles in columns 26 to 28 are multiplied by 10.
                    If Prog.CH(j).CH01_94_RUNDOWN_ANGLE <> .GetValue(23, i + j) Then
                        Prog.CH(j).CH01_94_RUNDOWN_ANGLE = .GetValue(23, i + j)
                        Prog.CH(j).Update = 1
                    End If
                    If Prog.CH(j).CH01_95_RUNDOWN_ANGLE_MIN <> .GetValue(24, i + j) Then
                        Prog.CH(j).CH01_95_RUNDOWN_ANGLE_MIN = .GetValue(24, i + j)
                        Prog.CH(j).Update = 1
                    End If
                    If Prog.CH(j).CH01_96_RUNDOWN_ANGLE_MAX <> .GetValue(25, i + j) Then
                        Prog.CH(j).CH01_96_RUNDOWN_ANGLE_MAX = .GetValue(25, i + j)
                        Prog.CH(j).Update = 1
                    End If
                    ' Final angles are stored at ten times the sheet value, so a target of 30.5
                    ' becomes 305.
                    If Prog.CH(j).CH01_14_FINAL_ANGLE_MIN <> .GetValue(26, i + j) * 10 Then
                        Prog.CH(j).CH01_14_FINAL_ANGLE_MIN = .GetValue(26, i + j) * 10
                        Prog.CH(j).Update = 1
                    End If
                    If Prog.CH(j).CH01_15_TARGET_ANGLE <> .GetValue(27, i + j) * 10 Then
                        Prog.CH(j).CH01_15_TARGET_ANGLE = .GetValue(27, i + j) * 10
                        Prog.CH(j).Update = 1
                    End If
                    If Prog.CH(j).CH01_16_FINAL_ANGLE_MAX <> .GetValue(28, i + j) * 10 Then
                        Prog.CH(j).CH01_16_FINAL_ANGLE_MAX = .GetValue(28, i + j) * 10
                        Prog.CH(j).Update = 1
                    End If
                    ' Time columns 30 to 36 are all multiplied by 10. The time checks below (final
                    ' min < final max < total, pause < total, pre-seat time < total) therefore
                    ' compare values on one scale; for example, 1.5 becomes 15.
                    If Prog.CH(j).CH01_32_SOCKET_IN_TIME <> .GetValue(30, i + j) * 10 Then
                        Prog.CH(j).CH01_32_SOCKET_IN_TIME = .GetValue(30, i + j) * 10
                        Prog.CH(j).Update = 1
                    End If
                    If Prog.CH(j).CH01_33_PRE_SEAT_TRQ_TIME <> .GetValue(31, i + j) * 10 Then
                        Prog.CH(j).CH01_33_PRE_SEAT_TRQ_TIME = .GetValue(31, i + j) * 10
                        Prog.CH(j).Update = 1
                    End If
                    If Prog.CH(j).CH01_34_FINAL_TIME_MIN <> .GetValue(32, i + j) * 10 Then
                        Prog.CH(j).CH01_34_FINAL_TIME_MIN = .GetValue(32, i + j) * 10
                        Prog.CH(j).Update = 1
                    End If
                    If Prog.CH(j).CH01_35_FINAL_TIME_MAX <> .GetValue(33, i + j) * 10 Then
                        Prog.CH(j).CH01_35_FINAL_TIME_MAX = .GetValue(33, i + j) * 10
                        Prog.CH(j).Update = 1
                    End If
                    If Prog.CH(j).CH01_36_TOTAL_TIME <> .GetValue(34, i + j) * 10 Then
                        Prog.CH(j).CH01_36_TOTAL_TIME = .GetValue(34, i + j) * 10
                        Prog.CH(j).Update = 1
                    End If
                    If Prog.CH(j).CH01_103_IDOLE_TIME <> .GetValue(35, i + j) * 10 Then
                        Prog.CH(j).CH01_103_IDOLE_TIME = .GetValue(35, i + j) * 10
                        Prog.CH(j).Update = 1
                    End If
                    If Prog.CH(j).CH01_37_PAUSE_TIME <> .GetValue(36, i + j) * 10 Then
                        Prog.CH(j).CH01_37_PAUSE_TIME = .GetValue(36, i + j) * 10
                        Prog.CH(j).Update = 1
                    End If

                    ' Speed settings in columns 38 to 48 are copied as read, without scaling. This
                    ' includes the low-speed change torque in column 46, which, unlike most torque
                    ' columns, is not multiplied by num.
                    If Prog.CH(j).CH01_38_SOCKE_IN_SPEED <> .GetValue(38, i + j) Then
                        Prog.CH(j).CH01_38_SOCKE_IN_SPEED = .GetValue(38, i + j)
                        Prog.CH(j).Update = 1
                    End If
                    If Prog.CH(j).CH01_39_FIRST_SPEED <> .GetValue(39, i + j) Then
                        Prog.CH(j).CH01_39_FIRST_SPEED = .GetValue(39, i + j)
                        Prog.CH(j).Update = 1
                    End If
                    If Prog.CH(j).CH01_40_FINAL_SPEED <> .GetValue(40, i + j) Then
                        Prog.CH(j).CH01_40_FINAL_SPEED = .GetValue(40, i + j)
                        Prog.CH(j).Update = 1
                    End If
                    ' The high-speed and low-speed select values are copied as read, and no rule
                    ' in this method tests them.
                    If Prog.CH(j).CH01_41_HIGH_SPEED_SELECT <> .GetValue(41, i + j) Then
                        Prog.CH(j).CH01_41_HIGH_SPEED_SELECT = .GetValue(41, i + j)
                        Prog.CH(j).Update = 1
                    End If
                    If Prog.CH(j).CH01_42_HIGH_SPEED <> .GetValue(42, i + j) Then
                        Prog.CH(j).CH01_42_HIGH_SPEED = .GetValue(42, i + j)
                        Prog.CH(j).Update = 1
                    End If
                    If Prog.CH(j).CH01_43_HIGH_SPEED_REV <> .GetValue(43, i + j) Then
                        Prog.CH(j).CH01_43_HIGH_SPEED_REV = .GetValue(43, i + j)
                        Prog.CH(j).Update = 1
                    End If
                    If Prog.CH(j).CH01_44_LOW_SPEED_SELECT <> .GetValue(44, i + j) Then
                        Prog.CH(j).CH01_44_LOW_SPEED_SELECT = .GetValue(44, i + j)
                        Prog.CH(j).Update = 1
                    End If
                    If Prog.CH(j).CH01_45_LOW_SPEED <> .GetValue(45, i + j) Then
                        Prog.CH(j).CH01_45_LOW_SPEED = .GetValue(45, i + j)
                        Prog.CH(j).Update = 1
                    End If
                    If Prog.CH(j).CH01_46_LOW_SPEED_CHANGE_TRQ <> .GetValue(46, i + j) Then
                        Prog.CH(j).CH01_46_LOW_SPEED_CHANGE_TRQ = .GetValue(46, i + j)
                        Prog.CH(j).Update = 1
                    End If

                    ' The seat speed control point and slope are copied unscaled.
                    If Prog.CH(j).CH01_99_SEAT_SPEED_CONTROL_POINT <> .GetValue(47, i + j) Then
                        Prog.CH(j).CH01_99_SEAT_SPEED_CONTROL_POINT = .GetValue(47, i + j)
                        Prog.CH(j).Update = 1
                    End If

                    If Prog.CH(j).CH01_131_SEAT_SPEED_CONTROL_SLOPE <> .GetValue(48, i + j) Then
                        Prog.CH(j).CH01_131_SEAT_SPEED_CONTROL_SLOPE = .GetValue(48, i + j)
                        Prog.CH(j).Update = 1
                    End If

                    ' A drive mode of 1 is one of the two conditions that later require the start
                    ' torque to be strictly below the pulse start torque.
                    If Prog.CH(j).CH01_47_DRIVE_MODE_SELECT <> .GetValue(50, i + j) Then
                        Prog.CH(j).CH01_47_DRIVE_MODE_SELECT = .GetValue(50, i + j)
                        Prog.CH(j).Update = 1
                    End If
                    ' Stop and run times are multiplied by 1000 rather than 10, so a sheet value
                    ' of 0.5 is stored as 500.
                    If Prog.CH(j).CH01_48_STOP_TIME <> .GetValue(51, i + j) * 1000 Then
                        Prog.CH(j).CH01_48_STOP_TIME = .GetValue(51, i + j) * 1000
                        Prog.CH(j).Update = 1
                    End If
                    If Prog.CH(j).CH01_49_RUN_TIME <> .GetValue(52, i + j) * 1000 Then
                        Prog.CH(j).CH01_49_RUN_TIME = .GetValue(52, i + j) * 1000
                        Prog.CH(j).Update = 1
                    End If
                    ' Pulse level and pulse count are copied unscaled.
                    If Prog.CH(j).CH01_50_PULSE_LEVEL <> .GetValue(53, i + j) Then
                        Prog.CH(j).CH01_50_PULSE_LEVEL = .GetValue(53, i + j)
                        Prog.CH(j).Update = 1
                    End If
                    If Prog.CH(j).CH01_51_PULSE_COUNT <> .GetValue(54, i + j) Then
                        Prog.CH(j).CH01_51_PULSE_COUNT = .GetValue(54, i + j)
                        Prog.CH(j).Update = 1
                    End If
                    If Prog.CH(j).CH01_52_DRIVE_CONTROL_SELECT <> .GetValue(55, i + j) Then
                        Prog.CH(j).CH01_52_DRIVE_CONTROL_SELECT = .GetValue(55, i + j)
                        Prog.CH(j).Update = 1
                    End If
                    If Prog.CH(j).CH01_53_FIRST_SLOPE <> .GetValue(56, i + j) Then
                        Prog.CH(j).CH01_53_FIRST_SLOPE = .GetValue(56, i + j)
                        Prog.CH(j).Update = 1
                    End If

                    ' An empty drive slope cell ends the whole function at once. Message 42 is
                    ' reported for this channel and False is returned, without running the checks
                    ' or the final report below. By then, the fields of this channel read before
                    ' column 57, and all earlier channels, have already been written into Prog.
                    If .GetValue(57, i + j) Is Nothing Then
                        lgMsgOut(j, 42)
                        Return False
                    Else
                        If Prog.CH(j).CH01_54_DRIVE_SLOPE <> .GetValue(57, i + j) Then
                            Prog.CH(j).CH01_54_DRIVE_SLOPE = .GetValue(57, i + j)
                            Prog.CH(j).Update = 1
                        End If
                    End If

                    If Prog.CH(j).CH01_55_D_END_TRQ <> .GetValue(58, i + j) Then
                        Prog.CH(j).CH01_55_D_END_TRQ = .GetValue(58, i + j)
                        Prog.CH(j).Update = 1
                    End If
                    ' The D end time is scaled by 100, the only column that uses this factor.
                    If Prog.CH(j).CH01_56_D_END_TIME <> .GetValue(59, i + j) * 100 Then
                        Prog.CH(j).CH01_56_D_END_TIME = .GetValue(59, i + j) * 100
                        Prog.CH(j).Update = 1
                    End If
                    ' The micro pulse settings in columns 60 to 63 and the end pulse level in
                    ' column 64 are copied unscaled.
                    If Prog.CH(j).CH01_57_MICRO_PULSE_SELECT <> .GetValue(60, i + j) Then
                        Prog.CH(j).CH01_57_MICRO_PULSE_SELECT = .GetValue(60, i + j)
                        Prog.CH(j).Update = 1
                    End If
                    If Prog.CH(j).CH01_58_MICRO_PULSE_LEVEL <> .GetValue(61, i + j) Then
                        Prog.CH(j).CH01_58_MICRO_PULSE_LEVEL = .GetValue(61, i + j)
                        Prog.CH(j).Update = 1
                    End If
                    If Prog.CH(j).CH01_59_MICRO_PULSE_CHG_TRQ <> .GetValue(62, i + j) Then
                        Prog.CH(j).CH01_59_MICRO_PULSE_CHG_TRQ = .GetValue(62, i + j)
                        Prog.CH(j).Update = 1
                    End If
                    If Prog.CH(j).CH01_60_MICRO_PULSE_SLOPE <> .GetValue(63, i + j) Then
                        Prog.CH(j).CH01_60_MICRO_PULSE_SLOPE = .GetValue(63, i + j)
                        Prog.CH(j).Update = 1
                    End If

                    If Prog.CH(j).CH01_132_END_PULSE_LEVEL <> .GetValue(64, i + j) Then
                        Prog.CH(j).CH01_132_END_PULSE_LEVEL = .GetValue(64, i + j)
                        Prog.CH(j).Update = 1
                    End If

                    ' Reverse pulse off and on times are multiplied by 1000, like the stop and run
                    ' times.
                    If Prog.CH(j).CH01_61_RVS_PULSE_SELECT <> .GetValue(65, i + j) Then
                        Prog.CH(j).CH01_61_RVS_PULSE_SELECT = .GetValue(65, i + j)
                        Prog.CH(j).Update = 1
                    End If
                    If Prog.CH(j).CH01_62_RVS_PULSE_OFF_TIME <> .GetValue(66, i + j) * 1000 Then
                        Prog.CH(j).CH01_62_RVS_PULSE_OFF_TIME = .GetValue(66, i + j) * 1000
                        Prog.CH(j).Update = 1
                    End If
                    If Prog.CH(j).CH01_63_RVS_PULSE_ON_TIME <> .GetValue(67, i + j) * 1000 Then
                        Prog.CH(j).CH01_63_RVS_PULSE_ON_TIME = .GetValue(67, i + j) * 1000
                        Prog.CH(j).Update = 1
                    End If
                    If Prog.CH(j).CH01_64_RVS_PULSE_LEVEL <> .GetValue(68, i + j) Then
                        Prog.CH(j).CH01_64_RVS_PULSE_LEVEL = .GetValue(68, i + j)
                        Prog.CH(j).Update = 1
                    End If
                    If Prog.CH(j).CH01_65_CURRENT_LIMIT <> .GetValue(69, i + j) Then
                        Prog.CH(j).CH01_65_CURRENT_LIMIT = .GetValue(69, i + j)
                        Prog.CH(j).Update = 1
                    End If
                    ' Step control and torque ramp are copied unscaled, and column 72 is not read.
                    If Prog.CH(j).CH01_17_STEP_CONTROL <> .GetValue(70, i + j) Then
                        Prog.CH(j).CH01_17_STEP_CONTROL = .GetValue(70, i + j)
                        Prog.CH(j).Update = 1
                    End If
                    If Prog.CH(j).CH01_18_TRQ_RAMP <> .GetValue(71, i + j) Then
                        Prog.CH(j).CH01_18_TRQ_RAMP = .GetValue(71, i + j)
                        Prog.CH(j).Update = 1
                    End If

                    ' Columns 73 to 83 hold the settings that are checked only for fastening
                    ' method 5. Their torques are scaled by num, their angles by 10, and speed and
                    ' slope are copied unscaled.
                    If Prog.CH(j).CH01_111_R_ANG_PULSE_START_TORQUE <> .GetValue(73, i + j) * num Then
                        Prog.CH(j).CH01_111_R_ANG_PULSE_START_TORQUE = .GetValue(73, i + j) * num
                        Prog.CH(j).Update = 1
                    End If

                    If Prog.CH(j).CH01_112_R_ANG_ANGLE_START_TORQUE <> .GetValue(74, i + j) * num Then
                        Prog.CH(j).CH01_112_R_ANG_ANGLE_START_TORQUE = .GetValue(74, i + j) * num
                        Prog.CH(j).Update = 1
                    End If

                    If Prog.CH(j).CH01_113_R_ANG_FINAL_MIN_TRQUE <> .GetValue(75, i + j) * num Then
                        Prog.CH(j).CH01_113_R_ANG_FINAL_MIN_TRQUE = .GetValue(75, i + j) * num
                        Prog.CH(j).Update = 1
                    End If

                    If Prog.CH(j).CH01_114_R_ANG_FINAL_MAX_TORQUE <> .GetValue(76, i + j) * num Then
                        Prog.CH(j).CH01_114_R_ANG_FINAL_MAX_TORQUE = .GetValue(76, i + j) * num
                        Prog.CH(j).Update = 1
                    End If

                    If Prog.CH(j).CH01_115_R_ANG_PEAK_MIN_TORQUE <> .GetValue(77, i + j) * num Then
                        Prog.CH(j).CH01_115_R_ANG_PEAK_MIN_TORQUE = .GetValue(77, i + j) * num
                        Prog.CH(j).Update = 1
                    End If

                    If Prog.CH(j).CH01_116_R_ANG_PEAK_MAX_TORQUE <> .GetValue(78, i + j) * num Then
                        Prog.CH(j).CH01_116_R_ANG_PEAK_MAX_TORQUE = .GetValue(78, i + j) * num
                        Prog.CH(j).Update = 1
                    End If

                    If Prog.CH(j).CH01_117_R_ANG_FINAL_MIN_ANGLE <> .GetValue(79, i + j) * 10 Then
                        Prog.CH(j).CH01_117_R_ANG_FINAL_MIN_ANGLE = .GetValue(79, i + j) * 10
                        Prog.CH(j).Update = 1
                    End If

                    If Prog.CH(j).CH01_118_R_ANG_TARGET_ANGLE <> .GetValue(80, i + j) * 10 Then
                        Prog.CH(j).CH01_118_R_ANG_TARGET_ANGLE = .GetValue(80, i + j) * 10
                        Prog.CH(j).Update = 1
                    End If

                    If Prog.CH(j).CH01_119_R_ANG_FINAL_MAX_ANGLE <> .GetValue(81, i + j) * 10 Then
                        Prog.CH(j).CH01_119_R_ANG_FINAL_MAX_ANGLE = .GetValue(81, i + j) * 10
                        Prog.CH(j).Update = 1
                    End If

                    If Prog.CH(j).CH01_120_R_ANG_SPEED <> .GetValue(82, i + j) Then
                        Prog.CH(j).CH01_120_R_ANG_SPEED = .GetValue(82, i + j)
                        Prog.CH(j).Update = 1
                    End If

                    If Prog.CH(j).CH01_121_R_ANG_SLOPE <> .GetValue(83, i + j) Then
                        Prog.CH(j).CH01_121_R_ANG_SLOPE = .GetValue(83, i + j)
                        Prog.CH(j).Update = 1
                    End If

                    ' The self-tap min and max torques are scaled by num. They must later satisfy
                    ' min < max whenever the select value from column 85 is non-zero.
                    If Prog.CH(j).CH01_104_SELF_TAP_SELECT <> .GetValue(85, i + j) Then
                        Prog.CH(j).CH01_104_SELF_TAP_SELECT = .GetValue(85, i + j)
                        Prog.CH(j).Update = 1
                    End If
                    ' The self-tap interval is copied as read.
                    If Prog.CH(j).CH01_105_SELF_TAP_INTERVAL <> .GetValue(86, i + j) Then
                        Prog.CH(j).CH01_105_SELF_TAP_INTERVAL = .GetValue(86, i + j)
                        Prog.CH(j).Update = 1
                    End If

                    If Prog.CH(j).CH01_107_SELF_TAP_MIN <> .GetValue(87, i + j) * num Then
                        Prog.CH(j).CH01_107_SELF_TAP_MIN = .GetValue(87, i + j) * num
                        Prog.CH(j).Update = 1
                    End If
                    If Prog.CH(j).CH01_108_SELF_TAP_MAX <> .GetValue(88, i + j) * num Then
                        Prog.CH(j).CH01_108_SELF_TAP_MAX = .GetValue(88, i + j) * num
                        Prog.CH(j).Update = 1
                    End If

                    ' Start monitor settings. The torque limits from columns 92 and 93 are
                    ' compared (min < max) only when the select value from column 89 is non-zero.
                    If Prog.CH(j).CH01_66_S_MON_SELECT <> .GetValue(89, i + j) Then
                        Prog.CH(j).CH01_66_S_MON_SELECT = .GetValue(89, i + j)
                        Prog.CH(j).Update = 1
                    End If
                    If Prog.CH(j).CH01_67_S_MON_START_REV <> .GetValue(90, i + j) Then
                        Prog.CH(j).CH01_67_S_MON_START_REV = .GetValue(90, i + j)
                        Prog.CH(j).Update = 1
                    End If
                    If Prog.CH(j).CH01_68_S_MON_MONITOR_REV <> .GetValue(91, i + j) Then
                        Prog.CH(j).CH01_68_S_MON_MONITOR_REV = .GetValue(91, i + j)
                        Prog.CH(j).Update = 1
                    End If
                    If Prog.CH(j).CH01_69_MONITOR_TRQ_MIN <> .GetValue(92, i + j) * num Then
                        Prog.CH(j).CH01_69_MONITOR_TRQ_MIN = .GetValue(92, i + j) * num
                        Prog.CH(j).Update = 1
                    End If
                    If Prog.CH(j).CH01_70_MONITOR_TRQ_MAX <> .GetValue(93, i + j) * num Then
                        Prog.CH(j).CH01_70_MONITOR_TRQ_MAX = .GetValue(93, i + j) * num
                        Prog.CH(j).Update = 1
                    End If

                    ' F monitor settings, columns 94 to 100: torques are scaled by num and angles
                    ' by 10. Their three ordering checks run only when the select value is exactly
                    ' 1, not for any other non-zero value.
                    If Prog.CH(j).CH01_122_F_MON_SEL <> .GetValue(94, i + j) Then
                        Prog.CH(j).CH01_122_F_MON_SEL = .GetValue(94, i + j)
                        Prog.CH(j).Update = 1
                    End If

                    If Prog.CH(j).CH01_123_F_MON_START_MIN_TORQUE <> .GetValue(95, i + j) * num Then
                        Prog.CH(j).CH01_123_F_MON_START_MIN_TORQUE = .GetValue(95, i + j) * num
                        Prog.CH(j).Update = 1
                    End If

                    If Prog.CH(j).CH01_124_F_MON_START_MAX_TORQUE <> .GetValue(96, i + j) * num Then
                        Prog.CH(j).CH01_124_F_MON_START_MAX_TORQUE = .GetValue(96, i + j) * num
                        Prog.CH(j).Update = 1
                    End If

                    If Prog.CH(j).CH01_125_F_MON_END_MIN_TORQUE <> .GetValue(97, i + j) * num Then
                        Prog.CH(j).CH01_125_F_MON_END_MIN_TORQUE = .GetValue(97, i + j) * num
                        Prog.CH(j).Update = 1
                    End If

                    If Prog.CH(j).CH01_126_F_MON_END_MAX_TORQUE <> .GetValue(98, i + j) * num Then
                        Prog.CH(j).CH01_126_F_MON_END_MAX_TORQUE = .GetValue(98, i + j) * num
                        Prog.CH(j).Update = 1
                    End If

                    If Prog.CH(j).CH01_127_F_MON_START_ANGLE <> .GetValue(99, i + j) * 10 Then
                        Prog.CH(j).CH01_127_F_MON_START_ANGLE = .GetValue(99, i + j) * 10
                        Prog.CH(j).Update = 1
                    End If

                    If Prog.CH(j).CH01_128_F_MON_END_ANGLE <> .GetValue(100, i + j) * 10 Then
                        Prog.CH(j).CH01_128_F_MON_END_ANGLE = .GetValue(100, i + j) * 10
                        Prog.CH(j).Update = 1
                    End If

                    ' Compensation select and compensation point are copied unscaled.
                    If Prog.CH(j).CH01_109_COMPENSATE_SELECT <> .GetValue(101, i + j) Then
                        Prog.CH(j).CH01_109_COMPENSATE_SELECT = .GetValue(101, i + j)
                        Prog.CH(j).Update = 1
                    End If

                    If Prog.CH(j).CH01_110_COMPENSATE_POINT <> .GetValue(102, i + j) Then
                        Prog.CH(j).CH01_110_COMPENSATE_POINT = .GetValue(102, i + j)
                        Prog.CH(j).Update = 1
                    End If

                    ' The current monitor limits in columns 106, 107, 109 and 110 are copied
                    ' without scaling, unlike the torque monitor limits.
                    If Prog.CH(j).CH01_71_S_CUR_MON_SELECT <> .GetValue(103, i + j) Then
                        Prog.CH(j).CH01_71_S_CUR_MON_SELECT = .GetValue(103, i + j)
                        Prog.CH(j).Update = 1
                    End If
                    If Prog.CH(j).CH01_72_S_CUR_MON_START_REV <> .GetValue(104, i + j) Then
                        Prog.CH(j).CH01_72_S_CUR_MON_START_REV = .GetValue(104, i + j)
                        Prog.CH(j).Update = 1
                    End If
                    If Prog.CH(j).CH01_73_S_CUR_MON_REV <> .GetValue(105, i + j) Then
                        Prog.CH(j).CH01_73_S_CUR_MON_REV = .GetValue(105, i + j)
                        Prog.CH(j).Update = 1
                    End If
                    If Prog.CH(j).CH01_74_S_CUR_MON_MIN <> .GetValue(106, i + j) Then
                        Prog.CH(j).CH01_74_S_CUR_MON_MIN = .GetValue(106, i + j)
                        Prog.CH(j).Update = 1
                    End If
                    If Prog.CH(j).CH01_75_S_CUR_MON_MAX <> .GetValue(107, i + j) Then
                        Prog.CH(j).CH01_75_S_CUR_MON_MAX = .GetValue(107, i + j)
                        Prog.CH(j).Update = 1
                    End If
                    If Prog.CH(j).CH01_76_F_CUR_MON_SELECT <> .GetValue(108, i + j) Then
                        Prog.CH(j).CH01_76_F_CUR_MON_SELECT = .GetValue(108, i + j)
                        Prog.CH(j).Update = 1
                    End If
                    If Prog.CH(j).CH01_77_F_CUR_MON_MIN <> .GetValue(109, i + j) Then
                        Prog.CH(j).CH01_77_F_CUR_MON_MIN = .GetValue(109, i + j)
                        Prog.CH(j).Update = 1
                    End If
                    If Prog.CH(j).CH01_78_F_CUR_MON_MAX <> .GetValue(110, i + j) Then
                        Prog.CH(j).CH01_78_F_CUR_MON_MAX = .GetValue(110, i + j)
                        Prog.CH(j).Update = 1
                    End If

                    ' The under-target torque and release start trigger are copied unscaled,
                    ' unlike most torque values, which use num.
                    If Prog.CH(j).CH01_133_UNDER_TARGET_TORQUE <> .GetValue(111, i + j) Then
                        Prog.CH(j).CH01_133_UNDER_TARGET_TORQUE = .GetValue(111, i + j)
                        Prog.CH(j).Update = 1
                    End If

                    If Prog.CH(j).CH01_134_RELEASE_START_TRIGGER <> .GetValue(112, i + j) Then
                        Prog.CH(j).CH01_134_RELEASE_START_TRIGGER = .GetValue(112, i + j)
                        Prog.CH(j).Update = 1
                    End If

                    ' Counting fields. CH01_81_COUNTER_METHOD, which the last check compares with
                    ' the length of _MyControl.P10_COUNT_UP_COMBDATA, is not read from the sheet
                    ' here. That check therefore always sees the value already in Prog.
                    If Prog.CH(j).CH01_97_COUNT_METHOD_B <> .GetValue(113, i + j) Then
                        Prog.CH(j).CH01_97_COUNT_METHOD_B = .GetValue(113, i + j)
                        Prog.CH(j).Update = 1
                    End If

                    If Prog.CH(j).CH01_80_COUNTER_NUMBER <> .GetValue(114, i + j) Then
                        Prog.CH(j).CH01_80_COUNTER_NUMBER = .GetValue(114, i + j)
                        Prog.CH(j).Update = 1
                    End If
                    If Prog.CH(j).CH01_79_COUNTER_TYPE <> .GetValue(115, i + j) Then
                        Prog.CH(j).CH01_79_COUNTER_TYPE = .GetValue(115, i + j)
                        Prog.CH(j).Update = 1
                    End If

                    ' Tool lock and direction (columns 117 and 118) are copied as read, and column
                    ' 116 is not read.
                    If Prog.CH(j).CH01_98_TOOL_LOCK <> .GetValue(117, i + j) Then
                        Prog.CH(j).CH01_98_TOOL_LOCK = .GetValue(117, i + j)
                        Prog.CH(j).Update = 1
                    End If

                    If Prog.CH(j).CH01_82_DIRECTION <> .GetValue(118, i + j) Then
                        Prog.CH(j).CH01_82_DIRECTION = .GetValue(118, i + j)
                        Prog.CH(j).Update = 1
                    End If

                    ' Statistics select, trend monitor, subgroup size and sample size are copied
                    ' unscaled.
                    If Prog.CH(j).CH01_129_STAT_SELECT <> .GetValue(120, i + j) Then
                        Prog.CH(j).CH01_129_STAT_SELECT = .GetValue(120, i + j)
                        Prog.CH(j).Update = 1
                    End If

                    If Prog.CH(j).CH01_83_TREND_MONITOR <> .GetValue(121, i + j) Then
                        Prog.CH(j).CH01_83_TREND_MONITOR = .GetValue(121, i + j)
                        Prog.CH(j).Update = 1
                    End If
                    If Prog.CH(j).CH01_130_STAT_SUBGROUP_SIZE <> .GetValue(122, i + j) Then
                        Prog.CH(j).CH01_130_STAT_SUBGROUP_SIZE = .GetValue(122, i + j)
                        Prog.CH(j).Update = 1
                    End If
                    If Prog.CH(j).CH01_84_SAMPLE_SIZE <> .GetValue(123, i + j) Then
                        Prog.CH(j).CH01_84_SAMPLE_SIZE = .GetValue(123, i + j)
                        Prog.CH(j).Update = 1
                    End If
                    ' Statistical X limits: torques are scaled by num and angles by 10.
                    If Prog.CH(j).CH01_85_X_TRQ_MIN <> .GetValue(124, i + j) * num Then
                        Prog.CH(j).CH01_85_X_TRQ_MIN = .GetValue(124, i + j) * num
                        Prog.CH(j).Update = 1
                    End If
                    ' Only this field goes through CInt, which rounds to the nearest integer and
                    ' sends halves to the even neighbour: 12.5 becomes 12 and 13.5 becomes 14. The
                    ' comparison uses the rounded value, so a sheet change that rounds to the same
                    ' integer does not set Update.
                    If Prog.CH(j).CH01_86_X_TRQ_MAX <> CInt(.GetValue(125, i + j) * num) Then
                        Prog.CH(j).CH01_86_X_TRQ_MAX = CInt(.GetValue(125, i + j) * num)
                        Prog.CH(j).Update = 1
                    End If
                    If Prog.CH(j).CH01_87_X_ANG_MIN <> .GetValue(126, i + j) * 10 Then
                        Prog.CH(j).CH01_87_X_ANG_MIN = .GetValue(126, i + j) * 10
                        Prog.CH(j).Update = 1
                    End If
                    If Prog.CH(j).CH01_88_X_ANG_MAX <> .GetValue(127, i + j) * 10 Then
                        Prog.CH(j).CH01_88_X_ANG_MAX = .GetValue(127, i + j) * 10
                        Prog.CH(j).Update = 1
                    End If
                    ' R torque limits are scaled by num and R angle limits by 10, matching the X
                    ' limits above.
                    If Prog.CH(j).CH01_89_R_TRQ_MIN <> .GetValue(128, i + j) * num Then
                        Prog.CH(j).CH01_89_R_TRQ_MIN = .GetValue(128, i + j) * num
                        Prog.CH(j).Update = 1
                    End If
                    If Prog.CH(j).CH01_90_R_TRQ_MAX <> .GetValue(129, i + j) * num Then
                        Prog.CH(j).CH01_90_R_TRQ_MAX = .GetValue(129, i + j) * num
                        Prog.CH(j).Update = 1
                    End If
                    If Prog.CH(j).CH01_91_R_ANG_MIN <> .GetValue(130, i + j) * 10 Then
                        Prog.CH(j).CH01_91_R_ANG_MIN = .GetValue(130, i + j) * 10
                        Prog.CH(j).Update = 1
                    End If
                    If Prog.CH(j).CH01_92_R_ANG_MAX <> .GetValue(131, i + j) * 10 Then
                        Prog.CH(j).CH01_92_R_ANG_MAX = .GetValue(131, i + j) * 10
                        Prog.CH(j).Update = 1
                    End If
                    ' The data output flag is copied as read.
                    If Prog.CH(j).CH01_93_DATA_OUT <> .GetValue(132, i + j) Then
                        Prog.CH(j).CH01_93_DATA_OUT = .GetValue(132, i + j)
                        Prog.CH(j).Update = 1
                    End If

                    ' Column 138 is read before columns 134 to 137. The order of these assignments
                    ' does not matter, because each field is compared and written independently.
                    If Prog.CH(j).CH01_138_LOGGER_PROHIBIT_DATA_OUT <> .GetValue(138, i + j) Then
                        Prog.CH(j).CH01_138_LOGGER_PROHIBIT_DATA_OUT = .GetValue(138, i + j)
                        Prog.CH(j).Update = 1
                    End If

                    ' Easy pulse settings, columns 134 to 137, are copied unscaled.
                    If Prog.CH(j).CH38_EASY_PULSE_MODE <> .GetValue(134, i + j) Then
                        Prog.CH(j).CH38_EASY_PULSE_MODE = .GetValue(134, i + j)
                        Prog.CH(j).Update = 1
                    End If
                    If Prog.CH(j).CH38_EASY_PULSE_SOCKET_LENGTH <> .GetValue(135, i + j) Then
                        Prog.CH(j).CH38_EASY_PULSE_SOCKET_LENGTH = .GetValue(135, i + j)
                        Prog.CH(j).Update = 1
                    End If
                    If Prog.CH(j).CH38_EASY_PULSE_JOINT <> .GetValue(136, i + j) Then
                        Prog.CH(j).CH38_EASY_PULSE_JOINT = .GetValue(136, i + j)
                        Prog.CH(j).Update = 1
                    End If
                    If Prog.CH(j).CH38_EASY_PULSE_OUTPUT_ADJUST <> .GetValue(137, i + j) Then
                        Prog.CH(j).CH38_EASY_PULSE_OUTPUT_ADJUST = .GetValue(137, i + j)
                        Prog.CH(j).Update = 1
                    End If

                    ' Columns 140 to 156 are read only when the model allows inspection torque and
                    ' isLiteMoreVer14 returns True for the project. Otherwise the snug,
                    ' target-rate, TR and BR fields in Prog keep their previous values, and the TR
                    ' and BR checks below still examine those values.
                    If _ModelFunctionLimit.ModeInspectionTorque AndAlso isLiteMoreVer14(GL_System.Project(PIdx), 0, "") Then
                        If Prog.CH(j).CH01_08_SNUG_TRQ <> .GetValue(140, i + j) * num Then
                            Prog.CH(j).CH01_08_SNUG_TRQ = .GetValue(140, i + j) * num
                            Prog.CH(j).Update = 1
                        End If
                        ' P14_2_TARGET_TR uses the fixed factor 10, while the neighbouring rate
                        ' limits use down. Filter and monitor angles are copied unscaled.
                        If Prog.CH(j).P14_2_TARGET_TR <> .GetValue(141, i + j) * 10 Then
                            Prog.CH(j).P14_2_TARGET_TR = .GetValue(141, i + j) * 10
                            Prog.CH(j).Update = 1
                        End If
                        ' down scales target rate 2 and the TR and BR limits.
                        If Prog.CH(j).P14_3_TARGET_TR2 <> .GetValue(142, i + j) * down Then
                            Prog.CH(j).P14_3_TARGET_TR2 = .GetValue(142, i + j) * down
                            Prog.CH(j).Update = 1
                        End If
                        If Prog.CH(j).P14_4_TARGET_TR_FILTER_ANG <> .GetValue(143, i + j) Then
                            Prog.CH(j).P14_4_TARGET_TR_FILTER_ANG = .GetValue(143, i + j)
                            Prog.CH(j).Update = 1
                        End If
                        ' TR select is later tested for the value 1 to decide whether the TR
                        ' limits and angles are checked.
                        If Prog.CH(j).CH01_19_TR_SELECT <> .GetValue(144, i + j) Then
                            Prog.CH(j).CH01_19_TR_SELECT = .GetValue(144, i + j)
                            Prog.CH(j).Update = 1
                        End If
                        If Prog.CH(j).CH01_20_TR1_FILTER_ANGLE <> .GetValue(145, i + j) Then
                            Prog.CH(j).CH01_20_TR1_FILTER_ANGLE = .GetValue(145, i + j)
                            Prog.CH(j).Update = 1
                        End If
                        If Prog.CH(j).CH01_21_TR2_FILTER_ANGLE <> .GetValue(146, i + j) Then
                            Prog.CH(j).CH01_21_TR2_FILTER_ANGLE = .GetValue(146, i + j)
                            Prog.CH(j).Update = 1
                        End If
                        If Prog.CH(j).CH01_22_TR2_MONITOR_ANGLE <> .GetValue(147, i + j) Then
                            Prog.CH(j).CH01_22_TR2_MONITOR_ANGLE = .GetValue(147, i + j)
                            Prog.CH(j).Update = 1
                        End If
                        ' For both TR1 (columns 148 and 149) and TR2 (columns 150 and 151), the
                        ' max is read from the column before its min, and BR (columns 155 and 156)
                        ' follows the same order.
                        If Prog.CH(j).CH01_24_TR1_MAX <> .GetValue(148, i + j) * down Then
                            Prog.CH(j).CH01_24_TR1_MAX = .GetValue(148, i + j) * down
                            Prog.CH(j).Update = 1
                        End If
                        If Prog.CH(j).CH01_23_TR1_MIN <> .GetValue(149, i + j) * down Then
                            Prog.CH(j).CH01_23_TR1_MIN = .GetValue(149, i + j) * down
                            Prog.CH(j).Update = 1
                        End If
                        If Prog.CH(j).CH01_26_TR2_MAX <> .GetValue(150, i + j) * down Then
                            Prog.CH(j).CH01_26_TR2_MAX = .GetValue(150, i + j) * down
                            Prog.CH(j).Update = 1
                        End If
                        If Prog.CH(j).CH01_25_TR2_MIN <> .GetValue(151, i + j) * down Then
                            Prog.CH(j).CH01_25_TR2_MIN = .GetValue(151, i + j) * down
                            Prog.CH(j).Update = 1
                        End If
                        ' BR select is later tested for the value 1 to decide whether the BR
                        ' limits and angles are checked.
                        If Prog.CH(j).CH01_27_BR_SELECT <> .GetValue(152, i + j) Then
                            Prog.CH(j).CH01_27_BR_SELECT = .GetValue(152, i + j)
                            Prog.CH(j).Update = 1
                        End If
                        If Prog.CH(j).CH01_29_BR_MONITOR_ANGLE <> .GetValue(153, i + j) Then
                            Prog.CH(j).CH01_29_BR_MONITOR_ANGLE = .GetValue(153, i + j)
                            Prog.CH(j).Update = 1
                        End If
                        If Prog.CH(j).CH01_28_BR_FILTER_ANGLE <> .GetValue(154, i + j) Then
                            Prog.CH(j).CH01_28_BR_FILTER_ANGLE = .GetValue(154, i + j)
                            Prog.CH(j).Update = 1
                        End If
                        If Prog.CH(j).CH01_31_BR_MAX <> .GetValue(155, i + j) * down Then
                            Prog.CH(j).CH01_31_BR_MAX = .GetValue(155, i + j) * down
                            Prog.CH(j).Update = 1
                        End If
                        If Prog.CH(j).CH01_30_BR_MIN <> .GetValue(156, i + j) * down Then
                            Prog.CH(j).CH01_30_BR_MIN = .GetValue(156, i + j) * down
                            Prog.CH(j).Update = 1
                        End If
                    End If
                End With

                ' Validates the channel just copied. Rules run in a fixed order, and the first
                ' failure sets Ck to False, records the message index in idx and leaves the loop
                ' with Exit For. j then still holds the failing channel, and later channels are
                ' neither copied nor checked. Reordering the rules changes which message is shown
                ' when several are broken.
                With Prog.CH(j)
                    ' The start torque may equal the seat torque but must not exceed it. For
                    ' example, start 50 with seat 40 fails with message 0.
                    If .CH01_03_START_TRQ > .CH01_05_SEAT_TRQ Then
                        Ck = False : ret = j : idx = 0
                        Exit For
                    End If

                    ' Like turns the method into text and matches exactly one character from the
                    ' list. Methods 0, 1, 3, 4, 6, 7 and 8 need seat < target, and method 2 needs
                    ' seat < peak max. Method 5, or any value of more than one character, skips
                    ' both checks.
                    If .CH01_02_FASTENING_METHOD Like "[0134678]" Then
                        If .CH01_05_SEAT_TRQ >= .CH01_10_TARGET_TRQ Then
                            Ck = False : ret = j : idx = 1
                            Exit For
                        End If
                    ElseIf .CH01_02_FASTENING_METHOD Like "[2]" Then
                        If .CH01_05_SEAT_TRQ >= .CH01_13_PEAK_TRQ_MAX Then
                            Ck = False : ret = j : idx = 2
                            Exit For
                        End If
                    End If

                    ' Mid is 1-based, so this tests the fifth character of the tool type text.
                    ' With drive mode 1 or a P in that position, the start torque must be strictly
                    ' below the pulse start torque; for example, equal values of 30 fail with
                    ' message 3.
                    If (.CH01_47_DRIVE_MODE_SELECT = 1) Or Mid(GL_System.Project(PIdx).Spindle(SIdx).SysInfo.strToolType, 5, 1) = "P" Then
                        If .CH01_03_START_TRQ >= .CH01_04_PULSE_START_TRQ Then
                            Ck = False : ret = j : idx = 3
                            Exit For
                        End If
                    End If

                    ' Seat min may equal the seat torque (message 33 only when min exceeds it),
                    ' but the seat max must be strictly greater than the seat torque (message 4
                    ' already on equality).
                    If .CH01_100_SEAT_TRQ_MIN > .CH01_05_SEAT_TRQ Then
                        Ck = False : ret = j : idx = 33
                        Exit For
                    End If

                    If .CH01_05_SEAT_TRQ >= .CH01_06_SEAT_TRQ_MAX Then
                        Ck = False : ret = j : idx = 4
                        Exit For
                    End If

                    ' The angle start torque must lie within its min and max inclusive; equality
                    ' on either side passes (messages 39 and 40 otherwise).
                    If .CH01_101_ANG_START_TRQ_MIN > .CH01_07_ANGLE_START_TRQ Then
                        Ck = False : ret = j : idx = 39
                        Exit For
                    End If

                    If .CH01_07_ANGLE_START_TRQ > .CH01_102_ANG_START_TRQ_MAX Then
                        Ck = False : ret = j : idx = 40
                        Exit For
                    End If

                    ' Method 0 is left out here, unlike the seat check above, so a method-0
                    ' channel is not tested for angle start against target.
                    If .CH01_02_FASTENING_METHOD Like "[134678]" Then
                        If .CH01_07_ANGLE_START_TRQ >= .CH01_10_TARGET_TRQ Then
                            Ck = False : ret = j : idx = 5
                            Exit For
                        End If
                    ElseIf .CH01_02_FASTENING_METHOD Like "[2]" Then
                        If .CH01_07_ANGLE_START_TRQ >= .CH01_13_PEAK_TRQ_MAX Then
                            Ck = False : ret = j : idx = 6
                            Exit For
                        End If
                    End If

                    ' For methods 0, 1, 3, 4, 6, 7 and 8, the target must satisfy final min <=
                    ' target < final max. For example, min 90, target 100 and max 100 fails with
                    ' message 13.
                    If .CH01_02_FASTENING_METHOD Like "[0134678]" Then
                        If .CH01_09_FINAL_TRQ_MIN > .CH01_10_TARGET_TRQ Then
                            Ck = False : ret = j : idx = 12
                            Exit For
                        ElseIf .CH01_10_TARGET_TRQ >= .CH01_11_FINAL_TRQ_MAX Then
                            Ck = False : ret = j : idx = 13
                            Exit For
                        End If
                    End If
                    ' This rule applies to every method, including 2 and 5: final min must be
                    ' strictly below final max.
                    If .CH01_09_FINAL_TRQ_MIN >= .CH01_11_FINAL_TRQ_MAX Then
                        Ck = False : ret = j : idx = 14
                        Exit For
                    End If

                    ' Method 2 alone needs peak min strictly below peak max.
                    If .CH01_02_FASTENING_METHOD Like "[2]" Then
                        If .CH01_12_PEAK_TRQ_MIN >= .CH01_13_PEAK_TRQ_MAX Then
                            Ck = False : ret = j : idx = 15
                            Exit For
                        End If
                    End If

                    ' Under inspection mode, method 8 needs the chain final min <= peak min <=
                    ' peak max <= final max, and all three breaks share message 43.
                    If _ModelFunctionLimit.ModeInspectionTorque AndAlso isLiteMoreVer14(GL_System.Project(PIdx), 0, "") Then
                        If .CH01_02_FASTENING_METHOD Like "[8]" Then
                            If .CH01_09_FINAL_TRQ_MIN > .CH01_12_PEAK_TRQ_MIN Then
                                Ck = False : ret = j : idx = 43
                                Exit For
                            ElseIf .CH01_12_PEAK_TRQ_MIN > .CH01_13_PEAK_TRQ_MAX Then
                                Ck = False : ret = j : idx = 43
                                Exit For
                            ElseIf .CH01_13_PEAK_TRQ_MAX > .CH01_11_FINAL_TRQ_MAX Then
                                Ck = False : ret = j : idx = 43
                                Exit For
                            End If
                        End If
                    End If

                    ' Self-tap limits are compared only when the self-tap select is non-zero.
                    If .CH01_104_SELF_TAP_SELECT <> 0 Then
                        If .CH01_107_SELF_TAP_MIN >= .CH01_108_SELF_TAP_MAX Then
                            Ck = False : ret = j : idx = 45
                            Exit For
                        End If
                    End If

                    ' Start monitor torque limits are compared only when the start monitor select
                    ' is non-zero.
                    If .CH01_66_S_MON_SELECT <> 0 Then
                        If .CH01_69_MONITOR_TRQ_MIN >= .CH01_70_MONITOR_TRQ_MAX Then
                            Ck = False : ret = j : idx = 16
                            Exit For
                        End If
                    End If

                    ' Methods 2, 3 and 4 need final angle min <= target angle < final angle max,
                    ' reported as messages 17 and 18.
                    If .CH01_02_FASTENING_METHOD Like "[234]" Then
                        If .CH01_14_FINAL_ANGLE_MIN > .CH01_15_TARGET_ANGLE Then
                            Ck = False : ret = j : idx = 17
                            Exit For
                        End If
                    End If

                    If .CH01_02_FASTENING_METHOD Like "[234]" Then
                        If .CH01_15_TARGET_ANGLE >= .CH01_16_FINAL_ANGLE_MAX Then
                            Ck = False : ret = j : idx = 18
                            Exit For
                        End If
                    End If

                    ' Any method other than 0 needs the final angle min strictly below the max.
                    ' Method 0 skips the angle limits entirely.
                    If .CH01_02_FASTENING_METHOD <> 0 Then
                        If .CH01_14_FINAL_ANGLE_MIN >= .CH01_16_FINAL_ANGLE_MAX Then
                            Ck = False : ret = j : idx = 19
                            Exit For
                        End If
                    End If

                    ' The four time checks work on the values scaled by 10. For example, a final
                    ' max of 5.0 and a total of 5.0 on the sheet both become 50 and fail with
                    ' message 21.
                    If .CH01_34_FINAL_TIME_MIN >= .CH01_35_FINAL_TIME_MAX Then
                        Ck = False : ret = j : idx = 20
                        Exit For
                    End If
                    If .CH01_35_FINAL_TIME_MAX >= .CH01_36_TOTAL_TIME Then
                        Ck = False : ret = j : idx = 21
                        Exit For
                    End If
                    If .CH01_37_PAUSE_TIME >= .CH01_36_TOTAL_TIME Then
                        Ck = False : ret = j : idx = 22
                        Exit For
                    End If
                    If .CH01_33_PRE_SEAT_TRQ_TIME >= .CH01_36_TOTAL_TIME Then
                        Ck = False : ret = j : idx = 23
                        Exit For
                    End If
                    ' Under inspection mode, the snug torque must lie between the angle start
                    ' torque and the final max, inclusive on both sides (messages 7 and 9).
                    If _ModelFunctionLimit.ModeInspectionTorque AndAlso isLiteMoreVer14(GL_System.Project(PIdx), 0, "") Then
                        If .CH01_07_ANGLE_START_TRQ > .CH01_08_SNUG_TRQ Then
                            Ck = False : ret = j : idx = 7
                            Exit For
                        ElseIf .CH01_08_SNUG_TRQ > .CH01_11_FINAL_TRQ_MAX Then
                            Ck = False : ret = j : idx = 9
                            Exit For
                        End If
                    End If
                    ' TR limits are checked only when TR select is exactly 1: TR1 min < max, TR2
                    ' min < max, and the TR2 filter angle below the TR2 monitor angle.
                    If .CH01_19_TR_SELECT = 1 Then
                        If .CH01_23_TR1_MIN >= .CH01_24_TR1_MAX Then
                            Ck = False : ret = j : idx = 24
                            Exit For
                        End If
                    End If
                    If .CH01_19_TR_SELECT = 1 Then
                        If .CH01_25_TR2_MIN >= .CH01_26_TR2_MAX Then
                            Ck = False : ret = j : idx = 25
                            Exit For
                        End If
                    End If
                    If .CH01_19_TR_SELECT = 1 Then
                        If .CH01_21_TR2_FILTER_ANGLE >= .CH01_22_TR2_MONITOR_ANGLE Then
                            Ck = False : ret = j : idx = 26
                            Exit For
                        End If
                    End If
                    ' BR limits are checked only when BR select is exactly 1: min < max, and the
                    ' filter angle below the monitor angle.
                    If .CH01_27_BR_SELECT = 1 Then
                        If .CH01_30_BR_MIN >= .CH01_31_BR_MAX Then
                            Ck = False : ret = j : idx = 27
                            Exit For
                        End If
                    End If
                    If .CH01_27_BR_SELECT = 1 Then
                        If .CH01_28_BR_FILTER_ANGLE >= .CH01_29_BR_MONITOR_ANGLE Then
                            Ck = False : ret = j : idx = 28
                            Exit For
                        End If
                    End If

                    ' Rundown angle limits are checked only when the rundown angle itself is
                    ' non-zero.
                    If .CH01_94_RUNDOWN_ANGLE <> 0 Then
                        If .CH01_95_RUNDOWN_ANGLE_MIN >= .CH01_96_RUNDOWN_ANGLE_MAX Then
                            Ck = False : ret = j : idx = 29
                            Exit For
                        End If
                    End If


                    ' Method 5 rules: final min torque < final max torque; angle start torque
                    ' below both final max and peak max; peak min < peak max; and final min angle
                    ' < target angle < final max angle. Unlike the angle rule for methods 2 to 4,
                    ' the final min angle here may not equal the target.
                    If .CH01_02_FASTENING_METHOD Like "[5]" Then
                        If .CH01_113_R_ANG_FINAL_MIN_TRQUE >= .CH01_114_R_ANG_FINAL_MAX_TORQUE Then
                            Ck = False : ret = j : idx = 50
                            Exit For
                        End If
                    End If

                    If .CH01_02_FASTENING_METHOD Like "[5]" Then
                        If .CH01_112_R_ANG_ANGLE_START_TORQUE >= .CH01_114_R_ANG_FINAL_MAX_TORQUE Then
                            Ck = False : ret = j : idx = 34
                            Exit For
                        End If
                    End If
                    If .CH01_02_FASTENING_METHOD Like "[5]" Then
                        If .CH01_112_R_ANG_ANGLE_START_TORQUE >= .CH01_116_R_ANG_PEAK_MAX_TORQUE Then
                            Ck = False : ret = j : idx = 35
                            Exit For
                        End If
                    End If

                    If .CH01_02_FASTENING_METHOD Like "[5]" Then
                        If .CH01_115_R_ANG_PEAK_MIN_TORQUE >= .CH01_116_R_ANG_PEAK_MAX_TORQUE Then
                            Ck = False : ret = j : idx = 44
                            Exit For
                        End If
                    End If

                    If .CH01_02_FASTENING_METHOD Like "[5]" Then
                        If .CH01_117_R_ANG_FINAL_MIN_ANGLE >= .CH01_118_R_ANG_TARGET_ANGLE Then
                            Ck = False : ret = j : idx = 31
                            Exit For
                        End If
                    End If
                    If .CH01_02_FASTENING_METHOD Like "[5]" Then
                        If .CH01_118_R_ANG_TARGET_ANGLE >= .CH01_119_R_ANG_FINAL_MAX_ANGLE Then
                            Ck = False : ret = j : idx = 32
                            Exit For
                        End If
                    End If

                    ' F monitor rules run only when its select is exactly 1: start min < start
                    ' max, end min < end max, and start angle < end angle.
                    If .CH01_122_F_MON_SEL = 1 Then
                        If .CH01_123_F_MON_START_MIN_TORQUE >= .CH01_124_F_MON_START_MAX_TORQUE Then
                            Ck = False : ret = j : idx = 36
                            Exit For
                        End If
                    End If
                    If .CH01_122_F_MON_SEL = 1 Then
                        If .CH01_125_F_MON_END_MIN_TORQUE >= .CH01_126_F_MON_END_MAX_TORQUE Then
                            Ck = False : ret = j : idx = 37
                            Exit For
                        End If
                    End If

                    If .CH01_122_F_MON_SEL = 1 Then
                        If .CH01_127_F_MON_START_ANGLE >= .CH01_128_F_MON_END_ANGLE Then
                            Ck = False : ret = j : idx = 38
                            Exit For
                        End If
                    End If

                    ' The start and final current monitors each check min < max only when their
                    ' own select is non-zero.
                    If .CH01_71_S_CUR_MON_SELECT <> 0 Then
                        If .CH01_74_S_CUR_MON_MIN >= .CH01_75_S_CUR_MON_MAX Then
                            Ck = False : ret = j : idx = 46
                            Exit For
                        End If
                    End If

                    If .CH01_76_F_CUR_MON_SELECT <> 0 Then
                        If .CH01_77_F_CUR_MON_MIN >= .CH01_78_F_CUR_MON_MAX Then
                            Ck = False : ret = j : idx = 47
                            Exit For
                        End If
                    End If

                    ' The counter method must be a valid index into
                    ' _MyControl.P10_COUNT_UP_COMBDATA. With four entries, values 0 to 3 pass and
                    ' 4 fails with message 49; values below zero are not rejected by this
                    ' comparison.
                    If .CH01_81_COUNTER_METHOD > _MyControl.P10_COUNT_UP_COMBDATA.Length - 1 Then
                        Ck = False : ret = j : idx = 49
                        Exit For
                    End If
                End With
            End If
        Next 'j

        ' This point is reached either when every channel has passed (Ck True, no message) or
        ' after Exit For, when j still names the failing channel. If the loop runs to completion,
        ' j ends at 99, but no message is issued in that case.
        If Not Ck Then
            lgMsgOut(j, idx)
        End If
        ' True means Prog now holds the sheet values for every used channel. False means Prog may
        ' be partly updated, up to and including the failing channel.
        Return Ck

    End Function

#End Region

End Class
