' Keeps four comment grids (external input, internal input, external output, internal output) in
' step with the ladder's I/O sheets, and converts between register address strings and grid rows.
' An address is a four-digit hex string. A leading "0" marks an output and a leading "1" marks an
' input. The remaining three digits are parsed as a number, and fixed ranges turn that number into
' a row index; SheetCmt_GetRegAddressByPosition does the reverse. The Show methods rebuild each
' grid from its source I/O sheet. SheetCmt_Save flattens the grids into "ADDR:comment" lines in a
' fixed sheet order, and SheetCmt_Load reads them back in that same order, so both must agree on
' sheet order and row counts.
Imports ZenvaLia.MdlHNRHeader
Imports FarPoint.Win
Imports FarPoint.Win.Spread
Imports FarPoint.Win.Spread.Model
Imports Microsoft.VisualBasic.PowerPacks
Imports Microsoft.Win32

Partial Public Class frmPlcLadder
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Key prefix for the comment entries; SheetCmt_Save and SheetCmt_Load append the running
    ''' counter in four hex digits to it.
    ''' </summary>
    Private Shared PLC_FILE_REG_ADRRESS2 As String
    ''' <summary>
    ''' Name of the section in the PLC file that holds the comment entries.
    ''' </summary>
    Private Shared PLC_FILE_SECTION_STR3 As String
    ''' <summary>
    ''' First row of FpSpread_SheetINIO that is copied into the internal output comment grid.
    ''' </summary>
    Private Shared SHEET_ROW_U01 As Integer
    ''' <summary>
    ''' First row of FpSpread_SheetOUTIO that is copied into the internal input comment grid.
    ''' </summary>
    Private Shared SHEET_ROW_TIMER0 As Integer
    ''' <summary>
    ''' Number of rows copied from that point, which is also the row count of the internal input
    ''' grid.
    ''' </summary>
    Private Shared SHEET_ROW_TIMER0_NUM As Integer

#Region "Sheet IO시트 연동"
    ''' <summary>
    ''' Clears one I/O assignment. It finds the row of the external output or input sheet that holds
    ''' regAdr, zeroes that entry of tblOut or tblIn, and writes the first ghd_VIO_OUT or ghd_VIO_IN
    ''' value into column 0 of that row.
    ''' </summary>
    Private Sub SheetIOAssign_Remove(ByVal regAdr As String)
        Dim iLoop As Integer
        Dim targetSheet As DefaultSheetDataModel
        Dim regValue As Integer
        Dim BitOffset As Integer = 0

        'Register 주소를 바로 Index로 변환 할 수 없다.
        '실제 Sheet 의 Cell 위치까지 처리해야 한다.
        regValue = Convert.ToUInt32(regAdr.Substring(1), 16)

        ' Addresses are compared as text, so the ranges below only order correctly for four
        ' uppercase hex digits. Anything below "1000" is an output. regValue drops the first
        ' digit: "0025" parses "025" as 0x25.
        If (regAdr < "1000") Then
            'Output-Bit
            If regAdr <= "001F" Then '비트 주소영역에서의 작업
                BitOffset = regValue

            ElseIf regAdr <= "002F" Then
                ' Example: "0025" gives 16 + 0x25 - 0x20 = 21.
                BitOffset = 16 + regValue - &H20 'X_200

            ElseIf regAdr <= "003F" Then
                ' The 0030 block starts at row IMG_IDX_V_LINE_OFF, which matches comment grid rows
                ' 18 to 33 in SheetCmt_GetRegAddressByPosition.
                BitOffset = IMG_IDX_V_LINE_OFF + regValue - &H30

            ElseIf regAdr >= "0400" And regAdr <= "0405" Then
                ' Example: "0403" gives 34 + 3 = 37.
                BitOffset = 34 + regValue - &H400 'U04대역 1word 6개만 추가
            ElseIf regAdr >= "0406" And regAdr <= "040F" Then
                ' Example: "0408" gives 64 + 2 = 66, the row after the 0410 block.
                BitOffset = 64 + regValue - &H406 '기존배열(34~63) 뒤 6부터 10개만큼 더 필요함
            ElseIf regAdr >= "0410" And regAdr <= "042F" Then
                ' Example: "0415" gives 40 + 5 = 45.
                BitOffset = 40 + regValue - &H410 'X0120~042F M0960~1023
            End If

            ' An address that matches no branch leaves BitOffset at 0. Only offsets below the
            ' array's last index are written.
            If BitOffset < tblOut.Length - 1 Then
                tblOut(BitOffset) = 0
                '시뮬레이션 화면에 사용되는 배열에 값설정
                targetSheet = DirectCast(FpSpread_SheetOUT.Models.Data, DefaultSheetDataModel)
                targetSheet.SetValue(BitOffset, 0, ghd_VIO_OUT(0))

            End If
        Else
            'Input-Bit
            If regAdr <= "101F" Then
                ' Input rows use the same layout as outputs, so "1025" also lands on row 21.
                BitOffset = regValue
            ElseIf regAdr <= "102F" Then
                BitOffset = 16 + regValue - &H20 'X_200
            ElseIf regAdr <= "103F" Then
                ' Example: "1034" gives 20 + 4 = 24.
                BitOffset = 20 + regValue - &H30
                tblIn(BitOffset) = 0
            ElseIf regAdr >= "11A0" And regAdr <= "11A5" Then
                BitOffset = 36 + regValue - &H1A0 'U04대역 1word 6개만 추가
            ElseIf regAdr >= "11A6" And regAdr <= "11AF" Then
                BitOffset = 66 + regValue - &H1A6 '기존배열(36~65) 뒤 66부터 10개만큼 더 필요함
            ElseIf regAdr >= "11B0" And regAdr <= "11CF" Then
                BitOffset = 42 + regValue - &H1B0 'X0120~042F M0960~1023사용하여 중복 리스트
            End If

            ' Same bound rule as the output side, applied to tblIn.
            If BitOffset < tblIn.Length - 1 Then
                tblIn(BitOffset) = 0
                '시뮬레이션 화면에 사용되는 배열에 값설정
                targetSheet = DirectCast(FpSpread_SheetIN.Models.Data, DefaultSheetDataModel)
                targetSheet.SetValue(BitOffset, 0, ghd_VIO_IN(0))
            End If
        End If
        ' Runs whether or not a row was written.
        Call IoAssignChanged(True)
    End Sub

#End Region

#Region "Sheet 코멘트 연동"

    'LostFocus이전의 최종 포커스 리턴
    Private Function SheetCmt_LostFocus() As Boolean

        ' With unsaved comment edits pending, any answer other than Yes to message 44 returns
        ' False. Yes rebuilds all four grids from the I/O sheets and returns True.
        If SheetCmtChangedFlag Then
            If gMsgOut(44, "") <> Windows.Forms.DialogResult.Yes Then
                Return False
            End If
            Call SheetCmt_ShowAll()
        End If
        Return True
    End Function
    ''' <summary>
    ''' Rebuilds every comment grid; each Show method applies the common layout itself.
    ''' </summary>
    Private Sub SheetCmt_ShowAll()
        SheetCmtExtOut_Show()
        SheetCmtExtInp_Show()
        SheetCmtIntOut_Show()
        SheetCmtIntInp_Show()
    End Sub

    '입력
    Private Sub SheetCmtExtInp_Show()
        ' Rebuilds the external input grid from FpSpread_SheetIN: header texts, group captions,
        ' row count, copied cells, then row visibility.
        Dim iAllHide As Boolean = False
        Dim iLoop As Integer
        Dim iLoop2 As Integer
        Dim targetSheet As SheetView
        Dim strArray(2) As String

        Call SheetCmt_SetCommon(FpSpread_CmtExtInp)

        targetSheet = FpSpread_CmtExtInp
        ' Header strings: index 0 captions the external grids, index 1 the internal ones, and
        ' index 2 the comment column of all four.
        strArray = ConstandDataReadDB("frmPlcLadder_CommentSheetHeader")

        targetSheet.ColumnHeader.Cells(0, 0).Text = strArray(0)
        targetSheet.ColumnHeader.Cells(0, 1).Text = strArray(2)

        '값 재설정 
        targetSheet.RowHeader.Cells(0, 0).Text = FpSpread_SheetIN.RowHeader.Cells(0, 0).Text
        ' Rows 0, 16, 20, 36, 42 and 66 are where the blocks 1000, 1020, 1030, 11A0, 11B0 and 11A6
        ' start in the row layout of SheetCmt_GetRegAddressByPosition.
        targetSheet.RowHeader.Cells(16, 0).Text = FpSpread_SheetIN.RowHeader.Cells(16, 0).Text
        targetSheet.RowHeader.Cells(20, 0).Text = FpSpread_SheetIN.RowHeader.Cells(20, 0).Text
        targetSheet.RowHeader.Cells(36, 0).Text = FpSpread_SheetIN.RowHeader.Cells(36, 0).Text
        targetSheet.RowHeader.Cells(42, 0).Text = FpSpread_SheetIN.RowHeader.Cells(42, 0).Text
        targetSheet.RowHeader.Cells(66, 0).Text = FpSpread_SheetIN.RowHeader.Cells(66, 0).Text
        targetSheet.RowCount = FpSpread_SheetIN.RowCount

        FpSpread_Copy(FpSpread_SheetIN, FpSpread_CmtExtInp, 0, -1, 0)


        ' For a cordless controller, rows 16 to 35 (the 1020 and 1030 blocks) are hidden.
        If GL_System.Project(PIdx).ControllerType = Enum_ControllerType.Handy2000CordLess Then

            '비콘 적용안될 경우 16~35 숨김
            For iLoop = 16 To 35 '16~35://비콘 16번부터
                targetSheet.Rows(iLoop).Visible = False
            Next
        End If


        If checkTraceArm_TreeView Then
        Else
            iAllHide = True
        End If

        ' Rows from 36 on (the 11A0, 11B0 and 11A6 blocks) are visible only when
        ' checkTraceArm_TreeView is True.
        For iLoop = 36 To targetSheet.RowCount - 1
            targetSheet.Rows(iLoop).Visible = (iAllHide = False)
        Next
        targetSheet = Nothing
    End Sub

    '출력
    Private Sub SheetCmtExtOut_Show()
        ' Same steps as the input grid, with FpSpread_SheetOUT as the source.
        Dim iAllHide As Boolean = False
        Dim iLoop As Integer
        Dim iLoop2 As Integer
        Dim targetSheet As SheetView
        Dim strArray(2) As String

        Call SheetCmt_SetCommon(FpSpread_CmtExtOut)

        targetSheet = FpSpread_CmtExtOut
        strArray = ConstandDataReadDB("frmPlcLadder_CommentSheetHeader")

        targetSheet.ColumnHeader.Cells(0, 0).Text = strArray(0)
        targetSheet.ColumnHeader.Cells(0, 1).Text = strArray(2)

        ' Group starts 0, 16, 18, 34, 40 and 64 are the blocks 0000, 0020, 0030, 0400, 0410 and
        ' 0406.
        targetSheet.RowHeader.Cells(0, 0).Text = FpSpread_SheetOUT.RowHeader.Cells(0, 0).Text
        targetSheet.RowHeader.Cells(16, 0).Text = FpSpread_SheetOUT.RowHeader.Cells(16, 0).Text
        targetSheet.RowHeader.Cells(18, 0).Text = FpSpread_SheetOUT.RowHeader.Cells(18, 0).Text
        targetSheet.RowHeader.Cells(34, 0).Text = FpSpread_SheetOUT.RowHeader.Cells(34, 0).Text
        targetSheet.RowHeader.Cells(40, 0).Text = FpSpread_SheetOUT.RowHeader.Cells(40, 0).Text
        targetSheet.RowHeader.Cells(64, 0).Text = FpSpread_SheetOUT.RowHeader.Cells(64, 0).Text
        targetSheet.RowCount = FpSpread_SheetOUT.RowCount

        FpSpread_Copy(FpSpread_SheetOUT, FpSpread_CmtExtOut, 0, -1, 0)

        ' For a cordless controller, rows 16 to 33 (the 0020 and 0030 blocks) are hidden.
        If GL_System.Project(PIdx).ControllerType = Enum_ControllerType.Handy2000CordLess Then
            '비콘 적용안될 경우 16~33 숨김
            For iLoop = 16 To 33
                targetSheet.Rows(iLoop).Visible = False
            Next
        End If

        '더블토글
        If checkTraceArm_TreeView Then
        Else
            iAllHide = True
        End If

        ' Rows from 34 on (the 0400, 0410 and 0406 blocks) are shown only when
        ' checkTraceArm_TreeView is True.
        For iLoop = 34 To targetSheet.RowCount - 1
            targetSheet.Rows(iLoop).Visible = (iAllHide = False)
        Next

        targetSheet = Nothing
    End Sub

    '입력
    Private Sub SheetCmtIntInp_Show()
        ' Row n of the internal input grid stands for address 1100 + n, as
        ' SheetCmt_GetRegAddressByPosition maps it.
        Dim iAllHide As Boolean = False
        Dim iLoop As Integer
        Dim targetSheet As SheetView
        Dim strArray(2) As String

        Call SheetCmt_SetCommon(FpSpread_CmtIntInp)

        targetSheet = FpSpread_CmtIntInp

        strArray = ConstandDataReadDB("frmPlcLadder_CommentSheetHeader")

        targetSheet.ColumnHeader.Cells(0, 0).Text = strArray(1)
        targetSheet.ColumnHeader.Cells(0, 1).Text = strArray(2)

        targetSheet.RowCount = SHEET_ROW_TIMER0_NUM
        FpSpread_Copy(FpSpread_SheetOUTIO, FpSpread_CmtIntInp, SHEET_ROW_TIMER0, SHEET_ROW_TIMER0_NUM, 0)

        If checkType4ByMyFrm Then
        Else
            iAllHide = True
        End If

        ' Rows from IMG_IDX_B_CNT_OFF on stay hidden unless checkType4ByMyFrm is True.
        For iLoop = IMG_IDX_B_CNT_OFF To targetSheet.RowCount - 1
            targetSheet.Rows(iLoop).Visible = (iAllHide = False)
        Next
        targetSheet = Nothing
    End Sub

    '출력
    Private Sub SheetCmtIntOut_Show()
        Dim targetSheet As SheetView
        Dim strArray(2) As String

        Call SheetCmt_SetCommon(FpSpread_CmtIntOut)

        targetSheet = FpSpread_CmtIntOut

        strArray = ConstandDataReadDB("frmPlcLadder_CommentSheetHeader")

        targetSheet.ColumnHeader.Cells(0, 0).Text = strArray(1)
        targetSheet.ColumnHeader.Cells(0, 1).Text = strArray(2)

        ' 99 rows, one for each address 0300 to 0362 (0x362 - 0x300 + 1 = 99).
        targetSheet.RowCount = 99
        FpSpread_Copy(FpSpread_SheetINIO, FpSpread_CmtIntOut, SHEET_ROW_U01, 99, 0)

        targetSheet = Nothing
    End Sub

    ''' <summary>
    ''' Column 0 holds the register label and cannot take focus. Column 1 is the only editable
    ''' column and holds the comment.
    ''' </summary>
    Private Sub SheetCmt_SetCommon(ByVal targetSheet As SheetView)
        With targetSheet
            .ColumnHeader.Visible = True
            .Columns.Get(0).Width = 145.0
            .Columns.Get(1).Width = 145.0
        End With
        targetSheet.SelectionPolicy = Model.SelectionPolicy.Single

        With targetSheet
            .Columns.Get(0).CanFocus = False
            .Columns.Get(1).CanFocus = True
            .Columns.Get(1).Locked = False
        End With
    End Sub


    ''' <summary>
    ''' Returns the comment text (column 1) for regAdr, using the same address-to-row mapping as the
    ''' grids. It returns "" when no range matches. Example: "0412" reads external output row 40 + 2
    ''' = 42, and "1105" reads internal input row 5.
    ''' </summary>
    Private Function SheetCmt_GetCmtStr(ByVal regAdr As String) As String
        Dim targetSheet As SheetView
        Dim tempStr As String
        Dim regValue, RowIdx As Integer


        tempStr = ""
        targetSheet = Nothing

        'Register 주소를 바로 Index로 변환 할 수 없다.
        '실제 Sheet 의 Cell 위치까지 처리해야 한다.
        regValue = Convert.ToUInt32(regAdr.Substring(1), 16)

        ' These output ranges are narrower than in SheetIOAssign_Remove: they stop at 000F and
        ' 0021.
        If regAdr <= "000F" Then
            targetSheet = FpSpread_CmtExtOut
            RowIdx = regValue

        ElseIf regAdr >= "0020" And regAdr <= "0021" Then 'X_200
            targetSheet = FpSpread_CmtExtOut
            RowIdx = 16 + regValue - &H20

        ElseIf regAdr >= "0030" And regAdr <= "003F" Then
            targetSheet = FpSpread_CmtExtOut
            RowIdx = IMG_IDX_V_LINE_OFF + regValue - &H30

        ElseIf regAdr >= "0300" And regAdr <= "0362" Then 'U01_0300~0362
            targetSheet = FpSpread_CmtIntOut
            RowIdx = regValue - &H300

        ElseIf regAdr >= "0400" And regAdr <= "0405" Then 'U04_0400~0405
            targetSheet = FpSpread_CmtExtOut
            RowIdx = 34 + regValue - &H400 'U04대역 1word 6개만 추가

        ElseIf regAdr >= "0406" And regAdr <= "040F" Then 'U04_0406~040F
            targetSheet = FpSpread_CmtExtOut
            RowIdx = 64 + regValue - &H406 '기존배열(34~63) 뒤 6부터 10개만큼 더 필요함

        ElseIf regAdr >= "0410" And regAdr <= "042F" Then 'U04_0410~042F
            'X0120~042F M0960~1023
            targetSheet = FpSpread_CmtExtOut
            RowIdx = 40 + regValue - &H410 'X0120~042F M0960~1023

        ElseIf regAdr >= "1000" And regAdr <= "100F" Then
            targetSheet = FpSpread_CmtExtInp
            RowIdx = regValue

        ElseIf regAdr >= "1020" And regAdr <= "1023" Then 'X_200
            targetSheet = FpSpread_CmtExtInp
            RowIdx = 16 + regValue - &H20

        ElseIf regAdr >= "1030" And regAdr <= "103F" Then 'U01_1030~103F
            targetSheet = FpSpread_CmtExtInp
            RowIdx = 20 + regValue - &H30


        ElseIf regAdr >= "1100" And regAdr <= STRTimer15 Then
            targetSheet = FpSpread_CmtIntInp
            RowIdx = regValue - &H100

        ElseIf regAdr >= "11A0" And regAdr <= "11A5" Then 'U04대역 1word 6개만 추가
            targetSheet = FpSpread_CmtExtInp
            RowIdx = 36 + regValue - &H1A0
        ElseIf regAdr >= "11A6" And regAdr <= "11AF" Then '기존배열(36~65) 뒤 66부터 10개만큼 더 필요함
            targetSheet = FpSpread_CmtExtInp
            RowIdx = 66 + regValue - &H1A6
        ElseIf regAdr >= "11B0" And regAdr <= "11CF" Then 'X0120~042F M0960~1023사용하여 중복 리스트
            targetSheet = FpSpread_CmtExtInp
            RowIdx = 42 + regValue - &H1B0
        End If

        ' targetSheet is still Nothing when no range matched.
        If targetSheet IsNot Nothing Then
            tempStr = targetSheet.Cells(RowIdx, 1).Text

        End If


        Return tempStr
    End Function

    ''' <summary>
    ''' Marks the label cell (column 0) of regAdr's row Lime when OnOff is True and White otherwise,
    ''' using the same mapping as SheetCmt_GetCmtStr.
    ''' </summary>
    Private Sub SheetCmt_SetCellColor(ByVal regAdr As String, ByVal OnOff As Boolean)
        Dim targetSheet As SheetView
        Dim targetStyleModel As DefaultSheetStyleModel
        Dim tempStyleInfo As StyleInfo
        Dim regValue, RowIdx As Integer

        targetSheet = Nothing

        'Register 주소를 바로 Index로 변환 할 수 없다.
        '실제 Sheet 의 Cell 위치까지 처리해야 한다.
        regValue = Convert.ToUInt32(regAdr.Substring(1), 16)

        If regAdr <= "000F" Then
            targetSheet = FpSpread_CmtExtOut
            RowIdx = regValue

        ElseIf regAdr >= "0020" And regAdr <= "0021" Then 'X_200
            targetSheet = FpSpread_CmtExtOut
            RowIdx = 16 + regValue - &H20

        ElseIf regAdr >= "0030" And regAdr <= "003F" Then
            targetSheet = FpSpread_CmtExtOut
            RowIdx = IMG_IDX_V_LINE_OFF + regValue - &H30

        ElseIf regAdr >= "0300" And regAdr <= "0362" Then 'U01_0300~0362
            targetSheet = FpSpread_CmtIntOut
            RowIdx = regValue - &H300

        ElseIf regAdr >= "0400" And regAdr <= "0405" Then 'U04_0400~0405
            targetSheet = FpSpread_CmtExtOut
            RowIdx = 34 + regValue - &H400 'U04대역 1word 6개만 추가

        ElseIf regAdr >= "0406" And regAdr <= "040F" Then 'U04_0406~040F
            targetSheet = FpSpread_CmtExtOut
            RowIdx = 64 + regValue - &H406 '기존배열(34~63) 뒤 6부터 10개만큼 더 필요함

        ElseIf regAdr >= "0410" And regAdr <= "042F" Then 'U04_0410~042F
            'X0120~042F M0960~1023
            targetSheet = FpSpread_CmtExtOut
            RowIdx = 40 + regValue - &H410 'X0120~042F M0960~1023

        ElseIf regAdr >= "1000" And regAdr <= "100F" Then
            targetSheet = FpSpread_CmtExtInp
            RowIdx = regValue

        ElseIf regAdr >= "1020" And regAdr <= "1023" Then 'X_200
            targetSheet = FpSpread_CmtExtInp
            RowIdx = 16 + regValue - &H20

        ElseIf regAdr >= "1030" And regAdr <= "103F" Then 'U01_1030~103F
            targetSheet = FpSpread_CmtExtInp
            RowIdx = 20 + regValue - &H30

        ElseIf regAdr >= "1100" And regAdr <= STRTimer15 Then
            targetSheet = FpSpread_CmtIntInp
            RowIdx = regValue - &H100

        ElseIf regAdr >= "11A0" And regAdr <= "11A5" Then 'U04대역 1word 6개만 추가
            targetSheet = FpSpread_CmtExtInp
            RowIdx = 36 + regValue - &H1A0
        ElseIf regAdr >= "11A6" And regAdr <= "11AF" Then '기존배열(36~65) 뒤 66부터 10개만큼 더 필요함
            targetSheet = FpSpread_CmtExtInp
            RowIdx = 66 + regValue - &H1A6
        ElseIf regAdr >= "11B0" And regAdr <= "11CF" Then 'X0120~042F M0960~1023사용하여 중복 리스트
            targetSheet = FpSpread_CmtExtInp
            RowIdx = 42 + regValue - &H1B0
        End If

        If targetSheet IsNot Nothing Then
            targetStyleModel = targetSheet.Models.Style
            ' GetCompositeInfo returns the cell's resolved style. Writing it back with
            ' SetDirectInfo stores it on that one cell with only the back color changed.
            tempStyleInfo = targetStyleModel.GetCompositeInfo(RowIdx, 0, 0, Nothing)
            tempStyleInfo.BackColor = IIf(OnOff, Color.Lime, Color.White)
            targetStyleModel.SetDirectInfo(RowIdx, 0, tempStyleInfo)
        End If

    End Sub

    ''' <summary>
    ''' Inverse of the address-to-row mapping. Rows outside the listed blocks, or a sheet that is
    ''' none of the four grids, give "FFFF". Example: external input row 45 gives 0x11B0 + 3, which
    ''' is "11B3", and SheetCmt_GetCmtStr maps "11B3" back to row 45.
    ''' </summary>
    Private Function SheetCmt_GetRegAddressByPosition(ByVal targetSheet As SheetView, ByVal row As Integer) As String
        Dim tempStr As String
        Dim regValue As Integer

        regValue = &HFFFF 'Errot Value

        tempStr = ""

        If targetSheet.Equals(FpSpread_CmtExtInp) Then
            Select Case row
                Case 0 To 15
                    regValue = &H1000 + row
                Case 16 To 19 'X_200
                    regValue = &H1020 + row - 16
                Case 20 To 35
                    regValue = &H1030 + row - 20
                Case 36 To 41
                    regValue = &H11A0 + row - 36
                Case 42 To 65 'M0960~1023
                    regValue = &H11B0 + row - 42
                ' Rows 66 to 68 sit after the 11B0 block but carry the 11A6 to 11A8 addresses.
                Case 66 To 68
                    regValue = &H11A6 + row - 66
                Case Else

            End Select

        ElseIf targetSheet.Equals(FpSpread_CmtIntInp) Then
            regValue = &H1100 + row

        ElseIf targetSheet.Equals(FpSpread_CmtExtOut) Then
            Select Case row
                Case 0 To 15
                    regValue = &H0 + row
                Case 16 To 17 'X_200
                    regValue = &H20 + row - 16
                Case 18 To 33
                    regValue = &H30 + row - 18

                Case 34 To 39
                    regValue = &H400 + row - 34
                Case 40 To 63
                    regValue = &H410 + row - 40
                Case 64 To 66
                    ' Rows 64 to 66 map to 0406 to 0408.
                    regValue = &H400 + 6 + row - 64
                Case Else

            End Select

        ElseIf targetSheet.Equals(FpSpread_CmtIntOut) Then
            regValue = &H300 + row

        End If

        ' "X4" pads to four uppercase digits, so 0x20 becomes "0020".
        tempStr = regValue.ToString("X4")
        SheetCmt_GetRegAddressByPosition = tempStr

    End Function

    ''' <summary>
    ''' After a cell edit ends, a text that differs from the cell's Tag marks the cell to its left
    ''' with Tag True and reports the change. When the comment column 1 is edited, that cell is the
    ''' label in column 0.
    ''' </summary>
    Private Sub FpSpreadCmtExtInp_EditModeOff(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim targetSheet As SheetView
        Dim targetSpread As FpSpread
        targetSpread = DirectCast(sender, FpSpread)
        targetSheet = targetSpread.Sheets(0)

        If targetSheet.ActiveCell.Tag <> targetSheet.ActiveCell.Text Then
            targetSheet.Cells(targetSheet.ActiveRowIndex, targetSheet.ActiveColumnIndex - 1).Tag = True
            Call CommentChanged(True)
        End If

        targetSheet = Nothing

    End Sub

    ''' <summary>
    ''' Replaces PlcComment with one "ADDR:comment" line per row of the four grids. When a path is
    ''' given, it also writes each line under a key built from the prefix and a counter that starts
    ''' at 0x10 and steps by 32, so keys end in "0010", "0030", "0050" and so on.
    ''' </summary>
    Private Sub SheetCmt_Save(ByRef plcData As STR_PLCLADDER_DATA, Optional ByVal plcFilePath As String = "")
        Dim TargetSheets(3) As SheetView
        Dim targetSheet As SheetView
        Dim iRow, iColumn As Integer
        Dim RegAddress As Integer = &H0010

        Dim tempStr As String

        '입력과 출력은 순서대로 합치고 중간에 라인이 끊겨서는 안된다.
        TargetSheets(0) = FpSpread_CmtExtInp
        TargetSheets(1) = FpSpread_CmtIntInp
        TargetSheets(2) = FpSpread_CmtExtOut
        TargetSheets(3) = FpSpread_CmtIntOut

        plcData.PlcComment.Clear()

        For Each targetSheet In TargetSheets    '분류 Loop
            With targetSheet
                For iRow = 0 To .RowCount - 1  '항목 Loop
                    ' Example line: "1003:Start" for external input row 3.
                    tempStr = SheetCmt_GetRegAddressByPosition(targetSheet, iRow) & ":" & .Cells(iRow, 1).Text
                    plcData.PlcComment.Add(tempStr)

                    If plcFilePath.Length > 0 Then
                        MdlCommon.WriteIniString(PLC_FILE_SECTION_STR3, PLC_FILE_REG_ADRRESS2 & RegAddress.ToString("X4"), tempStr, plcFilePath)
                    End If

                    RegAddress += 32
                Next
            End With
        Next

    End Sub


    ''' <summary>
    ''' Fills column 1 of the grids. With a path, it reads the file's entries and rebuilds
    ''' PlcComment from them; otherwise it reads the existing PlcComment entries in order. Each
    ''' entry loses its five-character "ADDR:" prefix before display.
    ''' </summary>
    Private Sub SheetCmt_Load(ByRef plcData As STR_PLCLADDER_DATA, Optional ByVal plcFilePath As String = "", Optional ByVal FileTypeByExtension As Integer = enumPLCFileType.Hno)
        Dim iIdx As Integer
        Dim iRow, iColumn As Integer
        Dim RegAddress As Integer = &H0010
        Dim TargetSheets() As SheetView
        Dim targetSheet As SheetView
        Dim targetStyleModel As DefaultSheetDataModel
        Dim tempStr, tempStr2 As String
        Dim Verify As Boolean = True

        tempStr2 = ""
        iIdx = 0

        If plcFilePath.Length > 0 Then
            plcData.PlcComment.Clear()
        End If

        ' Layout of the four spread controls is suspended while rows are filled and resumed at the
        ' end.
        FpSpreadCmtExtInp.SuspendLayout()
        FpSpreadCmtIntInp.SuspendLayout()
        FpSpreadCmtExtOut.SuspendLayout()
        FpSpreadCmtIntOut.SuspendLayout()

        '입력과 출력은 순서대로 합치고 중간에 라인이 끊겨서는 안된다.
        TargetSheets = {FpSpread_CmtExtInp,
            FpSpread_CmtIntInp,
            FpSpread_CmtExtOut,
            FpSpread_CmtIntOut
        }

        ' The order must match SheetCmt_Save, since entries are consumed sequentially.
        For Each targetSheet In TargetSheets    '분류 Loop
            With targetSheet
                ' Despite its name, this is the data model; SetValue and SetTag write the cells
                ' directly.
                targetStyleModel = DirectCast(.Models.Data, DefaultSheetDataModel)
                For iRow = 0 To .RowCount - 1  '항목 Loop
                    tempStr = ""
                    Verify = True
                    If plcFilePath.Length > 0 Then
                        '읽기
                        tempStr = MdlCommon.ReadIniString(PLC_FILE_SECTION_STR3, PLC_FILE_REG_ADRRESS2 & RegAddress.ToString("X4"), "", plcFilePath)
                        ' For Excel files, the previous line (tempStr2) is used to detect blocks
                        ' that are absent from the file. The block's standard lines are added to
                        ' PlcComment, and one grid row is blanked for each added line.
                        If (FileTypeByExtension = enumPLCFileType.Excel) And (Not tempStr.Equals("")) And (Not tempStr2.Equals("")) Then
                            ' A 103F line not followed by 11A0 inserts the Ver4TCU_IN lines.
                            If tempStr2.Substring(0, 4) = "103F" And (Not tempStr.Substring(0, 4) = "11A0") Then
                                'TCU_Count_IN_SET
                                For iColumn = 0 To Ver4TCU_IN.Length - 1
                                    plcData.PlcComment.Add(Ver4TCU_IN(iColumn))
                                    targetStyleModel.SetValue(iRow, 1, "")
                                    targetStyleModel.SetTag(iRow, 1, "")
                                    ' Advancing iRow inside the loop skips the rows taken by the
                                    ' inserted lines.
                                    iRow = iRow + 1
                                Next
                                ' The line just read is not added and RegAddress does not advance,
                                ' so the same key is read again on the next pass. Because tempStr2
                                ' then holds that line, the check does not fire twice.
                                Verify = False
                            End If
                            ' A 003F line not followed by 0400 inserts the Ver4TCU_OUT lines.
                            If tempStr2.Substring(0, 4) = "003F" And (Not tempStr.Substring(0, 4) = "0400") Then
                                'TCU_Count_OUT_SET
                                For iColumn = 0 To Ver4TCU_OUT.Length - 1
                                    plcData.PlcComment.Add(Ver4TCU_OUT(iColumn))
                                    targetStyleModel.SetValue(iRow, 1, "")
                                    targetStyleModel.SetTag(iRow, 1, "")
                                    iRow = iRow + 1
                                Next
                                Verify = False
                            End If
                            ' A 1109 line not followed by STRTimer10 inserts the Ver4Tim lines.
                            If tempStr2.Substring(0, 4) = "1109" And (Not tempStr.Substring(0, 4) = STRTimer10) Then
                                'Timer
                                For iColumn = 0 To Ver4Tim.Length - 1
                                    plcData.PlcComment.Add(Ver4Tim(iColumn))
                                    targetStyleModel.SetValue(iRow, 1, "")
                                    targetStyleModel.SetTag(iRow, 1, "")
                                    iRow = iRow + 1
                                Next
                                Verify = False
                            End If
                            If Verify Then
                                plcData.PlcComment.Add(tempStr)
                            End If
                        Else
                            plcData.PlcComment.Add(tempStr)
                        End If
                        '임시 보관
                        tempStr2 = tempStr
                    Else
                        ' Without a path, entries are taken in order; once the list runs out, the
                        ' remaining rows stay empty.
                        If iIdx < plcData.PlcComment.Count Then
                            tempStr = CStr(plcData.PlcComment(iIdx))
                        End If
                        iIdx += 1
                    End If

                    ' The row is cleared first, so an empty entry or one shorter than five
                    ' characters leaves it blank.
                    targetStyleModel.SetValue(iRow, 1, "")
                    targetStyleModel.SetTag(iRow, 1, "")

                    If Verify Then
                        If tempStr.Length >= (0 + 5) Then
                            ' Example: "1003:Start" shows "Start".
                            targetStyleModel.SetValue(iRow, 1, tempStr.Substring(0 + 5))
                        End If
                        ' The key counter advances only when the line was actually consumed.
                        RegAddress += 32
                    End If

                Next
            End With
        Next

        ' ResumeLayout(True) applies the layout that was held back during the fill.
        FpSpreadCmtExtInp.ResumeLayout(True)
        FpSpreadCmtIntInp.ResumeLayout(True)
        FpSpreadCmtExtOut.ResumeLayout(True)
        FpSpreadCmtIntOut.ResumeLayout(True)
    End Sub

#End Region

End Class
