Option Strict Off
Option Explicit On
Imports System.Math
Imports VB = Microsoft.VisualBasic
Imports System.IO
Imports System.Windows.Forms
Imports System.Data.SQLite
Imports System.Threading

Imports Microsoft.VisualBasic.PowerPacks
Imports System.Text

Partial Module MdlHNRPrn

    ''' <summary>
    ''' Writes the parameters of spindle SIdx in pro to the Temp file and returns True. blnResult is
    ''' never changed in this code, so errors reach the caller as exceptions after the Finally block
    ''' closes the writer. SIdx must be a valid index into pro.Spindle.
    ''' </summary>
    Public Function PrintDataOutSysPara(ByVal pro As STR_PROJECT, ByVal SIdx As Integer) As Boolean

        Dim fileData As String
        ' Each of the three lists holds string arrays, and element 1 of each array is the text
        ' that gets printed. The rows of this list are indexed by LED position, 0 to 24.
        Dim ledAssign_SheetNameList As ArrayList
        ' Indexed by LEDAssign.Color to get the color text.
        Dim ledAssign_SheetCombo1NameList As ArrayList
        ' Indexed by LEDAssign.Flash to get the flash text.
        Dim ledAssign_SheetCombo2NameList As ArrayList

        Dim intCnt As Integer

        Dim blnResult As Boolean = True
        ' All three lists are loaded before the file is opened, so a failed database read leaves
        ' any existing output file untouched.
        ledAssign_SheetNameList = ConstandDataReadDBPlusOtherData("frmToolLEDAssign_Sheet")
        ledAssign_SheetCombo1NameList = ConstandDataReadDBPlusOtherData("frmToolLEDAssign_Sheet_Combo1")
        ledAssign_SheetCombo2NameList = ConstandDataReadDBPlusOtherData("frmToolLEDAssign_Sheet_Combo2")

        ' Because the file name is fixed, each call overwrites the output of the previous call.
        fileData = GetBRIRITECSystemPath("\Temp") & "\" & "Print_SystemParameter.dat"

        Dim outfile As StreamWriter
        ' append False truncates any existing file, and Encoding.Default writes in the system ANSI
        ' code page. The writer is created before Try, so if the file cannot be opened the
        ' exception leaves the function before Finally, and there is nothing to close.
        outfile = New StreamWriter(fileData, False, Encoding.Default)
        Try

        ' intRow is not a counter. It is reassigned before each write to the code for the kind of
        ' line: 1 title, 2 project name, 3 spindle number, 10 section heading, 12 item label, 11
        ' value. Most items are written as a 12 line followed by an 11 line.
        Dim intRow As Integer
        intRow = 1
        outfile.Write(intRow & "," & "SYSTEM PARAMETER" & vbCrLf)
        intRow = 2
        outfile.Write(intRow & "," & "PROJECT NAME : " & pro.Name & vbCrLf)
        intRow = 3
        ' The header shows the spindle by its code address, which is the same field printed as
        ' item 1 of S02.
        outfile.Write(intRow & "," & "SPD NO.#" & pro.Spindle(SIdx).SysPara.S_PRM_CODE_ADDRESS & vbCrLf)
        intRow = 10
        outfile.Write(intRow & "," & "S02 SYSTEM SETUP" & vbCrLf)
        ' Only the cordless controller leaves out the code address item, and items 2 and 3 keep
        ' their numbers anyway.
        If pro.ControllerType <> Enum_ControllerType.Handy2000CordLess Then
            intRow = 12
            outfile.Write(intRow & "," & "1.CODE ADDRESS" & vbCrLf)
            intRow = 11
            outfile.Write(intRow & "," & pro.Spindle(SIdx).SysPara.S_PRM_CODE_ADDRESS & vbCrLf)
        End If
        intRow = 12
        outfile.Write(intRow & "," & "2.CHANGE UNIT" & vbCrLf)
        intRow = 11
        outfile.Write(intRow & "," & GetTanni(pro.Spindle(SIdx).SysPara.S_PRM_UNIT) & vbCrLf)
        intRow = 12
        outfile.Write(intRow & "," & "3.EX-GEAR SELECT" & vbCrLf)
        intRow = 11
        ' Numeric parameters are used directly as indexes into lookup arrays such as LIST_ON_SW,
        ' so a value outside an array's range throws here.
        outfile.Write(intRow & "," & LIST_ON_SW(pro.Spindle(SIdx).SysPara.S_PRM_EX_GEAR_SELECT) & vbCrLf) 'M3.10 2017.08.21

        intRow = 12
        outfile.Write(intRow & "," & "   1.EX-GEAR RATIO" & vbCrLf)
        intRow = 11
        ' The stored ratio is in hundredths. For example, 150 / 100 formatted "#0.00" prints
        ' "1.50".
        outfile.Write(intRow & "," & Format(pro.Spindle(SIdx).SysPara.S_PRM_EX_GEAR_RATIO / 100, "#0.00") & vbCrLf)
        intRow = 10
        outfile.Write(intRow & "," & "S03 CAL SPAN" & vbCrLf)
        intRow = 12
        outfile.Write(intRow & "," & "1.SYSTEM SPAN" & vbCrLf)
        intRow = 11
        ' The span is stored in tenths of a percent. For example, 1000 / 10 prints "100.0%".
        outfile.Write(intRow & "," & Format(pro.Spindle(SIdx).SysPara.S_PRM_SYSTEM_SPAN / 10, "##0.0") & "%" & vbCrLf)
        intRow = 12
        outfile.Write(intRow & "," & "2.CH SPAN" & vbCrLf)
        intRow = 11
        outfile.Write(intRow & "," & LIST_S_PRM_SPAN_SELECT(pro.Spindle(SIdx).SysPara.S_PRM_SPAN_SELECT) & vbCrLf)
        intRow = 12
        outfile.Write(intRow & "," & "3.ANGLE SPAN" & vbCrLf)
        intRow = 11
        outfile.Write(intRow & "," & Format(pro.Spindle(SIdx).SysPara.S_PRM_SYSTEM_ANG_SPAN / 10, "##0.0") & "%" & vbCrLf)
        intRow = 12
        outfile.Write(intRow & "," & "4.CH ANGLE SPAN" & vbCrLf)
        intRow = 11 'M3.10 2017.07.17 ","の位置をずらす
        outfile.Write(intRow & "," & LIST_S_PRM_ANG_SPAN_SELECT(pro.Spindle(SIdx).SysPara.S_PRM_ANG_SPAN_SELECT) & vbCrLf)
        intRow = 10 'M3.10 2017.07.17 フォーマット変更
        outfile.Write(intRow & "," & "S04 CHECK SYSTEM" & vbCrLf)
        intRow = 12
        outfile.Write(intRow & "," & "1.RVS TRQ LIMIT" & vbCrLf)
        intRow = 11
        ' The percentages in S04 are stored unscaled and printed as whole numbers, so 30 prints
        ' "30%".
        outfile.Write(intRow & "," & Format(pro.Spindle(SIdx).SysPara.S_PRM_RVS_TRQ_LIMIT, "##0") & "%" & vbCrLf)
        intRow = 12
        outfile.Write(intRow & "," & "2.PRECAL CHECK" & vbCrLf)
        intRow = 11
        outfile.Write(intRow & "," & Format(pro.Spindle(SIdx).SysPara.S_PRM_PRCAL_CHECK, "##0") & "%" & vbCrLf)
        intRow = 12
        outfile.Write(intRow & "," & "3.SAFETY LEVEL" & vbCrLf)
        intRow = 11
        outfile.Write(intRow & "," & Format(pro.Spindle(SIdx).SysPara.S_PRM_SAFETY_LEVEL, "##0") & "%" & vbCrLf)
        intRow = 12
        outfile.Write(intRow & "," & "4.SAFETY TIME" & vbCrLf)
        intRow = 11
        ' The safety time is stored in milliseconds. For example, 1500 / 1000 formatted "0.000"
        ' prints "1.500sec".
        outfile.Write(intRow & "," & Format(pro.Spindle(SIdx).SysPara.S_PRM_SAFETY_TIME / 1000, "0.000") & "sec" & vbCrLf)
        intRow = 10 'M3.10 2017.07.17 フォーマット変更
        outfile.Write(intRow & "," & "S05 CH SELECT" & vbCrLf)
        intRow = 11
        outfile.Write(intRow & "," & LIST_S_PRM_CH_CONT_SELECT(pro.Spindle(SIdx).SysPara.S_PRM_CH_CONT_SELECT) & vbCrLf)

        '---------------------------------

        '//M3.00 2011.11.16 LA8000対応追加
        '//M3.04 2013.05.10 Mantis#2751対応
        intRow = 10 'M3.10 2017.07.17 フォーマット変更
        ' S06 numbering depends on the controller. When the scanner select item is printed, ID
        ' position and ID lock are items 2 and 3. Otherwise they move up to 1 and 2.
        outfile.Write(intRow & "," & "S06 ID SELECT" & vbCrLf)
        Dim strIdPosition As String
        Dim strIdLock As String
        strIdPosition = "2.ID POSITION"
        strIdLock = "3.ID LOCK"
        ' The >= test relies on the order of the enum values: every controller type at or after
        ' Handy2000CordLess uses the shorter numbering and has no scanner item.
        If pro.ControllerType >= Enum_ControllerType.Handy2000CordLess Then
            strIdPosition = "1.ID POSITION"
            strIdLock = "2.ID LOCK"
        Else
            intRow = 12
            outfile.Write(intRow & "," & "1.SCANNER SELECT" & vbCrLf)
            intRow = 11 '//M3.10 2017.08.09 ACE-2000 FW3.10以降は、0:OFF、1:ONとする
            outfile.Write(intRow & "," & LIST_ON_SW(pro.Spindle(SIdx).SysPara.S_PRM_ID_SELECT) & vbCrLf)
        End If

        ' Prints 25 ID positions, one per character of S_PRM_ID_POSITION, so that string must be
        ' at least 25 characters long or Substring throws. Only the first value row has the item
        ' label. Each later value row gets a label row of spaces, which keeps the 12/11 pairing.
        For intCnt = 0 To 24
            If intCnt = 0 Then
                intRow = 12
                outfile.Write(intRow & "," & strIdPosition & vbCrLf)
            Else
                intRow = 12
                outfile.Write(intRow & "," & "             " & vbCrLf)
            End If
            intRow = 11
            ' With Option Strict Off, the one-character string is converted implicitly to an
            ' integer index into LIST_USE_SW. The format " 0" adds a leading space, so index 0
            ' prints " 1" and index 24 prints " 25".
            outfile.Write(intRow & "," & (intCnt + 1).ToString(" 0") & " " & LIST_USE_SW(pro.Spindle(SIdx).SysPara.S_PRM_ID_POSITION.Substring(intCnt, 1)) & vbCrLf)
        Next
        ' The ID lock item is printed only when isType2 returns False for this spindle.
        If Not isType2(pro.Spindle(SIdx), pro, "") Then
            intRow = 12 '//M3.00 2012.10.16 FETの結果反映
            outfile.Write(intRow & "," & strIdLock & vbCrLf)
            intRow = 11
            outfile.Write(intRow & "," & LIST_ON_SW(pro.Spindle(SIdx).SysPara.S_PRM_ID_LOCK) & vbCrLf)
        End If

        intRow = 10 'M3.10 2017.07.17 フォーマット変更
        outfile.Write(intRow & "," & "S07 REJECT SELECT" & vbCrLf)
        intRow = 11
        outfile.Write(intRow & "," & LIST_S_PRM_COUNTER(pro.Spindle(SIdx).SysPara.S_PRM_COUNTER) & vbCrLf)
        intRow = 10 'M3.10 2017.07.17 フォーマット変更
        outfile.Write(intRow & "," & "S08 RECORD DATA" & vbCrLf)
        intRow = 12
        outfile.Write(intRow & "," & "1.RECORD SAMPLE" & vbCrLf)
        intRow = 11 'M3.10 2017.07.24 単位を記載
        ' LIST_S_PRM_TRC_SAMPLE gives the sample interval text, and the unit is added here as
        ' "msec".
        outfile.Write(intRow & "," & LIST_S_PRM_TRC_SAMPLE(pro.Spindle(SIdx).SysPara.S_PRM_TRC_SAMPLE) & "msec" & vbCrLf)
        intRow = 12
        outfile.Write(intRow & "," & "2.START POINT" & vbCrLf)
        intRow = 11
        outfile.Write(intRow & "," & LIST_S_PRM_TRC_START_POINT(pro.Spindle(SIdx).SysPara.S_PRM_TRC_START_POINT) & vbCrLf)

        intRow = 12
        outfile.Write(intRow & "," & "3.OVER SETUP" & vbCrLf)
        intRow = 11
        outfile.Write(intRow & "," & LIST_S_PRM_TRC_OVER(pro.Spindle(SIdx).SysPara.S_PRM_TRC_OVER) & vbCrLf)

        ' The project name and spindle number header rows are written a second time here, after
        ' S08, so the reader of the file sees the header codes 2 and 3 again before S09.
        intRow = 2
        outfile.Write(intRow & "," & "PROJECT NAME : " & pro.Name & vbCrLf)
        intRow = 3
        outfile.Write(intRow & "," & "SPD NO.#" & pro.Spindle(SIdx).SysPara.S_PRM_CODE_ADDRESS & vbCrLf)
        ' S09 is written only for the Handy2000 controller and uses the PC2 port fields. Item 6 of
        ' S10 also reads a PC2 lookup list (LIST_S_PRM_PC2_DATA_OUT).
        If pro.ControllerType = Enum_ControllerType.Handy2000 Then

            intRow = 10 'M3.10 2017.07.17 フォーマット変更
            outfile.Write(intRow & "," & "S09 RS-COMMUNICATION1" & vbCrLf)
            intRow = 12
            outfile.Write(intRow & "," & "1.SPEED" & vbCrLf)
            intRow = 11
            ' GL_BpsTbl, GL_PariTbl, GL_DataLenTbl and GL_StopBitTbl are indexed by the stored
            ' setting codes. The unit suffixes "BPS" and "Bit" are added here.
            outfile.Write(intRow & "," & GL_BpsTbl(pro.Spindle(SIdx).SysPara.S_PRM_PC2_BOARDRATE) & "BPS" & vbCrLf)
            intRow = 12
            outfile.Write(intRow & "," & "2.PARITY" & vbCrLf)
            intRow = 11
            outfile.Write(intRow & "," & GL_PariTbl(pro.Spindle(SIdx).SysPara.S_PRM_PC2_PARITY) & vbCrLf)
            intRow = 12
            outfile.Write(intRow & "," & "3.DATA BIT" & vbCrLf)
            intRow = 11
            outfile.Write(intRow & "," & GL_DataLenTbl(pro.Spindle(SIdx).SysPara.S_PRM_PC2_DATA_LENGTH) & "Bit" & vbCrLf)

            intRow = 12
            outfile.Write(intRow & "," & "4.STOP BIT" & vbCrLf)
            intRow = 11
            outfile.Write(intRow & "," & GL_StopBitTbl(pro.Spindle(SIdx).SysPara.S_PRM_PC2_STOP_BIT) & "Bit" & vbCrLf)
        End If


        '//M3.00 2012.12.21 LA8000対応
        If pro.ControllerType >= Enum_ControllerType.Handy2000CordLess Then
            intRow = 10 'M3.10 2017.07.17 フォーマット変更
            outfile.Write(intRow & "," & "S10 RS-COMMUNICATION" & vbCrLf)
            intRow = 12
            outfile.Write(intRow & "," & "1.SELECT DEVICE" & vbCrLf)
            intRow = 11
            outfile.Write(intRow & "," & LIST_S_PRM_PC1_LITE_SELECT(pro.Spindle(SIdx).SysPara.S_PRM_PC1_SELECT) & vbCrLf)
        Else
            intRow = 10 'M3.10 2017.07.17 フォーマット変更
            outfile.Write(intRow & "," & "S10 RS-COMMUNICATION2" & vbCrLf)
            intRow = 12
            outfile.Write(intRow & "," & "1.SELECT DEVICE" & vbCrLf)
            intRow = 11
            outfile.Write(intRow & "," & LIST_S_PRM_PC1_SELECT(pro.Spindle(SIdx).SysPara.S_PRM_PC1_SELECT) & vbCrLf)
        End If

        intRow = 12
        outfile.Write(intRow & "," & "2.SPEED" & vbCrLf)
        intRow = 11
        outfile.Write(intRow & "," & GL_BpsTbl(pro.Spindle(SIdx).SysPara.S_PRM_PC1_BOARDRATE) & "BPS" & vbCrLf)
        intRow = 12
        outfile.Write(intRow & "," & "3.PARITY" & vbCrLf)
        intRow = 11
        ' Only the PC1 parity text is upper-cased; the S09 parity text above is printed as the
        ' table returns it.
        outfile.Write(intRow & "," & GL_PariTbl(pro.Spindle(SIdx).SysPara.S_PRM_PC1_PARITY).ToUpper & vbCrLf) 'M2.90 21134

        intRow = 12
        outfile.Write(intRow & "," & "4.DATA BIT" & vbCrLf)
        intRow = 11
        outfile.Write(intRow & "," & GL_DataLenTbl(pro.Spindle(SIdx).SysPara.S_PRM_PC1_DATA_LENGTH) & "Bit" & vbCrLf)

        intRow = 12
        outfile.Write(intRow & "," & "5.STOP BIT" & vbCrLf)
        intRow = 11
        outfile.Write(intRow & "," & GL_StopBitTbl(pro.Spindle(SIdx).SysPara.S_PRM_PC1_STOP_BIT) & "Bit" & vbCrLf)

        intRow = 12
        outfile.Write(intRow & "," & "6.DATA OUT" & vbCrLf) 'm3.10 2017.06.26
        intRow = 11
        outfile.Write(intRow & "," & LIST_S_PRM_PC2_DATA_OUT(pro.Spindle(SIdx).SysPara.S_PRM_PC1_DATA_OUT) & vbCrLf) 'm3.10 2017.06.26

        intRow = 10 'M3.10 2017.07.17 フォーマット変更
        outfile.Write(intRow & "," & "S11 TCP/IP" & vbCrLf)
        intRow = 12
        outfile.Write(intRow & "," & "1.IP ADDRESS" & vbCrLf)
        intRow = 11
        outfile.Write(intRow & "," & pro.Spindle(SIdx).SysPara.S_PRM_TCPIP_IP_ADDRESS0.ToString & "." & pro.Spindle(SIdx).SysPara.S_PRM_TCPIP_IP_ADDRESS1.ToString & "." & pro.Spindle(SIdx).SysPara.S_PRM_TCPIP_IP_ADDRESS2.ToString & "." & pro.Spindle(SIdx).SysPara.S_PRM_TCPIP_IP_ADDRESS3.ToString & vbCrLf)
        intRow = 12
        outfile.Write(intRow & "," & "2.SUBNET MASK" & vbCrLf)
        intRow = 11
        outfile.Write(intRow & "," & pro.Spindle(SIdx).SysPara.S_PRM_TCPIP_SUB_NET_MASK0.ToString & "." & pro.Spindle(SIdx).SysPara.S_PRM_TCPIP_SUB_NET_MASK1.ToString & "." & pro.Spindle(SIdx).SysPara.S_PRM_TCPIP_SUB_NET_MASK2.ToString & "." & pro.Spindle(SIdx).SysPara.S_PRM_TCPIP_SUB_NET_MASK3.ToString & vbCrLf)
        intRow = 12
        outfile.Write(intRow & "," & "3.GATE WAY" & vbCrLf)
        intRow = 11
        outfile.Write(intRow & "," & pro.Spindle(SIdx).SysPara.S_PRM_TCPIP_GATEWAY0.ToString & "." & pro.Spindle(SIdx).SysPara.S_PRM_TCPIP_GATEWAY1.ToString & "." & pro.Spindle(SIdx).SysPara.S_PRM_TCPIP_GATEWAY2.ToString & "." & pro.Spindle(SIdx).SysPara.S_PRM_TCPIP_GATEWAY3.ToString & vbCrLf)
        intRow = 12
        outfile.Write(intRow & "," & "4.KEEP ALIVE TIME" & vbCrLf)
        intRow = 11
        outfile.Write(intRow & "," & Format(pro.Spindle(SIdx).SysPara.S_PRM_TCPIP_ALIVE_TIME, "##0") & "sec" & vbCrLf)

        ' S12 is left out only for the cordless controller. Its value line comes before the
        ' numbered items, directly under the heading.
        If pro.ControllerType <> Enum_ControllerType.Handy2000CordLess Then
            intRow = 10 'M3.10 2017.07.17 フォーマット変更
            outfile.Write(intRow & "," & "S12 MULTI-SPINDLE" & vbCrLf)
            intRow = 11
            outfile.Write(intRow & "," & pro.Spindle(SIdx).SysPara.S_PRM_MULTISPINDLE & vbCrLf)

            intRow = 12
            outfile.Write(intRow & "," & "1.SYNC TIGHTENNG" & vbCrLf)
            intRow = 11 'M3.10 2017.07.24 使用、不使用を変更
            ' Only the enum value OFF prints "OFF". Any other stored value prints "ON".
            outfile.Write(intRow & "," & IIf(pro.Spindle(SIdx).SysPara.S_PRM_MLT_SYNC_TIGHTENING = Enum_S_PRM_MLT_SYNC_TIGHTENING.OFF, "OFF", "ON") & vbCrLf) 'm3.10 2017.06.26 M3.10 2017.07.25 ON OFF変更
            intRow = 12
            outfile.Write(intRow & "," & "2.SYNC LOOSENING" & vbCrLf)
            intRow = 11 'M3.10 2017.07.24 使用、不使用を変更
            outfile.Write(intRow & "," & IIf(pro.Spindle(SIdx).SysPara.S_PRM_MLT_SYNC_LOOSENING = Enum_S_PRM_MLT_SYNC_LOOSENING.OFF, "OFF", "ON") & vbCrLf) 'm3.10 2017.06.26 M3.10 2017.07.25 ON OFF変更
            intRow = 12
            outfile.Write(intRow & "," & "3.SYNC COUNTINUE" & vbCrLf)
            intRow = 11 'M3.10 2017.07.24 使用、不使用を変更
            outfile.Write(intRow & "," & IIf(pro.Spindle(SIdx).SysPara.S_PRM_MLT_SYNC_CONTINUE = Enum_S_PRM_MLT_SYNC_CONTINUE.OFF, "OFF", "ON") & vbCrLf) 'm3.10 2017.06.26
            intRow = 12
            outfile.Write(intRow & "," & "4.SYNC TIME" & vbCrLf)
            intRow = 11
            ' The sync time is stored in tenths of a second. For example, 25 / 10 prints "2.5sec".
            ' The judge out time, start off delay time and tool light time below use the same
            ' scale.
            outfile.Write(intRow & "," & Format(pro.Spindle(SIdx).SysPara.S_PRM_MLT_SYNC_TIME / 10, "0.0") & "sec" & vbCrLf) 'm3.10 2017.06.26
        End If

        intRow = 10 'M3.10 2017.07.17 フォーマット変更
        outfile.Write(intRow & "," & "S13 JUDGE OUT TIME" & vbCrLf)
        intRow = 11
        outfile.Write(intRow & "," & Format(pro.Spindle(SIdx).SysPara.S_PRM_JUDGE_OUT_TIME / 10, "0.0") & "sec" & vbCrLf)
        intRow = 10 'M3.10 2017.07.17 フォーマット変更
        outfile.Write(intRow & "," & "S14 BUZZER SELECT" & vbCrLf)
        intRow = 11
        ' The buzzer setting is printed through the same OFF/ON list as the other switch items.
        outfile.Write(intRow & "," & LIST_ON_SW(pro.Spindle(SIdx).SysPara.S_PRM_BUZZER_SELECT) & vbCrLf) 'M3.10 2017.08.21 0:OFF 1:ONになる

        intRow = 10
        outfile.Write(intRow & "," & "S15 TOOL SWITCH" & vbCrLf) ':MOD 2010.03.05
        intRow = 12
        outfile.Write(intRow & "," & "1.ROTATION SW" & vbCrLf)
        intRow = 11
        outfile.Write(intRow & "," & LIST_S_PRM_TOOL_SW_SELECT(pro.Spindle(SIdx).SysPara.S_PRM_TOOL_ROTATION_SW_SELECT) & vbCrLf)
        intRow = 12
        outfile.Write(intRow & "," & "2.TOOL SW SEL" & vbCrLf)
        intRow = 11
        outfile.Write(intRow & "," & LIST_ON_SW(pro.Spindle(SIdx).SysPara.S_PRM_TOOL_SW_SELECT) & vbCrLf) '//M3.10 2017.08.09 ACE-2000 FW3.10以降は、0:OFF、1:ONとする

        ' Item 3 of S15 appears only when isOverType6_2 is True, and item 4 only for the cordless
        ' controller. Either one can be missing without the other items being renumbered.
        If isOverType6_2(pro, SIdx) Then

            intRow = 12
            outfile.Write(intRow & "," & "3.START OFF DELAY TIME" & vbCrLf)
            intRow = 11
            outfile.Write(intRow & "," & Format(pro.Spindle(SIdx).SysPara.S_PRM_START_OFF_DELAY_TIME / 10, "0.0") & "sec" & vbCrLf)
        End If
        If pro.ControllerType = Enum_ControllerType.Handy2000CordLess Then

            intRow = 12
            outfile.Write(intRow & "," & "4.TOOL LIGHT" & vbCrLf)
            intRow = 11
            outfile.Write(intRow & "," & Format(pro.Spindle(SIdx).SysPara.S_PRM_TOOL_LIGHT / 10, "0.0") & "sec" & vbCrLf)
        End If

        ' checkType4 controls both S18 and S19. Inside that block, the trace arm section S18 is
        ' also left out for the cordless controller, but the LED section S19 is still written.
        If checkType4(pro, SIdx) = True Then
            If pro.ControllerType <> Enum_ControllerType.Handy2000CordLess Then

                intRow = 10 'M3.10 2017.07.17 フォーマット変更
                outfile.Write(intRow & "," & "S18 TRACE ARM" & vbCrLf)
                intRow = 12
                outfile.Write(intRow & "," & "1.TABLE SELECT" & vbCrLf)
                intRow = 11
                outfile.Write(intRow & "," & LIST_S_PRM_TABLE_SELECT(pro.Spindle(SIdx).TraceArmSysPara.S_PRM_TABLE_SELECT) & vbCrLf)

                intRow = 12
                outfile.Write(intRow & "," & "2.LENGTH1" & vbCrLf)
                intRow = 11
                ' The lengths and offset are printed unscaled in millimetres. The leads below are
                ' stored in hundredths: an X lead of 500 prints "5.00mm".
                outfile.Write(intRow & "," & Format(pro.Spindle(SIdx).TraceArmSysPara.S_PRM_LENGTH1, "0") & "mm" & vbCrLf)
                intRow = 12
                outfile.Write(intRow & "," & "3.LENGTH2" & vbCrLf)
                intRow = 11
                outfile.Write(intRow & "," & Format(pro.Spindle(SIdx).TraceArmSysPara.S_PRM_LENGTH2, "0") & "mm" & vbCrLf)
                intRow = 12
                outfile.Write(intRow & "," & "4.LENGTH2 OFFSET" & vbCrLf)
                intRow = 11
                outfile.Write(intRow & "," & Format(pro.Spindle(SIdx).TraceArmSysPara.S_PRM_LENGTH2_OFFSET, "0") & "mm" & vbCrLf)
                intRow = 12
                outfile.Write(intRow & "," & "5.ARM TYPE" & vbCrLf)
                intRow = 11
                outfile.Write(intRow & "," & LIST_S_PRM_ARM_TYPE(pro.Spindle(SIdx).TraceArmSysPara.S_PRM_ARM_TYPE) & vbCrLf)
                intRow = 12
                outfile.Write(intRow & "," & "6.X-LEAD" & vbCrLf)
                intRow = 11
                outfile.Write(intRow & "," & Format(pro.Spindle(SIdx).TraceArmSysPara.S_PRM_X_LEAD / 100, "0.00") & "mm" & vbCrLf)
                intRow = 12
                outfile.Write(intRow & "," & "7.Y-LEAD" & vbCrLf)
                intRow = 11
                outfile.Write(intRow & "," & Format(pro.Spindle(SIdx).TraceArmSysPara.S_PRM_Y_LEAD / 100, "0.00") & "mm" & vbCrLf)
                intRow = 12
                outfile.Write(intRow & "," & "8.Z-LEAD" & vbCrLf)
                intRow = 11
                outfile.Write(intRow & "," & Format(pro.Spindle(SIdx).TraceArmSysPara.S_PRM_Z_LEAD / 100, "0.00") & "mm" & vbCrLf)
                intRow = 12
                outfile.Write(intRow & "," & "9.X-PULS" & vbCrLf)
                intRow = 11
                ' The pulse counts are printed as plain integers with no unit.
                outfile.Write(intRow & "," & Format(pro.Spindle(SIdx).TraceArmSysPara.S_PRM_X_PULS, "0") & vbCrLf)
                intRow = 12
                outfile.Write(intRow & "," & "10.Y-PULS" & vbCrLf)
                intRow = 11
                outfile.Write(intRow & "," & Format(pro.Spindle(SIdx).TraceArmSysPara.S_PRM_Y_PULS, "0") & vbCrLf)
                intRow = 12
                outfile.Write(intRow & "," & "11.Z-PULS" & vbCrLf)
                intRow = 11
                outfile.Write(intRow & "," & Format(pro.Spindle(SIdx).TraceArmSysPara.S_PRM_Z_PULS, "0") & vbCrLf)

            End If
            intRow = 10 'M3.10 2017.07.17 フォーマット変更

            outfile.Write(intRow & "," & "S19 TOOL LED ASSIGN" & vbCrLf)

            Dim LEDAssign As STR_LEDASSIGN
            Dim outStr As String = ""
            Dim readArray As String()
            ' The loop runs over the rows of the name list, and intCnt picks the matching
            ' ToolLedAssign field. A skipped case uses Continue For, so it writes no lines, and
            ' the printed numbers come from intCnt + 1 and are not renumbered. For example, a
            ' cordless controller prints LEDs 1 to 18, skips 19, and prints 20 to 24.
            For intCnt = 0 To ledAssign_SheetNameList.Count - 1
                Select Case intCnt
                    Case 0 'ledNo_1_ToolLEDCwOk
                        LEDAssign = pro.Spindle(SIdx).ToolLedAssign.S_PRM_TOOL_CW_LED
                    Case 1 'ledNo_2_ToolLEDCcwOk
                        LEDAssign = pro.Spindle(SIdx).ToolLedAssign.S_PRM_TOOL_CCW_LED
                    Case 2 'ledNo_3_ToolLEDSysErr
                        LEDAssign = pro.Spindle(SIdx).ToolLedAssign.S_PRM_SYS_ERROR_LED
                    Case 3 'ledNo_4_ToolLEDReset
                        LEDAssign = pro.Spindle(SIdx).ToolLedAssign.S_PRM_RESET_LED
                    Case 4 'ledNo_5_ToolLEDOk
                        LEDAssign = pro.Spindle(SIdx).ToolLedAssign.S_PRM_OK_LED
                    Case 5 'ledNo_6_ToolLEDHiNg
                        LEDAssign = pro.Spindle(SIdx).ToolLedAssign.S_PRM_HIGH_NG_LED
                    Case 6 'ledNo_7_ToolLEDLoNg
                        LEDAssign = pro.Spindle(SIdx).ToolLedAssign.S_PRM_LOW_NG_LED
                    Case 7 'ledNo_8_ToolLEDJobOk
                        LEDAssign = pro.Spindle(SIdx).ToolLedAssign.S_PRM_JOB_OK_LED
                    Case 8 'ledNo_9_ToolLEDJobNg
                        LEDAssign = pro.Spindle(SIdx).ToolLedAssign.S_PRM_JOB_NG_LED
                    Case 9 'ledNo_10_ToolLEDNxOk
                        LEDAssign = pro.Spindle(SIdx).ToolLedAssign.S_PRM_NX_OK_LED
                    Case 10 'ledNo_11_ToolLEDNxNg
                        LEDAssign = pro.Spindle(SIdx).ToolLedAssign.S_PRM_NX_NG_LED
                    Case 11 'ledNo_12_ToolLEDLock
                        LEDAssign = pro.Spindle(SIdx).ToolLedAssign.S_PRM_LOCK_LED
                    Case 12 'ledNo_13_ToolLEDToolLock
                        LEDAssign = pro.Spindle(SIdx).ToolLedAssign.S_PRM_TOOL_LOCK_LED
                    Case 13 'ledNo_14_ToolLEDChInvalid
                        LEDAssign = pro.Spindle(SIdx).ToolLedAssign.S_PRM_CH_INVALID_LED
                    Case 14 'ledNo_15_ToolLEDJobInvalid
                        LEDAssign = pro.Spindle(SIdx).ToolLedAssign.S_PRM_JOB_INVALID_LED
                    Case 15 'ledNo_16_ToolLEDIdInvalid
                        LEDAssign = pro.Spindle(SIdx).ToolLedAssign.S_PRM_ID_INVALID_LED
                    Case 16 'ledNo_17_ToolLEDTightenInvalid
                        LEDAssign = pro.Spindle(SIdx).ToolLedAssign.S_PRM_TIGHTEN_INVALID_LED
                    Case 17 'ledNo_18_ToolLEDRvsInvalid
                        LEDAssign = pro.Spindle(SIdx).ToolLedAssign.S_PRM_REV_INVALID_LED
                    Case 18 'ledNo_19_ToolLEDPosInvalid
                        ' The position-invalid LED is left out only for the cordless controller.
                        ' Cases 19 to 23 below are the reverse and are printed only for the
                        ' cordless controller.
                        If pro.ControllerType = Enum_ControllerType.Handy2000CordLess Then
                            Continue For
                        End If
                        LEDAssign = pro.Spindle(SIdx).ToolLedAssign.S_PRM_POS_INVALID_LED
                    Case 19 'ledNo_20_ToolLEDWlnConnect 'ACE-2000 3.04対応 3.04 2018/1/17
                        '//M3.00 2011.02.25 無線化対応
                        If pro.ControllerType <> Enum_ControllerType.Handy2000CordLess Then
                            Continue For
                        End If
                        LEDAssign = pro.Spindle(SIdx).ToolLedAssign.S_PRM_WIRELESS_NOT_CONNECT_LED
                    Case 20 'ledNo_21_ToolLEDNoBttEmpty 'ACE-2000 3.04対応 3.04 2018/1/17
                        '//M3.00 2011.11.03 無線化対応 SVN25で追加バグあり
                        If pro.ControllerType <> Enum_ControllerType.Handy2000CordLess Then
                            Continue For
                        End If
                        LEDAssign = pro.Spindle(SIdx).ToolLedAssign.S_PRM_BATTERY_EMPTY_LED
                    Case 21 'ledNo_22_ToolLEDDataSend 'ACE-2000 3.04対応 3.04 2018/1/17
                        '//M3.00 2012.07.06 結果データ送信中のLED点灯マイナーにて未実施
                        If pro.ControllerType <> Enum_ControllerType.Handy2000CordLess Then
                            Continue For
                        End If
                        LEDAssign = pro.Spindle(SIdx).ToolLedAssign.S_PRM_SENDING_RESULT_DATA_LED
                    Case 22 'ledNo_23_ToolLEDLowBattAlarm 'ACE-2000 3.04対応 3.04 2018/1/17
                        If pro.ControllerType <> Enum_ControllerType.Handy2000CordLess Then
                            Continue For
                        End If
                        LEDAssign = pro.Spindle(SIdx).ToolLedAssign.S_PRM_BATTERY_ALARM_LED
                    Case 23 'ledNo_24_ToolLEDParaRenew 'ACE-2000 3.04対応 3.04 2018/1/17
                        If pro.ControllerType <> Enum_ControllerType.Handy2000CordLess Then
                            Continue For
                        End If
                        LEDAssign = pro.Spindle(SIdx).ToolLedAssign.S_PRM_UPDATING_PARAM_LED
                    Case 24 'ledNo_25_ToolLEDSocketReady
                        Dim mdlEnable As Boolean = False
                        If mdlEnable = False Then Continue For
                        LEDAssign = pro.Spindle(SIdx).ToolLedAssign.S_PRM_SOCKET_TRAY_NOT_READY_LED

                    ' If the name list has more than 25 rows, the extra rows print with color and
                    ' flash set to None.
                    Case Else
                        LEDAssign.Color = LED_ASSIGN_COLOR.None
                        LEDAssign.Flash = LED_ASSIGN_FLASH.None
                End Select

                '名称取得
                readArray = ledAssign_SheetNameList(intCnt)
                intRow = 12
                outfile.Write(intRow & "," & (intCnt + 1).ToString().ToString & "." & readArray(1) & vbCrLf) 'ACE-2000 3.04対応 3.04 2018/1/18
                ' When gLang is "US_", an extra label line with empty text is written after the
                ' names of LEDs 1 and 2.
                If gLang = "US_" And (intCnt = 0 Or intCnt = 1) Then
                    outfile.Write(intRow & "," & "" & vbCrLf) 'ACE-2000 3.04対応 3.04 2018/1/18
                End If
                '色
                readArray = ledAssign_SheetCombo1NameList(LEDAssign.Color)
                intRow = 11
                outStr = readArray(1)
                'フラッシュ
                If LEDAssign.Color <> LED_ASSIGN_COLOR.None Then
                    readArray = ledAssign_SheetCombo2NameList(LEDAssign.Flash)
                    outStr = outStr & "-" & readArray(1) '//m2.90 21456
                End If
                outfile.Write(intRow & "," & outStr & vbCrLf)
            Next
        End If

        '//m3.00 2013.01.08 アップグレードのため
        If isOverType6_2(pro, SIdx) Then
            intRow = 10 'M3.10 2017.07.17 フォーマット変更
            outfile.Write(intRow & "," & "S20 TOOL CYCLE COUNT MONITOR" & vbCrLf)
            intRow = 11
            ' The stored count is printed with the literal text " * 1000" after it. No
            ' multiplication is done here.
            outfile.Write(intRow & "," & pro.Spindle(SIdx).SysPara.S_PRM_TOOL_CYCLE_COUNT_MONITOR & " * 1000" & vbCrLf)
        End If

        '//M3.00 2014.06.06 無線意識 Project items追加
        If pro.ControllerType = Enum_ControllerType.Handy2000CordLess Then
            intRow = 10
            outfile.Write(intRow & "," & "S21 POWER MANAGEMENT" & vbCrLf)
            intRow = 12
            outfile.Write(intRow & "," & "1.DISPLAY OFF TIME" & vbCrLf)
            intRow = 11
            outfile.Write(intRow & "," & pro.Spindle(SIdx).SysPara.S_PRM_DISPLAY_OFF_TIME & " min" & vbCrLf)
            intRow = 12
            outfile.Write(intRow & "," & "2.POWER OFF TIME" & vbCrLf)
            intRow = 11
            outfile.Write(intRow & "," & pro.Spindle(SIdx).SysPara.S_PRM_POWER_OFF_TIME & " min" & vbCrLf)
            intRow = 12
            outfile.Write(intRow & "," & "3.BATETERY ALARM LEVEL" & vbCrLf)
            intRow = 11
            ' The battery levels are stored in tenths of a volt. For example, 72 / 10 prints "7.2
            ' V".
            outfile.Write(intRow & "," & Format(pro.Spindle(SIdx).SysPara.S_PRM_BATTERY_ALARM_LEVEL / 10, "0.0") & " V" & vbCrLf)
            intRow = 12
            outfile.Write(intRow & "," & "4.BATETERY ERROR LEVEL" & vbCrLf)
            intRow = 11
            outfile.Write(intRow & "," & Format(pro.Spindle(SIdx).SysPara.S_PRM_BATTERY_ERROR_LEVEL / 10, "0.0") & " V" & vbCrLf)

            intRow = 10
            outfile.Write(intRow & "," & "S22 WIRELESS COMMUNICATION" & vbCrLf)
            ' Prints 15 channel flags, reading S_PRM_WIRELESS_CHANNEL from its last character
            ' backwards, so the string needs at least 15 characters. intCnt 0 reads the last
            ' character and is labelled " 11", and intCnt 14 reads the character at Length - 15
            ' and is labelled " 25".
            For intCnt = 0 To 14
                If intCnt = 0 Then
                    intRow = 12
                    outfile.Write(intRow & "," & "1.WIRELESS CHANNEL" & vbCrLf)
                Else
                    intRow = 12
                    outfile.Write(intRow & "," & "             " & vbCrLf)
                End If
                intRow = 11 'M3.10 2017.08.19 順番が逆に出力されていため修正 (intCnt + 1) → (intCnt + 11)
                outfile.Write(intRow & "," & (intCnt + 11).ToString(" 0") & " " & LIST_USE_SW(pro.Spindle(SIdx).SysPara.S_PRM_WIRELESS_CHANNEL.Substring(pro.Spindle(SIdx).SysPara.S_PRM_WIRELESS_CHANNEL.Length - intCnt - 1, 1)) & vbCrLf)
            Next
            intRow = 12
            outfile.Write(intRow & "," & "2.WIRELESS TX POWER" & vbCrLf)
            intRow = 11
            outfile.Write(intRow & "," & LIST_S_PRM_WIRELESS_TX_POWER(pro.Spindle(SIdx).SysPara.S_PRM_WIRELESS_TX_POWER) & vbCrLf)

            Dim outList As New ArrayList
            ' The module-level array LIST_S_PRM_WIRELESS_COMM_ERROR_SELECT is rebuilt from the
            ' database on every call, so other code that reads it sees these values afterwards. If
            ' the list is empty, ReDim gives an empty array and the lookup below throws.
            outList = ConstantDataReadDBComboData("WirelessCommErrSelList")
            ReDim LIST_S_PRM_WIRELESS_COMM_ERROR_SELECT(outList.Count - 1)
            For intCnt = 0 To LIST_S_PRM_WIRELESS_COMM_ERROR_SELECT.Length - 1
                Dim strData As String() = CType(outList(intCnt), String())
                ' Only element 1, the display text, of each database row is kept, at the same
                ' index as the row.
                LIST_S_PRM_WIRELESS_COMM_ERROR_SELECT(intCnt) = strData(1).ToString
            Next
            intRow = 12
            outfile.Write(intRow & "," & "3.WIRELESS COMM ERROR SELECT" & vbCrLf)
            intRow = 11
            ' The stored setting is used as the index into the array just rebuilt. Unlike the
            ' other values, this one is printed with two leading spaces.
            outfile.Write(intRow & "," & "  " & LIST_S_PRM_WIRELESS_COMM_ERROR_SELECT(pro.Spindle(SIdx).SysPara.S_PRM_WIRELESS_COMM_ERROR_SELECT) & vbCrLf)

        End If

        Finally
        ' Closing in Finally flushes and releases the file even when a lookup or Substring call
        ' above throws. The exception then passes on to the caller.
        outfile.Close()
        End Try

        ' The function returns blnResult, which is never changed from True in this code.
        PrintDataOutSysPara = blnResult

    End Function


End Module
