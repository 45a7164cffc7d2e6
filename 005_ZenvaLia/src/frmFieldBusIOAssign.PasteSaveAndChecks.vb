' Validates, pastes and saves the Field Bus signal assignment held in the IN and OUT tables
' (tblFieldbusIn, tblFieldbusOut) and shown on their two spread sheets. A paste is first tried on
' cloned copies of a table and turned into a bit image, and only when the count stays within
' ASSIGN_IN_OUT_MAX are the real table, the sheet cells and the row heights changed. SaveSettei
' checks the byte lengths and bus address fields and uses ChkData to find or blank entries that a
' shorter length would cut off. When the byte order changes it may clear everything through
' ClearFieldbusSheet, then it writes SysPara and rebuilds the sheets. settingCheck compares the
' same controls with the stored parameters, and the tab handler resets the selection that a paste
' reads.
Option Strict Off
Option Explicit On

Imports FarPoint.Win.Spread.Model
Imports FarPoint.Win.Spread

Partial Public Class frmFieldBusIOAssign
    Inherits System.Windows.Forms.Form

    '---------------------------------------------------------------------------
    '   Field Bus 信号割付 (データ設定)
    '---------------------------------------------------------------------------

    '*** 20141210 INSERT ST

    Private Function ChkData(ByRef tData() As STR_FIELD, ByVal iLineCnt As Integer, ByVal bClear As Boolean) As Boolean
        ' Checks one assignment table against a byte length, where an entry counts as used when
        ' bSpace is False. With bClear False it only reports, returning True if some used entry
        ' would be cut off. With bClear True it blanks those entries by setting bSpace. SaveSettei
        ' runs the check on both tables and, once the user agrees, runs the clear on both,
        ' ignoring the clear's return value.
        Dim i As Integer
        Dim j As Integer

        Dim result As Boolean
        Dim max_count As Integer

        result = False
        ' Each 2 bytes hold 16 entries, and odd lengths round down. A length of 10 gives (10 \ 2)
        ' * 16 = 80, so indices 0 to 79 stay and 80 upward lie outside. A length of 0 or 1 gives
        ' 0, which skips the two tail loops and leaves only the final loop over the whole table.
        max_count = (iLineCnt \ 2) * 16

        If bClear = False Then
            '--- 点数チェック ---
            If max_count > 0 Then
                ' Checks the last two 16-entry rows (indices 48 to 79 for a length of 10) for a
                ' used entry with iFlag 8. The i >= 0 test covers a one-row length of 2, where
                ' this range starts at -16.
                For i = max_count - 32 To max_count - 1
                    If i >= 0 Then
                        If tData(i).bSpace = False And tData(i).iFlag = 8 Then
                            result = True
                            Exit For
                        End If
                    End If
                Next
            End If
            If max_count > 0 Then
                ' The last row alone is then checked for flag 8 or iType 3. max_count is a
                ' positive multiple of 16 here, so the start index is never negative.
                For i = max_count - 16 To max_count - 1
                    If tData(i).bSpace = False And tData(i).iFlag = 8 Then
                        result = True
                        Exit For
                    End If
                    If tData(i).bSpace = False And tData(i).iType = 3 Then
                        result = True
                        Exit For
                    End If
                Next
            End If
            ' Any used entry at or past max_count means the new length would drop it.
            For i = max_count To UBound(tData)
                If tData(i).bSpace = False Then
                    result = True
                    Exit For
                End If
            Next
        Else
            '--- データクリア ---
            If max_count > 0 Then
                ' A used flag-8 entry in the last two rows is blanked, along with the entries 16
                ' and 32 positions further on when those indices are not past max_count. For
                ' max_count 80 and i 60, index 76 is blanked here; 92 is skipped here but falls in
                ' the final loop's range.
                For i = max_count - 32 To max_count - 1
                    If i >= 0 Then
                        If tData(i).bSpace = False And tData(i).iFlag = 8 Then
                            tData(i).bSpace = True
                            '*** 20140912 INSERT ST
                            If i + 16 <= max_count Then
                                tData(i + 16).bSpace = True
                            End If
                            If i + 32 <= max_count Then
                                tData(i + 32).bSpace = True
                            End If
                        End If
                    End If
                Next
            End If

            If max_count > 0 Then
                For i = max_count - 16 To max_count - 1
                    ' In the last row, used iType 3 entries are blanked, while a used flag-8 entry
                    ' only sets the return value.
                    If tData(i).bSpace = False And tData(i).iFlag = 8 Then
                        result = True
                    End If
                    If tData(i).bSpace = False And tData(i).iType = 3 Then
                        tData(i).bSpace = True
                    End If
                Next
            End If
            ' Everything from max_count to the table's upper bound is blanked, whatever its flags.
            For j = max_count To UBound(tData)
                tData(j).bSpace = True
            Next
        End If

        ChkData = result
    End Function

    ''' <summary>
    ''' Finishes a cut (bolCopyFlag False) or a copy of the range remembered in rngSelectedSpread.
    ''' The destination comes from ChkErr, and the work applies to the IN or OUT table of the
    ''' selected tab. The no-selection exit and the over-limit exit resume the spread's layout
    ''' before leaving.
    ''' </summary>
    Private Sub PasteFieldbusSheet(ByRef FieldbusSheet As SheetView)
        Dim intPasteRowCount As Integer
        Dim intPasteColCount As Integer
        Dim clsDataModel As DefaultSheetDataModel
        Dim clsStyleModel As DefaultSheetStyleModel
        Dim clsSpanModel As DefaultSheetSpanModel
        Dim rngCopySpread As CellRange
        Dim rngPasteSpread As CellRange
        Dim strCopyData() As STR_FIELD
        Dim strTmpData() As STR_FIELD
        Dim iUploadData() As UInteger
        Dim iChgBitCnt As Integer
        Dim intPasteLineCnt As Integer
        Dim edCell As Integer
        Dim iRowCount As Integer

        '*** 20131209 UPDATE ST
        Dim iChgData() As UInteger

        With FieldbusSheet
            clsDataModel = CType(.Models.Data, DefaultSheetDataModel)
            clsStyleModel = CType(.Models.Style, DefaultSheetStyleModel)
            clsSpanModel = CType(.Models.Span, DefaultSheetSpanModel)
            ' With no remembered selection, for example right after a tab switch, the method shows
            ' message 70 for a cut or 71 for a copy.
            If rngSelectedSpread Is Nothing Then
                .FpSpread.ResumeLayout(True)
                If bolCopyFlag = False Then
                    gMsgOut(70, "")
                Else
                    gMsgOut(71, "")
                End If
                Exit Sub
            End If
            rngCopySpread = rngSelectedSpread
            ' When ChkErr returns Nothing, the paste ends here with nothing changed.
            rngPasteSpread = ChkErr(FieldbusSheet, rngCopySpread)
            If rngPasteSpread = Nothing Then
                Exit Sub
            End If

            '****************************************
            '*** 最大点数以上のコピー／貼り付けの確認 ***
            '****************************************
            iRowCount = .RowCount
            ' The copy range's size also sets how many scratch rows are added and how large a
            ' block is moved back.
            intPasteRowCount = rngCopySpread.RowCount
            intPasteColCount = rngCopySpread.ColumnCount

            ' When tab 0 or 1 is selected, the clones below replace this ReDim. strCopyData keeps
            ' the table as it was before the paste, and strTmpData is the copy that the trial
            ' paste changes.
            ReDim strCopyData(1008)

            If TabControl1.SelectedIndex = 0 Then
                'IN DATA
                strCopyData = tblFieldbusIn.Clone
            ElseIf TabControl1.SelectedIndex = 1 Then
                'OUT DATA
                strCopyData = tblFieldbusOut.Clone
            End If

            strTmpData = strCopyData.Clone

            ' For a cut, the source cells are emptied in the trial copy first, so the count below
            ' reflects the freed source.
            If bolCopyFlag = False Then
                '
                'カットの場合、選択範囲をクリアしておく
                '
                Call Cut(strTmpData, rngCopySpread)
            End If

            ' The paste is rehearsed on strTmpData with strCopyData as the source, leaving the
            ' real tables untouched until the limit check passes.
            CopyData(rngCopySpread, rngPasteSpread, strCopyData, strTmpData)

            ' Both buffers hold indices 0 to 1008, and the bit image buffer holds 0 to 2016.
            ' CnvUploadData fills the binary form, and ChgBitmap returns the count that is tested
            ' against the limit.
            ReDim iUploadData(1008)
            ReDim iChgData(1008 * 2)
            '
            'アスキーからバイナリへ変換
            '
            CnvUploadData(strTmpData, iUploadData)
            '
            'ビットイメージ作成
            '
            iChgBitCnt = ChgBitmap(iUploadData, iChgData, 0)

            '割付は２バイト単位
            If ASSIGN_IN_OUT_MAX < (iChgBitCnt + 1) Then
                ' When ASSIGN_IN_OUT_MAX is below the returned count plus one, the paste is
                ' refused here, before any real table or cell has changed.
                .FpSpread.ResumeLayout(True)
                DispMsg74()
                Exit Sub
            End If

            ' The real table of the current tab is cut only after the limit check, matching what
            ' the trial did to strTmpData.
            If Not bolCopyFlag Then
                If TabControl1.SelectedIndex = 0 Then
                    'IN DATA
                    Cut(tblFieldbusIn, rngCopySpread)
                ElseIf TabControl1.SelectedIndex = 1 Then
                    'OUT DATA
                    Cut(tblFieldbusOut, rngCopySpread)
                End If
            End If

            ' 行の追加
            .RowCount = .RowCount + intPasteRowCount

            '
            '覚書の移動
            '
            If Not bolCopyFlag Then
                ' Rows appended after the existing data, starting at the old row count iRowCount
                ' in column 0, act as a staging area. The source block is moved there for a cut or
                ' copied there for a copy. The whole block is therefore lifted out before the
                ' destination is written, even when the two ranges overlap.
                .MoveRange(rngCopySpread.Row, rngCopySpread.Column, iRowCount, 0, rngCopySpread.RowCount, rngCopySpread.ColumnCount, False)
            Else
                .CopyRange(rngCopySpread.Row, rngCopySpread.Column, iRowCount, 0, rngCopySpread.RowCount, rngCopySpread.ColumnCount, False)
            End If

            '
            'ビットイメージのチェック（貼り付け）
            '
            intPasteLineCnt = 0
            If TabControl1.SelectedIndex = 0 Then
                edCell = 1007
            ElseIf TabControl1.SelectedIndex = 1 Then
                edCell = 1007
            End If
            ' MaeSyori runs on the real destination selection after the source is staged and
            ' before it is written back.
            Call MaeSyori(FieldbusSheet, GetRealSelection(FieldbusSheet, rngPasteSpread))

            ' The staged block goes from the scratch rows to the destination at the copy range's
            ' size.
            Try
                If Not bolCopyFlag Then
                    .MoveRange(iRowCount, 0, rngPasteSpread.Row, rngPasteSpread.Column, intPasteRowCount, intPasteColCount, False)
                Else
                    .CopyRange(iRowCount, 0, rngPasteSpread.Row, rngPasteSpread.Column, intPasteRowCount, intPasteColCount, False)
                End If

            Catch ex As Exception
                Return
            Finally
                ' The scratch rows are removed whether or not the move succeeded. On an exception
                ' the method returns after this, skipping the table update and the redraw below.
                .RowCount = .RowCount - intPasteRowCount
            End Try

            '
            '設定値
            '
            Call AtoSyori(FieldbusSheet, rngPasteSpread)

            ' The real table takes its values from strCopyData, the snapshot made before the cut,
            ' so a cut source is still read with its original contents.
            If TabControl1.SelectedIndex = 0 Then
                'IN DATA
                CopyData(rngCopySpread, rngPasteSpread, strCopyData, tblFieldbusIn)
            ElseIf TabControl1.SelectedIndex = 1 Then
                'OUT DATA
                CopyData(rngCopySpread, rngPasteSpread, strCopyData, tblFieldbusOut)
            End If

            ' Row heights are recalculated against the updated table for every line of both the
            ' source rows and the destination rows.
            For intPasteLineCnt = 0 To rngCopySpread.RowCount - 1

                If TabControl1.SelectedIndex = 0 Then
                    'IN DATA
                    SetHeight(rngCopySpread.Row + intPasteLineCnt, 0, 15, tblFieldbusIn, FieldbusSheet)
                    SetHeight(rngPasteSpread.Row + intPasteLineCnt, 0, 15, tblFieldbusIn, FieldbusSheet)
                ElseIf TabControl1.SelectedIndex = 1 Then
                    'OUT DATA
                    SetHeight(rngCopySpread.Row + intPasteLineCnt, 0, 15, tblFieldbusOut, FieldbusSheet)
                    SetHeight(rngPasteSpread.Row + intPasteLineCnt, 0, 15, tblFieldbusOut, FieldbusSheet)
                End If

            Next

            .FpSpread.ResumeLayout(True)

            'スクリーン再描写
            Call DispWaritukesuu()
            Call DispGaiIoOut()

            ' Marks the form and the current spindle as edited; a successful SaveSettei clears
            ' both flags again.
            chgMsgOn = True
            GL_System.Project(PIdx).Spindle(SIdx).frmFieldBusIOAssign_Edit = True                        'DND

        End With

    End Sub

    ''' <summary>
    ''' Validates the form, writes the Field Bus settings into SysPara and rebuilds the sheets when
    ''' the lengths or the byte order change. It returns True only after a full save. Each
    ''' validation failure or refused prompt returns False, and a failed field check also moves
    ''' focus to the offending control. bCompare turns on the cut-off check and the byte-order
    ''' prompt.
    ''' </summary>
    Private Function SaveSettei(ByRef SysPara As STR_SYSPARA, ByVal bCompare As Boolean) As Boolean

        Dim iMacId As Integer
        Dim OldInByteLen As Integer
        Dim OldOutByteLen As Integer
        Dim NewInByteLen As Integer
        Dim NewOutByteLen As Integer
        '-- 20150715 Upgrade Warning 変更 START --
        Dim i As Integer, j As Integer
        '-- 20150715 Upgrade Warning 変更  END --

        SaveSettei = False

        ' Blank or non-numeric text gives message 3. Both lengths must pass this test before the
        ' range checks, which parse the text again.
        If TextBoxInByteLen.Text = "" Or Integer.TryParse(TextBoxInByteLen.Text, NewInByteLen) = False Then
            gMsgOut(3, "")
            TextBoxInByteLen.Focus()
            Exit Function
        End If
        If TextBoxOutByteLen.Text = "" Or Integer.TryParse(TextBoxOutByteLen.Text, NewOutByteLen) = False Then
            gMsgOut(3, "")
            TextBoxOutByteLen.Focus()
            Exit Function
        End If

        NewInByteLen = Convert.ToInt32(TextBoxInByteLen.Text)
        ' Each length must lie in 2 to 126 and be even, with message 62 either way. The largest
        ' length, 126, gives ChkData 63 rows of 16 entries, that is 1008.
        If NewInByteLen < 2 Or NewInByteLen > 126 Then
            gMsgOut(62, "")
            TextBoxInByteLen.Focus()
            Exit Function
        End If
        If NewInByteLen Mod 2 = 1 Then '2バイト単位で入力受付
            gMsgOut(62, "")
            TextBoxInByteLen.Focus()
            Exit Function
        End If

        NewOutByteLen = Convert.ToInt32(TextBoxOutByteLen.Text)
        If NewOutByteLen < 2 Or NewOutByteLen > 126 Then
            gMsgOut(62, "")
            TextBoxOutByteLen.Focus()
            Exit Function
        End If
        If NewOutByteLen Mod 2 = 1 Then '2バイト単位で入力受付
            gMsgOut(62, "")
            TextBoxOutByteLen.Focus()
            Exit Function
        End If

        ' Bus address fields are checked only for controller types from Handy2000Lite upward, and
        ' the ComboBoxType index picks which fields. Index 1 needs a DeviceNet MAC ID of 1 to 255
        ' plus a baud rate, 2 a Profibus node of 1 to 125, 3 a CC-Link station of 1 to 64 plus a
        ' baud rate, and 4 and 5 an address of 0 to 255. Blank or non-numeric text gives message
        ' 3, and an out-of-range value gives that field's own message number.
        If ctrControllerType >= Enum_ControllerType.Handy2000Lite Then

            Select Case ComboBoxType.SelectedIndex()
                Case 0
                    'なし
                Case 1
                    'Device Net

                    If TextBox_Devicenet_MacID.Text = "" Or Integer.TryParse(TextBox_Devicenet_MacID.Text, iMacId) = False Then
                        gMsgOut(3, "")
                        TextBox_Devicenet_MacID.Focus()
                        '戻り値の設定追加 2016/01/21
                        Exit Function
                    End If
                    iMacId = Convert.ToInt32(TextBox_Devicenet_MacID.Text)
                    If iMacId < 1 Or iMacId > 255 Then
                        gMsgOut(176, "")
                        TextBox_Devicenet_MacID.Focus()
                        '戻り値の設定追加 2016/01/21
                        Exit Function
                    End If

                    ' SelectedIndex -1 means no baud rate was chosen; the index itself is what
                    ' gets stored later.
                    If ComboBox_Devicenet_BaudRate.SelectedIndex = -1 Then
                        gMsgOut(3, "")
                        ComboBox_Devicenet_BaudRate.Focus()
                        '戻り値の設定追加 2016/01/21
                        Exit Function
                    End If
                Case 2
                    'Profibus

                    If TextBox_Profibus_NodeAdr.Text = "" Or Integer.TryParse(TextBox_Profibus_NodeAdr.Text, iMacId) = False Then
                        gMsgOut(3, "")
                        TextBox_Profibus_NodeAdr.Focus()
                        '戻り値の設定追加 2016/01/21
                        Exit Function
                    End If
                    iMacId = Convert.ToInt32(TextBox_Profibus_NodeAdr.Text)
                    If iMacId < 1 Or iMacId > 125 Then
                        gMsgOut(177, "")
                        TextBox_Profibus_NodeAdr.Focus()
                        '戻り値の設定追加 2016/01/21
                        Exit Function
                    End If
                Case 3
                    'CC-Link
                    If TextBox_CCLink_StationNum.Text = "" Or Integer.TryParse(TextBox_CCLink_StationNum.Text, iMacId) = False Then
                        gMsgOut(3, "")
                        TextBox_CCLink_StationNum.Focus()
                        '戻り値の設定追加 2016/01/21
                        Exit Function
                    End If
                    iMacId = Convert.ToInt32(TextBox_CCLink_StationNum.Text)
                    If iMacId < 1 Or iMacId > 64 Then
                        gMsgOut(178, "")
                        TextBox_CCLink_StationNum.Focus()
                        '戻り値の設定追加 2016/01/21
                        Exit Function
                    End If

                    'baudrate
                    If ComboBox_CCLink_BaudRate.SelectedIndex = -1 Then
                        gMsgOut(3, "")
                        ComboBox_CCLink_BaudRate.Focus()
                        '戻り値の設定追加 2016/01/21
                        Exit Function
                    End If

                Case 4
                    'EtherNet/IP
                    If TextBox_EthernerIP_Address.Text = "" Or Integer.TryParse(TextBox_EthernerIP_Address.Text, iMacId) = False Then
                        gMsgOut(3, "")
                        TextBox_EthernerIP_Address.Focus()
                        '戻り値の設定追加 2016/01/21
                        Exit Function
                    End If

                    iMacId = Convert.ToInt32(TextBox_EthernerIP_Address.Text)
                    If iMacId < 0 Or iMacId > 255 Then
                        gMsgOut(179, "")
                        TextBox_EthernerIP_Address.Focus()
                        '戻り値の設定追加 2016/01/21
                        Exit Function
                    End If

                Case 5
                    'Profi-net
                    If TextBox_ProfiNet_Address.Text = "" Or Integer.TryParse(TextBox_ProfiNet_Address.Text, iMacId) = False Then
                        gMsgOut(3, "")
                        TextBox_ProfiNet_Address.Focus()
                        '戻り値の設定追加 2016/01/21
                        Exit Function
                    End If

                    iMacId = Convert.ToInt32(TextBox_ProfiNet_Address.Text)
                    If iMacId < 0 Or iMacId > 255 Then
                        gMsgOut(195, "")
                        TextBox_ProfiNet_Address.Focus()
                        '戻り値の設定追加 2016/01/21
                        Exit Function
                    End If

            End Select

        End If


        ' 20151029 カット＆ペーストに変更なくても保存すると No.36638修正 START
        If bCompare = True Then

            'チェックしてから保存
            If ChkData(tblFieldbusIn, NewInByteLen, False) Or ChkData(tblFieldbusOut, NewOutByteLen, False) Then
                ' If either table holds a used entry that the new lengths would cut off, message
                ' 78 asks the user. Yes blanks those entries in both tables and then calls
                ' FieldbusIoAssignGet with the spindle's FieldbusIOAssign. No abandons the save.
                ' Or evaluates both checks, which only read the tables.
                If gMsgOut(78, "") = MsgBoxResult.Yes Then
                    'データ初期化
                    ChkData(tblFieldbusIn, NewInByteLen, True)
                    ChkData(tblFieldbusOut, NewOutByteLen, True)
                    'テーブル値再設定
                    FieldbusIoAssignGet(GL_System.Project(PIdx).Spindle(SIdx).FieldbusIOAssign)
                Else
                    Exit Function
                End If
            End If
            ' ChkRChange is True when the Big Endian button disagrees with whether the stored
            ' order equals 1.
            Dim ChkRChange As Boolean = (RadioButtonBigEndian.Checked <> (SysPara.S_PRM_FIELD_BYTE_ORDER = 1))
            ' Accepting message 63 clears both tables through ClearFieldbusSheet. Cancelling puts
            ' the buttons back to the stored order, so the comparison further down sees no change
            ' and the sheets keep their layout.
            If ChkRChange Then
                '****************************************
                '*** 全覚書／パラメータクリア確認     ***
                '****************************************
                If gMsgOut(63, "") = MsgBoxResult.Yes Then
                    'OK
                    Call ClearFieldbusSheet()
                Else
                    'キャンセル
                    If SysPara.S_PRM_FIELD_BYTE_ORDER <> 1 Then
                        RadioButtonLittleEndian.Checked = True
                    Else
                        RadioButtonBigEndian.Checked = True
                    End If
                End If
            End If

        End If
        ' 20151029 カット＆ペーストに変更なくても保存すると No.36638修正 END

        If ComboBoxType.SelectedIndex >= strFieldbusType.GetLength(0) Or ComboBoxType.SelectedIndex < 0 Then
            ' A ComboBoxType index outside strFieldbusType, including -1 for no choice, stores
            ' type 0; any other index stores that entry's iTypeValue.
            SysPara.S_PRM_FIELD_TYPE = 0
        Else
            SysPara.S_PRM_FIELD_TYPE = strFieldbusType(ComboBoxType.SelectedIndex).iTypeValue
        End If

        ' Layout of both sheets stays suspended until the end of the save. The old lengths are
        ' kept to decide whether the sheets need rebuilding.
        FpSpread_FieldbusIN.FpSpread.SuspendLayout()
        FpSpread_FieldbusOUT.FpSpread.SuspendLayout()
        OldInByteLen = SysPara.S_PRM_FIELD_IN_BYTE_LENGTH
        OldOutByteLen = SysPara.S_PRM_FIELD_OUT_BYTE_LENGTH

        SysPara.S_PRM_FIELD_IN_BYTE_LENGTH = Convert.ToInt32(TextBoxInByteLen.Text)
        SysPara.S_PRM_FIELD_OUT_BYTE_LENGTH = Convert.ToInt32(TextBoxOutByteLen.Text)

        If ctrControllerType >= Enum_ControllerType.Handy2000Lite Then
            Select Case ComboBoxType.SelectedIndex()
                Case 0
                    'なし
                Case 1
                    'Device Net
                    SysPara.S_PRM_DVICENET_MACID = Convert.ToInt32(TextBox_Devicenet_MacID.Text)
                    ' Baud rates are stored as the combo box index, the same form settingCheck
                    ' compares.
                    SysPara.S_PRM_DVICENET_BAUDRATE = Convert.ToInt32(ComboBox_Devicenet_BaudRate.SelectedIndex)
                Case 2
                    'Profibus
                    SysPara.S_PRM_PROFIBUS_NODE_ADDRESS = Convert.ToInt32(TextBox_Profibus_NodeAdr.Text)
                Case 3
                    'CC-Link
                    SysPara.S_PRM_CCLINK_STATION_NUMBER = Convert.ToInt32(TextBox_CCLink_StationNum.Text)
                    SysPara.S_PRM_CCLINK_BAUD_RATE = Convert.ToInt32(ComboBox_CCLink_BaudRate.SelectedIndex)
                Case 4
                    'EtherNet/IP
                    SysPara.S_PRM_ETHERNETIPandPROFINET_IPADDRESS = Convert.ToInt32(TextBox_EthernerIP_Address.Text)
                Case 5
                    'Profi-net
                    SysPara.S_PRM_ETHERNETIPandPROFINET_IPADDRESS = Convert.ToInt32(TextBox_ProfiNet_Address.Text)

            End Select

        End If

        ' This test must run before the byte order is stored below. A changed order rebuilds both
        ' sheets and swaps the header halves. For big endian, columns 0 and 8 get hd4(1) and
        ' hd4(0); little endian reverses them. hd4(1) and its eight columns are always sky blue,
        ' and hd4(0) and its columns are always pink.
        If SysPara.S_PRM_FIELD_BYTE_ORDER <> IIf(RadioButtonBigEndian.Checked = True, 1, 0) Then  'バイトオーダーが変わっていたらシート再設定
            SetFieldbusInOutSheet(SysPara)
            If IIf(RadioButtonBigEndian.Checked = True, 1, 0) = 1 Then
                With Me.FpSpread_FieldbusIN
                    .ColumnHeader.Cells(0, 0).Value = hd4(1)         'DND 20151124
                    .ColumnHeader.Cells(0, 8).Value = hd4(0)
                    'DND 20160907 Start
                    .ColumnHeader.Cells(0, 0).BackColor = Color.SkyBlue
                    .ColumnHeader.Cells(0, 8).BackColor = Color.Pink
                    For i = 0 To 7
                        .ColumnHeader.Cells(1, i).BackColor = Color.SkyBlue
                        .ColumnHeader.Cells(1, 8 + i).BackColor = Color.Pink
                    Next
                    'DND 20160907 End
                End With
                With Me.FpSpread_FieldbusOUT
                    .ColumnHeader.Cells(0, 0).Value = hd4(1)         'DND 20151124
                    .ColumnHeader.Cells(0, 8).Value = hd4(0)
                    'DND 20160907 Start
                    .ColumnHeader.Cells(0, 0).BackColor = Color.SkyBlue
                    .ColumnHeader.Cells(0, 8).BackColor = Color.Pink
                    For i = 0 To 7
                        .ColumnHeader.Cells(1, i).BackColor = Color.SkyBlue
                        .ColumnHeader.Cells(1, 8 + i).BackColor = Color.Pink
                    Next
                    'DND 20160907 End
                End With
            Else
                With Me.FpSpread_FieldbusIN
                    .ColumnHeader.Cells(0, 0).Value = hd4(0)         'DND 20151124
                    .ColumnHeader.Cells(0, 8).Value = hd4(1)
                    'DND 20160907 Start
                    .ColumnHeader.Cells(0, 0).BackColor = Color.Pink
                    .ColumnHeader.Cells(0, 8).BackColor = Color.SkyBlue
                    For i = 0 To 7
                        .ColumnHeader.Cells(1, i).BackColor = Color.Pink
                        .ColumnHeader.Cells(1, 8 + i).BackColor = Color.SkyBlue
                    Next
                    'DND 20160907 End
                End With
                With Me.FpSpread_FieldbusOUT
                    .ColumnHeader.Cells(0, 0).Value = hd4(0)         'DND 20151124
                    .ColumnHeader.Cells(0, 8).Value = hd4(1)
                    'DND 20160907 Start
                    .ColumnHeader.Cells(0, 0).BackColor = Color.Pink
                    .ColumnHeader.Cells(0, 8).BackColor = Color.SkyBlue
                    For i = 0 To 7
                        .ColumnHeader.Cells(1, i).BackColor = Color.Pink
                        .ColumnHeader.Cells(1, 8 + i).BackColor = Color.SkyBlue
                    Next
                    'DND 20160907 End
                End With
            End If
        Else
            'FIELDBUSの設定長さに応じてリサイズ
            If Not OldInByteLen = Convert.ToInt32(TextBoxInByteLen.Text) Or Not OldOutByteLen = Convert.ToInt32(TextBoxOutByteLen.Text) Then
                ' With the byte order unchanged, the sheets are rebuilt only if either length
                ' differs from the value saved before this call.
                SetFieldbusInOutSheet(SysPara)
            End If

        End If

        ' Stored last, after the comparison above has used the old value.
        SysPara.S_PRM_FIELD_BYTE_ORDER = IIf(RadioButtonBigEndian.Checked = True, 1, 0)
        GL_System.Project(PIdx).Update = 1
        ' The project and every spindle's FieldbusIOAssign are flagged as updated, not only the
        ' current spindle.
        For j = 0 To GL_System.Project(PIdx).SpindleCnt - 1
            GL_System.Project(PIdx).Spindle(j).FieldbusIOAssign.Update = 1
        Next

        '行ごとにFIELDコードの欄を更新
        Call Renumber()

        ' A successful save clears the edited flags that paste and ClearFieldbusSheet set.
        chgMsgOn = False
        GL_System.Project(PIdx).Spindle(SIdx).frmFieldBusIOAssign_Edit = False                        'DND

        FpSpread_FieldbusIN.FpSpread.ResumeLayout(True)
        FpSpread_FieldbusOUT.FpSpread.ResumeLayout(True)

        Call DispWaritukesuu()

        SaveSettei = True

    End Function

    ''' <summary>
    ''' Blanks every entry of both tables, drops verify entries whose Kind contains the text
    ''' Fieldbus I/O Assign, and then flags the form as edited. SaveSettei calls it when the user
    ''' accepts a byte order change.
    ''' </summary>
    Private Sub ClearFieldbusSheet()

        Dim i As Integer

        'データクリア
        For i = 0 To UBound(tblFieldbusIn)
            tblFieldbusIn(i).bSpace = True
        Next
        'データクリア
        For i = 0 To UBound(tblFieldbusOut)
            tblFieldbusOut(i).bSpace = True
        Next

        'ベリファイテーブルの初期化
        For i = 0 To gVerifycnt(PIdx) - 1
            If gVerify(PIdx).gVerifyDt(i).Kind IsNot Nothing Then
                If InStr(gVerify(PIdx).gVerifyDt(i).Kind, "Fieldbus I/O Assign") > 0 Then
                    gVerify(PIdx).gVerifyDt(i) = Nothing
                End If
            End If
        Next

        chgMsgOn = True
        GL_System.Project(PIdx).Spindle(SIdx).frmFieldBusIOAssign_Edit = True                        'DND

    End Sub

    ''' <summary>
    ''' Row labels on both sheets become zero-based indices, so the third row reads 2. SaveSettei
    ''' reapplies them after the sheets may have been rebuilt.
    ''' </summary>
    Private Sub Renumber()     'DND 20160913

        Dim i As Integer

        With FpSpread_FieldbusIN
            For i = 0 To .RowCount - 1
                .Rows(i).Label = i.ToString()
            Next
        End With
        With FpSpread_FieldbusOUT
            For i = 0 To .RowCount - 1
                .Rows(i).Label = i.ToString()
            Next
        End With

    End Sub


    Private Sub TabControl1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TabControl1.SelectedIndexChanged

        ' Clearing the remembered range stops a cut or copy made on one tab from being pasted on
        ' another; PasteFieldbusSheet then shows message 70 or 71.
        rngSelectedSpread = Nothing

        ' The IN tab enables Outside OUT and the two Inside IN buttons and checks Inside IN IO,
        ' and the OUT tab mirrors this. Any other tab disables all six buttons without changing
        ' which one is checked.
        If TabControl1.SelectedIndex = 0 Then
            'IN DATA
            RadioButtonOutsideOUT.Enabled = True
            RadioButtonOutsideIN.Enabled = False
            RadioButtonInsideINIO.Enabled = True
            RadioButtonInsideINDATA.Enabled = True
            RadioButtonInsideOUTIO.Enabled = False
            RadioButtonInsideOUTDATA.Enabled = False
            RadioButtonInsideINIO.Checked = True
        ElseIf TabControl1.SelectedIndex = 1 Then
            'OUT DATA
            RadioButtonOutsideOUT.Enabled = False
            RadioButtonOutsideIN.Enabled = True
            RadioButtonInsideINIO.Enabled = False
            RadioButtonInsideINDATA.Enabled = False
            RadioButtonInsideOUTIO.Enabled = True
            RadioButtonInsideOUTDATA.Enabled = True
            RadioButtonInsideOUTIO.Checked = True
        Else
            RadioButtonOutsideOUT.Enabled = False
            RadioButtonInsideINIO.Enabled = False
            RadioButtonInsideINDATA.Enabled = False
            RadioButtonOutsideIN.Enabled = False
            RadioButtonInsideOUTIO.Enabled = False
            RadioButtonInsideOUTDATA.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Returns True when any field on the form differs from the current spindle's stored SysPara,
    ''' and False when nothing differs. It uses the same type lookup and the same index encoding for
    ''' baud rates that SaveSettei stores.
    ''' </summary>
    Private Function settingCheck() As Boolean
        Dim iTmp As Integer
        settingCheck = False

        If ComboBoxType.SelectedIndex >= strFieldbusType.GetLength(0) Or ComboBoxType.SelectedIndex < 0 Then
            iTmp = 0
        Else
            iTmp = strFieldbusType(ComboBoxType.SelectedIndex).iTypeValue
        End If

        If iTmp <> GL_System.Project(PIdx).Spindle(SIdx).SysPara.S_PRM_FIELD_TYPE Then
            settingCheck = True
        End If

        If Convert.ToInt32(TextBoxInByteLen.Text) <> GL_System.Project(PIdx).Spindle(SIdx).SysPara.S_PRM_FIELD_IN_BYTE_LENGTH Then
            settingCheck = True
        End If

        If Convert.ToInt32(TextBoxOutByteLen.Text) <> GL_System.Project(PIdx).Spindle(SIdx).SysPara.S_PRM_FIELD_OUT_BYTE_LENGTH Then
            settingCheck = True

        End If

        If IIf(RadioButtonBigEndian.Checked = True, 1, 0) <> GL_System.Project(PIdx).Spindle(SIdx).SysPara.S_PRM_FIELD_BYTE_ORDER Then
            settingCheck = True

        End If
        ' Only the address fields of the selected bus type are compared, and only for controller
        ' types from Handy2000Lite upward, as in SaveSettei.
        If ctrControllerType >= Enum_ControllerType.Handy2000Lite Then
            Select Case ComboBoxType.SelectedIndex()
                Case 0
                    'なし
                Case 1
                    'Device Net
                    If Convert.ToInt32(TextBox_Devicenet_MacID.Text) <> GL_System.Project(PIdx).Spindle(SIdx).SysPara.S_PRM_DVICENET_MACID Then
                        settingCheck = True
                    End If

                    If Convert.ToInt32(ComboBox_Devicenet_BaudRate.SelectedIndex) <> GL_System.Project(PIdx).Spindle(SIdx).SysPara.S_PRM_DVICENET_BAUDRATE Then
                        settingCheck = True
                    End If

                Case 2
                    'Profibus

                    If Convert.ToInt32(TextBox_Profibus_NodeAdr.Text) <> GL_System.Project(PIdx).Spindle(SIdx).SysPara.S_PRM_PROFIBUS_NODE_ADDRESS Then
                        settingCheck = True
                    End If

                Case 3
                    'CC-Link
                    If Convert.ToInt32(TextBox_CCLink_StationNum.Text) <> GL_System.Project(PIdx).Spindle(SIdx).SysPara.S_PRM_CCLINK_STATION_NUMBER Then
                        settingCheck = True
                    End If

                    If Convert.ToInt32(ComboBox_CCLink_BaudRate.SelectedIndex) <> GL_System.Project(PIdx).Spindle(SIdx).SysPara.S_PRM_CCLINK_BAUD_RATE Then
                        settingCheck = True
                    End If

                Case 4
                    'EtherNet/IP
                    If Convert.ToInt32(TextBox_EthernerIP_Address.Text) <> GL_System.Project(PIdx).Spindle(SIdx).SysPara.S_PRM_ETHERNETIPandPROFINET_IPADDRESS Then
                        settingCheck = True
                    End If
                Case 5
                    'Profi-net
                    If Convert.ToInt32(TextBox_ProfiNet_Address.Text) <> GL_System.Project(PIdx).Spindle(SIdx).SysPara.S_PRM_ETHERNETIPandPROFINET_IPADDRESS Then
                        settingCheck = True
                    End If

            End Select

        End If

    End Function

End Class
