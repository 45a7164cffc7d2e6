' Handles editing on the fieldbus input grid of the manual output form. A click, Enter or Space on
' a cell either toggles a single-bit forced output between lime (on) and white (off), or opens an
' entry dialog or parses typed text in the selected radix. Each accepted edit goes into the shared
' arrays strChangeData and blnChangeFlag, which use the same index as BitmapWriteData. Each
' BitmapWriteData entry ties a register (data type, register type, byte count, address) to a grid
' cell at linear position row*16+col. The radix radio buttons redraw the input or output grid only
' while timerFlag is False. The two DateOnlyDisp routines draw a three-part value over merged
' cells, joining the parts with line breaks in binary mode and spaces otherwise, which is the
' format the click and edit handlers split apart again; CheckDateTypeAddr decides, from
' typInpData, which entries are such three-part values.
Imports FarPoint.Win.Spread
Imports FarPoint.Win.Spread.Model

Partial Public Class frmIOManualOutput
    Inherits System.Windows.Forms.Form

    '■フィールドバス信号(KZ)

    ''フィールドバスウィンドウセル選択時
    ' <summary>フィールドバスウィンドウビットマップデータの構造体</summary>


    'フィールドバスINセルクリック時
    Private Sub FpSpreadFieldbusIN_CellClick(ByVal sender As Object, ByVal e As CellClickEventArgs) Handles FpSpreadFieldbusIN.CellClick
        ' Acts only while the OK option is set. In binary display with timerFlag on, it searches
        ' BitmapWriteData for an entry covering the clicked cell and opens a dialog for it. When
        ' no entry matches, and in every other display mode, the click falls through to
        ' KyoseiSyuturyoku, which toggles the cell as a single-bit output.
        With FpSpread_FieldbusIN
            Dim Model As DefaultSheetDataModel = CType(.Models.Data, DefaultSheetDataModel) '値の割り当てと取得に使用
            Dim StyleModel As DefaultSheetStyleModel = CType(.Models.Style, DefaultSheetStyleModel) 'スタイル(書式等)関連に使用
            '@@@20140507-00000035 Mod End

            If RadioButtonOK.Checked Then
                Dim iByteKosu As Integer = 0

                Dim intBitOffset As Integer = 0
                If Me.RadioButtonIn2.Checked Then
                    If timerFlag Then
                        '2008.08.25
                        Dim blnFind As Boolean = False
                        Dim iActiveCol As Integer = e.Column
                        Dim iActiveRow As Integer = e.Row

                        ' The table is scanned for at most 100 entries; the scan stops at the
                        ' first empty slot or empty BitmapData, so entries after a gap are never
                        ' reached.
                        For intIdx As Integer = 0 To 99
                            If IsNothing(BitmapWriteData(intIdx)) Then
                                Exit For
                            End If

                            If IsNothing(BitmapWriteData(intIdx).BitmapData) Then
                                Exit For
                            End If

                            ' Packs DataType into bits 28-31, RegisterType into bits 24-27 and
                            ' ByteNum into bits 16-23, then adds Address. For example, DataType 4,
                            ' RegisterType 1 and ByteNum 3 give 0x41030000 plus the address.
                            Dim iRegData As UInt32 = System.Convert.ToUInt32(BitmapWriteData(intIdx).BitmapData.DataType) << 28 And &HF0000000
                            iRegData += System.Convert.ToUInt32(BitmapWriteData(intIdx).BitmapData.RegisterType) << 24 And &HF000000
                            iRegData += System.Convert.ToUInt32(BitmapWriteData(intIdx).BitmapData.ByteNum) << 16 And &HFF0000
                            iRegData += System.Convert.ToUInt32(BitmapWriteData(intIdx).BitmapData.Address)

                            ' An entry is processed only when bit 31 of the packed word is clear;
                            ' a DataType of 4 leaves it clear, while a DataType of 8 or more sets
                            ' it.
                            If (iRegData And &H80000000UI) <> &H80000000UI Then

                                Dim blnFound As Boolean = False

                                Dim intOldColIdx As Integer = 0
                                Dim iColIdx As Integer = 0
                                Dim iRowIdx As Integer = 0
                                ' DataType 4 entries are byte strings that span several cells, one
                                ' byte every 8 columns, so the clicked cell is matched against
                                ' each byte position in turn.
                                If BitmapWriteData(intIdx).BitmapData.DataType = 4 Then
                                    ' Linear grid position with 16 columns per row, matching the
                                    ' tblFieldbusIn indexing used in KyoseiSyuturyoku.
                                    Dim intSDCardWritePos As Integer = BitmapWriteData(intIdx).iRow * 16 + BitmapWriteData(intIdx).iCol

                                    ' BYTE_NUM_HEX masks the byte count out of ByteNum.
                                    iByteKosu = BitmapWriteData(intIdx).BitmapData.ByteNum And BYTE_NUM_HEX '★ユーザースイッチのBYTE数を取得

                                    ' Steps through ByteNum bytes, 8 positions apart. Starting at
                                    ' row 2, column 0 (position 32), three bytes sit at (2,0),
                                    ' (2,8) and (3,0). intOldColIdx receives the 1-based number of
                                    ' the byte under the clicked cell.
                                    For intBitOffset = 1 To iByteKosu
                                        iColIdx = intSDCardWritePos Mod 16        '列インデックスの取得
                                        iRowIdx = intSDCardWritePos \ 16          '行インデックスの取得

                                        If iActiveCol = iColIdx And iActiveRow = iRowIdx Then
                                            blnFound = True
                                            intOldColIdx = intBitOffset  '1,2,3,・・・ 表示時最後は1である。
                                            Exit For
                                        End If
                                        intSDCardWritePos = intSDCardWritePos + 8 '8ビット加算する。
                                    Next
                                End If

                                If blnFound Then '選択したセルと同じセルの設定があった場合
                                    Dim frmNewWin As New frmIOManualOutput2

                                    ' The stored text holds one character per byte of the entry;
                                    ' the clicked byte is spliced into it below.
                                    Dim strTextData As String = BitmapWriteData(intIdx).BitmapData.Value.ToString

                                    ' Display separators (hyphens and spaces) are stripped from
                                    ' the cell text before it seeds the dialog.
                                    Dim strInputValue As String = .Cells(iRowIdx, iColIdx).Value.ToString.Replace("-", "").Replace(" ", "") '20140402追加

                                    frmNewWin.PIdx = PIdx
                                    frmNewWin.SIdx = SIdx
                                    frmNewWin.SetDecimal(strInputValue, False)
                                    ' Two bytes share a grid row, in columns 0-7 and 8-15, so the
                                    ' header word is read from header column 0 or column 8 to
                                    ' match the half that was clicked.
                                    If e.Column < 8 Then '@@@20150702
                                        frmNewWin.SetHeaderWord(CType(.ColumnHeader.Cells(0, 0).Value, String)) '@@@20150702 Mod
                                    Else '@@@20150702
                                        frmNewWin.SetHeaderWord(CType(.ColumnHeader.Cells(0, 8).Value, String)) '@@@20150702 Mod
                                    End If '@@@20150702

                                    If frmNewWin.ShowDialog() = Windows.Forms.DialogResult.OK Then
                                        Dim strData As String = frmNewWin.GetDecimal()
                                        ' Splicing rule: when the stored text is empty it becomes
                                        ' the single new character; a byte number one past the end
                                        ' appends; a byte number further past the end records
                                        ' nothing. Otherwise the character at that byte is
                                        ' replaced, so "ABC" with byte 2 set to "x" becomes "AxC".
                                        If strTextData = "" Then
                                            blnChangeFlag(intIdx) = True
                                            ' The dialog returns a decimal string, which is turned
                                            ' into the character with that code.
                                            strChangeData(intIdx) = Chr(System.Convert.ToInt32(strData))
                                        ElseIf intOldColIdx > strTextData.Length Then '@@@20140304
                                            ' A gap between the stored text and the clicked byte
                                            ' leaves the change unrecorded and the flag untouched.
                                            If intOldColIdx = strTextData.Length + 1 Then
                                                blnChangeFlag(intIdx) = True
                                                strChangeData(intIdx) = strTextData & Chr(System.Convert.ToInt32(strData))
                                            End If
                                        Else '@@@20140304

                                            ' ''@@@20140304↓
                                            blnChangeFlag(intIdx) = True
                                            ' Byte 1 keeps everything after the first character,
                                            ' the last byte keeps everything before it, and a
                                            ' middle byte keeps both sides.
                                            If intOldColIdx = 1 Then
                                                strChangeData(intIdx) = Chr(System.Convert.ToInt32(strData)) & strTextData.Substring(intOldColIdx)
                                            ElseIf intOldColIdx = strTextData.Length Then
                                                strChangeData(intIdx) = strTextData.Substring(0, intOldColIdx - 1) & Chr(System.Convert.ToInt32(strData))
                                            Else
                                                strChangeData(intIdx) = strTextData.Substring(0, intOldColIdx - 1) & Chr(System.Convert.ToInt32(strData)) & strTextData.Substring(intOldColIdx)
                                            End If
                                            ' ''@@@20140304↑
                                        End If
                                    End If
                                    ' The dialog is disposed whether or not it returned OK.
                                    frmNewWin.Dispose()
                                    ' blnFind tells the code after the loop not to fall through to
                                    ' the single-bit toggle.
                                    blnFind = True
                                    Exit For
                                End If

                                ' DataType 2 and 3 entries occupy only their own cell, so the
                                ' clicked cell must match the entry's row and column exactly.
                                If BitmapWriteData(intIdx).BitmapData.DataType = 2 Or _
                                    BitmapWriteData(intIdx).BitmapData.DataType = 3 Then

                                    If iActiveCol = BitmapWriteData(intIdx).iCol And iActiveRow = BitmapWriteData(intIdx).iRow Then
                                        '書込み位置が合っている場合
                                        If CheckDateTypeAddr(BitmapWriteData(intIdx).BitmapData.RegisterType, BitmapWriteData(intIdx).BitmapData.Address) = True Then

                                            'IP Address登録

                                            Dim frmNewWin As New frmIOManualOutput3

                                            ' In binary mode a three-part value is shown on three
                                            ' lines (see fieldbusDateOnlyDisp), so the cell text
                                            ' is split on CRLF to recover the three fields.
                                            Dim strInputValue As String = .Cells(iActiveRow, iActiveCol).Value.ToString.Replace("-", "").Replace(" ", "")

                                            Dim arrInputValue() As String = Split(strInputValue, vbCrLf) '文字列を分割する
                                            frmNewWin.PIdx = PIdx
                                            frmNewWin.SIdx = SIdx
                                            Dim intIdx2 As Integer
                                            ' Fields 0 to 2 fill the dialog's three inputs in
                                            ' order.
                                            For intIdx2 = 0 To 2
                                                frmNewWin.SetDecimal(arrInputValue(intIdx2), intIdx2, False)
                                            Next intIdx2

                                            If frmNewWin.ShowDialog() = Windows.Forms.DialogResult.OK Then
                                                '値がある場合

                                                Dim arrOutputStrValue(2) As String
                                                Dim intLongValue As ULong

                                                ' Each returned field is parsed as an unsigned
                                                ' number and stored in three consecutive
                                                ' strChangeData slots starting at this entry's
                                                ' index; only this entry's change flag is set.
                                                For intIdx2 = 0 To 2
                                                    arrOutputStrValue(intIdx2) = frmNewWin.GetDecimal(intIdx2)
                                                    intLongValue = CType(ULong.Parse(arrOutputStrValue(intIdx2)), ULong)
                                                    strChangeData(intIdx + intIdx2) = intLongValue.ToString
                                                Next
                                                blnChangeFlag(intIdx) = True

                                            End If
                                            frmNewWin.Dispose()
                                        Else
                                            ' A plain 16- or 32-bit value is edited through the
                                            ' single-value dialog.
                                            Dim frmNewWin As New frmIOManualOutput2

                                            Dim strInputValue As String = .Cells(iActiveRow, iActiveCol).Value.ToString.Replace("-", "").Replace(" ", "")

                                            frmNewWin.PIdx = PIdx
                                            frmNewWin.SIdx = SIdx
                                            frmNewWin.SetDecimal(strInputValue, False)

                                            If frmNewWin.ShowDialog() = Windows.Forms.DialogResult.OK Then
                                                Dim strData As String = frmNewWin.GetDecimal()
                                                blnChangeFlag(intIdx) = True
                                                Dim lngValue As ULong = ULong.Parse(strData)
                                                ' DataType 2 stores the number unchanged.
                                                If BitmapWriteData(intIdx).BitmapData.DataType = 2 Then
                                                    strChangeData(intIdx) = lngValue.ToString
                                                ElseIf BitmapWriteData(intIdx).BitmapData.DataType = 3 Then
                                                    ' DataType 3 is split into 16-bit halves, with the
                                                    ' high word in this slot and the low word in the
                                                    ' next. For example, 70000 Mod 65536 = 4464 (low)
                                                    ' and 70000 \ 65536 = 1 (high), so the slots hold
                                                    ' "1" and "4464".
                                                    Dim dw1 As UInteger
                                                    Dim dw2 As UInteger
                                                    dw1 = CType((lngValue Mod (&HFFFFL + 1)).ToString, UInteger)
                                                    dw2 = CType((lngValue \ (&HFFFFL + 1)).ToString, UInteger)
                                                    strChangeData(intIdx + 1) = dw1.ToString
                                                    strChangeData(intIdx) = dw2.ToString
                                                End If
                                            End If
                                            frmNewWin.Dispose()
                                        End If
                                        blnFind = True
                                        Exit For
                                    End If

                                End If
                            End If

                        Next intIdx

                        ' A handled dialog ends the click here; otherwise execution continues to
                        ' the single-bit toggle.
                        If blnFind Then Exit Sub
                    End If
                End If
                ' Reached for unmatched cells in binary mode and for every click in the other
                ' display modes, provided OK is set.
                Call KyoseiSyuturyoku(e.Column, e.Row)
            End If
        End With
    End Sub
    '■フィールドバス信号(KZ)増速出力、強制出力
    Private Sub KyoseiSyuturyoku(ByVal iActiveCol As Integer, ByVal iActiveRow As Integer)
        ' Toggles a forced single-bit output for the given cell. The cell flips between lime (on)
        ' and white (off), and every BitmapWriteData entry on the same cell gets its change flag
        ' set, with "1" or "0" to match the new colour. It is shared by the click handler and the
        ' Enter/Space key handler.
        Dim iColIdx As Integer
        Dim iRowIdx As Integer
        Dim intSDCardWritePos As Integer

        iColIdx = iActiveCol
        iRowIdx = iActiveRow

        ' tblFieldbusIn uses the same row*16+col indexing as the bitmap entries; row 1, column 3
        ' is index 19.
        intSDCardWritePos = iRowIdx * 16 + iColIdx
        Dim d As System.UInt32 = tblFieldbusIn(intSDCardWritePos)
        Dim intControllerNo As Integer
        ' The top nibble of the table word is taken as the controller number.
        intControllerNo = CType((d >> 28) And &HF, Integer)       ' 機器NO

        ' Both tests read the top nibble: the cell is handled only when that nibble is zero, which
        ' also leaves bit 31 clear.
        If ((tblFieldbusIn(intSDCardWritePos) And &H80000000UI) <> &H80000000UI) And (intControllerNo = 0) Then '信号使用ありの場合

            With FpSpread_FieldbusIN

                Dim Model As DefaultSheetDataModel = CType(.Models.Data, DefaultSheetDataModel) '値の割り当てと取得に使用
                Dim StyleModel As DefaultSheetStyleModel = CType(.Models.Style, DefaultSheetStyleModel) 'スタイル(書式等)関連に使用

                ' The composite style is fetched so that only the background changes when it is
                ' written back as the cell's direct style.
                Dim styleInf As StyleInfo = StyleModel.GetCompositeInfo(iActiveRow, iActiveCol, 0, Nothing)

                ' Cells showing the no-display marker cannot be toggled.
                If .Cells(iActiveRow, iActiveCol).Value = m_strNoDisp(0) Then Exit Sub

                ' Toggling happens only while timerFlag is on; otherwise the call changes nothing.
                If timerFlag Then
                    ' The current background colour is the only record of the bit state here, with
                    ' lime meaning on.
                    If .Cells(iActiveRow, iActiveCol).BackColor = Color.Lime Then
                        styleInf.BackColor = Color.White
                    Else
                        styleInf.BackColor = Color.Lime
                    End If
                    StyleModel.SetDirectInfo(iActiveRow, iActiveCol, styleInf)

                    Dim intIdx As Integer
                    '■フィールドバス信号(KZ)
                    For intIdx = 0 To 99
                        If IsNothing(BitmapWriteData(intIdx).BitmapData) Then
                            Exit For
                        End If
                        If (iColIdx = BitmapWriteData(intIdx).iCol) And (iRowIdx = BitmapWriteData(intIdx).iRow) Then
                            blnChangeFlag(intIdx) = True
                            strChangeData(intIdx) = IIf(.Cells(iActiveRow, iActiveCol).BackColor = Color.Lime, "1", "0")
                        End If
                    Next intIdx
                End If
            End With

        End If

    End Sub
    ''' <summary>
    ''' Enter or Space on the input grid toggles the active cell as a forced bit, and Enter also
    ''' parses the cell text as an edited value. The text is captured before the toggle call, so
    ''' FieldbusINCellChange sees the text as it was when the key was pressed.
    ''' </summary>
    Private Sub FpSpreadFieldbusIN_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles FpSpreadFieldbusIN.KeyDown
        If e.KeyData = Windows.Forms.Keys.Return Or e.KeyData = Windows.Forms.Keys.Space Then
            With FpSpread_FieldbusIN
                Dim strWork As String = .ActiveCell.Text
                Call KyoseiSyuturyoku(.ActiveColumnIndex, .ActiveRowIndex)

                If e.KeyData = Windows.Forms.Keys.Return Then
                    FieldbusINCellChange(strWork)
                End If
            End With
        End If
    End Sub
    ''' <summary>
    ''' Parses text typed into the active input cell in the selected radix and records it in
    ''' strChangeData and blnChangeFlag for the matching BitmapWriteData entry. It runs only while
    ''' timerFlag is on and OK is selected. Input that is invalid or out of range ends processing
    ''' with nothing recorded for that entry.
    ''' </summary>
    Private Sub FieldbusINCellChange(ByVal strWork As String)
        If (timerFlag = True) And (Me.RadioButtonOK.Checked = True) Then
            Dim sKey As String = ""
            Dim sMsg As String = ""

            Dim iActiveCol As Integer
            Dim iActiveRow As Integer

            ''アクティブセルの行、列、及び編集を終了したセルの値の取得

            Dim iBitOffset As Integer

            With FpSpread_FieldbusIN
                iActiveCol = .ActiveColumnIndex
                iActiveRow = .ActiveRowIndex

                ' Despite its name, iColIdx is the entry index into BitmapWriteData, strChangeData
                ' and blnChangeFlag.
                For iColIdx As Integer = 0 To 99
                    If IsNothing(BitmapWriteData(iColIdx)) Then
                        Exit For
                    End If

                    If IsNothing(BitmapWriteData(iColIdx).BitmapData) Then
                        Exit For
                    End If

                    ' Uses the same packing and bit-31 test as the click handler.
                    Dim iRegData As UInt32 = System.Convert.ToUInt32(BitmapWriteData(iColIdx).BitmapData.DataType) << 28 And &HF0000000
                    iRegData += System.Convert.ToUInt32(BitmapWriteData(iColIdx).BitmapData.RegisterType) << 24 And &HF000000
                    iRegData += System.Convert.ToUInt32(BitmapWriteData(iColIdx).BitmapData.ByteNum) << 16 And &HFF0000
                    iRegData += System.Convert.ToUInt32(BitmapWriteData(iColIdx).BitmapData.Address)

                    If (iRegData And &H80000000UI) <> &H80000000UI Then
                        ' DataType 0 entries are blank and are never edited.
                        If BitmapWriteData(iColIdx).BitmapData.DataType = 0 Then
                            '空白
                        Else


                            '// *****************************************************************************************************************
                            '// 編集中の値を取得するための準備及び範囲指定書込み処理
                            '// *****************************************************************************************************************

                            If BitmapWriteData(iColIdx).BitmapData.DataType = 4 Then
                                Dim blnFound As Boolean = False
                                Dim intOldColIdx As Integer = 0
                                Dim iByteKosu As Integer = 0
                                Dim intColIdx As Integer = 0
                                Dim intRowIdx As Integer = 0
                                ' Byte strings are accepted from typing only outside binary mode;
                                ' in binary mode they are edited through the click dialog instead.
                                If Not Me.RadioButtonIn2.Checked Then
                                    ' Uses the same walk of one byte every 8 positions as the
                                    ' click handler, to find which byte of the string the active
                                    ' cell holds.
                                    Dim intSDCardWritePos As Integer = BitmapWriteData(iColIdx).iRow * 16 + BitmapWriteData(iColIdx).iCol
                                    iByteKosu = BitmapWriteData(iColIdx).BitmapData.ByteNum And BYTE_NUM_HEX '★ユーザースイッチのBYTE数を取得

                                    For iBitOffset = 1 To iByteKosu
                                        intColIdx = intSDCardWritePos Mod 16        '列インデックスの取得
                                        intRowIdx = intSDCardWritePos \ 16          '行インデックスの取得

                                        If iActiveCol = intColIdx And iActiveRow = intRowIdx Then
                                            blnFound = True
                                            intOldColIdx = iBitOffset
                                            Exit For
                                        End If
                                        intSDCardWritePos = intSDCardWritePos + 8 '8ビット加算する。
                                    Next

                                    If blnFound Then '選択したセルと同じセルの設定があった場合
                                        Dim intInputValue As Integer
                                        Dim strTextData As String = BitmapWriteData(iColIdx).BitmapData.Value.ToString
                                        Dim blnErrCheck As Boolean = False
                                        Dim strKey As String

                                        ' Decimal: the text must convert to a value from 1 to 255,
                                        ' which becomes one character, so "65" gives Chr(65), "A".
                                        ' A value of 0, or one above 255, ends the handler.
                                        If Me.RadioButtonIn10.Checked Then
                                            Try
                                                intInputValue = System.Convert.ToInt32(strWork)
                                            Catch ex As Exception
                                                blnErrCheck = True
                                            End Try

                                            If blnErrCheck Then Exit Sub

                                            If intInputValue >= 1 And intInputValue <= 255 Then
                                                strKey = Chr(intInputValue)
                                            Else
                                                Exit Sub
                                            End If

                                        ElseIf Me.RadioButtonIn16.Checked Then
                                            ' Hex: the hex marker m_strHexWord(0) is stripped
                                            ' before base-16 parsing, so "41" with the marker
                                            ' gives 65.
                                            strWork = strWork.Replace(m_strHexWord(0), "")
                                            Try
                                                intInputValue = System.Convert.ToInt32(strWork, 16)
                                            Catch ex As Exception
                                                blnErrCheck = True
                                            End Try

                                            If blnErrCheck Then Exit Sub

                                            If intInputValue >= 1 And intInputValue <= 255 Then
                                                strKey = Chr(intInputValue)
                                            Else
                                                Exit Sub
                                            End If

                                        ElseIf Me.RadioButtonInAscii.Checked Then
                                            Try
                                                ' ASCII: Asc takes the code of the first character;
                                                ' empty text throws and is rejected through the
                                                ' error flag.
                                                intInputValue = Asc(strWork)

                                            Catch ex As Exception
                                                blnErrCheck = True
                                            End Try

                                            If blnErrCheck Then Exit Sub

                                            If intInputValue >= 1 And intInputValue <= 255 Then
                                                strKey = Chr(intInputValue)
                                            Else
                                                Exit Sub
                                            End If

                                        End If

                                        ' Applies the same splicing rule as the click handler: set
                                        ' when empty, append one past the end, ignore a gap,
                                        ' otherwise replace the character at that byte.
                                        If strTextData = "" Then
                                            blnChangeFlag(iColIdx) = True
                                            strChangeData(iColIdx) = strKey
                                        ElseIf intOldColIdx > strTextData.Length Then
                                            If intOldColIdx = strTextData.Length + 1 Then
                                                blnChangeFlag(iColIdx) = True
                                                strChangeData(iColIdx) = strTextData & strKey
                                            End If
                                        Else
                                            blnChangeFlag(iColIdx) = True
                                            If intOldColIdx = 1 Then
                                                strChangeData(iColIdx) = strKey & strTextData.Substring(intOldColIdx)
                                            ElseIf intOldColIdx = strTextData.Length Then
                                                strChangeData(iColIdx) = strTextData.Substring(0, intOldColIdx - 1) & strKey
                                            Else
                                                strChangeData(iColIdx) = strTextData.Substring(0, intOldColIdx - 1) & strKey & strTextData.Substring(intOldColIdx)
                                            End If
                                        End If
                                    End If
                                End If
                            Else '固定出力以外の場合

                                ' Other data types sit in a single cell, so only an entry at the
                                ' active cell is edited; the loop ends once that entry is handled
                                ' or rejected.
                                Dim iColIdx2 As Integer = BitmapWriteData(iColIdx).iCol
                                Dim iRowIdx2 As Integer = BitmapWriteData(iColIdx).iRow

                                If .ActiveColumnIndex = iColIdx2 And .ActiveRowIndex = iRowIdx2 Then

                                    Dim blnErrCheck As Boolean

                                    If CheckDateTypeAddr(BitmapWriteData(iColIdx).BitmapData.RegisterType, BitmapWriteData(iColIdx).BitmapData.Address) = True Then
                                        'IP Address

                                        Dim arrWork() As String
                                        ' Outside binary mode a three-part value is shown
                                        ' space-separated, so exactly three space-separated fields
                                        ' are required (UBound 2). Any other count ends the loop
                                        ' with nothing recorded.
                                        arrWork = Split(strWork, " ")

                                        If UBound(arrWork) <> 2 Then
                                            Exit For
                                        Else

                                            Dim iChk1 As Integer
                                            ' In hex mode the hex marker is removed from each
                                            ' field before parsing.
                                            If Me.RadioButtonIn16.Checked Then
                                                For iChk As Integer = 0 To UBound(arrWork)
                                                    arrWork(iChk) = arrWork(iChk).Replace(m_strHexWord(0), "")
                                                Next
                                            End If

                                            blnErrCheck = False
                                            For iChk1 = 0 To UBound(arrWork)

                                                Dim strWork2 As String
                                                strWork2 = arrWork(iChk1)
                                                Dim desNo As UShort  ' As Integer
                                                Try
                                                    ' Each field must parse as an unsigned 16-bit number
                                                    ' in decimal or hex, while binary or ASCII mode
                                                    ' rejects the input. Fields stored before a failing
                                                    ' one stay in strChangeData, but the change flag is
                                                    ' set only when all three succeed.
                                                    If Me.RadioButtonIn10.Checked Then
                                                        desNo = CType(UInt16.Parse(strWork2), UInt16)
                                                    ElseIf Me.RadioButtonIn16.Checked Then
                                                        desNo = CType(System.Convert.ToUInt16(strWork2, 16), UInt16)
                                                    Else
                                                        blnErrCheck = True
                                                    End If
                                                Catch ex As Exception
                                                    blnErrCheck = True
                                                End Try

                                                If blnErrCheck Then Exit For
                                                strChangeData(iColIdx + iChk1) = desNo.ToString
                                            Next iChk1
                                            If blnErrCheck Then Exit For
                                        End If
                                        blnChangeFlag(iColIdx) = True
                                    Else
                                        Dim strWork2 As String
                                        strWork2 = strWork

                                        Dim blnErrCheck2 As Boolean = False
                                        Dim desNo As UInt64
                                        Try
                                            ' Binary: the spaces and hyphens used as display
                                            ' separators are removed before base-2 parsing, so
                                            ' "00000001-00000000" gives 256.
                                            If Me.RadioButtonIn2.Checked Then
                                                strWork2 = strWork2.Replace(" ", "")
                                                strWork2 = strWork2.Replace("-", "")
                                                desNo = CType(System.Convert.ToInt64(strWork2, 2), UInt64)
                                            ElseIf Me.RadioButtonIn10.Checked Then
                                                desNo = CType(ULong.Parse(strWork2), UInt64)
                                            ElseIf Me.RadioButtonIn16.Checked Then

                                                ' Hex accepts an optional 0x or 0X prefix.
                                                strWork2 = strWork2.Replace("0X", "")
                                                strWork2 = strWork2.Replace("0x", "")
                                                desNo = CType(System.Convert.ToInt64(strWork2, 16), UInt64)
                                            ElseIf Me.RadioButtonInAscii.Checked Then '@@@20140508
                                                blnErrCheck2 = True
                                            End If
                                            ' Range check by type: DataType 2 allows up to 65535
                                            ' and DataType 3 up to 4294967295. A negative Int64
                                            ' result fails the UInt64 conversion and is caught as
                                            ' an error.
                                            If BitmapWriteData(iColIdx).BitmapData.DataType = 2 Then
                                                If desNo > &HFFFFL Then
                                                    blnErrCheck2 = True
                                                End If
                                            ElseIf BitmapWriteData(iColIdx).BitmapData.DataType = 3 Then
                                                If desNo > &HFFFFFFFFL Then
                                                    blnErrCheck2 = True
                                                End If
                                            End If
                                        Catch ex As Exception
                                            blnErrCheck2 = True
                                        End Try
                                        If blnErrCheck2 Then
                                            Exit For
                                        End If
                                        blnChangeFlag(iColIdx) = True
                                        ' The storage layout matches the click handler: DataType 2
                                        ' as one decimal string, DataType 3 as a high word in this
                                        ' slot and a low word in the next.
                                        If BitmapWriteData(iColIdx).BitmapData.DataType = 2 Then
                                            strChangeData(iColIdx) = desNo.ToString
                                        ElseIf BitmapWriteData(iColIdx).BitmapData.DataType = 3 Then  '@@@20140528
                                            Dim dw1 As UShort
                                            Dim dw2 As UShort
                                            dw1 = CType((desNo Mod (&HFFFFL + 1)).ToString, UShort)
                                            dw2 = CType((desNo \ (&HFFFFL + 1)).ToString, UShort)
                                            strChangeData(iColIdx + 1) = dw1.ToString
                                            strChangeData(iColIdx) = dw2.ToString
                                        End If
                                    End If
                                    ' The active cell matched this entry, so no later entry is
                                    ' considered.
                                    Exit For
                                End If
                            End If
                        End If
                    End If
                Next
            End With

        End If
    End Sub

    ''' <summary>
    ''' Returns True when typInpData contains an entry with iFlag 8 and the given register type and
    ''' address. The click and edit handlers treat such entries as three-part values. The scan stops
    ''' at the first entry whose sName is Nothing, and it returns False when nothing matches.
    ''' </summary>
    Private Function CheckDateTypeAddr(ByVal iRegisterType As Integer, ByVal lngAddr As Long) As Boolean
        Dim blnFind As Boolean = False
        Dim intIdx As Integer
        '■フィールドバス信号(KZ)
        For intIdx = 0 To UBound(typInpData)
            If IsNothing(typInpData(intIdx).sName) Then
                Exit For
            End If

            If typInpData(intIdx).iFlag = 8 And _
                iRegisterType = typInpData(intIdx).iReg And lngAddr = typInpData(intIdx).lAdr Then
                blnFind = True
                Exit For
            End If
        Next intIdx
        Return blnFind
    End Function

    ''' <summary>
    ''' CheckedChanged fires both for the button being cleared and for the one being set; testing
    ''' Checked redraws the input grid once per switch, and only while timerFlag is off.
    ''' </summary>
    Private Sub RadioButtonIn2_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButtonIn2.CheckedChanged
        If timerFlag = False And RadioButtonIn2.Checked Then
            '■フィールドバス信号(KZ)
            fieldbusInDisp(hnrFieldbus)
        End If
    End Sub

    Private Sub RadioButtonIn10_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButtonIn10.CheckedChanged
        If timerFlag = False And RadioButtonIn10.Checked Then
            '■フィールドバス信号(KZ)
            fieldbusInDisp(hnrFieldbus)
        End If
    End Sub

    Private Sub RadioButtonIn16_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButtonIn16.CheckedChanged
        If timerFlag = False And RadioButtonIn16.Checked Then
            '■フィールドバス信号(KZ)
            fieldbusInDisp(hnrFieldbus)
        End If

    End Sub

    Private Sub RadioButtonInAscii_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButtonInAscii.CheckedChanged
        If timerFlag = False And RadioButtonInAscii.Checked = True Then
            '■フィールドバス信号(KZ)
            fieldbusInDisp(hnrFieldbus)
        End If
    End Sub

    ''' <summary>
    ''' Follows the same pattern for the output grid, which is redrawn with fieldbusOutDisp.
    ''' </summary>
    Private Sub RadioButtonOut2_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButtonOut2.CheckedChanged
        If timerFlag = False And RadioButtonOut2.Checked Then
            '■フィールドバス信号(KZ)
            fieldbusOutDisp(hnrFieldbus)
        End If

    End Sub

    Private Sub RadioButtonOut10_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButtonOut10.CheckedChanged
        If timerFlag = False And RadioButtonOut10.Checked Then
            '■フィールドバス信号(KZ)
            fieldbusOutDisp(hnrFieldbus)
        End If

    End Sub

    Private Sub RadioButtonOut16_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButtonOut16.CheckedChanged
        If timerFlag = False And RadioButtonOut16.Checked Then
            '■フィールドバス信号(KZ)
            fieldbusOutDisp(hnrFieldbus)
        End If

    End Sub

    Private Sub RadioButtonOutAscii_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButtonOutAscii.CheckedChanged
        If timerFlag = False And RadioButtonOutAscii.Checked Then
            '■フィールドバス信号(KZ)
            fieldbusOutDisp(hnrFieldbus)
        End If

    End Sub

    ''' <summary>
    ''' Draws a three-part value as a name cell at iCol, merged over 3 rows by 4 columns, and a
    ''' value cell at iCol+4, merged over 3 rows by 12 columns. An intInOutFlag of 0 reads the input
    ''' radix buttons; any other value reads the output ones and is passed on to the formatter.
    ''' </summary>
    Private Sub fieldbusDateOnlyDisp(ByVal strName As String, ByVal sht As SheetView, ByVal iCol As Integer, ByVal iRow As Integer, ByVal intInOutFlag As Integer, ByRef fieldbusDate1 As Hnr2K.mbFieldBus.FieldbusBitMapEntity, ByRef fieldbusDate2 As Hnr2K.mbFieldBus.FieldbusBitMapEntity, ByRef fieldbusDate3 As Hnr2K.mbFieldBus.FieldbusBitMapEntity)
        Dim BoolBit2 As Boolean '
        Dim BoolBit10 As Boolean '
        Dim BoolBitAscii As Boolean '
        Dim intInputTmp As Integer
        Dim studyDate1 As String = ""
        Dim studyDate2 As String = ""
        Dim studyDate3 As String = ""

        With sht

            Dim Model As DefaultSheetDataModel = CType(.Models.Data, DefaultSheetDataModel) '値の割り当てと取得に使用
            Dim StyleModel As DefaultSheetStyleModel = CType(.Models.Style, DefaultSheetStyleModel) 'スタイル(書式等)関連に使用

            Dim span As DefaultSheetSpanModel = CType(.Models.Span, DefaultSheetSpanModel) 'セル結合関連に使用 
            Model.SetValue(iRow, iCol, strName)
            span.Add(iRow, iCol, 3, 4)


            ' The value cell's composite style is made unfocusable and locked, then applied to the
            ' name cell at iCol.
            Dim styleInf As StyleInfo = StyleModel.GetCompositeInfo(iRow, iCol + 4, 0, Nothing)
            styleInf.CanFocus = False
            styleInf.Locked = Not styleInf.CanFocus

            StyleModel.SetDirectInfo(iRow, iCol, styleInf)
            span.Add(iRow, iCol + 4, 3, 12)

            If intInOutFlag = 0 Then
                BoolBit2 = Me.RadioButtonIn2.Checked
                BoolBit10 = Me.RadioButtonIn10.Checked
                BoolBitAscii = Me.RadioButtonInAscii.Checked
            Else
                BoolBit2 = Me.RadioButtonOut2.Checked
                BoolBit10 = Me.RadioButtonOut10.Checked
                BoolBitAscii = Me.RadioButtonOutAscii.Checked
            End If

            ' ASCII mode shows the no-display marker instead of numbers.
            If BoolBitAscii Then
                Model.SetValue(iRow, iCol + 4, CType(m_strNoDisp(0), String))
            Else
                ' The first part is always formatted through ChangeSelectDataFormatValue according
                ' to its data type.
                intInputTmp = System.Convert.ToInt32(fieldbusDate1.Value)
                studyDate1 = ChangeSelectDataFormatValue(intInputTmp, fieldbusDate1.DataType, intInOutFlag)

                intInputTmp = System.Convert.ToInt32(fieldbusDate2.Value)
                ' In decimal mode the second and third parts are shown as plain decimal; otherwise
                ' they are formatted like the first. BoolBitAscii is always False at this point.
                If BoolBit10 Or BoolBitAscii Then
                    studyDate2 = intInputTmp.ToString
                Else
                    studyDate2 = ChangeSelectDataFormatValue(intInputTmp, fieldbusDate2.DataType, intInOutFlag)
                End If

                intInputTmp = System.Convert.ToInt32(fieldbusDate3.Value)
                If BoolBit10 Or BoolBitAscii Then
                    studyDate3 = intInputTmp.ToString
                Else
                    studyDate3 = ChangeSelectDataFormatValue(intInputTmp, fieldbusDate3.DataType, intInOutFlag)
                End If

                ' Binary mode stacks the three parts on separate lines to fill the 3-row span, and
                ' the other modes use spaces. The click handler splits on CRLF and the typed-edit
                ' handler on spaces to recover the parts.
                If BoolBit2 Then
                    Model.SetValue(iRow, iCol + 4, studyDate1 & vbCrLf & studyDate2 & vbCrLf & studyDate3)
                Else
                    Model.SetValue(iRow, iCol + 4, studyDate1 & " " & studyDate2 & " " & studyDate3)
                End If
            End If
        End With
    End Sub

    ''' <summary>
    ''' Output-grid version of the three-part display. It always follows the output radix buttons
    ''' and locks the value cell at iCol+4 itself. It formats the first part with
    ''' ChangeSelectDataFormatValueFieldbusOut, which also receives the register type, the address
    ''' and GL_System.Project(PIdx).Spindle(SIdx).
    ''' </summary>
    Private Sub fieldbusOutDateOnlyDisp(ByVal strName As String, ByVal sht As SheetView, ByVal iCol As Integer, ByVal iRow As Integer, ByRef fieldbusDate1 As Hnr2K.mbFieldBus.FieldbusBitMapEntity, ByRef fieldbusDate2 As Hnr2K.mbFieldBus.FieldbusBitMapEntity, ByRef fieldbusDate3 As Hnr2K.mbFieldBus.FieldbusBitMapEntity)
        Dim intInputTmp As Integer
        Dim studyDate1 As String = ""
        Dim studyDate2 As String = ""
        Dim studyDate3 As String = ""

        With sht

            Dim Model As DefaultSheetDataModel = CType(.Models.Data, DefaultSheetDataModel) '値の割り当てと取得に使用
            Dim StyleModel As DefaultSheetStyleModel = CType(.Models.Style, DefaultSheetStyleModel) 'スタイル(書式等)関連に使用

            Dim span As DefaultSheetSpanModel = CType(.Models.Span, DefaultSheetSpanModel) 'セル結合関連に使用 
            Model.SetValue(iRow, iCol, strName)
            span.Add(iRow, iCol, 3, 4)

            Dim styleInf As StyleInfo = StyleModel.GetCompositeInfo(iRow, iCol + 4, 0, Nothing)
            styleInf.CanFocus = False
            styleInf.Locked = Not styleInf.CanFocus

            StyleModel.SetDirectInfo(iRow, iCol + 4, styleInf)
            span.Add(iRow, iCol + 4, 3, 12)

            If RadioButtonOutAscii.Checked Then
                Model.SetValue(iRow, iCol + 4, CType(m_strNoDisp(0), String))
            Else
                intInputTmp = System.Convert.ToInt32(fieldbusDate1.Value)
                studyDate1 = ChangeSelectDataFormatValueFieldbusOut(intInputTmp, fieldbusDate1.DataType, fieldbusDate1.RegisterType, fieldbusDate1.Address, GL_System.Project(PIdx).Spindle(SIdx))

                intInputTmp = System.Convert.ToInt32(fieldbusDate2.Value)
                If RadioButtonOut10.Checked Or RadioButtonOutAscii.Checked Then
                    studyDate2 = intInputTmp.ToString
                Else
                    ' The second and third parts use the shared formatter with flag 1, the output
                    ' setting also used by fieldbusDateOnlyDisp when intInOutFlag is not 0.
                    studyDate2 = ChangeSelectDataFormatValue(intInputTmp, fieldbusDate2.DataType, 1)
                End If

                intInputTmp = System.Convert.ToInt32(fieldbusDate3.Value)
                If RadioButtonOut10.Checked Or RadioButtonOutAscii.Checked Then
                    studyDate3 = intInputTmp.ToString
                Else
                    studyDate3 = ChangeSelectDataFormatValue(intInputTmp, fieldbusDate3.DataType, 1)
                End If

                ' Joins the parts with line breaks or spaces, the same way as the input version.
                If RadioButtonOut2.Checked Then
                    Model.SetValue(iRow, iCol + 4, studyDate1 & vbCrLf & studyDate2 & vbCrLf & studyDate3)
                Else
                    Model.SetValue(iRow, iCol + 4, studyDate1 & " " & studyDate2 & " " & studyDate3)
                End If
            End If
        End With
    End Sub

End Class
