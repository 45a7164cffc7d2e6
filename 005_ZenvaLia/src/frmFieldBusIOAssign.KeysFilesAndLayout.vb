' Handles the fieldbus I/O assignment form's keyboard shortcuts, file save and load, signal-name
' lookup, and panel layout. Saving takes a path from the file dialog and records it in the project
' and GL_StartIni; SheetFieldBusAssign_Save then collects parameters through SaveSettei and the
' bitmaps through FieldbusIoAssignGet, and writes them as fixed-width hex text with
' WriteIniString. Loading runs the other way: SheetFieldBusAssign_Load parses into fresh
' structures, FieldbusIoAssignPut pushes them into the spindle, the display is redrawn, and the
' four header fields are copied into the spindle's SysPara. The flags bolShift and bolCtrl are set
' by KeyDown and cleared by the KeyUp handlers, and chgMsgOn marks unsaved edits that
' Button_Load_Click asks about before it replaces them.
Imports System.IO

Partial Public Class frmFieldBusIOAssign
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Bit &amp;H80 in a byte-number argument marks the high byte for both name-lookup functions.
    ''' For example, &amp;H83 And &amp;H80 = &amp;H80, so it is treated as high; &amp;H03 is treated
    ''' as low.
    ''' </summary>
    Private Const BYTE_NUM_HI_BIT As Integer = &H80

    ''' <summary>
    ''' Shift and Ctrl are latched into bolShift and bolCtrl here and cleared only in the KeyUp
    ''' handlers, so Shift+Insert is detected from the latched flag rather than from e.Shift alone.
    ''' Shift+Delete cuts with bolCopyFlag False, plain Delete runs Kaijo on the IN sheet,
    ''' Ctrl+Insert copies with bolCopyFlag True, and Shift+Insert pastes.
    ''' </summary>
    Private Sub FpSpreadFieldbusIN_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles FpSpreadFieldbusIN.KeyDown
        If e.Shift = True Then
            bolShift = True
        End If
        If e.Control = True Then
            bolCtrl = True
        End If
        If e.KeyCode = Keys.Delete Then
            If bolShift = True Then
                bolCopyFlag = False
                CutFieldbusSheet(FpSpread_FieldbusIN)
            Else
                ' Layout is suspended around Kaijo and resumed with True, so the sheet lays itself
                ' out once after all cells change instead of once per cell.
                FpSpread_FieldbusIN.FpSpread.SuspendLayout()
                Kaijo(FpSpread_FieldbusIN, tblFieldbusIn)
                FpSpread_FieldbusIN.FpSpread.ResumeLayout(True)
                DispWaritukesuu()
                ' Setting both flags makes a later Load ask before discarding these edits, and
                ' marks the spindle's assignment as edited.
                chgMsgOn = True
                GL_System.Project(PIdx).Spindle(SIdx).frmFieldBusIOAssign_Edit = True
            End If
            ' bolShift is cleared after any Delete, so a following Insert only pastes once a new
            ' KeyDown has set bolShift again.
            bolShift = False
        End If
        ' bolShift is cleared after the copy, so Ctrl+Shift+Insert only copies and does not fall
        ' through to the paste block below on the same key press.
        If e.KeyCode = Keys.Insert And e.Control = True Then
            bolCopyFlag = True
            CutFieldbusSheet(FpSpread_FieldbusIN)
            bolShift = False
        End If
        If bolShift = True Then
            If e.KeyCode = Keys.Insert Then
                PasteFieldbusSheet(FpSpread_FieldbusIN)
                DispWaritukesuu()
                chgMsgOn = True
                GL_System.Project(PIdx).Spindle(SIdx).frmFieldBusIOAssign_Edit = True
            End If
        End If
    End Sub
    ''' <summary>
    ''' Clears the same shared flags that the IN sheet's KeyDown sets. The flag is cleared either
    ''' when Shift is still reported as held or when the released key is Shift itself.
    ''' </summary>
    Private Sub FpSpreadFieldbusOUT_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles FpSpreadFieldbusOUT.KeyUp
        If e.Shift = True OrElse e.KeyCode = Keys.ShiftKey Then
            bolShift = False
        End If
        If e.Control = True Then
            bolCtrl = False
        End If
    End Sub

    Private Sub FpSpreadFieldbusIN_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles FpSpreadFieldbusIN.KeyUp
        If e.Shift = True OrElse e.KeyCode = Keys.ShiftKey Then
            bolShift = False
        End If
        If e.Control = True Then
            bolCtrl = False
        End If
    End Sub
    ''' <summary>
    ''' Copies from the sheet on the active tab: tab 0 is IN and tab 1 is OUT. bolCopyFlag is set to
    ''' True whichever tab is selected.
    ''' </summary>
    Private Sub Button_Copy_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_Copy.Click
        If TabControl1.SelectedIndex = 0 Then
            CutFieldbusSheet(FpSpread_FieldbusIN)

        ElseIf TabControl1.SelectedIndex = 1 Then

            CutFieldbusSheet(FpSpread_FieldbusOUT)

        End If
        bolCopyFlag = True

    End Sub

    ''' <summary>
    ''' If SaveSettei returns False, nothing is written. The SYSTEM2 header is four four-digit hex
    ''' words, 16 characters in all, which is the length SheetFieldBusAssign_Load checks for.
    ''' Because the reader slices fixed four-character fields, each value must lie in 0..&amp;HFFFF.
    ''' For example, type 3 and in-length 32 become "0003" and "0020".
    ''' </summary>
    Private Sub SheetFieldBusAssign_Save(ByVal FilePath As String)
        Dim Path As String
        Dim dataStr As String
        Dim FieldbusIOAssign As STR_FIELDBUSIOASSIGN
        Dim SysPara As STR_SYSPARA
        Dim i As Integer
        SysPara = New STR_SYSPARA
        FieldbusIOAssign = New STR_FIELDBUSIOASSIGN

        SysPara.Init()
        If SaveSettei(SysPara, False) = False Then Exit Sub
        FieldbusIOAssign.Init()

        FieldbusIoAssignGet(FieldbusIOAssign)

        Path = "FIELDBUS"
        dataStr = ""
        dataStr = dataStr & SysPara.S_PRM_FIELD_TYPE.ToString("X4")
        dataStr = dataStr & SysPara.S_PRM_FIELD_BYTE_ORDER.ToString("X4")
        dataStr = dataStr & SysPara.S_PRM_FIELD_IN_BYTE_LENGTH.ToString("X4")
        dataStr = dataStr & SysPara.S_PRM_FIELD_OUT_BYTE_LENGTH.ToString("X4")

        WriteIniString("SYSTEM2", "EMF01#" & Path, dataStr, FilePath)

        dataStr = ""
        ' Each of the 1008 bitmap entries is written as eight hex digits, so each list line holds
        ' 8064 characters in entry order. The loader reads it back in the same eight-character
        ' steps.
        For i = 0 To 1007
            dataStr = dataStr & FieldbusIOAssign.FIELDBUS_INPUT_BITMAP(i).ToString("X8")
        Next
        Path = "DATAASSIGN"
        WriteIniString("FIELDBUSINPUTBITMAPLIST", Path, dataStr, FilePath)
        dataStr = ""

        For i = 0 To 1007
            dataStr = dataStr & FieldbusIOAssign.FIELDBUS_OUTPUT_BITMAP(i).ToString("X8")
        Next
        Path = "DATAASSIGN"
        WriteIniString("FIELDBUSOUTPUTBITMAPLIST", Path, dataStr, FilePath)

        ' Only controller types at or above Handy2000Lite get the extra line. It holds six
        ' four-digit fields, 24 characters, under key "EMF01#0080" in section SYSTEM2_LITE.
        If GL_System.Project(PIdx).ControllerType >= Enum_ControllerType.Handy2000Lite Then
            dataStr = ""
            dataStr = dataStr & SysPara.S_PRM_DVICENET_MACID.ToString("X4")
            dataStr = dataStr & SysPara.S_PRM_DVICENET_BAUDRATE.ToString("X4")
            dataStr = dataStr & SysPara.S_PRM_PROFIBUS_NODE_ADDRESS.ToString("X4")
            dataStr = dataStr & SysPara.S_PRM_CCLINK_STATION_NUMBER.ToString("X4")
            dataStr = dataStr & SysPara.S_PRM_CCLINK_BAUD_RATE.ToString("X4")
            dataStr = dataStr & SysPara.S_PRM_ETHERNETIPandPROFINET_IPADDRESS.ToString("X4")
            WriteIniString("SYSTEM2_LITE", "EMF01#0080", dataStr, FilePath)
        End If
    End Sub

    ''' <summary>
    ''' Parses the layout written by SheetFieldBusAssign_Save into the ByRef structures. The SYSTEM2
    ''' header has no default: a missing entry or one shorter than 16 characters leaves the header
    ''' fields at their Init values, and non-hex text throws. blLiteInfoDialog is only ever set to
    ''' True here, never reset.
    ''' </summary>
    Private Sub SheetFieldBusAssign_Load(ByVal FilePath As String, _
                ByRef FieldbusIOAssign As STR_FIELDBUSIOASSIGN, ByRef SysPara As STR_SYSPARA, ByRef blLiteInfoDialog As Boolean)

        Dim Path As String
        Dim dataStr As String
        Dim i As Integer

        ''=================================================================================================
        ''--- [system2.ini]EMF01#
        ''=================================================================================================
        Path = "FIELDBUS"
        dataStr = ReadIniString("SYSTEM2", "EMF01#" & Path, "", FilePath)

        ' The fields are taken from fixed slices 0-3, 4-7, 8-11 and 12-15. For example,
        ' "0001000000200020" gives type 1, byte order 0, and in and out lengths of 32 each.
        If dataStr.Length >= 16 Then
            i = 0
            SysPara.S_PRM_FIELD_TYPE = Convert.ToInt32(dataStr.Substring(i, 4), 16)
            i = i + 4
            SysPara.S_PRM_FIELD_BYTE_ORDER = Convert.ToInt32(dataStr.Substring(i, 4), 16)
            i = i + 4
            SysPara.S_PRM_FIELD_IN_BYTE_LENGTH = Convert.ToInt32(dataStr.Substring(i, 4), 16)
            i = i + 4
            SysPara.S_PRM_FIELD_OUT_BYTE_LENGTH = Convert.ToInt32(dataStr.Substring(i, 4), 16)
        End If

        ' This flag is set True on every load, whatever the file contains.
        FieldbusIOAssign.bON15B = True              '.bOn15b


        ' 04.08.30 データ割付ビット毎のニーモニック対応
        Path = "DATAASSIGN"
        dataStr = ReadIniString("FIELDBUSINPUTBITMAPLIST", Path, "", FilePath)

        i = 0
        For strWk As Integer = 0 To 1007
            ' An entry is converted only when a full eight-character slice remains, but i still
            ' advances each time. An empty or short line therefore leaves the remaining entries at
            ' their Init values. A 16-character line fills only entries 0 and 1.
            If (i + 8) <= dataStr.Length Then
                FieldbusIOAssign.FIELDBUS_INPUT_BITMAP(strWk) = Convert.ToUInt32(dataStr.Substring(i, 8), 16)
            End If
            i = i + 8
        Next

        ' 04.08.30 データ割付ビット毎のニーモニック対応
        Path = "DATAASSIGN"
        dataStr = ReadIniString("FIELDBUSOUTPUTBITMAPLIST", Path, "", FilePath)

        i = 0
        For strWk As Integer = 0 To 1007
            If (i + 8) <= dataStr.Length Then
                FieldbusIOAssign.FIELDBUS_OUTPUT_BITMAP(strWk) = Convert.ToUInt32(dataStr.Substring(i, 8), 16)
            End If
            i = i + 8
        Next

        If GL_System.Project(PIdx).ControllerType >= Enum_ControllerType.Handy2000Lite Then
            dataStr = ReadIniString("SYSTEM2_LITE", "EMF01#0080", "", FilePath)
            ' Only emptiness is checked here. A non-empty entry must hold at least 24 characters
            ' for the six fixed slices, otherwise Substring throws.
            If dataStr <> "" Then
                i = 0
                SysPara.S_PRM_DVICENET_MACID = Convert.ToInt32(dataStr.Substring(i, 4), 16)
                i = i + 4
                SysPara.S_PRM_DVICENET_BAUDRATE = Convert.ToInt32(dataStr.Substring(i, 4), 16)
                i = i + 4
                SysPara.S_PRM_PROFIBUS_NODE_ADDRESS = Convert.ToInt32(dataStr.Substring(i, 4), 16)
                i = i + 4
                SysPara.S_PRM_CCLINK_STATION_NUMBER = Convert.ToInt32(dataStr.Substring(i, 4), 16)
                i = i + 4
                SysPara.S_PRM_CCLINK_BAUD_RATE = Convert.ToInt32(dataStr.Substring(i, 4), 16)
                i = i + 4
                SysPara.S_PRM_ETHERNETIPandPROFINET_IPADDRESS = Convert.ToInt32(dataStr.Substring(i, 4), 16)
            Else
                ' The caller shows a notice from this flag, but only when the loaded field type is
                ' non-zero.
                blLiteInfoDialog = True
            End If
        End If
        ' Runs on every load, after both the header and the Lite section have been parsed into
        ' SysPara.
        FieldbusConversion(GL_System.Project(PIdx), SysPara)
    End Sub


    Private Sub Button_Save_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_Save.Click
        Dim SpindleInitName As String

        ' The suggested file name is built from FILE_FILEDIRECTORY. Any .hnr2a, .hnr2b or .hnr2c
        ' extension becomes "_NN" plus FB_FILE_EXTENTION, where NN is SIdx+1 in two digits; for
        ' example, SIdx 0 gives "_01". Then "*INIT*" is replaced by the project name.
        SpindleInitName = GL_StartIni.FILE_FILEDIRECTORY

        Dim strExtention As String = "_" & (SIdx + 1).ToString("00") & FB_FILE_EXTENTION
        SpindleInitName = SpindleInitName.Replace(".hnr2a", strExtention)
        SpindleInitName = SpindleInitName.Replace(".hnr2b", strExtention)
        SpindleInitName = SpindleInitName.Replace(".hnr2c", strExtention)
        SpindleInitName = SpindleInitName.Replace("*INIT*", GL_System.Project(PIdx).Name)
        Dim selectFolderFilePath As String = System.IO.Path.GetDirectoryName(GL_System.Project(PIdx).iniFile.FILE_FBALLOC)
        ' A trailing backslash is added so that appending "*INIT*.*" yields a pattern inside that
        ' folder rather than one glued onto the folder name.
        If Strings.Right(selectFolderFilePath, 1) <> "\" Then
            selectFolderFilePath = selectFolderFilePath + "\"
        End If
        Dim SelectFilePath As String = selectFolderFilePath & "*INIT*.*"
        If Not (SaveFileNameSelect(Me, gCommonMsgData(20), SelectFilePath, SpindleInitName) = DialogResult.OK) Then Exit Sub

        ' The path SelectFilePath holds after the dialog is recorded before saving. It stays
        ' recorded even if SheetFieldBusAssign_Save later stops because SaveSettei returns False.
        GL_System.Project(PIdx).iniFile.FILE_FBALLOC = SelectFilePath
        GL_StartIni.FILE_FBALLOC = GL_System.Project(PIdx).iniFile.FILE_FBALLOC

        SheetFieldBusAssign_Save(SelectFilePath)



    End Sub

    Private Sub Button_Load_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_Load.Click
        Dim file As String = ""
        Dim FieldbusIOAssign As STR_FIELDBUSIOASSIGN
        Dim SysPara As STR_SYSPARA
        SysPara = New STR_SYSPARA
        FieldbusIOAssign = New STR_FIELDBUSIOASSIGN
        Dim blLiteInfoDialog As Boolean = False

        ' With unsaved edits, the load continues only if message 44 is answered Yes.
        If chgMsgOn Then
            If gMsgOut(44, "") <> DialogResult.Yes Then
                Exit Sub
            End If
        End If

        If OpenFileNameSelect(Me, gCommonMsgData(20), file, GL_StartIni.FILE_FBALLOC) <> DialogResult.OK Then Exit Sub

        GL_System.Project(PIdx).iniFile.FILE_FBALLOC = file
        ' Fresh structures are initialised before parsing, so any field the file lacks keeps its
        ' Init value instead of the spindle's current one.
        SysPara.Init()
        FieldbusIOAssign.Init()

        '*** [FieldbusIoAssign.ini] *****************************************
        SheetFieldBusAssign_Load(file, FieldbusIOAssign, SysPara, blLiteInfoDialog)
        ' FieldbusIoAssignPut gets the locally parsed structures. The spindle's SysPara header
        ' fields are therefore copied separately below, after the redraw calls.
        FieldbusIoAssignPut(GL_System.Project(PIdx).Spindle(SIdx).IOAssign, FieldbusIOAssign, SysPara)

        Call DispWaritukesuu()
        Call DispGaiIoOut()
        Call Renumber()

        '取得した情報を設定
        GL_System.Project(PIdx).Spindle(SIdx).SysPara.S_PRM_FIELD_TYPE = SysPara.S_PRM_FIELD_TYPE
        GL_System.Project(PIdx).Spindle(SIdx).SysPara.S_PRM_FIELD_BYTE_ORDER = SysPara.S_PRM_FIELD_BYTE_ORDER
        GL_System.Project(PIdx).Spindle(SIdx).SysPara.S_PRM_FIELD_IN_BYTE_LENGTH = SysPara.S_PRM_FIELD_IN_BYTE_LENGTH
        GL_System.Project(PIdx).Spindle(SIdx).SysPara.S_PRM_FIELD_OUT_BYTE_LENGTH = SysPara.S_PRM_FIELD_OUT_BYTE_LENGTH
        ' The Lite notice appears only if the Lite entry was missing and a fieldbus type is set.
        ' The form switches to tab 2 before showing message 192.
        If blLiteInfoDialog Then
            If SysPara.S_PRM_FIELD_TYPE <> 0 Then
                Me.TabControl1.SelectedIndex = 2
                Call gMsgOut(192, "")
            End If
        End If
        ' The counts are read from the label texts as shown after the redraw calls above. Message
        ' 139 appears if either the IN or the OUT count exceeds ASSIGN_IN_OUT_MAX.
        If Integer.Parse(Me.LabelCntIN.Text) > ASSIGN_IN_OUT_MAX Or Integer.Parse(Me.LabelCntOUT.Text) > ASSIGN_IN_OUT_MAX Then
            Call MdlCommon.gMsgOut(139, "")
        End If
    End Sub

    ''' <summary>
    ''' 入力アドレスの信号名称を取得
    ''' </summary>
    ''' <remarks>03.09.20 複数バイトにまたがるデータに対応</remarks>
    Private Function fieldbusInAddressNameEx(ByVal iRegisterType As Integer, ByVal lngAddr As Long, ByRef iFlag As Integer, Optional ByVal intHiLowByteNum As Integer = 0, Optional ByVal iNumber As Integer = 0) As String
        ' Searches three tables in order, and the first match wins: typOutGai (skipping bSpace
        ' entries), then typInpBit, then typInpData. The typOutGai scan covers the whole array,
        ' while the other two stop at the first entry whose name is Nothing. iFlag is written only
        ' on a match, so with no match the caller's value is unchanged and the result is "".
        Dim sDataName As String = ""
        Dim iCount As Integer
        Dim i As Integer
        Dim bolSub As Boolean = False                   ' サブルーチンフラグ

        Dim bIsHighByte As Boolean

        ' External outputs (typOutGai) first, as the map's display finds them
        For iCount = 0 To UBound(typOutGai)
            If (iRegisterType = typOutGai(iCount).iReg) And (lngAddr = typOutGai(iCount).lAdr) And Not typOutGai(iCount).bSpace Then
                sDataName = typOutGai(iCount).sName
                iFlag = typOutGai(iCount).iFlag
                bolSub = True
                Exit For
            End If
        Next iCount

        If bolSub = False Then


            ' ---------------------------------------------------------
            ' 指定されたアドレスのアドレス名を取得する
            ' ---------------------------------------------------------
            For iCount = 0 To UBound(typInpBit)
                If (IsNothing(typInpBit(iCount).sName) = True) Then Exit For

                ' 割付可能なアドレスを指定されているか?
                If ((iRegisterType = typInpBit(iCount).iReg) And (lngAddr = typInpBit(iCount).lAdr)) Then
                    sDataName = typInpBit(iCount).sName
                    iFlag = typInpBit(iCount).iFlag
                    bolSub = True
                    Exit For
                End If
            Next iCount


            If bolSub = False Then
                ' intHiLowByteNum selects the byte half. iNumber serves both as the index offset
                ' for range entries and as the entry offset for byte-split entries.
                bIsHighByte = False
                If (intHiLowByteNum And BYTE_NUM_HI_BIT) = BYTE_NUM_HI_BIT Then
                    bIsHighByte = True
                End If

                ' ---------------------------------------------------------
                ' DATA (INPUT)
                ' ---------------------------------------------------------
                For i = 0 To UBound(typInpData)
                    If (IsNothing(typInpData(i).sName) = True) Then Exit For
                    ' Type-4 entries with iFlag &H4 match any address from lAdr to lAdr+16
                    ' inclusive and append a computed index. For example, with lAdr 100, lngAddr
                    ' 103 and iNumber 0, the high byte gives sName&"6" and the low byte gives
                    ' sName&"7".
                    If typInpData(i).iType = 4 Then

                        If (typInpData(i).iFlag = &H4) Then
                            If (iRegisterType = typInpData(i).iReg) And (typInpData(i).lAdr <= lngAddr) And (lngAddr <= typInpData(i).lAdr + 16) Then
                                ' --- 番地を求める
                                If bIsHighByte Then
                                    sDataName = typInpData(i).sName & (((lngAddr - typInpData(i).lAdr) * 2) + iNumber).ToString()
                                Else
                                    sDataName = typInpData(i).sName & (((lngAddr - typInpData(i).lAdr) * 2) + iNumber + 1).ToString()
                                End If
                                iFlag = typInpData(i).iFlag
                                bolSub = True
                                Exit For
                            End If
                        Else
                            ' Other type-4 entries need the exact address and a matching
                            ' bHighByte. The name then comes from entry i+iNumber-1, so iNumber 1
                            ' uses the matched entry itself, and i+iNumber-1 must stay within the
                            ' array.
                            If (iRegisterType = typInpData(i).iReg) And (lngAddr = typInpData(i).lAdr) And (typInpData(i).bHighByte = bIsHighByte) Then
                                sDataName = typInpData(i + iNumber - 1).sName ' 番地の範囲内に入った様子
                                iFlag = typInpData(i).iFlag
                                bolSub = True
                                Exit For
                            End If
                        End If

                    Else
                        ' Entries that are not type 4 match on register type and exact address
                        ' only.
                        If (iRegisterType = typInpData(i).iReg) And (lngAddr = typInpData(i).lAdr) Then
                            sDataName = typInpData(i).sName
                            iFlag = typInpData(i).iFlag
                            bolSub = True
                            Exit For
                        End If
                    End If
                Next i
            End If
        End If

        ' --- 戻り値設定 ---
        fieldbusInAddressNameEx = sDataName
    End Function

    ''' <summary>
    ''' 出力アドレスの信号名称を取得
    ''' </summary>
    ''' <remarks>03.09.20 複数バイトにまたがるデータに対応</remarks>
    Private Function fieldbusOutAddressNameEx(ByVal iRegisterType As Integer, ByVal lngAddr As Long, ByRef iFlag As Integer, Optional ByVal iNumber As Integer = 0, Optional ByVal iByteNum As Integer = 0, Optional ByVal iByteNumCnt As Integer = 0) As String

        ' Works like fieldbusInAddressNameEx, except that there is no typOutGai stage: it searches
        ' typOutBit first, then typOutData. iByteNum selects the byte half, iByteNumCnt offsets
        ' the computed range index, and iNumber offsets the byte-split entry.
        Dim sDataName As String = ""
        Dim iCount As Integer
        Dim i As Integer
        Dim bolSub As Boolean = False                   ' サブルーチンフラグ

        Dim bIsHighByte As Boolean

        ' iFlag is cleared up front, so a failed lookup returns "" with flag 0, unlike the input
        ' lookup, which leaves iFlag as it was.
        iFlag = 0

        ' bolSub is still False at this point, so this block always runs.
        If bolSub = False Then


            ' ---------------------------------------------------------
            ' 指定されたアドレスのアドレス名を取得する
            ' ---------------------------------------------------------
            For iCount = 0 To UBound(typOutBit)
                If (IsNothing(typOutBit(iCount).sName) = True) Then Exit For

                ' 割付可能なアドレスを指定されているか?
                If (iRegisterType = typOutBit(iCount).iReg) And (lngAddr = typOutBit(iCount).lAdr) Then
                    sDataName = typOutBit(iCount).sName

                    iFlag = typOutBit(iCount).iFlag
                    bolSub = True
                    Exit For
                End If
            Next iCount

            If bolSub = False Then
                bIsHighByte = False
                If (iByteNum And BYTE_NUM_HI_BIT) = BYTE_NUM_HI_BIT Then
                    bIsHighByte = True
                End If

                ' ---------------------------------------------------------
                ' DATA (OUTPUT)
                ' ---------------------------------------------------------
                For i = 0 To UBound(typOutData)
                    If (IsNothing(typOutData(i).sName) = True) Then Exit For
                    If typOutData(i).iType = 4 Then
                        If (typOutData(i).iFlag = &H4) Then
                            ' For example, with lAdr 200, lngAddr 201 and iByteNumCnt 2, the low
                            ' byte gives sName&"5" ((1*2)+2+1) and the high byte gives sName&"4".
                            If (iRegisterType = typOutData(i).iReg) And (typOutData(i).lAdr <= lngAddr) And (lngAddr <= typOutData(i).lAdr + 16) Then
                                ' --- 番地を求める
                                If bIsHighByte Then
                                    sDataName = typOutData(i).sName & (((lngAddr - typOutData(i).lAdr) * 2) + iByteNumCnt).ToString()
                                Else
                                    sDataName = typOutData(i).sName & (((lngAddr - typOutData(i).lAdr) * 2) + iByteNumCnt + 1).ToString()
                                End If
                                iFlag = typOutData(i).iFlag
                                bolSub = True
                                Exit For
                            End If
                        Else
                            If (iRegisterType = typOutData(i).iReg) And (lngAddr = typOutData(i).lAdr) And (typOutData(i).bHighByte = bIsHighByte) Then
                                sDataName = typOutData(i + iNumber - 1).sName ' 番地の範囲内に入った様子
                                bolSub = True
                                iFlag = typOutData(i).iFlag
                                Exit For
                            End If
                        End If
                    Else
                        If (iRegisterType = typOutData(i).iReg) And (lngAddr = typOutData(i).lAdr) Then
                            sDataName = typOutData(i).sName
                            iFlag = typOutData(i).iFlag
                            bolSub = True
                            Exit For
                        End If
                    End If
                Next i
            End If
        End If

        ' --- 戻り値設定 ---
        fieldbusOutAddressNameEx = sDataName
    End Function

    Private Sub ComboBoxType_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBoxType.SelectedIndexChanged
        ' Changes made while blnLoadingFlag is set skip the re-layout, so filling the combo box
        ' during loading does not rearrange the panels.
        If blnLoadingFlag Then
            Return
        End If
        'Handy 2000lite Fieldbus情報をもとに画面設定
        settingDispByHandy2000LiteFieldbusObject()
    End Sub

    ''' <summary>
    ''' All five group boxes are hidden first. Then, for Lite-or-later controllers only, the box
    ''' matching ComboBoxType's index is shown at GroupBox_Devicenet's location, so every box
    ''' occupies the same spot. Non, or an index matching no case, leaves all hidden. p is read
    ''' before any move, and only the DeviceNet box is moved to its own location, so p stays fixed.
    ''' </summary>
    Private Sub settingDispByHandy2000LiteFieldbusObject()
        '各groupboxのvisible=Falseで初期化
        Me.GroupBox_Devicenet.Visible = False
        Me.GroupBox_Profibus.Visible = False
        Me.GroupBox_CCLink.Visible = False
        Me.GroupBox_EthernetIP.Visible = False
        Me.GroupBox_ProfiNet.Visible = False
        If Me.ctrControllerType >= Enum_ControllerType.Handy2000Lite Then
            Dim p As New Point()
            'Handy 2000lite Fieldbus情報をもとに画面設定
            p = Me.GroupBox_Devicenet.Location
            Select Case CType(Me.ComboBoxType.SelectedIndex, MdlHNRHeader.Handy2000LiteFieldbus)
                Case MdlHNRHeader.Handy2000LiteFieldbus.Non
                Case MdlHNRHeader.Handy2000LiteFieldbus.DeviceNet
                    Me.GroupBox_Devicenet.Location = p
                    Me.GroupBox_Devicenet.Visible = True
                Case MdlHNRHeader.Handy2000LiteFieldbus.Profibus
                    Me.GroupBox_Profibus.Location = p
                    Me.GroupBox_Profibus.Visible = True
                Case MdlHNRHeader.Handy2000LiteFieldbus.CCLink
                    Me.GroupBox_CCLink.Location = p
                    Me.GroupBox_CCLink.Visible = True
                Case MdlHNRHeader.Handy2000LiteFieldbus.EthernetIP
                    Me.GroupBox_EthernetIP.Location = p
                    Me.GroupBox_EthernetIP.Visible = True
                Case MdlHNRHeader.Handy2000LiteFieldbus.ProfiNet
                    Me.GroupBox_ProfiNet.Location = p
                    Me.GroupBox_ProfiNet.Visible = True
            End Select
        End If
    End Sub

    Private Sub frmFieldBusIOAssign_Layout(ByVal sender As Object, ByVal e As System.Windows.Forms.LayoutEventArgs) Handles MyBase.Layout
        'テーブルの位置と幅を自動調整します
        Dim posX As Integer = Me.LabelPushName.Location.X - 14
        Dim tblWidth As Integer = Me.LabelPushName.Width + 28
        'フラットビュー
        Me.TableExtOUT.Location = New System.Drawing.Point(posX, Me.TableExtOUT.Location.Y)
        Me.TableExtOUT.Width = tblWidth
        Me.TableExtIN.Location = New System.Drawing.Point(posX, Me.TableExtIN.Location.Y)
        Me.TableExtIN.Width = tblWidth
        Me.TableIntINIO.Location = New System.Drawing.Point(posX, Me.TableIntINIO.Location.Y)
        Me.TableIntINIO.Width = tblWidth
        Me.TableIntOUTIO.Location = New System.Drawing.Point(posX, Me.TableIntOUTIO.Location.Y)
        Me.TableIntOUTIO.Width = tblWidth
        'ビッグエンディアン
        Me.TableIntINData.Location = New System.Drawing.Point(posX, Me.TableIntINData.Location.Y)
        Me.TableIntINData.Width = tblWidth
        'リトルエンディアン
        Me.TableIntOUTData.Location = New System.Drawing.Point(posX, Me.TableIntOUTData.Location.Y)
        Me.TableIntOUTData.Width = tblWidth
    End Sub

    Private Sub SelectTable(ByVal tbl As TableLayoutPanel)
        ' Exactly the passed table is shown and the other five are hidden. Passing Nothing hides
        ' all six.
        Me.TableExtOUT.Visible = CBool(IIf(TableExtOUT.Equals(tbl), True, False))
        Me.TableExtIN.Visible = CBool(IIf(TableExtIN.Equals(tbl), True, False))
        Me.TableIntINIO.Visible = CBool(IIf(TableIntINIO.Equals(tbl), True, False))
        Me.TableIntOUTIO.Visible = CBool(IIf(TableIntOUTIO.Equals(tbl), True, False))
        Me.TableIntINData.Visible = CBool(IIf(TableIntINData.Equals(tbl), True, False))
        Me.TableIntOUTData.Visible = CBool(IIf(TableIntOUTData.Equals(tbl), True, False))
    End Sub

    ''' <summary>
    ''' Widens a selection so its bottom and right edges cover every cell span that touches it;
    ''' Nothing is returned unchanged. Each cell is looked up in the span model, and row2 and
    ''' column2 grow to the furthest span end found. The top-left corner stays at the original range
    ''' even if a span begins above or to the left. For example, a 1x1 selection at row 2 inside a
    ''' span covering rows 2-4 returns three rows.
    ''' </summary>
    Private Function GetRealSelection(ByRef sheet As FarPoint.Win.Spread.SheetView, ByVal range As FarPoint.Win.Spread.Model.CellRange) As FarPoint.Win.Spread.Model.CellRange
        If range Is Nothing Then Return range
        Dim spanModel As FarPoint.Win.Spread.Model.DefaultSheetSpanModel = CType(sheet.Models.Span, FarPoint.Win.Spread.Model.DefaultSheetSpanModel)
        Dim row1, column1, row2, column2, myrow, mycolumn As Integer
        Dim range2 As FarPoint.Win.Spread.Model.CellRange
        row2 = range.Row + range.RowCount - 1
        column2 = range.Column + range.ColumnCount - 1
        For row1 = range.Row To range.Row + range.RowCount - 1
            For column1 = range.Column To range.Column + range.ColumnCount - 1
                range2 = spanModel.Find(row1, column1)
                If range2 IsNot Nothing Then
                    myrow = range2.Row + range2.RowCount - 1
                    If row2 < myrow Then
                        row2 = myrow
                    End If
                    mycolumn = range2.Column + range2.ColumnCount - 1
                    If column2 < mycolumn Then
                        column2 = mycolumn
                    End If
                End If
            Next
        Next
        Return New FarPoint.Win.Spread.Model.CellRange(range.Row, range.Column, row2 - range.Row + 1, column2 - range.Column + 1)
    End Function

    ''' <summary>
    ''' Each spreadsheet Enter handler below does the same thing: when the spreadsheet gains focus,
    ''' its owning form is activated.
    ''' </summary>
    Private Sub FpSpreadBigEndian_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles FpSpreadBigEndian.Enter
        FpSpreadBigEndian.FindForm.Activate()
    End Sub

    Private Sub FpSpreadLittleEndian_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles FpSpreadLittleEndian.Enter
        FpSpreadLittleEndian.FindForm.Activate()
    End Sub

    Private Sub FpSpreadFieldbusIN_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles FpSpreadFieldbusIN.Enter
        FpSpreadFieldbusIN.FindForm.Activate()
    End Sub

    Private Sub FpSpreadFieldbusOUT_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles FpSpreadFieldbusOUT.Enter
        FpSpreadFieldbusOUT.FindForm.Activate()
    End Sub

    Private Sub FpSpreadInsideINData_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles FpSpreadInsideINData.Enter
        FpSpreadInsideINData.FindForm.Activate()
    End Sub

    Private Sub FpSpreadInsideINIO_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles FpSpreadInsideINIO.Enter
        FpSpreadInsideINIO.FindForm.Activate()
    End Sub

    Private Sub FpSpreadInsideOUTData_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles FpSpreadInsideOUTData.Enter
        FpSpreadInsideOUTData.FindForm.Activate()
    End Sub

    Private Sub FpSpreadInsideOUTIO_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles FpSpreadInsideOUTIO.Enter
        FpSpreadInsideOUTIO.FindForm.Activate()
    End Sub

    Private Sub FpSpreadOutsideIN_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles FpSpreadOutsideIN.Enter
        FpSpreadOutsideIN.FindForm.Activate()
    End Sub

    Private Sub FpSpreadOutsideOUT_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles FpSpreadOutsideOUT.Enter
        FpSpreadOutsideOUT.FindForm.Activate()
    End Sub

End Class
