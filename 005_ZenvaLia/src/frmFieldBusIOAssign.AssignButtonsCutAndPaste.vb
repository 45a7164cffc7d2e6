' Handles the fieldbus assignment grids: buttons that assign items from the inside and outside
' source sheets into the input or output fieldbus sheet, release selected cells, and record cut
' state for a later paste. Each fieldbus sheet mirrors a table of STR_FIELD entries laid out 16
' per row, so cell (row, column) is at index row * 16 + column, and bSpace = True marks an entry
' as free. After a change, a table goes through CnvUploadData and ChgBitmap, and that result plus
' one is the assignment count. The count is checked against ASSIGN_IN_OUT_MAX and shown in
' LabelCntIN and LabelCntOUT. TabControl1 index 0 works on tblFieldbusIn and index 1 on
' tblFieldbusOut. Cut stores the selection and a merge state in rngSelectedSpread and intMerge,
' which ChkErr reads when it computes a paste target.
Option Strict Off
Option Explicit On

Imports FarPoint.Win.Spread
Imports FarPoint.Win.Spread.CellType
Imports FarPoint.Win.Spread.Model

Partial Public Class frmFieldBusIOAssign
    Inherits System.Windows.Forms.Form

    '割付数カウント

    Private Function GetWaritukesuu(ByRef shtSrc As SheetView, ByRef shtDst As SheetView, ByRef tData() As MdlHNRHeader.STR_FIELD, ByRef uData() As MdlHNRHeader.STR_FIELD) As Integer

        ' Trial-places the rows selected on shtSrc into uData, starting at shtDst's active cell
        ' and following each item's iType, then counts the result. It returns 0 when the count
        ' fits ASSIGN_IN_OUT_MAX and -1 on a placement error or overflow. Writes go straight into
        ' the uData array passed in, so a caller that wants to leave its table untouched must pass
        ' a copy. Most error exits call ResumeLayout, so the caller is expected to have suspended
        ' layout.
        Dim ErrFlg As Integer
        Dim bolOutGai As Boolean
        Dim lngStX As Integer
        Dim rSel As CellRange
        Dim cnt As Integer
        Dim struu As MdlHNRHeader.STR_FIELD

        Dim Sheet As SheetView = shtDst

        Dim flag As Boolean

        Dim lngSx As Integer
        Dim lngSy As Integer
        Dim lngCx As Integer
        Dim lngEx As Integer
        Dim lngCy As Integer
        Dim lngEy As Integer
        Dim Idx As Integer
        Dim lngEnd As Integer
        Dim lngYY As Integer
        Dim lngY As Integer
        Dim lngX As Integer

        ' Falls back to the single active source cell when GetRealSelection returns Nothing. Only
        ' the selection's rows are used below, and each row indexes one source item directly in
        ' tData.
        rSel = GetRealSelection(shtSrc, shtSrc.GetSelection(0))
        If rSel Is Nothing Then
            rSel = New CellRange(shtSrc.ActiveRowIndex, shtSrc.ActiveColumnIndex, 1, 1)
        End If

        bolOutGai = False
        ErrFlg = 0

        If RadioButtonOutsideIN.Checked = True Or RadioButtonOutsideOUT.Checked = True Then
            bolOutGai = True
        End If

        ' lngX and lngY are the running destination cursor, which NextCell advances after each
        ' item; lngSx and lngSy start at the same position.
        lngX = Sheet.ActiveColumnIndex
        lngY = Sheet.ActiveRowIndex

        lngSx = lngX
        lngSy = lngY

        ' When the first source entry is occupied and is not type 0, the start column snaps down
        ' to the start of its 8-column half: column 11 becomes 8 and column 5 becomes 0.
        If tData(0).iType <> 0 And tData(0).bSpace = False Then
            lngX = (lngX \ 8) * 8
        End If

        '****Ado に従い　通常は 0 s/m は 4 　'
        For idx = rSel.Row To rSel.Row + rSel.RowCount - 1

            ' The item type decides the footprint: type 0 takes one cell, types 1 and 4 take an
            ' 8-column half row, type 2 takes whole rows, and type 3 clears two whole rows.
            Select Case tData(idx).iType

                Case 0

                    ' Single-cell item: copy the source entry into the cursor cell and mark it
                    ' occupied.
                    struu = uData(lngY * 16 + lngX)
                    With uData(lngY * 16 + lngX)   '16 は決まり
                        .bSpace = True
                        uData((lngY * 16) + lngX) = tData(idx)
                        uData((lngY * 16) + lngX).bSpace = False
                    End With

                ' Pick the half of the 16-column row that holds the cursor: columns 0-7 or columns
                ' 8-15.
                Case 1, 4
                    Select Case lngX
                        Case Is < 8
                            lngEnd = 7
                            lngStX = 0
                        Case Else
                            lngEnd = 15
                            lngStX = 8
                    End Select

                    ' Free the half row after its first column, then free any occupied type-0
                    ' entries across the whole half, so the half is cleared for the new item.
                    For cnt = lngStX + 1 To lngEnd
                        uData(lngY * 16 + cnt).bSpace = True
                    Next

                    For cnt = lngStX To lngEnd
                        With uData(lngY * 16 + cnt)
                            If .bSpace = False And .iType = 0 Then
                                uData(lngY * 16 + cnt).bSpace = True
                            End If
                        End With
                    Next

                    If tData(idx).iType = 4 Then

                        ' iFlag 4 on a type-4 item expands it into 32 entries placed two per row
                        ' at columns 0 and 8 of a 16-column sheet, so it needs 16 rows, plus one
                        ' more when it starts at column 8. With 64 rows, a start at column 0 fails
                        ' for lngY above 48, and a start at column 8 fails for lngY above 47.
                        If tData(idx).iFlag = 4 Then
                            lngSx = (lngSx \ 8) * 8

                            If lngY > Sheet.RowCount - (16 + IIf(lngSx > 7, 1, 0)) Then
                                Sheet.FpSpread.ResumeLayout(True)
                                gMsgOut(73, "")
                                ErrFlg = -1
                                Return ErrFlg
                            End If

                            For lngYY = 0 To 31

                                If lngSx < 8 Then
                                    lngStX = 0
                                    lngEnd = 7
                                Else
                                    lngStX = 8
                                    lngEnd = 15
                                End If

                                ' Each pass clears the half row at the current position in the
                                ' same way as for a single type-1 or type-4 item.
                                For cnt = lngStX + 1 To lngEnd
                                    uData(lngY * 16 + cnt).bSpace = True
                                Next

                                For cnt = lngStX To lngEnd
                                    With uData(lngY * 16 + cnt)
                                        If .bSpace = False And .iType = 0 Then
                                            uData(lngY * 16 + cnt).bSpace = True
                                        End If
                                    End With
                                Next

                                ' Pass lngYY writes entry lngYY + 1 of 32 at (lngY, lngSx). Even
                                ' passes are the high byte, and lAdr rises by one every two
                                ' passes: passes 0 and 1 use lAdr, passes 2 and 3 use lAdr + 1,
                                ' and so on up to lAdr + 15.
                                With uData(lngY * 16 + lngSx)
                                    uData((lngY * 16) + lngSx) = tData(idx)
                                    uData((lngY * 16) + lngSx).sName = tData(idx).sName & lngYY + 1
                                    uData((lngY * 16) + lngSx).bHighByte = IIf(lngYY Mod 2 = 0, True, False)
                                    uData((lngY * 16) + lngSx).lAdr = tData(idx).lAdr + (lngYY \ 2)
                                    uData((lngY * 16) + lngSx).bSpace = False
                                End With

                                '---- 空削りした所をスペースに塗り潰し

                                For cnt = 1 To 7
                                    uData(lngY * 16 + lngSx + cnt).bSpace = True
                                Next


                                flag = False
                                For cnt = 0 To 15
                                    With uData(lngY * 16 + cnt)
                                        If .iType = 0 And .bSpace = False Then
                                            flag = True
                                            Exit For
                                        End If
                                    End With
                                Next
                                ' Stop after the 32nd entry before advancing, so lngY stays on the
                                ' last row used and NextCell continues from there.
                                If lngYY >= 31 Then
                                    Exit For
                                End If

                                ' Step to the next half row, and wrap to column 0 of the next row
                                ' after the last column.
                                lngSx = lngSx + 8

                                If lngSx > Sheet.ColumnCount - 1 Then
                                    lngY += 1
                                    lngSx = 0
                                End If

                                ' Running off the bottom clamps lngY to the last row and ends the
                                ' expansion early.
                                If lngY > Sheet.RowCount - 1 Then
                                    lngY = Sheet.RowCount - 1
                                    Exit For
                                End If

                            Next
                        Else
                            ' Type-4 items with any other iFlag, and all type-1 items, take only
                            ' the cursor cell of the cleared half.
                            With uData(lngY * 16 + lngX)
                                uData((lngY * 16) + lngX) = tData(idx)
                                uData((lngY * 16) + lngX).bSpace = False
                            End With
                        End If
                    Else
                        With uData(lngY * 16 + lngX)
                            uData((lngY * 16) + lngX) = tData(idx)
                            uData((lngY * 16) + lngX).bSpace = False
                        End With

                    End If

                ' A full-row data item must start in the left half; otherwise it shows message 75
                ' and returns -1.
                Case 2
                    lngStX = 0
                    lngEnd = 15

                    If lngX >= 8 Then
                        ErrFlg = -1
                        gMsgOut(75, "")
                        Return ErrFlg
                    End If

                    ' lngEy is the number of extra rows: iFlag 8 uses rows lngY to lngY + 2, and
                    ' any other value uses row lngY alone.
                    lngEy = IIf(tData(idx).iFlag = 8, 2, 0)    'iFlag 4：１ｗ 8 ：２ｗ

                    '----割付Sheet最大Position以上ならエラー表示
                    If lngY + lngEy >= Sheet.RowCount Then
                        Sheet.FpSpread.ResumeLayout(True)
                        gMsgOut(72, "")
                        ErrFlg = -1
                        Return ErrFlg
                    Else
                        '----EasyData1項目ずつ転送


                        For lngYY = 0 To lngEy

                            ' Every column of each row in the block is freed before the item is
                            ' written.
                            For cnt = lngStX To lngEnd
                                uData((lngY + lngYY) * 16 + cnt).bSpace = True

                                With uData((lngY + lngYY) * 16 + cnt)
                                    If .bSpace = True And .iType = 0 Then
                                        uData((lngY + lngYY) * 16 + cnt).bSpace = True
                                    End If
                                End With
                            Next

                        Next

                        ' Each row of the block gets a copy of the item at column lngX, with lAdr
                        ' raised by the row offset: iFlag 8 with lAdr 10 fills three rows with 10,
                        ' 11 and 12.
                        For lngYY = 0 To lngEy
                            With uData((lngY + lngYY) * 16 + lngX)
                                uData((lngY + lngYY) * 16 + lngX) = tData(idx)

                                uData((lngY + lngYY) * 16 + lngX).lAdr = tData(idx).lAdr + lngYY
                                uData((lngY + lngYY) * 16 + lngX).bSpace = False
                            End With

                        Next


                        '----割付済み座標更新

                        lngY = lngY + lngEy
                    End If

                ' Type 3 needs the left half and two rows. Rows lngY and lngY + 1 are freed across
                ' all 16 columns, but the item is written only at (lngY, lngX), and a start on the
                ' last row gives message 61.
                Case 3
                    '----但しEasyPLCはＹ方向２段あり！

                    If lngX >= 8 Then
                        Sheet.FpSpread.ResumeLayout(True)
                        ErrFlg = -1
                        gMsgOut(75, "")
                        Return ErrFlg
                    End If

                    '----割付Sheet最大Position以上ならエラー表示
                    If lngY >= Sheet.RowCount - 1 Then
                        Sheet.FpSpread.ResumeLayout(True)
                        gMsgOut(61, "")
                        ErrFlg = -1
                        Return ErrFlg
                    Else
                        '----EasyData1項目ずつ転送
                        lngCx = 0
                        lngEx = 15

                        For lngCy = lngY To lngY + 1

                            For cnt = lngCx To lngEx
                                uData(lngCy * 16 + cnt).bSpace = True

                                With uData(lngCy * 16 + cnt)
                                    If .bSpace = True And .iType = 0 Then
                                        uData(lngCy * 16 + cnt).bSpace = True
                                    End If
                                End With
                            Next
                        Next

                        With uData((lngY * 16) + lngX)
                            uData((lngY * 16) + lngX) = tData(idx)
                            uData((lngY * 16) + lngX).bSpace = False
                        End With


                    End If
                Case Else
            End Select


            ' NextCell moves the cursor past the item just placed; a False result ends placement
            ' and leaves the remaining rows unplaced.
            If NextCell(shtDst, tData(idx), lngX, lngY) = False Then Exit For
        Next

        ' The whole table is converted and counted with the same measure DispWaritukesuu shows; a
        ' count above ASSIGN_IN_OUT_MAX reports message 74 and returns -1.
        If ErrFlg >= 0 Then
            Dim retBuf(1008) As UInteger
            Dim syntBuf(2016) As UInteger

            Call CnvUploadData(uData, retBuf)

            cnt = ChgBitmap(retBuf, syntBuf, 0) + 1

            If (cnt > ASSIGN_IN_OUT_MAX) Then      '2012.2.14 ADD

                Sheet.FpSpread.ResumeLayout(True)
                DispMsg74()
                ErrFlg = -1
            Else
                ErrFlg = 0
                Sheet = Nothing
            End If
        End If

        Return ErrFlg
    End Function
    ''' <summary>
    ''' Shows message 87 with text made from the fifth comma-separated field of message table entry
    ''' 74, formatted with ASSIGN_IN_OUT_MAX as its first argument. If that entry has fewer than
    ''' five fields, the text is empty.
    ''' </summary>
    Private Sub DispMsg74()
        Dim mMsg As String = ""
        Dim tblMsg() As String = Split(gMsgBoxData(74), ",")
        If UBound(tblMsg) > 3 Then
            mMsg = String.Format(tblMsg(4), ASSIGN_IN_OUT_MAX.ToString())
        End If
        gMsgOut(87, mMsg)
    End Sub

    ''' <summary>
    ''' Resets the background color of column 0 in every row of FpSpread_OutsideIN: it takes each
    ''' cell's composite style, clears BackColor and stores the result back as the cell's direct
    ''' style.
    ''' </summary>
    Private Sub DispGaiIoOut()
        Dim model As DefaultSheetStyleModel
        Dim i As Integer
        Dim styleInfo As StyleInfo

        With FpSpread_OutsideIN
            ' Get the sheets model object 
            model = CType(.Models.Style, DefaultSheetStyleModel)
            For i = 0 To .RowCount - 1
                ' Get the data cell style 
                styleInfo = model.GetCompositeInfo(i, 0, 0, Nothing)
                ' Set the background color 
                styleInfo.BackColor = Color.Empty
                ' Set the data cell style to a new style 
                model.SetDirectInfo(i, 0, styleInfo)
            Next
        End With

    End Sub
    ''' <summary>
    ''' Assigns the current selection of the chosen source sheet into the fieldbus sheet of the
    ''' active tab. A count label above ASSIGN_IN_OUT_MAX refuses the assignment, and Integer.Parse
    ''' throws if the label text is not a number. On the input tab, the outside-output source goes
    ''' into the input table; on the output tab, the outside-input source goes into the output
    ''' table.
    ''' </summary>
    Private Sub ButtonToIn1_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ButtonToIn1.Click

        If Me.TabControl1.SelectedIndex = 0 Then
            '----Inside　Inputへ登録
            If ASSIGN_IN_OUT_MAX < Integer.Parse(Me.LabelCntIN.Text) Then
                DispMsg74()
                Exit Sub
            End If
            ' Layout stays suspended across the Warituke calls and is resumed once after them.
            FpSpread_FieldbusIN.FpSpread.SuspendLayout()

            If RadioButtonInsideINIO.Checked = True Then
                Call Warituke(FpSpread_InsideINIO, FpSpread_FieldbusIN, typInpBit, tblFieldbusIn)
            End If
            If RadioButtonInsideINDATA.Checked = True Then
                Call Warituke(FpSpread_InsideINData, FpSpread_FieldbusIN, typInpData, tblFieldbusIn)
            End If
            If RadioButtonOutsideOUT.Checked = True Then
                Call Warituke(FpSpread_OutsideOUT, FpSpread_FieldbusIN, typOutGai, tblFieldbusIn)
            End If

            ' Only the input tab repaints column 0 of FpSpread_OutsideIN after assigning.
            Call DispGaiIoOut()
            FpSpread_FieldbusIN.FpSpread.ResumeLayout(True)
            ' Mark the form and the current spindle's project data as edited.
            chgMsgOn = True
            GL_System.Project(PIdx).Spindle(SIdx).frmFieldBusIOAssign_Edit = True
        Else
            If TabControl1.SelectedIndex = 1 Then
                If ASSIGN_IN_OUT_MAX < Integer.Parse(Me.LabelCntOUT.Text) Then
                    DispMsg74()
                    Exit Sub
                End If
                FpSpread_FieldbusOUT.FpSpread.SuspendLayout()
                If RadioButtonInsideOUTIO.Checked = True Then
                    Call Warituke(FpSpread_InsideOUTIO, FpSpread_FieldbusOUT, typOutBit, tblFieldbusOut)
                End If
                If RadioButtonInsideOUTDATA.Checked = True Then
                    Call Warituke(FpSpread_InsideOUTData, FpSpread_FieldbusOUT, typOutData, tblFieldbusOut)
                End If
                If RadioButtonOutsideIN.Checked = True Then
                    Call Warituke(FpSpread_OutsideIN, FpSpread_FieldbusOUT, typInpGai, tblFieldbusOut)
                End If

                FpSpread_FieldbusOUT.FpSpread.ResumeLayout(True)

                chgMsgOn = True
                GL_System.Project(PIdx).Spindle(SIdx).frmFieldBusIOAssign_Edit = True
            End If
        End If

        ' Counts for both tables are refreshed whichever tab was used, including when neither tab
        ' index matched.
        Call DispWaritukesuu()

    End Sub
    ''' <summary>
    ''' Recomputes both assignment counts with the same conversion GetWaritukesuu uses, so the
    ''' labels match the limit checks made elsewhere. The two conversions share retBuf and syntBuf.
    ''' </summary>
    Private Sub DispWaritukesuu()
        Dim cnt As Integer
        Dim retBuf(1008) As UInteger
        Dim syntBuf(2016) As UInteger

        Call CnvUploadData(tblFieldbusIn, retBuf)
        cnt = ChgBitmap(retBuf, syntBuf, 0) + 1
        Me.LabelCntIN.Text = cnt.ToString

        Call CnvUploadData(tblFieldbusOut, retBuf)
        cnt = ChgBitmap(retBuf, syntBuf, 0) + 1
        Me.LabelCntOUT.Text = cnt.ToString

    End Sub
    ''' <summary>
    ''' Frees every cell of rSel in tData by setting bSpace. For entries with iReg 3, the inner loop
    ''' steps positions eight columns at a time from (-1, -1), wrapping rows and stopping at the
    ''' last row. It writes only to tData(cnt) and to local counters, so the table result is the
    ''' same as for any other cell.
    ''' </summary>
    Private Sub Kaijo2(ByRef tData() As MdlHNRHeader.STR_FIELD, ByRef rSel As CellRange, ByRef Sheet As SheetView, ByVal bTest As Boolean)
        Dim cnt As Integer
        Dim KkCntX As Integer
        Dim KkCntY As Integer
        Dim lngX As Integer
        Dim lngY As Integer
        Dim EndLine As Integer
        Dim lngYY As Integer

        With Sheet
            lngX = -1
            lngY = -1
            EndLine = 0
            For KkCntY = rSel.Row To rSel.Row + rSel.RowCount - 1      '指定エリア分やる
                For KkCntX = rSel.Column To rSel.Column + rSel.ColumnCount - 1
                    ' Table index of cell (KkCntY, KkCntX) on the 16-wide grid.
                    cnt = KkCntY * 16 + KkCntX
                    If tData(cnt).iReg = 3 Then
                        For lngYY = 0 To 32
                            tData(cnt).bSpace = True
                            lngX = lngX + 8
                            If lngX > Sheet.ColumnCount - 1 Then
                                lngY = lngY + 1
                                lngX = 0
                            End If

                            If lngY > Sheet.RowCount - 1 Then
                                lngY = Sheet.RowCount - 1
                                Exit For
                            End If
                        Next
                    End If

                    tData(cnt).bSpace = True
                Next
            Next
        End With
    End Sub
    ''' <summary>
    ''' Releases the selected cells of a fieldbus sheet and its table. A trial release on a copy is
    ''' counted first; a count above ASSIGN_IN_OUT_MAX only shows message 74, and the release still
    ''' goes ahead. The real release then unmerges the selection, frees the table entries through
    ''' Kaijo2 and resets the row heights.
    ''' </summary>
    Private Sub Kaijo(ByRef sheet As SheetView, ByRef uData() As MdlHNRHeader.STR_FIELD)

        Dim i As Integer

        Dim rSel As CellRange
        Dim tempData() As MdlHNRHeader.STR_FIELD
        Dim syntBuf() As UInteger
        Dim retBuf() As UInteger
        Dim ccnt As Integer

        Dim shtWork As SheetView = sheet
        rSel = GetRealSelection(sheet, shtWork.GetSelection(0))
        ' A selection with Row or Column -1, or no selection at all, falls back to the single
        ' active cell.
        If rSel Is Nothing OrElse rSel.Row = -1 OrElse rSel.Column = -1 Then
            rSel = New CellRange(shtWork.ActiveRowIndex, shtWork.ActiveColumnIndex, 1, 1)
        End If

        'テーブルデータをコピー（クラス変数をいじるとスプレッドのボーダーに影響するため）
        tempData = uData.Clone

        Call Kaijo2(tempData, rSel, sheet, True)

        ReDim retBuf(1008) 'SpeedUp
        ReDim syntBuf(2016)  'SpeedUp

        Call CnvUploadData(tempData, retBuf)  'SpeedUp
        ccnt = ChgBitmap(retBuf, syntBuf, 0) + 1  'SpeedUp
        If ccnt > ASSIGN_IN_OUT_MAX Then
            ' Layout is resumed before the message is shown, then suspended again just below
            ' before the real changes.
            shtWork.FpSpread.ResumeLayout(True)
            DispMsg74()
        End If

        shtWork.FpSpread.SuspendLayout()

        Call UnMerge(sheet, rSel) 'UnMerge

        Call AtoSyori(sheet, rSel)

        Call Kaijo2(uData, rSel, sheet, False)
        '----行高さ調整
        For i = rSel.Row To rSel.Row + rSel.RowCount - 1
            ' Row heights are recomputed from columns 0 to 15 of each affected row of the updated
            ' table.
            Call SetHeight(i, 0, 15, uData, sheet)           'HSDID一行目行高さから調整
        Next

        shtWork.FpSpread.ResumeLayout(True)
        Call DispGaiIoOut()
        shtWork = Nothing
    End Sub
    ''' <summary>
    ''' Releases the selection on the active tab's fieldbus sheet, then refreshes both counts and
    ''' marks the data edited. The edit flags are set even when the tab index is neither 0 nor 1.
    ''' </summary>
    Private Sub ButtonToOut1_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ButtonToOut1.Click
        Dim Sheet As SheetView
        If TabControl1.SelectedIndex = 0 Then
            Sheet = FpSpread_FieldbusIN
            Sheet.FpSpread.SuspendLayout()
            Me.Kaijo(FpSpread_FieldbusIN, tblFieldbusIn)
            Sheet.FpSpread.ResumeLayout(True)
            Sheet = Nothing
        Else
            If TabControl1.SelectedIndex = 1 Then
                Sheet = FpSpread_FieldbusOUT
                Sheet.FpSpread.SuspendLayout()
                Me.Kaijo(FpSpread_FieldbusOUT, tblFieldbusOut)
                Sheet.FpSpread.ResumeLayout(True)
                Sheet = Nothing
            End If
        End If
        Call DispWaritukesuu()

        chgMsgOn = True
        GL_System.Project(PIdx).Spindle(SIdx).frmFieldBusIOAssign_Edit = True

    End Sub


    ''' <summary>
    ''' Each source radio button, once checked, shows its caption in LabelPushName and selects its
    ''' table through SelectTable; the event for a button being unchecked does nothing. Blue marks
    ''' the three sources that ButtonToIn1 assigns on the output tab.
    ''' </summary>
    Private Sub RadioButtonOutsideIN_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles RadioButtonOutsideIN.CheckedChanged
        If RadioButtonOutsideIN.Checked Then
            LabelPushName.Text = RadioButtonOutsideIN.Text
            LabelPushName.BackColor = System.Drawing.Color.Blue
            SelectTable(TableExtIN)
        End If
    End Sub

    ''' <summary>
    ''' Red marks the three sources that ButtonToIn1 assigns on the input tab.
    ''' </summary>
    Private Sub RadioButtonOutsideOUT_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles RadioButtonOutsideOUT.CheckedChanged
        If RadioButtonOutsideOUT.Checked Then
            LabelPushName.Text = RadioButtonOutsideOUT.Text
            LabelPushName.BackColor = System.Drawing.Color.Red
            SelectTable(TableExtOUT)
        End If
    End Sub
    Private Sub RadioButtonInsideOUTIO_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles RadioButtonInsideOUTIO.CheckedChanged
        If RadioButtonInsideOUTIO.Checked Then
            LabelPushName.Text = RadioButtonInsideOUTIO.Text
            LabelPushName.BackColor = System.Drawing.Color.Blue
            SelectTable(TableIntOUTIO)
        End If
    End Sub

    Private Sub RadioButtonInsideINIO_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles RadioButtonInsideINIO.CheckedChanged
        If RadioButtonInsideINIO.Checked Then
            LabelPushName.Text = RadioButtonInsideINIO.Text
            LabelPushName.BackColor = System.Drawing.Color.Red
            SelectTable(TableIntINIO)
        End If
    End Sub

    Private Sub RadioButtonInsideINDATA_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles RadioButtonInsideINDATA.CheckedChanged
        If RadioButtonInsideINDATA.Checked Then
            LabelPushName.Text = RadioButtonInsideINDATA.Text
            LabelPushName.BackColor = System.Drawing.Color.Red
            SelectTable(TableIntINData)
        End If
    End Sub


    Private Sub RadioButtonInsideOUTDATA_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles RadioButtonInsideOUTDATA.CheckedChanged
        If RadioButtonInsideOUTDATA.Checked Then
            LabelPushName.Text = RadioButtonInsideOUTDATA.Text
            LabelPushName.BackColor = System.Drawing.Color.Blue
            SelectTable(TableIntOUTData)
        End If
    End Sub

    ''' <summary>
    ''' Records cut state for the active tab. bolCopyFlag False makes ChkErr use message 70 rather
    ''' than 71 when it rejects a paste.
    ''' </summary>
    Private Sub Button_Cut_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Button_Cut.Click
        If TabControl1.SelectedIndex = 0 Then
            CutFieldbusSheet(FpSpread_FieldbusIN)
        Else
            If TabControl1.SelectedIndex = 1 Then
                CutFieldbusSheet(FpSpread_FieldbusOUT)
            End If
        End If

        bolCopyFlag = False
    End Sub
    ''' <summary>
    ''' Stores the selection in rngSelectedSpread and sets intMerge. It is 0 with no merged span
    ''' inside the selection and 1 when at least one span lies inside it. The row scan then raises
    ''' it to 2 when a row mixes occupied type-0 entries with occupied entries of another type. Any
    ''' sheet other than FpSpread_FieldbusOUT uses tblFieldbusIn.
    ''' </summary>
    Private Sub CutFieldbusSheet(ByRef FieldbusSheet As FarPoint.Win.Spread.SheetView)

        Dim cntX As Integer
        Dim cntY As Integer
        Dim cnt As Integer
        Dim rngSelect As CellRange
        Dim cellRng As CellRange
        Dim chkCode As Boolean
        Dim chkTypeMse As Boolean
        Dim tblSrc() As MdlHNRHeader.STR_FIELD = tblFieldbusIn
        If FieldbusSheet Is FpSpread_FieldbusOUT Then tblSrc = tblFieldbusOut

        With FieldbusSheet
            Dim spanModel As DefaultSheetSpanModel = .Models.Span
            Dim selectionModel As DefaultSheetSelectionModel = .Models.Selection
            rngSelectedSpread = GetRealSelection(FieldbusSheet, .GetSelection(0))
            ' With no selection, rngSelectedSpread becomes Nothing and intMerge keeps its previous
            ' value.
            If rngSelectedSpread Is Nothing Then Exit Sub

            Dim tCellRng As New ArrayList
            For Each sCell As CellRange In spanModel
                If rngSelectedSpread.Contains(sCell) Then tCellRng.Add(sCell)
            Next
            '----先選択済みマージがあればその中で範囲展開可能
            intMerge = 0
            rngSelect = rngSelectedSpread

            ' Every span in tCellRng already lies inside the selection, so the first span met sets
            ' intMerge to 1.
            For Each cellRng In tCellRng

                If rngSelect Is cellRng Then
                    intMerge = 1

                    Exit For
                Else
                    If rngSelect.Contains(cellRng) Then
                        intMerge = 1
                        Exit For
                    End If
                End If

            Next cellRng

            cnt = rngSelect.ColumnCount

            ' Selections exactly 8 or 16 columns wide keep the span result and skip the mixed-type
            ' scan.
            If cnt = 16 Or cnt = 8 Then
                Exit Sub
            End If

            ' In each row, an occupied type-0 entry together with an occupied entry of another
            ' type sets intMerge to 2 and ends the scan.
            For cntY = rngSelect.Row To rngSelect.Row + rngSelect.RowCount - 1
                chkCode = False
                chkTypeMse = False
                For cntX = rngSelect.Column To rngSelect.Column + rngSelect.ColumnCount - 1
                    With tblSrc(cntY * 16 + cntX)
                        If Not .bSpace Then
                            If .iType = 0 Then
                                chkCode = True
                            Else
                                chkTypeMse = True
                            End If
                        End If
                    End With
                Next

                If chkCode And chkTypeMse Then
                    intMerge = 2
                    Exit For
                End If
            Next cntY

        End With
    End Sub

    ''' <summary>
    ''' For each merged span that lies wholly inside rng, frees its cells in the active tab's table
    ''' and unmerges it. The position loops only repeat the same containment test, so each such span
    ''' is handled once.
    ''' </summary>
    Private Sub MaeSyori(ByRef FieldbusSheet As FarPoint.Win.Spread.SheetView, ByVal rng As CellRange)
        Dim cntX As Integer
        Dim cntY As Integer
        Dim spanRng As CellRange

        Dim blChk As Boolean
        Dim j As Integer
        Dim cnt As Integer

        With FieldbusSheet
            Dim spanModel As DefaultSheetSpanModel = .Models.Span
            For Each spanRng In spanModel
                blChk = False
                For cntX = spanRng.Column To spanRng.Column + spanRng.ColumnCount - 1
                    For cntY = spanRng.Row To spanRng.Row + spanRng.RowCount - 1
                        If rng.Contains(spanRng) Then
                            blChk = True
                            Exit For
                        End If
                    Next
                    If blChk = True Then
                        For j = spanRng.Row To spanRng.Row + spanRng.RowCount - 1
                            For cnt = spanRng.Column To spanRng.Column + spanRng.ColumnCount - 1

                                If TabControl1.SelectedIndex = 0 Then
                                    tblFieldbusIn(j * 16 + cnt).bSpace = True
                                Else
                                    If TabControl1.SelectedIndex = 1 Then
                                        tblFieldbusOut(j * 16 + cnt).bSpace = True
                                    End If
                                End If
                            Next cnt
                        Next j
                        Call UnMerge(FieldbusSheet, spanRng)
                        Exit For
                    End If
                Next cntX
            Next spanRng
        End With
    End Sub

    Private Sub AtoSyori(ByRef FieldbusSheet As FarPoint.Win.Spread.SheetView, ByVal rng As CellRange)

        With FieldbusSheet

        End With
    End Sub


    ''' <summary>
    ''' Computes the paste target for a block the size of rSrc at the current selection, or returns
    ''' Nothing. With intMerge 1 the column snaps to 0 or 8 (column 11 gives 8, column 5 gives 0),
    ''' and a 16-wide block always starts at column 0. On success layout is left suspended, so the
    ''' caller must resume it.
    ''' </summary>
    Private Function ChkErr(ByRef FieldbusSheet As FarPoint.Win.Spread.SheetView, ByVal rSrc As FarPoint.Win.Spread.Model.CellRange) As CellRange

        Dim rngSelect As CellRange
        Dim rRet As CellRange
        Dim X As Integer
        Dim Xe As Integer
        Dim maxCnt As Integer
        Dim maxCntY As Integer
        Dim tempRange As CellRange

        With FieldbusSheet
            Dim spanModel As DefaultSheetSpanModel = .Models.Span
            rRet = Nothing

            rngSelect = GetRealSelection(FieldbusSheet, .GetSelection(0))

            If rngSelect Is Nothing Then

                Return Nothing
            End If
            X = rngSelect.Column

            maxCnt = 8

            If intMerge = 1 Then
                If (X >= maxCnt) Then
                    X = maxCnt
                Else
                    X = 0
                End If
            End If
            maxCntY = rSrc.RowCount
            Xe = rSrc.ColumnCount
            If Xe = 16 Then X = 0


            ' A 3-row block at row 62 of a 64-row sheet needs 65 rows and gives message 68; a
            ' block that runs past the last column gives message 69.
            If .RowCount < rngSelect.Row + maxCntY Then
                gMsgOut(68, "")
            Else
                If .ColumnCount < X + Xe Then
                    gMsgOut(69, "")

                Else
                    ' A mixed-type block (intMerge 2) may be pasted only at its own column.
                    ' Anywhere else it shows message 70 after a cut or 71 after a copy, and Exit
                    ' Function returns Nothing because the function value was never set.
                    If rSrc.Column <> rngSelect.Column And intMerge = 2 Then      'Add-1025-1-1 　全セル指定は可

                        If bolCopyFlag = False Then
                            gMsgOut(70, "")
                        Else
                            gMsgOut(71, "")
                        End If
                        Exit Function
                    End If

                    tempRange = New CellRange(rngSelect.Row, X, maxCntY, Xe)

                    .FpSpread.SuspendLayout()
                    rRet = tempRange

                End If
            End If

        End With

        Return rRet
    End Function

    ''' <summary>
    ''' Pastes into the active tab's fieldbus sheet through PasteFieldbusSheet, then stores the
    ''' local reference back into that tab's sheet field.
    ''' </summary>
    Private Sub Button_Paste_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Button_Paste.Click

        Dim FieldbusSheet As SheetView

        If TabControl1.SelectedIndex = 0 Then
            FieldbusSheet = FpSpread_FieldbusIN
            Call PasteFieldbusSheet(FieldbusSheet)
            FpSpread_FieldbusIN = FieldbusSheet
        Else
            If TabControl1.SelectedIndex = 1 Then
                FieldbusSheet = FpSpread_FieldbusOUT
                Call PasteFieldbusSheet(FieldbusSheet)
                FpSpread_FieldbusOUT = FieldbusSheet
            End If
        End If

    End Sub

    ''' <summary>
    ''' Copies a rectangle the size of rSrc from tSrc to tDst, shifted so that rSrc's top-left cell
    ''' lands on rDst's top-left cell; rDst's own size is not used. With rSrc at row 2, column 3 and
    ''' rDst at row 5, column 8, index 35 is copied to index 88 first. Cells are copied in ascending
    ''' row-major order, which matters when both arrays are the same and the rectangles overlap.
    ''' </summary>
    Private Sub CopyData(ByVal rSrc As CellRange, ByVal rDst As CellRange, ByRef tSrc() As MdlHNRHeader.STR_FIELD, ByRef tDst() As MdlHNRHeader.STR_FIELD)

        Dim lngCellX As Integer
        Dim lngCellY As Integer
        Dim cnt As Integer
        Dim cnt2 As Integer

        For lngCellY = 0 To rSrc.RowCount - 1
            For lngCellX = 0 To rSrc.ColumnCount - 1
                cnt = (rSrc.Row + lngCellY) * 16 + (rSrc.Column + lngCellX)
                cnt2 = (rDst.Row + lngCellY) * 16 + (rDst.Column + lngCellX)
                tDst(cnt2) = tSrc(cnt)
            Next
        Next
    End Sub

    ''' <summary>
    ''' Frees every cell of rSrc in tDst by setting bSpace True and leaves the other fields of each
    ''' entry as they were.
    ''' </summary>
    Private Sub Cut(ByRef tDst() As MdlHNRHeader.STR_FIELD, ByVal rSrc As CellRange)

        Dim lngCellX As Integer
        Dim lngCellY As Integer
        Dim cnt As Integer

        For lngCellY = rSrc.Row To rSrc.Row + rSrc.RowCount - 1
            For lngCellX = rSrc.Column To rSrc.Column + rSrc.ColumnCount - 1
                cnt = lngCellY * 16 + lngCellX
                tDst(cnt).bSpace = True
            Next
        Next
    End Sub

End Class
