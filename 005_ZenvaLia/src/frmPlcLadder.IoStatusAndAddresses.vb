' Keeps the I/O tab sheets of the ladder editor in step with controller I/O, and translates
' between sheet rows, four-digit hex register address strings and display labels. External I/O
' rows keep their on/off status in column-0 cell tags copied from hnrIO. Internal I/O rows keep
' "address,value" tags refreshed from a Modbus register block. SheetTab2_GetRegAddressByPosition
' (row to address), SheetTab2_ConvRegAddrToStr (address to label) and SheetTab2_GetStatusByAddr
' (address to row) all rely on the same block layout as SheetExtIo_SetStatus, so moving a block
' means changing all four. The double-click handlers either hand a selected I/O to the ladder or
' move the ladder to an assigned name, and SheetAssigned_Add maintains the assigned-name lists.
Partial Public Class frmPlcLadder
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Label compared with the converted address text in FpSpreadIO_CellDoubleClick.
    ''' </summary>
    Private Shared IO_NOT_ASSIGN_WORD As String
    ''' <summary>
    ''' Put in front of every internal I/O name built here, both from a sheet row and from an
    ''' address, so those names differ from external ones.
    ''' </summary>
    Private Shared INTERNAL_IO_PREFIX As String

    ''' <summary>
    ''' Copies each external input and output status from hnrIO into the column-0 tag of its sheet
    ''' row, which SheetTab2_GetStatusByAddr later reads back by address. Each loop fills one block
    ''' that starts at a fixed row.
    ''' </summary>
    Private Sub SheetExtIo_SetStatus()
        Dim inIoSheetModel As FarPoint.Win.Spread.Model.DefaultSheetDataModel =
            DirectCast(FpSpread_ExtIoInp.Models.Data, FarPoint.Win.Spread.Model.DefaultSheetDataModel)
        Dim outIoSheetModel As FarPoint.Win.Spread.Model.DefaultSheetDataModel =
            DirectCast(FpSpread_ExtIoOut.Models.Data, FarPoint.Win.Spread.Model.DefaultSheetDataModel)

        ' Input blocks start at rows 0, 16, 20, 36, 42 and 66. These are the same row ranges that
        ' SheetTab2_GetRegAddressByPosition maps to the 1000, 1020, 1030, 11A0, 11B0 and 11A6
        ' address bases.
        For jIdx As Integer = 0 To IMG_IDX_TIMER_ON
            inIoSheetModel.SetTag(jIdx, 0, hnrIO.InputIn(jIdx).Status)
        Next
        For jIdx As Integer = 0 To 3
            inIoSheetModel.SetTag(16 + jIdx, 0, hnrIO.InputExIn(jIdx).Status)
        Next
        For jIdx As Integer = 0 To IMG_IDX_TIMER_ON
            inIoSheetModel.SetTag(20 + jIdx, 0, hnrIO.InputRemoteIn(jIdx).Status)
        Next
        For jIdx As Integer = 0 To 5
            inIoSheetModel.SetTag(36 + jIdx, 0, hnrIO.InputTcuIn(jIdx).Status)
        Next
        For jIdx As Integer = 0 To 23
            inIoSheetModel.SetTag(42 + jIdx, 0, hnrIO.InputTcuExIn(jIdx).Status)
        Next
        For jIdx As Integer = 0 To 2
            inIoSheetModel.SetTag(66 + jIdx, 0, hnrIO.InputTcuSw(jIdx).Status)
        Next

        ' Output blocks follow the output row ranges 0, 16, 18, 34, 40 and 64, which map to the
        ' 0000, 0020, 0030, 0400, 0410 and 0406 address bases.
        For jIdx As Integer = 0 To IMG_IDX_TIMER_ON
            outIoSheetModel.SetTag(jIdx, 0, hnrIO.CoilIn(jIdx).Status)
        Next
        For jIdx As Integer = 0 To 1
            outIoSheetModel.SetTag(16 + jIdx, 0, hnrIO.CoilRelayOut(jIdx).Status)
        Next
        For jIdx As Integer = 0 To IMG_IDX_TIMER_ON
            outIoSheetModel.SetTag(IMG_IDX_V_LINE_OFF + jIdx, 0, hnrIO.CoilRemoteOut(jIdx).Status)
        Next
        For jIdx As Integer = 0 To 5
            outIoSheetModel.SetTag(34 + jIdx, 0, hnrIO.CoilTcuOut(jIdx).Status)
        Next
        For jIdx As Integer = 0 To 23
            outIoSheetModel.SetTag(40 + jIdx, 0, hnrIO.CoilTcuExOut(jIdx).Status)
        Next
        For jIdx As Integer = 0 To 2
            outIoSheetModel.SetTag(64 + jIdx, 0, hnrIO.CoilTcuLed(jIdx).Status)
        Next
    End Sub

    ''' <summary>
    ''' Refreshes internal I/O rows, whose tags hold "address,value". The first hex digit of the
    ''' address picks a coil ("0") or an input status (anything else). The remaining digits, read as
    ''' hex, index that register table, and the value part of the tag is rewritten in place.
    ''' </summary>
    Private Sub SheetIntIo_SetStatus()
        Dim sheetModel As FarPoint.Win.Spread.Model.DefaultSheetDataModel
        Dim targetSheet As FarPoint.Win.Spread.SheetView
        ' All rows are read from register block 1 of spindle 0 of the current project.
        Dim regObj As  Modbus.modMbRegister = MdlHNRHeader.GL_System.Project(PIdx).Spindle(0).pMbHnr.GetMbRegister(1)

        Dim bitKindAndbitNo() As String
        targetSheet = FpSpread_IntIoInp
        sheetModel = DirectCast(targetSheet.Models.Data, FarPoint.Win.Spread.Model.DefaultSheetDataModel)
        For jIdx As Integer = 0 To targetSheet.RowCount - 1
            ReDim bitKindAndbitNo(1)
            ' Splitting a tag without a comma gives one element; the ReDim Preserve that follows
            ' makes sure index 1 exists before it is overwritten.
            bitKindAndbitNo = CStr(targetSheet.Cells(jIdx, 0).Tag).Split(","c)
            ReDim Preserve bitKindAndbitNo(1)

            ' Example: tag "0050,0" reads Coil(&H50); tag "1050,1" reads ISts(&H50), because
            ' Substring(1) drops the kind digit.
            If bitKindAndbitNo(0).Substring(0, 1) = "0" Then
                bitKindAndbitNo(1) = regObj.Coil(Convert.ToInt64(bitKindAndbitNo(0).Substring(1), 16)).Value
            Else
                bitKindAndbitNo(1) = regObj.ISts(Convert.ToInt64(bitKindAndbitNo(0).Substring(1), 16)).Value
            End If

            ' Only the value part changes, so the address stays usable for the lookups in
            ' SheetTab2_ConvRegAddrToStr and SheetTab2_GetStatusByAddr.
            sheetModel.SetTag(jIdx, 0, bitKindAndbitNo(0) & "," & bitKindAndbitNo(1))
        Next

        targetSheet = FpSpread_IntIoOut
        sheetModel = DirectCast(targetSheet.Models.Data, FarPoint.Win.Spread.Model.DefaultSheetDataModel)
        For jIdx As Integer = 0 To targetSheet.RowCount - 1
            ReDim bitKindAndbitNo(1)
            bitKindAndbitNo = CStr(targetSheet.Cells(jIdx, 0).Tag).Split(","c)
            ReDim Preserve bitKindAndbitNo(1)

            If bitKindAndbitNo(0).Substring(0, 1) = "0" Then
                bitKindAndbitNo(1) = regObj.Coil(Convert.ToInt64(bitKindAndbitNo(0).Substring(1), 16)).Value
            Else
                bitKindAndbitNo(1) = regObj.ISts(Convert.ToInt64(bitKindAndbitNo(0).Substring(1), 16)).Value
            End If

            sheetModel.SetTag(jIdx, 0, bitKindAndbitNo(0) & "," & bitKindAndbitNo(1))
        Next
    End Sub

    ''' <summary>
    ''' Maps the six tabs of TabControlTop2 to their sheets. Any other index returns Nothing, which
    ''' callers must check.
    ''' </summary>
    Private Function SheetTab2_GetSelectedSheetView() As FarPoint.Win.Spread.SheetView
        Dim targetSheet As FarPoint.Win.Spread.SheetView = Nothing

        Select Case TabControlTop2.SelectedIndex
            Case 0
                targetSheet = FpSpread_AssignedInp
            Case 1
                targetSheet = FpSpread_ExtIoInp
            Case 2
                targetSheet = FpSpread_IntIoInp
            Case 3
                targetSheet = FpSpread_AssignedOut
            Case 4
                targetSheet = FpSpread_ExtIoOut
            Case 5
                targetSheet = FpSpread_IntIoOut
        End Select
        Return targetSheet
    End Function

    ''' <summary>
    ''' Returns the I/O name shown at a row. Assigned sheets store the ladder name in the cell tag;
    ''' other sheets use the cell text; internal sheets also get INTERNAL_IO_PREFIX. Returns "" when
    ''' no sheet is given.
    ''' </summary>
    Private Function SheetTab2_GetIoNameByPosition(ByVal targetSheet As FarPoint.Win.Spread.SheetView, ByVal row As Integer) As String
        SheetTab2_GetIoNameByPosition = ""

        If targetSheet IsNot Nothing Then
            With targetSheet
                If targetSheet.Equals(FpSpread_AssignedInp) _
                Or targetSheet.Equals(FpSpread_AssignedOut) Then
                    SheetTab2_GetIoNameByPosition = CStr(.Cells(row, 0).Tag)
                End If

                ' A VB string comparison treats Nothing and "" alike, so an assigned row with an
                ' empty tag, and every non-assigned sheet, falls back to the visible cell text.
                If SheetTab2_GetIoNameByPosition = Nothing Then
                    SheetTab2_GetIoNameByPosition = .Cells(row, 0).Text
                End If

                If targetSheet.Equals(FpSpread_IntIoInp) _
                Or targetSheet.Equals(FpSpread_IntIoOut) Then
                    SheetTab2_GetIoNameByPosition = INTERNAL_IO_PREFIX & SheetTab2_GetIoNameByPosition
                End If
            End With
        End If
    End Function
    Private Function SheetTab2_GetSelectedIoName() As String
        SheetTab2_GetSelectedIoName = ""

        ' Uses the active row of the selected tab's sheet; with no sheet the result stays "".
        Dim targetSheet As FarPoint.Win.Spread.SheetView = SheetTab2_GetSelectedSheetView() : If targetSheet IsNot Nothing Then SheetTab2_GetSelectedIoName = SheetTab2_GetIoNameByPosition(targetSheet, targetSheet.ActiveRowIndex)
    End Function

    ''' <summary>
    ''' Returns the register address of a sheet row as four uppercase hex digits. Example: external
    ''' input row 38 gives &amp;H11A0 + 2 = "11A2"; external output row 20 gives &amp;H30 + 2 =
    ''' "0032". Assigned sheets, and rows outside every block, keep the &amp;HFFFF default and
    ''' return "FFFF".
    ''' </summary>
    Private Function SheetTab2_GetRegAddressByPosition(ByVal targetSheet As FarPoint.Win.Spread.SheetView, ByVal row As Integer) As String
        Dim regAddress As Integer = &HFFFF

        With targetSheet
            If targetSheet.Equals(FpSpread_AssignedInp) Then
                regAddress = &HFFFF
            ElseIf targetSheet.Equals(FpSpread_ExtIoInp) Then
                Select Case row
                    Case 0 To 15 : regAddress = &H1000 + row
                    Case 16 To 19 : regAddress = &H1020 + (row - 16)
                    Case 20 To 35 : regAddress = &H1030 + (row - 20)
                    Case 36 To 41 : regAddress = &H11A0 + (row - 36)
                    Case 42 To 65 : regAddress = &H11B0 + (row - 42)
                    Case 66 To 68 : regAddress = &H11A6 + (row - 66)
                End Select
            ElseIf targetSheet.Equals(FpSpread_IntIoInp) Then
                ' Internal rows carry their address as the first part of the tag, so it is
                ' returned as stored, not rebuilt from the row number.
                Dim bitKindAndBitNo(1) As String
                bitKindAndBitNo = CStr(.Cells(row, 0).Tag).Split(","c)
                ReDim Preserve bitKindAndBitNo(1)

                Return bitKindAndBitNo(0)
            ElseIf targetSheet.Equals(FpSpread_AssignedOut) Then
                regAddress = &HFFFF
            ElseIf targetSheet.Equals(FpSpread_ExtIoOut) Then
                Select Case row
                    Case 0 To 15 : regAddress = &H0 + row
                    Case 16 To 17 : regAddress = &H20 + (row - 16)
                    Case 18 To 33 : regAddress = &H30 + (row - 18)
                    Case 34 To 39 : regAddress = &H400 + (row - 34)
                    Case 40 To 63 : regAddress = &H410 + (row - 40)
                    Case 64 To 66 : regAddress = &H406 + (row - 64)
                End Select
            ElseIf targetSheet.Equals(FpSpread_IntIoOut) Then
                Dim bitKindAndBitNo(1) As String
                bitKindAndBitNo = CStr(.Cells(row, 0).Tag).Split(","c)
                ReDim Preserve bitKindAndBitNo(1)

                Return bitKindAndBitNo(0)
            End If
        End With

        ' "X4" pads to four digits, which the string range checks in the converters below depend
        ' on.
        Return regAddress.ToString("X4")
    End Function
    ''' <summary>
    ''' "FFFF" from an assigned sheet leads SheetTab2_ConvRegAddrToStr to return "", and the
    ''' double-click handler stops on that.
    ''' </summary>
    Private Function SheetTab2_GetSelectedRegAddress() As String
        Dim targetSheet As FarPoint.Win.Spread.SheetView
        Dim selectedRow As Integer
        SheetTab2_GetSelectedRegAddress = "FFFF"

        targetSheet = SheetTab2_GetSelectedSheetView()
        selectedRow = targetSheet.ActiveRowIndex
        SheetTab2_GetSelectedRegAddress = SheetTab2_GetRegAddressByPosition(targetSheet, selectedRow)
    End Function

    ''' <summary>
    ''' Turns an address string into a label with a two-digit, 1-based number. The ranges are tested
    ''' as strings, which works because every address has four hex digits. addr is parsed from
    ''' Substring(1), so the leading kind digit is dropped.
    ''' </summary>
    Private Function SheetTab2_ConvRegAddrToStr(ByVal regAdr As String) As String
        Dim addr As Integer = Convert.ToUInt32(regAdr.Substring(1), 16)

        ' Branch order matters: the fixed output blocks come before the internal 0050–0FFF range,
        ' and the TCU input blocks come before the internal 1050–1FFF range. Example: "1032" gives
        ' addr &H32 = 50, the R_IN branch subtracts &H30 - 1 = 47, and the result is "R_IN03".
        If regAdr <= "001F" Then
            addr += 1
            SheetTab2_ConvRegAddrToStr = "OUT"
        ElseIf regAdr <= "002F" Then
            addr -= &H20 - 1
            SheetTab2_ConvRegAddrToStr = "RELAY"
        ElseIf regAdr <= "003F" Then
            addr -= &H30 - 1
            SheetTab2_ConvRegAddrToStr = "R_OUT"
        ElseIf regAdr >= "0400" And regAdr <= "0405" Then
            addr -= &H400 - 1
            SheetTab2_ConvRegAddrToStr = "TCU_OUT"
        ElseIf regAdr >= "0406" And regAdr <= "040F" Then
            addr -= &H406 - 1
            SheetTab2_ConvRegAddrToStr = "TCU_LED"
        ElseIf regAdr >= "0410" And regAdr <= "042F" Then
            addr -= &H410 - 1
            SheetTab2_ConvRegAddrToStr = "TCU_EXOUT"
        ElseIf regAdr >= "0050" And regAdr < "0FFF" Then
            SheetTab2_ConvRegAddrToStr = "???"

            Dim targetSheet As FarPoint.Win.Spread.SheetView = FpSpread_IntIoInp
            Dim bitKindAndbitNo(1) As String
            For jIdx As Integer = 0 To targetSheet.RowCount - 1
                ReDim bitKindAndbitNo(1)
                bitKindAndbitNo = CStr(targetSheet.Cells(jIdx, 0).Tag).Split(","c)
                ReDim Preserve bitKindAndbitNo(1)

                If regAdr = bitKindAndbitNo(0) Then
                    SheetTab2_ConvRegAddrToStr = INTERNAL_IO_PREFIX & targetSheet.Cells(jIdx, 0).Text
                    Exit Function
                End If
            Next
            targetSheet = Nothing
        ElseIf regAdr >= "11A0" And regAdr <= "11A5" Then
            addr -= &H1A0 - 1
            SheetTab2_ConvRegAddrToStr = "TCU_IN"
        ElseIf regAdr >= "11A6" And regAdr <= "11AF" Then
            addr -= &H1A6 - 1
            SheetTab2_ConvRegAddrToStr = "TCU_SW"
        ElseIf regAdr >= "11B0" And regAdr <= "11CF" Then
            addr -= &H1B0 - 1
            SheetTab2_ConvRegAddrToStr = "TCU_EXIN"
        ElseIf regAdr >= "1050" And regAdr < "1FFF" Then
            SheetTab2_ConvRegAddrToStr = "???"

            Dim targetSheet As FarPoint.Win.Spread.SheetView = FpSpread_IntIoOut
            Dim bitKindAndbitNo(1) As String
            For jIdx As Integer = 0 To targetSheet.RowCount - 1
                ReDim bitKindAndbitNo(1)
                bitKindAndbitNo = CStr(targetSheet.Cells(jIdx, 0).Tag).Split(","c)
                ReDim Preserve bitKindAndbitNo(1)

                If regAdr = bitKindAndbitNo(0) Then
                    SheetTab2_ConvRegAddrToStr = INTERNAL_IO_PREFIX & targetSheet.Cells(jIdx, 0).Text
                    Exit Function
                End If
            Next
            targetSheet = Nothing
        ElseIf regAdr <= "101F" Then
            addr += 1
            SheetTab2_ConvRegAddrToStr = "IN"
        ElseIf regAdr <= "102F" Then
            addr -= &H20 - 1
            SheetTab2_ConvRegAddrToStr = "EX_IN"
        ElseIf regAdr <= "103F" Then
            addr -= &H30 - 1
            SheetTab2_ConvRegAddrToStr = "R_IN"
        Else
            SheetTab2_ConvRegAddrToStr = ""
            Exit Function
        End If

        ' Format$ with "00" pads single digits, so 3 becomes "03".
        SheetTab2_ConvRegAddrToStr = SheetTab2_ConvRegAddrToStr & Format$(addr, "00")
    End Function

    ''' <summary>
    ''' Linear search by visible cell text; the first match wins. Returns "FFFF" when no row has the
    ''' name.
    ''' </summary>
    Private Function SheetTab2_GetRegAdrressByName(ByVal targetSheet As FarPoint.Win.Spread.SheetView, ByVal ioName As String) As String
        SheetTab2_GetRegAdrressByName = "FFFF"
        With targetSheet
            For jIdx As Integer = 0 To .RowCount - 1
                If targetSheet.Cells(jIdx, 0).Text = ioName Then
                    SheetTab2_GetRegAdrressByName = SheetTab2_GetRegAddressByPosition(targetSheet, jIdx)
                    Exit For
                End If
            Next
        End With
    End Function

    ''' <summary>
    ''' Adds, renames or removes an I/O name in the assigned input ("I") or output list. Names are
    ''' matched by the column-0 tag, while dispText is what is shown. With redraw False the layout
    ''' stays suspended, so a caller can batch calls and finish with io = Nothing and redraw True to
    ''' resume both sheets.
    ''' </summary>
    Private Sub SheetAssigned_Add(ByVal io As String,
                                  ByVal ldrKind As Integer,
                                  ByVal regAdr As String,
                                  ByVal ioName As String,
                                  ByVal dispText As String,
                                  Optional ByVal remove As Boolean = False,
                                  Optional ByVal redraw As Boolean = True)
        Dim targetSheet As FarPoint.Win.Spread.SheetView

        If io = "I" Then
            targetSheet = FpSpread_AssignedInp
        Else
            targetSheet = FpSpread_AssignedOut
        End If

        With targetSheet
            Dim sheet_model As FarPoint.Win.Spread.Model.DefaultSheetDataModel = _
                DirectCast(.Models.Data, FarPoint.Win.Spread.Model.DefaultSheetDataModel)
            Dim style_model As FarPoint.Win.Spread.Model.DefaultSheetStyleModel = _
                DirectCast(.Models.Style, FarPoint.Win.Spread.Model.DefaultSheetStyleModel)

            ' A Nothing io with redraw set only ends a batch by resuming layout on both assigned
            ' sheets.
            If io Is Nothing Then
                If redraw Then
                    FpSpread_AssignedInp.FpSpread.ResumeLayout(True)
                    FpSpread_AssignedOut.FpSpread.ResumeLayout(True)
                    Exit Sub
                End If
            End If

            targetSheet.FpSpread.SuspendLayout()

            Dim newRowCnt As Integer = .RowCount
            ' The scan stops at the first row that either holds ioName or has an empty tag. A name
            ' is therefore found only above the first blank row, new names go into that blank, and
            ' with no blank row nothing is added.
            For jIdx As Integer = 0 To .RowCount - 1
                If .Cells(jIdx, 0).Tag = ioName Then
                    ' A name is cleared only when the ladder holds at most one use of it, so
                    ' removing one of several contacts keeps the entry.
                    If remove And SheetLadder_CountIoName(ioName, io) <= 1 Then   ' If remove
                        sheet_model.SetTag(jIdx, 0, "")
                        sheet_model.SetValue(jIdx, 0, "")
                        SheetAssigned_Show(False)
                        SheetCmt_SetCellColor(regAdr, False)
                    ElseIf remove = False And .Cells(jIdx, 0).Text <> dispText Then
                        sheet_model.SetValue(jIdx, 0, dispText) ' 변수 이름으로 검색하므로 변경된 접점의 이름만 변경 한다.
                        SheetCmt_SetCellColor(regAdr, True)
                    End If
                    Exit For
                ElseIf remove = False And String.IsNullOrEmpty(.Cells(jIdx, 0).Tag) Then
                    ' if new line Add row
                    Dim style_info As FarPoint.Win.Spread.StyleInfo = style_model.GetCompositeInfo(jIdx, 0, 0, Nothing)

                    ' ldrKind picks the text color for the new entry; other values keep the
                    ' existing composite color.
                    Select Case ldrKind
                        Case 1
                            style_info.ForeColor = Color.Black
                        Case 2
                            style_info.ForeColor = Color.DeepSkyBlue
                        Case 3
                            style_info.ForeColor = Color.Blue
                    End Select
                    style_model.SetDirectInfo(jIdx, 0, style_info)

                    sheet_model.SetTag(jIdx, 0, ioName)
                    sheet_model.SetValue(jIdx, 0, dispText)
                    SheetAssigned_Show(False)
                    SheetCmt_SetCellColor(regAdr, True)
                    Exit For
                End If
            Next

            ' Layout was suspended on the target sheet only, so only that one is resumed here.
            If redraw Then
                targetSheet.FpSpread.ResumeLayout(True)
            End If
        End With
    End Sub

    ''' <summary>
    ''' Returns the on/off status for an address. External addresses map to the row that
    ''' SheetExtIo_SetStatus filled, and that row's tag is returned. Internal addresses are searched
    ''' by the tag address and return its value part. Unknown or unmatched addresses return 0.
    ''' </summary>
    Public Function SheetTab2_GetStatusByAddr(ByVal regAdr As String) As Integer
        Dim addr As Integer = Convert.ToUInt32(regAdr.Substring(1), 16)
        Dim tagIdx As Integer = 0
        Dim targetSheet As FarPoint.Win.Spread.SheetView = FpSpread_ExtIoInp

        ' Row offsets add up the sizes of the blocks before each one (16, 2, 16, 6, 24 for
        ' outputs). Example: "0035" gives addr &H35 = 53, and 53 - 48 + 18 = row 23, which
        ' SheetTab2_GetRegAddressByPosition maps back to "0035".
        If regAdr <= "001F" Then
            targetSheet = FpSpread_ExtIoOut
            tagIdx = addr
        ElseIf regAdr <= "002F" Then    ' Relay Out Coil
            targetSheet = FpSpread_ExtIoOut
            tagIdx = addr - &H20 + 16
        ElseIf regAdr <= "003F" Then    ' Remote Out Coil
            targetSheet = FpSpread_ExtIoOut
            tagIdx = addr - &H30 + 16 + 2
        ElseIf regAdr >= "0400" And regAdr <= "0405" Then
            targetSheet = FpSpread_ExtIoOut
            tagIdx = addr - &H400 + 16 + 2 + 16
        ElseIf regAdr >= "0406" And regAdr <= "040F" Then
            targetSheet = FpSpread_ExtIoOut
            tagIdx = addr - &H406 + 16 + 2 + 16 + 6 + 24
        ElseIf regAdr >= "0410" And regAdr <= "042F" Then
            targetSheet = FpSpread_ExtIoOut
            tagIdx = addr - &H410 + 16 + 2 + 16 + 6
        ElseIf regAdr >= "0050" And regAdr < "0FFF" Then
            SheetTab2_GetStatusByAddr = 0

            With FpSpread_IntIoInp
                Dim bitKindAndBitNo(1) As String
                For jIdx As Integer = 0 To .RowCount - 1
                    ReDim bitKindAndBitNo(1)
                    bitKindAndBitNo = CStr(.Cells(jIdx, 0).Tag).Split(","c)
                    ReDim Preserve bitKindAndBitNo(1)

                    If regAdr = bitKindAndBitNo(0) Then
                        SheetTab2_GetStatusByAddr = CInt(bitKindAndBitNo(1))
                        Exit Function
                    End If
                Next
            End With
            Exit Function
        ElseIf regAdr >= "11A0" And regAdr <= "11A5" Then   ' TCUIN 6
            targetSheet = FpSpread_ExtIoInp
            tagIdx = addr - &H1A0 + 16 + 4 + 16
        ElseIf regAdr >= "11A6" And regAdr <= "11AF" Then
            targetSheet = FpSpread_ExtIoInp
            tagIdx = addr - &H1A6 + 16 + 4 + 16 + 6 + 24
        ElseIf regAdr >= "11B0" And regAdr <= "11CF" Then
            targetSheet = FpSpread_ExtIoInp
            tagIdx = addr - &H1B0 + 16 + 4 + 16 + 6
        ElseIf regAdr >= "1050" And regAdr < "1FFF" Then
            SheetTab2_GetStatusByAddr = 0

            With FpSpread_IntIoOut
                Dim bitKindAndBitNo(1) As String
                For jIdx As Integer = 0 To .RowCount - 1
                    ReDim bitKindAndBitNo(1)
                    bitKindAndBitNo = CStr(.Cells(jIdx, 0).Tag).Split(","c)
                    ReDim Preserve bitKindAndBitNo(1)

                    If regAdr = bitKindAndBitNo(0) Then
                        SheetTab2_GetStatusByAddr = CInt(bitKindAndBitNo(1))
                        Exit Function
                    End If
                Next
            End With
            Exit Function
        ElseIf regAdr <= "101F" Then
            targetSheet = FpSpread_ExtIoInp
            tagIdx = addr
        ElseIf regAdr <= "102F" Then
            targetSheet = FpSpread_ExtIoInp
            tagIdx = addr - &H20 + 16
        ElseIf regAdr <= "103F" Then
            targetSheet = FpSpread_ExtIoInp
            tagIdx = addr - &H30 + 16 + 4
        Else
            SheetTab2_GetStatusByAddr = 0
            Exit Function
        End If

        ' The tag was set from hnrIO status; it is converted implicitly to Integer here.
        SheetTab2_GetStatusByAddr = targetSheet.Cells(tagIdx, 0).Tag
    End Function

    ''' <summary>
    ''' Ignored in monitor mode. Otherwise it converts the selected row's address to a label and
    ''' passes the label and address to the ladder as an I/O name.
    ''' </summary>
    Private Sub FpSpreadIO_CellDoubleClick(ByVal sender As Object, ByVal e As System.EventArgs)
        If IsMonitorMode = True Then Exit Sub

        Dim selectedRegAdr As String = SheetTab2_GetSelectedRegAddress()
        Dim selectedIoName As String = SheetTab2_ConvRegAddrToStr(selectedRegAdr)

        ' An empty label means an assigned sheet ("FFFF") or an address outside every known range.
        If selectedIoName.Length = 0 Then Exit Sub
        ' On controllers of version 21 or lower, addresses in the STRTimer10–STRTimer15 string
        ' range are refused with message 163.
        If intControllerVersion <= 21 Then
            If selectedRegAdr >= STRTimer10 And selectedRegAdr <= STRTimer15 Then
                gMsgOut(163, "") : Exit Sub
            End If
        End If

        If selectedIoName = IO_NOT_ASSIGN_WORD Then
            selectedIoName = SheetTab2_ConvRegAddrToStr(selectedRegAdr)
        End If

        SheetLadder_SetIoName(1, selectedIoName, selectedRegAdr, -1, -1, True)
    End Sub

    ''' <summary>
    ''' Moves the ladder's active cell to the first place that uses the selected assigned name, then
    ''' reselects and scrolls the ladder. io comes from which assigned control raised the event,
    ''' while the name comes from the selected tab's active row.
    ''' </summary>
    Private Sub FpSpreadAssigned_CellDoubleClick(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim targetSpread As FarPoint.Win.Spread.FpSpread = CType(sender, FarPoint.Win.Spread.FpSpread)

        With targetSpread
            Dim io As String
            If .Equals(FpSpreadAssignedInp) Then
                io = "I"
            Else
                io = "O"
            End If

            Dim dispText As String = SheetTab2_GetSelectedIoName()
            If dispText.Length = 0 Then Exit Sub

            With FpSpread_SheetLadder
                Dim Colum As Integer = -1, row As Integer = -1
                SheetLadder_SearchIoNameSpread(dispText, io, Colum, row)

                ' If the name is not found, the active cell stays where it was, but the select and
                ' scroll calls below still run.
                If row <> -1 AndAlso Colum <> -1 Then
                    .ActiveRowIndex = row
                    .ActiveColumnIndex = Colum
                End If
            End With

            SheetLadder_CellSelect(Nothing)
            SheetLadder_AdjustScroll()
        End With
    End Sub
End Class
