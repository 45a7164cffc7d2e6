' Writes one multi-channel parameter set, chosen by project, spindle and channel index, to a
' temporary text file for printing, replacing any earlier file of the same name. Each record is a
' numeric code, a comma and a text. Codes 1 to 3 are the title lines, 10 opens a section heading,
' 12 is a sub-heading inside a section, and 11 carries the value shown under the heading just
' before it. Settings stored as small integer codes are turned into text by indexing label arrays
' read from the database. Stage references are turned into channel names through GetMultiChName.
' The writer is opened before the Try, and the Finally closes it even when a write or lookup
' throws.
Partial Module MdlHNRPrn
    '********************************************************************************
    ' 機能　: Multiにてマルチチャンネルデータをポートにプリントする為にデータを作成する
    ' 返り値: 作成成功かどうか[True/False]
    '********************************************************************************
    Public Function PrintDataOutMultiPara(ByVal PIdx As Integer, ByVal SIdx As Integer, ByVal CIdx As Integer) As Boolean
        ' f_ret is never set to False, so the function returns True whenever it returns at all. A
        ' bad path, a failed database read or an out-of-range setting code shows up as an
        ' exception to the caller, because the Try has a Finally but no Catch.
        Dim f_ret As Boolean = True
        Dim WriteString As String
        Dim FileNameString As String
        Dim fl_sw As System.IO.StreamWriter
        Dim str_x As String
        Dim cntr As Integer
        Dim yobi As Integer
        Dim bat_num As Integer
        ' These label arrays take display strings for stored setting codes. Their declared bounds
        ' do not limit the lookups, because the reads below assign them the arrays that
        ' ConstandDataReadDB returns.
        Dim w_bat_num(0 To 4) As String
        Dim w_count_method(0 To 2) As String
        Dim w_tool_lock(0 To 2) As String
        Dim w_stage_stop(0 To 2) As String
        Dim w_trq_curve(0 To 2) As String
        Dim w_ch_combo(0 To 2) As String
        Dim w_data_out(0 To 2) As String
        Dim w_result(0 To 2) As String
        Dim w_loger_prohobit(0 To 2) As String
        Dim st_num As String
        Dim prj As STR_PROJECT
        Dim sTmp As String
        Dim iInStr As Integer
        ' PIdx selects the project. Every lookup below goes through prj.Spindle(SIdx), with CIdx
        ' naming the channel in ProgPara.CH and in MuChPara.
        prj = GL_System.Project(PIdx)

        ' Each setting is printed as label(code). A stored code must therefore be a valid index
        ' into the array returned here, or the lookup throws IndexOutOfRangeException partway
        ' through writing the file.
        w_bat_num = ConstandDataReadDB("frmMultiChannelParameterSetup_SheetProgpara_BatCnt")
        w_count_method = ConstandDataReadDB("frmMultiChannelParameterSetup_SheetProgpara_BatchCountMethod")
        w_tool_lock = ConstandDataReadDB("frmMultiChannelParameterSetup_SheetProgpara_ToolLock")
        w_stage_stop = ConstandDataReadDB("frmMultiChannelParameterSetup_SheetProgpara_StageStop")
        w_trq_curve = ConstandDataReadDB("frmMultiChannelParameterSetup_SheetProgpara_TrqCurve")
        w_ch_combo = ConstandDataReadDB("frmMultiChannelParameterSetup_SheetProgpara_Ch_Combo")
        w_data_out = ConstandDataReadDB("frmMultiChannelParameterSetup_SheetProgpara_DataOut")
        w_result = ConstandDataReadDB("frmMultiChannelParameterSetup_SheetProgpara_Result")
        w_loger_prohobit = ConstandDataReadDB("frmMultiChannelParameterSetup_SheetProgpara_LoggerProhibitDataOut")

        Dim strMAMType As String = GetMaxMinFormat(prj.Spindle(SIdx))
        Dim dbUnitKeta As Double = GetUnitKeta(prj.Spindle(SIdx))
        Dim sUnit As String = GetTanni(prj.Spindle(SIdx).SysPara.S_PRM_UNIT)

        'MULTICHANNEL PARAMETER 結果表示用のデータを作成し、ファイルに書き込む
        '保存用のファイル名を作成し、ファイルをオープンする
        FileNameString = GetBRIRITECSystemPath("\Temp") + "\Print_MultiChannelParameter.dat"
        ' The False argument overwrites the file rather than appending to it, so each call leaves
        ' only this channel's data. Encoding.Default writes the text in the system's default code
        ' page.
        fl_sw = New System.IO.StreamWriter(FileNameString, False, System.Text.Encoding.Default)
        Try

        ' Codes 1, 2 and 3 are written once, in that order, as the title, the project name and the
        ' spindle and channel identification. Every record is followed by an explicit vbCrLf, so
        ' each line ends in CR LF.
        cntr = 1
        WriteString = CStr(cntr) + "," + "MULTICHANNEL PARAMETER"
        fl_sw.Write(WriteString + vbCrLf)
        cntr = 2
        WriteString = CStr(cntr) + "," + "PROJECT NAME : " + prj.Name
        fl_sw.Write(WriteString + vbCrLf)
        cntr = 3
        ' The spindle is identified by its code address from SysPara. The channel number comes
        ' from ProgPara.CH(CIdx).No, not from CIdx.
        WriteString = CStr(cntr) + "," + "SPD NO.#" + CStr(prj.Spindle(SIdx).SysPara.S_PRM_CODE_ADDRESS)
        WriteString = WriteString + " CHANNEL " + CStr(prj.Spindle(SIdx).ProgPara.CH(CIdx).No)
        fl_sw.Write(WriteString + vbCrLf)

        ''■■ CHANNEL NUM@CHANNEL NAME ■■
        cntr = 10
        ' Each section follows the same pattern: a code 10 heading, then one or more code 11 value
        ' lines. Sub-items are announced by code 12 lines.
        WriteString = CStr(cntr) + "," + "CHANNEL NUM@CHANNEL NAME"
        fl_sw.Write(WriteString + vbCrLf)
        cntr = 11
        str_x = ""
        sTmp = prj.Spindle(SIdx).ProgPara.CH(CIdx).CH01_CHANNEL_NAME
        ' InStr is 1-based and returns the position of the first "@", or 0 when there is none.
        ' Passing that value straight to the 0-based Substring therefore starts just after the
        ' "@". For example, "3@NUT A" gives InStr 2 and Substring(2) "NUT A". With CIdx 0 the
        ' printed value is "1@NUT A".
        iInStr = InStr(sTmp, "@")
        ' The prefix is always CIdx + 1, whatever number the stored name carried before its "@". A
        ' name without "@" is kept whole, because InStr gives 0 and Substring(0) returns the full
        ' string. A Nothing name makes Substring throw.
        str_x = (CIdx + 1).ToString + "@" + sTmp.Substring(iInStr)
        WriteString = CStr(cntr) + "," + str_x
        fl_sw.Write(WriteString + vbCrLf)

        ''■■ BATCH COUNT ■■
        cntr = 10
        WriteString = CStr(cntr) + "," + "BATCH COUNT"
        fl_sw.Write(WriteString + vbCrLf)
        cntr = 11
        ' iBatCount is printed through the batch-count label table, not as a number. Compare COUNT
        ' NO. below, where iBatSize is printed directly.
        str_x = w_bat_num(prj.Spindle(SIdx).MuChPara(CIdx).iBatCount)
        WriteString = CStr(cntr) + "," + str_x
        fl_sw.Write(WriteString + vbCrLf)

        ''■■ COUNT METHOD ■■
        cntr = 10
        WriteString = CStr(cntr) + "," + "COUNT METHOD"
        fl_sw.Write(WriteString + vbCrLf)
        cntr = 11
        str_x = w_count_method(prj.Spindle(SIdx).MuChPara(CIdx).iBatCountMethod)
        WriteString = CStr(cntr) + "," + str_x
        fl_sw.Write(WriteString + vbCrLf)

        ''■■ COUNT NO. ■■
        cntr = 10
        WriteString = CStr(cntr) + "," + "COUNT NO."
        fl_sw.Write(WriteString + vbCrLf)
        cntr = 11
        ' The "0" format prints iBatSize as a whole number with no separators or decimals, for
        ' example 25 becomes "25".
        str_x = Format(prj.Spindle(SIdx).MuChPara(CIdx).iBatSize, "0")
        WriteString = CStr(cntr) + "," + str_x
        fl_sw.Write(WriteString + vbCrLf)

        ''■■ TOOL LOCK ■■
        cntr = 10
        WriteString = CStr(cntr) + "," + "TOOL LOCK"
        fl_sw.Write(WriteString + vbCrLf)
        cntr = 11
        str_x = w_tool_lock(prj.Spindle(SIdx).MuChPara(CIdx).iToolLock)
        WriteString = CStr(cntr) + "," + str_x
        fl_sw.Write(WriteString + vbCrLf)

        ''■■ STOP BETWEEN STAGES ■■
        cntr = 10
        WriteString = CStr(cntr) + "," + "STOP BETWEEN STAGES"
        fl_sw.Write(WriteString + vbCrLf)
        cntr = 11
        str_x = w_stage_stop(prj.Spindle(SIdx).MuChPara(CIdx).iStageStop)
        WriteString = CStr(cntr) + "," + str_x
        fl_sw.Write(WriteString + vbCrLf)

        ''■■ RESULT (EOR) ■■
        cntr = 10
        ' RESULT (EOR) is followed by nine items, iResult(0) through iResult(8). Each item is a
        ' code 12 sub-heading and a code 11 value.
        WriteString = CStr(cntr) + "," + "RESULT (EOR)"
        fl_sw.Write(WriteString + vbCrLf)

        ''■■　●F.TRQ　■■　result(0)
        cntr = 12
        WriteString = CStr(cntr) + "," + "F.TRQ"
        fl_sw.Write(WriteString + vbCrLf)
        cntr = 11
        ' iResult(n) holds a 1-based stage number, and 0 means no stage is chosen. In that case
        ' the text in w_result(0) is printed.
        If prj.Spindle(SIdx).MuChPara(CIdx).iResult(0) = 0 Then
            str_x = w_result(0)
        Else
            ' The stage number is printed with "st " and the name of the channel that stage uses.
            ' That name is found in two 1-based steps: iStageCh(stage - 1) gives a channel number,
            ' and 1 is subtracted to get the index GetMultiChName expects. For example, iResult(0)
            ' = 2 and iStageCh(1) = 5 print "2st " followed by the name for channel index 4.
            str_x = prj.Spindle(SIdx).MuChPara(CIdx).iResult(0).ToString + "st " + GetMultiChName(PIdx, SIdx, prj.Spindle(SIdx).MuChPara(CIdx).iStageCh(prj.Spindle(SIdx).MuChPara(CIdx).iResult(0) - 1) - 1, False, False)
        End If
        WriteString = CStr(cntr) + "," + str_x
        fl_sw.Write(WriteString + vbCrLf)

        ''■■　●F.ANG　■■　result(1)
        cntr = 12
        WriteString = CStr(cntr) + "," + "F.ANG"
        fl_sw.Write(WriteString + vbCrLf)
        cntr = 11
        If prj.Spindle(SIdx).MuChPara(CIdx).iResult(1) = 0 Then
            ' Every result item, not only F.TRQ, falls back to w_result(0) when unset. The other
            ' entries of w_result are never used here.
            str_x = w_result(0)
        Else
            str_x = prj.Spindle(SIdx).MuChPara(CIdx).iResult(1).ToString + "st " + GetMultiChName(PIdx, SIdx, prj.Spindle(SIdx).MuChPara(CIdx).iStageCh(prj.Spindle(SIdx).MuChPara(CIdx).iResult(1) - 1) - 1, False, False)
        End If
        WriteString = CStr(cntr) + "," + str_x
        fl_sw.Write(WriteString + vbCrLf)

        ''■■　●RUNDOWN ANG　■■　result(2)
        cntr = 12
        WriteString = CStr(cntr) + "," + "RUNDOWN ANG"
        fl_sw.Write(WriteString + vbCrLf)
        cntr = 11
        If prj.Spindle(SIdx).MuChPara(CIdx).iResult(2) = 0 Then
            str_x = w_result(0)
        Else
            ' Same lookup as for F.TRQ. If the chosen stage has iStageCh 0, the channel index
            ' passed on becomes -1.
            str_x = prj.Spindle(SIdx).MuChPara(CIdx).iResult(2).ToString + "st " + GetMultiChName(PIdx, SIdx, prj.Spindle(SIdx).MuChPara(CIdx).iStageCh(prj.Spindle(SIdx).MuChPara(CIdx).iResult(2) - 1) - 1, False, False)
        End If
        WriteString = CStr(cntr) + "," + str_x
        fl_sw.Write(WriteString + vbCrLf)

        ''■■　●SELF TAP TRQ　■■　result(3)
        cntr = 12
        WriteString = CStr(cntr) + "," + "SELF TAP TRQ"
        fl_sw.Write(WriteString + vbCrLf)
        cntr = 11
        If prj.Spindle(SIdx).MuChPara(CIdx).iResult(3) = 0 Then
            str_x = w_result(0)
        Else
            str_x = prj.Spindle(SIdx).MuChPara(CIdx).iResult(3).ToString + "st " + GetMultiChName(PIdx, SIdx, prj.Spindle(SIdx).MuChPara(CIdx).iStageCh(prj.Spindle(SIdx).MuChPara(CIdx).iResult(3) - 1) - 1, False, False)
        End If
        WriteString = CStr(cntr) + "," + str_x
        fl_sw.Write(WriteString + vbCrLf)

        ''■■　●S.MON.TRQ　■■　result(4)
        cntr = 12
        WriteString = CStr(cntr) + "," + "S.MON.TRQ"
        fl_sw.Write(WriteString + vbCrLf)
        cntr = 11
        If prj.Spindle(SIdx).MuChPara(CIdx).iResult(4) = 0 Then
            str_x = w_result(0)
        Else
            str_x = prj.Spindle(SIdx).MuChPara(CIdx).iResult(4).ToString + "st " + GetMultiChName(PIdx, SIdx, prj.Spindle(SIdx).MuChPara(CIdx).iStageCh(prj.Spindle(SIdx).MuChPara(CIdx).iResult(4) - 1) - 1, False, False)
        End If
        WriteString = CStr(cntr) + "," + str_x
        fl_sw.Write(WriteString + vbCrLf)

        ''■■　●F.MON.TRQ　■■　result(5)
        cntr = 12
        WriteString = CStr(cntr) + "," + "F.MON.TRQ"
        fl_sw.Write(WriteString + vbCrLf)
        cntr = 11
        If prj.Spindle(SIdx).MuChPara(CIdx).iResult(5) = 0 Then
            str_x = w_result(0)
        Else
            str_x = prj.Spindle(SIdx).MuChPara(CIdx).iResult(5).ToString + "st " + GetMultiChName(PIdx, SIdx, prj.Spindle(SIdx).MuChPara(CIdx).iStageCh(prj.Spindle(SIdx).MuChPara(CIdx).iResult(5) - 1) - 1, False, False)
        End If
        WriteString = CStr(cntr) + "," + str_x
        fl_sw.Write(WriteString + vbCrLf)

        ''■■　●S.CUR.MON　■■　result(6)
        cntr = 12
        WriteString = CStr(cntr) + "," + "S.CUR.MON"
        fl_sw.Write(WriteString + vbCrLf)
        cntr = 11
        If prj.Spindle(SIdx).MuChPara(CIdx).iResult(6) = 0 Then
            str_x = w_result(0)
        Else
            str_x = prj.Spindle(SIdx).MuChPara(CIdx).iResult(6).ToString + "st " + GetMultiChName(PIdx, SIdx, prj.Spindle(SIdx).MuChPara(CIdx).iStageCh(prj.Spindle(SIdx).MuChPara(CIdx).iResult(6) - 1) - 1, False, False)
        End If
        WriteString = CStr(cntr) + "," + str_x
        fl_sw.Write(WriteString + vbCrLf)

        ''■■　●F.CUR.MON　■■　result(7)
        cntr = 12
        WriteString = CStr(cntr) + "," + "F.CUR.MON"
        fl_sw.Write(WriteString + vbCrLf)
        cntr = 11
        If prj.Spindle(SIdx).MuChPara(CIdx).iResult(7) = 0 Then
            str_x = w_result(0)
        Else
            str_x = prj.Spindle(SIdx).MuChPara(CIdx).iResult(7).ToString + "st " + GetMultiChName(PIdx, SIdx, prj.Spindle(SIdx).MuChPara(CIdx).iStageCh(prj.Spindle(SIdx).MuChPara(CIdx).iResult(7) - 1) - 1, False, False)
        End If
        WriteString = CStr(cntr) + "," + str_x
        fl_sw.Write(WriteString + vbCrLf)

        ''■■　●STAT.STAGE　■■　result(8)
        cntr = 12
        WriteString = CStr(cntr) + "," + "STAT.STAGE"
        fl_sw.Write(WriteString + vbCrLf)
        cntr = 11
        If prj.Spindle(SIdx).MuChPara(CIdx).iResult(8) = 0 Then
            str_x = w_result(0)
        Else
            ' STAT.STAGE is the last result item. The layout ends with iResult(8), so no further
            ' result index is printed.
            str_x = prj.Spindle(SIdx).MuChPara(CIdx).iResult(8).ToString + "st " + GetMultiChName(PIdx, SIdx, prj.Spindle(SIdx).MuChPara(CIdx).iStageCh(prj.Spindle(SIdx).MuChPara(CIdx).iResult(8) - 1) - 1, False, False)
        End If
        WriteString = CStr(cntr) + "," + str_x
        fl_sw.Write(WriteString + vbCrLf)

        ''■■　STAGE LIST　■■

        ''■■　1.　■■　stage_ch_list(0)　stage_trq_list(0)
        cntr = 10
        ' STAGE LIST prints eight stages, iStageCh(0..7) with iStageTrq(0..7). Each stage has a
        ' numbered code 12 line, then a channel sub-heading with its value and a torque-curve
        ' sub-heading with its value.
        WriteString = CStr(cntr) + "," + "STAGE LIST"
        fl_sw.Write(WriteString + vbCrLf)
        cntr = 12
        WriteString = CStr(cntr) + "," + "1."
        fl_sw.Write(WriteString + vbCrLf)
        cntr = 12
        WriteString = CStr(cntr) + "," + "   CH NUM@CH NAME"
        fl_sw.Write(WriteString + vbCrLf)
        cntr = 11
        ' A stage channel of 0 means no channel is assigned, and w_ch_combo(0) is printed.
        ' Otherwise the stored 1-based channel number is reduced by 1 before GetMultiChName.
        If prj.Spindle(SIdx).MuChPara(CIdx).iStageCh(0) = 0 Then
            str_x = w_ch_combo(0)
        Else
            str_x = GetMultiChName(PIdx, SIdx, prj.Spindle(SIdx).MuChPara(CIdx).iStageCh(0) - 1, False, False)
        End If
        WriteString = CStr(cntr) + "," + str_x
        fl_sw.Write(WriteString + vbCrLf)
        cntr = 12
        WriteString = CStr(cntr) + "," + "   TRQ CURVE"
        fl_sw.Write(WriteString + vbCrLf)
        cntr = 11
        ' The torque curve code indexes w_trq_curve directly. Unlike the channel, it has no zero
        ' special case, so 0 prints w_trq_curve(0).
        str_x = w_trq_curve(prj.Spindle(SIdx).MuChPara(CIdx).iStageTrq(0))
        WriteString = CStr(cntr) + "," + str_x
        fl_sw.Write(WriteString + vbCrLf)


        ''■■　2.　■■　stage_ch_list(1)　stage_trq_list(1)
        cntr = 12
        ' Stages 2 to 8 repeat the stage 1 layout with indexes 1 to 7. Only stage 1 is preceded by
        ' the STAGE LIST heading, so later stages start straight with their number.
        WriteString = CStr(cntr) + "," + "2."
        fl_sw.Write(WriteString + vbCrLf)
        cntr = 12
        WriteString = CStr(cntr) + "," + "   CH NUM@CH NAME"
        fl_sw.Write(WriteString + vbCrLf)
        cntr = 11
        If prj.Spindle(SIdx).MuChPara(CIdx).iStageCh(1) = 0 Then
            str_x = w_ch_combo(0)
        Else
            str_x = GetMultiChName(PIdx, SIdx, prj.Spindle(SIdx).MuChPara(CIdx).iStageCh(1) - 1, False, False)
        End If
        WriteString = CStr(cntr) + "," + str_x
        fl_sw.Write(WriteString + vbCrLf)
        cntr = 12
        WriteString = CStr(cntr) + "," + "   TRQ CURVE"
        fl_sw.Write(WriteString + vbCrLf)
        cntr = 11
        str_x = w_trq_curve(prj.Spindle(SIdx).MuChPara(CIdx).iStageTrq(1))
        WriteString = CStr(cntr) + "," + str_x
        fl_sw.Write(WriteString + vbCrLf)

        ''■■　3.　■■　stage_ch_list(2)　stage_trq_list(2)
        cntr = 12
        WriteString = CStr(cntr) + "," + "3."
        fl_sw.Write(WriteString + vbCrLf)
        cntr = 12
        WriteString = CStr(cntr) + "," + "   CH NUM@CH NAME"
        fl_sw.Write(WriteString + vbCrLf)
        cntr = 11
        If prj.Spindle(SIdx).MuChPara(CIdx).iStageCh(2) = 0 Then
            str_x = w_ch_combo(0)
        Else
            str_x = GetMultiChName(PIdx, SIdx, prj.Spindle(SIdx).MuChPara(CIdx).iStageCh(2) - 1, False, False)
        End If
        WriteString = CStr(cntr) + "," + str_x
        fl_sw.Write(WriteString + vbCrLf)
        cntr = 12
        WriteString = CStr(cntr) + "," + "   TRQ CURVE"
        fl_sw.Write(WriteString + vbCrLf)
        cntr = 11
        str_x = w_trq_curve(prj.Spindle(SIdx).MuChPara(CIdx).iStageTrq(2))
        WriteString = CStr(cntr) + "," + str_x
        fl_sw.Write(WriteString + vbCrLf)

        ''■■　4.　■■　stage_ch_list(3)　stage_trq_list(3)
        cntr = 12
        WriteString = CStr(cntr) + "," + "4."
        fl_sw.Write(WriteString + vbCrLf)
        cntr = 12
        WriteString = CStr(cntr) + "," + "   CH NUM@CH NAME"
        fl_sw.Write(WriteString + vbCrLf)
        cntr = 11
        If prj.Spindle(SIdx).MuChPara(CIdx).iStageCh(3) = 0 Then
            str_x = w_ch_combo(0)
        Else
            str_x = GetMultiChName(PIdx, SIdx, prj.Spindle(SIdx).MuChPara(CIdx).iStageCh(3) - 1, False, False)
        End If
        WriteString = CStr(cntr) + "," + str_x
        fl_sw.Write(WriteString + vbCrLf)
        cntr = 12
        WriteString = CStr(cntr) + "," + "   TRQ CURVE"
        fl_sw.Write(WriteString + vbCrLf)
        cntr = 11
        str_x = w_trq_curve(prj.Spindle(SIdx).MuChPara(CIdx).iStageTrq(3))
        WriteString = CStr(cntr) + "," + str_x
        fl_sw.Write(WriteString + vbCrLf)

        ''■■　5.　■■　stage_ch_list(4)　stage_trq_list(4)
        cntr = 12
        WriteString = CStr(cntr) + "," + "5."
        fl_sw.Write(WriteString + vbCrLf)
        cntr = 12
        WriteString = CStr(cntr) + "," + "   CH NUM@CH NAME"
        fl_sw.Write(WriteString + vbCrLf)
        cntr = 11
        If prj.Spindle(SIdx).MuChPara(CIdx).iStageCh(4) = 0 Then
            str_x = w_ch_combo(0)
        Else
            str_x = GetMultiChName(PIdx, SIdx, prj.Spindle(SIdx).MuChPara(CIdx).iStageCh(4) - 1, False, False)
        End If
        WriteString = CStr(cntr) + "," + str_x
        fl_sw.Write(WriteString + vbCrLf)
        cntr = 12
        WriteString = CStr(cntr) + "," + "   TRQ CURVE"
        fl_sw.Write(WriteString + vbCrLf)
        cntr = 11
        str_x = w_trq_curve(prj.Spindle(SIdx).MuChPara(CIdx).iStageTrq(4))
        WriteString = CStr(cntr) + "," + str_x
        fl_sw.Write(WriteString + vbCrLf)

        ''■■　6.　■■　stage_ch_list(5)　stage_trq_list(5)
        cntr = 12
        WriteString = CStr(cntr) + "," + "6."
        fl_sw.Write(WriteString + vbCrLf)
        cntr = 12
        WriteString = CStr(cntr) + "," + "   CH NUM@CH NAME"
        fl_sw.Write(WriteString + vbCrLf)
        cntr = 11
        If prj.Spindle(SIdx).MuChPara(CIdx).iStageCh(5) = 0 Then
            str_x = w_ch_combo(0)
        Else
            str_x = GetMultiChName(PIdx, SIdx, prj.Spindle(SIdx).MuChPara(CIdx).iStageCh(5) - 1, False, False)
        End If
        WriteString = CStr(cntr) + "," + str_x
        fl_sw.Write(WriteString + vbCrLf)
        cntr = 12
        WriteString = CStr(cntr) + "," + "   TRQ CURVE"
        fl_sw.Write(WriteString + vbCrLf)
        cntr = 11
        str_x = w_trq_curve(prj.Spindle(SIdx).MuChPara(CIdx).iStageTrq(5))
        WriteString = CStr(cntr) + "," + str_x
        fl_sw.Write(WriteString + vbCrLf)

        ''■■　7.　■■　stage_ch_list(6)　stage_trq_list(6)
        cntr = 12
        WriteString = CStr(cntr) + "," + "7."
        fl_sw.Write(WriteString + vbCrLf)
        cntr = 12
        WriteString = CStr(cntr) + "," + "   CH NUM@CH NAME"
        fl_sw.Write(WriteString + vbCrLf)
        cntr = 11
        If prj.Spindle(SIdx).MuChPara(CIdx).iStageCh(6) = 0 Then
            str_x = w_ch_combo(0)
        Else
            str_x = GetMultiChName(PIdx, SIdx, prj.Spindle(SIdx).MuChPara(CIdx).iStageCh(6) - 1, False, False)
        End If
        WriteString = CStr(cntr) + "," + str_x
        fl_sw.Write(WriteString + vbCrLf)
        cntr = 12
        WriteString = CStr(cntr) + "," + "   TRQ CURVE"
        fl_sw.Write(WriteString + vbCrLf)
        cntr = 11
        str_x = w_trq_curve(prj.Spindle(SIdx).MuChPara(CIdx).iStageTrq(6))
        WriteString = CStr(cntr) + "," + str_x
        fl_sw.Write(WriteString + vbCrLf)

        ''■■　8.　■■　stage_ch_list(7)　stage_trq_list(7)
        cntr = 12
        WriteString = CStr(cntr) + "," + "8."
        fl_sw.Write(WriteString + vbCrLf)
        cntr = 12
        WriteString = CStr(cntr) + "," + "   CH NUM@CH NAME"
        fl_sw.Write(WriteString + vbCrLf)
        cntr = 11
        If prj.Spindle(SIdx).MuChPara(CIdx).iStageCh(7) = 0 Then
            str_x = w_ch_combo(0)
        Else
            str_x = GetMultiChName(PIdx, SIdx, prj.Spindle(SIdx).MuChPara(CIdx).iStageCh(7) - 1, False, False)
        End If
        WriteString = CStr(cntr) + "," + str_x
        fl_sw.Write(WriteString + vbCrLf)
        cntr = 12
        WriteString = CStr(cntr) + "," + "   TRQ CURVE"
        fl_sw.Write(WriteString + vbCrLf)
        cntr = 11
        str_x = w_trq_curve(prj.Spindle(SIdx).MuChPara(CIdx).iStageTrq(7))
        WriteString = CStr(cntr) + "," + str_x
        fl_sw.Write(WriteString + vbCrLf)

        ''■■　DATA OUT　■■
        cntr = 10
        WriteString = CStr(cntr) + "," + "DATA OUT"
        fl_sw.Write(WriteString + vbCrLf)
        cntr = 11
        ' iDataOut is mapped through the data-out label table. This section is written for every
        ' controller type.
        str_x = w_data_out(prj.Spindle(SIdx).MuChPara(CIdx).iDataOut)
        WriteString = CStr(cntr) + "," + str_x
        fl_sw.Write(WriteString + vbCrLf)

        '■DTE非対応
        If prj.ControllerType <> Enum_ControllerType.Handy2000 Then
            ''■■　DATA LOGGER DATA OUT　■■
            cntr = 10
            WriteString = CStr(cntr) + "," + "DATA LOGGER DATA OUT"
            fl_sw.Write(WriteString + vbCrLf)
            cntr = 11
            ' iLoggerProhibitDataOut is read and checked against the logger label table only
            ' inside this branch. For Handy2000 projects, its value never affects the output.
            str_x = w_loger_prohobit(prj.Spindle(SIdx).MuChPara(CIdx).iLoggerProhibitDataOut)
            WriteString = CStr(cntr) + "," + str_x
            fl_sw.Write(WriteString + vbCrLf)
        End If
        Finally
        'ファイルのクローズ
        fl_sw.Close()
        End Try

        ' Reached only when every write and lookup succeeded and the Finally has closed the file,
        ' so the file is complete when True comes back.
        Return f_ret
    End Function
End Module
