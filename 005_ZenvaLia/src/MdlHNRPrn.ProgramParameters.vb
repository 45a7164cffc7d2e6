' Writes a line-coded text file that another step prints, covering the program parameters of one
' channel on one spindle. A single function gathers display lists from the constant master through
' ConstandDataReadDB, and unit divisors, formats and the unit text from the spindle's settings,
' before it opens the file. It then walks a fixed order of sections, P01 to P13 followed by an
' EASY PULSE block. P14 and P15 appear between them when the controller type or the
' inspection-torque checks allow. Many indented sub-rows appear only when the text looked up for a
' preceding switch differs from OFF. The file is replaced on every call, so whatever consumes it
' must read it before the next call.
Imports System.IO
Imports ZenvaLia.MdlHNRHeader
Imports ZenvaLia.MdlHNRCommon

Partial Module MdlHNRPrn

    ''' <summary>
    ''' Writes the program parameters of channel CIdx of spindle SIdx to Print_ProgramParameter.dat
    ''' in the Temp folder under GetBRIRITECSystemPath. The StreamWriter opens with append False, so
    ''' any earlier file is replaced, and it writes in the system default ANSI encoding. SIdx and
    ''' CIdx must be valid indexes into pro.Spindle and its ProgPara.CH. Each line is a code, a
    ''' comma and text: 1 to 3 are title lines, 10 a section heading, 12 an item name, and 11 a
    ''' value belonging to the nearest heading or item above it. Nothing is caught here, so an
    ''' exception from a lookup, a format call or the file itself reaches the caller, and the writer
    ''' is closed first.
    ''' </summary>
    Public Function PrintDataOutProgPara(ByVal pro As STR_PROJECT, ByVal SIdx As Integer, ByVal CIdx As Integer) As Boolean

        '指定された部分が印刷したファイルを書く
        Dim FuncLimit As Models.ModelFunctionLimit
        'ファイル名
        Dim strFileName As String
        ' The declared size is thrown away because the array returned by ConstandDataReadDB
        ' replaces it. The valid indexes for the P02 fastening-method lookup are therefore set by
        ' what the constant master returns, not by this declaration.
        Dim U_FASTENING_METHOD(6) As String 'プログラムパラＤＢ取り込みファンクション戻し用配列
        ' Also replaced by a constant-master array before use. Its length, not the bound declared
        ' here, limits the index used for the P14 logger row.
        Dim U_DATA_OUT(1) As String '''''VER7.1.87 ADD
        ' Nothing below assigns this flag again, so a call that returns normally returns True. A
        ' failure reaches the caller as an exception instead of a False result.
        Dim ResultSW As Boolean = True '最初はTRUE
        '文字列
        Dim strLine As String
        '行数カウント用
        Dim Idx As Integer
        ' Declared outside the Try because the writer is created before the Try starts. If the
        ' constructor throws, the Finally is never entered and there is no writer to close.
        Dim sw As StreamWriter

        ' Fetched once per call from the spindle and applied to every scaled torque row, so the
        ' whole report shows torque in a single unit and precision.
        Dim strMaxMinFormat As String       'UNIT STAR CHG 2014-7-9
        Dim TrqRateMaxMinFormat As String   '20140613 T/Rの単位(Nm/rad -> Nm/radian)に適合 
        ' Stored torques are divided by this before formatting. For example, with a factor of 100
        ' and a format of 0.00, a stored 1250 would print as 12.50 followed directly by TanniStr.
        Dim UnitKeta As Double              'UNIT STAR CHG 2014-7-9
        ' Torque-rate values use this divisor and TrqRateMaxMinFormat instead of the torque pair.
        ' They are printed with TanniStr followed by /deg.
        Dim TrqRateUnitKeta As Double       '20140613 T/Rの単位(Nm/rad -> Nm/radian)に適合
        ' Unit text appended with no space after each scaled torque and torque-rate value, looked
        ' up from the spindle's S_PRM_UNIT code.
        Dim TanniStr As String              '単位文字列の変換 2014/9/8

        ' Its ModeInspectionTorque flag is tested twice below: once to choose the fastening-method
        ' list and once to decide whether the P15 torque-rate section is written.
        FuncLimit = Models.ModelFunctionLimit.GetInstance()
        '''''''''''''''V0.0.0.1 ADD START

        If FuncLimit.ModeInspectionTorque AndAlso isLiteMoreVer14(pro, SIdx, "") Then
            ' Chosen under the same condition that later adds the P15 section, so a channel
            ' printed with this list also gets the torque-rate rows.
            U_FASTENING_METHOD = ConstandDataReadDB("frmProgramParameterSetup_SheetProgpara_ComboBoxInspectionTrq")
        Else
            ' Default display list for the P02 fastening-method value.
            U_FASTENING_METHOD = ConstandDataReadDB("frmProgramParameterSetup_SheetProgpara_ComboBox1")
        End If
        ' Read even when the controller type later causes the P14 row to be skipped.
        U_DATA_OUT = ConstandDataReadDB("frmProgramParameterSetup_SheetProgpara_DataLoggerDataOut") '0.0.0.2 定数マスターにより可変 23009-09-30
        '' UNIT STAR CHG 2014-7-9
        strMaxMinFormat = GetMaxMinFormat(pro.Spindle(SIdx))    'MaxMin書式
        ' Each helper takes pro.Spindle(SIdx), so an invalid SIdx throws here, before the output
        ' file is opened or truncated.
        TrqRateMaxMinFormat = GetTrqRateMaxMinFormat(pro.Spindle(SIdx)) 'MaxMin書式 '20140613 T/Rの単位(Nm/rad -> Nm/radian)に適合
        UnitKeta = GetUnitKeta(pro.Spindle(SIdx))               '表示単位換算値
        TrqRateUnitKeta = GetTrqRateUnitKeta(pro.Spindle(SIdx)) '表示単位換算値 '20140613 T/Rの単位(Nm/rad -> Nm/radian)に適合
        ' TanniStr is resolved once and reused by both the torque rows and the torque-rate rows.
        TanniStr = GetTanni(pro.Spindle(SIdx).SysPara.S_PRM_UNIT)   '単位文字列の取得 2014/9/8

        '書く先のファイル名を作る
        strFileName = MdlHNRCommon.GetBRIRITECSystemPath("\Temp") & "\" & "Print_ProgramParameter.dat"

        'ファイル書き込み用に開く
        sw = New StreamWriter(strFileName, False, System.Text.Encoding.Default)
        ' All writing happens inside this block, so the Finally closes the writer even when a
        ' lookup or Format call throws part-way. In that case the file keeps only the rows written
        ' before the exception.
        Try

        '< ファイルタイトル部 >
        'U_COL_0&U_LINE_0にて出力
        Idx = 1
        ' Every row is a code, a comma and text, ended with an explicit CR LF written through
        ' Write. The terminator therefore does not depend on the writer's NewLine setting.
        strLine = Idx & ",PROGRAM PARAMETER"
        sw.Write(strLine & vbCrLf)

        'Var1 をIdx インデックス値 Var2に項目部を設定
        Idx = 2
        strLine = Idx & ",PROJECT NAME : " & pro.Name
        sw.Write(strLine & vbCrLf)

        Idx = 3
        ' Code 3 puts the spindle address and the channel number on one title row; for example,
        ' address 2 and channel 5 give 3,SPD NO.#2 CHANNEL 5.
        strLine = Idx & ",SPD NO.#" & pro.Spindle(SIdx).SysPara.S_PRM_CODE_ADDRESS
        strLine = strLine & " CHANNEL " & pro.Spindle(SIdx).ProgPara.CH(CIdx).No
        sw.Write(strLine & vbCrLf)

        'V1.2.0.0①↓
        Idx = 10
        ' A code 10 row opens a section. Here the code 11 row that follows carries the value
        ' directly, with no code 12 item row between them, the same layout used by P02, P10, P11
        ' and P13.
        strLine = Idx & ",CHANNEL NAME"
        sw.Write(strLine & vbCrLf)

        Idx = 11
        ' str is declared here and reused as the scratch text for later values. Several switch
        ' tests below read it right after a lookup, before it is overwritten.
        Dim str As String = pro.Spindle(SIdx).ProgPara.CH(CIdx).CH01_CHANNEL_NAME
        strLine = Idx & "," & str
        sw.Write(strLine & vbCrLf)
        'V1.2.0.0①↑

        'P01
        Idx = 10
        strLine = Idx & ",P01 CHANNEL SPAN"
        sw.Write(strLine & vbCrLf)

        ' A code 12 row names an item inside the current section, and the code 11 row after it
        ' holds that item's value.
        Idx = 12
        strLine = Idx & ",1.CH SPAN"
        sw.Write(strLine & vbCrLf)

        Idx = 11
        ' Channel spans are stored in tenths of a percent. For example, 1000 prints as 100.0% and
        ' 5 prints as 0.5%, since ##0.0 keeps one decimal and at least one integer digit.
        str = Format(pro.Spindle(SIdx).ProgPara.CH(CIdx).CH01_00_CHANNEL_SPAN / 10, "##0.0")
        strLine = Idx & "," & str & "%"
        sw.Write(strLine & vbCrLf)

        Idx = 12
        strLine = Idx & ",2.ANGLE SPAN"
        sw.Write(strLine & vbCrLf)

        Idx = 11
        ' Angle span uses the same tenths scaling and the same format as the channel span.
        str = Format(pro.Spindle(SIdx).ProgPara.CH(CIdx).CH01_01_CHANNEL_ANG_SPAN / 10, "##0.0")
        strLine = Idx & "," & str & "%"
        sw.Write(strLine & vbCrLf)


        'P02
        Idx = 10
        strLine = Idx & ",P02 FASTENING METHOD"
        sw.Write(strLine & vbCrLf)

        Idx = 11
        ' The stored fastening method is an index into the array read from the constant master. A
        ' value outside that array throws IndexOutOfRangeException, and nothing here catches it,
        ' so the report stops part-way; the writer is still closed.
        str = U_FASTENING_METHOD(pro.Spindle(SIdx).ProgPara.CH(CIdx).CH01_02_FASTENING_METHOD)
        strLine = Idx & "," & str
        sw.Write(strLine & vbCrLf)

        'P03
        Idx = 10
        ' The item numbers inside the labels are literal text that nothing reads. Inserting or
        ' removing a row means renumbering the following labels by hand to keep the printed list
        ' consistent.
        strLine = Idx & ",P03 SETUP TORQUE"
        sw.Write(strLine & vbCrLf)

        Idx = 12
        strLine = Idx & ",1.START TRQ"
        sw.Write(strLine & vbCrLf)

        Idx = 11
        ' Torque rows divide by UnitKeta and then apply strMaxMinFormat, both fetched before the
        ' file was opened. The unit text follows the number with no space.
        str = Format(pro.Spindle(SIdx).ProgPara.CH(CIdx).CH01_03_START_TRQ / UnitKeta, strMaxMinFormat)
        strLine = Idx & "," & str & TanniStr
        sw.Write(strLine & vbCrLf)
        '
        'V1.2.4.0①追加
        Idx = 12
        strLine = Idx & ",2.PULSE START TRQ"
        sw.Write(strLine & vbCrLf)

        Idx = 11
        str = Format(pro.Spindle(SIdx).ProgPara.CH(CIdx).CH01_04_PULSE_START_TRQ / UnitKeta, strMaxMinFormat)
        strLine = Idx & "," & str & TanniStr
        sw.Write(strLine & vbCrLf)
        '

        'V1.2.3.0①追加 2013/03/09 ↓
        Idx = 12
        strLine = Idx & ",3.SEAT LOW TRQ"
        sw.Write(strLine & vbCrLf)

        Idx = 11
        ' Seat low, seat and seat high torque are printed as a min, nominal, max triple, all using
        ' the same scaling.
        str = Format(pro.Spindle(SIdx).ProgPara.CH(CIdx).CH01_100_SEAT_TRQ_MIN / UnitKeta, strMaxMinFormat)
        strLine = Idx & "," & str & TanniStr
        sw.Write(strLine & vbCrLf)
        'V1.2.3.0①追加 2013/03/09 ↑
        'V1.2.4.0  INSERT START 20131107
        Idx = 12
        strLine = Idx & ",4.SEAT TRQ"
        sw.Write(strLine & vbCrLf)

        Idx = 11
        str = Format(pro.Spindle(SIdx).ProgPara.CH(CIdx).CH01_05_SEAT_TRQ / UnitKeta, strMaxMinFormat)
        strLine = Idx & "," & str & TanniStr
        sw.Write(strLine & vbCrLf)
        'V1.2.4.0  INSERT END 20131107

        Idx = 12
        strLine = Idx & ",5.SEAT HI TRQ"
        sw.Write(strLine & vbCrLf)

        Idx = 11
        str = Format(pro.Spindle(SIdx).ProgPara.CH(CIdx).CH01_06_SEAT_TRQ_MAX / UnitKeta, strMaxMinFormat)
        strLine = Idx & "," & str & TanniStr
        sw.Write(strLine & vbCrLf)

        'V1.2.3.0①追加 2013/03/09 ↓
        Idx = 12
        strLine = Idx & ",6.ANGLE START LOW TRQ"
        sw.Write(strLine & vbCrLf)

        Idx = 11
        str = Format(pro.Spindle(SIdx).ProgPara.CH(CIdx).CH01_101_ANG_START_TRQ_MIN / UnitKeta, strMaxMinFormat)
        strLine = Idx & "," & str & TanniStr
        sw.Write(strLine & vbCrLf)
        'V1.2.3.0①追加 2013/03/09 ↑
        'V1.2.4.0  INSERT START 20131107
        Idx = 12
        strLine = Idx & ",7.ANGLE START TRQ"
        sw.Write(strLine & vbCrLf)

        Idx = 11
        str = Format(pro.Spindle(SIdx).ProgPara.CH(CIdx).CH01_07_ANGLE_START_TRQ / UnitKeta, strMaxMinFormat)
        strLine = Idx & "," & str & TanniStr
        sw.Write(strLine & vbCrLf)
        'V1.2.4.0  INSERT END 20131107

        Idx = 12
        strLine = Idx & ",8.ANGLE START HI TRQ"
        sw.Write(strLine & vbCrLf)

        Idx = 11
        str = Format(pro.Spindle(SIdx).ProgPara.CH(CIdx).CH01_102_ANG_START_TRQ_MAX / UnitKeta, strMaxMinFormat)
        strLine = Idx & "," & str & TanniStr
        sw.Write(strLine & vbCrLf)

        Idx = 12
        strLine = Idx & ",9.FINAL MIN TRQ"
        sw.Write(strLine & vbCrLf)

        Idx = 11
        ' The final band is printed as minimum, target and maximum, each scaled the same way as
        ' the setup torques above.
        str = Format(pro.Spindle(SIdx).ProgPara.CH(CIdx).CH01_09_FINAL_TRQ_MIN / UnitKeta, strMaxMinFormat)
        strLine = Idx & "," & str & TanniStr
        sw.Write(strLine & vbCrLf)

        Idx = 12
        strLine = Idx & ",10.TARGET TRQ"
        sw.Write(strLine & vbCrLf)

        Idx = 11
        str = Format(pro.Spindle(SIdx).ProgPara.CH(CIdx).CH01_10_TARGET_TRQ / UnitKeta, strMaxMinFormat)
        strLine = Idx & "," & str & TanniStr
        sw.Write(strLine & vbCrLf)

        Idx = 12
        strLine = Idx & ",11.FINAL MAX TRQ"
        sw.Write(strLine & vbCrLf)

        Idx = 11
        str = Format(pro.Spindle(SIdx).ProgPara.CH(CIdx).CH01_11_FINAL_TRQ_MAX / UnitKeta, strMaxMinFormat)
        strLine = Idx & "," & str & TanniStr
        sw.Write(strLine & vbCrLf)

        'V1.2.3.0①追加 2013/03/09 ↓
        Idx = 12
        strLine = Idx & ",12.PEAK MIN TRQ"
        sw.Write(strLine & vbCrLf)

        Idx = 11
        ' Peak limits share UnitKeta and strMaxMinFormat with the rest of P03. Changing either
        ' helper's result changes all these rows together.
        str = Format(pro.Spindle(SIdx).ProgPara.CH(CIdx).CH01_12_PEAK_TRQ_MIN / UnitKeta, strMaxMinFormat)
        strLine = Idx & "," & str & TanniStr
        sw.Write(strLine & vbCrLf)
        'V1.2.3.0①追加
        Idx = 12
        strLine = Idx & ",13.PEAK MAX TRQ"
        sw.Write(strLine & vbCrLf)

        Idx = 11
        str = Format(pro.Spindle(SIdx).ProgPara.CH(CIdx).CH01_13_PEAK_TRQ_MAX / UnitKeta, strMaxMinFormat)
        strLine = Idx & "," & str & TanniStr
        sw.Write(strLine & vbCrLf)
        'V1.2.4.0 V1.2.3.0①追加 2013/03/09 ↑

        'P04
        Idx = 10
        strLine = Idx & ",P04 SETUP ANGLE"
        sw.Write(strLine & vbCrLf)

        Idx = 12
        strLine = Idx & ",1.RUNDOWN ANGLE "
        sw.Write(strLine & vbCrLf)

        Idx = 11
        ' The stored rundown-angle code indexes LIST_CH01_94_RUNDOWN_ANGLE. As with the fastening
        ' method, a code past the end of that array throws and stops the report.
        str = LIST_CH01_94_RUNDOWN_ANGLE(pro.Spindle(SIdx).ProgPara.CH(CIdx).CH01_94_RUNDOWN_ANGLE)
        strLine = Idx & "," & str
        sw.Write(strLine & vbCrLf)
        'V1.2.4.0  INSERT START 20131114
        If str <> "OFF" Then

            ' These two limit rows appear only when the looked-up text is not exactly OFF. The
            ' array's entry text, not the numeric code, decides whether they print.
            Idx = 12
            strLine = Idx & ",   1.RUNDOWN MIN ANG"
            sw.Write(strLine & vbCrLf)

            Idx = 11
            ' Rundown limits are printed as whole degrees without division, unlike the final
            ' angles below, which are stored in tenths.
            str = Format(pro.Spindle(SIdx).ProgPara.CH(CIdx).CH01_95_RUNDOWN_ANGLE_MIN, "####0")
            strLine = Idx & "," & str & "deg"
            sw.Write(strLine & vbCrLf)

            Idx = 12
            strLine = Idx & ",   2.RUNDOWN MAX ANG"
            sw.Write(strLine & vbCrLf)

            Idx = 11
            str = Format(pro.Spindle(SIdx).ProgPara.CH(CIdx).CH01_96_RUNDOWN_ANGLE_MAX, "####0")
            strLine = Idx & "," & str & "deg"
            sw.Write(strLine & vbCrLf)

        End If
        'V1.2.4.9  INSERT END 20131114
        Idx = 12
        strLine = Idx & ",2.MIN ANGLE"
        sw.Write(strLine & vbCrLf)

        Idx = 11
        ' Final angles are stored in tenths of a degree; for example, 305 prints as 30.5deg under
        ' ###0.0.
        str = Format(pro.Spindle(SIdx).ProgPara.CH(CIdx).CH01_14_FINAL_ANGLE_MIN / 10, "###0.0")
        strLine = Idx & "," & str & "deg"
        sw.Write(strLine & vbCrLf)

        Idx = 12
        strLine = Idx & ",3.TARGET ANGLE"
        sw.Write(strLine & vbCrLf)

        Idx = 11
        str = Format(pro.Spindle(SIdx).ProgPara.CH(CIdx).CH01_15_TARGET_ANGLE / 10, "###0.0")
        strLine = Idx & "," & str & "deg"
        sw.Write(strLine & vbCrLf)

        Idx = 12
        strLine = Idx & ",4.MAX ANGLE"
        sw.Write(strLine & vbCrLf)

        Idx = 11
        str = Format(pro.Spindle(SIdx).ProgPara.CH(CIdx).CH01_16_FINAL_ANGLE_MAX / 10, "###0.0")
        strLine = Idx & "," & str & "deg"
        sw.Write(strLine & vbCrLf)


        'P05
        Idx = 10
        strLine = Idx & ",P05 SETUP TIME"
        sw.Write(strLine & vbCrLf)

        Idx = 12
        strLine = Idx & ",1.SOCKET IN TIME"
        sw.Write(strLine & vbCrLf)

        Idx = 11
        ' Times in P05 are stored in tenths of a second, so 15 prints as 1.5 followed by STR_SEC.
        ' The 0.0 format keeps a leading zero for values under one second.
        str = Format(pro.Spindle(SIdx).ProgPara.CH(CIdx).CH01_32_SOCKET_IN_TIME / 10, "0.0")
        strLine = Idx & "," & str & STR_SEC
        sw.Write(strLine & vbCrLf)

        Idx = 12
        strLine = Idx & ",2.PRE SEAT TRQ TIME"
        sw.Write(strLine & vbCrLf)

        Idx = 11
        str = Format(pro.Spindle(SIdx).ProgPara.CH(CIdx).CH01_33_PRE_SEAT_TRQ_TIME / 10, "0.0")
        strLine = Idx & "," & str & STR_SEC
        sw.Write(strLine & vbCrLf)

        Idx = 12
        strLine = Idx & ",3.FINAL MIN TIME"
        sw.Write(strLine & vbCrLf)

        Idx = 11
        str = Format(pro.Spindle(SIdx).ProgPara.CH(CIdx).CH01_34_FINAL_TIME_MIN / 10, "0.0")
        strLine = Idx & "," & str & STR_SEC
        sw.Write(strLine & vbCrLf)

        Idx = 12
        strLine = Idx & ",4.FINAL MAX TIME"
        sw.Write(strLine & vbCrLf)

        Idx = 11
        str = Format(pro.Spindle(SIdx).ProgPara.CH(CIdx).CH01_35_FINAL_TIME_MAX / 10, "0.0")
        strLine = Idx & "," & str & STR_SEC
        sw.Write(strLine & vbCrLf)

        Idx = 12
        strLine = Idx & ",5.TOTAL TIME"
        sw.Write(strLine & vbCrLf)

        Idx = 11
        str = Format(pro.Spindle(SIdx).ProgPara.CH(CIdx).CH01_36_TOTAL_TIME / 10, "#0.0")
        strLine = Idx & "," & str & STR_SEC
        sw.Write(strLine & vbCrLf)

        'V1.2.4.0 INSERT START 20130627
        Idx = 12
        strLine = Idx & ",6.IDOL TIME"
        sw.Write(strLine & vbCrLf)

        Idx = 11
        str = Format(pro.Spindle(SIdx).ProgPara.CH(CIdx).CH01_103_IDOLE_TIME / 10, "0.0")
        strLine = Idx & "," & str & STR_SEC
        sw.Write(strLine & vbCrLf)
        'V1.2.4.0 INSERT END 20130627

        Idx = 12
        strLine = Idx & ",7.PAUSE TIME"
        sw.Write(strLine & vbCrLf)

        Idx = 11
        str = Format(pro.Spindle(SIdx).ProgPara.CH(CIdx).CH01_37_PAUSE_TIME / 10, "0.0")
        strLine = Idx & "," & str & STR_SEC
        sw.Write(strLine & vbCrLf)
        'P06
        Idx = 10
        ' A section is marked only by its code 10 row; no blank or separator row is written
        ' between sections.
        strLine = Idx & ",P06 SETUP SPEED"
        sw.Write(strLine & vbCrLf)
        Idx = 12
        strLine = Idx & ",1.SOCKET SPEED"
        sw.Write(strLine & vbCrLf)

        Idx = 11
        ' Speeds are written as whole rpm with no division. The ###0 format rounds away any
        ' fraction the stored value might carry.
        str = Format(pro.Spindle(SIdx).ProgPara.CH(CIdx).CH01_38_SOCKE_IN_SPEED, "###0")
        strLine = Idx & "," & str & "rpm"
        sw.Write(strLine & vbCrLf)

        Idx = 12
        strLine = Idx & ",2.FIRST SPEED"
        sw.Write(strLine & vbCrLf)

        Idx = 11
        str = Format(pro.Spindle(SIdx).ProgPara.CH(CIdx).CH01_39_FIRST_SPEED, "###0")
        strLine = Idx & "," & str & "rpm"
        sw.Write(strLine & vbCrLf)

        Idx = 12
        strLine = Idx & ",3.FINAL SPEED"
        sw.Write(strLine & vbCrLf)

        Idx = 11
        str = Format(pro.Spindle(SIdx).ProgPara.CH(CIdx).CH01_40_FINAL_SPEED, "###0")
        strLine = Idx & "," & str & "rpm"
        sw.Write(strLine & vbCrLf)

        Idx = 12
        strLine = Idx & ",4.SP.HIGH SPEED"
        sw.Write(strLine & vbCrLf)

        Idx = 11
        ' LIST_ON_SW turns the select code into display text, and the test after it compares that
        ' text. The lookup and the If must stay adjacent, with str not reassigned between them.
        str = LIST_ON_SW(pro.Spindle(SIdx).ProgPara.CH(CIdx).CH01_41_HIGH_SPEED_SELECT)
        strLine = Idx & "," & str
        sw.Write(strLine & vbCrLf)

        If str <> "OFF" Then

            Idx = 12
            strLine = Idx & ",   1.SPEED"
            sw.Write(strLine & vbCrLf)

            Idx = 11
            ' The follow-up rows overwrite str with their own values. This does not affect the
            ' branch, because the OFF test has already been made.
            str = Format(pro.Spindle(SIdx).ProgPara.CH(CIdx).CH01_42_HIGH_SPEED, "###0")
            strLine = Idx & "," & str & "rpm"
            sw.Write(strLine & vbCrLf)

            Idx = 12
            strLine = Idx & ",   2.REVOLUTION"
            sw.Write(strLine & vbCrLf)

            Idx = 11
            ' Revolutions are printed as a whole count followed by rev, with no scaling.
            str = Format(pro.Spindle(SIdx).ProgPara.CH(CIdx).CH01_43_HIGH_SPEED_REV, "#0")
            strLine = Idx & "," & str & "rev"
            sw.Write(strLine & vbCrLf)

        End If

        Idx = 12
        strLine = Idx & ",5.SP.LOW SPEED"
        sw.Write(strLine & vbCrLf)

        Idx = 11
        str = LIST_ON_SW(pro.Spindle(SIdx).ProgPara.CH(CIdx).CH01_44_LOW_SPEED_SELECT)
        strLine = Idx & "," & str
        sw.Write(strLine & vbCrLf)

        If str <> "OFF" Then

            Idx = 12
            strLine = Idx & ",   1.SPEED"
            sw.Write(strLine & vbCrLf)

            Idx = 11
            str = Format(pro.Spindle(SIdx).ProgPara.CH(CIdx).CH01_45_LOW_SPEED, "###0")
            strLine = Idx & "," & str & "rpm"
            sw.Write(strLine & vbCrLf)

            Idx = 12
            strLine = Idx & ",   2.CHANGE TRQ"
            sw.Write(strLine & vbCrLf)

            Idx = 11
            ' This change torque is a plain percentage, not a torque, so it is neither divided by
            ' UnitKeta nor followed by TanniStr.
            str = Format(pro.Spindle(SIdx).ProgPara.CH(CIdx).CH01_46_LOW_SPEED_CHANGE_TRQ, "##0")
            strLine = Idx & "," & str & "%"
            sw.Write(strLine & vbCrLf)

        End If


        'V1.2.4.0①追加 START 2013/03/14
        Idx = 12
        strLine = Idx & ",6.SP.SEAT PT"
        sw.Write(strLine & vbCrLf)

        Idx = 11
        ' Seat speed control point and slope are printed as whole percentages without scaling.
        str = Format(pro.Spindle(SIdx).ProgPara.CH(CIdx).CH01_99_SEAT_SPEED_CONTROL_POINT, "##0")
        strLine = Idx & "," & str & "%"
        sw.Write(strLine & vbCrLf)

        Idx = 12
        strLine = Idx & ",7.SP.SEAT SL"
        sw.Write(strLine & vbCrLf)

        Idx = 11
        str = Format(pro.Spindle(SIdx).ProgPara.CH(CIdx).CH01_131_SEAT_SPEED_CONTROL_SLOPE, "##0")
        strLine = Idx & "," & str & "%"
        sw.Write(strLine & vbCrLf)
        'V1.2.4.0①追加 END 2013/03/14

        'P07
        Idx = 10
        strLine = Idx & ",P07 DRIVE CONTROL"
        sw.Write(strLine & vbCrLf)

        Idx = 12
        strLine = Idx & ",1.MODE"
        sw.Write(strLine & vbCrLf)

        Idx = 11
        ' The mode text comes from LIST_CH01_47_DRIVE_MODE_SELECT, but the four indented rows
        ' after it are written whatever mode is selected.
        str = LIST_CH01_47_DRIVE_MODE_SELECT(pro.Spindle(SIdx).ProgPara.CH(CIdx).CH01_47_DRIVE_MODE_SELECT)
        strLine = Idx & "," & str
        sw.Write(strLine & vbCrLf)

        Idx = 12
        strLine = Idx & ",   1.STOP TIME"
        sw.Write(strLine & vbCrLf)

        Idx = 11
        ' Stop and run times are stored in milliseconds: 250 / 1000 gives 0.25, which the 0.000
        ' format prints as 0.250.
        str = Format(pro.Spindle(SIdx).ProgPara.CH(CIdx).CH01_48_STOP_TIME / 1000, "0.000")
        strLine = Idx & "," & str & STR_SEC
        sw.Write(strLine & vbCrLf)

        Idx = 12
        strLine = Idx & ",   2.RUN TIME"
        sw.Write(strLine & vbCrLf)

        Idx = 11
        str = Format(pro.Spindle(SIdx).ProgPara.CH(CIdx).CH01_49_RUN_TIME / 1000, "0.000")
        strLine = Idx & "," & str & STR_SEC
        sw.Write(strLine & vbCrLf)

        Idx = 12
        strLine = Idx & ",   3.PULSE LEVEL"
        sw.Write(strLine & vbCrLf)

        Idx = 11
        str = Format(pro.Spindle(SIdx).ProgPara.CH(CIdx).CH01_50_PULSE_LEVEL, "##0")
        strLine = Idx & "," & str & "%"
        sw.Write(strLine & vbCrLf)

        Idx = 12
        strLine = Idx & ",   4.PULSE COUNT"
        sw.Write(strLine & vbCrLf)

        Idx = 11
        str = Format(pro.Spindle(SIdx).ProgPara.CH(CIdx).CH01_51_PULSE_COUNT, "#0")
        ' The pulse count has no unit, so an empty suffix is appended.
        strLine = Idx & "," & str & ""
        sw.Write(strLine & vbCrLf)

        'HAND2000コートレス以外の時にデータを出力
        '0.0.0.1 CH(CIdx) ADD 2009-09-17
        If pro.ControllerType <> Enum_ControllerType.Handy2000CordLess Then

            Idx = 12
            strLine = Idx & ",2.DRIVE CONTROL"
            sw.Write(strLine & vbCrLf)

            Idx = 11
            ' The stored code indexes LIST_CH01_52_DRIVE_CONTROL_SELECT, so a code beyond that
            ' array throws like the other list lookups.
            str = LIST_CH01_52_DRIVE_CONTROL_SELECT(pro.Spindle(SIdx).ProgPara.CH(CIdx).CH01_52_DRIVE_CONTROL_SELECT)
            strLine = Idx & "," & str
            sw.Write(strLine & vbCrLf)

        End If 'PRGHAND2000CRDLSSTYPE END
        '
        Idx = 12
        strLine = Idx & ",3.FIRST SLOPE"
        sw.Write(strLine & vbCrLf)

        Idx = 11
        str = Format(pro.Spindle(SIdx).ProgPara.CH(CIdx).CH01_53_FIRST_SLOPE, "##0")
        strLine = Idx & "," & str & "%"
        sw.Write(strLine & vbCrLf)

        Idx = 12
        strLine = Idx & ",4.DRIVE SLOPE"
        sw.Write(strLine & vbCrLf)

        Idx = 11
        str = Format(pro.Spindle(SIdx).ProgPara.CH(CIdx).CH01_54_DRIVE_SLOPE, "##0")
        strLine = Idx & "," & str & "%"
        sw.Write(strLine & vbCrLf)

        Idx = 12
        strLine = Idx & ",5.DRIVE END TRQ"
        sw.Write(strLine & vbCrLf)

        Idx = 11
        str = Format(pro.Spindle(SIdx).ProgPara.CH(CIdx).CH01_55_D_END_TRQ, "##0")
        strLine = Idx & "," & str & "%"
        sw.Write(strLine & vbCrLf)

        Idx = 12
        strLine = Idx & ",6.DRIVE END TIME"
        sw.Write(strLine & vbCrLf)

        Idx = 11
        ' Drive end time is stored in hundredths of a second, so 125 prints as 1.25 under 0.00.
        str = Format(pro.Spindle(SIdx).ProgPara.CH(CIdx).CH01_56_D_END_TIME / 100, "0.00")
        strLine = Idx & "," & str & STR_SEC
        sw.Write(strLine & vbCrLf)
        'V1.2.3.0 archive start 2012/12/25
        Idx = 12
        strLine = Idx & ",7.MICRO PULSE SELECT"
        sw.Write(strLine & vbCrLf)

        Idx = 11
        ' The micro-pulse switch text gates the three or four indented rows that follow.
        str = LIST_ON_SW(pro.Spindle(SIdx).ProgPara.CH(CIdx).CH01_57_MICRO_PULSE_SELECT)
        strLine = Idx & "," & str
        sw.Write(strLine & vbCrLf)
        'V1.2.4.0 INSERT END 2014/02/06
        If str <> "OFF" Then

            Idx = 12
            strLine = Idx & ",   1.PULSE LEVEL"
            sw.Write(strLine & vbCrLf)

            Idx = 11
            str = Format(pro.Spindle(SIdx).ProgPara.CH(CIdx).CH01_58_MICRO_PULSE_LEVEL, "##0")
            strLine = Idx & "," & str & "%"
            sw.Write(strLine & vbCrLf)
            'V1.2.3.0 archive end 2012/12/25
            Idx = 12
            strLine = Idx & ",   2.CHANGE TRQ"
            sw.Write(strLine & vbCrLf)

            Idx = 11
            str = Format(pro.Spindle(SIdx).ProgPara.CH(CIdx).CH01_59_MICRO_PULSE_CHG_TRQ, "##0")
            strLine = Idx & "," & str & "%"
            sw.Write(strLine & vbCrLf)

            Idx = 12
            strLine = Idx & ",   3.SLOPE"
            sw.Write(strLine & vbCrLf)

            Idx = 11
            str = Format(pro.Spindle(SIdx).ProgPara.CH(CIdx).CH01_60_MICRO_PULSE_SLOPE, "##0")
            strLine = Idx & "," & str & "%"
            sw.Write(strLine & vbCrLf)
            '↓V1.3.6.0
            If isOverType4_5(pro, SIdx) = True Then
                Idx = 12
                strLine = Idx & ",   4.END PULSE LEVEL"
                sw.Write(strLine & vbCrLf)

                Idx = 11
                str = Format(pro.Spindle(SIdx).ProgPara.CH(CIdx).CH01_132_END_PULSE_LEVEL, "##0") 'V1.3.6.0
                strLine = Idx & "," & str & "%"
                sw.Write(strLine & vbCrLf)
            End If
            '↑V1.3.6.0
        End If

        Idx = 12
        strLine = Idx & ",8.RVS PULSE SELECT"
        sw.Write(strLine & vbCrLf)

        Idx = 11
        str = LIST_ON_SW(pro.Spindle(SIdx).ProgPara.CH(CIdx).CH01_61_RVS_PULSE_SELECT)
        strLine = Idx & "," & str
        sw.Write(strLine & vbCrLf)
        'V1.2.4.0 INSERT END 2014/02/07
        If str <> "OFF" Then

            Idx = 12
            strLine = Idx & ",   1.STOP TIME"
            sw.Write(strLine & vbCrLf)

            Idx = 11
            ' These two times are converted to text without Format, so the quotient uses the
            ' default conversion. For example, 50 gives 0.05 rather than 0.050, and the decimal
            ' separator follows the current culture.
            str = pro.Spindle(SIdx).ProgPara.CH(CIdx).CH01_62_RVS_PULSE_OFF_TIME / 1000
            strLine = Idx & "," & str & STR_SEC
            sw.Write(strLine & vbCrLf)

            Idx = 12
            strLine = Idx & ",   2.RUN TIME"
            sw.Write(strLine & vbCrLf)

            Idx = 11
            str = pro.Spindle(SIdx).ProgPara.CH(CIdx).CH01_63_RVS_PULSE_ON_TIME / 1000
            strLine = Idx & "," & str & STR_SEC
            sw.Write(strLine & vbCrLf)

            Idx = 12
            strLine = Idx & ",   3.PULSE LEVEL"
            sw.Write(strLine & vbCrLf)

            Idx = 11
            str = Format(pro.Spindle(SIdx).ProgPara.CH(CIdx).CH01_64_RVS_PULSE_LEVEL, "##0")
            strLine = Idx & "," & str & "%"
            sw.Write(strLine & vbCrLf)

        End If

        'V1.2.3.0③追加 2013/03/14 ↓
        Idx = 12
        strLine = Idx & ",9.PRE CURRENT LIMIT"
        sw.Write(strLine & vbCrLf)

        Idx = 11
        ' The limit is converted by implicit string conversion and printed as stored, followed by
        ' %.
        str = pro.Spindle(SIdx).ProgPara.CH(CIdx).CH01_65_CURRENT_LIMIT
        strLine = Idx & "," & str & "%"
        sw.Write(strLine & vbCrLf)
        'V1.2.3.0③追加 2013/03/14 ↑

        'P08
        Idx = 10
        strLine = Idx & ",P08 REVERSE ANGLE"
        sw.Write(strLine & vbCrLf)

        Idx = 12
        strLine = Idx & ",1.ANGLE START TRQ"
        sw.Write(strLine & vbCrLf)

        Idx = 11
        ' Reverse-angle torques use the same UnitKeta and strMaxMinFormat as the forward setup
        ' torques, so both sections follow the spindle's unit setting together.
        str = Format(pro.Spindle(SIdx).ProgPara.CH(CIdx).CH01_112_R_ANG_ANGLE_START_TORQUE / UnitKeta, strMaxMinFormat)
        strLine = Idx & "," & str & TanniStr
        sw.Write(strLine & vbCrLf)

        Idx = 12
        strLine = Idx & ",2.FINAL MIN TRQ"
        sw.Write(strLine & vbCrLf)

        Idx = 11
        str = Format(pro.Spindle(SIdx).ProgPara.CH(CIdx).CH01_113_R_ANG_FINAL_MIN_TRQUE / UnitKeta, strMaxMinFormat)
        strLine = Idx & "," & str & TanniStr
        sw.Write(strLine & vbCrLf)

        Idx = 12
        strLine = Idx & ",3.FINAL MAX TRQ"
        sw.Write(strLine & vbCrLf)

        Idx = 11
        str = Format(pro.Spindle(SIdx).ProgPara.CH(CIdx).CH01_114_R_ANG_FINAL_MAX_TORQUE / UnitKeta, strMaxMinFormat)
        strLine = Idx & "," & str & TanniStr
        sw.Write(strLine & vbCrLf)
        'V1.2.3.0③追加 2013/03/14 ↓
        '①書き込みたい項目を選択し、データを取ります。
        Idx = 12
        strLine = Idx & ",4.PEAK MIN TRQ"
        sw.Write(strLine & vbCrLf)

        Idx = 11
        str = Format(pro.Spindle(SIdx).ProgPara.CH(CIdx).CH01_115_R_ANG_PEAK_MIN_TORQUE / UnitKeta, strMaxMinFormat)
        strLine = Idx & "," & str & TanniStr
        sw.Write(strLine & vbCrLf)

        Idx = 12
        strLine = Idx & ",5.PEAK MAX TRQ"
        sw.Write(strLine & vbCrLf)

        Idx = 11
        str = Format(pro.Spindle(SIdx).ProgPara.CH(CIdx).CH01_116_R_ANG_PEAK_MAX_TORQUE / UnitKeta, strMaxMinFormat)
        strLine = Idx & "," & str & TanniStr
        sw.Write(strLine & vbCrLf)
        'V1.2.3.0③追加 2013/03/14 ↑
        Idx = 12
        strLine = Idx & ",6.FINAL MIN ANGLE"
        sw.Write(strLine & vbCrLf)

        Idx = 11
        ' Reverse-angle limits and target are in tenths of a degree, so 900 prints as 90.0deg
        ' under 0.0.
        str = Format(pro.Spindle(SIdx).ProgPara.CH(CIdx).CH01_117_R_ANG_FINAL_MIN_ANGLE / 10, "0.0")
        strLine = Idx & "," & str & "deg"
        sw.Write(strLine & vbCrLf)

        Idx = 12
        strLine = Idx & ",7.TARGET ANGLE"
        sw.Write(strLine & vbCrLf)

        Idx = 11
        str = Format(pro.Spindle(SIdx).ProgPara.CH(CIdx).CH01_118_R_ANG_TARGET_ANGLE / 10, "0.0")
        strLine = Idx & "," & str & "deg"
        sw.Write(strLine & vbCrLf)

        Idx = 12
        strLine = Idx & ",8.FINAL MAX ANGLE"
        sw.Write(strLine & vbCrLf)

        Idx = 11
        str = Format(pro.Spindle(SIdx).ProgPara.CH(CIdx).CH01_119_R_ANG_FINAL_MAX_ANGLE / 10, "0.0")
        strLine = Idx & "," & str & "deg"
        sw.Write(strLine & vbCrLf)

        Idx = 12
        strLine = Idx & ",9.SPEED"
        sw.Write(strLine & vbCrLf)

        Idx = 11
        ' Speed and slope are written as stored, with no Format call.
        str = pro.Spindle(SIdx).ProgPara.CH(CIdx).CH01_120_R_ANG_SPEED 'V1.2.5.6①追加 2014/4/30:"1000"→"pro.Spindle(SIdx).ProgPara.CH(CIdx).CH01_120_R_ANG_SPEED"へ変更
        strLine = Idx & "," & str & "rpm"
        sw.Write(strLine & vbCrLf)

        Idx = 12
        strLine = Idx & ",10.SLOPE"
        sw.Write(strLine & vbCrLf)

        Idx = 11
        str = pro.Spindle(SIdx).ProgPara.CH(CIdx).CH01_121_R_ANG_SLOPE 'V1.2.5.6①追加 2014/4/30:"100"→"pro.Spindle(SIdx).ProgPara.CH(CIdx).CH01_121_R_ANG_SLOPE"へ変更
        strLine = Idx & "," & str & "%"
        sw.Write(strLine & vbCrLf)

        '
        'P09
        Idx = 10
        strLine = Idx & ",P09 OPTION"
        sw.Write(strLine & vbCrLf)

        Idx = 12
        strLine = Idx & ",1.SELF TAP SELECT"
        sw.Write(strLine & vbCrLf)

        Idx = 11
        ' Self-tap rows below this switch mix units: the interval is unscaled degrees, while the
        ' two limits are torques divided by UnitKeta.
        str = LIST_ON_SW(pro.Spindle(SIdx).ProgPara.CH(CIdx).CH01_104_SELF_TAP_SELECT)
        strLine = Idx & "," & str
        sw.Write(strLine & vbCrLf)

        If str <> "OFF" Then

            Idx = 12
            strLine = Idx & ",   1.INTERVAL"
            sw.Write(strLine & vbCrLf)

            Idx = 11
            ' The interval is printed as stored, with deg appended.
            str = pro.Spindle(SIdx).ProgPara.CH(CIdx).CH01_105_SELF_TAP_INTERVAL
            strLine = Idx & "," & str & "deg"
            sw.Write(strLine & vbCrLf)

            Idx = 12
            strLine = Idx & ",   2.TRQ MIN"
            sw.Write(strLine & vbCrLf)

            Idx = 11
            str = Format(pro.Spindle(SIdx).ProgPara.CH(CIdx).CH01_107_SELF_TAP_MIN / UnitKeta, strMaxMinFormat)
            strLine = Idx & "," & str & TanniStr
            sw.Write(strLine & vbCrLf)

            Idx = 12
            strLine = Idx & ",   3.TRQ MAX"
            sw.Write(strLine & vbCrLf)

            Idx = 11
            str = Format(pro.Spindle(SIdx).ProgPara.CH(CIdx).CH01_108_SELF_TAP_MAX / UnitKeta, strMaxMinFormat)
            strLine = Idx & "," & str & TanniStr
            sw.Write(strLine & vbCrLf)

        End If

        Idx = 12
        strLine = Idx & ",2.S-MONITOR"
        sw.Write(strLine & vbCrLf)

        Idx = 11
        str = LIST_ON_SW(pro.Spindle(SIdx).ProgPara.CH(CIdx).CH01_66_S_MON_SELECT)
        strLine = Idx & "," & str
        sw.Write(strLine & vbCrLf)

        If str <> "OFF" Then

            Idx = 12
            strLine = Idx & ",   1.S-START ANGLE"
            sw.Write(strLine & vbCrLf)

            Idx = 11
            ' The S-monitor start and window are whole degrees printed with ####0 and no division,
            ' unlike the F-monitor angles further down.
            str = Format(pro.Spindle(SIdx).ProgPara.CH(CIdx).CH01_67_S_MON_START_REV, "####0")
            strLine = Idx & "," & str & "deg"
            sw.Write(strLine & vbCrLf)

            Idx = 12
            strLine = Idx & ",   2.S-MON.ANGLE"
            sw.Write(strLine & vbCrLf)

            Idx = 11
            str = Format(pro.Spindle(SIdx).ProgPara.CH(CIdx).CH01_68_S_MON_MONITOR_REV, "####0")
            strLine = Idx & "," & str & "deg"
            sw.Write(strLine & vbCrLf)

            Idx = 12
            strLine = Idx & ",   3.MONITOR MIN TRQ"
            sw.Write(strLine & vbCrLf)

            Idx = 11
            ' Monitor torque limits use the same torque scaling and unit text as P03.
            str = Format(pro.Spindle(SIdx).ProgPara.CH(CIdx).CH01_69_MONITOR_TRQ_MIN / UnitKeta, strMaxMinFormat)
            strLine = Idx & "," & str & TanniStr
            sw.Write(strLine & vbCrLf)

            Idx = 12
            strLine = Idx & ",   4.MONITOR MAX TRQ"
            sw.Write(strLine & vbCrLf)

            Idx = 11
            str = Format(pro.Spindle(SIdx).ProgPara.CH(CIdx).CH01_70_MONITOR_TRQ_MAX / UnitKeta, strMaxMinFormat)
            strLine = Idx & "," & str & TanniStr
            sw.Write(strLine & vbCrLf)

        End If


        'V1.2.4.0①追加 START 2013/03/14
        Idx = 12
        strLine = Idx & ",3.F-MONITOR"
        sw.Write(strLine & vbCrLf)

        Idx = 11
        ' The F-monitor switch gates six indented rows: four scaled torques and two angles.
        str = LIST_ON_SW(pro.Spindle(SIdx).ProgPara.CH(CIdx).CH01_122_F_MON_SEL)
        strLine = Idx & "," & str
        sw.Write(strLine & vbCrLf)

        If str <> "OFF" Then
            Idx = 12
            strLine = Idx & ",   1.F-START MIN TRQ"
            sw.Write(strLine & vbCrLf)

            Idx = 11
            str = Format(pro.Spindle(SIdx).ProgPara.CH(CIdx).CH01_123_F_MON_START_MIN_TORQUE / UnitKeta, strMaxMinFormat)
            strLine = Idx & "," & str & TanniStr
            sw.Write(strLine & vbCrLf)

            Idx = 12
            strLine = Idx & ",   2.F-START MAX TRQ"
            sw.Write(strLine & vbCrLf)

            Idx = 11
            str = Format(pro.Spindle(SIdx).ProgPara.CH(CIdx).CH01_124_F_MON_START_MAX_TORQUE / UnitKeta, strMaxMinFormat)
            strLine = Idx & "," & str & TanniStr
            sw.Write(strLine & vbCrLf)

            Idx = 12
            strLine = Idx & ",   3.F-END MIN TRQ"
            sw.Write(strLine & vbCrLf)

            Idx = 11
            str = Format(pro.Spindle(SIdx).ProgPara.CH(CIdx).CH01_125_F_MON_END_MIN_TORQUE / UnitKeta, strMaxMinFormat)
            strLine = Idx & "," & str & TanniStr
            sw.Write(strLine & vbCrLf)

            Idx = 12
            strLine = Idx & ",   4.F-END MAX TRQ"
            sw.Write(strLine & vbCrLf)

            Idx = 11
            str = Format(pro.Spindle(SIdx).ProgPara.CH(CIdx).CH01_126_F_MON_END_MAX_TORQUE / UnitKeta, strMaxMinFormat)
            strLine = Idx & "," & str & TanniStr
            sw.Write(strLine & vbCrLf)

            Idx = 12
            strLine = Idx & ",   5.F-START ANGLE"
            sw.Write(strLine & vbCrLf)

            Idx = 11
            ' F-monitor angles are in tenths of a degree, so 125 prints as 12.5deg.
            str = Format(pro.Spindle(SIdx).ProgPara.CH(CIdx).CH01_127_F_MON_START_ANGLE / 10, "0.0")
            strLine = Idx & "," & str & "deg"
            sw.Write(strLine & vbCrLf)

            Idx = 12
            strLine = Idx & ",   6.F-END ANGLE"
            sw.Write(strLine & vbCrLf)

            Idx = 11
            str = Format(pro.Spindle(SIdx).ProgPara.CH(CIdx).CH01_128_F_MON_END_ANGLE / 10, "0.0")
            strLine = Idx & "," & str & "deg"
            sw.Write(strLine & vbCrLf)


        End If
        'V1.2.4.0①追加 END 2013/03/14

        Idx = 12
        strLine = Idx & ",4.COMPENSATE SELECT"
        sw.Write(strLine & vbCrLf)

        Idx = 11
        str = LIST_ON_SW(pro.Spindle(SIdx).ProgPara.CH(CIdx).CH01_109_COMPENSATE_SELECT)
        strLine = Idx & "," & str
        sw.Write(strLine & vbCrLf)

        If str <> "OFF" Then

            Idx = 12
            strLine = Idx & ",   1.POINT"
            sw.Write(strLine & vbCrLf)

            Idx = 11
            ' The compensate point is printed as stored, followed by deg.
            str = pro.Spindle(SIdx).ProgPara.CH(CIdx).CH01_110_COMPENSATE_POINT
            strLine = Idx & "," & str & "deg"
            sw.Write(strLine & vbCrLf)

        End If

        Idx = 12
        strLine = Idx & ",5.S-CURRENT MONITOR"
        sw.Write(strLine & vbCrLf)

        Idx = 11
        str = LIST_ON_SW(pro.Spindle(SIdx).ProgPara.CH(CIdx).CH01_71_S_CUR_MON_SELECT)
        strLine = Idx & "," & str
        sw.Write(strLine & vbCrLf)

        If str <> "OFF" Then

            Idx = 12
            strLine = Idx & ",   1.START ANGLE"
            sw.Write(strLine & vbCrLf)

            Idx = 11
            ' Current-monitor angles and limits go through implicit conversion with no Format, so
            ' they appear exactly as the stored numbers convert.
            str = pro.Spindle(SIdx).ProgPara.CH(CIdx).CH01_72_S_CUR_MON_START_REV
            strLine = Idx & "," & str & "deg"
            sw.Write(strLine & vbCrLf)

            Idx = 12
            strLine = Idx & ",   2.MON ANGLE"
            sw.Write(strLine & vbCrLf)

            Idx = 11
            str = pro.Spindle(SIdx).ProgPara.CH(CIdx).CH01_73_S_CUR_MON_REV
            strLine = Idx & "," & str & "deg"
            sw.Write(strLine & vbCrLf)

            Idx = 12
            strLine = Idx & ",   3.CURRENT MIN"
            sw.Write(strLine & vbCrLf)

            Idx = 11
            str = pro.Spindle(SIdx).ProgPara.CH(CIdx).CH01_74_S_CUR_MON_MIN
            strLine = Idx & "," & str & "%"
            sw.Write(strLine & vbCrLf)

            Idx = 12
            strLine = Idx & ",   4.CURRENT MAX"
            sw.Write(strLine & vbCrLf)

            Idx = 11
            str = pro.Spindle(SIdx).ProgPara.CH(CIdx).CH01_75_S_CUR_MON_MAX
            strLine = Idx & "," & str & "%"
            sw.Write(strLine & vbCrLf)

        End If

        'V1.2.3.0②追加 2013/02/21
        Idx = 12
        strLine = Idx & ",6.F-CURRENT MONITOR"
        sw.Write(strLine & vbCrLf)

        Idx = 11
        ' The F-current monitor has only the min and max limits; it has no start or window angle
        ' rows like the S-current monitor.
        str = LIST_ON_SW(pro.Spindle(SIdx).ProgPara.CH(CIdx).CH01_76_F_CUR_MON_SELECT)
        strLine = Idx & "," & str
        sw.Write(strLine & vbCrLf)

        If str <> "OFF" Then

            Idx = 12
            strLine = Idx & ",   1.CURRENT MIN"
            sw.Write(strLine & vbCrLf)

            Idx = 11
            str = pro.Spindle(SIdx).ProgPara.CH(CIdx).CH01_77_F_CUR_MON_MIN
            strLine = Idx & "," & str & "%"
            sw.Write(strLine & vbCrLf)

            Idx = 12
            strLine = Idx & ",   2.CURRENT MAX"
            sw.Write(strLine & vbCrLf)

            Idx = 11
            str = pro.Spindle(SIdx).ProgPara.CH(CIdx).CH01_78_F_CUR_MON_MAX
            strLine = Idx & "," & str & "%"
            sw.Write(strLine & vbCrLf)

        End If

        '↓V1.3.6.0
        If isOverType5_1(pro, SIdx) = True Then
            Idx = 12
            strLine = Idx & ",7.UNDR TG.TRQ"
            sw.Write(strLine & vbCrLf)

            Idx = 11
            str = LIST_ON_SW(pro.Spindle(SIdx).ProgPara.CH(CIdx).CH01_133_UNDER_TARGET_TORQUE)
            strLine = Idx & "," & str
            sw.Write(strLine & vbCrLf)

            Idx = 12
            strLine = Idx & ",8.REL S.TRIGR"
            sw.Write(strLine & vbCrLf)

            Idx = 11
            str = LIST_ON_SW(pro.Spindle(SIdx).ProgPara.CH(CIdx).CH01_134_RELEASE_START_TRIGGER)
            strLine = Idx & "," & str
            sw.Write(strLine & vbCrLf)

        End If
        '↑V1.3.6.0

        'P10
        Idx = 10
        strLine = Idx & ",P10 COUNT"
        sw.Write(strLine & vbCrLf)

        Idx = 11
        ' The count-method text is written as the P10 value with no item row before it. The three
        ' items after it appear only when that text is not OFF.
        str = COUNT_METHOD_B(pro.Spindle(SIdx).ProgPara.CH(CIdx).CH01_97_COUNT_METHOD_B)
        strLine = Idx & "," & str
        sw.Write(strLine & vbCrLf)

        If str <> "OFF" Then

            Idx = 12
            strLine = Idx & ",1.COUNT NO."
            sw.Write(strLine & vbCrLf)

            Idx = 11
            str = pro.Spindle(SIdx).ProgPara.CH(CIdx).CH01_80_COUNTER_NUMBER
            strLine = Idx & "," & str
            sw.Write(strLine & vbCrLf)

            Idx = 12
            strLine = Idx & ",2.COUNT METHOD"
            sw.Write(strLine & vbCrLf)

            Idx = 11
            ' The counter type code indexes LIST_CH01_79_COUNTER_TYPE, so an out-of-range code
            ' throws here.
            str = LIST_CH01_79_COUNTER_TYPE(pro.Spindle(SIdx).ProgPara.CH(CIdx).CH01_79_COUNTER_TYPE)
            strLine = Idx & "," & str
            sw.Write(strLine & vbCrLf)

            Idx = 12
            strLine = Idx & ",3.TOOL LOCK"
            sw.Write(strLine & vbCrLf)

            Idx = 11
            str = LIST_ON_SW(pro.Spindle(SIdx).ProgPara.CH(CIdx).CH01_98_TOOL_LOCK)
            strLine = Idx & "," & str
            sw.Write(strLine & vbCrLf)

        End If


        'P11▲▲▲▲▲▲▲▲▲▲
        Idx = 10
        strLine = Idx & ",P11 DIRECTION"
        sw.Write(strLine & vbCrLf)

        Idx = 11
        ' P11 has a single value row, the direction text looked up from LIST_CH01_82_DIRECTION.
        str = LIST_CH01_82_DIRECTION(pro.Spindle(SIdx).ProgPara.CH(CIdx).CH01_82_DIRECTION)
        strLine = Idx & "," & str
        sw.Write(strLine & vbCrLf)
        'P12
        Idx = 10
        strLine = Idx & ",P12 SETUP STAISTICS"
        sw.Write(strLine & vbCrLf)
        ' Both switches are looked up before the test, so the section's detail rows appear when
        ' either switch is on.
        str = TREND_MONITOR(pro.Spindle(SIdx).ProgPara.CH(CIdx).CH01_129_STAT_SELECT)

        Dim str2 As String
        str2 = TREND_MONITOR(pro.Spindle(SIdx).ProgPara.CH(CIdx).CH01_83_TREND_MONITOR)

        ' Or evaluates both sides, which changes nothing here because both strings are already
        ' computed.
        If str <> "OFF" Or str2 <> "OFF" Then

            Idx = 12
            strLine = Idx & ",1.STATISTICS SELECT"
            sw.Write(strLine & vbCrLf)

            Idx = 11
            ' Looked up again rather than reused; the result is the same text computed before the
            ' test.
            str = TREND_MONITOR(pro.Spindle(SIdx).ProgPara.CH(CIdx).CH01_129_STAT_SELECT)
            strLine = Idx & "," & str
            sw.Write(strLine & vbCrLf)
            Idx = 12
            strLine = Idx & ",2.TREND MONITOR"
            sw.Write(strLine & vbCrLf)

            Idx = 11
            str = TREND_MONITOR(pro.Spindle(SIdx).ProgPara.CH(CIdx).CH01_83_TREND_MONITOR)
            strLine = Idx & "," & str
            sw.Write(strLine & vbCrLf)

            Idx = 12
            strLine = Idx & ",3.SUBGROUP SIZE"
            sw.Write(strLine & vbCrLf)

            Idx = 11
            ' Subgroup and sample sizes are written as stored, with no unit.
            str = pro.Spindle(SIdx).ProgPara.CH(CIdx).CH01_130_STAT_SUBGROUP_SIZE
            strLine = Idx & "," & str
            sw.Write(strLine & vbCrLf)

            Idx = 12
            strLine = Idx & ",4.SAMPLE SIZE"
            sw.Write(strLine & vbCrLf)

            Idx = 11
            str = pro.Spindle(SIdx).ProgPara.CH(CIdx).CH01_84_SAMPLE_SIZE
            strLine = Idx & "," & str
            sw.Write(strLine & vbCrLf)

            Idx = 12
            strLine = Idx & ",5.X-TRQ LOWER"
            sw.Write(strLine & vbCrLf)

            Idx = 11
            ' X and R torque bounds are scaled by UnitKeta like the other torques.
            str = Format(pro.Spindle(SIdx).ProgPara.CH(CIdx).CH01_85_X_TRQ_MIN / UnitKeta, strMaxMinFormat)
            strLine = Idx & "," & str & TanniStr
            sw.Write(strLine & vbCrLf)

            Idx = 12
            strLine = Idx & ",6.X-TRQ UPPER"
            sw.Write(strLine & vbCrLf)

            Idx = 11
            str = Format(pro.Spindle(SIdx).ProgPara.CH(CIdx).CH01_86_X_TRQ_MAX / UnitKeta, strMaxMinFormat)
            strLine = Idx & "," & str & TanniStr
            sw.Write(strLine & vbCrLf)

            Idx = 12
            strLine = Idx & ",7.X-ANG LOWER"
            sw.Write(strLine & vbCrLf)

            Idx = 11
            ' X and R angle bounds are stored in tenths of a degree and printed with one decimal.
            str = Format(pro.Spindle(SIdx).ProgPara.CH(CIdx).CH01_87_X_ANG_MIN / 10, "0.0")
            strLine = Idx & "," & str & "deg"
            sw.Write(strLine & vbCrLf)

            Idx = 12
            strLine = Idx & ",8.X-ANG UPPER"
            sw.Write(strLine & vbCrLf)

            Idx = 11
            str = Format(pro.Spindle(SIdx).ProgPara.CH(CIdx).CH01_88_X_ANG_MAX / 10, "#0.0")
            strLine = Idx & "," & str & "deg"
            sw.Write(strLine & vbCrLf)

            Idx = 12
            strLine = Idx & ",9.R-TRQ LOWER"
            sw.Write(strLine & vbCrLf)

            Idx = 11
            str = Format(pro.Spindle(SIdx).ProgPara.CH(CIdx).CH01_89_R_TRQ_MIN / UnitKeta, strMaxMinFormat)
            strLine = Idx & "," & str & TanniStr
            sw.Write(strLine & vbCrLf)

            Idx = 12
            strLine = Idx & ",10.R-TRQ UPPER"
            sw.Write(strLine & vbCrLf)

            Idx = 11
            str = Format(pro.Spindle(SIdx).ProgPara.CH(CIdx).CH01_90_R_TRQ_MAX / UnitKeta, strMaxMinFormat)
            strLine = Idx & "," & str & TanniStr
            sw.Write(strLine & vbCrLf)

            Idx = 12
            strLine = Idx & ",11.R-ANG LOWER"
            sw.Write(strLine & vbCrLf)

            Idx = 11
            str = Format(pro.Spindle(SIdx).ProgPara.CH(CIdx).CH01_91_R_ANG_MIN / 10, "0.0")
            strLine = Idx & "," & str & "deg"
            sw.Write(strLine & vbCrLf)

            Idx = 12
            strLine = Idx & ",12.R-ANG UPPER"
            sw.Write(strLine & vbCrLf)

            Idx = 11
            str = Format(pro.Spindle(SIdx).ProgPara.CH(CIdx).CH01_92_R_ANG_MAX / 10, "0.0")
            strLine = Idx & "," & str & "deg"
            sw.Write(strLine & vbCrLf)

        Else

            ' Reached only when both switches read OFF. str still holds the STAT_SELECT text from
            ' before the test, so the section gets a single value row showing that OFF text.
            Idx = 11
            strLine = Idx & "," & str
            sw.Write(strLine & vbCrLf)

        End If

        'P13DATAOUT▲▲▲▲▲▲▲▲▲▲
        Idx = 10
        strLine = Idx & ",P13 DATA OUT"
        sw.Write(strLine & vbCrLf)

        Idx = 11
        ' The data-out switch is printed as its text only, with no dependent rows.
        str = LIST_ON_SW(pro.Spindle(SIdx).ProgPara.CH(CIdx).CH01_93_DATA_OUT)
        strLine = Idx & "," & str
        sw.Write(strLine & vbCrLf)
        'P13&P14DATAOUT▲▲▲▲▲▲▲▲▲▲
        '0.0.0.1 ADD CONTYPEによりデータログ設定出力
        'カレント設定がHand2000以外なら印字処理を行う
        If pro.ControllerType <> Enum_ControllerType.Handy2000 Then
            Idx = 10
            strLine = Idx & ",P14 DATA LOGGER DATA OUT"
            sw.Write(strLine & vbCrLf)

            Idx = 11
            ' The stored logger setting indexes the array read at the start. An index past its end
            ' throws and stops the report.
            str = U_DATA_OUT(pro.Spindle(SIdx).ProgPara.CH(CIdx).CH01_138_LOGGER_PROHIBIT_DATA_OUT)
            strLine = Idx & "," & str
            sw.Write(strLine & vbCrLf)
            '0.0.0.1 ADD CONTYPEによりデータログ設定出力　以上
        End If

        'V1.2.3.0④追加 2012/12/25
        If FuncLimit.ModeInspectionTorque AndAlso isLiteMoreVer14(pro, SIdx, "") Then

            Idx = 10
            strLine = Idx & ",P15 SETUP TORQUE RATE"
            sw.Write(strLine & vbCrLf)


            Idx = 12
            strLine = Idx & ",1.SNUG TRQ"
            sw.Write(strLine & vbCrLf)

            Idx = 11
            ' Snug torque is a torque, so it uses UnitKeta and strMaxMinFormat. The target torque
            ' rates that follow use their own divisor and format.
            str = Format(pro.Spindle(SIdx).ProgPara.CH(CIdx).CH01_08_SNUG_TRQ / UnitKeta, strMaxMinFormat)
            strLine = Idx & "," & str & TanniStr
            sw.Write(strLine & vbCrLf)

            Idx = 12
            strLine = Idx & ",2.TARGET T/R1"
            sw.Write(strLine & vbCrLf)

            Idx = 11
            ' T/R1 target is stored in tenths of a percent, so 85 prints as 8.5%.
            str = Format(pro.Spindle(SIdx).ProgPara.CH(CIdx).P14_2_TARGET_TR / 10, "0.0")
            strLine = Idx & "," & str & "%"
            sw.Write(strLine & vbCrLf)

            Idx = 12
            strLine = Idx & ",3.TARGET T/R2"
            sw.Write(strLine & vbCrLf)

            Idx = 11
            ' T/R2 uses TrqRateUnitKeta and TrqRateMaxMinFormat, and /deg is appended after the
            ' unit text.
            str = Format(pro.Spindle(SIdx).ProgPara.CH(CIdx).P14_3_TARGET_TR2 / TrqRateUnitKeta, TrqRateMaxMinFormat)
            strLine = Idx & "," & str & TanniStr & "/deg"
            sw.Write(strLine & vbCrLf)

            Idx = 12
            strLine = Idx & ",4.TARGET T/R FILTER ANG"
            sw.Write(strLine & vbCrLf)

            Idx = 11
            ' The 0 format prints whole degrees, rounding any fraction.
            str = Format(pro.Spindle(SIdx).ProgPara.CH(CIdx).P14_4_TARGET_TR_FILTER_ANG, "0")
            strLine = Idx & "," & str & "deg"
            sw.Write(strLine & vbCrLf)


            Idx = 12
            strLine = Idx & ",5.T/R MON FUNCTION"
            sw.Write(strLine & vbCrLf)

            Idx = 11
            str = LIST_ON_SW(pro.Spindle(SIdx).ProgPara.CH(CIdx).CH01_19_TR_SELECT)
            strLine = Idx & "," & str
            sw.Write(strLine & vbCrLf)

            If str <> "OFF" Then

                Idx = 12
                strLine = Idx & ",   1.T/R1 FILTER ANG"
                sw.Write(strLine & vbCrLf)

                Idx = 11
                ' Filter and monitor angles are written as stored, followed by deg.
                str = pro.Spindle(SIdx).ProgPara.CH(CIdx).CH01_20_TR1_FILTER_ANGLE
                strLine = Idx & "," & str & "deg"
                sw.Write(strLine & vbCrLf)

                Idx = 12
                strLine = Idx & ",   2.T/R2 FILTER ANG"
                sw.Write(strLine & vbCrLf)

                Idx = 11
                str = pro.Spindle(SIdx).ProgPara.CH(CIdx).CH01_21_TR2_FILTER_ANGLE
                strLine = Idx & "," & str & "deg"
                sw.Write(strLine & vbCrLf)

                Idx = 12
                strLine = Idx & ",   3.T/R2 MON ANG"
                sw.Write(strLine & vbCrLf)

                Idx = 11
                str = pro.Spindle(SIdx).ProgPara.CH(CIdx).CH01_22_TR2_MONITOR_ANGLE
                strLine = Idx & "," & str & "deg"
                sw.Write(strLine & vbCrLf)

                'V1.2.4.0①追加 START 2013/03/14
                Idx = 12
                strLine = Idx & ",   4.MAX T/R1"
                sw.Write(strLine & vbCrLf)

                Idx = 11
                ' Each T/R pair is printed maximum first, then minimum, the reverse of the field
                ' numbering.
                str = Format(pro.Spindle(SIdx).ProgPara.CH(CIdx).CH01_24_TR1_MAX / TrqRateUnitKeta, TrqRateMaxMinFormat)
                strLine = Idx & "," & str & TanniStr & "/deg"
                sw.Write(strLine & vbCrLf)

                Idx = 12
                strLine = Idx & ",   5.MIN T/R1"
                sw.Write(strLine & vbCrLf)

                Idx = 11
                str = Format(pro.Spindle(SIdx).ProgPara.CH(CIdx).CH01_23_TR1_MIN / TrqRateUnitKeta, TrqRateMaxMinFormat)
                strLine = Idx & "," & str & TanniStr & "/deg"
                sw.Write(strLine & vbCrLf)

                Idx = 12
                strLine = Idx & ",   6.MAX T/R2"
                sw.Write(strLine & vbCrLf)

                Idx = 11
                str = Format(pro.Spindle(SIdx).ProgPara.CH(CIdx).CH01_26_TR2_MAX / TrqRateUnitKeta, TrqRateMaxMinFormat)
                strLine = Idx & "," & str & TanniStr & "/deg"
                sw.Write(strLine & vbCrLf)

                Idx = 12
                strLine = Idx & ",   7.MIN T/R2"
                sw.Write(strLine & vbCrLf)

                Idx = 11
                str = Format(pro.Spindle(SIdx).ProgPara.CH(CIdx).CH01_25_TR2_MIN / TrqRateUnitKeta, TrqRateMaxMinFormat)
                strLine = Idx & "," & str & TanniStr & "/deg"
                sw.Write(strLine & vbCrLf)
                'V1.2.4.0①追加 END 2013/03/14

            End If

            Idx = 12
            strLine = Idx & ",6.BT/R MON FUNCTION"
            sw.Write(strLine & vbCrLf)

            Idx = 11
            str = LIST_ON_SW(pro.Spindle(SIdx).ProgPara.CH(CIdx).CH01_27_BR_SELECT)
            strLine = Idx & "," & str
            sw.Write(strLine & vbCrLf)

            If str <> "OFF" Then

                Idx = 12
                strLine = Idx & ",   1.BT/R MON ANG"
                sw.Write(strLine & vbCrLf)

                Idx = 11
                ' The monitor angle is printed before the filter angle, the reverse of the order
                ' used by the T/R rows above.
                str = pro.Spindle(SIdx).ProgPara.CH(CIdx).CH01_29_BR_MONITOR_ANGLE
                strLine = Idx & "," & str & "deg"
                sw.Write(strLine & vbCrLf)

                Idx = 12
                strLine = Idx & ",   2.BT/R FILTER ANG"
                sw.Write(strLine & vbCrLf)

                Idx = 11
                str = pro.Spindle(SIdx).ProgPara.CH(CIdx).CH01_28_BR_FILTER_ANGLE
                strLine = Idx & "," & str & "deg"
                sw.Write(strLine & vbCrLf)

                'V1.2.4.0①追加 START 2013/03/14
                Idx = 12
                strLine = Idx & ",   3.MAX BT/R "
                sw.Write(strLine & vbCrLf)

                Idx = 11
                ' BT/R limits are also printed maximum first, scaled as torque rates with /deg.
                str = Format(pro.Spindle(SIdx).ProgPara.CH(CIdx).CH01_31_BR_MAX / TrqRateUnitKeta, TrqRateMaxMinFormat)
                strLine = Idx & "," & str & TanniStr & "/deg"
                sw.Write(strLine & vbCrLf)

                Idx = 12
                strLine = Idx & ",   4.MIN BT/R"
                sw.Write(strLine & vbCrLf)

                Idx = 11
                str = Format(pro.Spindle(SIdx).ProgPara.CH(CIdx).CH01_30_BR_MIN / TrqRateUnitKeta, TrqRateMaxMinFormat)
                strLine = Idx & "," & str & TanniStr & "/deg"
                sw.Write(strLine & vbCrLf)
                'V1.2.4.0①追加 END 2013/03/14
            End If

        End If

        '↓V1.3.4.0
        sw.Write(INTPrintLen_Daikoumoku & ",EASY PULSE" & vbCrLf)
        ' From here the section, item and value codes come from the INTPrintLen constants instead
        ' of literal numbers. Each row is written in a single call without using str.
        sw.Write(INTPrintLen_Chukoumoku & ",EASY PULSE ENABLE" & vbCrLf)
        ' The mode indexes LIST_ON_SW only when it is below the array length. A larger mode prints
        ' entry 0 instead of throwing.
        If pro.Spindle(SIdx).ProgPara.CH(CIdx).CH38_EASY_PULSE_MODE < LIST_ON_SW.Length Then
            sw.Write(INTPrintLen_Datkoumoku & "," & LIST_ON_SW(pro.Spindle(SIdx).ProgPara.CH(CIdx).CH38_EASY_PULSE_MODE) & vbCrLf)
        Else
            sw.Write(INTPrintLen_Datkoumoku & "," & LIST_ON_SW(0) & vbCrLf)
        End If

        ' The three detail rows depend on the numeric mode being exactly 1, not on the text
        ' printed above. Any other mode gets no detail rows, even when its text is not OFF.
        If pro.Spindle(SIdx).ProgPara.CH(CIdx).CH38_EASY_PULSE_MODE = 1 Then
            sw.Write(INTPrintLen_Chukoumoku & ",EASY PULSE SOCKET LENGT" & vbCrLf)
            ' Socket length, joint and output adjust are written as stored, with no unit or
            ' format.
            sw.Write(INTPrintLen_Datkoumoku & "," & pro.Spindle(SIdx).ProgPara.CH(CIdx).CH38_EASY_PULSE_SOCKET_LENGTH & vbCrLf)

            sw.Write(INTPrintLen_Chukoumoku & ",EASY PULSE JOINT" & vbCrLf)
            sw.Write(INTPrintLen_Datkoumoku & "," & pro.Spindle(SIdx).ProgPara.CH(CIdx).CH38_EASY_PULSE_JOINT & vbCrLf)

            sw.Write(INTPrintLen_Chukoumoku & ",EASY PULSE OUTPUT ADJUST" & vbCrLf)
            sw.Write(INTPrintLen_Datkoumoku & "," & pro.Spindle(SIdx).ProgPara.CH(CIdx).CH38_EASY_PULSE_OUTPUT_ADJUST & vbCrLf)
        End If
        '↑V1.3.4.0

        Finally
            ' Close flushes the buffered text and releases the file, whether the rows finished or
            ' an exception is leaving the block.
            sw.Close()
        End Try
        ' Only reached when no exception escaped the Try, and the value is the unchanged initial
        ' True.
        PrintDataOutProgPara = ResultSW

    End Function

End Module
