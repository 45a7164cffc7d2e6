' Shows the fieldbus input and output maps of the manual I/O form on two FarPoint Spread sheets,
' one cell per bit with 16 bits to a sheet row. Each display routine first splits the word array
' read for its direction (m_resultInputArr or m_resultOutputArr) into a byte array, high byte
' first. It then walks the map list entry by entry, naming each cell and writing its value as a
' coloured bit, a bold value in a merged cell, a date block or a run of characters. The input side
' tracks position as one running bit offset, while the output side keeps a list index, a byte
' index and a row and column pair, which SetCharData advances for character runs. Both routines
' suspend sheet layout while painting and resume it on every way out, and a mapping that runs past
' the sheet shows message 66 or 67 and stops painting.
Option Strict Off
Option Explicit On

Partial Public Class frmIOManualOutput
    Inherits System.Windows.Forms.Form

    'Field bus
#Region "Field bus Display"
    ''' <summary>
    ''' Paints FpSpread_FieldbusIN from hnrFieldbus.InpMapList. iRow is a running bit offset, not a
    ''' sheet row: the cell column is iRow Mod 16 and the row is iRow \ 16. Bit entries advance it
    ''' by 1, bytes and characters by 8, words by 16, floats by 32 and a date triple by 48. Each
    ''' entry's computed cell is also kept in BitmapWriteData(i).iCol and iRow, with 4 added to the
    ''' column for non-bit types, where the merged value cell starts four columns after the name
    ''' cell.
    ''' </summary>
    Private Sub fieldbusInDisp(ByRef hnrFieldbus As Hnr2K.mbFieldBus)
        Dim i As Integer
        Dim iRow As Integer = 0         'Position in the data table
        Dim idx As Integer = 0          'Display column
        Dim j As Integer
        Dim ipt As Integer
        Dim al As Integer = 0           'Display row

        ' With no map or no read result there is nothing to paint, and the sheet keeps its
        ' previous contents.
        If hnrFieldbus Is Nothing Then Exit Sub
        If m_resultInputArr Is Nothing Then Exit Sub

        'm_resultArrの配列数（ワード配列での数）を取得する。
        'Fieldbusは入力データのみの群と出力データのみの群（スレープデバイス）がある。
        'この場合は、IN/OUTとは関係なく信号が出力されているのでIN/OUTに限らずデータを
        'バイト配列に格納する。
        Dim m_resultInputArrNum As Integer = UBound(m_resultInputArr)

        Dim ix As Integer
        Dim FieldbusValue As Long
        Dim str As String
        Dim ReadFbSelData As String
        Dim model As FarPoint.Win.Spread.Model.DefaultSheetDataModel
        Dim spanModel As FarPoint.Win.Spread.Model.DefaultSheetSpanModel
        Dim styleModel As FarPoint.Win.Spread.Model.DefaultSheetStyleModel
        Dim myStyle As FarPoint.Win.Spread.StyleInfo
        Dim iCount As Integer
        Dim iByteCnt As Integer
        Dim tmp As String

        ' UBound gives the highest index, for example 4 for five words; each converted word i
        ' fills bytes 2i and 2i+1. With UBound 0 the byte array is not rebuilt and keeps whatever
        ' it held before.
        If m_resultInputArrNum > 0 Then
            ' Sized from UBound, so the array has m_resultInputArrNum * 2 + 1 slots.
            ReDim intInpByteArray(m_resultInputArrNum * 2)

            For i = 0 To m_resultInputArrNum - 1
                ' High byte first: a word &H1234 puts &H12 at the even index and &H34 at the odd
                ' one.
                intInpByteArray(i * 2) = CUShort(m_resultInputArr(i) >> 8)
                intInpByteArray(i * 2 + 1) = m_resultInputArr(i) And &HFF
            Next
        End If

        'データのクリア処理
        For i = 0 To hnrFieldbus.InpMapList.Count - 1
            ' Resets each BitmapWriteData slot, binds it to the matching map entity and empties
            ' its Value, so entries that are not refilled read as blank, which the TryParse paths
            ' below treat as 0. BitmapWriteData must have at least InpMapList.Count slots.
            Me.BitmapWriteData(i).Init()
            BitmapWriteData(i).BitmapData = DirectCast(hnrFieldbus.InpMapList(i), Hnr2K.mbFieldBus.FieldbusBitMapEntity)
            BitmapWriteData(i).BitmapData.Value = ""
        Next

        ix = 0
        ' Nothing in this method changes ix, so the loop only ends when EditFieldbusInValue moves
        ' it past the last entry or the byte array is missing; ipt is still 0 here.
        While hnrFieldbus.InpMapList.Count > ix
            ' Leaves the sheet untouched when intInpByteArray has not been allocated.
            If intInpByteArray Is Nothing Then Exit Sub
            'value edit
            EditFieldbusInValue(ipt, ix)
        End While

        If Not hnrFieldbus.InpMapList Is Nothing And Not m_resultInputArr Is Nothing Then

            '--- FieldBus Inputデータ表示 ---
            With FpSpread_FieldbusIN
                model = DirectCast(.Models.Data, FarPoint.Win.Spread.Model.DefaultSheetDataModel)
                styleModel = CType(.Models.Style, FarPoint.Win.Spread.Model.DefaultSheetStyleModel)
                spanModel = CType(.Models.Span, FarPoint.Win.Spread.Model.DefaultSheetSpanModel)

                ' Layout stays suspended for the whole repaint. Every exit from the painting loop
                ' must reach a ResumeLayout, which is why the character branch calls it itself
                ' before Exit Sub.
                .FpSpread.SuspendLayout()
                ipt = 0

                ' All 1008 slots start at &H80000000 so that slots not rewritten read as tags.
                ' Each entry then overwrites only the slot at its own bit offset.
                For i = 0 To 1007
                    tblFieldbusIn(i) = &H80000000UI
                Next

                For i = 0 To hnrFieldbus.InpMapList.Count - 1
                    FieldbusValue = 0
                    str = ""

                    'データの種類をデータテーブル(tblFieldbusIn)に設定する。
                    tblFieldbusIn(iRow) = System.Convert.ToUInt32(BitmapWriteData(i).BitmapData.DataType) << 28 And &HF0000000
                    ' Packs the entry into one 32-bit word: DataType in bits 28-31, RegisterType
                    ' in 24-27, ByteNum in 16-23 and Address added into the low bits. The first
                    ' line assigns rather than adds, so it replaces the sentinel. Example:
                    ' DataType 1, RegisterType 2, ByteNum 4, Address 10 give &H1204000A.
                    tblFieldbusIn(iRow) += System.Convert.ToUInt32(BitmapWriteData(i).BitmapData.RegisterType) << 24 And &HF000000
                    'バイト番号の設定
                    tblFieldbusIn(iRow) += System.Convert.ToUInt32(BitmapWriteData(i).BitmapData.ByteNum) << 16 And &HFF0000
                    tblFieldbusIn(iRow) += System.Convert.ToUInt32(BitmapWriteData(i).BitmapData.Address)   'Register address settings

                    'タグか値かの判別
                    If (tblFieldbusIn(iRow) And &H80000000UI) = &H80000000UI Then

                        ' Bit 31 is set only when DataType is 8 or more. Such tag entries are not
                        ' painted; they only record their cell and reserve space by the size in
                        ' DataType's low three bits. Example: DataType 9 means a 1-byte tag and
                        ' advances the offset by 8.
                        BitmapWriteData(i).iCol = iRow Mod 16
                        BitmapWriteData(i).iRow = iRow \ 16

                        ' Only the low three bits choose the size, because bit 3 of DataType is
                        ' the tag marker. Sizes other than 0, 1 and 2 leave the offset unchanged.
                        Select Case (CUInt((tblFieldbusIn(iRow) >> 28)) And &H7)
                            Case 0      'Bitデータ
                                iRow += 1
                            Case 1      '1byte
                                iRow += 8
                            Case 2      '2byte
                                iRow += 16
                        End Select

                    Else
                        '値
                        idx = iRow Mod 16
                        ' Example: bit offset 40 puts the name cell at column 8 of sheet row 2.
                        al = iRow \ 16

                        ' Checked against the sheet's own size before any painting. On overflow
                        ' timerFlag is cleared and message 66 is shown. Exit For still reaches the
                        ' ResumeLayout after the loop, and cells already painted stay.
                        If idx >= .ColumnCount Or al >= .RowCount Then
                            If timerFlag Then
                                timerFlag = False
                            End If
                            Call gMsgOut(66, "")    'Fieldbus input mapping range over
                            Exit For
                        End If

                        'データタイプにより表示項目を設定する。
                        Select Case BitmapWriteData(i).BitmapData.DataType
                            ' DataType is 0 to 7 here because bit 31 was clear. Only 0 to 4 have
                            ' cases, so types 5 to 7 paint nothing and do not move the offset.
                            Case 0      'Bitデータの場合

                                BitmapWriteData(i).iCol = iRow Mod 16
                                BitmapWriteData(i).iRow = iRow \ 16

                                Dim iBitSize As Integer = 0
                                ' The returned name decides whether the cell is painted at all. An
                                ' empty name skips painting, but the offset still advances, so
                                ' later entries keep their positions.
                                str = fieldbusInAddressNameEx(BitmapWriteData(i).BitmapData.RegisterType, _
                                                              BitmapWriteData(i).BitmapData.Address, _
                                                              iBitSize, _
                                                              0, _
                                                              0)

                                If str <> "" Then
                                    'Spliting sheet names
                                    fieldbusSheetSetName(FpSpread_FieldbusIN, idx, al, BitmapWriteData(i).BitmapData.DataType, str)

                                    ' Value is text. Anything that is not a whole number counts as
                                    ' 0, so only a value of exactly 1 lights the cell lime; every
                                    ' other value paints it white.
                                    If Not Long.TryParse(CType(BitmapWriteData(i).BitmapData.Value, String), FieldbusValue) Then
                                        FieldbusValue = 0
                                    End If
                                    myStyle = styleModel.GetCompositeInfo(al, idx, 0, Nothing)
                                    If FieldbusValue = 1 Then
                                        myStyle.BackColor = Color.Lime
                                    Else
                                        myStyle.BackColor = Color.White
                                    End If
                                    styleModel.SetDirectInfo(al, idx, myStyle)
                                End If
                                ' One bit takes one cell.
                                iRow += 1

                            Case 1      'データサイズが1byteのとき

                                ' For non-bit types the stored column is the value cell, four
                                ' columns right of the name cell at idx.
                                BitmapWriteData(i).iCol = iRow Mod 16 + 4
                                BitmapWriteData(i).iRow = iRow \ 16

                                Dim iCharSize As Integer = 0
                                str = fieldbusInAddressNameEx(BitmapWriteData(i).BitmapData.RegisterType, _
                                                              BitmapWriteData(i).BitmapData.Address, _
                                                              iCharSize, _
                                                              0, _
                                                              0)

                                If str <> "" Then
                                    'Spliting sheet names
                                    fieldbusSheetSetName(FpSpread_FieldbusIN, idx, al, BitmapWriteData(i).BitmapData.DataType, str)

                                    'Merges cells
                                    spanModel.Add(al, idx + 4, 1, 4)

                                    ' A one-byte value sits in a 1-row by 4-column merged cell at
                                    ' idx + 4. In ASCII mode the first no-display text is shown
                                    ' instead of the number.
                                    If RadioButtonInAscii.Checked Then
                                        model.SetValue(al, idx + 4, m_strNoDisp(0))
                                    Else
                                        If Not Long.TryParse(CType(BitmapWriteData(i).BitmapData.Value, String), FieldbusValue) Then
                                            FieldbusValue = 0
                                        End If
                                        ReadFbSelData = ChangeSelectDataFormatValue(FieldbusValue, BitmapWriteData(i).BitmapData.DataType, 0)
                                        model.SetValue(al, idx + 4, ReadFbSelData)
                                    End If

                                    myStyle = styleModel.GetCompositeInfo(al, idx + 4, 0, Nothing)
                                    ' Makes the cell's current composite font bold, keeping its
                                    ' family and size, and stores it as the cell's direct style.
                                    myStyle.Font = New Font(myStyle.Font.FontFamily, myStyle.Font.Size, FontStyle.Bold)
                                    styleModel.SetDirectInfo(al, idx + 4, myStyle)
                                End If
                                ' A byte covers eight bit cells, so two bytes share one sheet row.
                                iRow += 8

                            Case 2      'フィールドバス転送データが日付・時刻データのとき。

                                BitmapWriteData(i).iCol = iRow Mod 16 + 4
                                BitmapWriteData(i).iRow = iRow \ 16

                                ' iCount, passed to the name lookup, selects the layout. When it
                                ' is 8 this entry and the next two are shown together as a date
                                ' from column 0 of row al; otherwise the entry is a single word.
                                str = fieldbusInAddressNameEx(BitmapWriteData(i).BitmapData.RegisterType, _
                                                              BitmapWriteData(i).BitmapData.Address, _
                                                              iCount, _
                                                              0, _
                                                              0)

                                If str <> "" Then
                                    If iCount = 8 Then
                                        ' Needs BitmapWriteData(i + 1) and (i + 2) to hold the two
                                        ' partner entries of the date.
                                        fieldbusDateOnlyDisp(str, _
                                                             FpSpread_FieldbusIN, _
                                                             0, _
                                                             al, _
                                                             0, _
                                                             BitmapWriteData(i).BitmapData, _
                                                             BitmapWriteData(i + 1).BitmapData, _
                                                             BitmapWriteData(i + 2).BitmapData)
                                    Else
                                        str = fieldbusInAddressNameEx(BitmapWriteData(i).BitmapData.RegisterType, _
                                                                      BitmapWriteData(i).BitmapData.Address, _
                                                                      iCount, 0, 0)

                                        fieldbusSheetSetName(FpSpread_FieldbusIN, idx, al, BitmapWriteData(i).BitmapData.DataType, str)

                                        'Merges cells
                                        spanModel.Add(al, idx + 4, 1, 12)

                                        If RadioButtonInAscii.Checked Then
                                            model.SetValue(al, idx + 4, m_strNoDisp(0))
                                        Else
                                            ' Value must hold integer text here. Long.Parse throws
                                            ' on empty or non-numeric text, whereas the other
                                            ' branches fall back to 0.
                                            FieldbusValue = Long.Parse(CType(BitmapWriteData(i).BitmapData.Value, String))
                                            ReadFbSelData = ChangeSelectDataFormatValue(FieldbusValue, BitmapWriteData(i).BitmapData.DataType, 0)
                                            model.SetValue(al, idx + 4, ReadFbSelData)
                                        End If
                                    End If

                                    myStyle = styleModel.GetCompositeInfo(al, idx + 4, 0, Nothing)
                                    myStyle.Font = New Font(myStyle.Font.FontFamily, myStyle.Font.Size, FontStyle.Bold)
                                    styleModel.SetDirectInfo(al, idx + 4, myStyle)
                                End If

                                ' A date uses three map entries and three words. i += 2 moves the
                                ' For counter past the two partners (Next adds the third step),
                                ' and the offset jumps 48 bits, which is three sheet rows.
                                If iCount = 8 Then
                                    i += 2
                                    iRow += 48
                                Else
                                    iRow += 16
                                End If

                            Case 3      'フィールドバス転送データが浮動小数点のとき

                                BitmapWriteData(i).iCol = iRow Mod 16 + 4
                                BitmapWriteData(i).iRow = iRow \ 16

                                Dim iFloatSize As Integer = 0
                                str = fieldbusInAddressNameEx(BitmapWriteData(i).BitmapData.RegisterType, _
                                                              BitmapWriteData(i).BitmapData.Address, _
                                                              iFloatSize, _
                                                              0, _
                                                              0)

                                If str <> "" Then
                                    'Spliting sheet names
                                    fieldbusSheetSetName(FpSpread_FieldbusIN, idx, al, BitmapWriteData(i).BitmapData.DataType, str)

                                    ' A float spans 12 columns of one sheet row, yet the offset
                                    ' then advances 32 bits, which is two rows.
                                    spanModel.Add(al, idx + 4, 1, 12)

                                    If RadioButtonInAscii.Checked Then
                                        model.SetValue(al, idx + 4, m_strNoDisp(0))
                                    Else
                                        If Not Long.TryParse(CType(BitmapWriteData(i).BitmapData.Value, String), FieldbusValue) Then
                                            FieldbusValue = 0
                                        End If
                                        ' With byte-order parameter 1 the two 16-bit halves are
                                        ' swapped before formatting, for example &H12345678
                                        ' becomes &H56781234; otherwise the parsed value is used
                                        ' as is.
                                        If GL_System.Project(PIdx).Spindle(SIdx).SysPara.S_PRM_FIELD_BYTE_ORDER = 1 Then
                                            FieldbusValue = ((FieldbusValue << 16) And &HFFFF0000L) Or ((FieldbusValue >> 16) And &HFFFF)
                                        End If
                                        ReadFbSelData = ChangeSelectDataFormatValue(FieldbusValue, BitmapWriteData(i).BitmapData.DataType, 0)
                                        model.SetValue(al, idx + 4, ReadFbSelData)
                                    End If

                                    myStyle = styleModel.GetCompositeInfo(al, idx + 4, 0, Nothing)
                                    myStyle.Font = New Font(myStyle.Font.FontFamily, myStyle.Font.Size, FontStyle.Bold)
                                    styleModel.SetDirectInfo(al, idx + 4, myStyle)
                                End If
                                iRow += 32

                            Case 4      '文字データのとき

                                BitmapWriteData(i).iCol = iRow Mod 16 + 4
                                BitmapWriteData(i).iRow = iRow \ 16

                                ' Character entries take their count from ByteNum masked by
                                ' BYTE_NUM_HEX. Each character gets its own 4-column cell eight
                                ' bits apart, so two characters share a sheet row.
                                tmp = System.Convert.ToString(BitmapWriteData(i).BitmapData.Value)
                                iByteCnt = BitmapWriteData(i).BitmapData.ByteNum And BYTE_NUM_HEX

                                For j = 1 To iByteCnt
                                    idx = iRow Mod 16
                                    al = iRow \ 16

                                    ' Checked per character because a long string can run past the
                                    ' sheet even when its first cell fit. This path leaves the
                                    ' whole Sub, so it resumes layout itself before showing
                                    ' message 66.
                                    If idx >= .ColumnCount Or al >= .RowCount Then
                                        If timerFlag Then
                                            timerFlag = False
                                        End If
                                        .FpSpread.ResumeLayout(True)
                                        Call gMsgOut(66, "")    'Fieldbus input mapping range over
                                        Exit Sub
                                    End If

                                    ' Character j shows the code of the j-th character of Value;
                                    ' positions beyond the text, or any position when Value is
                                    ' empty, show 0. Example: Value "AB" with three bytes gives
                                    ' 65, 66 and 0.
                                    If tmp = "" Then
                                        FieldbusValue = 0
                                    ElseIf tmp.Length >= j Then
                                        FieldbusValue = Asc(tmp.Substring(j - 1, 1))
                                    Else
                                        FieldbusValue = 0
                                    End If
                                    ReadFbSelData = ChangeSelectDataFormatValue(FieldbusValue, BitmapWriteData(i).BitmapData.DataType, 0)

                                    Dim iByteSize As Integer = 0
                                    ' The lookup receives ByteNum and the 1-based position j, and
                                    ' its result for each j decides whether that character cell is
                                    ' painted.
                                    str = fieldbusInAddressNameEx(BitmapWriteData(i).BitmapData.RegisterType, _
                                                                  BitmapWriteData(i).BitmapData.Address, _
                                                                  iByteSize, _
                                                                  BitmapWriteData(i).BitmapData.ByteNum, _
                                                                  j)

                                    If str <> "" Then
                                        fieldbusSheetSetName(FpSpread_FieldbusIN, idx, al, BitmapWriteData(i).BitmapData.DataType, str)

                                        'Merges cells
                                        spanModel.Add(al, idx + 4, 1, 4)
                                        model.SetValue(al, idx + 4, ReadFbSelData)

                                        myStyle = styleModel.GetCompositeInfo(al, idx + 4, 0, Nothing)
                                        myStyle.Font = New Font(myStyle.Font.FontFamily, myStyle.Font.Size, FontStyle.Bold)
                                        styleModel.SetDirectInfo(al, idx + 4, myStyle)
                                    End If
                                    ' The offset moves on even for unnamed characters, so the
                                    ' following entries stay aligned.
                                    iRow += 8
                                Next
                        End Select

                    End If
                Next

                ' Reached after the loop ends normally or by Exit For.
                .FpSpread.ResumeLayout(True)
            End With

        End If

    End Sub

#End Region

    '-------------------------------------------------------------------------------
    '   文字データをシートにセットする
    '-------------------------------------------------------------------------------
    Private Sub SetCharData(ByRef Sheet As FarPoint.Win.Spread.SheetView, _
                            ByRef iCol As Integer, _
                            ByRef iRow As Integer, _
                            ByVal iIdx As Integer, _
                            ByVal bHighByte As Boolean, _
                            ByVal iByte As Integer, _
                            ByRef fieldbusOutBitmap As Hnr2K.mbFieldBus.FieldbusBitMapEntity, _
                            ByVal blHiLoFlag As Boolean)

        ' Paints iByte character cells of one output map entry, starting at sheet cell (iCol,
        ' iRow) and taking consecutive bytes of intOutByteArray from iIdx on. Each byte is
        ' formatted with the entity's type, register and address. A non-empty name from the lookup
        ' paints the name cell and a bold value in a 1-row by 4-column merged cell four columns to
        ' its right.
        Dim iCnt As Integer = 0
        Dim iLoop As Integer
        Dim str As String
        Dim ReadFbSelData As String = ""
        str = ""

        Dim model As FarPoint.Win.Spread.Model.DefaultSheetDataModel
        Dim spanModel As FarPoint.Win.Spread.Model.DefaultSheetSpanModel
        Dim styleModel As FarPoint.Win.Spread.Model.DefaultSheetStyleModel
        Dim myStyle As FarPoint.Win.Spread.StyleInfo
        Dim ipt As Integer

        With Sheet
            model = DirectCast(.Models.Data, FarPoint.Win.Spread.Model.DefaultSheetDataModel)
            styleModel = CType(.Models.Style, FarPoint.Win.Spread.Model.DefaultSheetStyleModel)
            spanModel = CType(.Models.Span, FarPoint.Win.Spread.Model.DefaultSheetSpanModel)

            For iLoop = 1 To iByte
                ' Formatting also receives the current spindle's settings from
                ' GL_System.Project(PIdx).Spindle(SIdx).
                ReadFbSelData = ChangeSelectDataFormatValueFieldbusOut(intOutByteArray(iIdx), fieldbusOutBitmap.DataType, _
                                                                       fieldbusOutBitmap.RegisterType, fieldbusOutBitmap.Address, _
                                                                       GL_System.Project(PIdx).Spindle(SIdx))
                ' iLoop is passed as both the fourth and the sixth argument, so each character
                ' position gets its own name lookup.
                str = fieldbusOutAddressNameEx(fieldbusOutBitmap.RegisterType, fieldbusOutBitmap.Address, _
                                               ipt, iLoop, fieldbusOutBitmap.ByteNum, iLoop)
                If str <> "" Then
                    fieldbusSheetSetName(Sheet, iCol + iCnt, iRow, fieldbusOutBitmap.DataType, str)

                    'Merges cells
                    spanModel.Add(iRow, iCol + 4, 1, 4)

                    model.SetValue(iRow, iCol + 4, ReadFbSelData)

                    myStyle = styleModel.GetCompositeInfo(iRow, iCol + 4, 0, Nothing)
                    myStyle.Font = New Font(myStyle.Font.FontFamily, myStyle.Font.Size, FontStyle.Bold)
                    styleModel.SetDirectInfo(iRow, iCol + 4, myStyle)
                End If
                ' iIdx is passed ByVal, so the caller must advance its own byte index by iByte
                ' afterwards.
                iIdx += 1

                ' Each character takes half of a 16-column row. iCol and iRow are ByRef, so the
                ' caller continues from the final position. Example: starting at (0, 3) with three
                ' bytes paints columns 0 and 8 of row 3, then column 0 of row 4, and returns iCol
                ' 8, iRow 4.
                iCol += 8
                If iCol > 15 Then
                    iCol = 0
                    iRow += 1
                End If

                blHiLoFlag = Not (blHiLoFlag)

            Next iLoop
        End With

    End Sub

#Region "Field bus Display"
    ''' <summary>
    ''' Paints FpSpread_FieldbusOUT from hnrFieldbus.OutMapList using three cursors. ix indexes the
    ''' map list, ixFieldBusByte indexes intOutByteArray, and iCol/iRow give the sheet cell, where a
    ''' byte fills half a row at column 0 or 8. Bit entries come in runs of eight sharing one byte.
    ''' Words, dates and double words are read straight from the byte array, while byte-wide values
    ''' are parsed from the entity's Value after EditFieldbusOutValue has been called on it.
    ''' </summary>
    Private Sub fieldbusOutDisp(ByRef hnrFieldbus As Hnr2K.mbFieldBus)
        Dim bitSize As Integer
        Dim charSize As Integer
        Dim rowtmp As Integer
        Dim dwordSize As Integer
        Dim skipFlg As Boolean
        Dim bitmapEntity As Hnr2K.mbFieldBus.FieldbusBitMapEntity
        Dim i As Integer
        Dim ibit As Integer
        Dim iCnt As Integer = 0
        Dim iCol As Integer = 0         'Display column
        Dim ixFieldBusByte As Integer
        Dim ipt As Integer
        Dim iRow As Integer = 0         'Display row
        ibit = 0
        ixFieldBusByte = 0
        Dim ix As Integer = 0
        skipFlg = False

        ' Same early exits as the input side; the sheet keeps its previous contents.
        If hnrFieldbus Is Nothing Then Exit Sub
        If m_resultOutputArr Is Nothing Then Exit Sub

        'm_resultArrの配列数（ワード配列での数）を取得する。
        'Fieldbusは入力データのみの群と出力データのみの群（スレープデバイス）がある。
        'この場合は、IN/OUTとは関係なく信号が出力されているのでIN/OUTに限らずデータを
        'バイト配列に格納する。
        Dim m_resultOutputArrNum As Integer = UBound(m_resultOutputArr)

        Dim ListInc As Integer
        Dim FieldbusValue As Long
        Dim str As String
        Dim ReadFbSelData As String
        Dim model As FarPoint.Win.Spread.Model.DefaultSheetDataModel
        Dim spanModel As FarPoint.Win.Spread.Model.DefaultSheetSpanModel
        Dim styleModel As FarPoint.Win.Spread.Model.DefaultSheetStyleModel
        Dim myStyle As FarPoint.Win.Spread.StyleInfo
        Dim tblValue As UInteger
        Dim bitpattern As ULong
        Dim bitmapvalue As ULong
        Dim bitmapAddrs As Hnr2K.mbFieldBus.FieldbusBitMapEntity
        Dim bitmapAddrs2 As Hnr2K.mbFieldBus.FieldbusBitMapEntity
        Dim bHighByte As Boolean
        Dim iByteNum As Integer

        ' Same high-byte-first split as for inputs. The loop below stops once ixFieldBusByte
        ' passes this array's upper bound.
        If m_resultOutputArrNum > 0 Then
            ReDim intOutByteArray(m_resultOutputArrNum * 2)

            For i = 0 To m_resultOutputArrNum - 1
                'm_resultOutputArrの上位バイト(High)を下位バイト(Low)の配列データにし、
                'm_resultOutputArrの下位バイト(Low)をインクリメントした下位バイト(Low)の配列に格納する。
                intOutByteArray(i * 2) = CUShort(m_resultOutputArr(i) >> 8)
                intOutByteArray(i * 2 + 1) = m_resultOutputArr(i) And &HFF
            Next
        End If

        If Not hnrFieldbus.OutMapList Is Nothing And Not m_resultOutputArr Is Nothing Then

            '--- FieldBus Outputデータ表示 ---
            With FpSpread_FieldbusOUT
                model = DirectCast(.Models.Data, FarPoint.Win.Spread.Model.DefaultSheetDataModel)
                styleModel = CType(.Models.Style, FarPoint.Win.Spread.Model.DefaultSheetStyleModel)
                spanModel = CType(.Models.Span, FarPoint.Win.Spread.Model.DefaultSheetSpanModel)

                ' Layout stays suspended until after the loop, and every Exit Do lands just before
                ' ResumeLayout.
                .FpSpread.SuspendLayout()
                ipt = 0

                ' tblFieldbusOut is reset to the tag sentinel, but the packed words below are
                ' built in the local tblValue and are not written back to it.
                For i = 0 To 1007
                    tblFieldbusOut(i) = &H80000000UI
                Next

                i = 0
                ListInc = 0
                Do
                    FieldbusValue = 0
                    str = ""

                    ' With an empty list the pass does nothing and the test at the bottom exits at
                    ' once.
                    If hnrFieldbus.OutMapList.Count > 0 Then
                        bitmapEntity = CType(hnrFieldbus.OutMapList(ix), Hnr2K.mbFieldBus.FieldbusBitMapEntity)
                        ' Same packing as on the input side, DataType down to Address from high
                        ' bits to low; only bit 31 is tested afterwards.
                        tblValue = System.Convert.ToUInt32(bitmapEntity.DataType) << 28 And &HF0000000
                        tblValue += System.Convert.ToUInt32(bitmapEntity.RegisterType) << 24 And &HF000000
                        tblValue += System.Convert.ToUInt32(bitmapEntity.ByteNum) << 16 And &HFF0000
                        tblValue += System.Convert.ToUInt32(bitmapEntity.Address)   'Register address settings

                        'タグか値かの判別
                        '値かタグかが判断できないと値を取得する時にぐちゃぐちゃになる
                        If (tblValue And &H80000000UI) = &H80000000UI AndAlso (bitmapEntity.DataType And &H7) <> 0 Then
                            ' Tag entries with a nonzero size are skipped without painting but
                            ' still move the cursors. A byte tag advances one byte and half a row,
                            ' a word tag two bytes and a whole row, and other sizes only the list
                            ' index. A tag of size 0 is not skipped and goes through the bit-run
                            ' path below.
                            Select Case bitmapEntity.DataType And &H7
                                Case 1
                                    ixFieldBusByte += 1
                                    ix += 1
                                    iCnt += 8
                                    iCol += 8
                                    skipFlg = True

                                    ' A second byte tag in a row wraps: iCol 8 becomes 16 and is
                                    ' reset to column 0 of the next row.
                                    If iCol > 15 Then
                                        iCol = 0
                                        iRow += 1
                                        skipFlg = False
                                    End If
                                Case 2
                                    ixFieldBusByte += 2
                                    ix += 1
                                    iRow += 1
                                    iCol = 0
                                    iCnt += 16
                                    skipFlg = False
                                Case Else
                                    ix += 1
                            End Select
                            ' Continue Do bypasses the ListInc count and the bottom test, so this
                            ' list-end check is the only exit on the tag path.
                            If hnrFieldbus.OutMapList.Count - 1 < ix Then
                                Exit Do
                            End If
                            Continue Do
                        End If

                        ' Called on every entry that reaches this point, before the range check.
                        ' For a bit run only the first of the eight entities is passed.
                        EditFieldbusOutValue(ipt, bitmapEntity)

                        ' Overflow clears timerFlag, shows message 67 and stops painting; entries
                        ' already painted stay on the sheet.
                        If iCol >= .ColumnCount Or iRow >= .RowCount Then
                            If timerFlag Then
                                timerFlag = False
                            End If
                            Call gMsgOut(67, "")    'Fieldbus output mapping range over
                            Exit Do
                        End If

                        Select Case bitmapEntity.DataType And &H7

                            Case 0      'DO Output process DATASIZE_BIT

                                'ビットマップの値を取得する。
                                bitmapvalue = Me.intOutByteArray(ixFieldBusByte)
                                ' bitpattern starts at the top bit, so the first of the eight
                                ' entries maps to bit 7 at column iCol and the last to bit 0 at
                                ' iCol + 7. Example: byte &HA0 lights the first and third cells
                                ' lime.
                                bitpattern = &H80
                                'ビットを順にシフトしながらbitmapの値を&し、0でなければビットが立っていると判断する。
                                For ibit = 0 To 7
                                    ' Each of the eight steps takes the next list entry whatever
                                    ' its type. Only entries with DataType 0 are painted, but the
                                    ' others still use up one bit position.
                                    bitmapEntity = CType(hnrFieldbus.OutMapList(ix), Hnr2K.mbFieldBus.FieldbusBitMapEntity)
                                    If bitmapEntity.DataType = 0 Then
                                        bitmapEntity = CType(hnrFieldbus.OutMapList(ix), Hnr2K.mbFieldBus.FieldbusBitMapEntity)
                                        str = fieldbusOutAddressNameEx(bitmapEntity.RegisterType, bitmapEntity.Address, bitSize, 0, 0, 0)
                                        If str <> "" Then
                                            fieldbusSheetSetName(FpSpread_FieldbusOUT, iCol + ibit, iRow, bitmapEntity.DataType, str)

                                            'ビットが立っていた場合、背景色を黄緑にする。
                                            myStyle = styleModel.GetCompositeInfo(iRow, iCol + ibit, 0, Nothing)
                                            ' IIf returns Object, which Option Strict Off lets
                                            ' pass as a Color.
                                            myStyle.BackColor = IIf(((bitmapvalue And bitpattern) <> 0), Color.Lime, Color.White)
                                            styleModel.SetDirectInfo(iRow, iCol + ibit, myStyle)
                                        End If
                                    End If

                                    'ビットマップを1ビットずらす
                                    bitpattern >>= 1
                                    ' Running out of entries partway through a byte ends the whole
                                    ' display, before the byte index and column are advanced.
                                    ix += 1
                                    'エントリーが残っていなければ終了する。
                                    If hnrFieldbus.OutMapList.Count - 1 < ix Then
                                        Exit Do
                                    End If
                                Next

                                ' A bit run uses one byte and half a row; the shared wrap test
                                ' below moves to the next row after the second half.
                                ixFieldBusByte += 1
                                skipFlg = Not skipFlg
                                iCol = iCol + 8

                            Case 1      'データサイズが1byteのとき

                                str = fieldbusOutAddressNameEx(bitmapEntity.RegisterType, bitmapEntity.Address, charSize, 0, 0, 0)

                                If str <> "" Then
                                    fieldbusSheetSetName(FpSpread_FieldbusOUT, iCol, iRow, bitmapEntity.DataType, str)

                                    ' A byte value goes in a 1-row by 4-column merged cell four
                                    ' columns right of its name.
                                    spanModel.Add(iRow, iCol + 4, 1, 4)

                                    If RadioButtonOutAscii.Checked Then
                                        model.SetValue(iRow, iCol + 4, m_strNoDisp(0))
                                    Else
                                        ' Parsed from the entity's Value rather than read from
                                        ' intOutByteArray. Value must be integer text or
                                        ' Long.Parse throws.
                                        FieldbusValue = Long.Parse(CStr(bitmapEntity.Value))
                                        ReadFbSelData = ChangeSelectDataFormatValueFieldbusOut(FieldbusValue, _
                                                                                               bitmapEntity.DataType, _
                                                                                               bitmapEntity.RegisterType, _
                                                                                               bitmapEntity.Address, _
                                                                                               GL_System.Project(PIdx).Spindle(SIdx))
                                        model.SetValue(iRow, iCol + 4, ReadFbSelData)
                                    End If

                                    myStyle = styleModel.GetCompositeInfo(iRow, iCol + 4, 0, Nothing)
                                    myStyle.Font = New Font(myStyle.Font.FontFamily, myStyle.Font.Size, FontStyle.Bold)
                                    styleModel.SetDirectInfo(iRow, iCol + 4, myStyle)
                                End If

                                ' Same cursor step as a byte tag: one byte, one list entry and
                                ' half a row.
                                skipFlg = Not skipFlg
                                iCnt += 8
                                ixFieldBusByte += 1
                                ix += 1
                                iCol += 8

                            Case 2      'データサイズが2byteのとき

                                ' rowtmp, passed to the lookup, selects the layout. With
                                ' RegisterType 3 and rowtmp 8 this entry and the next two form a
                                ' date spread over six bytes.
                                str = fieldbusOutAddressNameEx(bitmapEntity.RegisterType, bitmapEntity.Address, rowtmp, 0, 0, 0)

                                'HEXのときバイト数が8であれば長日付データとなることに対応
                                If bitmapEntity.RegisterType = 3 And rowtmp = 8 Then   'HEX, Datasize 8 = 16bytes
                                    str = fieldbusOutAddressNameEx(bitmapEntity.RegisterType, bitmapEntity.Address, rowtmp, 0, 0, 0)
                                    ' The two partner entities are taken from the list, moving ix
                                    ' past them, so OutMapList must hold two more entries here.
                                    ix += 1
                                    bitmapAddrs = CType(hnrFieldbus.OutMapList(ix), Hnr2K.mbFieldBus.FieldbusBitMapEntity)
                                    EditFieldbusOutValue(ipt, bitmapAddrs)
                                    ix += 1
                                    bitmapAddrs2 = CType(hnrFieldbus.OutMapList(ix), Hnr2K.mbFieldBus.FieldbusBitMapEntity)
                                    EditFieldbusOutValue(ipt, bitmapAddrs2)
                                    ' Each of the three words is rebuilt high byte first; for
                                    ' example bytes &H01 and &H02 give 258.
                                    bitmapEntity.Value = (Me.intOutByteArray(ixFieldBusByte) << 8) + Me.intOutByteArray(ixFieldBusByte + 1)
                                    bitmapAddrs.Value = (Me.intOutByteArray(ixFieldBusByte + 2) << 8) + Me.intOutByteArray(ixFieldBusByte + 3)
                                    bitmapAddrs2.Value = (Me.intOutByteArray(ixFieldBusByte + 4) << 8) + Me.intOutByteArray(ixFieldBusByte + 5)

                                    If str <> "" Then
                                        ' The date block is always drawn from column 0 of the
                                        ' current row.
                                        fieldbusOutDateOnlyDisp(str, FpSpread_FieldbusOUT, 0, iRow, bitmapEntity, bitmapAddrs, bitmapAddrs2)
                                    End If
                                Else
                                    If str <> "" Then
                                        fieldbusSheetSetName(FpSpread_FieldbusOUT, iCol, iRow, bitmapEntity.DataType, str)

                                        spanModel.Add(iRow, iCol + 4, 1, 12)

                                        ' A plain word is read from two bytes, high byte first,
                                        ' and shown in a 1-row by 12-column merged cell. In ASCII
                                        ' mode the formatted text is still computed and then
                                        ' replaced by the no-display text.
                                        FieldbusValue = (Me.intOutByteArray(ixFieldBusByte) << 8) + Me.intOutByteArray(ixFieldBusByte + 1)
                                        ReadFbSelData = ChangeSelectDataFormatValueFieldbusOut(FieldbusValue, _
                                                                                               bitmapEntity.DataType, _
                                                                                               bitmapEntity.RegisterType, _
                                                                                               bitmapEntity.Address, _
                                                                                               GL_System.Project(PIdx).Spindle(SIdx))
                                        If RadioButtonOutAscii.Checked Then
                                            ReadFbSelData = m_strNoDisp(0)
                                        End If
                                        model.SetValue(iRow, iCol + 4, ReadFbSelData)
                                    End If
                                    skipFlg = False
                                End If

                                ' Bolding applies to both the word and the date layout, at the
                                ' cell four columns right of iCol.
                                If str <> "" Then
                                    myStyle = styleModel.GetCompositeInfo(iRow, iCol + 4, 0, Nothing)
                                    myStyle.Font = New Font(myStyle.Font.FontFamily, myStyle.Font.Size, FontStyle.Bold)
                                    styleModel.SetDirectInfo(iRow, iCol + 4, myStyle)
                                End If

                                ' A date uses three rows and six bytes, a plain word one row and
                                ' two bytes. iCol is left as it was in both cases.
                                If bitmapEntity.RegisterType = 3 And rowtmp = 8 Then   'HEX, Datasize 8 = 16bytes
                                    'set next address for the type of long date time
                                    iRow = iRow + 3
                                    ixFieldBusByte = ixFieldBusByte + 6
                                Else
                                    ixFieldBusByte = ixFieldBusByte + 2
                                    iRow = iRow + 1
                                End If
                                ' Counts this entry; the date path has already moved ix past its
                                ' two partners.
                                ix += 1

                            Case 3      'データサイズが4byteのとき

                                str = fieldbusOutAddressNameEx(bitmapEntity.RegisterType, bitmapEntity.Address, dwordSize, 0, 0, 0)

                                If str <> "" Then
                                    fieldbusSheetSetName(FpSpread_FieldbusOUT, iCol, iRow, bitmapEntity.DataType, str)

                                    ' A double word gets a 2-row by 12-column merged cell and
                                    ' moves two rows down afterwards.
                                    spanModel.Add(iRow, iCol + 4, 2, 12)

                                    If RadioButtonOutAscii.Checked Then
                                        model.SetValue(iRow, iCol + 4, m_strNoDisp(0))
                                    Else
                                        ' Byte order 1 reads bytes b to b+3 as one big-endian
                                        ' number; otherwise the two words change places. Example:
                                        ' bytes &H11 &H22 &H33 &H44 give &H11223344 or &H33441122.
                                        If GL_System.Project(PIdx).Spindle(SIdx).SysPara.S_PRM_FIELD_BYTE_ORDER = 1 Then    'High-low byte order
                                            FieldbusValue = _
                                                (Me.intOutByteArray(ixFieldBusByte + 0) << 24) + _
                                                (Me.intOutByteArray(ixFieldBusByte + 1) << 16) + _
                                                (Me.intOutByteArray(ixFieldBusByte + 2) << 8) + _
                                                Me.intOutByteArray(ixFieldBusByte + 3)
                                        Else    'Low-high byte order
                                            FieldbusValue = _
                                                (Me.intOutByteArray(ixFieldBusByte + 2) << 24) + _
                                                (Me.intOutByteArray(ixFieldBusByte + 3) << 16) + _
                                                (Me.intOutByteArray(ixFieldBusByte) << 8) + _
                                                Me.intOutByteArray(ixFieldBusByte + 1)
                                        End If
                                        ReadFbSelData = ChangeSelectDataFormatValueFieldbusOut(FieldbusValue, _
                                                                                               bitmapEntity.DataType, _
                                                                                               bitmapEntity.RegisterType, _
                                                                                               bitmapEntity.Address, _
                                                                                               GL_System.Project(PIdx).Spindle(SIdx))
                                        model.SetValue(iRow, iCol + 4, ReadFbSelData)
                                    End If

                                    myStyle = styleModel.GetCompositeInfo(iRow, iCol + 4, 0, Nothing)
                                    myStyle.Font = New Font(myStyle.Font.FontFamily, myStyle.Font.Size, FontStyle.Bold)
                                    styleModel.SetDirectInfo(iRow, iCol + 4, myStyle)
                                End If

                                ixFieldBusByte = ixFieldBusByte + 4
                                ix += 1
                                iRow += 2
                                skipFlg = False

                            Case 4      '文字データのとき

                                ' The character count comes from ByteNum masked with BYTE_NUM_HEX,
                                ' and bHighByte from the BYTE_NUM_HI_BIT flag.
                                iByteNum = bitmapEntity.ByteNum And BYTE_NUM_HEX
                                bHighByte = IIf((bitmapEntity.ByteNum And BYTE_NUM_HI_BIT) = 0, False, True)
                                ' SetCharData moves iCol and iRow by reference, so the next entry
                                ' starts right after the last character cell.
                                SetCharData(FpSpread_FieldbusOUT, iCol, iRow, ixFieldBusByte, bHighByte, iByteNum, bitmapEntity, skipFlg)
                                ' SetCharData takes the byte index by value, so the index is moved
                                ' forward here by the character count.
                                ixFieldBusByte += iByteNum
                                ix += 1
                                skipFlg = Not skipFlg
                        End Select
                    End If

                    ' Shared wrap: any column past 15 moves to column 0 of the next row.
                    If iCol > 15 Then
                        iCol = 0
                        iRow += 1
                    End If

                    ListInc += 1
                    ' ListInc counts the passes that reach this point, not list positions. The
                    ' loop stops when ListInc, the list index or the byte index runs past its
                    ' bound; for a list of 3 entries it ends after the third such pass even if ix
                    ' is still lower.
                    If Not (hnrFieldbus.OutMapList.Count - 1 >= ListInc AndAlso hnrFieldbus.OutMapList.Count - 1 >= ix AndAlso UBound(intOutByteArray) >= ixFieldBusByte) Then
                        Exit Do
                    End If
                Loop

                ' Reached on every Exit Do, including range overflow and a list end inside a bit
                ' run.
                .FpSpread.ResumeLayout(True)
            End With

        End If

    End Sub
#End Region

End Class
