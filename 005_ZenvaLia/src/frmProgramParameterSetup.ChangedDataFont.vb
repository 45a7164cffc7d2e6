Imports FarPoint.Win.Spread
Partial Public Class frmProgramParameterSetup
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Marks each parameter cell of one channel as changed or unchanged. It compares the grid value
    ''' with ProgParaPrev.CH(idx), after scaling the stored value to the unit the grid shows. Rows
    ''' are parameters and columns are channels, so every call uses column ChannelTypeNo + idx and a
    ''' fixed row per parameter. This method never touches rows that have no call below.
    ''' </summary>
    Private Sub DispChangeDataFont(ByVal row As Integer, ByVal idx As Integer)
        ' Channel columns start after a fixed offset of 3. Channel idx 0 is in column 3, idx 1 in
        ' column 4, and so on. Changing this value moves every comparison to another column.
        Dim ChannelTypeNo As Integer = 3

        ' Divisor for torque values. It comes from the current project and spindle (PIdx, SIdx),
        ' not from idx, so every channel in one call is scaled the same way. VB's / divides as
        ' Double, so a zero divisor raises no error. A stored 0 then gives NaN, which equals no
        ' value, so that cell is always marked changed.
        Dim pow_un As Double = GetUnitKeta(GL_System.Project(PIdx).Spindle(SIdx))
        ' Divisor for the torque-rate rows 142, 148–151 and 155–156. It is fetched even when those
        ' rows are skipped below.
        Dim tr_rate_un As Double = GetTrqRateUnitKeta(GL_System.Project(PIdx).Spindle(SIdx))

        ' Each comparison below reads the cell at (parameter row, ChannelTypeNo + idx) from this
        ' model and passes that same parameter row as the third argument to ChangeFontStyle. This
        ' method's own row argument is handed on unchanged and never read here. When adding a
        ' parameter, add one call whose GetValue row and third argument match.
        With spdDataModelSheet
            ' Equal values pass False (unchanged) and differing values pass True (changed). The
            ' comparison is exact, so the grid must hold the same scaled number the stored value
            ' yields here. Any rounding difference counts as a change.
            ChangeFontStyle(row, ChannelTypeNo + idx, 1, IIf(.GetValue(1, ChannelTypeNo + idx) = ProgParaPrev.CH(idx).No, False, True))
            ' Row 1 takes No. and row 2 the channel name, both with no divisor. Row 3 has no call,
            ' so whatever it holds never changes a font through this method.
            ChangeFontStyle(row, ChannelTypeNo + idx, 2, IIf(.GetValue(2, ChannelTypeNo + idx) = ProgParaPrev.CH(idx).CH01_CHANNEL_NAME, False, True))

            ' Values scaled by 10 carry one decimal place, so a stored 125 must appear in the grid
            ' as 12.5. The / operator divides as Double even for integer fields, so 125 / 10 is
            ' 12.5, not 12.
            ChangeFontStyle(row, ChannelTypeNo + idx, 4, IIf(.GetValue(4, ChannelTypeNo + idx) = ProgParaPrev.CH(idx).CH01_00_CHANNEL_SPAN / 10, False, True)) 'Inch
            ' The angle span follows the same ×10 rule as the span above it, so a stored 3600 must
            ' appear in the grid as 360.
            ChangeFontStyle(row, ChannelTypeNo + idx, 5, IIf(.GetValue(5, ChannelTypeNo + idx) = ProgParaPrev.CH(idx).CH01_01_CHANNEL_ANG_SPAN / 10, False, True))
            ' The fastening method is compared as stored. Row 7 is skipped, so the start torques
            ' that follow begin at row 8.
            ChangeFontStyle(row, ChannelTypeNo + idx, 6, IIf(.GetValue(6, ChannelTypeNo + idx) = ProgParaPrev.CH(idx).CH01_02_FASTENING_METHOD, False, True))

            'ConfigUnit :: defVal no Display Changing
            ChangeFontStyle(row, ChannelTypeNo + idx, 8, IIf(.GetValue(8, ChannelTypeNo + idx) = ProgParaPrev.CH(idx).CH01_03_START_TRQ / pow_un, False, True))
            ' Both start torques divide by pow_un. If pow_un were 100, a stored 1250 would have to
            ' show as 12.5. If it were 1, the grid value would have to equal the stored value
            ' exactly.
            ChangeFontStyle(row, ChannelTypeNo + idx, 9, IIf(.GetValue(9, ChannelTypeNo + idx) = ProgParaPrev.CH(idx).CH01_04_PULSE_START_TRQ / pow_un, False, True))

            'Disp1
            ChangeFontStyle(row, ChannelTypeNo + idx, 10, IIf(.GetValue(10, ChannelTypeNo + idx) = ProgParaPrev.CH(idx).CH01_100_SEAT_TRQ_MIN / pow_un, False, True))
            ' Rows 10–12 run min, nominal, max, but their fields are numbered 100, 05 and 06, so
            ' the minimum carries the highest number. Match rows to fields by name when editing.
            ChangeFontStyle(row, ChannelTypeNo + idx, 11, IIf(.GetValue(11, ChannelTypeNo + idx) = ProgParaPrev.CH(idx).CH01_05_SEAT_TRQ / pow_un, False, True))
            ' The seat maximum is scaled by the same pow_un as its min and nominal, so all three
            ' rows change scale together when the spindle's torque unit changes.
            ChangeFontStyle(row, ChannelTypeNo + idx, 12, IIf(.GetValue(12, ChannelTypeNo + idx) = ProgParaPrev.CH(idx).CH01_06_SEAT_TRQ_MAX / pow_un, False, True))
            'Disp2
            ChangeFontStyle(row, ChannelTypeNo + idx, 13, IIf(.GetValue(13, ChannelTypeNo + idx) = ProgParaPrev.CH(idx).CH01_101_ANG_START_TRQ_MIN / pow_un, False, True))
            ' Rows 13–15 repeat the min, nominal, max pattern with fields 101, 07 and 102, again
            ' all divided by pow_un.
            ChangeFontStyle(row, ChannelTypeNo + idx, 14, IIf(.GetValue(14, ChannelTypeNo + idx) = ProgParaPrev.CH(idx).CH01_07_ANGLE_START_TRQ / pow_un, False, True))
            ChangeFontStyle(row, ChannelTypeNo + idx, 15, IIf(.GetValue(15, ChannelTypeNo + idx) = ProgParaPrev.CH(idx).CH01_102_ANG_START_TRQ_MAX / pow_un, False, True))

            'preload
            ChangeFontStyle(row, ChannelTypeNo + idx, 17, IIf(.GetValue(17, ChannelTypeNo + idx) = ProgParaPrev.CH(idx).CH01_09_FINAL_TRQ_MIN / pow_un, False, True))
            ' Row 16 is skipped. Rows 17–19 hold the final torque min, target and max, fields 09,
            ' 10 and 11 in that order, all divided by pow_un.
            ChangeFontStyle(row, ChannelTypeNo + idx, 18, IIf(.GetValue(18, ChannelTypeNo + idx) = ProgParaPrev.CH(idx).CH01_10_TARGET_TRQ / pow_un, False, True))
            ' Final torque max ends at row 19, and the peak pair starts directly at row 20 with no
            ' skipped row between them.
            ChangeFontStyle(row, ChannelTypeNo + idx, 19, IIf(.GetValue(19, ChannelTypeNo + idx) = ProgParaPrev.CH(idx).CH01_11_FINAL_TRQ_MAX / pow_un, False, True))
            'peak
            ChangeFontStyle(row, ChannelTypeNo + idx, 20, IIf(.GetValue(20, ChannelTypeNo + idx) = ProgParaPrev.CH(idx).CH01_12_PEAK_TRQ_MIN / pow_un, False, True))
            ' Peak torque has only a min and a max, in rows 20 and 21. Row 22 is skipped before
            ' the angle group.
            ChangeFontStyle(row, ChannelTypeNo + idx, 21, IIf(.GetValue(21, ChannelTypeNo + idx) = ProgParaPrev.CH(idx).CH01_13_PEAK_TRQ_MAX / pow_un, False, True))
            'angles
            ChangeFontStyle(row, ChannelTypeNo + idx, 23, IIf(.GetValue(23, ChannelTypeNo + idx) = ProgParaPrev.CH(idx).CH01_94_RUNDOWN_ANGLE, False, True))
            ' Row 23 holds the nominal rundown angle and rows 24–25 its min and max. Here the
            ' nominal comes first instead of sitting between min and max.
            ChangeFontStyle(row, ChannelTypeNo + idx, 24, IIf(.GetValue(24, ChannelTypeNo + idx) = ProgParaPrev.CH(idx).CH01_95_RUNDOWN_ANGLE_MIN, False, True))
            ChangeFontStyle(row, ChannelTypeNo + idx, 25, IIf(.GetValue(25, ChannelTypeNo + idx) = ProgParaPrev.CH(idx).CH01_96_RUNDOWN_ANGLE_MAX, False, True))
            ' Angle limits from here on are stored ×10, so a stored 1800 must show as 180. The
            ' rundown angles in rows 23–25 are compared unscaled. Keep the two groups' scaling
            ' apart when moving rows.
            ChangeFontStyle(row, ChannelTypeNo + idx, 26, IIf(.GetValue(26, ChannelTypeNo + idx) = ProgParaPrev.CH(idx).CH01_14_FINAL_ANGLE_MIN / 10, False, True))
            ' The target angle sits between its min in row 26 and its max in row 28, so fields 14,
            ' 15 and 16 follow grid order. A stored target of 2700 is expected as 270.
            ChangeFontStyle(row, ChannelTypeNo + idx, 27, IIf(.GetValue(27, ChannelTypeNo + idx) = ProgParaPrev.CH(idx).CH01_15_TARGET_ANGLE / 10, False, True))
            ChangeFontStyle(row, ChannelTypeNo + idx, 28, IIf(.GetValue(28, ChannelTypeNo + idx) = ProgParaPrev.CH(idx).CH01_16_FINAL_ANGLE_MAX / 10, False, True))
            ' Row 29 is not compared. Times from here to row 36 are stored ×10, so a stored 15
            ' shows as 1.5.
            ChangeFontStyle(row, ChannelTypeNo + idx, 30, IIf(.GetValue(30, ChannelTypeNo + idx) = ProgParaPrev.CH(idx).CH01_32_SOCKET_IN_TIME / 10, False, True))

            ' Pre-seat torque time is a time, not a torque, so it takes the fixed divisor 10
            ' instead of pow_un. A stored 30 compares as 3.
            ChangeFontStyle(row, ChannelTypeNo + idx, 31, IIf(.GetValue(31, ChannelTypeNo + idx) = ProgParaPrev.CH(idx).CH01_33_PRE_SEAT_TRQ_TIME / 10, False, True))
            ' Final time min and max in rows 32–33 use the same ×10 scale, so a stored 5 is
            ' expected as 0.5.
            ChangeFontStyle(row, ChannelTypeNo + idx, 32, IIf(.GetValue(32, ChannelTypeNo + idx) = ProgParaPrev.CH(idx).CH01_34_FINAL_TIME_MIN / 10, False, True))
            ChangeFontStyle(row, ChannelTypeNo + idx, 33, IIf(.GetValue(33, ChannelTypeNo + idx) = ProgParaPrev.CH(idx).CH01_35_FINAL_TIME_MAX / 10, False, True))
            ChangeFontStyle(row, ChannelTypeNo + idx, 34, IIf(.GetValue(34, ChannelTypeNo + idx) = ProgParaPrev.CH(idx).CH01_36_TOTAL_TIME / 10, False, True))
            ChangeFontStyle(row, ChannelTypeNo + idx, 35, IIf(.GetValue(35, ChannelTypeNo + idx) = ProgParaPrev.CH(idx).CH01_103_IDOLE_TIME / 10, False, True))
            ' Pause time is the last ×10 time. Row 37 is skipped before the speed group.
            ChangeFontStyle(row, ChannelTypeNo + idx, 36, IIf(.GetValue(36, ChannelTypeNo + idx) = ProgParaPrev.CH(idx).CH01_37_PAUSE_TIME / 10, False, True))

            ' Speeds and their selects in rows 38–46 are compared unscaled, so a stored value must
            ' appear in the grid exactly as it is held.
            ChangeFontStyle(row, ChannelTypeNo + idx, 38, IIf(.GetValue(38, ChannelTypeNo + idx) = ProgParaPrev.CH(idx).CH01_38_SOCKE_IN_SPEED, False, True))
            ' First speed and final speed in rows 39–40 follow the socket-in speed with no
            ' divisor.
            ChangeFontStyle(row, ChannelTypeNo + idx, 39, IIf(.GetValue(39, ChannelTypeNo + idx) = ProgParaPrev.CH(idx).CH01_39_FIRST_SPEED, False, True))
            ChangeFontStyle(row, ChannelTypeNo + idx, 40, IIf(.GetValue(40, ChannelTypeNo + idx) = ProgParaPrev.CH(idx).CH01_40_FINAL_SPEED, False, True))
            ' The high-speed select, speed and revolutions take rows 41–43, and the low-speed trio
            ' takes rows 44–46. Each select row is compared like any other value.
            ChangeFontStyle(row, ChannelTypeNo + idx, 41, IIf(.GetValue(41, ChannelTypeNo + idx) = ProgParaPrev.CH(idx).CH01_41_HIGH_SPEED_SELECT, False, True))
            ChangeFontStyle(row, ChannelTypeNo + idx, 42, IIf(.GetValue(42, ChannelTypeNo + idx) = ProgParaPrev.CH(idx).CH01_42_HIGH_SPEED, False, True))
            ChangeFontStyle(row, ChannelTypeNo + idx, 43, IIf(.GetValue(43, ChannelTypeNo + idx) = ProgParaPrev.CH(idx).CH01_43_HIGH_SPEED_REV, False, True))
            ChangeFontStyle(row, ChannelTypeNo + idx, 44, IIf(.GetValue(44, ChannelTypeNo + idx) = ProgParaPrev.CH(idx).CH01_44_LOW_SPEED_SELECT, False, True))
            ChangeFontStyle(row, ChannelTypeNo + idx, 45, IIf(.GetValue(45, ChannelTypeNo + idx) = ProgParaPrev.CH(idx).CH01_45_LOW_SPEED, False, True))
            ' The low-speed change torque is a torque, but unlike the torque limits it is compared
            ' without dividing by pow_un.
            ChangeFontStyle(row, ChannelTypeNo + idx, 46, IIf(.GetValue(46, ChannelTypeNo + idx) = ProgParaPrev.CH(idx).CH01_46_LOW_SPEED_CHANGE_TRQ, False, True))

            ' Seat speed control point and slope, fields 99 and 131, sit next to each other in
            ' rows 47–48 and are compared unscaled. Row 49 is skipped.
            ChangeFontStyle(row, ChannelTypeNo + idx, 47, IIf(.GetValue(47, ChannelTypeNo + idx) = ProgParaPrev.CH(idx).CH01_99_SEAT_SPEED_CONTROL_POINT, False, True))
            ChangeFontStyle(row, ChannelTypeNo + idx, 48, IIf(.GetValue(48, ChannelTypeNo + idx) = ProgParaPrev.CH(idx).CH01_131_SEAT_SPEED_CONTROL_SLOPE, False, True))

            ' Drive mode select opens the pulse-drive group in row 50 and is compared unscaled.
            ChangeFontStyle(row, ChannelTypeNo + idx, 50, IIf(.GetValue(50, ChannelTypeNo + idx) = ProgParaPrev.CH(idx).CH01_47_DRIVE_MODE_SELECT, False, True))
            ' These times use a divisor of 1000, as do rows 66–67, so a stored 250 shows as 0.25.
            ChangeFontStyle(row, ChannelTypeNo + idx, 51, IIf(.GetValue(51, ChannelTypeNo + idx) = ProgParaPrev.CH(idx).CH01_48_STOP_TIME / 1000, False, True))
            ' Run time uses the same divisor of 1000 as stop time, so a stored 1500 is expected as
            ' 1.5.
            ChangeFontStyle(row, ChannelTypeNo + idx, 52, IIf(.GetValue(52, ChannelTypeNo + idx) = ProgParaPrev.CH(idx).CH01_49_RUN_TIME / 1000, False, True))
            ' Pulse level and pulse count in rows 53–54 are unscaled. Row 55 is skipped.
            ChangeFontStyle(row, ChannelTypeNo + idx, 53, IIf(.GetValue(53, ChannelTypeNo + idx) = ProgParaPrev.CH(idx).CH01_50_PULSE_LEVEL, False, True))
            ChangeFontStyle(row, ChannelTypeNo + idx, 54, IIf(.GetValue(54, ChannelTypeNo + idx) = ProgParaPrev.CH(idx).CH01_51_PULSE_COUNT, False, True))

            ' The two slopes and the drive end torque in rows 56–58 are compared unscaled, even
            ' though row 58 holds a torque.
            ChangeFontStyle(row, ChannelTypeNo + idx, 56, IIf(.GetValue(56, ChannelTypeNo + idx) = ProgParaPrev.CH(idx).CH01_53_FIRST_SLOPE, False, True))
            ChangeFontStyle(row, ChannelTypeNo + idx, 57, IIf(.GetValue(57, ChannelTypeNo + idx) = ProgParaPrev.CH(idx).CH01_54_DRIVE_SLOPE, False, True))
            ChangeFontStyle(row, ChannelTypeNo + idx, 58, IIf(.GetValue(58, ChannelTypeNo + idx) = ProgParaPrev.CH(idx).CH01_55_D_END_TRQ, False, True))
            ' This time alone uses a divisor of 100, so a stored 250 shows as 2.5.
            ChangeFontStyle(row, ChannelTypeNo + idx, 59, IIf(.GetValue(59, ChannelTypeNo + idx) = ProgParaPrev.CH(idx).CH01_56_D_END_TIME / 100, False, True))
            ' Rows 60–63 hold the micro-pulse select, level, change torque and slope, all
            ' unscaled. The change torque in row 62 is not divided by pow_un.
            ChangeFontStyle(row, ChannelTypeNo + idx, 60, IIf(.GetValue(60, ChannelTypeNo + idx) = ProgParaPrev.CH(idx).CH01_57_MICRO_PULSE_SELECT, False, True))
            ChangeFontStyle(row, ChannelTypeNo + idx, 61, IIf(.GetValue(61, ChannelTypeNo + idx) = ProgParaPrev.CH(idx).CH01_58_MICRO_PULSE_LEVEL, False, True))
            ChangeFontStyle(row, ChannelTypeNo + idx, 62, IIf(.GetValue(62, ChannelTypeNo + idx) = ProgParaPrev.CH(idx).CH01_59_MICRO_PULSE_CHG_TRQ, False, True))
            ChangeFontStyle(row, ChannelTypeNo + idx, 63, IIf(.GetValue(63, ChannelTypeNo + idx) = ProgParaPrev.CH(idx).CH01_60_MICRO_PULSE_SLOPE, False, True))

            ' The end pulse level, field 132, sits in row 64 among fields numbered in the 50s and
            ' 60s. Its position follows the grid, not the field number.
            ChangeFontStyle(row, ChannelTypeNo + idx, 64, IIf(.GetValue(64, ChannelTypeNo + idx) = ProgParaPrev.CH(idx).CH01_132_END_PULSE_LEVEL, False, True))

            ' Reverse pulse settings take rows 65–68. Only the off and on times in rows 66–67 are
            ' scaled.
            ChangeFontStyle(row, ChannelTypeNo + idx, 65, IIf(.GetValue(65, ChannelTypeNo + idx) = ProgParaPrev.CH(idx).CH01_61_RVS_PULSE_SELECT, False, True))
            ChangeFontStyle(row, ChannelTypeNo + idx, 66, IIf(.GetValue(66, ChannelTypeNo + idx) = ProgParaPrev.CH(idx).CH01_62_RVS_PULSE_OFF_TIME / 1000, False, True))
            ChangeFontStyle(row, ChannelTypeNo + idx, 67, IIf(.GetValue(67, ChannelTypeNo + idx) = ProgParaPrev.CH(idx).CH01_63_RVS_PULSE_ON_TIME / 1000, False, True))
            ChangeFontStyle(row, ChannelTypeNo + idx, 68, IIf(.GetValue(68, ChannelTypeNo + idx) = ProgParaPrev.CH(idx).CH01_64_RVS_PULSE_LEVEL, False, True))
            ' Current limit in row 69 is compared unscaled.
            ChangeFontStyle(row, ChannelTypeNo + idx, 69, IIf(.GetValue(69, ChannelTypeNo + idx) = ProgParaPrev.CH(idx).CH01_65_CURRENT_LIMIT, False, True))

            ' Step control and torque ramp in rows 70–71 are unscaled. Row 72 is skipped before
            ' the reverse-angle group.
            ChangeFontStyle(row, ChannelTypeNo + idx, 70, IIf(.GetValue(70, ChannelTypeNo + idx) = ProgParaPrev.CH(idx).CH01_17_STEP_CONTROL, False, True))
            ChangeFontStyle(row, ChannelTypeNo + idx, 71, IIf(.GetValue(71, ChannelTypeNo + idx) = ProgParaPrev.CH(idx).CH01_18_TRQ_RAMP, False, True))

            ' Torque rows in this group divide by pow_un and angle rows by 10. Keep each row's own
            ' divisor when reordering.
            ChangeFontStyle(row, ChannelTypeNo + idx, 73, IIf(.GetValue(73, ChannelTypeNo + idx) = ProgParaPrev.CH(idx).CH01_111_R_ANG_PULSE_START_TORQUE / pow_un, False, True))
            ChangeFontStyle(row, ChannelTypeNo + idx, 74, IIf(.GetValue(74, ChannelTypeNo + idx) = ProgParaPrev.CH(idx).CH01_112_R_ANG_ANGLE_START_TORQUE / pow_un, False, True))
            ChangeFontStyle(row, ChannelTypeNo + idx, 75, IIf(.GetValue(75, ChannelTypeNo + idx) = ProgParaPrev.CH(idx).CH01_113_R_ANG_FINAL_MIN_TRQUE / pow_un, False, True))
            ChangeFontStyle(row, ChannelTypeNo + idx, 76, IIf(.GetValue(76, ChannelTypeNo + idx) = ProgParaPrev.CH(idx).CH01_114_R_ANG_FINAL_MAX_TORQUE / pow_un, False, True))
            ' The peak min and max of the reverse-angle group divide by pow_un, like the final
            ' torques just above them.
            ChangeFontStyle(row, ChannelTypeNo + idx, 77, IIf(.GetValue(77, ChannelTypeNo + idx) = ProgParaPrev.CH(idx).CH01_115_R_ANG_PEAK_MIN_TORQUE / pow_un, False, True))
            ChangeFontStyle(row, ChannelTypeNo + idx, 78, IIf(.GetValue(78, ChannelTypeNo + idx) = ProgParaPrev.CH(idx).CH01_116_R_ANG_PEAK_MAX_TORQUE / pow_un, False, True))
            ChangeFontStyle(row, ChannelTypeNo + idx, 79, IIf(.GetValue(79, ChannelTypeNo + idx) = ProgParaPrev.CH(idx).CH01_117_R_ANG_FINAL_MIN_ANGLE / 10, False, True))
            ' The reverse-angle target in row 80 divides by 10, so a stored 2700 is expected as
            ' 270.
            ChangeFontStyle(row, ChannelTypeNo + idx, 80, IIf(.GetValue(80, ChannelTypeNo + idx) = ProgParaPrev.CH(idx).CH01_118_R_ANG_TARGET_ANGLE / 10, False, True))
            ChangeFontStyle(row, ChannelTypeNo + idx, 81, IIf(.GetValue(81, ChannelTypeNo + idx) = ProgParaPrev.CH(idx).CH01_119_R_ANG_FINAL_MAX_ANGLE / 10, False, True))
            ' Speed and slope in rows 82–83 are compared unscaled. Row 84 is skipped before the
            ' self-tap group.
            ChangeFontStyle(row, ChannelTypeNo + idx, 82, IIf(.GetValue(82, ChannelTypeNo + idx) = ProgParaPrev.CH(idx).CH01_120_R_ANG_SPEED, False, True))
            ChangeFontStyle(row, ChannelTypeNo + idx, 83, IIf(.GetValue(83, ChannelTypeNo + idx) = ProgParaPrev.CH(idx).CH01_121_R_ANG_SLOPE, False, True))

            ' Self-tap select and interval take rows 85–86 unscaled, while the self-tap limits in
            ' rows 87–88 divide by pow_un.
            ChangeFontStyle(row, ChannelTypeNo + idx, 85, IIf(.GetValue(85, ChannelTypeNo + idx) = ProgParaPrev.CH(idx).CH01_104_SELF_TAP_SELECT, False, True))
            ChangeFontStyle(row, ChannelTypeNo + idx, 86, IIf(.GetValue(86, ChannelTypeNo + idx) = ProgParaPrev.CH(idx).CH01_105_SELF_TAP_INTERVAL, False, True))
            ChangeFontStyle(row, ChannelTypeNo + idx, 87, IIf(.GetValue(87, ChannelTypeNo + idx) = ProgParaPrev.CH(idx).CH01_107_SELF_TAP_MIN / pow_un, False, True))
            ChangeFontStyle(row, ChannelTypeNo + idx, 88, IIf(.GetValue(88, ChannelTypeNo + idx) = ProgParaPrev.CH(idx).CH01_108_SELF_TAP_MAX / pow_un, False, True))

            ' Rows 89–93 hold a monitor select, two revolution counts, and a torque min and max.
            ' Only the two torques divide by pow_un.
            ChangeFontStyle(row, ChannelTypeNo + idx, 89, IIf(.GetValue(89, ChannelTypeNo + idx) = ProgParaPrev.CH(idx).CH01_66_S_MON_SELECT, False, True))
            ChangeFontStyle(row, ChannelTypeNo + idx, 90, IIf(.GetValue(90, ChannelTypeNo + idx) = ProgParaPrev.CH(idx).CH01_67_S_MON_START_REV, False, True))
            ChangeFontStyle(row, ChannelTypeNo + idx, 91, IIf(.GetValue(91, ChannelTypeNo + idx) = ProgParaPrev.CH(idx).CH01_68_S_MON_MONITOR_REV, False, True))
            ChangeFontStyle(row, ChannelTypeNo + idx, 92, IIf(.GetValue(92, ChannelTypeNo + idx) = ProgParaPrev.CH(idx).CH01_69_MONITOR_TRQ_MIN / pow_un, False, True))
            ChangeFontStyle(row, ChannelTypeNo + idx, 93, IIf(.GetValue(93, ChannelTypeNo + idx) = ProgParaPrev.CH(idx).CH01_70_MONITOR_TRQ_MAX / pow_un, False, True))

            ' Row 94 holds the F_MON select. The four torques in rows 95–98 divide by pow_un, and
            ' the two angles in rows 99–100 divide by 10, so a stored 900 compares as 90.
            ChangeFontStyle(row, ChannelTypeNo + idx, 94, IIf(.GetValue(94, ChannelTypeNo + idx) = ProgParaPrev.CH(idx).CH01_122_F_MON_SEL, False, True))
            ChangeFontStyle(row, ChannelTypeNo + idx, 95, IIf(.GetValue(95, ChannelTypeNo + idx) = ProgParaPrev.CH(idx).CH01_123_F_MON_START_MIN_TORQUE / pow_un, False, True))
            ChangeFontStyle(row, ChannelTypeNo + idx, 96, IIf(.GetValue(96, ChannelTypeNo + idx) = ProgParaPrev.CH(idx).CH01_124_F_MON_START_MAX_TORQUE / pow_un, False, True))
            ChangeFontStyle(row, ChannelTypeNo + idx, 97, IIf(.GetValue(97, ChannelTypeNo + idx) = ProgParaPrev.CH(idx).CH01_125_F_MON_END_MIN_TORQUE / pow_un, False, True))
            ChangeFontStyle(row, ChannelTypeNo + idx, 98, IIf(.GetValue(98, ChannelTypeNo + idx) = ProgParaPrev.CH(idx).CH01_126_F_MON_END_MAX_TORQUE / pow_un, False, True))
            ChangeFontStyle(row, ChannelTypeNo + idx, 99, IIf(.GetValue(99, ChannelTypeNo + idx) = ProgParaPrev.CH(idx).CH01_127_F_MON_START_ANGLE / 10, False, True))
            ChangeFontStyle(row, ChannelTypeNo + idx, 100, IIf(.GetValue(100, ChannelTypeNo + idx) = ProgParaPrev.CH(idx).CH01_128_F_MON_END_ANGLE / 10, False, True))

            ' Compensate select and point in rows 101–102 are compared unscaled.
            ChangeFontStyle(row, ChannelTypeNo + idx, 101, IIf(.GetValue(101, ChannelTypeNo + idx) = ProgParaPrev.CH(idx).CH01_109_COMPENSATE_SELECT, False, True))
            ChangeFontStyle(row, ChannelTypeNo + idx, 102, IIf(.GetValue(102, ChannelTypeNo + idx) = ProgParaPrev.CH(idx).CH01_110_COMPENSATE_POINT, False, True))

            ' The S_CUR monitor in rows 103–107 is compared unscaled throughout, min and max
            ' included, unlike the torque monitors above.
            ChangeFontStyle(row, ChannelTypeNo + idx, 103, IIf(.GetValue(103, ChannelTypeNo + idx) = ProgParaPrev.CH(idx).CH01_71_S_CUR_MON_SELECT, False, True))
            ChangeFontStyle(row, ChannelTypeNo + idx, 104, IIf(.GetValue(104, ChannelTypeNo + idx) = ProgParaPrev.CH(idx).CH01_72_S_CUR_MON_START_REV, False, True))
            ChangeFontStyle(row, ChannelTypeNo + idx, 105, IIf(.GetValue(105, ChannelTypeNo + idx) = ProgParaPrev.CH(idx).CH01_73_S_CUR_MON_REV, False, True))
            ChangeFontStyle(row, ChannelTypeNo + idx, 106, IIf(.GetValue(106, ChannelTypeNo + idx) = ProgParaPrev.CH(idx).CH01_74_S_CUR_MON_MIN, False, True))
            ChangeFontStyle(row, ChannelTypeNo + idx, 107, IIf(.GetValue(107, ChannelTypeNo + idx) = ProgParaPrev.CH(idx).CH01_75_S_CUR_MON_MAX, False, True))

            ' The F_CUR monitor in rows 108–110 has a select, a min and a max, all unscaled.
            ChangeFontStyle(row, ChannelTypeNo + idx, 108, IIf(.GetValue(108, ChannelTypeNo + idx) = ProgParaPrev.CH(idx).CH01_76_F_CUR_MON_SELECT, False, True))
            ChangeFontStyle(row, ChannelTypeNo + idx, 109, IIf(.GetValue(109, ChannelTypeNo + idx) = ProgParaPrev.CH(idx).CH01_77_F_CUR_MON_MIN, False, True))
            ChangeFontStyle(row, ChannelTypeNo + idx, 110, IIf(.GetValue(110, ChannelTypeNo + idx) = ProgParaPrev.CH(idx).CH01_78_F_CUR_MON_MAX, False, True))

            ' Rows 111–113 compare the under-target torque, the release start trigger and the
            ' count method unscaled. The torque in row 111 is not divided by pow_un.
            ChangeFontStyle(row, ChannelTypeNo + idx, 111, IIf(.GetValue(111, ChannelTypeNo + idx) = ProgParaPrev.CH(idx).CH01_133_UNDER_TARGET_TORQUE, False, True))
            ChangeFontStyle(row, ChannelTypeNo + idx, 112, IIf(.GetValue(112, ChannelTypeNo + idx) = ProgParaPrev.CH(idx).CH01_134_RELEASE_START_TRIGGER, False, True))
            ChangeFontStyle(row, ChannelTypeNo + idx, 113, IIf(.GetValue(113, ChannelTypeNo + idx) = ProgParaPrev.CH(idx).CH01_97_COUNT_METHOD_B, False, True))
            ' Grid order differs from field numbering here: row 114 holds field 80 and row 115
            ' holds field 79. Pair rows with fields by name, not by number.
            ChangeFontStyle(row, ChannelTypeNo + idx, 114, IIf(.GetValue(114, ChannelTypeNo + idx) = ProgParaPrev.CH(idx).CH01_80_COUNTER_NUMBER, False, True))
            ChangeFontStyle(row, ChannelTypeNo + idx, 115, IIf(.GetValue(115, ChannelTypeNo + idx) = ProgParaPrev.CH(idx).CH01_79_COUNTER_TYPE, False, True))

            ' Row 116 is skipped. Tool lock and direction take rows 117–118, and row 119 is
            ' skipped before the statistics group.
            ChangeFontStyle(row, ChannelTypeNo + idx, 117, IIf(.GetValue(117, ChannelTypeNo + idx) = ProgParaPrev.CH(idx).CH01_98_TOOL_LOCK, False, True))
            ChangeFontStyle(row, ChannelTypeNo + idx, 118, IIf(.GetValue(118, ChannelTypeNo + idx) = ProgParaPrev.CH(idx).CH01_82_DIRECTION, False, True))
            ChangeFontStyle(row, ChannelTypeNo + idx, 120, IIf(.GetValue(120, ChannelTypeNo + idx) = ProgParaPrev.CH(idx).CH01_129_STAT_SELECT, False, True))
            ' Rows 120–123 hold fields 129, 83, 130 and 84, so the statistics select and subgroup
            ' size interleave with the trend monitor and sample size.
            ChangeFontStyle(row, ChannelTypeNo + idx, 121, IIf(.GetValue(121, ChannelTypeNo + idx) = ProgParaPrev.CH(idx).CH01_83_TREND_MONITOR, False, True))
            ChangeFontStyle(row, ChannelTypeNo + idx, 122, IIf(.GetValue(122, ChannelTypeNo + idx) = ProgParaPrev.CH(idx).CH01_130_STAT_SUBGROUP_SIZE, False, True))
            ChangeFontStyle(row, ChannelTypeNo + idx, 123, IIf(.GetValue(123, ChannelTypeNo + idx) = ProgParaPrev.CH(idx).CH01_84_SAMPLE_SIZE, False, True))
            ' Rows 124–131 alternate in pairs, with torques divided by pow_un and angles by 10. A
            ' stored X_ANG_MIN of 450 compares as 45.
            ChangeFontStyle(row, ChannelTypeNo + idx, 124, IIf(.GetValue(124, ChannelTypeNo + idx) = ProgParaPrev.CH(idx).CH01_85_X_TRQ_MIN / pow_un, False, True))
            ChangeFontStyle(row, ChannelTypeNo + idx, 125, IIf(.GetValue(125, ChannelTypeNo + idx) = ProgParaPrev.CH(idx).CH01_86_X_TRQ_MAX / pow_un, False, True))
            ChangeFontStyle(row, ChannelTypeNo + idx, 126, IIf(.GetValue(126, ChannelTypeNo + idx) = ProgParaPrev.CH(idx).CH01_87_X_ANG_MIN / 10, False, True))
            ChangeFontStyle(row, ChannelTypeNo + idx, 127, IIf(.GetValue(127, ChannelTypeNo + idx) = ProgParaPrev.CH(idx).CH01_88_X_ANG_MAX / 10, False, True))
            ' The R_TRQ limits in rows 128–129 divide by pow_un like the X_TRQ limits, and the
            ' R_ANG limits in rows 130–131 divide by 10.
            ChangeFontStyle(row, ChannelTypeNo + idx, 128, IIf(.GetValue(128, ChannelTypeNo + idx) = ProgParaPrev.CH(idx).CH01_89_R_TRQ_MIN / pow_un, False, True))
            ChangeFontStyle(row, ChannelTypeNo + idx, 129, IIf(.GetValue(129, ChannelTypeNo + idx) = ProgParaPrev.CH(idx).CH01_90_R_TRQ_MAX / pow_un, False, True))
            ChangeFontStyle(row, ChannelTypeNo + idx, 130, IIf(.GetValue(130, ChannelTypeNo + idx) = ProgParaPrev.CH(idx).CH01_91_R_ANG_MIN / 10, False, True))
            ChangeFontStyle(row, ChannelTypeNo + idx, 131, IIf(.GetValue(131, ChannelTypeNo + idx) = ProgParaPrev.CH(idx).CH01_92_R_ANG_MAX / 10, False, True))
            ' Data out in row 132 is compared unscaled and is the last row of the statistics
            ' group.
            ChangeFontStyle(row, ChannelTypeNo + idx, 132, IIf(.GetValue(132, ChannelTypeNo + idx) = ProgParaPrev.CH(idx).CH01_93_DATA_OUT, False, True))

            ' Row 138 is compared before rows 134–137, and row 133 is not compared at all. Each
            ' comparison reads only its own cell.
            ChangeFontStyle(row, ChannelTypeNo + idx, 138, IIf(.GetValue(138, ChannelTypeNo + idx) = ProgParaPrev.CH(idx).CH01_138_LOGGER_PROHIBIT_DATA_OUT, False, True))

            ' These fields come from the CH38 group but use the same channel column as every other
            ' row.
            ChangeFontStyle(row, ChannelTypeNo + idx, 134, IIf(.GetValue(134, ChannelTypeNo + idx) = ProgParaPrev.CH(idx).CH38_EASY_PULSE_MODE, False, True))
            ' Socket length, joint and output adjust follow the mode in rows 135–137, all compared
            ' unscaled.
            ChangeFontStyle(row, ChannelTypeNo + idx, 135, IIf(.GetValue(135, ChannelTypeNo + idx) = ProgParaPrev.CH(idx).CH38_EASY_PULSE_SOCKET_LENGTH, False, True))
            ChangeFontStyle(row, ChannelTypeNo + idx, 136, IIf(.GetValue(136, ChannelTypeNo + idx) = ProgParaPrev.CH(idx).CH38_EASY_PULSE_JOINT, False, True))
            ' Output adjust in row 137 comes before row 138 only in the grid. In this method, row
            ' 138 has already been handled above.
            ChangeFontStyle(row, ChannelTypeNo + idx, 137, IIf(.GetValue(137, ChannelTypeNo + idx) = ProgParaPrev.CH(idx).CH38_EASY_PULSE_OUTPUT_ADJUST, False, True))

            'Hnr2k.16
            If _ModelFunctionLimit.ModeInspectionTorque AndAlso MdlFileAndCtrVer.isLiteMoreVer14(GL_System.Project(PIdx), 0, "") Then
                ' Rows 140–156 are compared only when _ModelFunctionLimit.ModeInspectionTorque is
                ' set and isLiteMoreVer14 returns True for the project. Otherwise this method
                ' leaves their fonts as they were.
                ChangeFontStyle(row, ChannelTypeNo + idx, 140, IIf(.GetValue(140, ChannelTypeNo + idx) = ProgParaPrev.CH(idx).CH01_08_SNUG_TRQ / pow_un, False, True))
                ' Row 141 divides by a fixed 10, while row 142 divides by tr_rate_un. A stored 50
                ' therefore compares as 5 in row 141 and as 50 / tr_rate_un in row 142.
                ChangeFontStyle(row, ChannelTypeNo + idx, 141, IIf(.GetValue(141, ChannelTypeNo + idx) = (ProgParaPrev.CH(idx).P14_2_TARGET_TR / 10), False, True))
                ' If tr_rate_un is 10, rows 141 and 142 scale alike. With any other value, the
                ' same stored number compares as two different grid values in these two rows.
                ChangeFontStyle(row, ChannelTypeNo + idx, 142, IIf(.GetValue(142, ChannelTypeNo + idx) = ProgParaPrev.CH(idx).P14_3_TARGET_TR2 / tr_rate_un, False, True))

                ' Filter and monitor angles in this block are compared unscaled, unlike the angle
                ' limits above, which divide by 10.
                ChangeFontStyle(row, ChannelTypeNo + idx, 143, IIf(.GetValue(143, ChannelTypeNo + idx) = ProgParaPrev.CH(idx).P14_4_TARGET_TR_FILTER_ANG, False, True))
                ' The TR select in row 144 sits between the target filter angle and the TR1 and
                ' TR2 angles, and is compared unscaled.
                ChangeFontStyle(row, ChannelTypeNo + idx, 144, IIf(.GetValue(144, ChannelTypeNo + idx) = ProgParaPrev.CH(idx).CH01_19_TR_SELECT, False, True))
                ChangeFontStyle(row, ChannelTypeNo + idx, 145, IIf(.GetValue(145, ChannelTypeNo + idx) = ProgParaPrev.CH(idx).CH01_20_TR1_FILTER_ANGLE, False, True))
                ChangeFontStyle(row, ChannelTypeNo + idx, 146, IIf(.GetValue(146, ChannelTypeNo + idx) = ProgParaPrev.CH(idx).CH01_21_TR2_FILTER_ANGLE, False, True))
                ' The TR2 monitor angle in row 147 is unscaled, like the three filter angles
                ' before it.
                ChangeFontStyle(row, ChannelTypeNo + idx, 147, IIf(.GetValue(147, ChannelTypeNo + idx) = ProgParaPrev.CH(idx).CH01_22_TR2_MONITOR_ANGLE, False, True))
                ' Max comes before min in the grid: row 148 holds TR1_MAX and row 149 holds
                ' TR1_MIN. Rows 150–151 and 155–156 follow the same order.
                ChangeFontStyle(row, ChannelTypeNo + idx, 148, IIf(.GetValue(148, ChannelTypeNo + idx) = ProgParaPrev.CH(idx).CH01_24_TR1_MAX / tr_rate_un, False, True))
                ' The TR1 and TR2 limits all divide by tr_rate_un. If tr_rate_un were 100, a
                ' stored 250 would be expected as 2.5.
                ChangeFontStyle(row, ChannelTypeNo + idx, 149, IIf(.GetValue(149, ChannelTypeNo + idx) = ProgParaPrev.CH(idx).CH01_23_TR1_MIN / tr_rate_un, False, True))
                ChangeFontStyle(row, ChannelTypeNo + idx, 150, IIf(.GetValue(150, ChannelTypeNo + idx) = ProgParaPrev.CH(idx).CH01_26_TR2_MAX / tr_rate_un, False, True))
                ChangeFontStyle(row, ChannelTypeNo + idx, 151, IIf(.GetValue(151, ChannelTypeNo + idx) = ProgParaPrev.CH(idx).CH01_25_TR2_MIN / tr_rate_un, False, True))
                ' BR select in row 152 opens the BR group and is compared unscaled.
                ChangeFontStyle(row, ChannelTypeNo + idx, 152, IIf(.GetValue(152, ChannelTypeNo + idx) = ProgParaPrev.CH(idx).CH01_27_BR_SELECT, False, True))
                ' Row 153 holds the monitor angle (field 29) and row 154 the filter angle (field
                ' 28), the reverse of field order.
                ChangeFontStyle(row, ChannelTypeNo + idx, 153, IIf(.GetValue(153, ChannelTypeNo + idx) = ProgParaPrev.CH(idx).CH01_29_BR_MONITOR_ANGLE, False, True))
                ChangeFontStyle(row, ChannelTypeNo + idx, 154, IIf(.GetValue(154, ChannelTypeNo + idx) = ProgParaPrev.CH(idx).CH01_28_BR_FILTER_ANGLE, False, True))
                ' BR max and min, fields 31 and 30, divide by tr_rate_un like the TR limits, so
                ' all six rate limits change scale together.
                ChangeFontStyle(row, ChannelTypeNo + idx, 155, IIf(.GetValue(155, ChannelTypeNo + idx) = ProgParaPrev.CH(idx).CH01_31_BR_MAX / tr_rate_un, False, True))
                ChangeFontStyle(row, ChannelTypeNo + idx, 156, IIf(.GetValue(156, ChannelTypeNo + idx) = ProgParaPrev.CH(idx).CH01_30_BR_MIN / tr_rate_un, False, True))
            End If
        End With
    End Sub

End Class
