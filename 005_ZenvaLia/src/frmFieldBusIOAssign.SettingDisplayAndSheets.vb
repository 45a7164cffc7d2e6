' Fills the fieldbus I/O assignment form from a STR_SYSPARA record and redraws the IN and OUT
' spreadsheets from the field tables tblFieldbusIn and tblFieldbusOut. settingDisp loads the type
' combo, byte lengths, network addresses and endian headers. SetFieldbusInOutSheet sizes both
' sheets, walks each table, looks up a caption for each start field in three name arrays, and
' draws merged spans; in verify mode it then paints the listed cells yellow. ChangeEndian swaps
' the byte halves in both tables. The OUT sheet's key handler runs cut, copy, paste or clear, then
' sets the form's change flags.
Option Strict Off
Option Explicit On

Imports FarPoint.Win.Spread
Imports FarPoint.Win.Spread.Model

Imports ZenvaLia.MdlHeader
Imports ZenvaLia.MdlHNRCommon
Imports ZenvaLia.MdlHNRHeader
Partial Public Class frmFieldBusIOAssign
    Inherits System.Windows.Forms.Form

#Region "'Change Massage表示フラグ"
#End Region

    ''' <summary>
    ''' Loads the stored parameters into the controls. Sheet row counts come from byte lengths at
    ''' two bytes per row. The EtherNet/IP and PROFINET boxes share one stored address. Both sheets'
    ''' header text and colours follow the byte order.
    ''' </summary>
    Private Sub settingDisp(ByVal SysPara As STR_SYSPARA)

        Dim Idx As Integer
        Dim i As Integer
        Dim bolChkFlag As Boolean


        ' Stays False when no entry in strFieldbusType matches the stored type, so the combo falls
        ' back to its first item below.
        bolChkFlag = False
        ' Linear search: the combo item's index equals the matching row of strFieldbusType, so the
        ' table and the combo items must stay in the same order.
        For Idx = 0 To strFieldbusType.GetLength(0) - 1
            If SysPara.S_PRM_FIELD_TYPE = strFieldbusType(Idx).iTypeValue Then
                Me.ComboBoxType.SelectedIndex = Idx
                bolChkFlag = True
                Exit For
            End If
        Next


        If bolChkFlag = False Then
            Me.ComboBoxType.SelectedIndex = 0
        End If
        ' Runs after SelectedIndex is final, so it sees the type that was just selected.
        Me.settingDispByHandy2000LiteFieldbusObject()
        ' Each sheet row holds one 16-bit word, so 32 bytes gives 16 rows; an odd length such as 5
        ' is truncated to 2 rows. A length below 2, including zero or negative, gives one row and
        ' the text box shows 2.
        If SysPara.S_PRM_FIELD_IN_BYTE_LENGTH >= 2 Then
            Me.FpSpread_FieldbusIN.RowCount = SysPara.S_PRM_FIELD_IN_BYTE_LENGTH \ 2
            Me.TextBoxInByteLen.Text = CStr(SysPara.S_PRM_FIELD_IN_BYTE_LENGTH)
        Else
            Me.FpSpread_FieldbusIN.RowCount = 1
            Me.TextBoxInByteLen.Text = "2"
        End If

        If SysPara.S_PRM_FIELD_OUT_BYTE_LENGTH >= 2 Then
            Me.FpSpread_FieldbusOUT.RowCount = SysPara.S_PRM_FIELD_OUT_BYTE_LENGTH \ 2
            Me.TextBoxOutByteLen.Text = CStr(SysPara.S_PRM_FIELD_OUT_BYTE_LENGTH)
        Else
            Me.FpSpread_FieldbusOUT.RowCount = 1
            Me.TextBoxOutByteLen.Text = "2"
        End If

        ' The network-specific boxes are filled only when ctrControllerType is 1 or higher;
        ' otherwise they keep their previous contents.
        If ctrControllerType >= 1 Then
            Me.TextBox_Devicenet_MacID.Text = CStr(SysPara.S_PRM_DVICENET_MACID)
            ' The stored baud-rate value is used directly as the combo index, so it must lie
            ' inside the combo's item range.
            Me.ComboBox_Devicenet_BaudRate.SelectedIndex = SysPara.S_PRM_DVICENET_BAUDRATE
            Me.TextBox_Profibus_NodeAdr.Text = CStr(SysPara.S_PRM_PROFIBUS_NODE_ADDRESS)
            Me.TextBox_CCLink_StationNum.Text = CStr(SysPara.S_PRM_CCLINK_STATION_NUMBER)
            Me.ComboBox_CCLink_BaudRate.SelectedIndex = SysPara.S_PRM_CCLINK_BAUD_RATE

            Me.TextBox_EthernerIP_Address.Text = CStr(SysPara.S_PRM_ETHERNETIPandPROFINET_IPADDRESS)
            ' Both address boxes end up cleared here, and the Select Case below puts the shared
            ' stored address back only into the box for the selected fieldbus.
            Me.TextBox_EthernerIP_Address.Text = 0
            Me.TextBox_ProfiNet_Address.Text = 0


            ' The combo index is compared with Handy2000LiteFieldbus members, so the enum values
            ' must equal the combo positions.
            Select Case Me.ComboBoxType.SelectedIndex

                Case Handy2000LiteFieldbus.EthernetIP
                    Me.TextBox_EthernerIP_Address.Text = CStr(SysPara.S_PRM_ETHERNETIPandPROFINET_IPADDRESS)


                Case Handy2000LiteFieldbus.ProfiNet
                    Me.TextBox_ProfiNet_Address.Text = CStr(SysPara.S_PRM_ETHERNETIPandPROFINET_IPADDRESS)


            End Select

        End If
        ' Byte order 1 selects big endian and any other value selects little endian. The two
        ' branches differ only in which hd4 label and colour go to columns 0 and 8.
        If SysPara.S_PRM_FIELD_BYTE_ORDER = 1 Then

            ' Little/Big Endian 230111 add
            'PLCへの入力データを設定
            Me.RadioButtonBigEndian.Checked = True
            ' In big endian the left half (columns 0-7) is labelled hd4(1) in sky blue and the
            ' right half (columns 8-15) hd4(0) in pink. The second header row repeats those
            ' colours bit by bit.
            Me.FpSpread_FieldbusIN.ColumnHeader.Cells(0, 0).Value = Me.hd4(1)
            Me.FpSpread_FieldbusIN.ColumnHeader.Cells(0, 8).Value = Me.hd4(0)
            Me.FpSpread_FieldbusIN.ColumnHeader.Cells(0, 0).BackColor = Color.SkyBlue
            Me.FpSpread_FieldbusIN.ColumnHeader.Cells(0, 8).BackColor = Color.Pink
            For i = 0 To 7
                Me.FpSpread_FieldbusIN.ColumnHeader.Cells(1, i).BackColor = Color.SkyBlue
                Me.FpSpread_FieldbusIN.ColumnHeader.Cells(1, i + 8).BackColor = Color.Pink
            Next i

            'PLCからの出力データを設定
            Me.FpSpread_FieldbusOUT.ColumnHeader.Cells(0, 0).Value = Me.hd4(1)
            Me.FpSpread_FieldbusOUT.ColumnHeader.Cells(0, 8).Value = Me.hd4(0)
            Me.FpSpread_FieldbusOUT.ColumnHeader.Cells(0, 0).BackColor = Color.SkyBlue
            Me.FpSpread_FieldbusOUT.ColumnHeader.Cells(0, 8).BackColor = Color.Pink
            For i = 0 To 7
                Me.FpSpread_FieldbusOUT.ColumnHeader.Cells(1, i).BackColor = Color.SkyBlue
                Me.FpSpread_FieldbusOUT.ColumnHeader.Cells(1, i + 8).BackColor = Color.Pink
            Next i
            'Little/Big Endian

        Else   ' Little/Big Endian 230111 add
            'PLCへの入力データを設定


            Me.RadioButtonLittleEndian.Checked = True
            ' Mirror of the big-endian branch: columns 0-7 get hd4(0) in pink and columns 8-15 get
            ' hd4(1) in sky blue, on both sheets.
            Me.FpSpread_FieldbusIN.ColumnHeader.Cells(0, 0).Value = Me.hd4(0)
            Me.FpSpread_FieldbusIN.ColumnHeader.Cells(0, 8).Value = Me.hd4(1)
            Me.FpSpread_FieldbusIN.ColumnHeader.Cells(0, 0).BackColor = Color.Pink
            Me.FpSpread_FieldbusIN.ColumnHeader.Cells(0, 8).BackColor = Color.SkyBlue
            For i = 0 To 7
                Me.FpSpread_FieldbusIN.ColumnHeader.Cells(1, i).BackColor = Color.Pink
                Me.FpSpread_FieldbusIN.ColumnHeader.Cells(1, i + 8).BackColor = Color.SkyBlue
            Next i

            'PLCからの出力データを設定
            Me.FpSpread_FieldbusOUT.ColumnHeader.Cells(0, 0).Value = Me.hd4(0)
            Me.FpSpread_FieldbusOUT.ColumnHeader.Cells(0, 8).Value = Me.hd4(1)
            Me.FpSpread_FieldbusOUT.ColumnHeader.Cells(0, 0).BackColor = Color.Pink
            Me.FpSpread_FieldbusOUT.ColumnHeader.Cells(0, 8).BackColor = Color.SkyBlue
            For i = 0 To 7
                Me.FpSpread_FieldbusOUT.ColumnHeader.Cells(1, i).BackColor = Color.Pink
                Me.FpSpread_FieldbusOUT.ColumnHeader.Cells(1, i + 8).BackColor = Color.SkyBlue
            Next i

        End If


    End Sub

    'Little/Big Endianを変更

    'Little/Big Endian 230127 add
    Private Sub ChangeEndian()
        Dim i As Integer
        Dim work As STR_FIELD
        Dim j As Integer
        Dim sTempReg As Integer

        ' Walks the first 64 entries of each table in four 16-entry rows (i = 0, 16, 32, 48). In a
        ' row where the test passes, entries i..i+7 trade places with i+8..i+15, which exchanges
        ' the two bytes of that word. Entries from 64 upward are not touched.
        For i = 0 To 64 - 1 Step 16 'i

            work = Me.tblFieldbusIn(i)
            ' Only the first entry of each row is read for bSpace. Whole STR_FIELD records are
            ' swapped, so every field moves with its bytes.
            If work.bSpace Or sTempReg = 0 Or sTempReg = 1 Or sTempReg = 4 Then
                For j = 0 To 7
                    work = Me.tblFieldbusIn(i + j)
                    ' Uses work as the temporary. i+j+8 reaches at most 63, so the loop stays
                    ' inside the first 64 entries.
                    Me.tblFieldbusIn(i + j) = Me.tblFieldbusIn(i + j + 8)
                    Me.tblFieldbusIn(i + j + 8) = work
                Next j
            End If
        Next i

        For i = 0 To 64 - 1 Step 16 'i

            work = Me.tblFieldbusOut(i)
            If work.bSpace Or sTempReg = 0 Or sTempReg = 1 Or sTempReg = 4 Then
                For j = 0 To 7
                    work = tblFieldbusOut(i + j)
                    Me.tblFieldbusOut(i + j) = Me.tblFieldbusOut(i + j + 8)
                    Me.tblFieldbusOut(i + j + 8) = work
                Next j
            End If
        Next i

    End Sub

    ''' <summary>
    ''' Rebuilds both sheets from scratch. Each table index n maps to sheet row n \ 16 and column n
    ''' Mod 16. Only start fields (bSpace False) are drawn, and the span is chosen from the field's
    ''' iType. The caption is looked up first in the Gai array, then the Bit array, then the Data
    ''' array.
    ''' </summary>
    Private Sub SetFieldbusInOutSheet(ByVal SysPara As STR_SYSPARA)
        'ARGUMENT:      SysPara -
        'RETURN:        無し

        Dim rowIndex As Integer, celIdx As Integer
        Dim regIndex As Integer, regCode As Integer
        Dim regAdr As Integer
        Dim iCurRow As Integer
        Dim rowIdx As Integer, colIdx As Integer
        Dim sCaption As String
        Dim frgByte As Boolean
        Dim bolGaiFlag As Boolean
        Dim typSheetStyle As DefaultSheetStyleModel
        Dim bolFirstFlag As Boolean
        bolFirstFlag = True
        ' Setting RowCount to 0 first drops every cell and span already drawn, so stale merges do
        ' not survive into the new layout.
        Me.FpSpread_FieldbusIN.RowCount = 0   '表示してある内容をクリア
        Me.FpSpread_FieldbusOUT.RowCount = 0   '表示してある内容をクリア
        If SysPara.S_PRM_FIELD_IN_BYTE_LENGTH >= 2 Then
            Me.FpSpread_FieldbusIN.RowCount = SysPara.S_PRM_FIELD_IN_BYTE_LENGTH \ 2
            Me.TextBoxInByteLen.Text = CStr(SysPara.S_PRM_FIELD_IN_BYTE_LENGTH)
        Else
            Me.FpSpread_FieldbusIN.RowCount = 1
            Me.TextBoxInByteLen.Text = "2"
        End If

        If SysPara.S_PRM_FIELD_OUT_BYTE_LENGTH >= 2 Then
            Me.FpSpread_FieldbusOUT.RowCount = SysPara.S_PRM_FIELD_OUT_BYTE_LENGTH \ 2
            Me.TextBoxOutByteLen.Text = CStr(SysPara.S_PRM_FIELD_OUT_BYTE_LENGTH)
        Else
            Me.FpSpread_FieldbusOUT.RowCount = 1
            Me.TextBoxOutByteLen.Text = "2"
        End If

        '入力データ表示のため各フィールドの開始位置サーチ
        For iCurRow = 0 To 1007
            sCaption = ""
            ' Table indices 0-1007 are scanned. Entries with bSpace True are continuation cells of
            ' an earlier field and are skipped.
            If Not tblFieldbusIn(iCurRow).bSpace Then '開始フィールドなら

                ' The names are swapped relative to the sheet: rowIdx is the sheet column and
                ' colIdx the sheet row. For index 37, rowIdx = 5 and colIdx = 2, i.e. row 2,
                ' column 5.
                rowIdx = iCurRow Mod 16 '表示する行を計算
                colIdx = iCurRow \ 16 '表示する列を計算

                ' The first start field past the last sheet row marks itself and every later entry
                ' as space and ends the scan. This trims the table to the current byte length.
                If colIdx >= FpSpread_FieldbusIN.RowCount Then
                    Dim i As Integer
                    For i = iCurRow To UBound(tblFieldbusIn)
                        tblFieldbusIn(i).bSpace = True
                    Next
                    Exit For
                End If

                ' Reset for each field; only a caption taken from typOutGai sets it, and it later
                ' turns a blank cell's text red.
                bolGaiFlag = False
                regIndex = tblFieldbusIn(iCurRow).iType
                regCode = tblFieldbusIn(iCurRow).iReg
                regAdr = tblFieldbusIn(iCurRow).lAdr
                frgByte = tblFieldbusIn(iCurRow).bHighByte

                'FPGAからの出力データ(typOutGai)のサーチ
                Dim bolFindFlag As Boolean

                bolFindFlag = False
                ' The first non-space entry with the same register and address wins. A hit here
                ' stops the two searches below.
                For celIdx = 0 To UBound(Me.typOutGai)
                    If (Me.typOutGai(celIdx).iReg = regCode And Me.typOutGai(celIdx).lAdr = regAdr) Then
                        If Not Me.typOutGai(celIdx).bSpace Then
                            sCaption = Me.typOutGai(celIdx).sName
                            bolGaiFlag = True

                            bolFindFlag = True '重複するので処理を終了 
                            Exit For
                        End If
                    End If
                Next celIdx

                'FPGAからの出力データ(typInpBit)のサーチ
                If bolFindFlag = False Then
                    For celIdx = 0 To UBound(Me.typInpBit)
                        If (Me.typInpBit(celIdx).iReg = regCode And Me.typInpBit(celIdx).lAdr = regAdr) Then
                            If Not Me.typInpBit(celIdx).bSpace Then
                                sCaption = Me.typInpBit(celIdx).sName
                                bolFindFlag = True '重複するので処理を終了 
                                Exit For
                            End If
                        End If
                    Next celIdx
                End If

                If bolFindFlag = False Then
                    'CPUから読み込んだ値(typInpData)のサーチ
                    For celIdx = 0 To UBound(Me.typInpData)

                        ' Entries with iFlag 4 cover 16 addresses, lAdr to lAdr+15. Their caption
                        ' gets a 1-based byte number: with lAdr 100 and regAdr 103, a low byte
                        ' gives (3*2)+1+1 = 8 and a high byte gives 7.
                        If Me.typInpData(celIdx).iFlag = 4 Then
                            If (Me.typInpData(celIdx).iReg = regCode And ((Me.typInpData(celIdx).lAdr <= regAdr) And (regAdr <= Me.typInpData(celIdx).lAdr + 15))) Then
                                sCaption = Me.typInpData(celIdx).sName & CStr(((regAdr - Me.typInpData(celIdx).lAdr) * 2) + 1 + (IIf(Me.tblFieldbusIn(iCurRow).bHighByte = False, 1, 0)))
                                ' The matched iFlag is copied into the table entry because the
                                ' drawing below reads it (8 for a three-row word, 4 for the
                                ' repeated 2-byte span).
                                Me.tblFieldbusIn(iCurRow).iFlag = Me.typInpData(celIdx).iFlag
                                bolFindFlag = True '重複するので処理を終了 
                                Exit For
                            End If

                        Else
                            If (Me.typInpData(celIdx).iReg = regCode And Me.typInpData(celIdx).lAdr = regAdr) Then
                                ' A 2-byte entry whose high/low flag differs from this field's is
                                ' skipped, so the search goes on to the next candidate for the
                                ' other half of the same address.
                                If (Me.typInpData(celIdx).iType = 4 And (Me.typInpData(celIdx).bHighByte <> Me.tblFieldbusIn(iCurRow).bHighByte)) Then
                                    Continue For
                                End If

                                sCaption = Me.typInpData(celIdx).sName
                                Me.tblFieldbusIn(iCurRow).iFlag = Me.typInpData(celIdx).iFlag
                                bolFindFlag = True '重複するので処理を終了 
                                Exit For
                            End If
                        End If
                    Next celIdx
                End If
                Dim Spread_temp As SheetView = Me.FpSpread_FieldbusIN
                ' Span sizes per iType: 0 is one cell with a 75-pixel row, 1 is 8 columns, 2 is
                ' the whole 16-column row (3 rows when iFlag is 8), 3 is 16 columns over 2 rows,
                ' and 4 is 8 columns.
                Select Case regIndex
                    Case 0 '空白
                        ' Merge gets the number 90 here and 0 for every other type. The text
                        ' colour is red only when the caption came from typOutGai.
                        Call Merge(Me.FpSpread_FieldbusIN, New CellRange(colIdx, rowIdx, 1, 1), sCaption, 90, Color.White, IIf(bolGaiFlag = True, Color.Red, Color.Black))
                        Spread_temp.Rows(colIdx).Height = 75
                    Case 1 '18Byte
                        Call Merge(Me.FpSpread_FieldbusIN, New CellRange(colIdx, rowIdx, 1, 8), sCaption, 0, Color.Red, Color.White)
                    Case 2 'STW、EXT
                        If Me.tblFieldbusIn(iCurRow).iFlag = 8 Then
                            ' Spans from column 0 whatever the field's column, because this type
                            ' fills whole rows; with iFlag 8 it also covers the next two rows.
                            Call Merge(Me.FpSpread_FieldbusIN, New CellRange(colIdx, 0, 3, 16), sCaption, 0, Color.LightGreen, Color.Black)
                        Else
                            Call Merge(Me.FpSpread_FieldbusIN, New CellRange(colIdx, 0, 1, 16), sCaption, 0, Color.Lime, Color.Black)
                        End If
                    Case 3 '4Byte
                        Call Merge(Me.FpSpread_FieldbusIN, New CellRange(colIdx, 0, 2, 16), sCaption, 0, Color.LightSeaGreen, Color.Black)
                    Case 4 '2Byte
                        ' For register 3 with iFlag 4, the same caption is drawn 32 times as
                        ' 8-column blocks. Each block moves right by 8 and wraps to column 0 of
                        ' the next row, so 32 blocks cover 16 rows of 16 columns. Other 2-byte
                        ' fields get one block.
                        If regCode = 3 Then
                            For i As Integer = 1 To IIf(Me.tblFieldbusIn(iCurRow).iFlag = 4, 32, 1)
                                Call Merge(Me.FpSpread_FieldbusIN, New CellRange(colIdx, rowIdx, 1, 8), sCaption, 0, Color.SkyBlue, Color.White)
                                rowIdx = rowIdx + 8
                                ' After column 8 the next step gives 16, which exceeds
                                ' ColumnCount-1 on a 16-column sheet, so drawing wraps to the next
                                ' row.
                                If rowIdx > (Spread_temp.ColumnCount - 1) Then
                                    colIdx = colIdx + 1
                                    rowIdx = 0
                                End If
                                ' Stops the repetition at the last sheet row, so spans never start
                                ' beyond RowCount.
                                If colIdx > (Spread_temp.RowCount - 1) Then
                                    colIdx = Spread_temp.RowCount - 1
                                    Exit For
                                End If
                            Next
                        Else
                            Call Merge(Me.FpSpread_FieldbusIN, New CellRange(colIdx, rowIdx, 1, 8), sCaption, 0, Color.SkyBlue, Color.White)
                        End If
                End Select
            End If
        Next iCurRow

        '入力データのセル色指定
        regIndex = 0
        ' Clears the values left by the IN pass so the OUT pass starts from the same state.
        regCode = 0
        regAdr = 0
        sCaption = ""
        rowIdx = 0
        colIdx = 0
        With Me.FpSpread_FieldbusOUT
            ' The sheet's style model lets blank OUT cells get a direct white background below.
            typSheetStyle = CType(.Models.Style, DefaultSheetStyleModel)
            For iCurRow = 0 To 1007
                sCaption = ""
                If Not tblFieldbusOut(iCurRow).bSpace Then '開始フィールドなら

                    rowIdx = iCurRow Mod 16 '表示する行を計算
                    colIdx = iCurRow \ 16 '表示する列を計算

                    ' Same trimming rule as the IN sheet: start fields beyond the OUT row count,
                    ' and everything after them, become space.
                    If colIdx >= .RowCount Then
                        Dim i As Integer
                        For i = iCurRow To UBound(tblFieldbusOut)
                            tblFieldbusOut(i).bSpace = True
                        Next
                        Exit For
                    End If

                    bolGaiFlag = False
                    regIndex = tblFieldbusOut(iCurRow).iType
                    regCode = tblFieldbusOut(iCurRow).iReg
                    regAdr = tblFieldbusOut(iCurRow).lAdr

                    'FPGAからの出力データ(typInpGai)のサーチ
                    Dim bolFindFlag As Boolean
                    bolFindFlag = False
                    ' The OUT sheet searches the mirror arrays: typInpGai first (red caption),
                    ' then typOutBit, then typOutData.
                    For celIdx = 0 To UBound(typInpGai)
                        If (typInpGai(celIdx).iReg = regCode And typInpGai(celIdx).lAdr = regAdr) Then
                            If Not typInpGai(celIdx).bSpace Then
                                sCaption = typInpGai(celIdx).sName
                                bolGaiFlag = True
                                bolFindFlag = True '重複するので処理を終了 
                                Exit For
                            End If
                        End If
                    Next celIdx

                    'FPGAからの出力データ(typOutBit)のサーチ
                    If bolFindFlag = False Then
                        For celIdx = 0 To UBound(typOutBit)
                            If (typOutBit(celIdx).iReg = regCode And typOutBit(celIdx).lAdr = regAdr) Then
                                If Not typOutBit(celIdx).bSpace Then
                                    sCaption = typOutBit(celIdx).sName
                                    bolFindFlag = True '重複するので処理を終了 
                                    Exit For
                                End If
                            End If
                        Next celIdx
                    End If

                    If bolFindFlag = False Then
                        'CPUから読み込んだ値(typOutData)のサーチ
                        For celIdx = 0 To UBound(typOutData)

                            ' Same 16-address range rule and byte numbering as on the IN side,
                            ' using this table entry's bHighByte.
                            If typOutData(celIdx).iFlag = 4 Then
                                If (typOutData(celIdx).iReg = regCode And ((typOutData(celIdx).lAdr <= regAdr) And (regAdr <= typOutData(celIdx).lAdr + 15))) Then
                                    sCaption = typOutData(celIdx).sName & CStr(((regAdr - typOutData(celIdx).lAdr) * 2) + 1 + (IIf(Me.tblFieldbusOut(iCurRow).bHighByte = False, 1, 0)))
                                    Me.tblFieldbusOut(iCurRow).iFlag = typOutData(celIdx).iFlag

                                    bolFindFlag = True '重複するので処理を終了 
                                    Exit For
                                End If

                            Else
                                If (typOutData(celIdx).iReg = regCode And typOutData(celIdx).lAdr = regAdr) Then
                                    ' Skips a 2-byte entry for the other half of the same address,
                                    ' exactly as on the IN side.
                                    If (typOutData(celIdx).iType = 4 And (typOutData(celIdx).bHighByte <> Me.tblFieldbusOut(iCurRow).bHighByte)) Then
                                        Continue For
                                    End If

                                    sCaption = typOutData(celIdx).sName
                                    Me.tblFieldbusOut(iCurRow).iFlag = typOutData(celIdx).iFlag
                                    bolFindFlag = True '重複するので処理を終了 
                                    Exit For
                                End If
                            End If
                        Next celIdx
                    End If

                    Select Case regIndex
                        Case 0 '空白
                            ' Besides the merge, the blank cell's background is also set to white
                            ' directly in the style model.
                            Call Merge(Me.FpSpread_FieldbusOUT, New FarPoint.Win.Spread.Model.CellRange(colIdx, rowIdx, 1, 1), sCaption, 90, Color.White, IIf(bolGaiFlag = True, Color.Red, Color.Black))
                            '空白セルの色指定
                            Dim si As StyleInfo = typSheetStyle.GetCompositeInfo(colIdx, rowIdx, 0, Nothing)
                            ' GetCompositeInfo returns the cell's current effective style; only
                            ' its back colour is changed before it is written back.
                            si.BackColor = Color.White
                            typSheetStyle.SetDirectInfo(colIdx, rowIdx, si)
                            Me.FpSpread_FieldbusOUT.Rows(colIdx).Height = 75
                        Case 1 '18Byte
                            Call Merge(Me.FpSpread_FieldbusOUT, New CellRange(colIdx, rowIdx, 1, 8), sCaption, 0, Color.Red, Color.White)
                        Case 2 'STW、EXT
                            If Me.tblFieldbusOut(iCurRow).iFlag = 8 Then
                                Call Merge(Me.FpSpread_FieldbusOUT, New CellRange(colIdx, 0, 3, 16), sCaption, 0, Color.LightGreen, Color.Black)
                            Else
                                Call Merge(Me.FpSpread_FieldbusOUT, New CellRange(colIdx, 0, 1, 16), sCaption, 0, Color.Lime, Color.Black)
                            End If
                        Case 3 '4Byte
                            Call Merge(Me.FpSpread_FieldbusOUT, New CellRange(colIdx, 0, 2, 16), sCaption, 0, Color.LightSeaGreen, Color.Black)
                        Case 4 '2Byte
                            ' Same 32-block repetition and wrap as on the IN sheet, using the OUT
                            ' sheet's column and row counts.
                            If regCode = 3 Then
                                For i As Integer = 1 To IIf(Me.tblFieldbusOut(iCurRow).iFlag = 4, 32, 1)
                                    Call Merge(Me.FpSpread_FieldbusOUT, New CellRange(colIdx, rowIdx, 1, 8), sCaption, 0, Color.SkyBlue, Color.White)
                                    rowIdx = rowIdx + 8
                                    If rowIdx > (.ColumnCount - 1) Then
                                        colIdx = colIdx + 1
                                        rowIdx = 0
                                    End If
                                    If colIdx > (.RowCount - 1) Then
                                        colIdx = .RowCount - 1
                                        Exit For
                                    End If
                                Next
                            Else
                                Call Merge(Me.FpSpread_FieldbusOUT, New CellRange(colIdx, rowIdx, 1, 8), sCaption, 0, Color.SkyBlue, Color.White)
                            End If
                    End Select
                End If
            Next iCurRow
        End With


        '検証モードのセル色指定
        Dim frmEdit_flag As Boolean
        frmEdit_flag = False
        Dim dt As System.Data.DataSet

        Dim i1 As Integer
        Dim i2 As Integer
        Dim i3 As Integer
        Dim i4 As Integer
        Dim i5 As Integer
        Dim i6 As Integer
        Dim iRow As Integer
        Dim vStr As String
        Dim vM As ModelDataBase
        Dim vK As String
        ' Highlighting runs only when the verify flag of spindle 0 in this project is set.
        If GL_System.Project(Me.PIdx).Spindle(0).frmVerify_Flag Then
            vM = ModelDataBase.GetInstance()
            dt = vM.selectVerifyData("Kind", "9", gLang)
            vK = "Fieldbus I/O Assign"
            If dt.Tables(0).Rows.Count > 0 Then
                vK = DirectCast(dt.Tables(0).Rows(0)(0), String)
            End If

            ' Each verify record applies only if its Spd text parses as an integer; that 1-based
            ' number is made 0-based and must equal this form's SIdx. Its Kind must also contain
            ' the fixed text "Fieldbus I/O Assign".
            For i1 = 0 To gVerifycnt(Me.PIdx) - 1
                i5 = -1
                If Not Integer.TryParse(gVerify(Me.PIdx).gVerifyDt(i1).Spd, i5) Then
                    Continue For
                End If
                i5 = i5 - 1
                If gVerify(Me.PIdx).gVerifyDt(i1).Kind Is Nothing Then
                    Continue For
                ElseIf i5 = Me.SIdx Then
                    ' セルに色を付け
                    If InStr(gVerify(Me.PIdx).gVerifyDt(i1).Kind, "Fieldbus I/O Assign") > 0 Then
                        ' A Row that is not an integer skips the record. A negative Row highlights
                        ' a header control instead: -1 type, -2 input length, -3 output length, -4
                        ' byte order. Other negative values change nothing.
                        If Not Integer.TryParse(gVerify(Me.PIdx).gVerifyDt(i1).Row, i2) Then
                            Continue For
                        End If
                        If i2 < 0 Then
                            Select Case i2
                                Case -1
                                    ' バイト長
                                    Me.lblFieldBusType.BackColor = Color.Yellow
                                Case -2
                                    ' バイト長
                                    Me.lblInByteLen.BackColor = Color.Yellow
                                Case -3
                                    ' バイト長
                                    Me.lblOutByteLen.BackColor = Color.Yellow
                                Case -4
                                    ' バイト長
                                    Me.gbxByteOrder.BackColor = Color.Yellow
                            End Select
                            Continue For
                        End If
                        i3 = 0 ' 取り出したインデックスをビットモード1バイトに置き換えたときの、バイト数(=0;分割しない / =1:分割する)
                        i4 = 0 ' 取り出したインデックスをビットモード1バイトに置き換えたときの、開始からのビットオフセットから始まるビット幅
                        ' A non-negative Row packs the cell index times 10 plus a type digit.
                        ' Digit 0 marks one cell, 1 or 4 marks 8 columns, 2 marks 16, 3 marks 16
                        ' over two rows and 8 marks 16 over three rows. Digits 5, 6, 7 and 9 mark
                        ' one cell.
                        Select Case i2 Mod 10
                            Case 0
                                i4 = 0 ' 下位1ビットのみ
                                If i2 = 0 Then
                                    ' ST/W を分割する
                                    'WはMSB
                                End If
                                frmEdit_flag = False
                            Case 1, 4
                                i4 = 7 ' 下位1バイトのみ
                                'i3入力のIO時使用
                                frmEdit_flag = False
                            Case 2
                                i4 = 15 ' 下位2バイト(1ワードのみ)
                                frmEdit_flag = False
                            Case 3
                                i4 = 15 ' 下位4バイト(2ワード分)
                                i3 = 1
                                frmEdit_flag = False
                            Case 8
                                ' frmEdit_flag persists across records and is cleared only by
                                ' digits 0-4. So only the first of consecutive digit-8 records
                                ' spans three rows; the next one colours a single row.
                                If frmEdit_flag = False Then
                                    i3 = 2 '出力時は行が縦になる
                                    frmEdit_flag = True
                                End If
                                i4 = 15  '全体
                        End Select
                        ' Example: Row 374 has digit 4, so the width is 8 columns. The index is
                        ' 37, giving row 2 (37 \ 16) and column 5 (37 Mod 16).
                        i2 = i2 \ 10
                        i6 = i2 \ 16 ' 行index
                        i5 = i2 Mod 16 ' 列index
                        ' An 8-wide mark snaps to the byte start, column 0 or 8; in the example,
                        ' column 5 becomes 0, so columns 0-7 of row 2 are coloured.
                        If i4 = 7 Then
                            i5 = IIf(i5 > 7, 8, 0) ' ビット列インデックスをバイト対応へ置き換え
                        End If
                        ' Records whose row lies beyond both sheets are ignored; each sheet is
                        ' bounds-checked again below.
                        If i6 >= Math.Max(Me.FpSpread_FieldbusIN.RowCount, Me.FpSpread_FieldbusOUT.RowCount) Then
                            Continue For
                        End If
                        vStr = gVerify(Me.PIdx).gVerifyDt(i1).Set1
                        ' Set1 names the sheet. Text starting with "IN" in any case selects the IN
                        ' sheet and any other text selects OUT. Text shorter than two characters
                        ' colours nothing.
                        If vStr.Length > 1 Then
                            For i2 = i5 To i5 + i4
                                If vStr.Substring(0, 2).ToUpper = "IN" Then
                                    ' IN時

                                    If Me.FpSpread_FieldbusIN.ColumnCount <= i2 OrElse Me.FpSpread_FieldbusIN.RowCount <= i6 Then
                                        ' Change 2014/04/14
                                        Exit For
                                    End If
                                    ' On the IN sheet only row i6 is coloured; the extra-row count
                                    ' i3 is applied only on the OUT sheet.
                                    Dim typSheetInStyle3 As DefaultSheetStyleModel = CType(Me.FpSpread_FieldbusIN.Models.Style, DefaultSheetStyleModel)
                                    Dim si As StyleInfo = typSheetInStyle3.GetCompositeInfo(i6, i2, 0, Nothing)
                                    si.BackColor = Color.Yellow
                                    si.ForeColor = Color.Black
                                    typSheetInStyle3.SetDirectInfo(i6, i2, si)

                                Else
                                    ' OUT時
                                    If Me.FpSpread_FieldbusOUT.ColumnCount <= i2 OrElse Me.FpSpread_FieldbusOUT.RowCount <= i6 Then
                                        ' Change 2014/04/14
                                        Exit For
                                    End If
                                    ' Colours rows i6 to i6+i3 in the current column. i3 is 1 for
                                    ' two-row fields and 2 for the first of consecutive three-row
                                    ' fields.
                                    For iRow = i6 To i6 + i3
                                        Dim typSheetStyle3 As DefaultSheetStyleModel = CType(Me.FpSpread_FieldbusOUT.Models.Style, DefaultSheetStyleModel)
                                        Dim si As StyleInfo = typSheetStyle3.GetCompositeInfo(iRow, i2, 0, Nothing)
                                        si.BackColor = Color.Yellow
                                        si.ForeColor = Color.Black
                                        typSheetStyle3.SetDirectInfo(iRow, i2, si)
                                    Next
                                End If
                            Next
                        End If
                    End If
                End If
            Next i1
        End If

    End Sub

    ''' <summary>
    ''' Handles keys on the OUT sheet. Shift+Delete cuts, Delete alone clears the selection,
    ''' Ctrl+Insert copies and Shift+Insert pastes. The clear and paste branches also refresh the
    ''' count and mark the form and spindle as edited.
    ''' </summary>
    Private Sub FpSpreadFieldbusOUT_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles FpSpreadFieldbusOUT.KeyDown
        ' The Shift and Ctrl states are latched in fields. bolShift is cleared only in the Delete
        ' and Ctrl+Insert branches, so a Shift press from an earlier key can still count later.
        If e.Shift = True Then
            Me.bolShift = True
        End If

        If e.Control = True Then
            Me.bolCtrl = True
        End If

        'Shift+Deleteキー
        If e.KeyCode = System.Windows.Forms.Keys.Delete Then
            ' Cut and copy both go through CutFieldbusSheet; bolCopyFlag is False for a cut and
            ' True for a copy.
            If Me.bolShift Then
                Me.bolCopyFlag = False
                'ADD START 2015/12/15
                Call CutFieldbusSheet(Me.FpSpread_FieldbusOUT)
                'ADD END 2015/12/15
            Else
                'Add Start 2015/12/15 For BugTracker #194
                FpSpread_FieldbusOUT.FpSpread.SuspendLayout()
                ' Layout is suspended around the clear so the sheet redraws once, when
                ' ResumeLayout(True) runs.
                Call Kaijo(Me.FpSpread_FieldbusOUT, Me.tblFieldbusOut)
                FpSpread_FieldbusOUT.FpSpread.ResumeLayout(True)
                'Add End   2015/12/15 For BugTracker #194
                'ADD START 2015/12/13
                Call DispWaritukesuu()
                'Change End 2015/11/10
                Me.chgMsgOn = True
                ' Marks this spindle's assignment as edited; with chgMsgOn set, the form has a
                ' pending change for its change-message handling.
                GL_System.Project(Me.PIdx).Spindle(Me.SIdx).frmFieldBusIOAssign_Edit = True
                'ADD END 2015/12/13
            End If
            Me.bolShift = False
        End If

        'コピー
        If e.KeyCode = System.Windows.Forms.Keys.Insert And e.Control = True Then
            Me.bolCopyFlag = True
            Call CutFieldbusSheet(Me.FpSpread_FieldbusOUT)
            ' Clearing bolShift here keeps a Ctrl+Shift+Insert press from also falling into the
            ' paste branch below.
            Me.bolShift = False
        End If

        ' Paste runs only while bolShift is latched and the key is Insert; after pasting, the
        ' count is refreshed and the same edit flags are set as for a clear.
        If Me.bolShift Then
            If e.KeyCode = System.Windows.Forms.Keys.Insert Then
                Call PasteFieldbusSheet(Me.FpSpread_FieldbusOUT)
                'ADD START 2015/12/13
                Call DispWaritukesuu()
                'ADD END 2015/12/13
                Me.chgMsgOn = True
                GL_System.Project(Me.PIdx).Spindle(Me.SIdx).frmFieldBusIOAssign_Edit = True
            End If
        End If
    End Sub

End Class
