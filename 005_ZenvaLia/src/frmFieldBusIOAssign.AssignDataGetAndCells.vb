' Lets the user place items from a source sheet onto a 16-column fieldbus assignment grid, and
' writes the result into the shared project data. Each grid cell is mirrored by an STR_FIELD slot
' at index row*16+column, and every placement keeps the merged, coloured cells and the slot table
' in step. Warituke picks the start cell and hands each selected row to SetBitData, SetByteData,
' SetCharData, SetWordData or SetLWordData. Each of these frees overlapping slots through
' ToOutSheet and UnMerge, draws the new item with Merge, and then NextCell moves the cursor.
' OK_Button_Click stores the tables through FieldbusIoAssignGet, and FormClosing asks for
' confirmation while changes are pending.
Partial Public Class frmFieldBusIOAssign
    Inherits System.Windows.Forms.Form

    '定数
    '変数

    '集中
#Region "サブルーチン"
    '************************************************************
    '    フィールドバスI/O割付設定を集中データに設定
    '************************************************************
    Private Sub FieldbusIoAssignGet(ByRef fieldbus As STR_FIELDBUSIOASSIGN)

        ' In VB the declared bound is the upper index, so work has CNT_MAX_BITMAP+1 elements; only
        ' the first CNT_MAX_BITMAP of them are compared and copied below.
        Dim work(CNT_MAX_BITMAP) As UInteger

        ' The input table is converted into bitmap words first, so that each word can be compared
        ' with the stored value before it is overwritten.
        CnvUploadData(tblFieldbusIn, work)
        For iCnt As Integer = 0 To CNT_MAX_BITMAP - 1
            ' Any changed word marks the spindle data as updated; if every word matches, Update
            ' and bON15B keep their previous values.
            If fieldbus.FIELDBUS_INPUT_BITMAP(iCnt) <> work(iCnt) Then
                fieldbus.Update = 1
                fieldbus.bON15B = True
            End If
            fieldbus.FIELDBUS_INPUT_BITMAP(iCnt) = work(iCnt)
        Next
        ' Every element past the compared range is reset to &H80000000UI, whatever it held before.
        For iCnt As Integer = CNT_MAX_BITMAP To UBound(fieldbus.FIELDBUS_INPUT_BITMAP)
            fieldbus.FIELDBUS_INPUT_BITMAP(iCnt) = &H80000000UI
        Next
        ' The output table gets the same compare, copy and fill steps, reusing the same work
        ' buffer.
        CnvUploadData(tblFieldbusOut, work)
        For iCnt As Integer = 0 To CNT_MAX_BITMAP - 1
            If fieldbus.FIELDBUS_OUTPUT_BITMAP(iCnt) <> work(iCnt) Then
                fieldbus.Update = 1
                fieldbus.bON15B = True
            End If
            fieldbus.FIELDBUS_OUTPUT_BITMAP(iCnt) = work(iCnt)
        Next
        For iCnt As Integer = CNT_MAX_BITMAP To UBound(fieldbus.FIELDBUS_OUTPUT_BITMAP)
            fieldbus.FIELDBUS_OUTPUT_BITMAP(iCnt) = &H80000000UI
        Next


    End Sub

    '-----------------------------------------------------------------------
    'セルに外部入力データをコピーする
    Private Sub ToOutSheet(ByRef FieldbusSheet As FarPoint.Win.Spread.SheetView, ByVal row As Integer, ByVal col As Integer)
        ' Frees a single grid slot: it removes any merged block that covers the cell and marks the
        ' matching slot as empty.
        With FieldbusSheet
            Dim cRange As FarPoint.Win.Spread.Model.CellRange
            ' Find returns the merged range that contains the cell, or Nothing when the cell is
            ' not part of any span.
            cRange = CType(.Models.Span, FarPoint.Win.Spread.Model.DefaultSheetSpanModel).Find(row, col)
            If Not cRange Is Nothing Then
                UnMerge(FieldbusSheet, cRange)
            End If
            ' AtoSyori is called even when cRange is Nothing, so it also runs for plain cells.
            Call AtoSyori(FieldbusSheet, cRange)
            ' The table marked empty is the one for the visible tab: index 0 is the input table
            ' and index 1 is the output table. With any other index, only the sheet is changed.
            If Me.TabControl1.SelectedIndex = 0 Then
                tblFieldbusIn(row * 16 + col).bSpace = True
            ElseIf Me.TabControl1.SelectedIndex = 1 Then
                tblFieldbusOut(row * 16 + col).bSpace = True
            End If
        End With
    End Sub

#End Region

#Region "フォーム関連処理"
    '-----------------------------------------------------------------------
    'クローズ前
    Private Sub frmFieldBusIOAssign_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' The And is evaluated before AndAlso, so the dialog only appears when there are pending
        ' changes and GL_CloseFlag is not set; any answer other than Yes keeps the form open.
        If (chgMsgOn And Not GL_CloseFlag) AndAlso gMsgOut(44, "") <> DialogResult.Yes Then
            e.Cancel = True
            Return
        End If
        ' Because And does not short-circuit, settingCheck() runs even when GL_CloseFlag is set. A
        ' second confirmation follows when it reports True.
        If settingCheck() And Not GL_CloseFlag Then
            If gMsgOut(44, "") <> DialogResult.Yes Then
                e.Cancel = True
                Return
            End If
        End If

        ' These flags are cleared only once closing has not been cancelled, so the spindle no
        ' longer shows this form as open or being edited.
        GL_System.Project(PIdx).Spindle(SIdx).frmFieldBusIOAssign_Flag = False
        GL_System.Project(PIdx).Spindle(SIdx).frmFieldBusIOAssign_Edit = False
        Call gFrmPosSize(Me, 1, 0, (-1))

    End Sub

    '-----------------------------------------------------------------------
    'データリスト表示
    Private Sub DispDataList(ByRef tList() As STR_FIELD, ByRef sheet As FarPoint.Win.Spread.SheetView, Optional ByVal bType As Boolean = False)
        ' Lists the used entries of tList down the sheet, with the name in column 0 and, when
        ' bType is set, a coloured type label in column 1.
        With sheet
            Dim data As FarPoint.Win.Spread.Model.DefaultSheetDataModel
            Dim style As FarPoint.Win.Spread.Model.DefaultSheetStyleModel
            data = CType(.Models.Data, FarPoint.Win.Spread.Model.DefaultSheetDataModel)
            style = CType(.Models.Style, FarPoint.Win.Spread.Model.DefaultSheetStyleModel)

            ' iRow only advances for entries that are shown, so skipped slots leave no gaps. For
            ' example, slots 0 and 2 used with slot 1 empty fill rows 0 and 1.
            Dim iRow As Integer = 0
            For i As Integer = 0 To tList.Length - 1
                Dim styleInfo As FarPoint.Win.Spread.StyleInfo
                styleInfo = style.GetCompositeInfo(iRow, 1, 0, Nothing)
                ' The first slot with no name ends the list, so no entries after it are shown even
                ' if they are filled.
                If tList(i).sName Is Nothing Then Exit For
                If tList(i).sName.Length < 1 Then Exit For
                If tList(i).bSpace = True Then Continue For
                data.SetValue(iRow, 0, tList(i).sName)
                If bType = True Then
                    Select Case tList(i).iType
                        Case TYP_WORD
                            ' An iFlag of 8 marks the three-row word form, labelled Word3; it is
                            ' drawn in a lighter green than a normal Word.
                            If tList(i).iFlag <> 8 Then
                                data.SetValue(iRow, 1, "Word")
                                styleInfo.BackColor = Color.Lime
                            Else
                                data.SetValue(iRow, 1, "Word3")
                                styleInfo.BackColor = Color.LightGreen
                            End If
                            styleInfo.ForeColor = Color.Black
                        Case TYP_CHAR
                            data.SetValue(iRow, 1, "Char")
                            styleInfo.BackColor = Color.SkyBlue
                            styleInfo.ForeColor = Color.White
                        Case TYP_LWORD
                            data.SetValue(iRow, 1, "Long")
                            styleInfo.BackColor = Color.LightSeaGreen
                            styleInfo.ForeColor = Color.Black
                    End Select
                End If
                ' The style is written back even when bType is False, so column 1 keeps its
                ' composite style for every listed row.
                style.SetDirectInfo(iRow, 1, styleInfo)
                iRow = iRow + 1
            Next
        End With
    End Sub
#End Region
#Region "CANCEL,OKボタン押下処理"
    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        ' Closing goes through FormClosing, so the same confirmation rules apply as for the
        ' window's close box.
        Me.Close()
    End Sub

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        ' The confirmation comes first; the count check and the save only run after a Yes.
        If gMsgOut(43, "") = DialogResult.Yes Then
            ' Integer.Parse throws if either count label does not hold a plain integer. If either
            ' count is over ASSIGN_IN_OUT_MAX, nothing is saved.
            If Integer.Parse(LabelCntIN.Text) > ASSIGN_IN_OUT_MAX Or Integer.Parse(LabelCntOUT.Text) > ASSIGN_IN_OUT_MAX Then
                Call DispMsg74()
            Else
                '集中変数更新
                Call SaveSettei(GL_System.Project(PIdx).Spindle(SIdx).SysPara, True)
                ' The bitmaps are updated after SaveSettei, and the project is then flagged as
                ' changed.
                Call FieldbusIoAssignGet(GL_System.Project(PIdx).Spindle(SIdx).FieldbusIOAssign)
                GL_System.Project(PIdx).Update = 1
                ' Clearing chgMsgOn stops the first close prompt from appearing; the settingCheck
                ' prompt can still appear.
                chgMsgOn = False
                GL_System.Project(PIdx).Spindle(SIdx).frmFieldBusIOAssign_Edit = False
            End If
        End If
    End Sub
#End Region
#Region "設定処理"

#Region "セルを初期状態に"
    ''' <summary>
    ''' Removes the span over cRange and clears those cells, so each cell can be filled again on its
    ''' own. A Nothing range is ignored.
    ''' </summary>
    Private Sub UnMerge(ByRef sheet As FarPoint.Win.Spread.SheetView, ByRef cRange As FarPoint.Win.Spread.Model.CellRange)
        If cRange Is Nothing Then Return
        Dim span As FarPoint.Win.Spread.Model.DefaultSheetSpanModel
        With sheet
            span = CType(.Models.Span, FarPoint.Win.Spread.Model.DefaultSheetSpanModel)
            '元に戻す
            span.Clear(cRange.Row, cRange.Column, cRange.RowCount, cRange.ColumnCount)
            ' Passing False for dataOnly clears formatting as well as values, which drops the
            ' named style that Merge set.
            sheet.ClearRange(cRange.Row, cRange.Column, cRange.RowCount, cRange.ColumnCount, False)
        End With
    End Sub

#End Region
#Region "結合処理"
    ''' <summary>
    ''' Writes val into the top-left cell of cRange, styles it, and spans it across the range. A
    ''' Nothing range is ignored.
    ''' </summary>
    Private Sub Merge(ByVal sheet As FarPoint.Win.Spread.SheetView, ByVal cRange As FarPoint.Win.Spread.Model.CellRange, ByVal val As String, ByVal angle As Integer, ByVal bgColor As Color, ByVal fgColor As Color)
        If cRange Is Nothing Then Return
        Dim data As FarPoint.Win.Spread.Model.DefaultSheetDataModel
        Dim style As FarPoint.Win.Spread.Model.DefaultSheetStyleModel
        Dim span As FarPoint.Win.Spread.Model.DefaultSheetSpanModel

        With sheet
            data = CType(.Models.Data, FarPoint.Win.Spread.Model.DefaultSheetDataModel)
            style = CType(.Models.Style, FarPoint.Win.Spread.Model.DefaultSheetStyleModel)
            span = CType(.Models.Span, FarPoint.Win.Spread.Model.DefaultSheetSpanModel)

            Dim namedStyleName As String
            Dim namedStyle As FarPoint.Win.Spread.NamedStyle
            ' Named styles are shared by colour pair and angle; for example, a bit cell for an
            ' external item uses "White_Red_90". Each combination is therefore created once and
            ' then found again.
            namedStyleName = bgColor.Name & "_" & fgColor.Name & "_" & angle
            namedStyle = .FpSpread.NamedStyles.Find(namedStyleName)
            If namedStyle Is Nothing Then
                ' A new style copies the sheet default and gets its own TextCellType, so setting
                ' rotation and wrap does not change the default cell type.
                Dim ns As FarPoint.Win.Spread.NamedStyle = New FarPoint.Win.Spread.NamedStyle(namedStyleName, "DataAreaDefault", .DefaultStyle)
                ns.CellType = New FarPoint.Win.Spread.CellType.TextCellType(CType(.DefaultStyle.CellType, FarPoint.Win.Spread.CellType.TextCellType))
                ns.BackColor = bgColor
                ns.ForeColor = fgColor
                CType(ns.CellType, FarPoint.Win.Spread.CellType.TextCellType).TextRotationAngle = angle
                CType(ns.CellType, FarPoint.Win.Spread.CellType.TextCellType).WordWrap = True
                .FpSpread.NamedStyles.Add(ns)
            End If

            data.SetValue(cRange.Row, cRange.Column, val)
            style.SetDirectName(cRange.Row, cRange.Column, namedStyleName)
            ' A span is only added for ranges larger than one cell; a 1x1 range just gets the
            ' value and the style.
            If cRange.RowCount > 1 OrElse cRange.ColumnCount > 1 Then
                span.Add(cRange.Row, cRange.Column, cRange.RowCount, cRange.ColumnCount)
            End If
        End With
    End Sub

#End Region


#Region "入力設定処理"
    '************************************************************
    '   ビットデータ表示
    '
    '   引数   STR_FIELD  表示データ
    '          Cell       表示セル
    '          Boolean    外部入力フラグ
    '
    '   戻り値 なし
    '************************************************************
    Private Sub SetBit( _
                        ByRef tData As STR_FIELD, _
                        ByRef oDst As FarPoint.Win.Spread.Cell, _
                        ByVal bOutside As Boolean _
                        )
        ' A bit takes one cell and its name is rotated 90 degrees. The text is red for an external
        ' item and black otherwise, on white. The sheet is reached through the cell's parents.
        Merge(oDst.Parent.Parent, New FarPoint.Win.Spread.Model.CellRange(oDst.Row.Index, oDst.Column.Index, 1, 1), tData.sName, 90, Color.White, IIf(bOutside, Color.Red, Color.Black))
    End Sub
    '-----------------------------------------------------------------------
    Private Sub SetHeight(ByVal iRow As Integer _
                        , ByVal iColS As Integer _
                        , ByVal iColE As Integer _
                        , ByRef tDst() As STR_FIELD _
                        , ByRef shtDst As FarPoint.Win.Spread.SheetView _
                        )

        ' Sets the row height to 75, tall enough for rotated bit names, when any used bit slot
        ' lies between iColS and iColE. Otherwise the row is 18.
        With shtDst
            Dim bSet As Boolean
            bSet = False
            For isCol As Integer = iColS To iColE
                If tDst(iRow * 16 + isCol).iType = TYP_BIT And Not tDst(iRow * 16 + isCol).bSpace Then
                    bSet = True
                    Exit For
                End If
            Next
            If bSet = False Then
                .Rows(iRow).Height = 18
            Else
                .Rows(iRow).Height = 75
            End If
        End With
    End Sub

    '-----------------------------------------------------------------------
    'ビットデータ連番出力
    Private Sub SetBitData(ByRef tData As STR_FIELD _
                         , ByRef iCol As Integer _
                         , ByVal iRow As Integer _
                         , ByRef tDst() As STR_FIELD _
                         , ByRef shtDst As FarPoint.Win.Spread.SheetView _
                         , ByVal bOutside As Boolean)
        ' Places one bit. If the row or half-row already holds a wider item, the bit moves to that
        ' block's last column and the block is freed first. iCol is ByRef, so the caller continues
        ' from where the bit actually landed.
        Dim iColS As Integer
        Dim iColE As Integer
        Dim iRowE As Integer
        Dim isCol As Integer
        Dim isRow As Integer
        Dim iCurrent As Integer
        Dim tSrc As STR_FIELD
        With shtDst
            Dim iColWk As Integer = iCol
            ' iRowE = -1 makes the clearing loop below run zero times; that is the case where no
            ' wider item has to be removed.
            iRowE = -1
            iColS = 0
            iColE = 15

            'データ入力位置決定
            iCurrent = iRow * 16 + iCol
            tSrc = tDst(iCurrent)
            ' Column 0 of a row holds the head slot of any Word or Long item in that row, so only
            ' that slot is checked for them.
            If Not tDst(iRow * 16).bSpace = True Then
                Select Case tDst(iRow * 16).iType
                    Case TYP_WORD
                        ' For example, a bit dropped on (2,5) over a Word3 clears rows 2 to 4 and
                        ' lands at (2,15). Over a plain Word only row 2 is cleared, and over a
                        ' Long rows 2 and 3 are cleared.
                        iRowE = IIf(tDst(iRow * 16).iFlag = 8, 2, 0)
                        iColWk = 15
                    Case TYP_LWORD
                        iRowE = 1
                        iColWk = 15
                    Case Else
                        ' If no Word or Long is present, the half-row that holds iCol is checked:
                        ' columns 0 to 7 or 8 to 15. A Byte or Char there clears only those 8
                        ' slots and moves the bit to column 7 or 15.
                        iColS = IIf(iCol < 8, 0, 8)
                        If Not tDst(iRow * 16 + iColS).bSpace = True Then
                            Select Case tDst(iRow * 16 + iColS).iType
                                Case TYP_BYTE, TYP_CHAR
                                    iColE = iColS + 8 - 1
                                    iRowE = 0
                                    iColWk = IIf(iCol < 8, 7, 15)
                            End Select
                        End If
                End Select
            End If

            For isRow = iRow To iRow + iRowE
                For isCol = iColS To iColE
                    iCurrent = isRow * 16 + isCol
                    ' Every slot in the freed block is marked empty. Slots that held an item also
                    ' get their sheet cells unmerged through ToOutSheet.
                    tDst(iCurrent).bSpace = True
                    tSrc = tDst(iCurrent)

                    If tSrc.iType = 0 Then
                        tDst(iCurrent).bSpace = True
                    Else
                        Call ToOutSheet(shtDst, isRow, isCol)
                    End If
                Next
            Next
            iCol = iColWk
            ' tSrc is still the target slot when nothing was cleared; an existing item there is
            ' removed before the bit is drawn. After clearing, tSrc is the last slot of the
            ' cleared block instead.
            If tSrc.iType <> 0 Then Call ToOutSheet(shtDst, iRow, iCol)
            '入力
            Call SetBit(tData, shtDst.Cells(iRow, iCol), bOutside)
            shtDst.Rows(iRow).Height = 75

            iCurrent = iRow * 16 + iCol
            ' The whole entry is copied into the slot and then marked as used, whatever bSpace
            ' tData carried.
            tDst(iCurrent) = tData
            tDst(iCurrent).bSpace = False
        End With
    End Sub

    '-----------------------------------------------------------------------
    'データ設定　バイト単位
    Private Sub SetByteData(ByRef tData As STR_FIELD _
                            , ByVal iCol As Integer _
                            , ByVal iRow As Integer _
                            , ByRef tDst() As STR_FIELD _
                            , ByRef shtDst As FarPoint.Win.Spread.SheetView _
                            , ByVal bOutside As Boolean)
        ' Places one byte, or a single char, over 8 columns: the half-row that contains iCol.
        ' Warituke aligns iCol to 0 or 8 beforehand, so the merged block starts at the half's
        ' first column.
        Dim isCol As Integer
        Dim iColS As Integer
        Dim iColE As Integer
        Dim iSrc As Integer
        Dim tSrc As STR_FIELD

        With shtDst

            If iCol < 8 Then
                iColS = 0
                iColE = 7
            Else
                iColS = 8
                iColE = 15
            End If
            iSrc = 0
            isCol = 0
            For isCol = iColS To iColE
                iSrc = iRow * 16 + isCol
                tDst(iSrc).bSpace = True
                tSrc = tDst(iSrc)

                If tSrc.iType = 0 Then
                    tDst(iSrc).bSpace = True
                Else
                    Call ToOutSheet(shtDst, iRow, isCol)
                End If
            Next

            ' Bytes have a red background and chars a sky-blue one. The text is red for an
            ' external item and white otherwise.
            Merge(shtDst, New FarPoint.Win.Spread.Model.CellRange(iRow, iCol, 1, 8), tData.sName, 0, IIf(tData.iType = TYP_BYTE, Color.Red, Color.SkyBlue), IIf(bOutside, Color.Red, Color.White))

            ' Only the first slot of the block holds the entry; the other seven stay marked empty
            ' from the loop above.
            tDst(iRow * 16 + iCol) = tData
            tDst(iRow * 16 + iCol).bSpace = False
            ' The whole row is rechecked, so it stays 75 high only if a bit remains in the other
            ' half.
            SetHeight(iRow, 0, 15, tDst, shtDst)
        End With
    End Sub

    '-----------------------------------------------------------------------
    'データ設定　文字単位
    Private Sub SetCharData(ByRef tData As STR_FIELD _
                            , ByVal iCol As Integer _
                            , ByVal iRow As Integer _
                            , ByRef tDst() As STR_FIELD _
                            , ByRef shtDst As FarPoint.Win.Spread.SheetView _
                            , ByVal bOutside As Boolean)
        ' Places a string of up to 32 char blocks of 8 columns each, two per row. This matches
        ' NextCell, which moves a string 16 rows down. iCol and iRow are ByVal, so the caller does
        ' not see how far they advance.
        Dim isCol As Integer
        Dim isScr As Integer
        Dim iColS As Integer
        Dim iColE As Integer
        Dim iCntr As Integer
        Dim tSrc As STR_FIELD

        With shtDst

            Dim strVal As String
            isScr = 0
            isCol = 0
            iCntr = 0

            Do
                '払い出し
                If iCol < 8 Then
                    iColS = 0
                    iColE = 7
                Else
                    iColS = 8
                    iColE = 15
                End If
                For isCol = iColS To iColE
                    isScr = iRow * 16 + isCol
                    tDst(isScr).bSpace = True
                    tSrc = tDst(isScr)
                    '値設定
                    If tSrc.iType = 0 Then
                        tDst(isScr).bSpace = True
                    Else
                        Call ToOutSheet(shtDst, iRow, isCol)
                    End If
                Next
                ' Each block frees its half-row, then stores its entry at the half's first slot.
                isScr = iRow * 16 + iCol
                'データ設定
                tDst(isScr) = tData
                'アドレス重複チェック
                If Not InStr(tData.sName, "VIN") > 0 Then
                    tDst(isScr).sName = tData.sName & iCntr + 1
                    tDst(isScr).bHighByte = IIf(iCntr Mod 2 = 0, True, False)
                    tDst(isScr).lAdr = tData.lAdr + (iCntr \ 2)
                    tDst(isScr).bSpace = False
                End If

                strVal = tData.sName
                If Not InStr(tData.sName, "VIN") > 0 Then
                    strVal = strVal & iCntr + 1
                End If
                Merge(shtDst, New FarPoint.Win.Spread.Model.CellRange(iRow, iCol, 1, 8), strVal, 0, Color.SkyBlue, IIf(bOutside, Color.Red, Color.White))
                ' The other seven slots of the half are marked empty, matching the 8-column span
                ' drawn above.
                For Cntr As Integer = 1 To 7
                    tDst(isScr + Cntr).bSpace = True
                Next
                SetHeight(iRow, 0, 15, tDst, shtDst)

                ' Stops after 32 blocks (iCntr 0 to 31). A block after the last column wraps to
                ' column 0 of the next row. Running past the last row ends the string early, with
                ' iRow clamped.
                If iCntr >= 31 Then Exit Do
                iCol += 8
                If iCol > .ColumnCount - 1 Then
                    iRow += 1
                    iCol = 0
                End If
                If iRow > .RowCount - 1 Then
                    iRow = .RowCount - 1
                    Exit Do
                End If
                iCntr += 1
            Loop While iCntr <= 31

        End With
    End Sub

    '-----------------------------------------------------------------------
    'データ設定　Word単位
    Private Sub SetWordData(ByRef tData As STR_FIELD _
                            , ByVal iCol As Integer _
                            , ByVal iRow As Integer _
                            , ByRef tDst() As STR_FIELD _
                            , ByRef shtDst As FarPoint.Win.Spread.SheetView _
                            , ByVal bOutside As Boolean)
        Dim isCol As Integer
        Dim isRow As Integer
        Dim isScr As Integer
        Dim iRowC As Integer
        Dim tSrc As STR_FIELD

        With shtDst

            isScr = 0
            ' A three-row word (iFlag 8) spans 3 rows, and any other word spans 1.
            iRowC = IIf(tData.iFlag = 8 And Not tData.bSpace, 2, 0)
            '初期データ処理
            isScr = iRow * 16
            ' The clear covers 3 rows if the old item at the row head is a Word3, otherwise the
            ' new item's height. That way replacing either kind leaves no stray rows, and rows
            ' past the sheet end are skipped.
            For isRow = iRow To iRow + IIf(tDst(isScr).iFlag = 8 And Not tDst(isScr).bSpace, 2, iRowC)
                '行方向
                If .RowCount <= isRow Then Exit For
                For isCol = 0 To 15
                    isScr = isRow * 16 + isCol
                    tDst(isScr).bSpace = True
                    tSrc = tDst(isScr)

                    If tSrc.iType = 0 Then
                        tDst(isScr).bSpace = True
                    Else
                        Call ToOutSheet(shtDst, isRow, isCol)
                    End If
                Next
            Next
            ' The span starts at iCol, which Warituke sets to 0, and covers all 16 columns. Word3
            ' is light green, a Word is lime, and an external item has red text.
            Merge(shtDst, New FarPoint.Win.Spread.Model.CellRange(iRow, iCol, iRowC + 1, 16), tData.sName, 0, IIf(tData.iFlag = 8, Color.LightGreen, Color.Lime), IIf(bOutside, Color.Red, Color.Black))

            ' Each covered row stores its own copy at column 0 with the address counting up. For
            ' example, a Word3 at row 4 with lAdr 10 gives rows 4 to 6 the addresses 10, 11 and
            ' 12. Only row 4 keeps iFlag 8, so only the head row is treated as a Word3 when it is
            ' checked again.
            For isRow = iRow To iRow + iRowC
                .Rows(isRow).Height = 18
                isScr = isRow * 16
                tDst(isScr) = tData
                tDst(isScr).lAdr = tData.lAdr + (isRow - iRow)
                tDst(isScr).bSpace = False
                If isRow <> iRow Then tDst(isScr).iFlag = 0
            Next

        End With
    End Sub

    '-----------------------------------------------------------------------
    'データ設定　Long Word単位
    Private Sub SetLWordData(ByRef tData As STR_FIELD _
                            , ByVal iCol As Integer _
                            , ByVal iRow As Integer _
                            , ByRef tDst() As STR_FIELD _
                            , ByRef shtDst As FarPoint.Win.Spread.SheetView _
                            , ByVal bOutside As Boolean)
        Dim isCol As Integer
        Dim isRow As Integer
        Dim isScr As Integer
        Dim iRowC As Integer
        Dim tSrc As STR_FIELD

        With shtDst

            isScr = 0
            ' isScr is still 0 here, so this tests table slot 0 rather than the target row. In all
            ' other cases a long word spans 2 rows.
            iRowC = IIf(tData.iFlag = 8 And Not tDst(isScr).bSpace, 2, 1)
            '初期データ処理
            isScr = iRow * 16
            ' The clearing range follows the same rule as SetWordData: 3 rows under an existing
            ' Word3 head, otherwise the new item's height.
            For isRow = iRow To iRow + IIf(tDst(isScr).iFlag = 8 And Not tDst(isScr).bSpace, 2, iRowC)
                '行方向
                If .RowCount <= isRow Then Exit For
                For isCol = 0 To 15
                    isScr = isRow * 16 + isCol
                    tDst(isScr).bSpace = True
                    tSrc = tDst(isScr)
                    '値設定
                    If tSrc.iType = 0 Then
                        tDst(isScr).bSpace = True
                    Else
                        Call ToOutSheet(shtDst, isRow, isCol)
                    End If
                Next
            Next
            ' Both rows of the long word are set to the normal height, since they no longer hold
            ' bits.
            .Rows(iRow).Height = 18
            .Rows(iRow + 1).Height = 18
            If tData.iFlag = 8 And Not tDst(isScr).bSpace Then .Rows(iRow + 2).Height = 18
            Merge(shtDst, New FarPoint.Win.Spread.Model.CellRange(iRow, iCol, iRowC + 1, 16), tData.sName, 0, IIf(tData.iFlag = 8, Color.LightGreen, Color.LightSeaGreen), IIf(bOutside, Color.Red, Color.Black))

            ' Unlike SetWordData, only the head slot stores the entry. The second row's slots stay
            ' empty and are covered by the span alone.
            isScr = iRow * 16 + iCol
            tDst(isScr) = tData
            tDst(isScr).bSpace = False

        End With
    End Sub

    '-----------------------------------------------------------------------
    '割り付け処理
    '戻り値
    '  True   成功
    '  False  失敗
    Private Function Warituke(ByRef shtSrc As FarPoint.Win.Spread.SheetView _
                            , ByRef shtDst As FarPoint.Win.Spread.SheetView _
                            , ByRef tData() As STR_FIELD _
                            , ByRef uData() As STR_FIELD) As Boolean

        ' Places every selected source row onto the destination grid from its active cell, in
        ' order, and leaves the active cell on the next free position. It returns False only when
        ' GetWaritukesuu reports -1.
        Dim iRow As Integer
        Dim iCol As Integer
        Dim iWaritukesuu As Integer
        Dim iCnt As Integer
        Dim sRange As FarPoint.Win.Spread.Model.CellRange
        Dim spanWk As FarPoint.Win.Spread.Model.DefaultSheetSpanModel
        Dim bGaibuFlag As Boolean
        Dim tWaritukesaki() As STR_FIELD
        Dim iCntr As Integer

        ' uDataをtWaritukesakiにまるごとコピーする
        With shtDst
            spanWk = CType(.Models.Span, FarPoint.Win.Spread.Model.DefaultSheetSpanModel)

            iCntr = 0
            ' The ReDim is replaced at once by a clone of uData. GetWaritukesuu works on that
            ' copy, while the placement below writes straight into uData.
            ReDim tWaritukesaki(CNT_MAX_BITMAP)
            tWaritukesaki = uData.Clone

            '割り付け数
            iWaritukesuu = GetWaritukesuu(shtSrc, shtDst, tData, tWaritukesaki)
            If iWaritukesuu = -1 Then Return False

            'データの取得
            sRange = GetRealSelection(shtSrc, shtSrc.GetSelection(0))
            ' With no usable selection, only the source's active cell is assigned.
            If sRange Is Nothing Then sRange = New FarPoint.Win.Spread.Model.CellRange(shtSrc.ActiveRowIndex, shtSrc.ActiveColumnIndex, 1, 1)

            bGaibuFlag = False
            ' Either external radio button causes all items in this pass to be drawn with red
            ' text.
            If Me.RadioButtonOutsideIN.Checked Or Me.RadioButtonOutsideOUT.Checked Then
                bGaibuFlag = True
            End If

            '書き込み順はシート設定に依存
            iCol = .ActiveColumnIndex
            iRow = .ActiveRowIndex
            For iCnt = sRange.Row To sRange.Row + sRange.RowCount - 1
                ' Rows that cannot take focus or are hidden are skipped; they are not placed and
                ' the cursor does not move.
                If Not shtSrc.Cells(iCnt, 0).CanFocus Then Continue For
                If Not shtSrc.Rows(iCnt).Visible Then Continue For
                'Word ロングワードは行頭よりスタート
                If tData(iCnt).iType = TYP_WORD Or tData(iCnt).iType = TYP_LWORD Then
                    iCol = 0
                ElseIf tData(iCnt).iType <> TYP_BIT Then
                    iCol = (iCol \ 8) * 8
                End If
                Select Case tData(iCnt).iType
                    Case TYP_BIT
                        Call SetBitData(tData(iCnt), iCol, iRow, uData, shtDst, bGaibuFlag)
                    Case TYP_BYTE
                        Call SetByteData(tData(iCnt), iCol, iRow, uData, shtDst, bGaibuFlag)
                    Case TYP_CHAR
                        ' A Char with iFlag 4 is a multi-block string; any other Char takes a
                        ' single 8-column block, like a byte.
                        If tData(iCnt).iFlag = 4 Then
                            Call SetCharData(tData(iCnt), iCol, iRow, uData, shtDst, bGaibuFlag)
                        Else
                            Call SetByteData(tData(iCnt), iCol, iRow, uData, shtDst, bGaibuFlag)
                        End If
                    Case TYP_WORD
                        Call SetWordData(tData(iCnt), iCol, iRow, uData, shtDst, bGaibuFlag)
                        ' A Word3 fills 3 rows. These 2 rows, plus the 1 that NextCell adds, move
                        ' the cursor past it.
                        If tData(iCnt).iFlag = 8 Then iRow += 2
                    Case TYP_LWORD
                        Call SetLWordData(tData(iCnt), iCol, iRow, uData, shtDst, bGaibuFlag)
                End Select
                ' NextCell returns False once the cursor runs off the bottom of the grid, so the
                ' remaining selected rows are not placed.
                If NextCell(shtDst, tData(iCnt), iCol, iRow) = False Then Exit For
            Next

            ' Storing the cursor lets the next assignment continue where this one stopped.
            .ActiveColumnIndex = iCol
            .ActiveRowIndex = iRow
        End With

        Return True
    End Function
    '-----------------------------------------------------------------------
    '次のセルを得る
    Private Function NextCell(ByRef sht As FarPoint.Win.Spread.SheetView _
                          , ByRef tData As STR_FIELD _
                          , ByRef iCol As Integer _
                          , ByRef iRow As Integer _
                          ) As Boolean
        ' Advances iCol and iRow past the item just placed, wrapping and clamping to the sheet,
        ' and returns False when the bottom of the grid is passed.
        Dim bRtn As Boolean = True
        Select Case tData.iType
            Case TYP_BIT
                ' Bits fill a row from right to left; for example, a bit at (3,0) moves to (4,15).
                iCol -= 1
            Case TYP_BYTE, TYP_CHAR
                If tData.iFlag = 4 Then
                    ' A string takes 32 half-rows, which is 16 rows, so the cursor skips past all
                    ' of them.
                    iRow += 16
                Else
                    ' A byte at column 8 moves to 16, which is past column 15, so it wraps to
                    ' column 0 of the next row.
                    iCol += 8
                End If
            Case TYP_WORD
                iRow += 1
            Case TYP_LWORD
                iRow += 2
        End Select

        With sht
            Select Case tData.iType
                Case TYP_BIT
                    If iCol < 0 Then
                        iRow += 1
                        iCol = 15
                    End If
                Case Else
                    '行送り
                    If iCol > .ColumnCount - 1 Then
                        iRow += 1
                        iCol = 0
                    End If
            End Select
            ' Past the last row, the cursor is clamped to that row and the False result tells
            ' Warituke to stop.
            If iRow > .RowCount - 1 Then
                iRow = .RowCount - 1
                bRtn = False
            End If
        End With
        Return bRtn
    End Function

#End Region
#End Region
End Class
