Imports System.Runtime.InteropServices.Marshal

Partial Module MdlHNRCommon


#Region "Verify関連"

    '-----------------------------------------------------------------------------------------------
    '　関数名：GL_PrjVerify
    '　機能　：パラメータのベリファイを行う
    '   I/P
    '      MDlHNRHeader.STR_PROJECT:ToPro　     :比較するNo.02プロジェクトパラメータ構造体F
    '      MDlHNRHeader.STR_PROJECT:FromPro　   :比較されるNo.01プロジェクトパラメータ構造体F
    '      INTEGER                 :Pidx        :プロジェクト添字
    '　O/P :
    '       BOOLEAN :True           :データは等しい
    '                Filse          :データは異なる
    '   備考　：
    '-----------------------------------------------------------------------------------------------
    Public Function GL_PrjVerify(ByVal ToPro As STR_PROJECT, ByVal FromPro As STR_PROJECT, ByVal Pidx As Integer) As Boolean

        'msgBox()用リソースディレクトリーセット
        System.Threading.Thread.CurrentThread.CurrentCulture = New System.Globalization.CultureInfo(gCulture)

        ' The culture set above also governs Format, so decimal values below use that culture's
        ' separator. Both sides are formatted under the same culture, so text comparisons of
        ' formatted values stay consistent.
        Dim iSp As Integer  'Spindle針
        ' i is the shared counter for every indexed loop in a spindle pass: the dip switch digits,
        ' ID positions, wireless channel digits, program, job and I/O loops, ID areas and the
        ' timer-label search. Each loop sets it afresh, so no section relies on the value another
        ' loop leaves behind.
        Dim i As Integer    'ＤＯループ用作業用
        ' j is handed to CheckID500 and then read only as the end of the extended ID area loop, as
        ' one past the last area index compared. It is set to 0 on every spindle pass before that
        ' call.
        Dim j As Integer    'ＤＯループ用作業用
        ' The length of this list sets how many PLC timers are compared and the size of
        ' strPlcTimeString.
        Dim ConstantPlcTimerItems() As String = MdlCommon.ConstandDataReadDB("frmVerify_TimerList")
        ' iBase2 is the report offset inside each 16-character dip switch string. It runs 0 to 15
        ' while the character index i runs 15 down to 0, so inside those loops iBase2 always
        ' equals 15 - i.
        Dim iBase2 As Integer

        ' Torque display formats are taken from spindle 0 of each project only and applied to
        ' every spindle. The To and From formats are derived separately because the two projects
        ' can differ in these settings, and both sets are passed to CheckProPara.
        Dim iUnitKeta As Double
        ' These digit values and format strings are not used anywhere else in this function. They
        ' exist only to be passed to CheckProPara, which receives the To and From sets side by
        ' side for every base channel.
        Dim strMaxMinFormat As String
        Dim iTrqRateKeta As Double
        Dim strTrqRateMaxMinFormat As String

        '20070814 iTrqRateKeta,strTrqRateMaxMinFormatを追加 ----------------------------------------------------------------------------------↓↓↓
        strMaxMinFormat = GetMaxMinFormat(ToPro.Spindle(0))
        ' Spindle(0) is read here, before the spindle loop starts. Both Spindle arrays therefore
        ' need an element 0 even when FromPro.SpindleCnt is 0 and the loop body never runs.
        iUnitKeta = GetUnitKeta(ToPro.Spindle(0))

        ' The Ori values come from FromPro and reach CheckProPara in the slots just after the
        ' matching To values. The order of its thirteen arguments pairs each To setting with its
        ' From counterpart, so swapping any two would show one project's data in the other's
        ' format.
        Dim strOriMaxMinFormat As String
        Dim iOriUnitKeta As Double
        ' Same helpers as for ToPro, applied to FromPro's spindle 0. Two projects whose spindle 0
        ' settings differ therefore get different format strings and digit values.
        strOriMaxMinFormat = GetMaxMinFormat(FromPro.Spindle(0))
        iOriUnitKeta = GetUnitKeta(FromPro.Spindle(0))

        ' The TrqRate pair is built the same way but with its own helpers. CheckProPara gets a
        ' second, separate format for values that use the TrqRate settings, again one set per
        ' project.
        strTrqRateMaxMinFormat = GetTrqRateMaxMinFormat(ToPro.Spindle(0))
        iTrqRateKeta = GetTrqRateUnitKeta(ToPro.Spindle(0))

        Dim strOriTrqRateMaxMinFormat As String
        Dim iOriTrqRateKeta As Double
        ' FromPro's TrqRate format and digit value, taken from spindle 0 only, like all the other
        ' display settings above.
        strOriTrqRateMaxMinFormat = GetTrqRateMaxMinFormat(FromPro.Spindle(0))
        iOriTrqRateKeta = GetTrqRateUnitKeta(FromPro.Spindle(0))


        ' Clears any earlier results for this project index. The detail array shrinks to one
        ' element and the count returns to zero before any SetVerify call.
        ReDim gVerify(Pidx).gVerifyDt(0)
        ' The final Return tests gVerifycnt(Pidx), and it starts at zero here. The value tested at
        ' the end therefore reflects only this call's comparisons, not an earlier verify of the
        ' same project index. Pidx must be within the bounds of both gVerify and gVerifycnt.
        gVerifycnt(Pidx) = 0

        ' This flag serves below as a scratch flag. Several groups reset it to True, clear
        ' it on any mismatch among their fields, and write one combined entry when it is False.
        Dim RESULT_Verify As Boolean = True
        ' blnPrjResult is cleared only by a ToolSw or Type difference in the spindle loop. Those
        ' two checks can make the function return False even when no report entry is written for
        ' them; every other comparison in this function leaves this flag untouched.
        Dim blnPrjResult As Boolean = True

        ' strFromVal and strToVal are scratch buffers shared by the system info, program, multi
        ' and job sections. Each branch assigns both before passing them on, so no text carries
        ' over from an earlier item.
        Dim strToVal As String
        Dim strFromVal As String

        'ツール情報
        For iSp = 0 To FromPro.SpindleCnt - 1
            ' Spindles are counted from FromPro, and ToPro.Spindle is indexed with the same iSp,
            ' so ToPro must hold at least FromPro.SpindleCnt spindles. ToolSw and Type only clear
            ' the flag; no report entry is written for them.
            If ToPro.Spindle(iSp).ToolSw <> FromPro.Spindle(iSp).ToolSw Then blnPrjResult = False
            ' Only ToPro's Type gates the later per-type sections: the trays, programs, jobs,
            ' trace jobs and trace fastening monitor. After a Type mismatch, FromPro's data in
            ' those sections is still read under ToPro's type.
            If ToPro.Spindle(iSp).Type <> FromPro.Spindle(iSp).Type Then blnPrjResult = False
            ' System info items are compared only when gVerifySystemInfo is nonzero. Everything
            ' after this block in the loop runs regardless.
            If gVerifySystemInfo <> 0 Then
                ' Text fields are fixed buffers. Spaces are trimmed, then NUL padding, before
                ' comparing. Text that is empty after trimming is shown as "-".
                If Trim(ToPro.Spindle(iSp).SysInfo.strToolType).Trim(vbNullChar) <> Trim(FromPro.Spindle(iSp).SysInfo.strToolType).Trim(vbNullChar) Then
                    ' Example: a value made only of leading spaces and trailing NUL padding trims
                    ' to "" and is reported as "-". The "-" substitution happens only after the
                    ' trimmed texts have already been found to differ.
                    If Trim(FromPro.Spindle(iSp).SysInfo.strToolType).Trim(vbNullChar) = "" Then strFromVal = "-" Else strFromVal = Trim(FromPro.Spindle(iSp).SysInfo.strToolType).Trim(vbNullChar)
                    If Trim(ToPro.Spindle(iSp).SysInfo.strToolType).Trim(vbNullChar) = "" Then strToVal = "-" Else strToVal = Trim(ToPro.Spindle(iSp).SysInfo.strToolType).Trim(vbNullChar)
                    ' System info items use their own report keys: tool type is 1, tool serial 6,
                    ' the two gears 2 and 3, the initial value 4, the check value 5, the block
                    ' serial 8 and the version pair 9. These are the numbers passed to
                    ' SetVerifySysInfo, not positions in the structure.
                    SetVerifySysInfo(iSp, 1, strFromVal, strToVal, Pidx)
                End If
                ' The tool serial number follows the tool type rule. The trimmed texts are
                ' compared first, and "-" is put in only for the report when one side trims to
                ' empty.
                If Trim(ToPro.Spindle(iSp).SysInfo.strToolSerialNum).Trim(vbNullChar) <> Trim(FromPro.Spindle(iSp).SysInfo.strToolSerialNum).Trim(vbNullChar) Then
                    If Trim(FromPro.Spindle(iSp).SysInfo.strToolSerialNum).Trim(vbNullChar) = "" Then strFromVal = "-" Else strFromVal = Trim(FromPro.Spindle(iSp).SysInfo.strToolSerialNum).Trim(vbNullChar)
                    If Trim(ToPro.Spindle(iSp).SysInfo.strToolSerialNum).Trim(vbNullChar) = "" Then strToVal = "-" Else strToVal = Trim(ToPro.Spindle(iSp).SysInfo.strToolSerialNum).Trim(vbNullChar)
                    SetVerifySysInfo(iSp, 6, strFromVal, strToVal, Pidx)
                End If
                ' Gear values are stored as text. Val parses them and "0.00" rounds them, and the
                ' rounded text is what gets compared. So "1.5" and "1.50" match, and "2.004"
                ' against "2.0" both give "2.00" and are not reported. Empty text shows as "-",
                ' and text Val cannot read becomes "0.00".
                If Trim(FromPro.Spindle(iSp).SysInfo.dblToolIntGear).Trim(vbNullChar) = "" Then strFromVal = "-" Else strFromVal = Format(Val(Trim(FromPro.Spindle(iSp).SysInfo.dblToolIntGear).Trim(vbNullChar)), "0.00")
                ' Val ignores the culture set at the top and always reads "." as the decimal
                ' point, stopping at the first character it cannot use. So "2.5x" gives 2.5.
                ' Format then writes the number with the current culture's separator, the same for
                ' both sides.
                If Trim(ToPro.Spindle(iSp).SysInfo.dblToolIntGear).Trim(vbNullChar) = "" Then strToVal = "-" Else strToVal = Format(Val(Trim(ToPro.Spindle(iSp).SysInfo.dblToolIntGear).Trim(vbNullChar)), "0.00")
                ' Here the difference test runs on the display text, not the stored text. So an
                ' empty gear on one side ("-") against "0" on the other ("0.00") is reported,
                ' while "1.5" against "1.500" is not.
                If strToVal <> strFromVal Then SetVerifySysInfo(iSp, 2, strFromVal, strToVal, Pidx)
                If Trim(FromPro.Spindle(iSp).SysInfo.dblToolExtGear).Trim(vbNullChar) = "" Then strFromVal = "-" Else strFromVal = Format(Val(Trim(FromPro.Spindle(iSp).SysInfo.dblToolExtGear).Trim(vbNullChar)), "0.00")
                If Trim(ToPro.Spindle(iSp).SysInfo.dblToolExtGear).Trim(vbNullChar) = "" Then strToVal = "-" Else strToVal = Format(Val(Trim(ToPro.Spindle(iSp).SysInfo.dblToolExtGear).Trim(vbNullChar)), "0.00")
                ' The external gear follows exactly the internal gear rule and is reported as item
                ' 3.
                If strToVal <> strFromVal Then SetVerifySysInfo(iSp, 3, strFromVal, strToVal, Pidx)
                ' Zero means not set and shows as "-". This pair is compared after formatting, so
                ' an entry is written only when the two formatted texts differ.
                If FromPro.Spindle(iSp).SysInfo.intToolInitial0 = 0 Then strFromVal = "-" Else strFromVal = Format(FromPro.Spindle(iSp).SysInfo.intToolInitial0, "0.00")
                ' A nonzero value is shown with two decimals, so 12 becomes "12.00". Two zeros
                ' give "-" on both sides, which compare equal, so nothing is written.
                If ToPro.Spindle(iSp).SysInfo.intToolInitial0 = 0 Then strToVal = "-" Else strToVal = Format(ToPro.Spindle(iSp).SysInfo.intToolInitial0, "0.00")
                ' Item 4. The formatted texts are what get compared, so two stored values that
                ' format to the same two-decimal text are treated as equal.
                If strToVal <> strFromVal Then SetVerifySysInfo(iSp, 4, strFromVal, strToVal, Pidx)
                ' The check value is compared as a number first. Zero is shown as "-" only in the
                ' report text.
                If ToPro.Spindle(iSp).SysInfo.intToolCheckValue <> FromPro.Spindle(iSp).SysInfo.intToolCheckValue Then
                    ' Example: 0 in FromPro and 37 in ToPro is written as "-" to "37". A nonzero
                    ' value is shown through ToString with no padding or decimals.
                    If FromPro.Spindle(iSp).SysInfo.intToolCheckValue = 0 Then strFromVal = "-" Else strFromVal = FromPro.Spindle(iSp).SysInfo.intToolCheckValue.ToString
                    If ToPro.Spindle(iSp).SysInfo.intToolCheckValue = 0 Then strToVal = "-" Else strToVal = ToPro.Spindle(iSp).SysInfo.intToolCheckValue.ToString
                    ' Item 5. Unlike the gear and initial values, this entry is decided by the
                    ' numeric comparison above, not by the display text.
                    SetVerifySysInfo(iSp, 5, strFromVal, strToVal, Pidx)
                End If
                ' The block serial number follows the same trim-then-compare rule as the tool
                ' serial and is reported as item 8.
                If Trim(ToPro.Spindle(iSp).SysInfo.strBlock0SerialNum).Trim(vbNullChar) <> Trim(FromPro.Spindle(iSp).SysInfo.strBlock0SerialNum).Trim(vbNullChar) Then
                    If Trim(FromPro.Spindle(iSp).SysInfo.strBlock0SerialNum).Trim(vbNullChar) = "" Then strFromVal = "-" Else strFromVal = Trim(FromPro.Spindle(iSp).SysInfo.strBlock0SerialNum).Trim(vbNullChar)
                    If Trim(ToPro.Spindle(iSp).SysInfo.strBlock0SerialNum).Trim(vbNullChar) = "" Then strToVal = "-" Else strToVal = Trim(ToPro.Spindle(iSp).SysInfo.strBlock0SerialNum).Trim(vbNullChar)
                    SetVerifySysInfo(iSp, 8, strFromVal, strToVal, Pidx)
                End If
                ' From here RESULT_Verify serves as a scratch flag for the version pair. If either
                ' the H8S or the SH version text differs, one item 9 entry is written holding both
                ' parts as "H8S-SH". For example, "1.02" and "3.10" become "1.02-3.10", so a
                ' change in either part shows the full pair.
                RESULT_Verify = True
                If Trim(ToPro.Spindle(iSp).SysInfo.strH8SVer).Trim(vbNullChar) <> Trim(FromPro.Spindle(iSp).SysInfo.strH8SVer).Trim(vbNullChar) Then RESULT_Verify = False

                ' These hold only the H8S halves. The SH halves are appended directly when the
                ' combined "H8S-SH" texts are built.
                Dim strTmpFromVal As String
                Dim strTmpToVal As String

                ' Or evaluates both operands, so the SH comparison always runs. When the H8S text
                ' already differs, the SH result does not change the outcome.
                If (RESULT_Verify = False) Or (Trim(ToPro.Spindle(iSp).SysInfo.strSHVer).Trim(vbNullChar) <> Trim(FromPro.Spindle(iSp).SysInfo.strSHVer).Trim(vbNullChar)) Then
                    strTmpFromVal = Trim(FromPro.Spindle(iSp).SysInfo.strH8SVer).Trim(vbNullChar)
                    strTmpToVal = Trim(ToPro.Spindle(iSp).SysInfo.strH8SVer).Trim(vbNullChar)
                    ' Empty parts are not replaced with "-" here. An empty H8S with SH "3.10"
                    ' reads "-3.10", and two empty parts read just "-".
                    strFromVal = strTmpFromVal & "-" & Trim(FromPro.Spindle(iSp).SysInfo.strSHVer).Trim(vbNullChar)
                    strToVal = strTmpToVal & "-" & Trim(ToPro.Spindle(iSp).SysInfo.strSHVer).Trim(vbNullChar)
                    SetVerifySysInfo(iSp, 9, strFromVal, strToVal, Pidx)
                End If
            End If

            ' Only ToPro.ControllerType is checked, here and in the later cordless-only blocks.
            ' FromPro's dip switches, wireless settings and extra LEDs are therefore read under
            ' ToPro's controller type.
            If ToPro.ControllerType = Enum_ControllerType.Handy2000CordLess Then
                ' This block runs for the cordless controller only. SoftDipSw1 and SoftDipSw2 must
                ' each have at least 16 characters, all digits, because CInt fails on a non-digit.
                ' Characters are read from the end, so SoftDipSw1 index 15 is item 20 and index 0
                ' is item 35. SoftDipSw2 continues from item 36 (index 15) to item 51 (index 0).
                iBase2 = 0
                For i = 15 To 0 Step -1
                    ' Characters are compared as text before any conversion, so CInt runs only on
                    ' positions that differ. A non-digit character that is the same on both sides
                    ' causes no error.
                    If ToPro.Spindle(iSp).SysInfo.SoftDipSw1.Substring(i, 1) <> FromPro.Spindle(iSp).SysInfo.SoftDipSw1.Substring(i, 1) Then
                        ' Example: a difference at index 12 gives iBase2 3 and item 23. Each
                        ' side's digit is shown through CInt and Format "0", so the report shows
                        ' the single digit.
                        SetVerifySysInfo(iSp, 20 + iBase2, Format(CInt(FromPro.Spindle(iSp).SysInfo.SoftDipSw1.Substring(i, 1)), "0"), Format(CInt(ToPro.Spindle(iSp).SysInfo.SoftDipSw1.Substring(i, 1)), "0"), Pidx)
                    End If

                    ' The offset advances after every position, equal or not, so each item number
                    ' stays tied to one character position.
                    iBase2 = iBase2 + 1
                Next i

                ' The reset restarts the offset for SoftDipSw2. Without it the second string would
                ' continue from 16 and produce items 52 to 67 instead of 36 to 51.
                iBase2 = 0
                For i = 15 To 0 Step -1
                    If ToPro.Spindle(iSp).SysInfo.SoftDipSw2.Substring(i, 1) <> FromPro.Spindle(iSp).SysInfo.SoftDipSw2.Substring(i, 1) Then
                        ' The sum 20 + 16 + iBase2 places the SoftDipSw2 items directly after the
                        ' sixteen SoftDipSw1 items.
                        SetVerifySysInfo(iSp, 20 + 16 + iBase2, Format(CInt(FromPro.Spindle(iSp).SysInfo.SoftDipSw2.Substring(i, 1)), "0"), Format(CInt(ToPro.Spindle(iSp).SysInfo.SoftDipSw2.Substring(i, 1)), "0"), Pidx)
                    End If

                    iBase2 = iBase2 + 1
                Next i
            End If
            '*** TraceArm
            If ToPro.Spindle(iSp).TraceArmSysInfo.TCU_COORDINATE_OFFSET_DATA_X <> FromPro.Spindle(iSp).TraceArmSysInfo.TCU_COORDINATE_OFFSET_DATA_X Then SetVerifyTraceArmSysInfo(iSp, 1, Format(FromPro.Spindle(iSp).TraceArmSysInfo.TCU_COORDINATE_OFFSET_DATA_X, "0"), Format(ToPro.Spindle(iSp).TraceArmSysInfo.TCU_COORDINATE_OFFSET_DATA_X, "0"), Pidx)
            ' TraceArm system info goes to its own report list as items 1 to 3 for X, Y and Z. It
            ' is compared for every spindle whatever the controller type or spindle type. The raw
            ' values are compared, and Format "0" shows them with no decimals.
            If ToPro.Spindle(iSp).TraceArmSysInfo.TCU_COORDINATE_OFFSET_DATA_Y <> FromPro.Spindle(iSp).TraceArmSysInfo.TCU_COORDINATE_OFFSET_DATA_Y Then SetVerifyTraceArmSysInfo(iSp, 2, Format(FromPro.Spindle(iSp).TraceArmSysInfo.TCU_COORDINATE_OFFSET_DATA_Y, "0"), Format(ToPro.Spindle(iSp).TraceArmSysInfo.TCU_COORDINATE_OFFSET_DATA_Y, "0"), Pidx)
            If ToPro.Spindle(iSp).TraceArmSysInfo.TCU_COORDINATE_OFFSET_DATA_Z <> FromPro.Spindle(iSp).TraceArmSysInfo.TCU_COORDINATE_OFFSET_DATA_Z Then SetVerifyTraceArmSysInfo(iSp, 3, Format(FromPro.Spindle(iSp).TraceArmSysInfo.TCU_COORDINATE_OFFSET_DATA_Z, "0"), Format(ToPro.Spindle(iSp).TraceArmSysInfo.TCU_COORDINATE_OFFSET_DATA_Z, "0"), Pidx)

            'システムパラメータ
            If ToPro.Spindle(iSp).SysPara.S_PRM_CODE_ADDRESS <> FromPro.Spindle(iSp).SysPara.S_PRM_CODE_ADDRESS Then SetVerifySysPara(iSp, 1, FromPro.Spindle(iSp).SysPara.S_PRM_CODE_ADDRESS - 1, ToPro.Spindle(iSp).SysPara.S_PRM_CODE_ADDRESS - 1, Pidx)
            ' The code address, unit, external gear select, span select and angle span select
            ' values go to SetVerifySysPara as numbers rather than formatted text, unlike most
            ' items in this block.
            If ToPro.Spindle(iSp).SysPara.S_PRM_UNIT <> FromPro.Spindle(iSp).SysPara.S_PRM_UNIT Then SetVerifySysPara(iSp, 2, FromPro.Spindle(iSp).SysPara.S_PRM_UNIT, ToPro.Spindle(iSp).SysPara.S_PRM_UNIT, Pidx)

            ' Item 3. Like the unit, the raw value is passed unformatted.
            If ToPro.Spindle(iSp).SysPara.S_PRM_EX_GEAR_SELECT <> FromPro.Spindle(iSp).SysPara.S_PRM_EX_GEAR_SELECT Then SetVerifySysPara(iSp, 3, FromPro.Spindle(iSp).SysPara.S_PRM_EX_GEAR_SELECT, ToPro.Spindle(iSp).SysPara.S_PRM_EX_GEAR_SELECT, Pidx)
            ' Comparisons use the stored integers; scaling only shapes the report text. The ratio
            ' is in hundredths (250 shows as "2.50") and the spans are in tenths (125 shows as
            ' "12.5"). The code address above and the multispindle value below are shown as the
            ' stored value minus 1, so 3 shows as 2.
            If ToPro.Spindle(iSp).SysPara.S_PRM_EX_GEAR_RATIO <> FromPro.Spindle(iSp).SysPara.S_PRM_EX_GEAR_RATIO Then SetVerifySysPara(iSp, 4, Format(FromPro.Spindle(iSp).SysPara.S_PRM_EX_GEAR_RATIO / 100, "#0.00"), Format(ToPro.Spindle(iSp).SysPara.S_PRM_EX_GEAR_RATIO / 100, "#0.00"), Pidx)          '@add @171 @new modified
            If ToPro.Spindle(iSp).SysPara.S_PRM_SYSTEM_SPAN <> FromPro.Spindle(iSp).SysPara.S_PRM_SYSTEM_SPAN Then SetVerifySysPara(iSp, 5, Format(FromPro.Spindle(iSp).SysPara.S_PRM_SYSTEM_SPAN / 10, "#0.0"), Format(ToPro.Spindle(iSp).SysPara.S_PRM_SYSTEM_SPAN / 10, "#0.0"), Pidx)                      '@add @171 @new modified
            ' Item 6 sits between the two scaled span items, 5 and 7, and is passed raw.
            If ToPro.Spindle(iSp).SysPara.S_PRM_SPAN_SELECT <> FromPro.Spindle(iSp).SysPara.S_PRM_SPAN_SELECT Then SetVerifySysPara(iSp, 6, FromPro.Spindle(iSp).SysPara.S_PRM_SPAN_SELECT, ToPro.Spindle(iSp).SysPara.S_PRM_SPAN_SELECT, Pidx)
            If ToPro.Spindle(iSp).SysPara.S_PRM_SYSTEM_ANG_SPAN <> FromPro.Spindle(iSp).SysPara.S_PRM_SYSTEM_ANG_SPAN Then SetVerifySysPara(iSp, 7, Format(FromPro.Spindle(iSp).SysPara.S_PRM_SYSTEM_ANG_SPAN / 10, "#0.0"), Format(ToPro.Spindle(iSp).SysPara.S_PRM_SYSTEM_ANG_SPAN / 10, "#0.0"), Pidx)      '@add @171 @new modified
            If ToPro.Spindle(iSp).SysPara.S_PRM_ANG_SPAN_SELECT <> FromPro.Spindle(iSp).SysPara.S_PRM_ANG_SPAN_SELECT Then SetVerifySysPara(iSp, 8, FromPro.Spindle(iSp).SysPara.S_PRM_ANG_SPAN_SELECT, ToPro.Spindle(iSp).SysPara.S_PRM_ANG_SPAN_SELECT, Pidx)
            ' "#0" and "0" both print a whole number with at least one digit, so 0 shows as "0",
            ' never blank. Items 9 to 11 use this form.
            If ToPro.Spindle(iSp).SysPara.S_PRM_RVS_TRQ_LIMIT <> FromPro.Spindle(iSp).SysPara.S_PRM_RVS_TRQ_LIMIT Then SetVerifySysPara(iSp, 9, Format(FromPro.Spindle(iSp).SysPara.S_PRM_RVS_TRQ_LIMIT, "#0"), Format(ToPro.Spindle(iSp).SysPara.S_PRM_RVS_TRQ_LIMIT, "#0"), Pidx)
            If ToPro.Spindle(iSp).SysPara.S_PRM_PRCAL_CHECK <> FromPro.Spindle(iSp).SysPara.S_PRM_PRCAL_CHECK Then SetVerifySysPara(iSp, 10, Format(FromPro.Spindle(iSp).SysPara.S_PRM_PRCAL_CHECK, "#0"), Format(ToPro.Spindle(iSp).SysPara.S_PRM_PRCAL_CHECK, "#0"), Pidx)
            ' Item 11. The safety time that follows uses three decimals instead.
            If ToPro.Spindle(iSp).SysPara.S_PRM_SAFETY_LEVEL <> FromPro.Spindle(iSp).SysPara.S_PRM_SAFETY_LEVEL Then SetVerifySysPara(iSp, 11, Format(FromPro.Spindle(iSp).SysPara.S_PRM_SAFETY_LEVEL, "#0"), Format(ToPro.Spindle(iSp).SysPara.S_PRM_SAFETY_LEVEL, "#0"), Pidx)
            ' Safety time is stored in thousandths, so 1500 shows as "1.500".
            If ToPro.Spindle(iSp).SysPara.S_PRM_SAFETY_TIME <> FromPro.Spindle(iSp).SysPara.S_PRM_SAFETY_TIME Then SetVerifySysPara(iSp, 12, Format(FromPro.Spindle(iSp).SysPara.S_PRM_SAFETY_TIME / 1000, "0.000"), Format(ToPro.Spindle(iSp).SysPara.S_PRM_SAFETY_TIME / 1000, "0.000"), Pidx)
            ' Item 13 is the last of the low-numbered system items before the ID block jumps to
            ' 32.
            If ToPro.Spindle(iSp).SysPara.S_PRM_CH_CONT_SELECT <> FromPro.Spindle(iSp).SysPara.S_PRM_CH_CONT_SELECT Then SetVerifySysPara(iSp, 13, Format(FromPro.Spindle(iSp).SysPara.S_PRM_CH_CONT_SELECT, "0"), Format(ToPro.Spindle(iSp).SysPara.S_PRM_CH_CONT_SELECT, "0"), Pidx)
            ' Item numbers are report keys, not field order. ID select is 32, the positions are 33
            ' to 57, and ID lock is 67, while the counter and trace items that follow drop back to
            ' 14 to 17.
            If ToPro.Spindle(iSp).SysPara.S_PRM_ID_SELECT <> FromPro.Spindle(iSp).SysPara.S_PRM_ID_SELECT Then SetVerifySysPara(iSp, 32, Format(FromPro.Spindle(iSp).SysPara.S_PRM_ID_SELECT, "0"), Format(ToPro.Spindle(iSp).SysPara.S_PRM_ID_SELECT, "0"), Pidx)
            ' S_PRM_ID_POSITION must have at least 25 digit characters. Character i maps to item
            ' 33 + i.
            For i = 0 To 24
                ' Example: only character 4 differs, "1" in FromPro and "0" in ToPro, so item 37
                ' is written as "1" to "0". As with the dip switches, CInt runs only on differing
                ' characters.
                If ToPro.Spindle(iSp).SysPara.S_PRM_ID_POSITION.Substring(i, 1) <> FromPro.Spindle(iSp).SysPara.S_PRM_ID_POSITION.Substring(i, 1) Then SetVerifySysPara(iSp, 33 + i, Format(CInt(FromPro.Spindle(iSp).SysPara.S_PRM_ID_POSITION.Substring(i, 1)), "0"), Format(CInt(ToPro.Spindle(iSp).SysPara.S_PRM_ID_POSITION.Substring(i, 1)), "0"), Pidx)
            Next i
            ' The ID lock is reported as item 67, right after the position items, even though the
            ' numbers in between belong to other groups.
            If ToPro.Spindle(iSp).SysPara.S_PRM_ID_LOCK <> FromPro.Spindle(iSp).SysPara.S_PRM_ID_LOCK Then SetVerifySysPara(iSp, 67, Format(FromPro.Spindle(iSp).SysPara.S_PRM_ID_LOCK, "0"), Format(ToPro.Spindle(iSp).SysPara.S_PRM_ID_LOCK, "0"), Pidx)
            ' The counter and the three trace settings are reported as items 14 to 17, each as a
            ' whole number.
            If ToPro.Spindle(iSp).SysPara.S_PRM_COUNTER <> FromPro.Spindle(iSp).SysPara.S_PRM_COUNTER Then SetVerifySysPara(iSp, 14, Format(FromPro.Spindle(iSp).SysPara.S_PRM_COUNTER, "0"), Format(ToPro.Spindle(iSp).SysPara.S_PRM_COUNTER, "0"), Pidx)
            If ToPro.Spindle(iSp).SysPara.S_PRM_TRC_SAMPLE <> FromPro.Spindle(iSp).SysPara.S_PRM_TRC_SAMPLE Then SetVerifySysPara(iSp, 15, Format(FromPro.Spindle(iSp).SysPara.S_PRM_TRC_SAMPLE, "0"), Format(ToPro.Spindle(iSp).SysPara.S_PRM_TRC_SAMPLE, "0"), Pidx)
            If ToPro.Spindle(iSp).SysPara.S_PRM_TRC_START_POINT <> FromPro.Spindle(iSp).SysPara.S_PRM_TRC_START_POINT Then SetVerifySysPara(iSp, 16, Format(FromPro.Spindle(iSp).SysPara.S_PRM_TRC_START_POINT, "0"), Format(ToPro.Spindle(iSp).SysPara.S_PRM_TRC_START_POINT, "0"), Pidx)
            If ToPro.Spindle(iSp).SysPara.S_PRM_TRC_OVER <> FromPro.Spindle(iSp).SysPara.S_PRM_TRC_OVER Then SetVerifySysPara(iSp, 17, Format(FromPro.Spindle(iSp).SysPara.S_PRM_TRC_OVER, "0"), Format(ToPro.Spindle(iSp).SysPara.S_PRM_TRC_OVER, "0"), Pidx)
            'PC2
            If ToPro.Spindle(iSp).SysPara.S_PRM_PC2_BOARDRATE <> FromPro.Spindle(iSp).SysPara.S_PRM_PC2_BOARDRATE Then SetVerifySysPara(iSp, 58, Format(FromPro.Spindle(iSp).SysPara.S_PRM_PC2_BOARDRATE, "0"), Format(ToPro.Spindle(iSp).SysPara.S_PRM_PC2_BOARDRATE, "0"), Pidx)
            ' The PC2 group uses items 58 to 61 in the order BOARDRATE, parity, data length and
            ' stop bit, the same field order the PC1 group uses with items 19 to 22.
            If ToPro.Spindle(iSp).SysPara.S_PRM_PC2_PARITY <> FromPro.Spindle(iSp).SysPara.S_PRM_PC2_PARITY Then SetVerifySysPara(iSp, 59, Format(FromPro.Spindle(iSp).SysPara.S_PRM_PC2_PARITY, "0"), Format(ToPro.Spindle(iSp).SysPara.S_PRM_PC2_PARITY, "0"), Pidx)
            If ToPro.Spindle(iSp).SysPara.S_PRM_PC2_DATA_LENGTH <> FromPro.Spindle(iSp).SysPara.S_PRM_PC2_DATA_LENGTH Then SetVerifySysPara(iSp, 60, Format(FromPro.Spindle(iSp).SysPara.S_PRM_PC2_DATA_LENGTH, "0"), Format(ToPro.Spindle(iSp).SysPara.S_PRM_PC2_DATA_LENGTH, "0"), Pidx)
            If ToPro.Spindle(iSp).SysPara.S_PRM_PC2_STOP_BIT <> FromPro.Spindle(iSp).SysPara.S_PRM_PC2_STOP_BIT Then SetVerifySysPara(iSp, 61, Format(FromPro.Spindle(iSp).SysPara.S_PRM_PC2_STOP_BIT, "0"), Format(ToPro.Spindle(iSp).SysPara.S_PRM_PC2_STOP_BIT, "0"), Pidx)

            'PC1
            If ToPro.Spindle(iSp).SysPara.S_PRM_PC1_SELECT <> FromPro.Spindle(iSp).SysPara.S_PRM_PC1_SELECT Then SetVerifySysPara(iSp, 18, Format(FromPro.Spindle(iSp).SysPara.S_PRM_PC1_SELECT, "0"), Format(ToPro.Spindle(iSp).SysPara.S_PRM_PC1_SELECT, "0"), Pidx)
            ' Within the PC1 group, select is item 18 and data out is item 23, so this group spans
            ' 18 to 23.
            If ToPro.Spindle(iSp).SysPara.S_PRM_PC1_BOARDRATE <> FromPro.Spindle(iSp).SysPara.S_PRM_PC1_BOARDRATE Then SetVerifySysPara(iSp, 19, Format(FromPro.Spindle(iSp).SysPara.S_PRM_PC1_BOARDRATE, "0"), Format(ToPro.Spindle(iSp).SysPara.S_PRM_PC1_BOARDRATE, "0"), Pidx)
            If ToPro.Spindle(iSp).SysPara.S_PRM_PC1_PARITY <> FromPro.Spindle(iSp).SysPara.S_PRM_PC1_PARITY Then SetVerifySysPara(iSp, 20, Format(FromPro.Spindle(iSp).SysPara.S_PRM_PC1_PARITY, "0"), Format(ToPro.Spindle(iSp).SysPara.S_PRM_PC1_PARITY, "0"), Pidx)
            If ToPro.Spindle(iSp).SysPara.S_PRM_PC1_DATA_LENGTH <> FromPro.Spindle(iSp).SysPara.S_PRM_PC1_DATA_LENGTH Then SetVerifySysPara(iSp, 21, Format(FromPro.Spindle(iSp).SysPara.S_PRM_PC1_DATA_LENGTH, "0"), Format(ToPro.Spindle(iSp).SysPara.S_PRM_PC1_DATA_LENGTH, "0"), Pidx)
            If ToPro.Spindle(iSp).SysPara.S_PRM_PC1_STOP_BIT <> FromPro.Spindle(iSp).SysPara.S_PRM_PC1_STOP_BIT Then SetVerifySysPara(iSp, 22, Format(FromPro.Spindle(iSp).SysPara.S_PRM_PC1_STOP_BIT, "0"), Format(ToPro.Spindle(iSp).SysPara.S_PRM_PC1_STOP_BIT, "0"), Pidx)
            If ToPro.Spindle(iSp).SysPara.S_PRM_PC1_DATA_OUT <> FromPro.Spindle(iSp).SysPara.S_PRM_PC1_DATA_OUT Then SetVerifySysPara(iSp, 23, Format(FromPro.Spindle(iSp).SysPara.S_PRM_PC1_DATA_OUT, "0"), Format(ToPro.Spindle(iSp).SysPara.S_PRM_PC1_DATA_OUT, "0"), Pidx)

            'TCPIP
            RESULT_Verify = True
            ' The four parts are compared one by one but reported as a single dotted item. Address
            ' is item 24, mask is 25 and gateway is 26.
            If ToPro.Spindle(iSp).SysPara.S_PRM_TCPIP_IP_ADDRESS0 <> FromPro.Spindle(iSp).SysPara.S_PRM_TCPIP_IP_ADDRESS0 Then RESULT_Verify = False
            ' Each part test only clears the flag. Nothing is written until all four parts have
            ' been checked, so one entry covers any number of differing parts.
            If ToPro.Spindle(iSp).SysPara.S_PRM_TCPIP_IP_ADDRESS1 <> FromPro.Spindle(iSp).SysPara.S_PRM_TCPIP_IP_ADDRESS1 Then RESULT_Verify = False
            If ToPro.Spindle(iSp).SysPara.S_PRM_TCPIP_IP_ADDRESS2 <> FromPro.Spindle(iSp).SysPara.S_PRM_TCPIP_IP_ADDRESS2 Then RESULT_Verify = False
            If ToPro.Spindle(iSp).SysPara.S_PRM_TCPIP_IP_ADDRESS3 <> FromPro.Spindle(iSp).SysPara.S_PRM_TCPIP_IP_ADDRESS3 Then RESULT_Verify = False
            If RESULT_Verify = False Then
                ' The From text is built first, then the To text. Each is the four parts joined
                ' with dots in index order 0 to 3, through ToString with no padding.
                SetVerifySysPara(iSp, 24, FromPro.Spindle(iSp).SysPara.S_PRM_TCPIP_IP_ADDRESS0.ToString & "." & _
                                            FromPro.Spindle(iSp).SysPara.S_PRM_TCPIP_IP_ADDRESS1.ToString & "." & _
                                            FromPro.Spindle(iSp).SysPara.S_PRM_TCPIP_IP_ADDRESS2.ToString & "." & _
                                            FromPro.Spindle(iSp).SysPara.S_PRM_TCPIP_IP_ADDRESS3.ToString, _
                                            ToPro.Spindle(iSp).SysPara.S_PRM_TCPIP_IP_ADDRESS0.ToString & "." & _
                                            ToPro.Spindle(iSp).SysPara.S_PRM_TCPIP_IP_ADDRESS1.ToString & "." & _
                                            ToPro.Spindle(iSp).SysPara.S_PRM_TCPIP_IP_ADDRESS2.ToString & "." & _
                                            ToPro.Spindle(iSp).SysPara.S_PRM_TCPIP_IP_ADDRESS3.ToString, Pidx)
            End If


            ' The flag must be reset here. Without the reset, an address difference would leave it
            ' False and the mask would be reported even when its parts match.
            RESULT_Verify = True
            If ToPro.Spindle(iSp).SysPara.S_PRM_TCPIP_SUB_NET_MASK0 <> FromPro.Spindle(iSp).SysPara.S_PRM_TCPIP_SUB_NET_MASK0 Then RESULT_Verify = False
            If ToPro.Spindle(iSp).SysPara.S_PRM_TCPIP_SUB_NET_MASK1 <> FromPro.Spindle(iSp).SysPara.S_PRM_TCPIP_SUB_NET_MASK1 Then RESULT_Verify = False
            If ToPro.Spindle(iSp).SysPara.S_PRM_TCPIP_SUB_NET_MASK2 <> FromPro.Spindle(iSp).SysPara.S_PRM_TCPIP_SUB_NET_MASK2 Then RESULT_Verify = False
            If ToPro.Spindle(iSp).SysPara.S_PRM_TCPIP_SUB_NET_MASK3 <> FromPro.Spindle(iSp).SysPara.S_PRM_TCPIP_SUB_NET_MASK3 Then RESULT_Verify = False
            ' The mask entry is item 25 and is written only when at least one of its four parts
            ' differs.
            If RESULT_Verify = False Then
                SetVerifySysPara(iSp, 25, FromPro.Spindle(iSp).SysPara.S_PRM_TCPIP_SUB_NET_MASK0.ToString & "." & _
                                            FromPro.Spindle(iSp).SysPara.S_PRM_TCPIP_SUB_NET_MASK1.ToString & "." & _
                                            FromPro.Spindle(iSp).SysPara.S_PRM_TCPIP_SUB_NET_MASK2.ToString & "." & _
                                            FromPro.Spindle(iSp).SysPara.S_PRM_TCPIP_SUB_NET_MASK3.ToString, _
                                            ToPro.Spindle(iSp).SysPara.S_PRM_TCPIP_SUB_NET_MASK0.ToString & "." & _
                                            ToPro.Spindle(iSp).SysPara.S_PRM_TCPIP_SUB_NET_MASK1.ToString & "." & _
                                            ToPro.Spindle(iSp).SysPara.S_PRM_TCPIP_SUB_NET_MASK2.ToString & "." & _
                                            ToPro.Spindle(iSp).SysPara.S_PRM_TCPIP_SUB_NET_MASK3.ToString, Pidx)
            End If
            ' Same reset for the gateway, so its entry depends only on its own four parts.
            RESULT_Verify = True
            If ToPro.Spindle(iSp).SysPara.S_PRM_TCPIP_GATEWAY0 <> FromPro.Spindle(iSp).SysPara.S_PRM_TCPIP_GATEWAY0 Then RESULT_Verify = False
            If ToPro.Spindle(iSp).SysPara.S_PRM_TCPIP_GATEWAY1 <> FromPro.Spindle(iSp).SysPara.S_PRM_TCPIP_GATEWAY1 Then RESULT_Verify = False
            If ToPro.Spindle(iSp).SysPara.S_PRM_TCPIP_GATEWAY2 <> FromPro.Spindle(iSp).SysPara.S_PRM_TCPIP_GATEWAY2 Then RESULT_Verify = False
            If ToPro.Spindle(iSp).SysPara.S_PRM_TCPIP_GATEWAY3 <> FromPro.Spindle(iSp).SysPara.S_PRM_TCPIP_GATEWAY3 Then RESULT_Verify = False
            If RESULT_Verify = False Then
                ' The gateway entry is item 26, built in the same dotted From-then-To form.
                SetVerifySysPara(iSp, 26, FromPro.Spindle(iSp).SysPara.S_PRM_TCPIP_GATEWAY0.ToString & "." & _
                                            FromPro.Spindle(iSp).SysPara.S_PRM_TCPIP_GATEWAY1.ToString & "." & _
                                            FromPro.Spindle(iSp).SysPara.S_PRM_TCPIP_GATEWAY2.ToString & "." & _
                                            FromPro.Spindle(iSp).SysPara.S_PRM_TCPIP_GATEWAY3.ToString, _
                                            ToPro.Spindle(iSp).SysPara.S_PRM_TCPIP_GATEWAY0.ToString & "." & _
                                            ToPro.Spindle(iSp).SysPara.S_PRM_TCPIP_GATEWAY1.ToString & "." & _
                                            ToPro.Spindle(iSp).SysPara.S_PRM_TCPIP_GATEWAY2.ToString & "." & _
                                            ToPro.Spindle(iSp).SysPara.S_PRM_TCPIP_GATEWAY3.ToString, Pidx)
            End If

            ' The TCPIP alive time is compared raw and shown as a whole number, item 27.
            If ToPro.Spindle(iSp).SysPara.S_PRM_TCPIP_ALIVE_TIME <> FromPro.Spindle(iSp).SysPara.S_PRM_TCPIP_ALIVE_TIME Then SetVerifySysPara(iSp, 27, Format(FromPro.Spindle(iSp).SysPara.S_PRM_TCPIP_ALIVE_TIME, "0"), Format(ToPro.Spindle(iSp).SysPara.S_PRM_TCPIP_ALIVE_TIME, "0"), Pidx)

            'RS485
            If ToPro.Spindle(iSp).SysPara.S_PRM_MULTISPINDLE <> FromPro.Spindle(iSp).SysPara.S_PRM_MULTISPINDLE Then SetVerifySysPara(iSp, 28, Format(FromPro.Spindle(iSp).SysPara.S_PRM_MULTISPINDLE - 1, "0"), Format(ToPro.Spindle(iSp).SysPara.S_PRM_MULTISPINDLE - 1, "0"), Pidx)
            ' The sync items 62 to 64 are shown as whole numbers; only the sync time, item 65, is
            ' scaled by ten.
            If ToPro.Spindle(iSp).SysPara.S_PRM_MLT_SYNC_TIGHTENING <> FromPro.Spindle(iSp).SysPara.S_PRM_MLT_SYNC_TIGHTENING Then SetVerifySysPara(iSp, 62, Format(FromPro.Spindle(iSp).SysPara.S_PRM_MLT_SYNC_TIGHTENING, "0"), Format(ToPro.Spindle(iSp).SysPara.S_PRM_MLT_SYNC_TIGHTENING, "0"), Pidx)
            If ToPro.Spindle(iSp).SysPara.S_PRM_MLT_SYNC_LOOSENING <> FromPro.Spindle(iSp).SysPara.S_PRM_MLT_SYNC_LOOSENING Then SetVerifySysPara(iSp, 63, Format(FromPro.Spindle(iSp).SysPara.S_PRM_MLT_SYNC_LOOSENING, "0"), Format(ToPro.Spindle(iSp).SysPara.S_PRM_MLT_SYNC_LOOSENING, "0"), Pidx)
            If ToPro.Spindle(iSp).SysPara.S_PRM_MLT_SYNC_CONTINUE <> FromPro.Spindle(iSp).SysPara.S_PRM_MLT_SYNC_CONTINUE Then SetVerifySysPara(iSp, 64, Format(FromPro.Spindle(iSp).SysPara.S_PRM_MLT_SYNC_CONTINUE, "0"), Format(ToPro.Spindle(iSp).SysPara.S_PRM_MLT_SYNC_CONTINUE, "0"), Pidx)
            ' Sync time, judge output time and the other values divided by 10 below are stored in
            ' tenths, so 15 shows as "1.5".
            If ToPro.Spindle(iSp).SysPara.S_PRM_MLT_SYNC_TIME <> FromPro.Spindle(iSp).SysPara.S_PRM_MLT_SYNC_TIME Then SetVerifySysPara(iSp, 65, Format(FromPro.Spindle(iSp).SysPara.S_PRM_MLT_SYNC_TIME / 10, "0.0"), Format(ToPro.Spindle(iSp).SysPara.S_PRM_MLT_SYNC_TIME / 10, "0.0"), Pidx)

            ' Item 29. Example: a stored 15 against 20 is written as "1.5" to "2.0".
            If ToPro.Spindle(iSp).SysPara.S_PRM_JUDGE_OUT_TIME <> FromPro.Spindle(iSp).SysPara.S_PRM_JUDGE_OUT_TIME Then SetVerifySysPara(iSp, 29, Format(FromPro.Spindle(iSp).SysPara.S_PRM_JUDGE_OUT_TIME / 10, "0.0"), Format(ToPro.Spindle(iSp).SysPara.S_PRM_JUDGE_OUT_TIME / 10, "0.0"), Pidx)

            ' Buzzer select is 30, the tool rotation switch select 66 and the tool switch select
            ' 31. The numbers follow no field order, so new items must take unused keys rather
            ' than the next number in code.
            If ToPro.Spindle(iSp).SysPara.S_PRM_BUZZER_SELECT <> FromPro.Spindle(iSp).SysPara.S_PRM_BUZZER_SELECT Then SetVerifySysPara(iSp, 30, Format(FromPro.Spindle(iSp).SysPara.S_PRM_BUZZER_SELECT, "0"), Format(ToPro.Spindle(iSp).SysPara.S_PRM_BUZZER_SELECT, "0"), Pidx)
            If ToPro.Spindle(iSp).SysPara.S_PRM_TOOL_ROTATION_SW_SELECT <> FromPro.Spindle(iSp).SysPara.S_PRM_TOOL_ROTATION_SW_SELECT Then SetVerifySysPara(iSp, 66, Format(FromPro.Spindle(iSp).SysPara.S_PRM_TOOL_ROTATION_SW_SELECT, "0"), Format(ToPro.Spindle(iSp).SysPara.S_PRM_TOOL_ROTATION_SW_SELECT, "0"), Pidx)
            If ToPro.Spindle(iSp).SysPara.S_PRM_TOOL_SW_SELECT <> FromPro.Spindle(iSp).SysPara.S_PRM_TOOL_SW_SELECT Then SetVerifySysPara(iSp, 31, Format(FromPro.Spindle(iSp).SysPara.S_PRM_TOOL_SW_SELECT, "0"), Format(ToPro.Spindle(iSp).SysPara.S_PRM_TOOL_SW_SELECT, "0"), Pidx)

            ' Items 68 and 69 are compared only when isOverType6_2 holds for ToPro; FromPro's type
            ' is not consulted.
            If isOverType6_2(ToPro, iSp) = True Then
                ' The start off delay is in tenths, so 25 shows as "2.5".
                If ToPro.Spindle(iSp).SysPara.S_PRM_START_OFF_DELAY_TIME <> FromPro.Spindle(iSp).SysPara.S_PRM_START_OFF_DELAY_TIME Then SetVerifySysPara(iSp, 68, Format(FromPro.Spindle(iSp).SysPara.S_PRM_START_OFF_DELAY_TIME / 10, "0.0"), Format(ToPro.Spindle(iSp).SysPara.S_PRM_START_OFF_DELAY_TIME / 10, "0.0"), Pidx)
                ' Item 69, shown raw. Like item 68, it is compared only when isOverType6_2 holds
                ' for ToPro.
                If ToPro.Spindle(iSp).SysPara.S_PRM_TOOL_CYCLE_COUNT_MONITOR <> FromPro.Spindle(iSp).SysPara.S_PRM_TOOL_CYCLE_COUNT_MONITOR Then SetVerifySysPara(iSp, 69, Format(FromPro.Spindle(iSp).SysPara.S_PRM_TOOL_CYCLE_COUNT_MONITOR, "0"), Format(ToPro.Spindle(iSp).SysPara.S_PRM_TOOL_CYCLE_COUNT_MONITOR, "0"), Pidx)
            End If
            'TCU_Handy2000用に追加
            If ToPro.ControllerType = Enum_ControllerType.Handy2000CordLess Then
                ' The cordless-only system items are numbered 70 to 90.
                If ToPro.Spindle(iSp).SysPara.S_PRM_DISPLAY_OFF_TIME <> FromPro.Spindle(iSp).SysPara.S_PRM_DISPLAY_OFF_TIME Then SetVerifySysPara(iSp, 70, Format(FromPro.Spindle(iSp).SysPara.S_PRM_DISPLAY_OFF_TIME / 10, "0.0"), Format(ToPro.Spindle(iSp).SysPara.S_PRM_DISPLAY_OFF_TIME / 10, "0.0"), Pidx)
                ' The power off time is item 71 and is shown raw, unlike the display off time just
                ' before it, which is scaled by ten.
                If ToPro.Spindle(iSp).SysPara.S_PRM_POWER_OFF_TIME <> FromPro.Spindle(iSp).SysPara.S_PRM_POWER_OFF_TIME Then SetVerifySysPara(iSp, 71, Format(FromPro.Spindle(iSp).SysPara.S_PRM_POWER_OFF_TIME, "0"), Format(ToPro.Spindle(iSp).SysPara.S_PRM_POWER_OFF_TIME, "0"), Pidx)
                ' The alarm level is in tenths, so 36 shows as "3.6". The error level after it,
                ' item 73, is shown raw.
                If ToPro.Spindle(iSp).SysPara.S_PRM_BATTERY_ALARM_LEVEL <> FromPro.Spindle(iSp).SysPara.S_PRM_BATTERY_ALARM_LEVEL Then SetVerifySysPara(iSp, 72, Format(FromPro.Spindle(iSp).SysPara.S_PRM_BATTERY_ALARM_LEVEL / 10, "0.0"), Format(ToPro.Spindle(iSp).SysPara.S_PRM_BATTERY_ALARM_LEVEL / 10, "0.0"), Pidx)
                If ToPro.Spindle(iSp).SysPara.S_PRM_BATTERY_ERROR_LEVEL <> FromPro.Spindle(iSp).SysPara.S_PRM_BATTERY_ERROR_LEVEL Then SetVerifySysPara(iSp, 73, Format(FromPro.Spindle(iSp).SysPara.S_PRM_BATTERY_ERROR_LEVEL, "0"), Format(ToPro.Spindle(iSp).SysPara.S_PRM_BATTERY_ERROR_LEVEL, "0"), Pidx)
                ' S_PRM_WIRELESS_CHANNEL is read at index 15 - i, from index 15 down to index 1.
                ' The string therefore needs at least 16 digit characters, and index 0 is not
                ' compared. Index 15 is item 74 and index 1 is item 88.
                For i = 0 To 14
                    ' As in the dip switch loops, CInt runs only on characters that differ, so a
                    ' non-digit character that is the same on both sides is never converted.
                    If ToPro.Spindle(iSp).SysPara.S_PRM_WIRELESS_CHANNEL.Substring(15 - i, 1) <> FromPro.Spindle(iSp).SysPara.S_PRM_WIRELESS_CHANNEL.Substring(15 - i, 1) Then SetVerifySysPara(iSp, 74 + i, Format(CInt(FromPro.Spindle(iSp).SysPara.S_PRM_WIRELESS_CHANNEL.Substring(15 - i, 1)), "0"), Format(CInt(ToPro.Spindle(iSp).SysPara.S_PRM_WIRELESS_CHANNEL.Substring(15 - i, 1)), "0"), Pidx)
                Next i
                ' The TX power and comm error select follow the channel digits as items 89 and 90.
                ' This closes the cordless-only range that starts at 70.
                If ToPro.Spindle(iSp).SysPara.S_PRM_WIRELESS_TX_POWER <> FromPro.Spindle(iSp).SysPara.S_PRM_WIRELESS_TX_POWER Then SetVerifySysPara(iSp, 89, Format(FromPro.Spindle(iSp).SysPara.S_PRM_WIRELESS_TX_POWER, "0"), Format(ToPro.Spindle(iSp).SysPara.S_PRM_WIRELESS_TX_POWER, "0"), Pidx)
                If ToPro.Spindle(iSp).SysPara.S_PRM_WIRELESS_COMM_ERROR_SELECT <> FromPro.Spindle(iSp).SysPara.S_PRM_WIRELESS_COMM_ERROR_SELECT Then SetVerifySysPara(iSp, 90, Format(FromPro.Spindle(iSp).SysPara.S_PRM_WIRELESS_COMM_ERROR_SELECT, "0"), Format(ToPro.Spindle(iSp).SysPara.S_PRM_WIRELESS_COMM_ERROR_SELECT, "0"), Pidx)
            End If


            'TraceArm
            If ToPro.Spindle(iSp).TraceArmSysPara.S_PRM_TABLE_SELECT <> FromPro.Spindle(iSp).TraceArmSysPara.S_PRM_TABLE_SELECT Then SetVerifyTraceArmSysPara(iSp, 1, Format(FromPro.Spindle(iSp).TraceArmSysPara.S_PRM_TABLE_SELECT, "0"), Format(ToPro.Spindle(iSp).TraceArmSysPara.S_PRM_TABLE_SELECT, "0"), Pidx)
            ' The TraceArm system parameters are items 1 to 11 in their own list. They are
            ' compared for every spindle whatever its type or controller, and shown as whole
            ' numbers.
            If ToPro.Spindle(iSp).TraceArmSysPara.S_PRM_LENGTH1 <> FromPro.Spindle(iSp).TraceArmSysPara.S_PRM_LENGTH1 Then SetVerifyTraceArmSysPara(iSp, 2, Format(FromPro.Spindle(iSp).TraceArmSysPara.S_PRM_LENGTH1, "0"), Format(ToPro.Spindle(iSp).TraceArmSysPara.S_PRM_LENGTH1, "0"), Pidx)
            If ToPro.Spindle(iSp).TraceArmSysPara.S_PRM_LENGTH2 <> FromPro.Spindle(iSp).TraceArmSysPara.S_PRM_LENGTH2 Then SetVerifyTraceArmSysPara(iSp, 3, Format(FromPro.Spindle(iSp).TraceArmSysPara.S_PRM_LENGTH2, "0"), Format(ToPro.Spindle(iSp).TraceArmSysPara.S_PRM_LENGTH2, "0"), Pidx)
            If ToPro.Spindle(iSp).TraceArmSysPara.S_PRM_LENGTH2_OFFSET <> FromPro.Spindle(iSp).TraceArmSysPara.S_PRM_LENGTH2_OFFSET Then SetVerifyTraceArmSysPara(iSp, 4, Format(FromPro.Spindle(iSp).TraceArmSysPara.S_PRM_LENGTH2_OFFSET, "0"), Format(ToPro.Spindle(iSp).TraceArmSysPara.S_PRM_LENGTH2_OFFSET, "0"), Pidx)
            If ToPro.Spindle(iSp).TraceArmSysPara.S_PRM_ARM_TYPE <> FromPro.Spindle(iSp).TraceArmSysPara.S_PRM_ARM_TYPE Then SetVerifyTraceArmSysPara(iSp, 5, Format(FromPro.Spindle(iSp).TraceArmSysPara.S_PRM_ARM_TYPE, "0"), Format(ToPro.Spindle(iSp).TraceArmSysPara.S_PRM_ARM_TYPE, "0"), Pidx)
            If ToPro.Spindle(iSp).TraceArmSysPara.S_PRM_X_LEAD <> FromPro.Spindle(iSp).TraceArmSysPara.S_PRM_X_LEAD Then SetVerifyTraceArmSysPara(iSp, 6, Format(FromPro.Spindle(iSp).TraceArmSysPara.S_PRM_X_LEAD, "0"), Format(ToPro.Spindle(iSp).TraceArmSysPara.S_PRM_X_LEAD, "0"), Pidx)
            If ToPro.Spindle(iSp).TraceArmSysPara.S_PRM_Y_LEAD <> FromPro.Spindle(iSp).TraceArmSysPara.S_PRM_Y_LEAD Then SetVerifyTraceArmSysPara(iSp, 7, Format(FromPro.Spindle(iSp).TraceArmSysPara.S_PRM_Y_LEAD, "0"), Format(ToPro.Spindle(iSp).TraceArmSysPara.S_PRM_Y_LEAD, "0"), Pidx)
            If ToPro.Spindle(iSp).TraceArmSysPara.S_PRM_Z_LEAD <> FromPro.Spindle(iSp).TraceArmSysPara.S_PRM_Z_LEAD Then SetVerifyTraceArmSysPara(iSp, 8, Format(FromPro.Spindle(iSp).TraceArmSysPara.S_PRM_Z_LEAD, "0"), Format(ToPro.Spindle(iSp).TraceArmSysPara.S_PRM_Z_LEAD, "0"), Pidx)
            If ToPro.Spindle(iSp).TraceArmSysPara.S_PRM_X_PULS <> FromPro.Spindle(iSp).TraceArmSysPara.S_PRM_X_PULS Then SetVerifyTraceArmSysPara(iSp, 9, Format(FromPro.Spindle(iSp).TraceArmSysPara.S_PRM_X_PULS, "0"), Format(ToPro.Spindle(iSp).TraceArmSysPara.S_PRM_X_PULS, "0"), Pidx)
            If ToPro.Spindle(iSp).TraceArmSysPara.S_PRM_Y_PULS <> FromPro.Spindle(iSp).TraceArmSysPara.S_PRM_Y_PULS Then SetVerifyTraceArmSysPara(iSp, 10, Format(FromPro.Spindle(iSp).TraceArmSysPara.S_PRM_Y_PULS, "0"), Format(ToPro.Spindle(iSp).TraceArmSysPara.S_PRM_Y_PULS, "0"), Pidx)
            If ToPro.Spindle(iSp).TraceArmSysPara.S_PRM_Z_PULS <> FromPro.Spindle(iSp).TraceArmSysPara.S_PRM_Z_PULS Then SetVerifyTraceArmSysPara(iSp, 11, Format(FromPro.Spindle(iSp).TraceArmSysPara.S_PRM_Z_PULS, "0"), Format(ToPro.Spindle(iSp).TraceArmSysPara.S_PRM_Z_PULS, "0"), Pidx)

            ' Called with the whole projects and no spindle index, once for each TYPE_L spindle.
            If ToPro.Spindle(iSp).Type = DEF_SP_TYPE_HG Then
                Call CheckSTraySettings(ToPro, FromPro, Pidx)
            End If

            'ToolLedアサイン
            If ToPro.Spindle(iSp).ToolLedAssign.S_PRM_TOOL_CW_LED.Color <> FromPro.Spindle(iSp).ToolLedAssign.S_PRM_TOOL_CW_LED.Color Then Call SetVerifyToolLedAssign(iSp, 1, Format(CInt(FromPro.Spindle(iSp).ToolLedAssign.S_PRM_TOOL_CW_LED.Color), "0"), Format(CInt(ToPro.Spindle(iSp).ToolLedAssign.S_PRM_TOOL_CW_LED.Color), "0"), Pidx)
            ' LED items come in Color and Flash pairs: the k-th LED in this list gets Color as
            ' item 2k - 1 and Flash as 2k. CW is 1 and 2, and POS_INVALID is 37 and 38. CInt turns
            ' each value into its number before Format, so the report shows numeric codes.
            If ToPro.Spindle(iSp).ToolLedAssign.S_PRM_TOOL_CW_LED.Flash <> FromPro.Spindle(iSp).ToolLedAssign.S_PRM_TOOL_CW_LED.Flash Then Call SetVerifyToolLedAssign(iSp, 2, Format(CInt(FromPro.Spindle(iSp).ToolLedAssign.S_PRM_TOOL_CW_LED.Flash), "0"), Format(CInt(ToPro.Spindle(iSp).ToolLedAssign.S_PRM_TOOL_CW_LED.Flash), "0"), Pidx)
            If ToPro.Spindle(iSp).ToolLedAssign.S_PRM_TOOL_CCW_LED.Color <> FromPro.Spindle(iSp).ToolLedAssign.S_PRM_TOOL_CCW_LED.Color Then Call SetVerifyToolLedAssign(iSp, 3, Format(CInt(FromPro.Spindle(iSp).ToolLedAssign.S_PRM_TOOL_CCW_LED.Color), "0"), Format(CInt(ToPro.Spindle(iSp).ToolLedAssign.S_PRM_TOOL_CCW_LED.Color), "0"), Pidx)
            If ToPro.Spindle(iSp).ToolLedAssign.S_PRM_TOOL_CCW_LED.Flash <> FromPro.Spindle(iSp).ToolLedAssign.S_PRM_TOOL_CCW_LED.Flash Then Call SetVerifyToolLedAssign(iSp, 4, Format(CInt(FromPro.Spindle(iSp).ToolLedAssign.S_PRM_TOOL_CCW_LED.Flash), "0"), Format(CInt(ToPro.Spindle(iSp).ToolLedAssign.S_PRM_TOOL_CCW_LED.Flash), "0"), Pidx)
            If ToPro.Spindle(iSp).ToolLedAssign.S_PRM_SYS_ERROR_LED.Color <> FromPro.Spindle(iSp).ToolLedAssign.S_PRM_SYS_ERROR_LED.Color Then Call SetVerifyToolLedAssign(iSp, 5, Format(CInt(FromPro.Spindle(iSp).ToolLedAssign.S_PRM_SYS_ERROR_LED.Color), "0"), Format(CInt(ToPro.Spindle(iSp).ToolLedAssign.S_PRM_SYS_ERROR_LED.Color), "0"), Pidx)
            If ToPro.Spindle(iSp).ToolLedAssign.S_PRM_SYS_ERROR_LED.Flash <> FromPro.Spindle(iSp).ToolLedAssign.S_PRM_SYS_ERROR_LED.Flash Then Call SetVerifyToolLedAssign(iSp, 6, Format(CInt(FromPro.Spindle(iSp).ToolLedAssign.S_PRM_SYS_ERROR_LED.Flash), "0"), Format(CInt(ToPro.Spindle(iSp).ToolLedAssign.S_PRM_SYS_ERROR_LED.Flash), "0"), Pidx)
            If ToPro.Spindle(iSp).ToolLedAssign.S_PRM_RESET_LED.Color <> FromPro.Spindle(iSp).ToolLedAssign.S_PRM_RESET_LED.Color Then Call SetVerifyToolLedAssign(iSp, 7, Format(CInt(FromPro.Spindle(iSp).ToolLedAssign.S_PRM_RESET_LED.Color), "0"), Format(CInt(ToPro.Spindle(iSp).ToolLedAssign.S_PRM_RESET_LED.Color), "0"), Pidx)
            If ToPro.Spindle(iSp).ToolLedAssign.S_PRM_RESET_LED.Flash <> FromPro.Spindle(iSp).ToolLedAssign.S_PRM_RESET_LED.Flash Then Call SetVerifyToolLedAssign(iSp, 8, Format(CInt(FromPro.Spindle(iSp).ToolLedAssign.S_PRM_RESET_LED.Flash), "0"), Format(CInt(ToPro.Spindle(iSp).ToolLedAssign.S_PRM_RESET_LED.Flash), "0"), Pidx)
            If ToPro.Spindle(iSp).ToolLedAssign.S_PRM_OK_LED.Color <> FromPro.Spindle(iSp).ToolLedAssign.S_PRM_OK_LED.Color Then Call SetVerifyToolLedAssign(iSp, 9, Format(CInt(FromPro.Spindle(iSp).ToolLedAssign.S_PRM_OK_LED.Color), "0"), Format(CInt(ToPro.Spindle(iSp).ToolLedAssign.S_PRM_OK_LED.Color), "0"), Pidx)
            If ToPro.Spindle(iSp).ToolLedAssign.S_PRM_OK_LED.Flash <> FromPro.Spindle(iSp).ToolLedAssign.S_PRM_OK_LED.Flash Then Call SetVerifyToolLedAssign(iSp, 10, Format(CInt(FromPro.Spindle(iSp).ToolLedAssign.S_PRM_OK_LED.Flash), "0"), Format(CInt(ToPro.Spindle(iSp).ToolLedAssign.S_PRM_OK_LED.Flash), "0"), Pidx)
            If ToPro.Spindle(iSp).ToolLedAssign.S_PRM_HIGH_NG_LED.Color <> FromPro.Spindle(iSp).ToolLedAssign.S_PRM_HIGH_NG_LED.Color Then Call SetVerifyToolLedAssign(iSp, 11, Format(CInt(FromPro.Spindle(iSp).ToolLedAssign.S_PRM_HIGH_NG_LED.Color), "0"), Format(CInt(ToPro.Spindle(iSp).ToolLedAssign.S_PRM_HIGH_NG_LED.Color), "0"), Pidx)
            If ToPro.Spindle(iSp).ToolLedAssign.S_PRM_HIGH_NG_LED.Flash <> FromPro.Spindle(iSp).ToolLedAssign.S_PRM_HIGH_NG_LED.Flash Then Call SetVerifyToolLedAssign(iSp, 12, Format(CInt(FromPro.Spindle(iSp).ToolLedAssign.S_PRM_HIGH_NG_LED.Flash), "0"), Format(CInt(ToPro.Spindle(iSp).ToolLedAssign.S_PRM_HIGH_NG_LED.Flash), "0"), Pidx)
            If ToPro.Spindle(iSp).ToolLedAssign.S_PRM_LOW_NG_LED.Color <> FromPro.Spindle(iSp).ToolLedAssign.S_PRM_LOW_NG_LED.Color Then Call SetVerifyToolLedAssign(iSp, 13, Format(CInt(FromPro.Spindle(iSp).ToolLedAssign.S_PRM_LOW_NG_LED.Color), "0"), Format(CInt(ToPro.Spindle(iSp).ToolLedAssign.S_PRM_LOW_NG_LED.Color), "0"), Pidx)
            If ToPro.Spindle(iSp).ToolLedAssign.S_PRM_LOW_NG_LED.Flash <> FromPro.Spindle(iSp).ToolLedAssign.S_PRM_LOW_NG_LED.Flash Then Call SetVerifyToolLedAssign(iSp, 14, Format(CInt(FromPro.Spindle(iSp).ToolLedAssign.S_PRM_LOW_NG_LED.Flash), "0"), Format(CInt(ToPro.Spindle(iSp).ToolLedAssign.S_PRM_LOW_NG_LED.Flash), "0"), Pidx)
            If ToPro.Spindle(iSp).ToolLedAssign.S_PRM_JOB_OK_LED.Color <> FromPro.Spindle(iSp).ToolLedAssign.S_PRM_JOB_OK_LED.Color Then Call SetVerifyToolLedAssign(iSp, 15, Format(CInt(FromPro.Spindle(iSp).ToolLedAssign.S_PRM_JOB_OK_LED.Color), "0"), Format(CInt(ToPro.Spindle(iSp).ToolLedAssign.S_PRM_JOB_OK_LED.Color), "0"), Pidx)
            If ToPro.Spindle(iSp).ToolLedAssign.S_PRM_JOB_OK_LED.Flash <> FromPro.Spindle(iSp).ToolLedAssign.S_PRM_JOB_OK_LED.Flash Then Call SetVerifyToolLedAssign(iSp, 16, Format(CInt(FromPro.Spindle(iSp).ToolLedAssign.S_PRM_JOB_OK_LED.Flash), "0"), Format(CInt(ToPro.Spindle(iSp).ToolLedAssign.S_PRM_JOB_OK_LED.Flash), "0"), Pidx)
            If ToPro.Spindle(iSp).ToolLedAssign.S_PRM_JOB_NG_LED.Color <> FromPro.Spindle(iSp).ToolLedAssign.S_PRM_JOB_NG_LED.Color Then Call SetVerifyToolLedAssign(iSp, 17, Format(CInt(FromPro.Spindle(iSp).ToolLedAssign.S_PRM_JOB_NG_LED.Color), "0"), Format(CInt(ToPro.Spindle(iSp).ToolLedAssign.S_PRM_JOB_NG_LED.Color), "0"), Pidx)
            If ToPro.Spindle(iSp).ToolLedAssign.S_PRM_JOB_NG_LED.Flash <> FromPro.Spindle(iSp).ToolLedAssign.S_PRM_JOB_NG_LED.Flash Then Call SetVerifyToolLedAssign(iSp, 18, Format(CInt(FromPro.Spindle(iSp).ToolLedAssign.S_PRM_JOB_NG_LED.Flash), "0"), Format(CInt(ToPro.Spindle(iSp).ToolLedAssign.S_PRM_JOB_NG_LED.Flash), "0"), Pidx)
            If ToPro.Spindle(iSp).ToolLedAssign.S_PRM_NX_OK_LED.Color <> FromPro.Spindle(iSp).ToolLedAssign.S_PRM_NX_OK_LED.Color Then Call SetVerifyToolLedAssign(iSp, 19, Format(CInt(FromPro.Spindle(iSp).ToolLedAssign.S_PRM_NX_OK_LED.Color), "0"), Format(CInt(ToPro.Spindle(iSp).ToolLedAssign.S_PRM_NX_OK_LED.Color), "0"), Pidx)
            If ToPro.Spindle(iSp).ToolLedAssign.S_PRM_NX_OK_LED.Flash <> FromPro.Spindle(iSp).ToolLedAssign.S_PRM_NX_OK_LED.Flash Then Call SetVerifyToolLedAssign(iSp, 20, Format(CInt(FromPro.Spindle(iSp).ToolLedAssign.S_PRM_NX_OK_LED.Flash), "0"), Format(CInt(ToPro.Spindle(iSp).ToolLedAssign.S_PRM_NX_OK_LED.Flash), "0"), Pidx)
            If ToPro.Spindle(iSp).ToolLedAssign.S_PRM_NX_NG_LED.Color <> FromPro.Spindle(iSp).ToolLedAssign.S_PRM_NX_NG_LED.Color Then Call SetVerifyToolLedAssign(iSp, 21, Format(CInt(FromPro.Spindle(iSp).ToolLedAssign.S_PRM_NX_NG_LED.Color), "0"), Format(CInt(ToPro.Spindle(iSp).ToolLedAssign.S_PRM_NX_NG_LED.Color), "0"), Pidx)
            If ToPro.Spindle(iSp).ToolLedAssign.S_PRM_NX_NG_LED.Flash <> FromPro.Spindle(iSp).ToolLedAssign.S_PRM_NX_NG_LED.Flash Then Call SetVerifyToolLedAssign(iSp, 22, Format(CInt(FromPro.Spindle(iSp).ToolLedAssign.S_PRM_NX_NG_LED.Flash), "0"), Format(CInt(ToPro.Spindle(iSp).ToolLedAssign.S_PRM_NX_NG_LED.Flash), "0"), Pidx)
            If ToPro.Spindle(iSp).ToolLedAssign.S_PRM_LOCK_LED.Color <> FromPro.Spindle(iSp).ToolLedAssign.S_PRM_LOCK_LED.Color Then Call SetVerifyToolLedAssign(iSp, 23, Format(CInt(FromPro.Spindle(iSp).ToolLedAssign.S_PRM_LOCK_LED.Color), "0"), Format(CInt(ToPro.Spindle(iSp).ToolLedAssign.S_PRM_LOCK_LED.Color), "0"), Pidx)
            If ToPro.Spindle(iSp).ToolLedAssign.S_PRM_LOCK_LED.Flash <> FromPro.Spindle(iSp).ToolLedAssign.S_PRM_LOCK_LED.Flash Then Call SetVerifyToolLedAssign(iSp, 24, Format(CInt(FromPro.Spindle(iSp).ToolLedAssign.S_PRM_LOCK_LED.Flash), "0"), Format(CInt(ToPro.Spindle(iSp).ToolLedAssign.S_PRM_LOCK_LED.Flash), "0"), Pidx)
            If ToPro.Spindle(iSp).ToolLedAssign.S_PRM_TOOL_LOCK_LED.Color <> FromPro.Spindle(iSp).ToolLedAssign.S_PRM_TOOL_LOCK_LED.Color Then Call SetVerifyToolLedAssign(iSp, 25, Format(CInt(FromPro.Spindle(iSp).ToolLedAssign.S_PRM_TOOL_LOCK_LED.Color), "0"), Format(CInt(ToPro.Spindle(iSp).ToolLedAssign.S_PRM_TOOL_LOCK_LED.Color), "0"), Pidx)
            If ToPro.Spindle(iSp).ToolLedAssign.S_PRM_TOOL_LOCK_LED.Flash <> FromPro.Spindle(iSp).ToolLedAssign.S_PRM_TOOL_LOCK_LED.Flash Then Call SetVerifyToolLedAssign(iSp, 26, Format(CInt(FromPro.Spindle(iSp).ToolLedAssign.S_PRM_TOOL_LOCK_LED.Flash), "0"), Format(CInt(ToPro.Spindle(iSp).ToolLedAssign.S_PRM_TOOL_LOCK_LED.Flash), "0"), Pidx)
            If ToPro.Spindle(iSp).ToolLedAssign.S_PRM_CH_INVALID_LED.Color <> FromPro.Spindle(iSp).ToolLedAssign.S_PRM_CH_INVALID_LED.Color Then Call SetVerifyToolLedAssign(iSp, 27, Format(CInt(FromPro.Spindle(iSp).ToolLedAssign.S_PRM_CH_INVALID_LED.Color), "0"), Format(CInt(ToPro.Spindle(iSp).ToolLedAssign.S_PRM_CH_INVALID_LED.Color), "0"), Pidx)
            If ToPro.Spindle(iSp).ToolLedAssign.S_PRM_CH_INVALID_LED.Flash <> FromPro.Spindle(iSp).ToolLedAssign.S_PRM_CH_INVALID_LED.Flash Then Call SetVerifyToolLedAssign(iSp, 28, Format(CInt(FromPro.Spindle(iSp).ToolLedAssign.S_PRM_CH_INVALID_LED.Flash), "0"), Format(CInt(ToPro.Spindle(iSp).ToolLedAssign.S_PRM_CH_INVALID_LED.Flash), "0"), Pidx)
            If ToPro.Spindle(iSp).ToolLedAssign.S_PRM_JOB_INVALID_LED.Color <> FromPro.Spindle(iSp).ToolLedAssign.S_PRM_JOB_INVALID_LED.Color Then Call SetVerifyToolLedAssign(iSp, 29, Format(CInt(FromPro.Spindle(iSp).ToolLedAssign.S_PRM_JOB_INVALID_LED.Color), "0"), Format(CInt(ToPro.Spindle(iSp).ToolLedAssign.S_PRM_JOB_INVALID_LED.Color), "0"), Pidx)
            If ToPro.Spindle(iSp).ToolLedAssign.S_PRM_JOB_INVALID_LED.Flash <> FromPro.Spindle(iSp).ToolLedAssign.S_PRM_JOB_INVALID_LED.Flash Then Call SetVerifyToolLedAssign(iSp, 30, Format(CInt(FromPro.Spindle(iSp).ToolLedAssign.S_PRM_JOB_INVALID_LED.Flash), "0"), Format(CInt(ToPro.Spindle(iSp).ToolLedAssign.S_PRM_JOB_INVALID_LED.Flash), "0"), Pidx)
            If ToPro.Spindle(iSp).ToolLedAssign.S_PRM_ID_INVALID_LED.Color <> FromPro.Spindle(iSp).ToolLedAssign.S_PRM_ID_INVALID_LED.Color Then Call SetVerifyToolLedAssign(iSp, 31, Format(CInt(FromPro.Spindle(iSp).ToolLedAssign.S_PRM_ID_INVALID_LED.Color), "0"), Format(CInt(ToPro.Spindle(iSp).ToolLedAssign.S_PRM_ID_INVALID_LED.Color), "0"), Pidx)
            If ToPro.Spindle(iSp).ToolLedAssign.S_PRM_ID_INVALID_LED.Flash <> FromPro.Spindle(iSp).ToolLedAssign.S_PRM_ID_INVALID_LED.Flash Then Call SetVerifyToolLedAssign(iSp, 32, Format(CInt(FromPro.Spindle(iSp).ToolLedAssign.S_PRM_ID_INVALID_LED.Flash), "0"), Format(CInt(ToPro.Spindle(iSp).ToolLedAssign.S_PRM_ID_INVALID_LED.Flash), "0"), Pidx)
            If ToPro.Spindle(iSp).ToolLedAssign.S_PRM_TIGHTEN_INVALID_LED.Color <> FromPro.Spindle(iSp).ToolLedAssign.S_PRM_TIGHTEN_INVALID_LED.Color Then Call SetVerifyToolLedAssign(iSp, 33, Format(CInt(FromPro.Spindle(iSp).ToolLedAssign.S_PRM_TIGHTEN_INVALID_LED.Color), "0"), Format(CInt(ToPro.Spindle(iSp).ToolLedAssign.S_PRM_TIGHTEN_INVALID_LED.Color), "0"), Pidx)
            If ToPro.Spindle(iSp).ToolLedAssign.S_PRM_TIGHTEN_INVALID_LED.Flash <> FromPro.Spindle(iSp).ToolLedAssign.S_PRM_TIGHTEN_INVALID_LED.Flash Then Call SetVerifyToolLedAssign(iSp, 34, Format(CInt(FromPro.Spindle(iSp).ToolLedAssign.S_PRM_TIGHTEN_INVALID_LED.Flash), "0"), Format(CInt(ToPro.Spindle(iSp).ToolLedAssign.S_PRM_TIGHTEN_INVALID_LED.Flash), "0"), Pidx)
            If ToPro.Spindle(iSp).ToolLedAssign.S_PRM_REV_INVALID_LED.Color <> FromPro.Spindle(iSp).ToolLedAssign.S_PRM_REV_INVALID_LED.Color Then Call SetVerifyToolLedAssign(iSp, 35, Format(CInt(FromPro.Spindle(iSp).ToolLedAssign.S_PRM_REV_INVALID_LED.Color), "0"), Format(CInt(ToPro.Spindle(iSp).ToolLedAssign.S_PRM_REV_INVALID_LED.Color), "0"), Pidx)
            If ToPro.Spindle(iSp).ToolLedAssign.S_PRM_REV_INVALID_LED.Flash <> FromPro.Spindle(iSp).ToolLedAssign.S_PRM_REV_INVALID_LED.Flash Then Call SetVerifyToolLedAssign(iSp, 36, Format(CInt(FromPro.Spindle(iSp).ToolLedAssign.S_PRM_REV_INVALID_LED.Flash), "0"), Format(CInt(ToPro.Spindle(iSp).ToolLedAssign.S_PRM_REV_INVALID_LED.Flash), "0"), Pidx)
            If ToPro.Spindle(iSp).ToolLedAssign.S_PRM_POS_INVALID_LED.Color <> FromPro.Spindle(iSp).ToolLedAssign.S_PRM_POS_INVALID_LED.Color Then Call SetVerifyToolLedAssign(iSp, 37, Format(CInt(FromPro.Spindle(iSp).ToolLedAssign.S_PRM_POS_INVALID_LED.Color), "0"), Format(CInt(ToPro.Spindle(iSp).ToolLedAssign.S_PRM_POS_INVALID_LED.Color), "0"), Pidx)
            If ToPro.Spindle(iSp).ToolLedAssign.S_PRM_POS_INVALID_LED.Flash <> FromPro.Spindle(iSp).ToolLedAssign.S_PRM_POS_INVALID_LED.Flash Then Call SetVerifyToolLedAssign(iSp, 38, Format(CInt(FromPro.Spindle(iSp).ToolLedAssign.S_PRM_POS_INVALID_LED.Flash), "0"), Format(CInt(ToPro.Spindle(iSp).ToolLedAssign.S_PRM_POS_INVALID_LED.Flash), "0"), Pidx)
            ' Items 39 to 48 exist only for the cordless controller. The socket tray LED after
            ' this block keeps items 49 and 50 for every controller type.
            If ToPro.ControllerType = Enum_ControllerType.Handy2000CordLess Then
                ' The pairing continues for the cordless LEDs: WIRELESS_NOT_CONNECT is 39 and 40,
                ' BATTERY_EMPTY 41 and 42, SENDING_RESULT_DATA 43 and 44, BATTERY_ALARM 45 and 46,
                ' and UPDATING_PARAM 47 and 48.
                If ToPro.Spindle(iSp).ToolLedAssign.S_PRM_WIRELESS_NOT_CONNECT_LED.Color <> FromPro.Spindle(iSp).ToolLedAssign.S_PRM_WIRELESS_NOT_CONNECT_LED.Color Then Call SetVerifyToolLedAssign(iSp, 39, Format(CInt(FromPro.Spindle(iSp).ToolLedAssign.S_PRM_WIRELESS_NOT_CONNECT_LED.Color), "0"), Format(CInt(ToPro.Spindle(iSp).ToolLedAssign.S_PRM_WIRELESS_NOT_CONNECT_LED.Color), "0"), Pidx)
                If ToPro.Spindle(iSp).ToolLedAssign.S_PRM_WIRELESS_NOT_CONNECT_LED.Flash <> FromPro.Spindle(iSp).ToolLedAssign.S_PRM_WIRELESS_NOT_CONNECT_LED.Flash Then Call SetVerifyToolLedAssign(iSp, 40, Format(CInt(FromPro.Spindle(iSp).ToolLedAssign.S_PRM_WIRELESS_NOT_CONNECT_LED.Flash), "0"), Format(CInt(ToPro.Spindle(iSp).ToolLedAssign.S_PRM_WIRELESS_NOT_CONNECT_LED.Flash), "0"), Pidx)
                If ToPro.Spindle(iSp).ToolLedAssign.S_PRM_BATTERY_EMPTY_LED.Color <> FromPro.Spindle(iSp).ToolLedAssign.S_PRM_BATTERY_EMPTY_LED.Color Then Call SetVerifyToolLedAssign(iSp, 41, Format(CInt(FromPro.Spindle(iSp).ToolLedAssign.S_PRM_BATTERY_EMPTY_LED.Color), "0"), Format(CInt(ToPro.Spindle(iSp).ToolLedAssign.S_PRM_BATTERY_EMPTY_LED.Color), "0"), Pidx)
                If ToPro.Spindle(iSp).ToolLedAssign.S_PRM_BATTERY_EMPTY_LED.Flash <> FromPro.Spindle(iSp).ToolLedAssign.S_PRM_BATTERY_EMPTY_LED.Flash Then Call SetVerifyToolLedAssign(iSp, 42, Format(CInt(FromPro.Spindle(iSp).ToolLedAssign.S_PRM_BATTERY_EMPTY_LED.Flash), "0"), Format(CInt(ToPro.Spindle(iSp).ToolLedAssign.S_PRM_BATTERY_EMPTY_LED.Flash), "0"), Pidx)
                If ToPro.Spindle(iSp).ToolLedAssign.S_PRM_SENDING_RESULT_DATA_LED.Color <> FromPro.Spindle(iSp).ToolLedAssign.S_PRM_SENDING_RESULT_DATA_LED.Color Then Call SetVerifyToolLedAssign(iSp, 43, Format(CInt(FromPro.Spindle(iSp).ToolLedAssign.S_PRM_SENDING_RESULT_DATA_LED.Color), "0"), Format(CInt(ToPro.Spindle(iSp).ToolLedAssign.S_PRM_SENDING_RESULT_DATA_LED.Color), "0"), Pidx)
                If ToPro.Spindle(iSp).ToolLedAssign.S_PRM_SENDING_RESULT_DATA_LED.Flash <> FromPro.Spindle(iSp).ToolLedAssign.S_PRM_SENDING_RESULT_DATA_LED.Flash Then Call SetVerifyToolLedAssign(iSp, 44, Format(CInt(FromPro.Spindle(iSp).ToolLedAssign.S_PRM_SENDING_RESULT_DATA_LED.Flash), "0"), Format(CInt(ToPro.Spindle(iSp).ToolLedAssign.S_PRM_SENDING_RESULT_DATA_LED.Flash), "0"), Pidx)
                If ToPro.Spindle(iSp).ToolLedAssign.S_PRM_BATTERY_ALARM_LED.Color <> FromPro.Spindle(iSp).ToolLedAssign.S_PRM_BATTERY_ALARM_LED.Color Then Call SetVerifyToolLedAssign(iSp, 45, Format(CInt(FromPro.Spindle(iSp).ToolLedAssign.S_PRM_BATTERY_ALARM_LED.Color), "0"), Format(CInt(ToPro.Spindle(iSp).ToolLedAssign.S_PRM_BATTERY_ALARM_LED.Color), "0"), Pidx)
                If ToPro.Spindle(iSp).ToolLedAssign.S_PRM_BATTERY_ALARM_LED.Flash <> FromPro.Spindle(iSp).ToolLedAssign.S_PRM_BATTERY_ALARM_LED.Flash Then Call SetVerifyToolLedAssign(iSp, 46, Format(CInt(FromPro.Spindle(iSp).ToolLedAssign.S_PRM_BATTERY_ALARM_LED.Flash), "0"), Format(CInt(ToPro.Spindle(iSp).ToolLedAssign.S_PRM_BATTERY_ALARM_LED.Flash), "0"), Pidx)
                If ToPro.Spindle(iSp).ToolLedAssign.S_PRM_UPDATING_PARAM_LED.Color <> FromPro.Spindle(iSp).ToolLedAssign.S_PRM_UPDATING_PARAM_LED.Color Then Call SetVerifyToolLedAssign(iSp, 47, Format(CInt(FromPro.Spindle(iSp).ToolLedAssign.S_PRM_UPDATING_PARAM_LED.Color), "0"), Format(CInt(ToPro.Spindle(iSp).ToolLedAssign.S_PRM_UPDATING_PARAM_LED.Color), "0"), Pidx)
                If ToPro.Spindle(iSp).ToolLedAssign.S_PRM_UPDATING_PARAM_LED.Flash <> FromPro.Spindle(iSp).ToolLedAssign.S_PRM_UPDATING_PARAM_LED.Flash Then Call SetVerifyToolLedAssign(iSp, 48, Format(CInt(FromPro.Spindle(iSp).ToolLedAssign.S_PRM_UPDATING_PARAM_LED.Flash), "0"), Format(CInt(ToPro.Spindle(iSp).ToolLedAssign.S_PRM_UPDATING_PARAM_LED.Flash), "0"), Pidx)
            End If
            ' Socket tray Color, item 49. It is compared for every controller type, after the
            ' cordless block whether or not that block ran.
            If ToPro.Spindle(iSp).ToolLedAssign.S_PRM_SOCKET_TRAY_NOT_READY_LED.Color <> FromPro.Spindle(iSp).ToolLedAssign.S_PRM_SOCKET_TRAY_NOT_READY_LED.Color Then Call SetVerifyToolLedAssign(iSp, 49, Format(CInt(FromPro.Spindle(iSp).ToolLedAssign.S_PRM_SOCKET_TRAY_NOT_READY_LED.Color), "0"), Format(CInt(ToPro.Spindle(iSp).ToolLedAssign.S_PRM_SOCKET_TRAY_NOT_READY_LED.Color), "0"), Pidx)
            If ToPro.Spindle(iSp).ToolLedAssign.S_PRM_SOCKET_TRAY_NOT_READY_LED.Flash <> FromPro.Spindle(iSp).ToolLedAssign.S_PRM_SOCKET_TRAY_NOT_READY_LED.Flash Then Call SetVerifyToolLedAssign(iSp, 50, Format(CInt(FromPro.Spindle(iSp).ToolLedAssign.S_PRM_SOCKET_TRAY_NOT_READY_LED.Flash), "0"), Format(CInt(ToPro.Spindle(iSp).ToolLedAssign.S_PRM_SOCKET_TRAY_NOT_READY_LED.Flash), "0"), Pidx)
            '作業プログラム
            If ToPro.Spindle(iSp).Type = DEF_SP_TYPE_HG Then
                RESULT_Verify = True
                ' i is the channel number, 0 to 98, passed straight to the check and report
                ' helpers. ChUse and MuChPara must have at least 99 entries on both sides. Channel
                ' pairs that fit none of the three use branches, such as unused on both sides,
                ' write nothing.
                For i = 0 To 98
                    ' Channels 0 to 98 are checked. When both sides use a channel, its kind
                    ' decides the check: base on both sides goes to CheckProPara, and multi on
                    ' both goes to CheckMultiCh. A kind mismatch is written twice, as program item
                    ' 98 and multi item 32, with opposite texts, because the channel leaves one
                    ' list and joins the other.
                    If ToPro.Spindle(iSp).ChUse(i) = ENUM_CH_USE.CH_USE And FromPro.Spindle(iSp).ChUse(i) = ENUM_CH_USE.CH_USE Then
                        'マルチしてない作業プログラム(ベース)がMINMAXしてない時
                        If ToPro.Spindle(iSp).MuChPara(i).iChannel = PROGRAM_MULTI.MU_CH And FromPro.Spindle(iSp).MuChPara(i).iChannel = PROGRAM_MULTI.MU_CH Then
                            ' Both format sets are passed so CheckProPara can show each side's
                            ' values with that project's own display settings, taken from its
                            ' spindle 0.
                            Call CheckProPara(ToPro, FromPro, Pidx, iSp, i, iUnitKeta, strMaxMinFormat, iOriUnitKeta, strOriMaxMinFormat, iTrqRateKeta, strTrqRateMaxMinFormat, iOriTrqRateKeta, strOriTrqRateMaxMinFormat)
                            'マルチしてる作業プログラム(子)がMINMAXしてる時
                        ElseIf ToPro.Spindle(iSp).MuChPara(i).iChannel = PROGRAM_MULTI.MUlTI_CH And FromPro.Spindle(iSp).MuChPara(i).iChannel = PROGRAM_MULTI.MUlTI_CH Then
                            ' CheckMultiCh gets no format values, only the projects, Pidx and the
                            ' spindle and channel numbers. In this both-used branch, a kind other
                            ' than MU_CH or MUlTI_CH on either side matches none of the four tests
                            ' and writes nothing.
                            Call CheckMultiCh(ToPro, FromPro, Pidx, iSp, i)
                            'マルチしてない作業プログラム(ベース)がMINMAXしてる時
                        ElseIf ToPro.Spindle(iSp).MuChPara(i).iChannel = PROGRAM_MULTI.MU_CH And FromPro.Spindle(iSp).MuChPara(i).iChannel = PROGRAM_MULTI.MUlTI_CH Then
                            ' Example: To is base and From is multi. The program list shows "NO
                            ' USE" to "USE", and the multi list shows "USE" to "NO USE".
                            strFromVal = "NO USE"
                            strToVal = "USE"
                            Call SetVerifyPrg(iSp, i, 98, strFromVal, strToVal, Pidx)
                            strFromVal = "USE"
                            strToVal = "NO USE"
                            Call SetVerifyMulti(iSp, i, 32, strFromVal, strToVal, Pidx)
                            'マルチしてる作業プログラム(子)がMINMAXしてない時
                        ElseIf ToPro.Spindle(iSp).MuChPara(i).iChannel = PROGRAM_MULTI.MUlTI_CH And FromPro.Spindle(iSp).MuChPara(i).iChannel = PROGRAM_MULTI.MU_CH Then
                            ' Mirror of the branch above: To is multi and From is base. The
                            ' program list shows "USE" to "NO USE", and the multi list shows "NO
                            ' USE" to "USE".
                            strFromVal = "USE"
                            strToVal = "NO USE"
                            Call SetVerifyPrg(iSp, i, 98, strFromVal, strToVal, Pidx)
                            strFromVal = "NO USE"
                            strToVal = "USE"
                            Call SetVerifyMulti(iSp, i, 32, strFromVal, strToVal, Pidx)
                        End If
                    ElseIf ToPro.Spindle(iSp).ChUse(i) = ENUM_CH_USE.CH_USE And FromPro.Spindle(iSp).ChUse(i) = ENUM_CH_USE.CH_NOUSE Then
                        ' The channel is used only in ToPro, so ToPro's kind decides whether the
                        ' addition is written as a program entry or a multi entry.
                        If ToPro.Spindle(iSp).MuChPara(i).iChannel = PROGRAM_MULTI.MU_CH Then
                            ' Item 98 in the program list and item 32 in the multi list both serve
                            ' as the use marker. A channel newly used in ToPro therefore appears
                            ' under one key only, in the list of its ToPro kind.
                            strFromVal = "NO USE"
                            strToVal = "USE"
                            Call SetVerifyPrg(iSp, i, 98, strFromVal, strToVal, Pidx)
                        Else
                            ' The Else takes every kind other than MU_CH, not only MUlTI_CH, so
                            ' any other kind is reported in the multi list.
                            strFromVal = "NO USE"
                            strToVal = "USE"
                            Call SetVerifyMulti(iSp, i, 32, strFromVal, strToVal, Pidx)
                        End If
                    ElseIf ToPro.Spindle(iSp).ChUse(i) = ENUM_CH_USE.CH_NOUSE And FromPro.Spindle(iSp).ChUse(i) = ENUM_CH_USE.CH_USE Then
                        ' The channel is used only in FromPro, so FromPro's kind decides where the
                        ' removal is written.
                        If FromPro.Spindle(iSp).MuChPara(i).iChannel = PROGRAM_MULTI.MU_CH Then
                            ' A removed base channel is written as "USE" to "NO USE" in the
                            ' program list. None of its parameters are compared, because
                            ' CheckProPara runs only when both sides use the channel.
                            strFromVal = "USE"
                            strToVal = "NO USE"
                            Call SetVerifyPrg(iSp, i, 98, strFromVal, strToVal, Pidx)
                        Else
                            ' The same Else rule applies here: any FromPro kind other than MU_CH
                            ' sends the removal to the multi list.
                            strFromVal = "USE"
                            strToVal = "NO USE"
                            Call SetVerifyMulti(iSp, i, 32, strFromVal, strToVal, Pidx)

                        End If
                    End If
                Next i

            End If


            '----------------ジョブプログラムパラメータのチェック----------------------------
            If ToPro.Spindle(iSp).Type = DEF_SP_TYPE_HG Then
                RESULT_Verify = True
                ' JobUse must have at least 99 entries on both sides. i is the job number passed
                ' to CheckJobPara and SetVerifyJobPrm.
                For i = 0 To 98
                    ' JobUse is compared only as 1 and 0; any other value on either side matches
                    ' no branch and is skipped. Use changes are written to item 98 with a last
                    ' argument of 0.
                    If ToPro.Spindle(iSp).JobUse(i) = 1 And FromPro.Spindle(iSp).JobUse(i) = 1 Then
                        ' A job's parameters are compared only when both sides use it. A job used
                        ' on one side only gets just the use entry, with none of its parameters
                        ' listed.
                        Call CheckJobPara(ToPro, FromPro, Pidx, iSp, i)
                    ElseIf ToPro.Spindle(iSp).JobUse(i) = 1 And FromPro.Spindle(iSp).JobUse(i) = 0 Then
                        strFromVal = "NO USE"
                        strToVal = "USE"
                        ' The final argument is 0 for both use entries in this loop and in the
                        ' trace job loop below.
                        Call SetVerifyJobPrm(iSp, i, 98, strFromVal, strToVal, Pidx, 0)
                    ElseIf ToPro.Spindle(iSp).JobUse(i) = 0 And FromPro.Spindle(iSp).JobUse(i) = 1 Then
                        strFromVal = "USE"
                        strToVal = "NO USE"
                        Call SetVerifyJobPrm(iSp, i, 98, strFromVal, strToVal, Pidx, 0)
                    End If
                Next i

                '----------------トレースジョブプログラムパラメータのチェック----------------------------
                For i = 0 To 98
                    ' Same rule as job programs: only 1 and 0 are acted on, and use changes go to
                    ' item 98.
                    If ToPro.Spindle(iSp).TraceJobUse(i) = 1 And FromPro.Spindle(iSp).TraceJobUse(i) = 1 Then
                        ' CheckTraceJobPara is reached only when both sides use the trace job.
                        ' TraceJobUse also needs at least 99 entries on both sides.
                        Call CheckTraceJobPara(ToPro, FromPro, Pidx, iSp, i)
                    ElseIf ToPro.Spindle(iSp).TraceJobUse(i) = 1 And FromPro.Spindle(iSp).TraceJobUse(i) = 0 Then
                        strFromVal = "NO USE"
                        strToVal = "USE"
                        ' Use changes for trace jobs are written to item 98 through
                        ' SetVerifyTraceJobPrm, kept apart from the job program entries.
                        Call SetVerifyTraceJobPrm(iSp, i, 98, strFromVal, strToVal, Pidx, 0)
                    ElseIf ToPro.Spindle(iSp).TraceJobUse(i) = 0 And FromPro.Spindle(iSp).TraceJobUse(i) = 1 Then
                        strFromVal = "USE"
                        strToVal = "NO USE"
                        Call SetVerifyTraceJobPrm(iSp, i, 98, strFromVal, strToVal, Pidx, 0)
                    End If
                Next i
            End If

            'IOアサインパラメータ
            For i = 0 To 15
                ' Each I/O group has its own report item, and the numbers do not follow loop
                ' order. Controller in is 1, controller out 4, external in 2, relay 5, remote in
                ' 3, remote out 6, TCU in 7, TCU out 10, TCU external in 8, TCU external out 11,
                ' TCU switch 9 and TCU LED 12. The port number passed is i + 1, so it starts at 1.
                If ToPro.Spindle(iSp).IOAssign.IO_ALLOCATION_CNTIN01(i) <> FromPro.Spindle(iSp).IOAssign.IO_ALLOCATION_CNTIN01(i) Then Call SetVerifyIOAssign(iSp, 1, i + 1, CStr(FromPro.Spindle(iSp).IOAssign.IO_ALLOCATION_CNTIN01(i)), CStr(ToPro.Spindle(iSp).IOAssign.IO_ALLOCATION_CNTIN01(i)), Pidx)
            Next i
            ' The loop bounds fix how many entries each I/O array must hold on both sides: 16 for
            ' controller in and out, 4 external in, 2 relay, 16 remote in and out, 6 TCU in and
            ' out, 24 TCU external in and out, and 3 each for TCU switch and LED. Values are shown
            ' through CStr.
            For i = 0 To 15
                ' Example: controller output index 0 differing is written as item 4, port 1.
                If ToPro.Spindle(iSp).IOAssign.IO_ALLOCATION_CNTOUT01(i) <> FromPro.Spindle(iSp).IOAssign.IO_ALLOCATION_CNTOUT01(i) Then Call SetVerifyIOAssign(iSp, 4, i + 1, CStr(FromPro.Spindle(iSp).IOAssign.IO_ALLOCATION_CNTOUT01(i)), CStr(ToPro.Spindle(iSp).IOAssign.IO_ALLOCATION_CNTOUT01(i)), Pidx)
            Next i
            For i = 0 To 3
                ' External inputs use item 2 and cover four ports, 1 to 4.
                If ToPro.Spindle(iSp).IOAssign.IO_ALLOCATION_EXIN01(i) <> FromPro.Spindle(iSp).IOAssign.IO_ALLOCATION_EXIN01(i) Then Call SetVerifyIOAssign(iSp, 2, i + 1, CStr(FromPro.Spindle(iSp).IOAssign.IO_ALLOCATION_EXIN01(i)), CStr(ToPro.Spindle(iSp).IOAssign.IO_ALLOCATION_EXIN01(i)), Pidx)
            Next i
            For i = 0 To 1
                ' The two relay entries are reported as item 5, ports 1 and 2.
                If ToPro.Spindle(iSp).IOAssign.IO_ALLOCATION_RY01(i) <> FromPro.Spindle(iSp).IOAssign.IO_ALLOCATION_RY01(i) Then Call SetVerifyIOAssign(iSp, 5, i + 1, CStr(FromPro.Spindle(iSp).IOAssign.IO_ALLOCATION_RY01(i)), CStr(ToPro.Spindle(iSp).IOAssign.IO_ALLOCATION_RY01(i)), Pidx)
            Next i
            For i = 0 To 15
                If ToPro.Spindle(iSp).IOAssign.IO_ALLOCATION_RMIN01(i) <> FromPro.Spindle(iSp).IOAssign.IO_ALLOCATION_RMIN01(i) Then Call SetVerifyIOAssign(iSp, 3, i + 1, CStr(FromPro.Spindle(iSp).IOAssign.IO_ALLOCATION_RMIN01(i)), CStr(ToPro.Spindle(iSp).IOAssign.IO_ALLOCATION_RMIN01(i)), Pidx)
            Next i
            For i = 0 To 15
                If ToPro.Spindle(iSp).IOAssign.IO_ALLOCATION_RMOUT01(i) <> FromPro.Spindle(iSp).IOAssign.IO_ALLOCATION_RMOUT01(i) Then Call SetVerifyIOAssign(iSp, 6, i + 1, CStr(FromPro.Spindle(iSp).IOAssign.IO_ALLOCATION_RMOUT01(i)), CStr(ToPro.Spindle(iSp).IOAssign.IO_ALLOCATION_RMOUT01(i)), Pidx)
            Next i
            For i = 0 To 5
                ' TCU inputs are item 7, ports 1 to 6; TCU outputs follow as item 10.
                If ToPro.Spindle(iSp).IOAssign.IO_ALLOCATION_TCU_IN01(i) <> FromPro.Spindle(iSp).IOAssign.IO_ALLOCATION_TCU_IN01(i) Then Call SetVerifyIOAssign(iSp, 7, i + 1, CStr(FromPro.Spindle(iSp).IOAssign.IO_ALLOCATION_TCU_IN01(i)), CStr(ToPro.Spindle(iSp).IOAssign.IO_ALLOCATION_TCU_IN01(i)), Pidx)
            Next i
            For i = 0 To 5
                If ToPro.Spindle(iSp).IOAssign.IO_ALLOCATION_TCU_OUT01(i) <> FromPro.Spindle(iSp).IOAssign.IO_ALLOCATION_TCU_OUT01(i) Then Call SetVerifyIOAssign(iSp, 10, i + 1, CStr(FromPro.Spindle(iSp).IOAssign.IO_ALLOCATION_TCU_OUT01(i)), CStr(ToPro.Spindle(iSp).IOAssign.IO_ALLOCATION_TCU_OUT01(i)), Pidx)
            Next i
            For i = 0 To 23
                ' Example: TCU external input index 23 is reported as item 8, port 24.
                If ToPro.Spindle(iSp).IOAssign.IO_ALLOCATION_TCU_EXIN01(i) <> FromPro.Spindle(iSp).IOAssign.IO_ALLOCATION_TCU_EXIN01(i) Then Call SetVerifyIOAssign(iSp, 8, i + 1, CStr(FromPro.Spindle(iSp).IOAssign.IO_ALLOCATION_TCU_EXIN01(i)), CStr(ToPro.Spindle(iSp).IOAssign.IO_ALLOCATION_TCU_EXIN01(i)), Pidx)
            Next i
            For i = 0 To 23
                If ToPro.Spindle(iSp).IOAssign.IO_ALLOCATION_TCU_EXOUT01(i) <> FromPro.Spindle(iSp).IOAssign.IO_ALLOCATION_TCU_EXOUT01(i) Then Call SetVerifyIOAssign(iSp, 11, i + 1, CStr(FromPro.Spindle(iSp).IOAssign.IO_ALLOCATION_TCU_EXOUT01(i)), CStr(ToPro.Spindle(iSp).IOAssign.IO_ALLOCATION_TCU_EXOUT01(i)), Pidx)
            Next i
            For i = 0 To 2
                ' The TCU switch uses item 9 for ports 1 to 3, and the TCU LED that follows uses
                ' item 12.
                If ToPro.Spindle(iSp).IOAssign.IO_ALLOCATION_TCU_SW1(i) <> FromPro.Spindle(iSp).IOAssign.IO_ALLOCATION_TCU_SW1(i) Then Call SetVerifyIOAssign(iSp, 9, i + 1, CStr(FromPro.Spindle(iSp).IOAssign.IO_ALLOCATION_TCU_SW1(i)), CStr(ToPro.Spindle(iSp).IOAssign.IO_ALLOCATION_TCU_SW1(i)), Pidx)
            Next i


            For i = 0 To 2
                If ToPro.Spindle(iSp).IOAssign.IO_ALLOCATION_TCU_LED1(i) <> FromPro.Spindle(iSp).IOAssign.IO_ALLOCATION_TCU_LED1(i) Then Call SetVerifyIOAssign(iSp, 12, i + 1, CStr(FromPro.Spindle(iSp).IOAssign.IO_ALLOCATION_TCU_LED1(i)), CStr(ToPro.Spindle(iSp).IOAssign.IO_ALLOCATION_TCU_LED1(i)), Pidx)
            Next i


            'リザルトアサイン
            If ToPro.RESULTASSIGNCNTMAX >= FromPro.RESULTASSIGNCNTMAX Then
                ' Entries are walked up to the larger RESULTASSIGNCNTMAX. Past the smaller
                ' project's count, the missing side counts as cleared, so an entry is written only
                ' when the longer side holds something other than CLEAR_RESULT_01. Example: To has
                ' 40 and From has 32, so entries 32 to 39 are written where To's value is not
                ' cleared. Values are reported as "SEL" or "-", not as the stored code.
                For i = 0 To ToPro.RESULTASSIGNCNTMAX - 1
                    ' Past FromPro's count, FromPro is treated as holding "-". ToPro's DataA is
                    ' read at every index up to its own RESULTASSIGNCNTMAX, so it must hold at
                    ' least that many entries.
                    If i >= FromPro.RESULTASSIGNCNTMAX Then
                        ' Every result assign entry passes gTreeViewMsg(16) as its last argument,
                        ' in the overflow and shared-range cases alike.
                        If ToPro.Spindle(iSp).ResultAssign.DataA(i) <> ENUM_CLEAR_RESULT.CLEAR_RESULT_01 Then Call SetVerifyResultAssign(iSp, i, "-", "SEL", Pidx, gTreeViewMsg(16))
                    Else
                        ' Within the shared range the stored values are compared directly. Equal
                        ' values, cleared or not, write nothing.
                        If ToPro.Spindle(iSp).ResultAssign.DataA(i) <> FromPro.Spindle(iSp).ResultAssign.DataA(i) Then
                            Dim strResult01 As String
                            Dim strResult02 As String
                            ' When the two values differ, the side whose value is not
                            ' CLEAR_RESULT_01 is shown as "SEL". Here the decision is made from
                            ' To's value.
                            If ToPro.Spindle(iSp).ResultAssign.DataA(i) <> ENUM_CLEAR_RESULT.CLEAR_RESULT_01 Then strResult01 = "-" : strResult02 = "SEL" Else strResult01 = "SEL" : strResult02 = "-"
                            Call SetVerifyResultAssign(iSp, i, strResult01, strResult02, Pidx, gTreeViewMsg(16))
                        End If
                    End If
                Next
            Else
                ' Equal counts take the first branch, so this branch runs only when FromPro has
                ' strictly more entries. Here FromPro's DataA is read up to its own count.
                For i = 0 To FromPro.RESULTASSIGNCNTMAX - 1
                    If i >= ToPro.RESULTASSIGNCNTMAX Then
                        ' Example: FromPro has 40 and ToPro 32. Entries 32 to 39 whose FromPro
                        ' value is not cleared are written as "SEL" to "-".
                        If FromPro.Spindle(iSp).ResultAssign.DataA(i) <> ENUM_CLEAR_RESULT.CLEAR_RESULT_01 Then Call SetVerifyResultAssign(iSp, i, "SEL", "-", Pidx, gTreeViewMsg(16))
                    Else
                        If ToPro.Spindle(iSp).ResultAssign.DataA(i) <> FromPro.Spindle(iSp).ResultAssign.DataA(i) Then
                            Dim strResult01 As String
                            Dim strResult02 As String
                            ' Mirror of the branch above, with the decision made from FromPro's
                            ' value.
                            If FromPro.Spindle(iSp).ResultAssign.DataA(i) <> ENUM_CLEAR_RESULT.CLEAR_RESULT_01 Then strResult01 = "SEL" : strResult02 = "-" Else strResult01 = "-" : strResult02 = "SEL"
                            Call SetVerifyResultAssign(iSp, i, strResult01, strResult02, Pidx, gTreeViewMsg(16))
                        End If
                    End If
                Next
            End If


            'フィールドバスデータ
            Dim tmpEnumValueFrom As Integer = 0
            ' Dims with an initializer run again on every spindle pass, so these values restart at
            ' 0 for each spindle.
            Dim tmpEnumValueTo As Integer = 0
            ' tmpEnumNameFrom and tmpEnumNameTo hold row indexes into geoSTR_FIELDBUS_TYPE for the
            ' type names. They are reused below as indexes into strFieldbusOrder for the byte
            ' order.
            Dim tmpEnumNameFrom As Integer = 0
            Dim tmpEnumNameTo As Integer = 0
            Dim tmpListFrom As Integer
            Dim tmpListTo As Integer

            Dim tmpArrLoop As Integer
            ' tmpFoundFlg records whether the current table search found a matching row and
            ' decides whether row 0 is used instead.
            Dim tmpFoundFlg As Boolean

            ' Index 0 is little endian and index 1 is big endian, matching the mapping below.
            Dim strFieldbusOrder() As String = {"LITTLE ENDIAN", "BIG ENDIAN"} '20120810 add

            ' Fieldbus type names are looked up only when the raw type values differ; the empty
            ' Then branch means they are equal.
            tmpEnumValueFrom = FromPro.Spindle(iSp).SysPara.S_PRM_FIELD_TYPE
            tmpEnumValueTo = ToPro.Spindle(iSp).SysPara.S_PRM_FIELD_TYPE
            If tmpEnumValueFrom = tmpEnumValueTo Then
            Else
                tmpFoundFlg = False

                ' Finds the table row whose iTypeValue equals the stored value. An unknown value
                ' falls back to row 0, and that row's name is shown.
                For tmpArrLoop = 0 To geoSTR_FIELDBUS_TYPE.GetLength(0) - 1
                    ' The search stops at the first matching row, so if two rows share an
                    ' iTypeValue, the earlier row's name is shown. The table needs at least a row
                    ' 0 for the fallback.
                    If tmpEnumValueFrom = geoSTR_FIELDBUS_TYPE(tmpArrLoop).iTypeValue Then
                        tmpEnumNameFrom = tmpArrLoop
                        tmpFoundFlg = True
                        Exit For
                    End If
                Next

                If tmpFoundFlg = False Then
                    tmpEnumNameFrom = 0
                End If

                ' The flag is reset so it reflects only the To search, not the From result above.
                tmpFoundFlg = False
                For tmpArrLoop = 0 To geoSTR_FIELDBUS_TYPE.GetLength(0) - 1
                    If tmpEnumValueTo = geoSTR_FIELDBUS_TYPE(tmpArrLoop).iTypeValue Then
                        tmpEnumNameTo = tmpArrLoop
                        tmpFoundFlg = True
                        Exit For
                    End If
                Next

                If tmpFoundFlg = False Then
                    tmpEnumNameTo = 0
                End If

                ' The fieldbus header items use the negative numbers -1 to -4 with an empty third
                ' argument.
                SetVerifyFieldbus(iSp, -1, "", "FIELDBUS TYPE", geoSTR_FIELDBUS_TYPE(tmpEnumNameFrom).sTypeName, geoSTR_FIELDBUS_TYPE(tmpEnumNameTo).sTypeName, Pidx)
            End If

            ' The in and out byte lengths are compared as integers and shown through ToString, as
            ' items -2 and -3.
            tmpListFrom = FromPro.Spindle(iSp).SysPara.S_PRM_FIELD_IN_BYTE_LENGTH
            tmpListTo = ToPro.Spindle(iSp).SysPara.S_PRM_FIELD_IN_BYTE_LENGTH
            If tmpListFrom = tmpListTo Then
            Else
                SetVerifyFieldbus(iSp, -2, "", "IN BYTE LENGTH", tmpListFrom.ToString, tmpListTo.ToString, Pidx)              '@change @170 tmpListFrom.ToString(値),tmpListTo.ToString(値)に変更
            End If

            tmpListFrom = FromPro.Spindle(iSp).SysPara.S_PRM_FIELD_OUT_BYTE_LENGTH
            tmpListTo = ToPro.Spindle(iSp).SysPara.S_PRM_FIELD_OUT_BYTE_LENGTH
            If tmpListFrom = tmpListTo Then
            Else
                SetVerifyFieldbus(iSp, -3, "", "OUT BYTE LENGTH", tmpListFrom.ToString, tmpListTo.ToString, Pidx)              '@change @170 tmpListFrom.ToString(値),tmpListTo.ToString(値)に変更
            End If

            ' The byte order is compared on its raw value; only the report text goes through the
            ' two-name mapping.
            tmpListFrom = FromPro.Spindle(iSp).SysPara.S_PRM_FIELD_BYTE_ORDER
            tmpListTo = ToPro.Spindle(iSp).SysPara.S_PRM_FIELD_BYTE_ORDER
            If tmpListFrom = tmpListTo Then
            Else
                ' Only &H1 maps to "BIG ENDIAN". Every other value, such as 0 or 2, maps to
                ' "LITTLE ENDIAN".
                tmpEnumNameFrom = IIf(tmpListFrom = &H1, 1, 0)  '20120810 &Hを複数ケタと混乱させないため
                tmpEnumNameTo = IIf(tmpListTo = &H1, 1, 0)

                ' The index is always 0 or 1, so the lookup stays within the two-element name
                ' array.
                SetVerifyFieldbus(iSp, -4, "", "BYTE ORDER", strFieldbusOrder(tmpEnumNameFrom), strFieldbusOrder(tmpEnumNameTo), Pidx)
            End If

            ' Runs for ToPro only, before the input and output bitmaps are converted.
            Call LoadFieldBus(ToPro, iSp)

            ' Bounds of 0 to 1008 give 1009 entries. The same pair of arrays is reused for the
            ' output bitmap after the input pass.
            Dim tmpFieldDtl(1008) As MdlHNRHeader.STR_FIELD
            ' CnvFieldbusData receives ToPro's bitmap with tmpFieldDtl and FromPro's with
            ' tmpFieldDtlOriginal. FieldbusVerify later takes them in the order original, then To.
            Dim tmpFieldDtlOriginal(1008) As MdlHNRHeader.STR_FIELD
            ' FIELDBUS_FLAG holds the value CnvFieldbusData returns and is passed unchanged to
            ' FieldbusVerify. The output conversion overwrites it before the output pass.
            Dim FIELDBUS_FLAG As Integer


            ' The input bitmaps are converted first, and FieldbusVerify is called with True for
            ' this input pass.
            FIELDBUS_FLAG = CnvFieldbusData(ToPro.Spindle(iSp).FieldbusIOAssign.FIELDBUS_INPUT_BITMAP, tmpFieldDtl, FromPro.Spindle(iSp).FieldbusIOAssign.FIELDBUS_INPUT_BITMAP, tmpFieldDtlOriginal)               'フィールドバスがBIG ENDIAN(バイトオーダが逆)の場合
            '-------------------------------------------------------------------------------------------'20120726 add

            Dim strPlcListValue(2) As String
            Dim strPLCListMsg(2) As String
            ' The list read from the database replaces the declared array. The next block swaps
            ' its first two labels when ToPro's byte order is not 0; FromPro's order is not used,
            ' and the same labels serve both the input and output passes.
            strPlcListValue = MdlCommon.ConstandDataReadDB("frmFieldbusIOAssign_DataList")

            '20120810------------------------------------
            If ToPro.Spindle(iSp).SysPara.S_PRM_FIELD_BYTE_ORDER = 0 Then
                ' A byte order of 0 keeps the database order for the first two labels.
                strPLCListMsg(0) = strPlcListValue(0)
                strPLCListMsg(1) = strPlcListValue(1)
            Else
                ' Any nonzero byte order swaps the first two labels.
                strPLCListMsg(0) = strPlcListValue(1)
                strPLCListMsg(1) = strPlcListValue(0)
            End If
            '--------------------------------------------

            FieldbusVerify(True, Pidx, iSp, FIELDBUS_FLAG, tmpFieldDtlOriginal, tmpFieldDtl, strPLCListMsg)

            ' This conversion reuses and overwrites both detail arrays, so the input pass must
            ' finish before it. FieldbusVerify is then called with False.
            FIELDBUS_FLAG = CnvFieldbusData(ToPro.Spindle(iSp).FieldbusIOAssign.FIELDBUS_OUTPUT_BITMAP, tmpFieldDtl, FromPro.Spindle(iSp).FieldbusIOAssign.FIELDBUS_OUTPUT_BITMAP, tmpFieldDtlOriginal)           'フィールドバスがBIG ENDIAN(バイトオーダが逆)の場合
            '-------------------------------------------------------------------------------------------'20120726 add

            FieldbusVerify(False, Pidx, iSp, FIELDBUS_FLAG, tmpFieldDtlOriginal, tmpFieldDtl, strPLCListMsg)

            'ＩＤエリアアサイン
            For i = 0 To 99
                ' ID areas 0 to 99 use four item numbers each, offset by 100 per field. Area index
                ' 4 gives 5 for the ID, 105 for the channel, 205 for the multi channel and 305 for
                ' the job.
                If Trim(ToPro.Spindle(iSp).IdInfo.IDInfoArea(i).ID_AREA1_ID).Trim(vbNullChar) <> Trim(FromPro.Spindle(iSp).IdInfo.IDInfoArea(i).ID_AREA1_ID).Trim(vbNullChar) Then Call SetVerifyIDAssign(iSp, i, i + 1, Trim(FromPro.Spindle(iSp).IdInfo.IDInfoArea(i).ID_AREA1_ID).Trim(vbNullChar), Trim(ToPro.Spindle(iSp).IdInfo.IDInfoArea(i).ID_AREA1_ID).Trim(vbNullChar), Pidx, True, False, False, False)
                ' Channel, multi channel and job values go through CInt and Format "0", so the
                ' report shows plain integers. The first three Boolean flags mark the ID text, the
                ' channel and the job; all three are False for the multi channel. The last flag is
                ' False for areas below 100.
                If ToPro.Spindle(iSp).IdInfo.IDInfoArea(i).ID_AREA1_CHANNEL <> FromPro.Spindle(iSp).IdInfo.IDInfoArea(i).ID_AREA1_CHANNEL Then Call SetVerifyIDAssign(iSp, i, i + 101, Format(CInt(FromPro.Spindle(iSp).IdInfo.IDInfoArea(i).ID_AREA1_CHANNEL), "0"), Format(CInt(ToPro.Spindle(iSp).IdInfo.IDInfoArea(i).ID_AREA1_CHANNEL), "0"), Pidx, False, True, False, False)
                If ToPro.Spindle(iSp).IdInfo.IDInfoArea(i).ID_AREA1_MULTI_CHANNEL <> FromPro.Spindle(iSp).IdInfo.IDInfoArea(i).ID_AREA1_MULTI_CHANNEL Then Call SetVerifyIDAssign(iSp, i, i + 201, Format(CInt(FromPro.Spindle(iSp).IdInfo.IDInfoArea(i).ID_AREA1_MULTI_CHANNEL), "0"), Format(CInt(ToPro.Spindle(iSp).IdInfo.IDInfoArea(i).ID_AREA1_MULTI_CHANNEL), "0"), Pidx, False, False, False, False)
                If ToPro.Spindle(iSp).IdInfo.IDInfoArea(i).ID_AREA1_JOB <> FromPro.Spindle(iSp).IdInfo.IDInfoArea(i).ID_AREA1_JOB Then Call SetVerifyIDAssign(iSp, i, i + 301, Format(CInt(FromPro.Spindle(iSp).IdInfo.IDInfoArea(i).ID_AREA1_JOB), "0"), Format(CInt(ToPro.Spindle(iSp).IdInfo.IDInfoArea(i).ID_AREA1_JOB), "0"), Pidx, False, False, True, False)
            Next

            ' j is the end index for areas from 100 on. While it stays 0, the loop below has no
            ' passes.
            j = 0 'ID500以降の添字
            'TCU付L-type
            If Models.ModelProcess_IDAreaAssign.CheckID500(ToPro, iSp, j) Then
                ' Areas from 100 up share the fixed items 401 to 404, with the last argument True.
                ' Each area is told apart by the index i passed with it.
                For i = 100 To j - 1
                    ' The extended areas use the same kind flags as the first hundred, with the
                    ' last flag True. ID text is trimmed of spaces and NULs exactly as above.
                    If Trim(ToPro.Spindle(iSp).IdInfo.IDInfoArea(i).ID_AREA1_ID).Trim(vbNullChar) <> Trim(FromPro.Spindle(iSp).IdInfo.IDInfoArea(i).ID_AREA1_ID).Trim(vbNullChar) Then Call SetVerifyIDAssign(iSp, i, 401, Trim(FromPro.Spindle(iSp).IdInfo.IDInfoArea(i).ID_AREA1_ID).Trim(vbNullChar), Trim(ToPro.Spindle(iSp).IdInfo.IDInfoArea(i).ID_AREA1_ID).Trim(vbNullChar), Pidx, True, False, False, True)
                    If ToPro.Spindle(iSp).IdInfo.IDInfoArea(i).ID_AREA1_CHANNEL <> FromPro.Spindle(iSp).IdInfo.IDInfoArea(i).ID_AREA1_CHANNEL Then Call SetVerifyIDAssign(iSp, i, 402, Format(CInt(FromPro.Spindle(iSp).IdInfo.IDInfoArea(i).ID_AREA1_CHANNEL), "0"), Format(CInt(ToPro.Spindle(iSp).IdInfo.IDInfoArea(i).ID_AREA1_CHANNEL), "0"), Pidx, False, True, False, True)
                    If ToPro.Spindle(iSp).IdInfo.IDInfoArea(i).ID_AREA1_MULTI_CHANNEL <> FromPro.Spindle(iSp).IdInfo.IDInfoArea(i).ID_AREA1_MULTI_CHANNEL Then Call SetVerifyIDAssign(iSp, i, 403, Format(CInt(FromPro.Spindle(iSp).IdInfo.IDInfoArea(i).ID_AREA1_MULTI_CHANNEL), "0"), Format(CInt(ToPro.Spindle(iSp).IdInfo.IDInfoArea(i).ID_AREA1_MULTI_CHANNEL), "0"), Pidx, False, False, False, True)
                    If ToPro.Spindle(iSp).IdInfo.IDInfoArea(i).ID_AREA1_JOB <> FromPro.Spindle(iSp).IdInfo.IDInfoArea(i).ID_AREA1_JOB Then Call SetVerifyIDAssign(iSp, i, 404, Format(CInt(FromPro.Spindle(iSp).IdInfo.IDInfoArea(i).ID_AREA1_JOB), "0"), Format(CInt(ToPro.Spindle(iSp).IdInfo.IDInfoArea(i).ID_AREA1_JOB), "0"), Pidx, False, False, True, True)
                Next
            End If

            'PLCタイマーアサイン
            Dim strPlcTimeString() As String
            ' strPlcTimeString holds one label per timer position. A slot is non-empty only when
            ' that timer's text differs between the two projects.
            Dim iTimerNo As Integer
            ' i1 and i2 go with each project's PlcData to GetPlcTimerString and later to
            ' GetPlcImageString. Each side is read through its own position variable.
            Dim i1 As Integer
            Dim i2 As Integer   '20120712@add
            Dim strPlcTimeStringTo As String
            Dim strPlcTimeStringFrom As String

            ' All three counters start at 0 on every spindle pass, so each spindle's PLC data is
            ' read from the start.
            iTimerNo = 0
            i1 = 0
            i2 = 0

            ' An upper bound of Length gives Length + 1 slots, so the ladder pass can loop 0 To
            ' Length. Every slot starts as "", meaning no difference.
            ReDim strPlcTimeString(ConstantPlcTimerItems.Length)
            For i = 0 To ConstantPlcTimerItems.Length
                strPlcTimeString(i) = ""
            Next i

            ' Timers are compared position by position. The loop stops when both sides return ""
            ' or after ConstantPlcTimerItems.Length positions, so strPlcTimeString is never
            ' written past index Length - 1.
            Do
                ' Both projects are read in the same iteration, so timers are paired by position.
                ' If one side returns "" while the other still returns text, the pair differs and
                ' that position gets a label.
                strPlcTimeStringTo = GetPlcTimerString(ToPro.Spindle(iSp).PlcData, i1)
                strPlcTimeStringFrom = GetPlcTimerString(FromPro.Spindle(iSp).PlcData, i2)
                If strPlcTimeStringTo = "" And strPlcTimeStringFrom = "" Then
                    Exit Do
                Else
                    If strPlcTimeStringTo <> strPlcTimeStringFrom Then
                        ' Only timers whose text differs get a label, which is 1100 plus the timer
                        ' position. Position 0 gives "1100" and position 7 gives "1107". Positions
                        ' that match keep "", and the ladder pass skips those.
                        strPlcTimeString(iTimerNo) = (iTimerNo + 1100).ToString
                    End If
                End If
                ' The position advances for every timer, equal or not, so label numbers stay tied
                ' to positions.
                iTimerNo = iTimerNo + 1
                If iTimerNo >= ConstantPlcTimerItems.Length Then
                    Exit Do
                End If
            Loop

            'PLCラダー比較
            Dim i3 As Integer
            Dim strPlcImageStringTo As String
            Dim strPlcImageStringFrom As String

            ' i1 and i2 are reset before the ladder scan, as they were before the timer scan. i3
            ' counts every row read, equal or not, and is the row number passed to
            ' SetVerifyPlcLadder.
            i3 = 0
            i1 = 0
            i2 = 0
            Do
                ' Ladder rows are also paired by position, and i3 is shared by both sides, so a
                ' row inserted on one side shifts every later pairing.
                strPlcImageStringTo = GetPlcImageString(ToPro.Spindle(iSp).PlcData, i1)
                strPlcImageStringFrom = GetPlcImageString(FromPro.Spindle(iSp).PlcData, i2)
                If strPlcImageStringTo = "" And strPlcImageStringFrom = "" Then
                    Exit Do
                Else
                    If strPlcImageStringTo <> strPlcImageStringFrom Then
                        Dim flgSpace As Boolean
                        flgSpace = False

                        ' A row that is empty on one side and "$" on the other counts as equal and
                        ' is not reported. Any other text difference is recorded under row number
                        ' i3.
                        If strPlcImageStringTo = "" And strPlcImageStringFrom = "$" Then flgSpace = True
                        If strPlcImageStringTo = "$" And strPlcImageStringFrom = "" Then flgSpace = True

                        ' Differing ladder rows are reported under the fixed item 2. The timer
                        ' list is passed along with the row number i3.
                        If flgSpace = False Then Call SetVerifyPlcLadder(iSp, 2, strPlcImageStringFrom, strPlcImageStringTo, Pidx, i3, ConstantPlcTimerItems)
                    Else
                        'タイマデータが違う場合
                        'タイマデータは別項目で比較しているため、ラダーでの比較では比較しない。
                        Dim diffFlg As Boolean
                        ' Rows whose text is equal are still reported when either side's row
                        ' contains the label of a timer found different in the timer pass. Every
                        ' ladder row that uses a changed timer therefore appears in the report.
                        ' Example: if timer position 3 differed, strPlcTimeString(3) holds "1103",
                        ' and any otherwise equal row containing "1103" is recorded. The search
                        ' runs up to index Length, and that slot always stays empty.
                        diffFlg = False
                        ' i can be reused here because the surrounding loop is a Do, not a For
                        ' over i.
                        For i = 0 To ConstantPlcTimerItems.Length
                            If strPlcTimeString(i) <> "" Then
                                ' Empty and "$" rows are never searched, so a timer label can only
                                ' be found in rows with real text.
                                If strPlcImageStringTo <> "" And strPlcImageStringTo <> "$" Then
                                    If strPlcImageStringTo.IndexOf(strPlcTimeString(i)) >= 0 Then
                                        diffFlg = True
                                        Exit For
                                    End If
                                End If
                                If strPlcImageStringFrom <> "" And strPlcImageStringFrom <> "$" Then
                                    If strPlcImageStringFrom.IndexOf(strPlcTimeString(i)) >= 0 Then
                                        diffFlg = True
                                        Exit For
                                    End If
                                End If
                            End If
                        Next i
                        ' The row number i3 is the key in both ladder cases, so the report shows
                        ' each row's position in the ladder.
                        If diffFlg = True Then Call SetVerifyPlcLadder(iSp, 2, strPlcImageStringFrom, strPlcImageStringTo, Pidx, i3, ConstantPlcTimerItems)
                    End If
                End If
                ' The row number advances after every row, reported or not, so row numbers stay
                ' aligned with ladder positions.
                i3 = i3 + 1
            Loop

            'トレースファステニングモニターパラメータのチェック----------------------------
            If ToPro.Spindle(iSp).Type = DEF_SP_TYPE_HG Then
                ' Trace fastening monitor settings are checked only for TYPE_L spindles whose
                ' ToPro table select is nonzero.
                If ToPro.Spindle(iSp).TraceArmSysPara.S_PRM_TABLE_SELECT <> 0 Then
                    ' The trace fastening monitor check runs last for each spindle, after the PLC
                    ' comparisons. It gets Pidx and the spindle index like the other per-spindle
                    ' checks.
                    Call CheckTraceFasteningMoniSetting(ToPro, FromPro, Pidx, iSp)
                End If
            End If
        Next iSp
        ' AndAlso skips the count test when blnPrjResult is already False. True needs both no
        ' ToolSw or Type difference on any compared spindle and a zero count for Pidx.
        Return blnPrjResult AndAlso gVerifycnt(Pidx) = 0
    End Function

#End Region
End Module
