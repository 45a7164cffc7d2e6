' Formats raw tightening-result values as display text, finds spindles and tool models, tests
' judge bits against NG tables, converts I/O assignments between protocol numbers and controller
' addresses, and writes trace records as comma-separated text. assignDataFormat picks a format by
' table index and uses CheckNG, CheckNG2 and CheckNG3 to label judge and lamp words OK or NG.
' IOAssignIOToCtrl and IOAssignCtrlToIO run in opposite directions over the shared virtual I/O
' tables geoSTR_VIO_IN and geoSTR_VIO_OUT. Both use the stored start positions iSearchIndexVIn and
' iSearchIndexVOut, and each match updates them through SetVirtualSearchIndex. Option Strict Off
' allows the implicit string-to-number conversions used in the lamp cases.
Option Strict Off
Option Explicit On

Imports System.Text
Imports System.Globalization
Imports System.Threading
Imports FarPoint.Win.Spread
Imports FarPoint.Win.Spread.Model
Imports Hnr2K.Hnr2Const
Imports HNRCommonAddress
Partial Module MdlHNRCommon
    'Communication
    '**********************************************************************
    '*	データをフォーマットする
    '*	idx			:Table accessing order
    '*	data		:Raw data
    '**********************************************************************
    Private Function assignDataFormat(ByVal idx As Integer, ByVal data As String, ByVal sp As MdlHNRHeader.STR_SPINDLE, ByVal bHist As Boolean) As String
        ' Any index not listed below returns the raw text unchanged; bHist switches some indexes
        ' between history scaling and live scaling.
        assignDataFormat = ""
        '####################################################################
        'US_ format method is called
        '####################################################################
        System.Threading.Thread.CurrentThread.CurrentCulture = New CultureInfo(gCulture)

        Dim strTmpLevel As String
        Dim tmpntime As Date
        Dim buf As String

        Select Case idx
            Case 4
                '----------------------------------------------------------------
                'date&time
                '----------------------------------------------------------------
                tmpntime = CDate(data)
                ' US_ puts the month first, and every other language setting puts the year first;
                ' both use 24-hour time.
                If gLang = "US_" Then
                    strTmpLevel = tmpntime.ToString("MM/dd/yyyy HH:mm:ss")
                Else
                    strTmpLevel = tmpntime.ToString("yyyy/MM/dd HH:mm:ss")
                End If
            Case 5
                '----------------------------------------------------------------
                'Judge
                '----------------------------------------------------------------
                Dim bitJudge As ULong
                Dim bit1, bit2 As UInteger
                Dim bunshi, bitTmp As ULong
                ' bunshi is 2^32; it splits the 64-bit judge word into a high 32-bit half (bit2)
                ' and a low 32-bit half (bit1).
                bunshi = &H100000000&

                ' The UInt64 maximum fills both halves directly without parsing, so bitJudge is
                ' not assigned in this branch; the KOKI NG branch below prints that value as a
                ' literal for the same reason.
                If data = "18446744073709551615" Then
                    bit1 = &HFFFFFFFFUI
                    bit2 = &HFFFFFFFFUI
                Else
                    bitJudge = Convert.ToUInt64(data)
                    ' Worked example: data "4294967298" (2^32 + 2) gives bit2 = 4294967298 \
                    ' 4294967296 = 1, then bit1 = 4294967298 − 1 × 4294967296 = 2.
                    bit2 = CUInt(bitJudge \ bunshi)
                    bitTmp = bit2
                    bit1 = CUInt(bitJudge - bitTmp * bunshi)
                End If

                Dim errNG1 As Boolean = CheckNG(bit1)
                Dim errNG2 As Boolean = CheckNG2(bit2)

                ' The result is NG when the low half matches an NG entry of the first table or the
                ' high half matches one of the second table.
                If errNG1 Or errNG2 Then
                    ' KOKI format prints the whole 64-bit word as 16 hex digits; any other format
                    ' prints both halves in binary.
                    If gJUDGE_FILE_FORMAT = E_JUDGE_FILE_FORMAT.JUDGE_RESULT_FORMAT_KOKI Then
                        If data = "18446744073709551615" Then
                            strTmpLevel = "NG(" & "FFFFFFFFFFFFFFFF" & ")"
                        Else
                            strTmpLevel = "NG(" & bitJudge.ToString("X16") & ")"
                        End If
                    Else
                        ' Each half is prefixed with 32 zeros and cut back to its right 32 digits.
                        ' The high half comes first, and the 64 digits are split into hyphenated
                        ' 8-digit groups with a space between the halves; bit2 = 1 and bit1 = 2
                        ' give NG(00000000-00000000-00000000-00000001
                        ' 00000000-00000000-00000000-00000010).
                        buf = New String("0", 32)
                        buf = buf & Convert.ToString(CLng(bit1), 2)
                        strTmpLevel = Right(buf, 32)

                        buf = New String("0", 32)
                        buf = buf & Convert.ToString(CLng(bit2), 2)
                        buf = Right(buf, 32) & strTmpLevel

                        strTmpLevel = "NG(" & buf.Substring(0, 8) & "-" & buf.Substring(8, 8) & "-" & buf.Substring(16, 8) & "-" & buf.Substring(24, 8) & _
                                " " & buf.Substring(32, 8) & "-" & buf.Substring(40, 8) & "-" & buf.Substring(48, 8) & "-" & buf.Substring(56, 8) & ")"
                    End If
                Else
                    If gJUDGE_FILE_FORMAT = E_JUDGE_FILE_FORMAT.JUDGE_RESULT_FORMAT_KOKI Then
                        strTmpLevel = "OK(" & bitJudge.ToString("X16") & ")"
                    Else
                        ' Same binary layout as the NG branch, labelled OK.
                        buf = New String("0", 32)
                        buf = buf & Convert.ToString(CLng(bit1), 2)
                        strTmpLevel = Right(buf, 32)

                        buf = New String("0", 32)
                        buf = buf & Convert.ToString(CLng(bit2), 2)
                        buf = Right(buf, 32) & strTmpLevel

                        strTmpLevel = "OK(" & buf.Substring(0, 8) & "-" & buf.Substring(8, 8) & "-" & buf.Substring(16, 8) & "-" & buf.Substring(24, 8) & _
                                " " & buf.Substring(32, 8) & "-" & buf.Substring(40, 8) & "-" & buf.Substring(48, 8) & "-" & buf.Substring(56, 8) & ")"
                    End If
                End If
            Case 39
                'Lamp
                Dim lData As UInt32 = Val(data)

                ' With Option Strict Off the string data converts implicitly to UInteger, so the
                ' lamp word is tested against the second NG table, whose index 7 is ignored.
                If CheckNG2(data) Then
                    strTmpLevel = "NG(" & lData.ToString("X8") & ")"
                Else
                    strTmpLevel = "OK(" & lData.ToString("X8") & ")"
                End If
            Case 47
                Dim lData As UInt32 = Val(data)

                ' Same as the lamp case, but tested against the third table, where every matching
                ' entry counts as NG.
                If CheckNG3(data) Then
                    strTmpLevel = "NG(" & lData.ToString("X8") & ")"
                Else
                    strTmpLevel = "OK(" & lData.ToString("X8") & ")"
                End If
            Case 6, 13, 14, 15, 16
                'Torque
                strTmpLevel = Format(Val(data) / GetUnitKeta(sp), GetMaxMinFormat(sp))
            Case 20
                strTmpLevel = Format(Val(data) / GetUnitKeta(sp), GetMaxMinFormat(sp))
            Case 7, 21, 50
                ' One implied decimal place: "1234" becomes 123.4.
                strTmpLevel = Format(Val(data) / 10, "###0.0")
            Case 22, 23
                strTmpLevel = Format(Val(data) / 10, "#0.0")
            ' Example with data "12340": history data gives 123.4 (÷100), and live data gives 1.23
            ' (÷10000, two decimals).
            Case 24
                If bHist Then
                    strTmpLevel = Format(Val(data) / 100, "#0.0")
                Else
                    strTmpLevel = Format(Val(data) / 10000, "#0.00")
                End If
            Case 25
                ' History data has one implied decimal and live data has three; "12340" gives
                ' 1234.0 or 12.34.
                If bHist Then
                    strTmpLevel = Format(Val(data) / 10, "#0.0")
                Else
                    strTmpLevel = Format(Val(data) / 1000, "#0.00")
                End If
            Case 26
                If bHist Then
                    strTmpLevel = Format(Val(data) / 10, "#0.0")
                Else
                    strTmpLevel = Format(Val(data) / 1000, "#0.00")
                End If
            Case 27, 28, 29, 30, 31, 35, 40, 41, 42, 43, 44, 45, 46, 49 '5桁に変更
                ' These indexes use the same per-spindle divisor and format as the torque cases.
                strTmpLevel = Format(Val(data) / GetUnitKeta(sp), GetMaxMinFormat(sp))
            Case 51, 52, 53, 54, 55, 56, 57, 58
                ' Rate values use their own per-spindle divisor and format from GetTrqRateUnitKeta
                ' and GetTrqRateMaxMinFormat.
                strTmpLevel = Format(Val(data) / GetTrqRateUnitKeta(sp), GetTrqRateMaxMinFormat(sp))
            Case 32, 33, 34, 38
                strTmpLevel = Format(Val(data) / 10, "###0.0")
            Case 17, 18, 19
                ' Whole numbers with no scaling; Format rounds away any fraction.
                strTmpLevel = Format(Val(data), "###0")
            Case Else
                strTmpLevel = data
        End Select

        assignDataFormat = strTmpLevel

    End Function


    'Communication
    '**********************************************************************
    '*	指定されたスピンドルIDでインデックスを検索する
    '*	pro		:Project
    '*	GetSpindleIDToIdx		:Index
    '**********************************************************************
    Public Function GetSpindleIDToIdx(ByRef pro As MdlHNRHeader.STR_PROJECT, ByVal ID As Integer) As Integer
        ' -1 means none of the first SpindleCnt spindles has this code address, and the first
        ' match wins. pro is passed ByRef but is only read.
        GetSpindleIDToIdx = -1
        For idx As Integer = 0 To pro.SpindleCnt - 1
            If ID = pro.Spindle(idx).SysPara.S_PRM_CODE_ADDRESS Then
                GetSpindleIDToIdx = idx
                Exit For
            End If
        Next
    End Function
    'Communication
    '**********************************************************************
    '*	指定されたtoolモデルにヒットするかを検索する
    '*	strType		:toolType
    '*	tool		:返されるモデル
    '*	GetToolModel:選択したモデルindex.
    '**********************************************************************
    Public Function GetToolModel(ByVal strType As String, ByRef tool As MdlHNRHeader.STR_TOOLMODEL) As Integer
        GetToolModel = -1
        ' Both sides are trimmed before comparing. tool is written only on a match, so when -1 is
        ' returned the caller's value is left as it was.
        For idx As Integer = 0 To gL_ToolModelCnt - 1
            If Trim(strType) = Trim(GL_ToolModel(idx).strType) Then
                GetToolModel = idx
                tool = gL_ToolModel(idx)
                Exit For
            End If
        Next
    End Function


    Public Function GetCordlessToolModel(ByVal strType As String, ByRef tool As MdlHNRHeader.STR_TOOLMODEL) As Integer
        '現在ツール情報として設定されているシリアル番号のモデル(シリアルナンバー含む18ケタ)が存在するか
        '12桁・：④⑤⑥⑦⑧⑨⑩⑪⑫⑬⑭⑮ で ToolModel.STRを検索して該当したらそのTOOLModelを返す。
        '-1:該当なし。それ以外:該当あり(対象モデルを返す)
        GetCordlessToolModel = -1
        ' Inputs shorter than 12 characters return -1 without scanning. Otherwise the first 12
        ' characters are compared with strModel, not strType, and AndAlso skips shorter models
        ' before Substring can fail.
        If strType.Length >= 12 Then
            For idx As Integer = 0 To gL_ToolModelCnt - 1
                If GL_ToolModel(idx).strModel.Length >= 12 AndAlso strType.Substring(0, 12) = GL_ToolModel(idx).strModel.Substring(0, 12) Then
                    GetCordlessToolModel = idx
                    tool = gL_ToolModel(idx)
                    Exit For
                End If
            Next
        End If
    End Function
    'Communication
    '**********************************************************************
    '*	ツールタイプが異なっているかをチェックする
    '**********************************************************************
    Public Function CheckDifferToolInfo(ByVal SysInfo As MdlHNRHeader.STR_SYSINFO, ByVal Item As Hnr2K.mbSysInfo.SysInfoEntity) As Boolean
        ' And binds tighter than Or, so the test reads: the type differs from both ToolType2 and
        ' ToolType4, or the internal gear differs, or the external gear differs. Controller
        ' strings lose NUL padding and spaces first, and gears are compared as numbers through
        ' Val.
        CheckDifferToolInfo = False
        'RA系
        If SysInfo.strToolType.Trim <> Trim(Item.ToolType2.Trim(ControlChars.NullChar)) And _
            SysInfo.strToolType.Trim <> Trim(Item.ToolType4.Trim(ControlChars.NullChar)) Or _
            SysInfo.dblToolIntGear <> Val(Trim(Item.ToolIntGear.Trim(ControlChars.NullChar))) Or _
            SysInfo.dblToolExtGear <> Val(Trim(Item.ToolExtGear.Trim(ControlChars.NullChar))) Then
            CheckDifferToolInfo = True
        End If
        ' A 12-character prefix match between the system type and ToolType4 clears the result
        ' whichever term set it, so a gear difference is also cleared in that case.
        If CheckDifferToolInfo Then
            '既存コードに後方シーケンス。alamakiスキャン用に追加
            'Item.ToolType にはTの後ろに4が入る為今まで判定に使っている項目では識別できない
            '後方な為、検出は可能。既存比較条件にAlamakiヘッドが特殊であり検出のみ可能している為　追加とする。
            If SysInfo.strToolType.Trim.Length >= 12 And Trim(Item.ToolType4.Trim(ControlChars.NullChar)).Length >= 12 Then
                If SysInfo.strToolType.Trim.Substring(0, 12) = Trim(Item.ToolType4.Trim(ControlChars.NullChar)).Substring(0, 12) Then
                    CheckDifferToolInfo = False
                End If
            End If
        End If
    End Function
    'Communication
    '**********************************************************************
    '*	NGをチェックする
    '*	bit			:チェックするビット
    '*	CheckNG		:Boolean
    '**********************************************************************
    Public Function CheckNG(ByVal bit As UInteger) As Boolean
        CheckNG = False
        ' Index 0 of the table is skipped. An entry matches only when every bit of its mask is set
        ' in the value; mask &H6 matches &H7 but not &H4.
        For idx As Integer = 1 To GL_NGTableCnt - 1
            '素通りするNG
            If (bit And GL_NGTable(idx).Bit) = GL_NGTable(idx).Bit Then
                Select Case idx
                    ' Indexes 22 to 26 and 31 pass through: matching them does not make the result
                    ' NG, and the scan continues to later entries.
                    Case 22, 23, 24, 25, 26, 31
                    Case Else
                        CheckNG = True
                        Exit For
                End Select
            End If
        Next
    End Function

    ''' <summary>
    ''' Tests a word against the second NG table in the same way as CheckNG, but only index 7, the
    ''' summary NG, is ignored.
    ''' </summary>
    Public Function CheckNG2(ByVal bit As UInteger) As Boolean
        CheckNG2 = False
        For idx As Integer = 1 To GL_NGTable2Cnt - 1
            If (bit And GL_NGTable2(idx).Bit) = GL_NGTable2(idx).Bit Then
                Select Case idx
                    Case 7  'これは総括NG

                    Case Else
                        CheckNG2 = True
                        Exit For
                End Select
            End If
        Next
    End Function

    ''' <summary>
    ''' Any entry of the third table from index 1 whose mask bits are all set makes the result NG,
    ''' with no pass-through exceptions.
    ''' </summary>
    Public Function CheckNG3(ByVal bit As UInteger) As Boolean
        CheckNG3 = False
        For idx As Integer = 1 To GL_NGTable3Cnt - 1
            If (bit And GL_NGTable3(idx).Bit) = GL_NGTable3(idx).Bit Then
                CheckNG3 = True
                Exit For
            End If
        Next
    End Function


    'Common
    '**********************************************************************
    '*	プロトコルの番号が、WGポート上のアドレスに変換
    '*	data	:プロトコルの番号
    '*	sw	:1=output,0:input
    '*	IOAssignIOToCtrl	:WGポート上のアドレス
    '**********************************************************************
    Public Function IOAssignIOToCtrl(ByVal data As Integer, ByVal sw As Integer) As Integer
        ' An input whose protocol number matches no entry is returned unchanged.
        IOAssignIOToCtrl = data
        '無入力時の処理-(これが無いと検索時間が10秒から40秒に)
        If data = 0 Then
            ' Protocol number 0 means unassigned and maps straight to &HFFFF; IOAssignCtrlToIO
            ' maps &HFFFF back to 0.
            IOAssignIOToCtrl = &HFFFF
            Exit Function
        End If

        If sw = 0 Then
            'InPut
            For iDataIndex As Integer = iSearchIndexVIn To MdlHNRHeader.geoSTR_VIO_IN.Length - 1
                If MdlHNRHeader.geoSTR_VIO_IN(iDataIndex).iNo = data Then
                    SetVirtualSearchIndex(0, iDataIndex)
                    If MdlHNRHeader.geoSTR_VIO_IN(iDataIndex).iReg = 0 Then
                        Return CInt(MdlHNRHeader.geoSTR_VIO_IN(iDataIndex).lAdr)
                    Else
                        ' Register entries (iReg not 0) are shifted by 4096 in controller address
                        ' space; lAdr 100 with iReg 1 returns 4196.
                        Return CInt(MdlHNRHeader.geoSTR_VIO_IN(iDataIndex).lAdr + 4096)
                    End If
                End If
            Next
            For idx As Integer = 0 To (iSearchIndexVIn - 1) Step 1
                If MdlHNRHeader.geoSTR_VIO_IN(idx).iNo = data Then
                    SetVirtualSearchIndex(0, idx)
                    If MdlHNRHeader.geoSTR_VIO_IN(idx).iReg = 0 Then
                        Return CInt(MdlHNRHeader.geoSTR_VIO_IN(idx).lAdr)
                    Else
                        Return CInt(MdlHNRHeader.geoSTR_VIO_IN(idx).lAdr + 4096)
                    End If
                End If
            Next
        Else
            'OutPut
            For iDataIndex As Integer = iSearchIndexVOut To MdlHNRHeader.geoSTR_VIO_OUT.Length - 1
                ' The output side repeats the input logic on geoSTR_VIO_OUT and keeps its position
                ' in iSearchIndexVOut.
                If MdlHNRHeader.geoSTR_VIO_OUT(iDataIndex).iNo = data Then
                    SetVirtualSearchIndex(1, iDataIndex)
                    If MdlHNRHeader.geoSTR_VIO_OUT(iDataIndex).iReg = 0 Then
                        Return CInt(MdlHNRHeader.geoSTR_VIO_OUT(iDataIndex).lAdr)
                    Else
                        Return CInt(MdlHNRHeader.geoSTR_VIO_OUT(iDataIndex).lAdr + 4096)
                    End If
                End If
            Next
            For idx As Integer = 0 To (iSearchIndexVOut - 1) Step 1
                If MdlHNRHeader.geoSTR_VIO_OUT(idx).iNo = data Then
                    SetVirtualSearchIndex(1, idx)
                    If MdlHNRHeader.geoSTR_VIO_OUT(idx).iReg = 0 Then
                        Return CInt(MdlHNRHeader.geoSTR_VIO_OUT(idx).lAdr)
                    Else
                        Return CInt(MdlHNRHeader.geoSTR_VIO_OUT(idx).lAdr + 4096)
                    End If
                End If
            Next
        End If
    End Function
    'Common
    '**********************************************************************
    '*	Control addressをplc address
    '*	data:Control address
    '*	sw:1=output,0=input
    '*	IOAssignCtrlToIO:plc address
    '**********************************************************************
    Public Function IOAssignCtrlToIO(ByVal data As Integer, ByVal sw As Integer) As Integer
        Dim reg As Integer = 0
        ' The return value is set before data is adjusted, so an address with no match comes back
        ' exactly as given, including any 4096 offset.
        IOAssignCtrlToIO = data

        '無入力時の処理-(これが無いと検索時間が10秒から40秒に)
        If data = &HFFFF Or data < 80 Then       '現在の割当最低80に設定されていた。
            IOAssignCtrlToIO = 0
            Exit Function
        End If

        If sw = 0 Then
            'InPut
            If data >= 4096 Then
                data = data - 4096
                reg = 1
            Else
                reg = 0
            End If
            ' Same wrap-around search and stored position as IOAssignIOToCtrl, returning the
            ' protocol number iNo.
            For idx As Integer = iSearchIndexVIn To MdlHNRHeader.geoSTR_VIO_IN.Length - 1
                If MdlHNRHeader.geoSTR_VIO_IN(idx).iReg = reg And _
                    MdlHNRHeader.geoSTR_VIO_IN(idx).lAdr = data Then
                    SetVirtualSearchIndex(0, idx)
                    Return MdlHNRHeader.geoSTR_VIO_IN(idx).iNo
                End If
            Next
            For idx As Integer = 0 To iSearchIndexVIn - 1 Step 1
                If MdlHNRHeader.geoSTR_VIO_IN(idx).iReg = reg And _
                    MdlHNRHeader.geoSTR_VIO_IN(idx).lAdr = data Then
                    SetVirtualSearchIndex(0, idx)
                    Return MdlHNRHeader.geoSTR_VIO_IN(idx).iNo
                End If
            Next
        Else
            'OutPut
            If data >= 4096 Then
                data = data - 4096
                reg = 1
            Else
                reg = 0
            End If

            For idx As Integer = iSearchIndexVOut To MdlHNRHeader.geoSTR_VIO_OUT.Length - 1
                If MdlHNRHeader.geoSTR_VIO_OUT(idx).iReg = reg And _
                    MdlHNRHeader.geoSTR_VIO_OUT(idx).lAdr = data Then
                    SetVirtualSearchIndex(1, idx)
                    Return MdlHNRHeader.geoSTR_VIO_OUT(idx).iNo
                End If
            Next
            For idx As Integer = 0 To iSearchIndexVOut - 1 Step 1
                If MdlHNRHeader.geoSTR_VIO_OUT(idx).iReg = reg And _
                    MdlHNRHeader.geoSTR_VIO_OUT(idx).lAdr = data Then
                    SetVirtualSearchIndex(1, idx)
                    Return MdlHNRHeader.geoSTR_VIO_OUT(idx).iNo
                End If
            Next
        End If
        If IOAssignCtrlToIO < 0 Then IOAssignCtrlToIO = 0
    End Function

    Public Function TrcInfoToString(ByVal trc As Hnr2K.mbTrqCurve.TrcInfoEntity) As String
        ' Writes 58 fields in a fixed order separated by commas, with no comma after the last. Any
        ' reader depends on this column order, so reordering or inserting a field shifts every
        ' later column. CStr formats numbers under the current thread culture.
        Dim sb As New StringBuilder
        sb.Append(CStr(trc.TightningId) & ",")
        sb.Append(CStr(trc.TrcPointer) & ",")
        sb.Append(CStr(trc.CycFlag) & ",")
        sb.Append(CStr(trc.SampleTime) & ",")
        sb.Append(CStr(trc.YMDhms) & ",")
        sb.Append(CStr(trc.Job) & ",")
        sb.Append(CStr(trc.Channel) & ",")
        sb.Append(CStr(trc.Counter) & ",")
        sb.Append(CStr(trc.StartTrq) & ",")
        sb.Append(CStr(trc.MonitorTrq) & ",")
        sb.Append(CStr(trc.MonitorAngle) & ",")
        sb.Append(CStr(trc.MonitorTime) & ",")
        sb.Append(CStr(trc.PlsStartTrq) & ",")
        sb.Append(CStr(trc.PlsStartAngle) & ",")
        sb.Append(CStr(trc.PlsStartTime) & ",")
        sb.Append(CStr(trc.SeatTrq) & ",")
        sb.Append(CStr(trc.SeatAngle) & ",")
        sb.Append(CStr(trc.SeatTime) & ",")
        sb.Append(CStr(trc.SeatPeakTrq) & ",")
        sb.Append(CStr(trc.SeatPeakAngle) & ",")
        sb.Append(CStr(trc.SeatPeakTime) & ",")
        sb.Append(CStr(trc.AngleStartTrq) & ",")
        sb.Append(CStr(trc.AngleStartAngle) & ",")
        sb.Append(CStr(trc.AngleStartTime) & ",")
        sb.Append(CStr(trc.SnugTrq) & ",")
        sb.Append(CStr(trc.SnugAngle) & ",")
        sb.Append(CStr(trc.SnugTime) & ",")
        sb.Append(CStr(trc.FinalTrq) & ",")
        sb.Append(CStr(trc.FinalAngle) & ",")
        sb.Append(CStr(trc.FinalTime) & ",")
        sb.Append(CStr(trc.FinalTrqAngle) & ",")
        sb.Append(CStr(trc.FinalTrqTime) & ",")
        sb.Append(CStr(trc.PeakTrq) & ",")
        sb.Append(CStr(trc.PeakAngle) & ",")
        sb.Append(CStr(trc.PeakTime) & ",")
        sb.Append(CStr(trc.LastFastenTR1Max) & ",")
        sb.Append(CStr(trc.LastFastenTR2Max) & ",")
        sb.Append(CStr(trc.LastFastenBTRMax) & ",")
        sb.Append(CStr(trc.YieldAngle) & ",")
        sb.Append(CStr(trc.SectionCurMon) & ",")
        sb.Append(CStr(trc.FinalCurMon) & ",")
        sb.Append(CStr(trc.TotalTime) & ",")
        sb.Append(CStr(trc.ResultBit) & ",")
        sb.Append(CStr(trc.TargetTrq) & ",")
        sb.Append(CStr(trc.LastTrqMin) & ",")
        sb.Append(CStr(trc.LastTrqMax) & ",")
        sb.Append(CStr(trc.PeakTrqMin) & ",")
        sb.Append(CStr(trc.PeakTrqMax) & ",")
        sb.Append(CStr(trc.TargetAngle) & ",")
        sb.Append(CStr(trc.FinalAngleMin) & ",")
        sb.Append(CStr(trc.FinalAngleMax) & ",")
        sb.Append(CStr(trc.PreSeatTrqTime) & ",")
        sb.Append(CStr(trc.FinalTimeMin) & ",")
        sb.Append(CStr(trc.FinalTimeMax) & ",")
        ' IdNumber is a text field padded with NUL characters, which are stripped so they do not
        ' end up in the output.
        sb.Append(trc.IdNumber.Trim(ControlChars.NullChar) & ",")
        sb.Append(CStr(trc.JobStep) & ",")
        sb.Append(CStr(trc.JobTotalJudge) & ",")
        sb.Append(trc.FastenMethod)
        TrcInfoToString = sb.ToString

    End Function


End Module
