' Converts between the packed 32-bit fieldbus bitmap words held in the assignment structure and
' the per-bit tables and spread sheets that the form edits. FieldbusIoAssignPut fills the outside
' input and output sheets and their typInpGai and typOutGai address tables from the STR_IOASSIGN
' allocation arrays. It then loads the four inside lists, fills the fieldbus type combo once, and
' decodes FIELDBUS_INPUT_BITMAP and FIELDBUS_OUTPUT_BITMAP into tblFieldbusIn and tblFieldbusOut
' before calling SetFieldbusInOutSheet. CnvUploadData works the other way, packing a per-bit
' STR_FIELD table back into bitmap words. Both use one word layout: bits 28-31 type, 24-27
' register, bit 23 high-byte flag, 16-22 byte count and 0-15 address, with &H80000000 marking an
' empty slot.
Option Explicit On

Partial Public Class frmFieldBusIOAssign
    Inherits System.Windows.Forms.Form

    '-------------------------------------------------------------------------------
    ' 定数定義
    '-------------------------------------------------------------------------------

    '-------------------------------------------------------------------------------
    ' グローバル変数定義
    '-------------------------------------------------------------------------------

    '***************************************************************
    '*  機能：時刻割付データを表示用のデータ形式に変換する
    '*  ａｒｇ：Byval     Io As STR_IOASSIGN      : 入出力データ構造体
    ' 、    ByRef    fieldbus As STR_FIELDBUSIOASSIGN      : フィールドバス通信データアサイン構造体
    '、               ByVal SysPara               : システムパラメータ目構図体
    '*  戻値 : None
    '*  機能説明 : ディスプレイに表示するための情報設定する
    '****************************************************************
    Private Sub FieldbusIoAssignPut(ByRef io As STR_IOASSIGN, ByRef fieldbus As STR_FIELDBUSIOASSIGN, ByVal SysPara As STR_SYSPARA)

        Dim Wkidx As Integer                                           ' ﾜｰｸ用
        Dim CntIdx As Integer                                          ' 入出力数カウンタ
        Dim DIno As Integer                                            ' 入力機器Noカウンタ
        Dim FilFlg As Boolean                                          ' 割付フラグ
        Dim WkStr2 As String                                           ' ワーク用
        Dim typCellStyle As FarPoint.Win.Spread.StyleInfo

        Dim bitdim As Integer                   ''--ビット配置バッファ
        Dim bytlen As UInteger                  ''--バイト長バッファ
        Dim start_bitNo As Integer              ' 開始ビット
        Dim bitmap As UInteger                 ''--ビットマップデータ
        Dim ch_no As Integer                    ''--ﾁｬﾈﾙ番号バッファ
        Dim tbl_Idx As Integer                   ''--データテーブルインデックス
        Dim namCode As Integer                  ''--名称コード取得(返り値)
        Dim Size As Integer
        Dim RetStr As String                     ''--
        Dim setFg As Boolean
        Dim bitNo As Object
        Dim span As Integer
        Dim init_bitDim As Integer
        Dim col As Integer

        ' Layout of all eight sheets is suspended while cells and styles change, and all eight are
        ' resumed together at the end of the method, so any exit path added in between must resume
        ' them too.
        FpSpread_InsideINIO.FpSpread.SuspendLayout()
        FpSpread_InsideOUTIO.FpSpread.SuspendLayout()
        FpSpread_InsideINData.FpSpread.SuspendLayout()
        FpSpread_InsideOUTData.FpSpread.SuspendLayout()
        FpSpread_OutsideOUT.FpSpread.SuspendLayout()
        FpSpread_OutsideIN.FpSpread.SuspendLayout()
        FpSpread_FieldbusIN.FpSpread.SuspendLayout()
        FpSpread_FieldbusOUT.FpSpread.SuspendLayout()

        '---- 見出し項目 printf
        FpSpread_OutsideOUT.RowHeader.Cells(0, 0).Text = hd2_2(0)
        ' The "&" in this heading becomes a line break, so the header cell shows two lines.
        FpSpread_OutsideOUT.RowHeader.Cells(16, 0).Text = hd2_2(1).Replace("&", vbCrLf)

        FpSpread_OutsideOUT.RowHeader.Cells(18, 0).Text = hd2_2(2)
        FpSpread_OutsideIN.RowHeader.Cells(0, 0).Text = hd_2(0)  '"外部入力(16)"
        FpSpread_OutsideIN.RowHeader.Cells(16, 0).Text = hd_2(1)      '"入力(4)"
        FpSpread_OutsideIN.RowHeader.Cells(20, 0).Text = hd_2(2)  '"入力(16)"

        '---- 入出力数クリア
        '――入力数
        For DIno = 0 To 15
            ' tblIn is one flat list that matches the sheet rows: 16 counter inputs at 0-15, 4
            ' external at 16-19, 16 remote at 20-35, 6 TCU at 36-41, 24 TCU extended at 42-65 and
            ' 3 TCU switches at 66-68.
            tblIn(DIno) = io.IO_ALLOCATION_CNTIN01(DIno)
        Next
        For DIno = 0 To 3
            tblIn(16 + DIno) = io.IO_ALLOCATION_EXIN01(DIno)
        Next
        For DIno = 0 To 15
            tblIn(20 + DIno) = io.IO_ALLOCATION_RMIN01(DIno)
        Next


        For DIno = 0 To 5
            tblIn(36 + DIno) = io.IO_ALLOCATION_TCU_IN01(DIno)
        Next

        For DIno = 0 To 23
            tblIn(42 + DIno) = io.IO_ALLOCATION_TCU_EXIN01(DIno)
        Next

        For DIno = 0 To 2
            tblIn(66 + DIno) = io.IO_ALLOCATION_TCU_SW1(DIno)
        Next

        '---- 外部入力部
        For row As Integer = 0 To ASSIGN_IN_OUT_MAX + 4
            ' Each input row gets its name cell, its focus and lock state, and its typInpGai entry
            ' from the tblIn value at the same index.
            With FpSpread_OutsideIN
                ''----------ｼｰﾄデータ読込
                Dim data As FarPoint.Win.Spread.Model.DefaultSheetDataModel = .Models.Data
                Dim style As FarPoint.Win.Spread.Model.DefaultSheetStyleModel = .Models.Style
                ' The composite style is read, edited, and written back with SetDirectInfo, so
                ' only this cell's focus and lock change.
                typCellStyle = style.GetCompositeInfo(row, 0, 0, Nothing)             ' セルの色設定

                '-- RangeMap項目データ設定
                If tblIn(row) = 0 Then
                    ' A zero allocation means the row has no virtual signal, so it shows the
                    ' placeholder name and cannot take focus. An allocated row shows its signal
                    ' name and stays editable.
                    data.SetValue(row, 0, ghd_VIO_IN(0)) ' Row:項目数 Col:Name
                    typCellStyle.CanFocus = False
                    ' Locked is always kept as the inverse of CanFocus.
                    typCellStyle.Locked = Not typCellStyle.CanFocus
                    typInpGai(row).sName = ghd_VIO_IN(0)            '
                Else
                    data.SetValue(row, 0, GetVirtualSignalName(0, tblIn(row))) ' Row:項目数 Col:Name
                    typCellStyle.CanFocus = True
                    typCellStyle.Locked = Not typCellStyle.CanFocus
                    typInpGai(row).sName = GetVirtualSignalName(0, tblIn(row))              '

                End If
                style.SetDirectInfo(row, 0, typCellStyle)
            End With


            Wkidx = 0
            ' The address depends on the row's block. For example, row 25 is in the remote block
            ' 20-35 and gets &H30 + 5 = &H35, and row 67 is a TCU switch and gets &H1A6 + 1 =
            ' &H1A7.
            If (row < 16) Then
                typInpGai(row).lAdr = row               '-- input register
            ElseIf ((row >= 16) And (row < 20)) Then
                typInpGai(row).lAdr = &H20 + row - 16    '-- TCU EXT Input
            ElseIf ((row >= 20) And (row < 36)) Then
                typInpGai(row).lAdr = &H30 + row - 20    '-- Remote Input
            ElseIf ((row >= 36) And (row < 42)) Then
                typInpGai(row).lAdr = &H1A0 + row - 36   '-- Tconsole Input
            ElseIf ((row >= 42) And (row < 66)) Then
                typInpGai(row).lAdr = &H1B0 + row - 42   '-- TCU Input
            ElseIf ((row >= 66) And (row < 69)) Then
                typInpGai(row).lAdr = &H1A6 + row - 66   '-- TCU SWITCH
            End If
            ' iReg 1 tags every input row, while the output rows below get 0.
            typInpGai(row).iReg = 1
            typInpGai(row).bSpace = False

        Next

        ' 出力
        CntIdx = 0
        Dim orderIdx As Integer = 0
        With FpSpread_OutsideOUT

            ''----------ｼｰﾄデータ読込
            Dim data As FarPoint.Win.Spread.Model.DefaultSheetDataModel = .Models.Data

            ' Each output row first gets a default name from its block and a two-digit number
            ' starting at 1. For example, row 20 becomes "REMOTE OUT03". The pass over Ix below
            ' replaces this name when the row has an allocation.
            For DIno = 0 To 15
                tblOut(DIno) = io.IO_ALLOCATION_CNTOUT01(DIno)

                ''----------項目名表示()
                data.SetValue(DIno, 0, "OUT" & (DIno + 1).ToString("D2"))
                typOutGai(DIno).sName = "OUT" & (DIno + 1).ToString("D2")
            Next

            orderIdx = 0
            For DIno = 0 To 1
                CntIdx = 16 + DIno
                tblOut(CntIdx) = io.IO_ALLOCATION_RY01(DIno)
                '                ''----------項目名表示()
                data.SetValue(CntIdx, 0, "RELAY OUT" & (DIno + 1).ToString("D2"))
                typOutGai(CntIdx).sName = "RELAY OUT" & (DIno + 1).ToString("D2")
            Next

            For DIno = 0 To 15
                CntIdx = 18 + DIno
                tblOut(CntIdx) = io.IO_ALLOCATION_RMOUT01(DIno)
                '                ''----------項目名表示()
                data.SetValue(CntIdx, 0, "REMOTE OUT" & (DIno + 1).ToString("D2"))
                typOutGai(CntIdx).sName = "REMOTE OUT" & (DIno + 1).ToString("D2")
            Next

            '           out -----
            For DIno = 0 To 5
                CntIdx = 34 + DIno
                tblOut(CntIdx) = io.IO_ALLOCATION_TCU_OUT01(DIno)
                '                ''----------項目名表示()
                data.SetValue(CntIdx, 0, "TCU OUT" & (DIno + 1).ToString("D2"))
                typOutGai(CntIdx).sName = "TCU OUT" & (DIno + 1).ToString("D2")

            Next

            For DIno = 0 To 23
                CntIdx = 40 + DIno
                tblOut(CntIdx) = io.IO_ALLOCATION_TCU_EXOUT01(DIno)
                ''----------項目名表示()
                data.SetValue(CntIdx, 0, "TCU EXT OUT" & (DIno + 1).ToString("D2"))
                typOutGai(CntIdx).sName = "TCU EXT OUT" & (DIno + 1).ToString("D2")
            Next

            For DIno = 0 To 2
                ' The LED rows are indexed from ASSIGN_IN_OUT_MAX instead of a fixed offset like
                ' the blocks above.
                CntIdx = ASSIGN_IN_OUT_MAX + DIno
                tblOut(CntIdx) = io.IO_ALLOCATION_TCU_LED1(DIno)
                ''----------項目名表示()
                data.SetValue(CntIdx, 0, "TCU LED" & (DIno + 1).ToString("D2"))
                typOutGai(CntIdx).sName = "TCU LED" & (DIno + 1).ToString("D2")
            Next
        End With

        ' 出力  0:テレメタデータ 1:Modbus　2:Modbus&警報解除
        orderIdx = 0
        CntIdx = 0
        ' orderIdx and Ix both start at 0 and step together, and CntIdx stays 0, so each output
        ' row's name, style and address land at index Ix, from 0 to 66.
        For Ix As Integer = 0 To 0 + 2 + 64
            With FpSpread_OutsideOUT

                ''----------ｼｰﾄデータ読込
                Dim data As FarPoint.Win.Spread.Model.DefaultSheetDataModel = .Models.Data
                Dim style As FarPoint.Win.Spread.Model.DefaultSheetStyleModel = .Models.Style
                typCellStyle = style.GetCompositeInfo(orderIdx, 0, 0, Nothing) ' セルの色設定

                '                         項目データ設定
                If tblOut(Ix) > 0 Then                          ' Row:項目数 Col:Name
                    ' Unlike the inputs, an allocated output row is locked and shows its signal
                    ' name. An unallocated row stays editable and keeps its default name.
                    data.SetValue(orderIdx, 0, GetVirtualSignalName(1, tblOut(Ix)))
                    typOutGai(orderIdx).sName = GetVirtualSignalName(1, tblOut(Ix))
                    typCellStyle.CanFocus = False
                    typCellStyle.Locked = Not typCellStyle.CanFocus
                Else                                             ' Row:項目数 Col:Name
                    typCellStyle.CanFocus = True
                    typCellStyle.Locked = Not typCellStyle.CanFocus
                End If
                style.SetDirectInfo(orderIdx, 0, typCellStyle)

            End With
            Wkidx = 0

            ' For example, Ix 45 is a TCU extended output and gets &H410 + 5 = &H415, and Ix 65 is
            ' an LED and gets &H406 + 1 = &H407.
            If (Ix < 16) Then                       ' --- out1
                typOutGai(orderIdx).lAdr = Ix + CntIdx   ' 
            ElseIf (Ix >= 16 And Ix < 18) Then       ' --- RELAY OUT
                typOutGai(orderIdx).lAdr = &H20 + Ix - 16 + CntIdx 'Modbus Output
            ElseIf (Ix >= 18 And Ix < 34) Then       ' --- RELAY OUT
                typOutGai(orderIdx).lAdr = &H30 + Ix - 18 + CntIdx 'Modbus Output
            ElseIf (Ix >= 34 And Ix < 40) Then       ' --- RELAY OUT
                typOutGai(orderIdx).lAdr = &H400 + Ix - 34 + CntIdx 'Modbus Output
            ElseIf (Ix >= 40 And Ix < 64) Then       ' --- RELAY OUT
                typOutGai(orderIdx).lAdr = &H410 + Ix - 40 + CntIdx 'Modbus Output
            ElseIf Ix >= 64 And Ix < 67 Then       ' --- RELAY OUT
                typOutGai(orderIdx).lAdr = &H406 + Ix - 64 + CntIdx 'Modbus Output
            End If
            ' 入出力区分(input)
            typOutGai(orderIdx).iReg = 0
            ' iReg 0 tags output rows, and orderIdx then moves to the next row.
            typOutGai(orderIdx).bSpace = False
            orderIdx = orderIdx + 1
        Next
        '''''''''' Spread2

        FpSpread_InsideINData.RowCount = ReadFieldBusListDB("frmFieldbusIOAssign_DataList2", typInpData)
        ' Each inside sheet takes its row count from ReadFieldBusListDB for the named list and
        ' table, and DispDataList is then called with that same table and sheet. The two data
        ' lists pass True as an extra argument.
        DispDataList(typInpData, FpSpread_InsideINData, True)
        FpSpread_InsideINIO.RowCount = ReadFieldBusListDB("frmFieldbusIOAssign_DataList_InpBit", typInpBit)
        DispDataList(typInpBit, FpSpread_InsideINIO)
        FpSpread_InsideOUTIO.RowCount = ReadFieldBusListDB("frmFieldbusIOAssign_DataList_OutBit", typOutBit)
        DispDataList(typOutBit, FpSpread_InsideOUTIO)
        FpSpread_InsideOUTData.RowCount = ReadFieldBusListDB("frmFieldbusIOAssign_DataList_OutData", typOutData)
        DispDataList(typOutData, FpSpread_InsideOUTData, True)

        Dim Ix2 As Integer = 0
        Dim oIdx As Integer = 0
        Dim wkIn As Integer
        With FpSpread_InsideOUTData

            ''----------ｼｰﾄデータ読込
            Dim data As FarPoint.Win.Spread.Model.DefaultSheetDataModel = .Models.Data
            Dim style As FarPoint.Win.Spread.Model.DefaultSheetStyleModel = .Models.Style
            Dim typCellStyle1 As FarPoint.Win.Spread.StyleInfo
            ' The first cell of every row in the output data sheet is made focusable and unlocked,
            ' whatever state DispDataList left it in.
            For row As Integer = 0 To .RowCount - 1
                typCellStyle1 = style.GetCompositeInfo(row, 0, 0, Nothing) ' セルの色設定
                'ロック解除
                typCellStyle1.CanFocus = True
                typCellStyle1.Locked = Not typCellStyle1.CanFocus
                style.SetDirectInfo(row, 0, typCellStyle1)
            Next

        End With
        FpSpread_FieldbusIN.SheetCorner.Cells(0, 0).Text = "Word"
        FpSpread_FieldbusOUT.SheetCorner.Cells(0, 0).Text = "Word"

        ' firldbus type
        If ComboBoxType.Items.Count <= 0 Then
            ' The combo is filled only while it is empty, so strFieldbusType and ctrControllerType
            ' are set only on that first pass. Handy2000 Lite and Cordless both use the Lite type
            ' list, and any other controller is treated as Handy2000.
            If GL_System.Project(PIdx).ControllerType = Enum_ControllerType.Handy2000Lite Then
                strFieldbusType = geoSTR_FIELDBUS_TYPE_Handy2000Lite
                ctrControllerType = Enum_ControllerType.Handy2000Lite
            ElseIf GL_System.Project(PIdx).ControllerType = Enum_ControllerType.Handy2000CordLess Then
                strFieldbusType = geoSTR_FIELDBUS_TYPE_Handy2000Lite
                ctrControllerType = Enum_ControllerType.Handy2000CordLess
            Else
                strFieldbusType = geoSTR_FIELDBUS_TYPE
                ctrControllerType = Enum_ControllerType.Handy2000
            End If
            For index As Integer = 0 To strFieldbusType.GetLength(0) - 1 Step 1
                ComboBoxType.Items.Add(strFieldbusType(index).sTypeName)
            Next
        End If
        ' settingDisp runs on every call, after the combo check.
        settingDisp(SysPara)

        ' The decoding state is reset here, so both the table slot bitdim and the source index col
        ' start at 0.
        RetStr = ""
        Size = 0
        bitNo = 0
        ch_no = 0             ''--ﾁｬﾈﾙ番号クリア
        bytlen = 0
        span = 0
        bitmap = 0
        bitdim = 0
        start_bitNo = 0
        setFg = False
        init_bitDim = 0

        ' bSpace is set True for indices 0 through CNT_MAX_BITMAP inclusive, so every slot the
        ' decoder does not write reads as empty. The table therefore needs CNT_MAX_BITMAP + 1
        ' entries.
        For col = 0 To CNT_MAX_BITMAP
            tblFieldbusIn(col).bSpace = True
        Next col

        col = 0
        ' col indexes source words and bitdim indexes table slots. Both advance by the entry's
        ' width in bits, so each entry is stored at the slot of its first bit. The loop stops when
        ' bitdim passes 1007 or col reaches CNT_MAX_BITMAP.
        Do
            ' bitNo keeps the slot of the entry's first bit for the name check after the Select.
            bitNo = bitdim
            bitmap = fieldbus.FIELDBUS_INPUT_BITMAP(col)
            ' An empty-marker word is skipped, advancing by one bit.
            If bitmap <> &H80000000UI Then
                ' For example, the word &H40830100 gives type 4, register 0, the flag bit 23 set,
                ' byte count 3 and address &H100.
                bytlen = CUInt((bitmap And &H7F0000) >> 16)
                setFg = CBool(IIf((bitmap And &H800000) = 0, False, True))
                span = bitmap >> 28 And &HF
                If span = 4 Then
                    start_bitNo = 0
                    ' For the example word, j=0 puts the high byte of &H100 in slot bitdim, j=1
                    ' the low byte of &H100 in bitdim+8, and j=2 the high byte of &H101 in
                    ' bitdim+16. With the flag clear, the first byte is the low byte of &H100, and
                    ' the high/low pairs after it start at &H101.
                    For j As Integer = 0 To bytlen - 1
                        tblFieldbusIn(bitdim).iType = span
                        tblFieldbusIn(bitdim).iReg = bitmap >> 24 And &HF
                        tblFieldbusIn(bitdim).lAdr = (bitmap And &HFFFF) + start_bitNo
                        If setFg Then
                            If (j Mod 2 = 1) Then
                                start_bitNo = start_bitNo + 1
                            End If
                        Else
                            If (j Mod 2 = 0) Then
                                start_bitNo = start_bitNo + 1
                            End If
                        End If
                        tblFieldbusIn(bitdim).bHighByte = CBool(IIf(j Mod 2 = 0, setFg, Not setFg))
                        tblFieldbusIn(bitdim).bSpace = False
                        Size = 0
                        If tblFieldbusIn(bitdim).bHighByte = True Then
                            RetStr = fieldbusInAddressNameEx(tblFieldbusIn(bitdim).iReg, tblFieldbusIn(bitdim).lAdr, Size, BYTE_NUM_HI_BIT, 1)
                        Else
                            RetStr = fieldbusInAddressNameEx(tblFieldbusIn(bitdim).iReg, tblFieldbusIn(bitdim).lAdr, Size, 0, 1)
                        End If
                        ' A byte whose address has no name, whether empty or Nothing, has its slot
                        ' marked empty.
                        If RetStr = "" Or RetStr Is Nothing Then
                            tblFieldbusIn(bitdim).bSpace = True
                        End If
                        bitdim = bitdim + 8
                        col = col + 8
                    Next j
                    ' A zero byte count leaves bitdim unchanged but still moves col by one, so the
                    ' loop keeps advancing.
                    If bytlen < 1 Then
                        col = col + 1
                    End If
                Else
                    ' Types other than 4 store a single entry at the first slot. The slots they
                    ' span keep bSpace True from the reset above.
                    tblFieldbusIn(bitdim).iType = span
                    tblFieldbusIn(bitdim).iReg = bitmap >> 24 And &HF
                    tblFieldbusIn(bitdim).lAdr = (bitmap And &HFFFF)
                    tblFieldbusIn(bitdim).bSpace = False
                End If
                ' The widths are type 0 one bit, 1 eight bits, 2 sixteen bits and 3 thirty-two
                ' bits. Type 4 has already advanced inside its byte loop, so it has no case here.
                Select Case span
                    Case 0
                        bitdim = bitdim + 1
                        col = col + 1
                    Case 1
                        bitdim = bitdim + 8
                        col = col + 8
                    Case 3
                        bitdim = bitdim + 32
                        col = col + 32
                    Case 2
                        bitdim = bitdim + 16
                        col = col + 16
                End Select
                Size = 0
                ' The entry at bitNo is named again after advancing. For a byte run this repeats
                ' the check on its first byte, and for the other types it is the only check.
                If span = 4 Then
                    If tblFieldbusIn(bitNo).bHighByte = True Then
                        RetStr = fieldbusInAddressNameEx(tblFieldbusIn(bitNo).iReg, tblFieldbusIn(bitNo).lAdr, Size, BYTE_NUM_HI_BIT, 1)
                    Else
                        RetStr = fieldbusInAddressNameEx(tblFieldbusIn(bitNo).iReg, tblFieldbusIn(bitNo).lAdr, Size, 0, 1)
                    End If
                Else
                    RetStr = fieldbusInAddressNameEx(tblFieldbusIn(bitNo).iReg, tblFieldbusIn(bitNo).lAdr, Size, 0, 0)
                End If
                If RetStr = "" Or RetStr Is Nothing Then
                    tblFieldbusIn(bitNo).bSpace = True
                End If
            Else
                bitdim = bitdim + 1
                col = col + 1
            End If
        Loop While (Not (bitdim > 1007) AndAlso (col < CNT_MAX_BITMAP))

        ' The output table is reset in the same way, with bitdim and col restarted from 0 after
        ' the input pass.
        For col = 0 To CNT_MAX_BITMAP
            tblFieldbusOut(col).bSpace = True
        Next col

        col = 0
        bitdim = 0
        setFg = False
        Do
            bitNo = bitdim
            bitmap = fieldbus.FIELDBUS_OUTPUT_BITMAP(col)
            If bitmap <> &H80000000UI Then
                bytlen = CUInt((bitmap And &H7F0000) >> 16)
                setFg = CBool(IIf((bitmap And &H800000) = 0, False, True))
                span = bitmap >> 28 And &HF
                If span = 4 Then
                    start_bitNo = 0
                    For j As Integer = 0 To bytlen - 1
                        tblFieldbusOut(bitdim).iType = span
                        tblFieldbusOut(bitdim).iReg = bitmap >> 24 And &HF
                        tblFieldbusOut(bitdim).lAdr = (bitmap And &HFFFF) + start_bitNo
                        If setFg Then
                            If (j Mod 2 = 1) Then
                                start_bitNo = start_bitNo + 1
                            End If
                        Else
                            If (j Mod 2 = 0) Then
                                start_bitNo = start_bitNo + 1
                            End If
                        End If
                        tblFieldbusOut(bitdim).bHighByte = CBool(IIf(j Mod 2 = 0, setFg, Not setFg))
                        tblFieldbusOut(bitdim).bSpace = False
                        Size = 0
                        If tblFieldbusOut(bitdim).bHighByte Then
                            ' Byte entries pass 1 as the fourth argument to
                            ' fieldbusOutAddressNameEx, while the single-entry check below passes
                            ' 0 for non-byte types.
                            RetStr = fieldbusOutAddressNameEx(tblFieldbusOut(bitdim).iReg, tblFieldbusOut(bitdim).lAdr, Size, 1, BYTE_NUM_HI_BIT, 0)
                        Else
                            RetStr = fieldbusOutAddressNameEx(tblFieldbusOut(bitdim).iReg, tblFieldbusOut(bitdim).lAdr, Size, 1, 0, 0)
                        End If
                        If RetStr = "" Or RetStr Is Nothing Then
                            tblFieldbusOut(bitdim).bSpace = True
                        End If
                        bitdim = bitdim + 8
                        col = col + 8
                    Next j
                    If bytlen < 1 Then
                        col = col + 1
                    End If
                Else
                    tblFieldbusOut(bitdim).iType = span
                    tblFieldbusOut(bitdim).iReg = bitmap >> 24 And &HF
                    tblFieldbusOut(bitdim).lAdr = (bitmap And &HFFFF)
                    tblFieldbusOut(bitdim).bSpace = False
                End If
                Select Case span
                    Case 0
                        bitdim = bitdim + 1
                        col = col + 1
                    Case 1
                        bitdim = bitdim + 8
                        col = col + 8
                    Case 3
                        bitdim = bitdim + 32
                        col = col + 32
                    Case 2
                        bitdim = bitdim + 16
                        col = col + 16
                End Select
                Size = 0
                If span = 4 Then
                    If tblFieldbusOut(bitNo).bHighByte = True Then
                        RetStr = fieldbusOutAddressNameEx(tblFieldbusOut(bitNo).iReg, tblFieldbusOut(bitNo).lAdr, Size, 1, BYTE_NUM_HI_BIT, 0)
                    Else
                        RetStr = fieldbusOutAddressNameEx(tblFieldbusOut(bitNo).iReg, tblFieldbusOut(bitNo).lAdr, Size, 1, 0, 0)
                    End If
                Else
                    RetStr = fieldbusOutAddressNameEx(tblFieldbusOut(bitNo).iReg, tblFieldbusOut(bitNo).lAdr, Size, 0, 0, 0)
                End If
                ' An entry named "DATE" lets the next two entries that have empty names be renamed
                ' "DATE", so they keep bSpace False. The counter only restarts at another "DATE"
                ' entry. This applies only to the entry at bitNo, because byte slots inside a run
                ' were already judged in the loop above.
                If RetStr = "DATE" Then
                    init_bitDim = 2
                End If
                If RetStr = "" And init_bitDim <> 0 Then
                    RetStr = "DATE"
                    init_bitDim = init_bitDim - 1
                End If
                If RetStr = "" Or RetStr Is Nothing Then
                    tblFieldbusOut(bitNo).bSpace = True
                End If
            Else
                bitdim = bitdim + 1
                col = col + 1
            End If
        Loop While (Not (bitdim > 1007) AndAlso (col < CNT_MAX_BITMAP))

        ' SetFieldbusInOutSheet is called only after both tables have been decoded.
        SetFieldbusInOutSheet(SysPara)

        ' The two endian sample sheets get a zero-width focus indicator. Their byte labels are
        ' swapped: hd4(0) goes in column 0 for little endian and in column 8 for big endian.
        FpSpread_LittleEndian.FpSpread.FocusRenderer = New FarPoint.Win.Spread.DefaultFocusIndicatorRenderer(0)
        FpSpread_LittleEndian.Cells(0, 0).Text = hd4(0)     '上位バイト
        FpSpread_LittleEndian.Cells(0, 8).Text = hd4(1)     '下位バイト
        FpSpread_BigEndian.FpSpread.FocusRenderer = New FarPoint.Win.Spread.DefaultFocusIndicatorRenderer(0)
        FpSpread_BigEndian.Cells(0, 0).Text = hd4(1)                '上位バイト
        FpSpread_BigEndian.Cells(0, 8).Text = hd4(0)             '下位バイト
        ' These calls resume the eight sheets suspended at the start and apply the pending layout.
        FpSpread_InsideINIO.FpSpread.ResumeLayout(True)
        FpSpread_InsideOUTIO.FpSpread.ResumeLayout(True)
        FpSpread_InsideINData.FpSpread.ResumeLayout(True)
        FpSpread_InsideOUTData.FpSpread.ResumeLayout(True)
        FpSpread_OutsideOUT.FpSpread.ResumeLayout(True)
        FpSpread_OutsideIN.FpSpread.ResumeLayout(True)
        FpSpread_FieldbusIN.FpSpread.ResumeLayout(True)
        FpSpread_FieldbusOUT.FpSpread.ResumeLayout(True)
    End Sub


    '*******************************************************************************
    '* 機能 : 画面情報からフィールドバス割付情報テーブルへ書き込む
    '* 引数 : ByVal fieldbus() As STR_FIELDBUS_INPUT       I : フィールドバスデータ
    '*      : ByRef DstTbl() As STR_FIELDBUS_INPUT_BITMAP  : フィールドバス入力情報バッ
    '* 戻値 :  なし
    '* 説明 : フィールドバス入力情報バッ のはフィールドバス情報分MAXのサイズ
    '*******************************************************************************
    Private Sub CnvUploadData(ByRef tSrc() As STR_FIELD, ByRef uDst() As UInteger)

        ' Packs the per-bit table back into bitmap words by walking it from the last slot down to
        ' 0. Each non-byte entry becomes one word at its own slot. Consecutive byte entries whose
        ' addresses follow the decoder's pattern merge into one type-4 word at the lowest slot of
        ' the run, carrying the count and the high-byte state of that lowest byte.
        Dim Idx As Integer
        Dim bitIndex As Integer
        Dim sBitIndex As Integer
        ' OldSize holds the address of the byte that opened the current run, which is its highest
        ' slot.
        Dim OldSize As ULong
        ' wklen starts at 2 for a high byte and 1 for a low byte. Its parity tells whether the
        ' next byte down must be high (odd) or low (even), and wklen \ 2 is how many addresses
        ' below OldSize that byte must be.
        Dim wklen As Long = 0         'プリセットしているのでダミーの値を設定
        ' ctr counts the bytes merged into the current run.
        Dim ctr As UInteger = 0
        Dim initFlg As Boolean = False
        ' nextIdx asks for the current run to be written on this pass. chkNextIdx asks for a new
        ' run to start at this slot once the previous one is written.
        Dim nextIdx As Boolean = False
        Dim chkNextIdx As Boolean = False
        ' tDat is the lowest-slot byte seen so far in the run and supplies the written word's
        ' type, register, flag and address.
        Dim tDat As STR_FIELD
        Dim setDat As STR_FIELD

        ' Every word starts as the empty marker. uDst must have at least CNT_MAX_BITMAP entries,
        ' because the walk writes up to index CNT_MAX_BITMAP - 1.
        For Idx = 0 To UBound(uDst)
            uDst(Idx) = &H80000000UI
        Next Idx

        ' Walking downward ends each run at its lowest slot, which is where the decoder expects
        ' the run's word.
        For Idx = (CNT_MAX_BITMAP - 1) To 0 Step -1
            setDat = tSrc(Idx)                               'データ設定
            nextIdx = False
            If setDat.bSpace = False Then                                  'データあり
                If setDat.iType = 4 Then    'BYTE
                    If initFlg Then
                        'データタイプと、バイト　北位チェック
                        If (setDat.bHighByte And (OldSize - (wklen \ 2) = setDat.lAdr And wklen Mod 2 = 1)) _
                            Or (Not (setDat.bHighByte) And OldSize - (wklen \ 2) = setDat.lAdr And wklen Mod 2 = 0) Then
                            'データタイプが一致
                            bitIndex = Idx
                            ' Tracing the decoder output for &H40830100: slot s+16 (high byte of
                            ' &H101) opens the run with wklen 2. Slot s+8 is the low byte of &H101
                            ' - 1 with wklen even, so it matches and wklen becomes 3. Slot s is
                            ' the high byte of &H101 - 1 with wklen odd, so it matches and ctr
                            ' becomes 3. The run is written at s with count 3, the high flag and
                            ' address &H100.
                            ctr = ctr + 1
                            wklen = wklen + 1
                            ' Slot 0 has no later pass, so a run that reaches it must close here.
                            If Idx = 0 Then
                                nextIdx = True
                            End If
                        Else
                            ''新しいタイプの再設定
                            wklen = CLng(IIf(setDat.bHighByte, 2, 1))
                            ' On a mismatch, the finished run is written at bitIndex from the
                            ' previous tDat. wklen has already been set for the new run, and
                            ' chkNextIdx makes the block after the marker write restart the
                            ' counters at this slot.
                            chkNextIdx = True
                            uDst(bitIndex) = CUInt(((tDat.iType << 28) And &HF0000000) + ((tDat.iReg << 24) And &HF000000) + (((ctr Or IIf(tDat.bHighByte, BYTE_NUM_HI_BIT, 0)) << 16) And &HFF0000) + tDat.lAdr)
                            '''1度設定ok
                        End If
                        tDat = setDat
                    Else
                        'スタート地点の設定
                        wklen = CLng(IIf(setDat.bHighByte, 2, 1))
                        ' This byte opens a new run at its own slot with a count of 1.
                        OldSize = CULng(setDat.lAdr)
                        ctr = 1
                        bitIndex = Idx
                        tDat = setDat
                        If Idx = 0 Then
                            nextIdx = True
                        End If
                    End If
                    initFlg = True
                Else
                    ' A non-byte entry ends any byte run in progress.
                    If initFlg Then                                             '前がBYTEだった場合
                        nextIdx = True
                    End If
                    initFlg = False
                End If
            Else
                ' An empty slot ends a run only on a multiple of 8. Empty slots inside the
                ' eight-slot span of a byte are expected and do not break the run.
                If Idx Mod 8 = 0 Then                               'dataなし,bytelast位置
                    If initFlg Then
                        nextIdx = True
                    End If
                    initFlg = False
                End If
            End If

            ' Every byte slot gets the marker here, and only the closing write of its run gives it
            ' a word.
            If setDat.bSpace = False Then
                If setDat.iType <> 4 Then
                    uDst(Idx) = CUInt(((setDat.iType << 28) And &HF0000000) + ((setDat.iReg << 24) And &HF000000) + (setDat.lAdr))
                Else
                    uDst(Idx) = &H80000000UI
                End If
            Else
                uDst(Idx) = &H80000000UI
            End If

            ' The run's word is written after the marker write, so when bitIndex equals Idx at
            ' slot 0 it is not overwritten. The count shares the &HFF0000 field with the flag, and
            ' the decoder reads the count back from bits 16-22 only.
            If nextIdx Then
                uDst(bitIndex) = CUInt(((tDat.iType << 28) And &HF0000000) + ((tDat.iReg << 24) And &HF000000) + (((ctr Or IIf(tDat.bHighByte, BYTE_NUM_HI_BIT, 0)) << 16) And &HFF0000) + tDat.lAdr)
            End If

            ' This block restarts the run state at the current byte after a mismatch.
            If chkNextIdx Then
                chkNextIdx = False
                OldSize = CULng(setDat.lAdr)
                'Field
                ctr = 1
                bitIndex = Idx
                ' A new one-byte run at slot 0 is written directly with a count of 1, and &H80 is
                ' added to the count field for a high byte.
                If Idx = 0 Then
                    uDst(Idx) = CUInt(((setDat.iType << 28) And &HF0000000) + ((setDat.iReg << 24) And &HF000000) + ((IIf(setDat.bHighByte, &H80 + 1, 1) << 16) And &HFF0000) + setDat.lAdr)
                End If
            End If

        Next Idx
    End Sub

End Class
