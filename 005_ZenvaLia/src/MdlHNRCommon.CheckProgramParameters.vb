Option Strict Off
Option Explicit On

Imports System.Globalization

Partial Module MdlHNRCommon
    ''' <summary>
    ''' Records every parameter of channel j on spindle i that differs between FromPro and ToPro.
    ''' Each one goes to SetVerifyPrg with an item number, the old (From) text, then the new (To)
    ''' text, and Pidx passed on unchanged. Differences are found on the stored values; formatting
    ''' only shapes the text, and when nothing differs nothing is recorded. Both programs must hold
    ''' spindle i and channel j, because every field is read from both with no bounds check. Each
    ''' side is converted with its own torque divisor and pattern (uKetaFrom/unitformatFrom for the
    ''' old text, uKetaTo/unitformatTo for the new), and likewise with its own torque-rate pair.
    ''' This way each value is shown in the unit of the program it came from.
    ''' </summary>
    Private Sub CheckProPara(ByVal ToPro As MdlHNRHeader.STR_PROJECT, ByVal FromPro As MdlHNRHeader.STR_PROJECT, _
                             ByVal Pidx As Integer, _
                             ByVal i As Integer, _
                             ByVal j As Integer, _
                             ByVal uKetaTo As Double, ByVal unitformatTo As String, ByVal uKetaFrom As Double, ByVal unitformatFrom As String, _
                             ByVal TrqRateUKetaTo As Double, ByVal TrqRateUnitFormatTo As String, ByVal TrqRateUKetaFrom As Double, ByVal TrqRateUnitFormatFrom As String)
        ' Format and CStr below use the thread's current culture, so the decimal separator in
        ' every recorded text follows MdlHeader.gCulture. For example, a stored 255 shown in
        ' tenths reads "25.5" under a culture with a dot separator and "25,5" under one with a
        ' comma. The culture is assigned and not restored, so it stays in effect on this thread
        ' after the method returns. A culture name that CultureInfo does not recognise throws
        ' here, before any comparison runs.
        System.Threading.Thread.CurrentThread.CurrentCulture = New CultureInfo(MdlHeader.gCulture)

        ' Names are compared after Trim removes surrounding spaces and Trim(vbNullChar) then
        ' removes NUL characters at both ends. This keeps NUL padding from a fixed-length buffer
        ' from counting as a change. A name that is Nothing trims to an empty string and therefore
        ' equals an empty name. Item 0 holds the name, and the trimmed texts are what gets
        ' recorded.
        If Trim(ToPro.Spindle(i).ProgPara.CH(j).CH01_CHANNEL_NAME).Trim(vbNullChar) <> Trim(FromPro.Spindle(i).ProgPara.CH(j).CH01_CHANNEL_NAME).Trim(vbNullChar) Then
            SetVerifyPrg(i, j, 0, Trim(FromPro.Spindle(i).ProgPara.CH(j).CH01_CHANNEL_NAME).Trim(vbNullChar), Trim(ToPro.Spindle(i).ProgPara.CH(j).CH01_CHANNEL_NAME).Trim(vbNullChar), Pidx)
        End If

        ' A single stored unit is enough to record item 1. From 1205 and To 1206 give "120.5" and
        ' "120.6".
        If ToPro.Spindle(i).ProgPara.CH(j).CH01_00_CHANNEL_SPAN <> FromPro.Spindle(i).ProgPara.CH(j).CH01_00_CHANNEL_SPAN Then
            ' The span is stored in tenths and shown with one decimal: 1205 reads "120.5". The
            ' angle span below uses the same scale.
            SetVerifyPrg(i, j, 1, CStr(Format(FromPro.Spindle(i).ProgPara.CH(j).CH01_00_CHANNEL_SPAN / 10, "0.0")), CStr(Format(ToPro.Spindle(i).ProgPara.CH(j).CH01_00_CHANNEL_SPAN / 10, "0.0")), Pidx)
        End If
        ' Item 2 uses the same tenths scale as item 1. A stored 3600 reads "360.0", and a stored 0
        ' reads "0.0" because the pattern keeps one decimal digit even for a whole value.
        If ToPro.Spindle(i).ProgPara.CH(j).CH01_01_CHANNEL_ANG_SPAN <> FromPro.Spindle(i).ProgPara.CH(j).CH01_01_CHANNEL_ANG_SPAN Then
            SetVerifyPrg(i, j, 2, CStr(Format(FromPro.Spindle(i).ProgPara.CH(j).CH01_01_CHANNEL_ANG_SPAN / 10, "0.0")), CStr(Format(ToPro.Spindle(i).ProgPara.CH(j).CH01_01_CHANNEL_ANG_SPAN / 10, "0.0")), Pidx)
        End If
        If ToPro.Spindle(i).ProgPara.CH(j).CH01_02_FASTENING_METHOD <> FromPro.Spindle(i).ProgPara.CH(j).CH01_02_FASTENING_METHOD Then
            ' The fastening method goes through CStr with no pattern, so it shows as the raw
            ' stored value. Count method B (item 66) is handled the same way.
            SetVerifyPrg(i, j, 3, CStr(FromPro.Spindle(i).ProgPara.CH(j).CH01_02_FASTENING_METHOD), CStr(ToPro.Spindle(i).ProgPara.CH(j).CH01_02_FASTENING_METHOD), Pidx)
        End If
        If ToPro.Spindle(i).ProgPara.CH(j).CH01_03_START_TRQ <> FromPro.Spindle(i).ProgPara.CH(j).CH01_03_START_TRQ Then
            ' For a torque, the stored number is divided by that side's uKeta and formatted with
            ' that side's pattern. For example, a stored 1234 with uKeta 100 and pattern "0.00"
            ' becomes "12.34". The test itself is on the raw values, so two programs that store
            ' the same number under different units count as equal. An entry is also made when
            ' both texts round to the same string: 1234 and 1231 with uKeta 100 and "0.0" both
            ' read "12.3". The divisor is a Double, so the division is floating point and a zero
            ' divisor gives an infinity or NaN text rather than an exception.
            SetVerifyPrg(i, j, 4, Format(FromPro.Spindle(i).ProgPara.CH(j).CH01_03_START_TRQ / uKetaFrom, unitformatFrom), _
                         Format(ToPro.Spindle(i).ProgPara.CH(j).CH01_03_START_TRQ / uKetaTo, unitformatTo), Pidx)
        End If
        ' Item 5 uses the same per-side conversion as item 4. With From at uKeta 10 and "0.0" and
        ' To at uKeta 100 and "0.00", From 500 and To 520 record "50.0" against "5.20", so the two
        ' texts need not share a scale.
        If ToPro.Spindle(i).ProgPara.CH(j).CH01_04_PULSE_START_TRQ <> FromPro.Spindle(i).ProgPara.CH(j).CH01_04_PULSE_START_TRQ Then
            SetVerifyPrg(i, j, 5, Format(FromPro.Spindle(i).ProgPara.CH(j).CH01_04_PULSE_START_TRQ / uKetaFrom, unitformatFrom), _
                         Format(ToPro.Spindle(i).ProgPara.CH(j).CH01_04_PULSE_START_TRQ / uKetaTo, unitformatTo), Pidx)
        End If
        ' Item numbers do not follow the order of the fields here. The seat torque minimum is item
        ' 71 and sits between items 5 and 6, and 72 to 74, 114, 115 and 120 onward are interleaved
        ' the same way. SetVerifyPrg receives the number, not the position in this method, so each
        ' field keeps its own number wherever its block stands.
        If ToPro.Spindle(i).ProgPara.CH(j).CH01_100_SEAT_TRQ_MIN <> FromPro.Spindle(i).ProgPara.CH(j).CH01_100_SEAT_TRQ_MIN Then
            ' The minimum is tested before the nominal seat torque. When both change, SetVerifyPrg
            ' sees item 71 before item 6, so entries can arrive out of item order.
            SetVerifyPrg(i, j, 71, Format(FromPro.Spindle(i).ProgPara.CH(j).CH01_100_SEAT_TRQ_MIN / uKetaFrom, unitformatFrom), _
                         Format(ToPro.Spindle(i).ProgPara.CH(j).CH01_100_SEAT_TRQ_MIN / uKetaTo, unitformatTo), Pidx)
        End If
        If ToPro.Spindle(i).ProgPara.CH(j).CH01_05_SEAT_TRQ <> FromPro.Spindle(i).ProgPara.CH(j).CH01_05_SEAT_TRQ Then
            ' Seat torque is item 6. With uKeta 100 and "0.00" on both sides, From 2500 and To
            ' 2550 record "25.00" and "25.50".
            SetVerifyPrg(i, j, 6, Format(FromPro.Spindle(i).ProgPara.CH(j).CH01_05_SEAT_TRQ / uKetaFrom, unitformatFrom), _
                         Format(ToPro.Spindle(i).ProgPara.CH(j).CH01_05_SEAT_TRQ / uKetaTo, unitformatTo), Pidx)
        End If
        ' Item 7 closes the seat-torque group of 71, 6 and 7. A stored 3000 with uKeta 100 and
        ' "0.0" reads "30.0".
        If ToPro.Spindle(i).ProgPara.CH(j).CH01_06_SEAT_TRQ_MAX <> FromPro.Spindle(i).ProgPara.CH(j).CH01_06_SEAT_TRQ_MAX Then
            SetVerifyPrg(i, j, 7, Format(FromPro.Spindle(i).ProgPara.CH(j).CH01_06_SEAT_TRQ_MAX / uKetaFrom, unitformatFrom), _
                         Format(ToPro.Spindle(i).ProgPara.CH(j).CH01_06_SEAT_TRQ_MAX / uKetaTo, unitformatTo), Pidx)
        End If
        ' The angle start torque minimum is item 72 and sits before item 8, in the same way that
        ' 71 precedes 6.
        If ToPro.Spindle(i).ProgPara.CH(j).CH01_101_ANG_START_TRQ_MIN <> FromPro.Spindle(i).ProgPara.CH(j).CH01_101_ANG_START_TRQ_MIN Then
            SetVerifyPrg(i, j, 72, Format(FromPro.Spindle(i).ProgPara.CH(j).CH01_101_ANG_START_TRQ_MIN / uKetaFrom, unitformatFrom), _
                         Format(ToPro.Spindle(i).ProgPara.CH(j).CH01_101_ANG_START_TRQ_MIN / uKetaTo, unitformatTo), Pidx)
        End If
        ' Item 8 is the nominal angle start torque, converted per side. A To value of 150 at uKeta
        ' 10 with "0.0" reads "15.0".
        If ToPro.Spindle(i).ProgPara.CH(j).CH01_07_ANGLE_START_TRQ <> FromPro.Spindle(i).ProgPara.CH(j).CH01_07_ANGLE_START_TRQ Then
            SetVerifyPrg(i, j, 8, Format(FromPro.Spindle(i).ProgPara.CH(j).CH01_07_ANGLE_START_TRQ / uKetaFrom, unitformatFrom), _
                         Format(ToPro.Spindle(i).ProgPara.CH(j).CH01_07_ANGLE_START_TRQ / uKetaTo, unitformatTo), Pidx)
        End If
        ' Item 73 ends the angle-start group. Each block tests only its own field, so a change to
        ' this maximum alone records only item 73.
        If ToPro.Spindle(i).ProgPara.CH(j).CH01_102_ANG_START_TRQ_MAX <> FromPro.Spindle(i).ProgPara.CH(j).CH01_102_ANG_START_TRQ_MAX Then
            SetVerifyPrg(i, j, 73, Format(FromPro.Spindle(i).ProgPara.CH(j).CH01_102_ANG_START_TRQ_MAX / uKetaFrom, unitformatFrom), _
                         Format(ToPro.Spindle(i).ProgPara.CH(j).CH01_102_ANG_START_TRQ_MAX / uKetaTo, unitformatTo), Pidx)
        End If
        ' Final torque minimum is item 9. From 950 and To 1000 at uKeta 100 with "0.00" read
        ' "9.50" and "10.00".
        If ToPro.Spindle(i).ProgPara.CH(j).CH01_09_FINAL_TRQ_MIN <> FromPro.Spindle(i).ProgPara.CH(j).CH01_09_FINAL_TRQ_MIN Then
            SetVerifyPrg(i, j, 9, Format(FromPro.Spindle(i).ProgPara.CH(j).CH01_09_FINAL_TRQ_MIN / uKetaFrom, unitformatFrom), _
                         Format(ToPro.Spindle(i).ProgPara.CH(j).CH01_09_FINAL_TRQ_MIN / uKetaTo, unitformatTo), Pidx)
        End If
        ' Item 10 builds its two texts independently. From 1000 at uKeta 100 with "0.00" and To
        ' 100 at uKeta 10 with "0.0" differ as raw values, so the pair is recorded, and it reads
        ' "10.00" against "10.0".
        If ToPro.Spindle(i).ProgPara.CH(j).CH01_10_TARGET_TRQ <> FromPro.Spindle(i).ProgPara.CH(j).CH01_10_TARGET_TRQ Then
            SetVerifyPrg(i, j, 10, Format(FromPro.Spindle(i).ProgPara.CH(j).CH01_10_TARGET_TRQ / uKetaFrom, unitformatFrom), _
                         Format(ToPro.Spindle(i).ProgPara.CH(j).CH01_10_TARGET_TRQ / uKetaTo, unitformatTo), Pidx)
        End If
        ' Item 11 applies the divisor before the pattern, so a pattern with fewer decimals rounds
        ' the quotient. A stored 1256 at uKeta 100 with "0.0" becomes "12.6".
        If ToPro.Spindle(i).ProgPara.CH(j).CH01_11_FINAL_TRQ_MAX <> FromPro.Spindle(i).ProgPara.CH(j).CH01_11_FINAL_TRQ_MAX Then
            SetVerifyPrg(i, j, 11, Format(FromPro.Spindle(i).ProgPara.CH(j).CH01_11_FINAL_TRQ_MAX / uKetaFrom, unitformatFrom), _
                         Format(ToPro.Spindle(i).ProgPara.CH(j).CH01_11_FINAL_TRQ_MAX / uKetaTo, unitformatTo), Pidx)
        End If
        ' Peak torque minimum and maximum (items 12 and 13) use the same per-side conversion as
        ' the final torques above.
        If ToPro.Spindle(i).ProgPara.CH(j).CH01_12_PEAK_TRQ_MIN <> FromPro.Spindle(i).ProgPara.CH(j).CH01_12_PEAK_TRQ_MIN Then
            SetVerifyPrg(i, j, 12, Format(FromPro.Spindle(i).ProgPara.CH(j).CH01_12_PEAK_TRQ_MIN / uKetaFrom, unitformatFrom), _
                         Format(ToPro.Spindle(i).ProgPara.CH(j).CH01_12_PEAK_TRQ_MIN / uKetaTo, unitformatTo), Pidx)
        End If
        ' For item 13, a stored 0 gives 0 under any nonzero divisor and is then padded by the
        ' pattern, for example to "0.00".
        If ToPro.Spindle(i).ProgPara.CH(j).CH01_13_PEAK_TRQ_MAX <> FromPro.Spindle(i).ProgPara.CH(j).CH01_13_PEAK_TRQ_MAX Then
            SetVerifyPrg(i, j, 13, Format(FromPro.Spindle(i).ProgPara.CH(j).CH01_13_PEAK_TRQ_MAX / uKetaFrom, unitformatFrom), _
                         Format(ToPro.Spindle(i).ProgPara.CH(j).CH01_13_PEAK_TRQ_MAX / uKetaTo, unitformatTo), Pidx)
        End If
        If ToPro.Spindle(i).ProgPara.CH(j).CH01_94_RUNDOWN_ANGLE <> FromPro.Spindle(i).ProgPara.CH(j).CH01_94_RUNDOWN_ANGLE Then
            ' Rundown angles are shown as stored whole numbers with no scaling. This differs from
            ' the final, reverse, F-monitor and X/R angles, which are stored in tenths.
            SetVerifyPrg(i, j, 14, Format(FromPro.Spindle(i).ProgPara.CH(j).CH01_94_RUNDOWN_ANGLE, "0"), _
                         Format(ToPro.Spindle(i).ProgPara.CH(j).CH01_94_RUNDOWN_ANGLE, "0"), Pidx)
        End If
        ' Item 15 is the rundown angle minimum. A stored 360 reads "360" because the "0" pattern
        ' adds neither decimals nor separators.
        If ToPro.Spindle(i).ProgPara.CH(j).CH01_95_RUNDOWN_ANGLE_MIN <> FromPro.Spindle(i).ProgPara.CH(j).CH01_95_RUNDOWN_ANGLE_MIN Then
            SetVerifyPrg(i, j, 15, Format(FromPro.Spindle(i).ProgPara.CH(j).CH01_95_RUNDOWN_ANGLE_MIN, "0"), _
                         Format(ToPro.Spindle(i).ProgPara.CH(j).CH01_95_RUNDOWN_ANGLE_MIN, "0"), Pidx)
        End If
        ' Item 16 closes the rundown group. Items 14 to 16 are numbered in the same order in which
        ' they are tested.
        If ToPro.Spindle(i).ProgPara.CH(j).CH01_96_RUNDOWN_ANGLE_MAX <> FromPro.Spindle(i).ProgPara.CH(j).CH01_96_RUNDOWN_ANGLE_MAX Then
            SetVerifyPrg(i, j, 16, Format(FromPro.Spindle(i).ProgPara.CH(j).CH01_96_RUNDOWN_ANGLE_MAX, "0"), _
                         Format(ToPro.Spindle(i).ProgPara.CH(j).CH01_96_RUNDOWN_ANGLE_MAX, "0"), Pidx)
        End If
        If ToPro.Spindle(i).ProgPara.CH(j).CH01_14_FINAL_ANGLE_MIN <> FromPro.Spindle(i).ProgPara.CH(j).CH01_14_FINAL_ANGLE_MIN Then
            ' Final angles are stored in tenths: 905 reads "90.5". The same divide by 10 with
            ' "0.0" applies to the reverse-angle, F-monitor and X/R angle limits further down.
            SetVerifyPrg(i, j, 17, Format(FromPro.Spindle(i).ProgPara.CH(j).CH01_14_FINAL_ANGLE_MIN / 10, "0.0"), _
                         Format(ToPro.Spindle(i).ProgPara.CH(j).CH01_14_FINAL_ANGLE_MIN / 10, "0.0"), Pidx)
        End If
        ' Item 18 is the target angle. A stored 7 reads "0.7": the / operator yields a Double
        ' before the pattern is applied, so nothing is truncated to an integer.
        If ToPro.Spindle(i).ProgPara.CH(j).CH01_15_TARGET_ANGLE <> FromPro.Spindle(i).ProgPara.CH(j).CH01_15_TARGET_ANGLE Then
            SetVerifyPrg(i, j, 18, Format(FromPro.Spindle(i).ProgPara.CH(j).CH01_15_TARGET_ANGLE / 10, "0.0"), _
                         Format(ToPro.Spindle(i).ProgPara.CH(j).CH01_15_TARGET_ANGLE / 10, "0.0"), Pidx)
        End If
        ' Item 19 keeps the sign of a negative stored value, so -15 would read "-1.5".
        If ToPro.Spindle(i).ProgPara.CH(j).CH01_16_FINAL_ANGLE_MAX <> FromPro.Spindle(i).ProgPara.CH(j).CH01_16_FINAL_ANGLE_MAX Then
            SetVerifyPrg(i, j, 19, Format(FromPro.Spindle(i).ProgPara.CH(j).CH01_16_FINAL_ANGLE_MAX / 10, "0.0"), _
                         Format(ToPro.Spindle(i).ProgPara.CH(j).CH01_16_FINAL_ANGLE_MAX / 10, "0.0"), Pidx)
        End If
        If ToPro.Spindle(i).ProgPara.CH(j).CH01_32_SOCKET_IN_TIME <> FromPro.Spindle(i).ProgPara.CH(j).CH01_32_SOCKET_IN_TIME Then
            ' These times are stored in tenths, so 35 reads "3.5". IDOLE_TIME (item 74) uses the
            ' same scale.
            SetVerifyPrg(i, j, 20, Format(FromPro.Spindle(i).ProgPara.CH(j).CH01_32_SOCKET_IN_TIME / 10, "0.0"), _
                         Format(ToPro.Spindle(i).ProgPara.CH(j).CH01_32_SOCKET_IN_TIME / 10, "0.0"), Pidx)
        End If
        ' Pre-seat torque time is item 21, on the tenths scale. A stored 12 reads "1.2".
        If ToPro.Spindle(i).ProgPara.CH(j).CH01_33_PRE_SEAT_TRQ_TIME <> FromPro.Spindle(i).ProgPara.CH(j).CH01_33_PRE_SEAT_TRQ_TIME Then
            SetVerifyPrg(i, j, 21, Format(FromPro.Spindle(i).ProgPara.CH(j).CH01_33_PRE_SEAT_TRQ_TIME / 10, "0.0"), _
                         Format(ToPro.Spindle(i).ProgPara.CH(j).CH01_33_PRE_SEAT_TRQ_TIME / 10, "0.0"), Pidx)
        End If
        ' Final time minimum and maximum are items 22 and 23. From 5 and To 50 read "0.5" and
        ' "5.0".
        If ToPro.Spindle(i).ProgPara.CH(j).CH01_34_FINAL_TIME_MIN <> FromPro.Spindle(i).ProgPara.CH(j).CH01_34_FINAL_TIME_MIN Then
            SetVerifyPrg(i, j, 22, Format(FromPro.Spindle(i).ProgPara.CH(j).CH01_34_FINAL_TIME_MIN / 10, "0.0"), _
                         Format(ToPro.Spindle(i).ProgPara.CH(j).CH01_34_FINAL_TIME_MIN / 10, "0.0"), Pidx)
        End If
        If ToPro.Spindle(i).ProgPara.CH(j).CH01_35_FINAL_TIME_MAX <> FromPro.Spindle(i).ProgPara.CH(j).CH01_35_FINAL_TIME_MAX Then
            SetVerifyPrg(i, j, 23, Format(FromPro.Spindle(i).ProgPara.CH(j).CH01_35_FINAL_TIME_MAX / 10, "0.0"), _
                         Format(ToPro.Spindle(i).ProgPara.CH(j).CH01_35_FINAL_TIME_MAX / 10, "0.0"), Pidx)
        End If
        ' Total time is item 24. The idle time tested next is item 74, so items 24 and 74 are
        ' adjacent in the call order.
        If ToPro.Spindle(i).ProgPara.CH(j).CH01_36_TOTAL_TIME <> FromPro.Spindle(i).ProgPara.CH(j).CH01_36_TOTAL_TIME Then
            SetVerifyPrg(i, j, 24, Format(FromPro.Spindle(i).ProgPara.CH(j).CH01_36_TOTAL_TIME / 10, "0.0"), _
                         Format(ToPro.Spindle(i).ProgPara.CH(j).CH01_36_TOTAL_TIME / 10, "0.0"), Pidx)
        End If
        If ToPro.Spindle(i).ProgPara.CH(j).CH01_103_IDOLE_TIME <> FromPro.Spindle(i).ProgPara.CH(j).CH01_103_IDOLE_TIME Then
            SetVerifyPrg(i, j, 74, Format(FromPro.Spindle(i).ProgPara.CH(j).CH01_103_IDOLE_TIME / 10, "0.0"), _
                         Format(ToPro.Spindle(i).ProgPara.CH(j).CH01_103_IDOLE_TIME / 10, "0.0"), Pidx)
        End If
        ' Pause time is item 25, which returns to sequential numbering after the interleaved item
        ' 74.
        If ToPro.Spindle(i).ProgPara.CH(j).CH01_37_PAUSE_TIME <> FromPro.Spindle(i).ProgPara.CH(j).CH01_37_PAUSE_TIME Then
            SetVerifyPrg(i, j, 25, Format(FromPro.Spindle(i).ProgPara.CH(j).CH01_37_PAUSE_TIME / 10, "0.0"), _
                         Format(ToPro.Spindle(i).ProgPara.CH(j).CH01_37_PAUSE_TIME / 10, "0.0"), Pidx)
        End If
        ' Speeds from here to item 33 use the "0" pattern. It prints the stored number without
        ' group separators, so 1200 reads "1200".
        If ToPro.Spindle(i).ProgPara.CH(j).CH01_38_SOCKE_IN_SPEED <> FromPro.Spindle(i).ProgPara.CH(j).CH01_38_SOCKE_IN_SPEED Then
            SetVerifyPrg(i, j, 26, Format(FromPro.Spindle(i).ProgPara.CH(j).CH01_38_SOCKE_IN_SPEED, "0"), _
                         Format(ToPro.Spindle(i).ProgPara.CH(j).CH01_38_SOCKE_IN_SPEED, "0"), Pidx)
        End If
        ' First speed is item 27. A change from 300 to 350 records "300" as the old text and "350"
        ' as the new.
        If ToPro.Spindle(i).ProgPara.CH(j).CH01_39_FIRST_SPEED <> FromPro.Spindle(i).ProgPara.CH(j).CH01_39_FIRST_SPEED Then
            SetVerifyPrg(i, j, 27, Format(FromPro.Spindle(i).ProgPara.CH(j).CH01_39_FIRST_SPEED, "0"), _
                         Format(ToPro.Spindle(i).ProgPara.CH(j).CH01_39_FIRST_SPEED, "0"), Pidx)
        End If
        If ToPro.Spindle(i).ProgPara.CH(j).CH01_40_FINAL_SPEED <> FromPro.Spindle(i).ProgPara.CH(j).CH01_40_FINAL_SPEED Then
            SetVerifyPrg(i, j, 28, Format(FromPro.Spindle(i).ProgPara.CH(j).CH01_40_FINAL_SPEED, "0"), _
                         Format(ToPro.Spindle(i).ProgPara.CH(j).CH01_40_FINAL_SPEED, "0"), Pidx)
        End If
        ' The high speed select switch (item 29) is shown as its number, so a change from 0 to 1
        ' records "0" and "1". No label is looked up here.
        If ToPro.Spindle(i).ProgPara.CH(j).CH01_41_HIGH_SPEED_SELECT <> FromPro.Spindle(i).ProgPara.CH(j).CH01_41_HIGH_SPEED_SELECT Then
            SetVerifyPrg(i, j, 29, Format(FromPro.Spindle(i).ProgPara.CH(j).CH01_41_HIGH_SPEED_SELECT, "0"), _
                         Format(ToPro.Spindle(i).ProgPara.CH(j).CH01_41_HIGH_SPEED_SELECT, "0"), Pidx)
        End If
        If ToPro.Spindle(i).ProgPara.CH(j).CH01_42_HIGH_SPEED <> FromPro.Spindle(i).ProgPara.CH(j).CH01_42_HIGH_SPEED Then
            SetVerifyPrg(i, j, 30, Format(FromPro.Spindle(i).ProgPara.CH(j).CH01_42_HIGH_SPEED, "0"), _
                         Format(ToPro.Spindle(i).ProgPara.CH(j).CH01_42_HIGH_SPEED, "0"), Pidx)
        End If
        ' High-speed revolutions (item 31) get the same plain-number text as the speeds.
        If ToPro.Spindle(i).ProgPara.CH(j).CH01_43_HIGH_SPEED_REV <> FromPro.Spindle(i).ProgPara.CH(j).CH01_43_HIGH_SPEED_REV Then
            SetVerifyPrg(i, j, 31, Format(FromPro.Spindle(i).ProgPara.CH(j).CH01_43_HIGH_SPEED_REV, "0"), _
                         Format(ToPro.Spindle(i).ProgPara.CH(j).CH01_43_HIGH_SPEED_REV, "0"), Pidx)
        End If
        ' Low speed select and low speed are items 32 and 33, mirroring the high-speed pair at 29
        ' and 30.
        If ToPro.Spindle(i).ProgPara.CH(j).CH01_44_LOW_SPEED_SELECT <> FromPro.Spindle(i).ProgPara.CH(j).CH01_44_LOW_SPEED_SELECT Then
            SetVerifyPrg(i, j, 32, Format(FromPro.Spindle(i).ProgPara.CH(j).CH01_44_LOW_SPEED_SELECT, "0"), _
                         Format(ToPro.Spindle(i).ProgPara.CH(j).CH01_44_LOW_SPEED_SELECT, "0"), Pidx)
        End If
        If ToPro.Spindle(i).ProgPara.CH(j).CH01_45_LOW_SPEED <> FromPro.Spindle(i).ProgPara.CH(j).CH01_45_LOW_SPEED Then
            SetVerifyPrg(i, j, 33, Format(FromPro.Spindle(i).ProgPara.CH(j).CH01_45_LOW_SPEED, "0"), _
                         Format(ToPro.Spindle(i).ProgPara.CH(j).CH01_45_LOW_SPEED, "0"), Pidx)
        End If
        If ToPro.Spindle(i).ProgPara.CH(j).CH01_46_LOW_SPEED_CHANGE_TRQ <> FromPro.Spindle(i).ProgPara.CH(j).CH01_46_LOW_SPEED_CHANGE_TRQ Then
            ' This change torque is formatted as the stored integer with no uKeta applied. Its
            ' text is therefore the raw number, not a converted torque. The same holds for D end
            ' torque (item 42), micro pulse change torque (item 46) and under target torque (item
            ' 121).
            SetVerifyPrg(i, j, 34, Format(FromPro.Spindle(i).ProgPara.CH(j).CH01_46_LOW_SPEED_CHANGE_TRQ, "0"), _
                         Format(ToPro.Spindle(i).ProgPara.CH(j).CH01_46_LOW_SPEED_CHANGE_TRQ, "0"), Pidx)
        End If
        ' Items 114 and 115 are tested right after item 34. The seat speed control point and slope
        ' therefore follow the low speed change torque in the call order.
        If ToPro.Spindle(i).ProgPara.CH(j).CH01_99_SEAT_SPEED_CONTROL_POINT <> FromPro.Spindle(i).ProgPara.CH(j).CH01_99_SEAT_SPEED_CONTROL_POINT Then
            SetVerifyPrg(i, j, 114, Format(FromPro.Spindle(i).ProgPara.CH(j).CH01_99_SEAT_SPEED_CONTROL_POINT, "0"), _
                         Format(ToPro.Spindle(i).ProgPara.CH(j).CH01_99_SEAT_SPEED_CONTROL_POINT, "0"), Pidx)
        End If
        ' The seat speed control slope is printed as a plain whole number, with no divisor
        ' applied.
        If ToPro.Spindle(i).ProgPara.CH(j).CH01_131_SEAT_SPEED_CONTROL_SLOPE <> FromPro.Spindle(i).ProgPara.CH(j).CH01_131_SEAT_SPEED_CONTROL_SLOPE Then
            SetVerifyPrg(i, j, 115, Format(FromPro.Spindle(i).ProgPara.CH(j).CH01_131_SEAT_SPEED_CONTROL_SLOPE, "0"), _
                         Format(ToPro.Spindle(i).ProgPara.CH(j).CH01_131_SEAT_SPEED_CONTROL_SLOPE, "0"), Pidx)
        End If
        ' Drive mode select is item 35, which resumes the sequence after the interleaved 114 and
        ' 115.
        If ToPro.Spindle(i).ProgPara.CH(j).CH01_47_DRIVE_MODE_SELECT <> FromPro.Spindle(i).ProgPara.CH(j).CH01_47_DRIVE_MODE_SELECT Then
            SetVerifyPrg(i, j, 35, Format(FromPro.Spindle(i).ProgPara.CH(j).CH01_47_DRIVE_MODE_SELECT, "0"), _
                         Format(ToPro.Spindle(i).ProgPara.CH(j).CH01_47_DRIVE_MODE_SELECT, "0"), Pidx)
        End If
        If ToPro.Spindle(i).ProgPara.CH(j).CH01_48_STOP_TIME <> FromPro.Spindle(i).ProgPara.CH(j).CH01_48_STOP_TIME Then
            ' Stop and run times are stored in thousandths: 1500 reads "1.500". The reverse pulse
            ' off and on times (items 49 and 50) use the same scale.
            SetVerifyPrg(i, j, 36, Format(FromPro.Spindle(i).ProgPara.CH(j).CH01_48_STOP_TIME / 1000, "0.000"), _
                         Format(ToPro.Spindle(i).ProgPara.CH(j).CH01_48_STOP_TIME / 1000, "0.000"), Pidx)
        End If
        ' Run time is item 37, on the thousandths scale. A stored 5 reads "0.005" because the
        ' pattern keeps three decimal places.
        If ToPro.Spindle(i).ProgPara.CH(j).CH01_49_RUN_TIME <> FromPro.Spindle(i).ProgPara.CH(j).CH01_49_RUN_TIME Then
            SetVerifyPrg(i, j, 37, Format(FromPro.Spindle(i).ProgPara.CH(j).CH01_49_RUN_TIME / 1000, "0.000"), _
                         Format(ToPro.Spindle(i).ProgPara.CH(j).CH01_49_RUN_TIME / 1000, "0.000"), Pidx)
        End If
        ' Pulse level (item 38) and pulse count (item 39) are plain numbers, with no divisor
        ' applied.
        If ToPro.Spindle(i).ProgPara.CH(j).CH01_50_PULSE_LEVEL <> FromPro.Spindle(i).ProgPara.CH(j).CH01_50_PULSE_LEVEL Then
            SetVerifyPrg(i, j, 38, Format(FromPro.Spindle(i).ProgPara.CH(j).CH01_50_PULSE_LEVEL, "0"), _
                         Format(ToPro.Spindle(i).ProgPara.CH(j).CH01_50_PULSE_LEVEL, "0"), Pidx)
        End If
        If ToPro.Spindle(i).ProgPara.CH(j).CH01_51_PULSE_COUNT <> FromPro.Spindle(i).ProgPara.CH(j).CH01_51_PULSE_COUNT Then
            SetVerifyPrg(i, j, 39, Format(FromPro.Spindle(i).ProgPara.CH(j).CH01_51_PULSE_COUNT, "0"), _
                         Format(ToPro.Spindle(i).ProgPara.CH(j).CH01_51_PULSE_COUNT, "0"), Pidx)
        End If
        ' Drive control select records item 75, although it is tested between items 39 and 40.
        If ToPro.Spindle(i).ProgPara.CH(j).CH01_52_DRIVE_CONTROL_SELECT <> FromPro.Spindle(i).ProgPara.CH(j).CH01_52_DRIVE_CONTROL_SELECT Then
            SetVerifyPrg(i, j, 75, Format(FromPro.Spindle(i).ProgPara.CH(j).CH01_52_DRIVE_CONTROL_SELECT, "0"), _
                         Format(ToPro.Spindle(i).ProgPara.CH(j).CH01_52_DRIVE_CONTROL_SELECT, "0"), Pidx)
        End If
        ' First slope and drive slope (items 40 and 41) are shown unscaled.
        If ToPro.Spindle(i).ProgPara.CH(j).CH01_53_FIRST_SLOPE <> FromPro.Spindle(i).ProgPara.CH(j).CH01_53_FIRST_SLOPE Then
            SetVerifyPrg(i, j, 40, Format(FromPro.Spindle(i).ProgPara.CH(j).CH01_53_FIRST_SLOPE, "0"), _
                         Format(ToPro.Spindle(i).ProgPara.CH(j).CH01_53_FIRST_SLOPE, "0"), Pidx)
        End If
        If ToPro.Spindle(i).ProgPara.CH(j).CH01_54_DRIVE_SLOPE <> FromPro.Spindle(i).ProgPara.CH(j).CH01_54_DRIVE_SLOPE Then
            SetVerifyPrg(i, j, 41, Format(FromPro.Spindle(i).ProgPara.CH(j).CH01_54_DRIVE_SLOPE, "0"), _
                         Format(ToPro.Spindle(i).ProgPara.CH(j).CH01_54_DRIVE_SLOPE, "0"), Pidx)
        End If
        ' Item 42 records the stored D end torque without conversion. When the two programs use
        ' different torque units, the two texts are therefore not on a common scale.
        If ToPro.Spindle(i).ProgPara.CH(j).CH01_55_D_END_TRQ <> FromPro.Spindle(i).ProgPara.CH(j).CH01_55_D_END_TRQ Then
            SetVerifyPrg(i, j, 42, Format(FromPro.Spindle(i).ProgPara.CH(j).CH01_55_D_END_TRQ, "0"), _
                         Format(ToPro.Spindle(i).ProgPara.CH(j).CH01_55_D_END_TRQ, "0"), Pidx)
        End If
        If ToPro.Spindle(i).ProgPara.CH(j).CH01_56_D_END_TIME <> FromPro.Spindle(i).ProgPara.CH(j).CH01_56_D_END_TIME Then
            ' D end time uses hundredths, unlike the other times: 250 reads "2.50".
            SetVerifyPrg(i, j, 43, Format(FromPro.Spindle(i).ProgPara.CH(j).CH01_56_D_END_TIME / 100, "0.00"), _
                         Format(ToPro.Spindle(i).ProgPara.CH(j).CH01_56_D_END_TIME / 100, "0.00"), Pidx)
        End If
        ' The four micro pulse fields run from item 44 to item 47 in test order.
        If ToPro.Spindle(i).ProgPara.CH(j).CH01_57_MICRO_PULSE_SELECT <> FromPro.Spindle(i).ProgPara.CH(j).CH01_57_MICRO_PULSE_SELECT Then
            SetVerifyPrg(i, j, 44, Format(FromPro.Spindle(i).ProgPara.CH(j).CH01_57_MICRO_PULSE_SELECT, "0"), _
                         Format(ToPro.Spindle(i).ProgPara.CH(j).CH01_57_MICRO_PULSE_SELECT, "0"), Pidx)
        End If
        If ToPro.Spindle(i).ProgPara.CH(j).CH01_58_MICRO_PULSE_LEVEL <> FromPro.Spindle(i).ProgPara.CH(j).CH01_58_MICRO_PULSE_LEVEL Then
            SetVerifyPrg(i, j, 45, Format(FromPro.Spindle(i).ProgPara.CH(j).CH01_58_MICRO_PULSE_LEVEL, "0"), _
                         Format(ToPro.Spindle(i).ProgPara.CH(j).CH01_58_MICRO_PULSE_LEVEL, "0"), Pidx)
        End If
        If ToPro.Spindle(i).ProgPara.CH(j).CH01_59_MICRO_PULSE_CHG_TRQ <> FromPro.Spindle(i).ProgPara.CH(j).CH01_59_MICRO_PULSE_CHG_TRQ Then
            SetVerifyPrg(i, j, 46, Format(FromPro.Spindle(i).ProgPara.CH(j).CH01_59_MICRO_PULSE_CHG_TRQ, "0"), _
                         Format(ToPro.Spindle(i).ProgPara.CH(j).CH01_59_MICRO_PULSE_CHG_TRQ, "0"), Pidx)
        End If
        If ToPro.Spindle(i).ProgPara.CH(j).CH01_60_MICRO_PULSE_SLOPE <> FromPro.Spindle(i).ProgPara.CH(j).CH01_60_MICRO_PULSE_SLOPE Then
            SetVerifyPrg(i, j, 47, Format(FromPro.Spindle(i).ProgPara.CH(j).CH01_60_MICRO_PULSE_SLOPE, "0"), _
                         Format(ToPro.Spindle(i).ProgPara.CH(j).CH01_60_MICRO_PULSE_SLOPE, "0"), Pidx)
        End If
        ' The end pulse level is compared only when isOverType4_5 is true for spindle i in both
        ' programs. If either program fails the test, a difference in this field is not recorded.
        If isOverType4_5(ToPro, i) = True And _
            isOverType4_5(FromPro, i) = True Then
            ' The guard above uses And rather than AndAlso, so isOverType4_5 is evaluated for both
            ' programs even when the first call returns False. Item 120 is tested only after both
            ' calls.
            If ToPro.Spindle(i).ProgPara.CH(j).CH01_132_END_PULSE_LEVEL <> FromPro.Spindle(i).ProgPara.CH(j).CH01_132_END_PULSE_LEVEL Then
                ' The end pulse level is item 120 and is shown as a plain number.
                SetVerifyPrg(i, j, 120, Format(FromPro.Spindle(i).ProgPara.CH(j).CH01_132_END_PULSE_LEVEL, "0"), _
                             Format(ToPro.Spindle(i).ProgPara.CH(j).CH01_132_END_PULSE_LEVEL, "0"), Pidx)
            End If
        End If
        ' Reverse pulse select opens items 48 to 51, which are numbered in test order.
        If ToPro.Spindle(i).ProgPara.CH(j).CH01_61_RVS_PULSE_SELECT <> FromPro.Spindle(i).ProgPara.CH(j).CH01_61_RVS_PULSE_SELECT Then
            SetVerifyPrg(i, j, 48, Format(FromPro.Spindle(i).ProgPara.CH(j).CH01_61_RVS_PULSE_SELECT, "0"), _
                         Format(ToPro.Spindle(i).ProgPara.CH(j).CH01_61_RVS_PULSE_SELECT, "0"), Pidx)
        End If
        ' Item 49 is on the thousandths scale. From 5 and To 20 read "0.005" and "0.020".
        If ToPro.Spindle(i).ProgPara.CH(j).CH01_62_RVS_PULSE_OFF_TIME <> FromPro.Spindle(i).ProgPara.CH(j).CH01_62_RVS_PULSE_OFF_TIME Then
            SetVerifyPrg(i, j, 49, Format(FromPro.Spindle(i).ProgPara.CH(j).CH01_62_RVS_PULSE_OFF_TIME / 1000, "0.000"), _
                         Format(ToPro.Spindle(i).ProgPara.CH(j).CH01_62_RVS_PULSE_OFF_TIME / 1000, "0.000"), Pidx)
        End If
        If ToPro.Spindle(i).ProgPara.CH(j).CH01_63_RVS_PULSE_ON_TIME <> FromPro.Spindle(i).ProgPara.CH(j).CH01_63_RVS_PULSE_ON_TIME Then
            SetVerifyPrg(i, j, 50, Format(FromPro.Spindle(i).ProgPara.CH(j).CH01_63_RVS_PULSE_ON_TIME / 1000, "0.000"), _
                         Format(ToPro.Spindle(i).ProgPara.CH(j).CH01_63_RVS_PULSE_ON_TIME / 1000, "0.000"), Pidx)
        End If
        If ToPro.Spindle(i).ProgPara.CH(j).CH01_64_RVS_PULSE_LEVEL <> FromPro.Spindle(i).ProgPara.CH(j).CH01_64_RVS_PULSE_LEVEL Then
            SetVerifyPrg(i, j, 51, Format(FromPro.Spindle(i).ProgPara.CH(j).CH01_64_RVS_PULSE_LEVEL, "0"), _
                         Format(ToPro.Spindle(i).ProgPara.CH(j).CH01_64_RVS_PULSE_LEVEL, "0"), Pidx)
        End If
        ' Current limit is item 52 and is shown as a plain whole number, not converted like a
        ' torque.
        If ToPro.Spindle(i).ProgPara.CH(j).CH01_65_CURRENT_LIMIT <> FromPro.Spindle(i).ProgPara.CH(j).CH01_65_CURRENT_LIMIT Then
            SetVerifyPrg(i, j, 52, Format(FromPro.Spindle(i).ProgPara.CH(j).CH01_65_CURRENT_LIMIT, "0"), _
                         Format(ToPro.Spindle(i).ProgPara.CH(j).CH01_65_CURRENT_LIMIT, "0"), Pidx)
        End If

        'Reverse Angle Setting Volume Add 2014/04/30
        If ToPro.Spindle(i).ProgPara.CH(j).CH01_112_R_ANG_ANGLE_START_TORQUE <> FromPro.Spindle(i).ProgPara.CH(j).CH01_112_R_ANG_ANGLE_START_TORQUE Then
            ' Reverse-angle torques use the same uKeta conversion as the forward torques. Each
            ' side therefore appears in its own program's unit.
            SetVerifyPrg(i, j, 76, Format(FromPro.Spindle(i).ProgPara.CH(j).CH01_112_R_ANG_ANGLE_START_TORQUE / uKetaFrom, unitformatFrom), _
                         Format(ToPro.Spindle(i).ProgPara.CH(j).CH01_112_R_ANG_ANGLE_START_TORQUE / uKetaTo, unitformatTo), Pidx)
        End If
        ' Reverse-angle final minimum torque is item 77. With uKeta 100 and "0.00", a stored 80
        ' reads "0.80".
        If ToPro.Spindle(i).ProgPara.CH(j).CH01_113_R_ANG_FINAL_MIN_TRQUE <> FromPro.Spindle(i).ProgPara.CH(j).CH01_113_R_ANG_FINAL_MIN_TRQUE Then
            SetVerifyPrg(i, j, 77, Format(FromPro.Spindle(i).ProgPara.CH(j).CH01_113_R_ANG_FINAL_MIN_TRQUE / uKetaFrom, unitformatFrom), _
                         Format(ToPro.Spindle(i).ProgPara.CH(j).CH01_113_R_ANG_FINAL_MIN_TRQUE / uKetaTo, unitformatTo), Pidx)
        End If
        If ToPro.Spindle(i).ProgPara.CH(j).CH01_114_R_ANG_FINAL_MAX_TORQUE <> FromPro.Spindle(i).ProgPara.CH(j).CH01_114_R_ANG_FINAL_MAX_TORQUE Then
            SetVerifyPrg(i, j, 78, Format(FromPro.Spindle(i).ProgPara.CH(j).CH01_114_R_ANG_FINAL_MAX_TORQUE / uKetaFrom, unitformatFrom), _
                         Format(ToPro.Spindle(i).ProgPara.CH(j).CH01_114_R_ANG_FINAL_MAX_TORQUE / uKetaTo, unitformatTo), Pidx)
        End If
        ' Reverse-angle peak minimum and maximum are items 79 and 80, converted per side.
        If ToPro.Spindle(i).ProgPara.CH(j).CH01_115_R_ANG_PEAK_MIN_TORQUE <> FromPro.Spindle(i).ProgPara.CH(j).CH01_115_R_ANG_PEAK_MIN_TORQUE Then
            SetVerifyPrg(i, j, 79, Format(FromPro.Spindle(i).ProgPara.CH(j).CH01_115_R_ANG_PEAK_MIN_TORQUE / uKetaFrom, unitformatFrom), _
                         Format(ToPro.Spindle(i).ProgPara.CH(j).CH01_115_R_ANG_PEAK_MIN_TORQUE / uKetaTo, unitformatTo), Pidx)
        End If
        If ToPro.Spindle(i).ProgPara.CH(j).CH01_116_R_ANG_PEAK_MAX_TORQUE <> FromPro.Spindle(i).ProgPara.CH(j).CH01_116_R_ANG_PEAK_MAX_TORQUE Then
            SetVerifyPrg(i, j, 80, Format(FromPro.Spindle(i).ProgPara.CH(j).CH01_116_R_ANG_PEAK_MAX_TORQUE / uKetaFrom, unitformatFrom), _
                         Format(ToPro.Spindle(i).ProgPara.CH(j).CH01_116_R_ANG_PEAK_MAX_TORQUE / uKetaTo, unitformatTo), Pidx)
        End If
        ' The reverse-angle final minimum angle (81), target (82) and maximum (83) use the tenths
        ' scale, so 1800 reads "180.0".
        If ToPro.Spindle(i).ProgPara.CH(j).CH01_117_R_ANG_FINAL_MIN_ANGLE <> FromPro.Spindle(i).ProgPara.CH(j).CH01_117_R_ANG_FINAL_MIN_ANGLE Then
            SetVerifyPrg(i, j, 81, Format(FromPro.Spindle(i).ProgPara.CH(j).CH01_117_R_ANG_FINAL_MIN_ANGLE / 10, "0.0"), _
                         Format(ToPro.Spindle(i).ProgPara.CH(j).CH01_117_R_ANG_FINAL_MIN_ANGLE / 10, "0.0"), Pidx)
        End If
        If ToPro.Spindle(i).ProgPara.CH(j).CH01_118_R_ANG_TARGET_ANGLE <> FromPro.Spindle(i).ProgPara.CH(j).CH01_118_R_ANG_TARGET_ANGLE Then
            SetVerifyPrg(i, j, 82, Format(FromPro.Spindle(i).ProgPara.CH(j).CH01_118_R_ANG_TARGET_ANGLE / 10, "0.0"), _
                         Format(ToPro.Spindle(i).ProgPara.CH(j).CH01_118_R_ANG_TARGET_ANGLE / 10, "0.0"), Pidx)
        End If
        If ToPro.Spindle(i).ProgPara.CH(j).CH01_119_R_ANG_FINAL_MAX_ANGLE <> FromPro.Spindle(i).ProgPara.CH(j).CH01_119_R_ANG_FINAL_MAX_ANGLE Then
            SetVerifyPrg(i, j, 83, Format(FromPro.Spindle(i).ProgPara.CH(j).CH01_119_R_ANG_FINAL_MAX_ANGLE / 10, "0.0"), _
                         Format(ToPro.Spindle(i).ProgPara.CH(j).CH01_119_R_ANG_FINAL_MAX_ANGLE / 10, "0.0"), Pidx)
        End If
        ' Reverse-angle speed and slope (items 84 and 85) are plain numbers.
        If ToPro.Spindle(i).ProgPara.CH(j).CH01_120_R_ANG_SPEED <> FromPro.Spindle(i).ProgPara.CH(j).CH01_120_R_ANG_SPEED Then
            SetVerifyPrg(i, j, 84, Format(FromPro.Spindle(i).ProgPara.CH(j).CH01_120_R_ANG_SPEED, "0"), _
                         Format(ToPro.Spindle(i).ProgPara.CH(j).CH01_120_R_ANG_SPEED, "0"), Pidx)
        End If
        If ToPro.Spindle(i).ProgPara.CH(j).CH01_121_R_ANG_SLOPE <> FromPro.Spindle(i).ProgPara.CH(j).CH01_121_R_ANG_SLOPE Then
            SetVerifyPrg(i, j, 85, Format(FromPro.Spindle(i).ProgPara.CH(j).CH01_121_R_ANG_SLOPE, "0"), _
                         Format(ToPro.Spindle(i).ProgPara.CH(j).CH01_121_R_ANG_SLOPE, "0"), Pidx)
        End If


        ' Self-tap select opens items 86 to 89.
        If ToPro.Spindle(i).ProgPara.CH(j).CH01_104_SELF_TAP_SELECT <> FromPro.Spindle(i).ProgPara.CH(j).CH01_104_SELF_TAP_SELECT Then
            SetVerifyPrg(i, j, 86, Format(FromPro.Spindle(i).ProgPara.CH(j).CH01_104_SELF_TAP_SELECT, "0"), _
                         Format(ToPro.Spindle(i).ProgPara.CH(j).CH01_104_SELF_TAP_SELECT, "0"), Pidx)
        End If
        ' The self-tap interval is shown raw, while the minimum and maximum below go through the
        ' per-side torque conversion.
        If ToPro.Spindle(i).ProgPara.CH(j).CH01_105_SELF_TAP_INTERVAL <> FromPro.Spindle(i).ProgPara.CH(j).CH01_105_SELF_TAP_INTERVAL Then
            SetVerifyPrg(i, j, 87, Format(FromPro.Spindle(i).ProgPara.CH(j).CH01_105_SELF_TAP_INTERVAL, "0"), _
                         Format(ToPro.Spindle(i).ProgPara.CH(j).CH01_105_SELF_TAP_INTERVAL, "0"), Pidx)
        End If
        ' Item 88 is converted per side. From 400 at uKeta 100 with "0.00" reads "4.00".
        If ToPro.Spindle(i).ProgPara.CH(j).CH01_107_SELF_TAP_MIN <> FromPro.Spindle(i).ProgPara.CH(j).CH01_107_SELF_TAP_MIN Then
            SetVerifyPrg(i, j, 88, Format(FromPro.Spindle(i).ProgPara.CH(j).CH01_107_SELF_TAP_MIN / uKetaFrom, unitformatFrom), _
                         Format(ToPro.Spindle(i).ProgPara.CH(j).CH01_107_SELF_TAP_MIN / uKetaTo, unitformatTo), Pidx)
        End If
        If ToPro.Spindle(i).ProgPara.CH(j).CH01_108_SELF_TAP_MAX <> FromPro.Spindle(i).ProgPara.CH(j).CH01_108_SELF_TAP_MAX Then
            SetVerifyPrg(i, j, 89, Format(FromPro.Spindle(i).ProgPara.CH(j).CH01_108_SELF_TAP_MAX / uKetaFrom, unitformatFrom), _
                         Format(ToPro.Spindle(i).ProgPara.CH(j).CH01_108_SELF_TAP_MAX / uKetaTo, unitformatTo), Pidx)
        End If

        ' S monitor settings take items 53 to 57. The select and the two revolution counts are
        ' plain numbers.
        If ToPro.Spindle(i).ProgPara.CH(j).CH01_66_S_MON_SELECT <> FromPro.Spindle(i).ProgPara.CH(j).CH01_66_S_MON_SELECT Then
            SetVerifyPrg(i, j, 53, Format(FromPro.Spindle(i).ProgPara.CH(j).CH01_66_S_MON_SELECT, "0"), _
                         Format(ToPro.Spindle(i).ProgPara.CH(j).CH01_66_S_MON_SELECT, "0"), Pidx)
        End If
        If ToPro.Spindle(i).ProgPara.CH(j).CH01_67_S_MON_START_REV <> FromPro.Spindle(i).ProgPara.CH(j).CH01_67_S_MON_START_REV Then
            SetVerifyPrg(i, j, 54, Format(FromPro.Spindle(i).ProgPara.CH(j).CH01_67_S_MON_START_REV, "0"), _
                         Format(ToPro.Spindle(i).ProgPara.CH(j).CH01_67_S_MON_START_REV, "0"), Pidx)
        End If
        If ToPro.Spindle(i).ProgPara.CH(j).CH01_68_S_MON_MONITOR_REV <> FromPro.Spindle(i).ProgPara.CH(j).CH01_68_S_MON_MONITOR_REV Then
            SetVerifyPrg(i, j, 55, Format(FromPro.Spindle(i).ProgPara.CH(j).CH01_68_S_MON_MONITOR_REV, "0"), _
                         Format(ToPro.Spindle(i).ProgPara.CH(j).CH01_68_S_MON_MONITOR_REV, "0"), Pidx)
        End If
        ' Monitor torque minimum and maximum (items 56 and 57) are the only S monitor items
        ' converted with uKeta.
        If ToPro.Spindle(i).ProgPara.CH(j).CH01_69_MONITOR_TRQ_MIN <> FromPro.Spindle(i).ProgPara.CH(j).CH01_69_MONITOR_TRQ_MIN Then
            SetVerifyPrg(i, j, 56, Format(FromPro.Spindle(i).ProgPara.CH(j).CH01_69_MONITOR_TRQ_MIN / uKetaFrom, unitformatFrom), _
                         Format(ToPro.Spindle(i).ProgPara.CH(j).CH01_69_MONITOR_TRQ_MIN / uKetaTo, unitformatTo), Pidx)
        End If
        If ToPro.Spindle(i).ProgPara.CH(j).CH01_70_MONITOR_TRQ_MAX <> FromPro.Spindle(i).ProgPara.CH(j).CH01_70_MONITOR_TRQ_MAX Then
            SetVerifyPrg(i, j, 57, Format(FromPro.Spindle(i).ProgPara.CH(j).CH01_70_MONITOR_TRQ_MAX / uKetaFrom, unitformatFrom), _
                         Format(ToPro.Spindle(i).ProgPara.CH(j).CH01_70_MONITOR_TRQ_MAX / uKetaTo, unitformatTo), Pidx)
        End If

        ' F monitor items run from 90 to 96. The select is a plain number, the four torques use
        ' uKeta and the two angles use tenths.
        If ToPro.Spindle(i).ProgPara.CH(j).CH01_122_F_MON_SEL <> FromPro.Spindle(i).ProgPara.CH(j).CH01_122_F_MON_SEL Then
            SetVerifyPrg(i, j, 90, Format(FromPro.Spindle(i).ProgPara.CH(j).CH01_122_F_MON_SEL, "0"), _
                         Format(ToPro.Spindle(i).ProgPara.CH(j).CH01_122_F_MON_SEL, "0"), Pidx)
        End If
        If ToPro.Spindle(i).ProgPara.CH(j).CH01_123_F_MON_START_MIN_TORQUE <> FromPro.Spindle(i).ProgPara.CH(j).CH01_123_F_MON_START_MIN_TORQUE Then
            SetVerifyPrg(i, j, 91, Format(FromPro.Spindle(i).ProgPara.CH(j).CH01_123_F_MON_START_MIN_TORQUE / uKetaFrom, unitformatFrom), _
                         Format(ToPro.Spindle(i).ProgPara.CH(j).CH01_123_F_MON_START_MIN_TORQUE / uKetaTo, unitformatTo), Pidx)
        End If
        If ToPro.Spindle(i).ProgPara.CH(j).CH01_124_F_MON_START_MAX_TORQUE <> FromPro.Spindle(i).ProgPara.CH(j).CH01_124_F_MON_START_MAX_TORQUE Then
            SetVerifyPrg(i, j, 92, Format(FromPro.Spindle(i).ProgPara.CH(j).CH01_124_F_MON_START_MAX_TORQUE / uKetaFrom, unitformatFrom), _
                         Format(ToPro.Spindle(i).ProgPara.CH(j).CH01_124_F_MON_START_MAX_TORQUE / uKetaTo, unitformatTo), Pidx)
        End If
        If ToPro.Spindle(i).ProgPara.CH(j).CH01_125_F_MON_END_MIN_TORQUE <> FromPro.Spindle(i).ProgPara.CH(j).CH01_125_F_MON_END_MIN_TORQUE Then
            SetVerifyPrg(i, j, 93, Format(FromPro.Spindle(i).ProgPara.CH(j).CH01_125_F_MON_END_MIN_TORQUE / uKetaFrom, unitformatFrom), _
                         Format(ToPro.Spindle(i).ProgPara.CH(j).CH01_125_F_MON_END_MIN_TORQUE / uKetaTo, unitformatTo), Pidx)
        End If
        If ToPro.Spindle(i).ProgPara.CH(j).CH01_126_F_MON_END_MAX_TORQUE <> FromPro.Spindle(i).ProgPara.CH(j).CH01_126_F_MON_END_MAX_TORQUE Then
            SetVerifyPrg(i, j, 94, Format(FromPro.Spindle(i).ProgPara.CH(j).CH01_126_F_MON_END_MAX_TORQUE / uKetaFrom, unitformatFrom), _
                         Format(ToPro.Spindle(i).ProgPara.CH(j).CH01_126_F_MON_END_MAX_TORQUE / uKetaTo, unitformatTo), Pidx)
        End If
        ' Item 95 is the F monitor start angle. A stored 450 reads "45.0".
        If ToPro.Spindle(i).ProgPara.CH(j).CH01_127_F_MON_START_ANGLE <> FromPro.Spindle(i).ProgPara.CH(j).CH01_127_F_MON_START_ANGLE Then
            SetVerifyPrg(i, j, 95, Format(FromPro.Spindle(i).ProgPara.CH(j).CH01_127_F_MON_START_ANGLE / 10, "0.0"), _
                         Format(ToPro.Spindle(i).ProgPara.CH(j).CH01_127_F_MON_START_ANGLE / 10, "0.0"), Pidx)
        End If
        If ToPro.Spindle(i).ProgPara.CH(j).CH01_128_F_MON_END_ANGLE <> FromPro.Spindle(i).ProgPara.CH(j).CH01_128_F_MON_END_ANGLE Then
            SetVerifyPrg(i, j, 96, Format(FromPro.Spindle(i).ProgPara.CH(j).CH01_128_F_MON_END_ANGLE / 10, "0.0"), _
                         Format(ToPro.Spindle(i).ProgPara.CH(j).CH01_128_F_MON_END_ANGLE / 10, "0.0"), Pidx)
        End If

        ' Compensate select is item 97 and compensate point is item 100. This method records
        ' nothing under item 98.
        If ToPro.Spindle(i).ProgPara.CH(j).CH01_109_COMPENSATE_SELECT <> FromPro.Spindle(i).ProgPara.CH(j).CH01_109_COMPENSATE_SELECT Then
            SetVerifyPrg(i, j, 97, Format(FromPro.Spindle(i).ProgPara.CH(j).CH01_109_COMPENSATE_SELECT, "0"), _
                         Format(ToPro.Spindle(i).ProgPara.CH(j).CH01_109_COMPENSATE_SELECT, "0"), Pidx)
        End If
        If ToPro.Spindle(i).ProgPara.CH(j).CH01_110_COMPENSATE_POINT <> FromPro.Spindle(i).ProgPara.CH(j).CH01_110_COMPENSATE_POINT Then
            SetVerifyPrg(i, j, 100, Format(FromPro.Spindle(i).ProgPara.CH(j).CH01_110_COMPENSATE_POINT, "0"), _
                         Format(ToPro.Spindle(i).ProgPara.CH(j).CH01_110_COMPENSATE_POINT, "0"), Pidx)
        End If

        ' Start current monitor fields take items 58 to 62, and the final current monitor fields
        ' take 63 to 65. All of them, limits included, are plain numbers.
        If ToPro.Spindle(i).ProgPara.CH(j).CH01_71_S_CUR_MON_SELECT <> FromPro.Spindle(i).ProgPara.CH(j).CH01_71_S_CUR_MON_SELECT Then
            SetVerifyPrg(i, j, 58, Format(FromPro.Spindle(i).ProgPara.CH(j).CH01_71_S_CUR_MON_SELECT, "0"), _
                         Format(ToPro.Spindle(i).ProgPara.CH(j).CH01_71_S_CUR_MON_SELECT, "0"), Pidx)
        End If
        If ToPro.Spindle(i).ProgPara.CH(j).CH01_72_S_CUR_MON_START_REV <> FromPro.Spindle(i).ProgPara.CH(j).CH01_72_S_CUR_MON_START_REV Then
            SetVerifyPrg(i, j, 59, Format(FromPro.Spindle(i).ProgPara.CH(j).CH01_72_S_CUR_MON_START_REV, "0"), _
                         Format(ToPro.Spindle(i).ProgPara.CH(j).CH01_72_S_CUR_MON_START_REV, "0"), Pidx)
        End If
        If ToPro.Spindle(i).ProgPara.CH(j).CH01_73_S_CUR_MON_REV <> FromPro.Spindle(i).ProgPara.CH(j).CH01_73_S_CUR_MON_REV Then
            SetVerifyPrg(i, j, 60, Format(FromPro.Spindle(i).ProgPara.CH(j).CH01_73_S_CUR_MON_REV, "0"), _
                         Format(ToPro.Spindle(i).ProgPara.CH(j).CH01_73_S_CUR_MON_REV, "0"), Pidx)
        End If
        If ToPro.Spindle(i).ProgPara.CH(j).CH01_74_S_CUR_MON_MIN <> FromPro.Spindle(i).ProgPara.CH(j).CH01_74_S_CUR_MON_MIN Then
            SetVerifyPrg(i, j, 61, Format(FromPro.Spindle(i).ProgPara.CH(j).CH01_74_S_CUR_MON_MIN, "0"), _
                         Format(ToPro.Spindle(i).ProgPara.CH(j).CH01_74_S_CUR_MON_MIN, "0"), Pidx)
        End If
        If ToPro.Spindle(i).ProgPara.CH(j).CH01_75_S_CUR_MON_MAX <> FromPro.Spindle(i).ProgPara.CH(j).CH01_75_S_CUR_MON_MAX Then
            SetVerifyPrg(i, j, 62, Format(FromPro.Spindle(i).ProgPara.CH(j).CH01_75_S_CUR_MON_MAX, "0"), _
                         Format(ToPro.Spindle(i).ProgPara.CH(j).CH01_75_S_CUR_MON_MAX, "0"), Pidx)
        End If
        If ToPro.Spindle(i).ProgPara.CH(j).CH01_76_F_CUR_MON_SELECT <> FromPro.Spindle(i).ProgPara.CH(j).CH01_76_F_CUR_MON_SELECT Then
            SetVerifyPrg(i, j, 63, Format(FromPro.Spindle(i).ProgPara.CH(j).CH01_76_F_CUR_MON_SELECT, "0"), _
                         Format(ToPro.Spindle(i).ProgPara.CH(j).CH01_76_F_CUR_MON_SELECT, "0"), Pidx)
        End If
        If ToPro.Spindle(i).ProgPara.CH(j).CH01_77_F_CUR_MON_MIN <> FromPro.Spindle(i).ProgPara.CH(j).CH01_77_F_CUR_MON_MIN Then
            SetVerifyPrg(i, j, 64, Format(FromPro.Spindle(i).ProgPara.CH(j).CH01_77_F_CUR_MON_MIN, "0"), _
                         Format(ToPro.Spindle(i).ProgPara.CH(j).CH01_77_F_CUR_MON_MIN, "0"), Pidx)
        End If
        If ToPro.Spindle(i).ProgPara.CH(j).CH01_78_F_CUR_MON_MAX <> FromPro.Spindle(i).ProgPara.CH(j).CH01_78_F_CUR_MON_MAX Then
            SetVerifyPrg(i, j, 65, Format(FromPro.Spindle(i).ProgPara.CH(j).CH01_78_F_CUR_MON_MAX, "0"), _
                         Format(ToPro.Spindle(i).ProgPara.CH(j).CH01_78_F_CUR_MON_MAX, "0"), Pidx)
        End If

        ' Under target torque and release start trigger are compared only when isOverType5_1 holds
        ' for spindle i in both programs. If either fails, differences in these two fields are not
        ' recorded.
        If isOverType5_1(ToPro, i) = True And _
            isOverType5_1(FromPro, i) = True Then
            ' As with item 120, the guard uses And, so isOverType5_1 is evaluated for both
            ' programs before either inner test runs.
            If ToPro.Spindle(i).ProgPara.CH(j).CH01_133_UNDER_TARGET_TORQUE <> FromPro.Spindle(i).ProgPara.CH(j).CH01_133_UNDER_TARGET_TORQUE Then
                SetVerifyPrg(i, j, 121, Format(FromPro.Spindle(i).ProgPara.CH(j).CH01_133_UNDER_TARGET_TORQUE, "0"), _
                             Format(ToPro.Spindle(i).ProgPara.CH(j).CH01_133_UNDER_TARGET_TORQUE, "0"), Pidx)
            End If
            ' Item 122 is shown as the stored trigger number.
            If ToPro.Spindle(i).ProgPara.CH(j).CH01_134_RELEASE_START_TRIGGER <> FromPro.Spindle(i).ProgPara.CH(j).CH01_134_RELEASE_START_TRIGGER Then
                SetVerifyPrg(i, j, 122, Format(FromPro.Spindle(i).ProgPara.CH(j).CH01_134_RELEASE_START_TRIGGER, "0"), _
                             Format(ToPro.Spindle(i).ProgPara.CH(j).CH01_134_RELEASE_START_TRIGGER, "0"), Pidx)
            End If
        End If


        If ToPro.Spindle(i).ProgPara.CH(j).CH01_97_COUNT_METHOD_B <> FromPro.Spindle(i).ProgPara.CH(j).CH01_97_COUNT_METHOD_B Then
            SetVerifyPrg(i, j, 66, CStr(FromPro.Spindle(i).ProgPara.CH(j).CH01_97_COUNT_METHOD_B), CStr(ToPro.Spindle(i).ProgPara.CH(j).CH01_97_COUNT_METHOD_B), Pidx)
        End If
        ' The counter number (item 67) is tested before the counter type (item 68), which matches
        ' their item order.
        If ToPro.Spindle(i).ProgPara.CH(j).CH01_80_COUNTER_NUMBER <> FromPro.Spindle(i).ProgPara.CH(j).CH01_80_COUNTER_NUMBER Then
            SetVerifyPrg(i, j, 67, Format(FromPro.Spindle(i).ProgPara.CH(j).CH01_80_COUNTER_NUMBER, "0"), _
                         Format(ToPro.Spindle(i).ProgPara.CH(j).CH01_80_COUNTER_NUMBER, "0"), Pidx)
        End If
        If ToPro.Spindle(i).ProgPara.CH(j).CH01_79_COUNTER_TYPE <> FromPro.Spindle(i).ProgPara.CH(j).CH01_79_COUNTER_TYPE Then
            SetVerifyPrg(i, j, 68, Format(FromPro.Spindle(i).ProgPara.CH(j).CH01_79_COUNTER_TYPE, "0"), _
                         Format(ToPro.Spindle(i).ProgPara.CH(j).CH01_79_COUNTER_TYPE, "0"), Pidx)
        End If
        If ToPro.Spindle(i).ProgPara.CH(j).CH01_81_COUNTER_METHOD <> FromPro.Spindle(i).ProgPara.CH(j).CH01_81_COUNTER_METHOD Then
            SetVerifyPrg(i, j, 69, Format(FromPro.Spindle(i).ProgPara.CH(j).CH01_81_COUNTER_METHOD, "0"), _
                         Format(ToPro.Spindle(i).ProgPara.CH(j).CH01_81_COUNTER_METHOD, "0"), Pidx)
        End If
        ' Tool lock records item 101, and the direction tested next records 99, so item numbers go
        ' back down here.
        If ToPro.Spindle(i).ProgPara.CH(j).CH01_98_TOOL_LOCK <> FromPro.Spindle(i).ProgPara.CH(j).CH01_98_TOOL_LOCK Then
            SetVerifyPrg(i, j, 101, Format(FromPro.Spindle(i).ProgPara.CH(j).CH01_98_TOOL_LOCK, "0"), _
                         Format(ToPro.Spindle(i).ProgPara.CH(j).CH01_98_TOOL_LOCK, "0"), Pidx)
        End If


        If ToPro.Spindle(i).ProgPara.CH(j).CH01_82_DIRECTION <> FromPro.Spindle(i).ProgPara.CH(j).CH01_82_DIRECTION Then
            SetVerifyPrg(i, j, 99, Format(FromPro.Spindle(i).ProgPara.CH(j).CH01_82_DIRECTION, "0"), _
                         Format(ToPro.Spindle(i).ProgPara.CH(j).CH01_82_DIRECTION, "0"), Pidx)

        End If

        'Ver4+ TOC Offset Error and Change CellEdit
        If ToPro.Spindle(i).ProgPara.CH(j).CH01_129_STAT_SELECT <> FromPro.Spindle(i).ProgPara.CH(j).CH01_129_STAT_SELECT Then
            ' Items 102 to 105 cover statistics select, trend monitor, subgroup size and sample
            ' size, in test order.
            SetVerifyPrg(i, j, 102, Format(FromPro.Spindle(i).ProgPara.CH(j).CH01_129_STAT_SELECT, "0"), _
                         Format(ToPro.Spindle(i).ProgPara.CH(j).CH01_129_STAT_SELECT, "0"), Pidx)
        End If
        If ToPro.Spindle(i).ProgPara.CH(j).CH01_83_TREND_MONITOR <> FromPro.Spindle(i).ProgPara.CH(j).CH01_83_TREND_MONITOR Then
            SetVerifyPrg(i, j, 103, Format(FromPro.Spindle(i).ProgPara.CH(j).CH01_83_TREND_MONITOR, "0"), _
                         Format(ToPro.Spindle(i).ProgPara.CH(j).CH01_83_TREND_MONITOR, "0"), Pidx)
        End If
        If ToPro.Spindle(i).ProgPara.CH(j).CH01_130_STAT_SUBGROUP_SIZE <> FromPro.Spindle(i).ProgPara.CH(j).CH01_130_STAT_SUBGROUP_SIZE Then
            SetVerifyPrg(i, j, 104, Format(FromPro.Spindle(i).ProgPara.CH(j).CH01_130_STAT_SUBGROUP_SIZE, "0"), _
                         Format(ToPro.Spindle(i).ProgPara.CH(j).CH01_130_STAT_SUBGROUP_SIZE, "0"), Pidx)
        End If
        If ToPro.Spindle(i).ProgPara.CH(j).CH01_84_SAMPLE_SIZE <> FromPro.Spindle(i).ProgPara.CH(j).CH01_84_SAMPLE_SIZE Then
            SetVerifyPrg(i, j, 105, Format(FromPro.Spindle(i).ProgPara.CH(j).CH01_84_SAMPLE_SIZE, "0"), _
                         Format(ToPro.Spindle(i).ProgPara.CH(j).CH01_84_SAMPLE_SIZE, "0"), Pidx)
        End If
        ' For the X and R limits, the maximum is recorded under the lower item number (106, 110)
        ' and the minimum under the next one (107, 111). The angle limits follow the same pairing
        ' (108/109, 112/113).
        If ToPro.Spindle(i).ProgPara.CH(j).CH01_86_X_TRQ_MAX <> FromPro.Spindle(i).ProgPara.CH(j).CH01_86_X_TRQ_MAX Then
            ' Item 106 is the X torque maximum. With uKeta 10 and "0.0", a stored 455 reads
            ' "45.5".
            SetVerifyPrg(i, j, 106, Format(FromPro.Spindle(i).ProgPara.CH(j).CH01_86_X_TRQ_MAX / uKetaFrom, unitformatFrom), _
                         Format(ToPro.Spindle(i).ProgPara.CH(j).CH01_86_X_TRQ_MAX / uKetaTo, unitformatTo), Pidx)
        End If
        If ToPro.Spindle(i).ProgPara.CH(j).CH01_85_X_TRQ_MIN <> FromPro.Spindle(i).ProgPara.CH(j).CH01_85_X_TRQ_MIN Then
            SetVerifyPrg(i, j, 107, Format(FromPro.Spindle(i).ProgPara.CH(j).CH01_85_X_TRQ_MIN / uKetaFrom, unitformatFrom), _
                         Format(ToPro.Spindle(i).ProgPara.CH(j).CH01_85_X_TRQ_MIN / uKetaTo, unitformatTo), Pidx)

        End If
        ' Item 108 is the X angle maximum, on the tenths scale. A stored 1200 reads "120.0".
        If ToPro.Spindle(i).ProgPara.CH(j).CH01_88_X_ANG_MAX <> FromPro.Spindle(i).ProgPara.CH(j).CH01_88_X_ANG_MAX Then
            SetVerifyPrg(i, j, 108, Format(FromPro.Spindle(i).ProgPara.CH(j).CH01_88_X_ANG_MAX / 10, "0.0"), _
                         Format(ToPro.Spindle(i).ProgPara.CH(j).CH01_88_X_ANG_MAX / 10, "0.0"), Pidx)

        End If
        If ToPro.Spindle(i).ProgPara.CH(j).CH01_87_X_ANG_MIN <> FromPro.Spindle(i).ProgPara.CH(j).CH01_87_X_ANG_MIN Then
            SetVerifyPrg(i, j, 109, Format(FromPro.Spindle(i).ProgPara.CH(j).CH01_87_X_ANG_MIN / 10, "0.0"), _
                         Format(ToPro.Spindle(i).ProgPara.CH(j).CH01_87_X_ANG_MIN / 10, "0.0"), Pidx)

        End If
        ' The R limits mirror the X block. Torques at 110 and 111 go through uKeta, and angles at
        ' 112 and 113 use tenths.
        If ToPro.Spindle(i).ProgPara.CH(j).CH01_90_R_TRQ_MAX <> FromPro.Spindle(i).ProgPara.CH(j).CH01_90_R_TRQ_MAX Then
            SetVerifyPrg(i, j, 110, Format(FromPro.Spindle(i).ProgPara.CH(j).CH01_90_R_TRQ_MAX / uKetaFrom, unitformatFrom), _
                         Format(ToPro.Spindle(i).ProgPara.CH(j).CH01_90_R_TRQ_MAX / uKetaTo, unitformatTo), Pidx)
        End If
        If ToPro.Spindle(i).ProgPara.CH(j).CH01_89_R_TRQ_MIN <> FromPro.Spindle(i).ProgPara.CH(j).CH01_89_R_TRQ_MIN Then
            SetVerifyPrg(i, j, 111, Format(FromPro.Spindle(i).ProgPara.CH(j).CH01_89_R_TRQ_MIN / uKetaFrom, unitformatFrom), _
                         Format(ToPro.Spindle(i).ProgPara.CH(j).CH01_89_R_TRQ_MIN / uKetaTo, unitformatTo), Pidx)
        End If
        If ToPro.Spindle(i).ProgPara.CH(j).CH01_92_R_ANG_MAX <> FromPro.Spindle(i).ProgPara.CH(j).CH01_92_R_ANG_MAX Then
            SetVerifyPrg(i, j, 112, Format(FromPro.Spindle(i).ProgPara.CH(j).CH01_92_R_ANG_MAX / 10, "0.0"), _
                         Format(ToPro.Spindle(i).ProgPara.CH(j).CH01_92_R_ANG_MAX / 10, "0.0"), Pidx)
        End If
        If ToPro.Spindle(i).ProgPara.CH(j).CH01_91_R_ANG_MIN <> FromPro.Spindle(i).ProgPara.CH(j).CH01_91_R_ANG_MIN Then
            SetVerifyPrg(i, j, 113, Format(FromPro.Spindle(i).ProgPara.CH(j).CH01_91_R_ANG_MIN / 10, "0.0"), _
                         Format(ToPro.Spindle(i).ProgPara.CH(j).CH01_91_R_ANG_MIN / 10, "0.0"), Pidx)
        End If

        ' Data output is item 70 and is shown as a plain number.
        If ToPro.Spindle(i).ProgPara.CH(j).CH01_93_DATA_OUT <> FromPro.Spindle(i).ProgPara.CH(j).CH01_93_DATA_OUT Then
            SetVerifyPrg(i, j, 70, Format(FromPro.Spindle(i).ProgPara.CH(j).CH01_93_DATA_OUT, "0"), _
                         Format(ToPro.Spindle(i).ProgPara.CH(j).CH01_93_DATA_OUT, "0"), Pidx)
        End If

        ' Item 139 sits outside the inspection-torque gate below. It is therefore compared
        ' whatever ModeInspectionTorque holds, unlike its neighbours 138 and 140.
        If ToPro.Spindle(i).ProgPara.CH(j).CH01_138_LOGGER_PROHIBIT_DATA_OUT <> FromPro.Spindle(i).ProgPara.CH(j).CH01_138_LOGGER_PROHIBIT_DATA_OUT Then
            SetVerifyPrg(i, j, 139, Format(FromPro.Spindle(i).ProgPara.CH(j).CH01_138_LOGGER_PROHIBIT_DATA_OUT, "0"), _
                         Format(ToPro.Spindle(i).ProgPara.CH(j).CH01_138_LOGGER_PROHIBIT_DATA_OUT, "0"), Pidx)
        End If


        ' The function-limit model is fetched on every call. Its ModeInspectionTorque flag decides
        ' whether the inspection-torque fields below are compared at all. When the flag is off,
        ' items 123 to 138 and 140 are never recorded.
        Dim lf As ZenvaLia.Models.ModelFunctionLimit = ZenvaLia.Models.ModelFunctionLimit.GetInstance()

        'Inspection Torque for LiteS3
        If lf.ModeInspectionTorque Then
            ' This test reads only FromPro and always passes spindle 0, not i. Its result is
            ' therefore the same for every spindle of the call, and ToPro is never examined. When
            ' FromPro passes, the block below compares both programs whatever ToPro would give.
            If isLiteMoreVer14(FromPro, 0) Then
                ' Snug torque records item 140 through the per-side torque conversion. It is the
                ' only item in this gated block that uses uKeta.
                If ToPro.Spindle(i).ProgPara.CH(j).CH01_08_SNUG_TRQ <> FromPro.Spindle(i).ProgPara.CH(j).CH01_08_SNUG_TRQ Then
                    SetVerifyPrg(i, j, 140, Format(FromPro.Spindle(i).ProgPara.CH(j).CH01_08_SNUG_TRQ / uKetaFrom, unitformatFrom), _
                                 Format(ToPro.Spindle(i).ProgPara.CH(j).CH01_08_SNUG_TRQ / uKetaTo, unitformatTo), Pidx)
                End If
                ' This target rate is shown in tenths with "0.0": 125 reads "12.5". The second
                ' target rate and the TR and BR limits below instead go through each side's
                ' torque-rate divisor and pattern.
                If ToPro.Spindle(i).ProgPara.CH(j).P14_2_TARGET_TR <> FromPro.Spindle(i).ProgPara.CH(j).P14_2_TARGET_TR Then
                    SetVerifyPrg(i, j, 123, Format(FromPro.Spindle(i).ProgPara.CH(j).P14_2_TARGET_TR / 10, "0.0"), _
                                 Format(ToPro.Spindle(i).ProgPara.CH(j).P14_2_TARGET_TR / 10, "0.0"), Pidx)
                End If
                ' Torque-rate values are divided by the side's TrqRateUKeta and formatted with its
                ' TrqRateUnitFormat. For example, a stored 500 with a divisor of 100 and pattern
                ' "0.00" reads "5.00".
                If ToPro.Spindle(i).ProgPara.CH(j).P14_3_TARGET_TR2 <> FromPro.Spindle(i).ProgPara.CH(j).P14_3_TARGET_TR2 Then
                    SetVerifyPrg(i, j, 124, Format(FromPro.Spindle(i).ProgPara.CH(j).P14_3_TARGET_TR2 / TrqRateUKetaFrom, TrqRateUnitFormatFrom), _
                                 Format(ToPro.Spindle(i).ProgPara.CH(j).P14_3_TARGET_TR2 / TrqRateUKetaTo, TrqRateUnitFormatTo), Pidx)
                End If
                ' Filter and monitor angles in this block are shown as stored whole numbers with
                ' no scaling.
                If ToPro.Spindle(i).ProgPara.CH(j).P14_4_TARGET_TR_FILTER_ANG <> FromPro.Spindle(i).ProgPara.CH(j).P14_4_TARGET_TR_FILTER_ANG Then
                    SetVerifyPrg(i, j, 125, Format(FromPro.Spindle(i).ProgPara.CH(j).P14_4_TARGET_TR_FILTER_ANG, "0"), _
                                 Format(ToPro.Spindle(i).ProgPara.CH(j).P14_4_TARGET_TR_FILTER_ANG, "0"), Pidx)
                End If
                ' TR select is item 126 and is shown as a plain number.
                If ToPro.Spindle(i).ProgPara.CH(j).CH01_19_TR_SELECT <> FromPro.Spindle(i).ProgPara.CH(j).CH01_19_TR_SELECT Then
                    SetVerifyPrg(i, j, 126, Format(FromPro.Spindle(i).ProgPara.CH(j).CH01_19_TR_SELECT, "0"), _
                                 Format(ToPro.Spindle(i).ProgPara.CH(j).CH01_19_TR_SELECT, "0"), Pidx)
                End If
                ' The TR1 and TR2 filter angles and the TR2 monitor angle take items 127 to 129.
                If ToPro.Spindle(i).ProgPara.CH(j).CH01_20_TR1_FILTER_ANGLE <> FromPro.Spindle(i).ProgPara.CH(j).CH01_20_TR1_FILTER_ANGLE Then
                    SetVerifyPrg(i, j, 127, Format(FromPro.Spindle(i).ProgPara.CH(j).CH01_20_TR1_FILTER_ANGLE, "0"), _
                                 Format(ToPro.Spindle(i).ProgPara.CH(j).CH01_20_TR1_FILTER_ANGLE, "0"), Pidx)
                End If
                If ToPro.Spindle(i).ProgPara.CH(j).CH01_21_TR2_FILTER_ANGLE <> FromPro.Spindle(i).ProgPara.CH(j).CH01_21_TR2_FILTER_ANGLE Then
                    SetVerifyPrg(i, j, 128, Format(FromPro.Spindle(i).ProgPara.CH(j).CH01_21_TR2_FILTER_ANGLE, "0"), _
                                 Format(ToPro.Spindle(i).ProgPara.CH(j).CH01_21_TR2_FILTER_ANGLE, "0"), Pidx)
                End If
                If ToPro.Spindle(i).ProgPara.CH(j).CH01_22_TR2_MONITOR_ANGLE <> FromPro.Spindle(i).ProgPara.CH(j).CH01_22_TR2_MONITOR_ANGLE Then
                    SetVerifyPrg(i, j, 129, Format(FromPro.Spindle(i).ProgPara.CH(j).CH01_22_TR2_MONITOR_ANGLE, "0"), _
                                 Format(ToPro.Spindle(i).ProgPara.CH(j).CH01_22_TR2_MONITOR_ANGLE, "0"), Pidx)
                End If
                ' TR1 maximum is item 130 and TR1 minimum is item 131. With TrqRateUKeta 10 and
                ' "0.0", a stored 75 reads "7.5".
                If ToPro.Spindle(i).ProgPara.CH(j).CH01_24_TR1_MAX <> FromPro.Spindle(i).ProgPara.CH(j).CH01_24_TR1_MAX Then
                    SetVerifyPrg(i, j, 130, Format(FromPro.Spindle(i).ProgPara.CH(j).CH01_24_TR1_MAX / TrqRateUKetaFrom, TrqRateUnitFormatFrom), _
                                 Format(ToPro.Spindle(i).ProgPara.CH(j).CH01_24_TR1_MAX / TrqRateUKetaTo, TrqRateUnitFormatTo), Pidx)
                End If
                If ToPro.Spindle(i).ProgPara.CH(j).CH01_23_TR1_MIN <> FromPro.Spindle(i).ProgPara.CH(j).CH01_23_TR1_MIN Then
                    SetVerifyPrg(i, j, 131, Format(FromPro.Spindle(i).ProgPara.CH(j).CH01_23_TR1_MIN / TrqRateUKetaFrom, TrqRateUnitFormatFrom), _
                                 Format(ToPro.Spindle(i).ProgPara.CH(j).CH01_23_TR1_MIN / TrqRateUKetaTo, TrqRateUnitFormatTo), Pidx)
                End If
                ' TR2 limits follow the same max-then-min numbering as TR1, 132 then 133.
                If ToPro.Spindle(i).ProgPara.CH(j).CH01_26_TR2_MAX <> FromPro.Spindle(i).ProgPara.CH(j).CH01_26_TR2_MAX Then
                    SetVerifyPrg(i, j, 132, Format(FromPro.Spindle(i).ProgPara.CH(j).CH01_26_TR2_MAX / TrqRateUKetaFrom, TrqRateUnitFormatFrom), _
                                 Format(ToPro.Spindle(i).ProgPara.CH(j).CH01_26_TR2_MAX / TrqRateUKetaTo, TrqRateUnitFormatTo), Pidx)
                End If
                If ToPro.Spindle(i).ProgPara.CH(j).CH01_25_TR2_MIN <> FromPro.Spindle(i).ProgPara.CH(j).CH01_25_TR2_MIN Then
                    SetVerifyPrg(i, j, 133, Format(FromPro.Spindle(i).ProgPara.CH(j).CH01_25_TR2_MIN / TrqRateUKetaFrom, TrqRateUnitFormatFrom), _
                                 Format(ToPro.Spindle(i).ProgPara.CH(j).CH01_25_TR2_MIN / TrqRateUKetaTo, TrqRateUnitFormatTo), Pidx)
                End If
                ' BR select (134), BR filter angle (135) and BR monitor angle (136) are plain
                ' numbers.
                If ToPro.Spindle(i).ProgPara.CH(j).CH01_27_BR_SELECT <> FromPro.Spindle(i).ProgPara.CH(j).CH01_27_BR_SELECT Then
                    SetVerifyPrg(i, j, 134, Format(FromPro.Spindle(i).ProgPara.CH(j).CH01_27_BR_SELECT, "0"), _
                                 Format(ToPro.Spindle(i).ProgPara.CH(j).CH01_27_BR_SELECT, "0"), Pidx)
                End If
                If ToPro.Spindle(i).ProgPara.CH(j).CH01_28_BR_FILTER_ANGLE <> FromPro.Spindle(i).ProgPara.CH(j).CH01_28_BR_FILTER_ANGLE Then
                    SetVerifyPrg(i, j, 135, Format(FromPro.Spindle(i).ProgPara.CH(j).CH01_28_BR_FILTER_ANGLE, "0"), _
                                 Format(ToPro.Spindle(i).ProgPara.CH(j).CH01_28_BR_FILTER_ANGLE, "0"), Pidx)
                End If
                If ToPro.Spindle(i).ProgPara.CH(j).CH01_29_BR_MONITOR_ANGLE <> FromPro.Spindle(i).ProgPara.CH(j).CH01_29_BR_MONITOR_ANGLE Then
                    SetVerifyPrg(i, j, 136, Format(FromPro.Spindle(i).ProgPara.CH(j).CH01_29_BR_MONITOR_ANGLE, "0"), _
                                 Format(ToPro.Spindle(i).ProgPara.CH(j).CH01_29_BR_MONITOR_ANGLE, "0"), Pidx)
                End If
                ' Unlike the TR pairs, the BR maximum is recorded as item 138 and the minimum as
                ' 137, so here the higher number goes to the maximum.
                If ToPro.Spindle(i).ProgPara.CH(j).CH01_31_BR_MAX <> FromPro.Spindle(i).ProgPara.CH(j).CH01_31_BR_MAX Then
                    SetVerifyPrg(i, j, 138, Format(FromPro.Spindle(i).ProgPara.CH(j).CH01_31_BR_MAX / TrqRateUKetaFrom, TrqRateUnitFormatFrom), _
                                 Format(ToPro.Spindle(i).ProgPara.CH(j).CH01_31_BR_MAX / TrqRateUKetaTo, TrqRateUnitFormatTo), Pidx)
                End If
                ' When both BR limits change, item 137 therefore reaches SetVerifyPrg after item
                ' 138.
                If ToPro.Spindle(i).ProgPara.CH(j).CH01_30_BR_MIN <> FromPro.Spindle(i).ProgPara.CH(j).CH01_30_BR_MIN Then
                    SetVerifyPrg(i, j, 137, Format(FromPro.Spindle(i).ProgPara.CH(j).CH01_30_BR_MIN / TrqRateUKetaFrom, TrqRateUnitFormatFrom), _
                                 Format(ToPro.Spindle(i).ProgPara.CH(j).CH01_30_BR_MIN / TrqRateUKetaTo, TrqRateUnitFormatTo), Pidx)
                End If
            End If


        End If

        ' The easy pulse settings are compared only when isType2 is false for spindle i of ToPro.
        ' FromPro is not tested, so its type has no effect on whether this block runs.
        If Not isType2(ToPro.Spindle(i), ToPro) Then
            ' Easy pulse mode is item 116. A From mode of 0 and a To mode of 1 record "0" and "1".
            If ToPro.Spindle(i).ProgPara.CH(j).CH38_EASY_PULSE_MODE <> FromPro.Spindle(i).ProgPara.CH(j).CH38_EASY_PULSE_MODE Then
                SetVerifyPrg(i, j, 116, Format(FromPro.Spindle(i).ProgPara.CH(j).CH38_EASY_PULSE_MODE, "0"), _
                             Format(ToPro.Spindle(i).ProgPara.CH(j).CH38_EASY_PULSE_MODE, "0"), Pidx)
            End If
            ' Socket length, joint and output adjust take items 117 to 119 and are plain numbers.
            If ToPro.Spindle(i).ProgPara.CH(j).CH38_EASY_PULSE_SOCKET_LENGTH <> FromPro.Spindle(i).ProgPara.CH(j).CH38_EASY_PULSE_SOCKET_LENGTH Then
                SetVerifyPrg(i, j, 117, Format(FromPro.Spindle(i).ProgPara.CH(j).CH38_EASY_PULSE_SOCKET_LENGTH, "0"), _
                             Format(ToPro.Spindle(i).ProgPara.CH(j).CH38_EASY_PULSE_SOCKET_LENGTH, "0"), Pidx)
            End If
            If ToPro.Spindle(i).ProgPara.CH(j).CH38_EASY_PULSE_JOINT <> FromPro.Spindle(i).ProgPara.CH(j).CH38_EASY_PULSE_JOINT Then
                SetVerifyPrg(i, j, 118, Format(FromPro.Spindle(i).ProgPara.CH(j).CH38_EASY_PULSE_JOINT, "0"), _
                             Format(ToPro.Spindle(i).ProgPara.CH(j).CH38_EASY_PULSE_JOINT, "0"), Pidx)
            End If
            If ToPro.Spindle(i).ProgPara.CH(j).CH38_EASY_PULSE_OUTPUT_ADJUST <> FromPro.Spindle(i).ProgPara.CH(j).CH38_EASY_PULSE_OUTPUT_ADJUST Then
                SetVerifyPrg(i, j, 119, Format(FromPro.Spindle(i).ProgPara.CH(j).CH38_EASY_PULSE_OUTPUT_ADJUST, "0"), _
                             Format(ToPro.Spindle(i).ProgPara.CH(j).CH38_EASY_PULSE_OUTPUT_ADJUST, "0"), Pidx)
            End If
        End If

    End Sub
End Module
