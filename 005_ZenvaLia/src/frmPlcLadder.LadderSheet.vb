Option Strict Off
Option Explicit On
Imports FarPoint.Win.Spread
Imports FarPoint.Win.Spread.Model
Imports FarPoint.Win.Spread.CellType
Partial Public Class frmPlcLadder
    Inherits System.Windows.Forms.Form

    'PlcProgramWindow.frm

#Region "Constant Declaration"

#End Region

#Region "Variable Declaration"

#End Region

#Region "Sheet Ladder - Name"
    ''' <summary>
    ''' These are declared without a type, so they are Object. They are written into StyleInfo when
    ''' a rung's name changes.
    ''' </summary>
    Private Shared CHANGED_CELL_BGCOLOR, CHANGED_CELL_FGCOLOR

    Private Shared LDR_START_CODE_SYSTEM As String
    Private Shared LDR_START_CODE_USER As String
    Private Shared LDR_END_LINE As String

    '''' <Summary>
    '''' "Ladder I/O 할당 시 ladder에 그리는 함수"
    '''' </Summary>
    '''' <param name="ldrKind">I/O 종류</param>
    '''' <param name="ioName">ld i/o name</param>
    '''' <param name="regAdr">실제 IO register address</param>
    '''' <param name="col">(optional) column ( -1 : not appoint )</param>
    '''' <param name="row">(optional) row ( -1 : not appoint )</param>
    '''' <remarks>
    '''' </remarks>
    Private Sub SheetLadder_SetIoName(ByVal ldrKind As Integer, ByVal ioName As String, ByVal regAdr As String, Optional ByVal col As Integer = -1, Optional ByVal row As Integer = -1, Optional ByVal redraw As Boolean = True)
        ' Each rung uses three rows. Row holds the names, row + 1 holds the element image with its
        ' Tag and Note, and row + 2 holds the comment or timer preset. Column 2 carries the rung's
        ' kind and start code; column 13 carries the end code.
        Dim sSheetName As String = ""
        Dim StrPrevIoName As String = ""
        Dim changedForeColor As Color = Color.Black


        With FpSpread_SheetLadder
            Dim DataModel As DefaultSheetDataModel = CType(.Models.Data, DefaultSheetDataModel)
            Dim StyleModel As DefaultSheetStyleModel = CType(.Models.Style, DefaultSheetStyleModel)
            Dim StyleInfo As StyleInfo

            If col = -1 Then col = .ActiveColumnIndex
            If row = -1 Then row = .ActiveRowIndex

            '2013/06/02
            '입력된 Cell Position 체크
            SheetLadder_CheckPosition(col, row)

            .ActiveRowIndex = row : .ActiveColumnIndex = col

            ' Read the address before the Note is overwritten below. For kind 1 this is the old
            ' assignment that gets released.
            sSheetName = SheetLadder_GetAddress(.Cells(row + 1, col).Note)

            ' The previous name must be read before SetValue. An unchanged name skips the change
            ' marker and the release.
            StrPrevIoName = .Cells(row, col).Text

            'ld '/' or 'o'가 아니면 입력/변경 가능
            'UPGRADE_WARNING: Couldn't resolve default property of object .Cells().Tag. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
            'UPGRADE_WARNING: Couldn't resolve default property of object ioName. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
            If ioName <> "" Then
                'UPGRADE_WARNING: Couldn't resolve default property of object .Cells().Tag. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
                If .Cells(row + 1, col).Tag < 8 Or .Cells(row + 1, col).Tag > IMG_IDX_TIMER_ON Then Exit Sub
                'PLC v3
                'UPGRADE_WARNING: Couldn't resolve default property of object ldrKind. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
                If (ldrKind >= 0 And ldrKind = 1) And .Cells(row + 1, 2).Tag <> Nothing And .Cells(row + 1, 2).Tag <> 1 Then Exit Sub
                'UPGRADE_WARNING: Couldn't resolve default property of object .Cells().Tag. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
                If .Cells(row + 1, col).Tag >= IMG_IDX_TIMER_OFF And .Cells(row + 1, col).Tag <= IMG_IDX_TIMER_ON Then
                    ' Timer cells accept only addresses from "1100" to "110F". These are string
                    ' comparisons, so they order correctly only for four-character hex in the same
                    ' case; for example "110A" falls between them.
                    If regAdr < "1100" Or regAdr > STRTimer15 Then Exit Sub
                End If
                'UPGRADE_WARNING: Couldn't resolve default property of object .Cells().Tag. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
                If col = IMG_IDX_COIL_OFF And regAdr >= "1100" And regAdr <= STRTimer15 AndAlso (.Cells(row + 1, col).Tag < IMG_IDX_TIMER_OFF Or .Cells(row + 1, col).Tag > IMG_IDX_TIMER_ON) Then Exit Sub
                'UPGRADE_WARNING: Couldn't resolve default property of object .Cells().Tag. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
                If col = IMG_IDX_COIL_OFF And regAdr >= "1050" And regAdr <= "1FFF" AndAlso (.Cells(row + 1, col).Tag = IMG_IDX_COIL_OFF Or .Cells(row + 1, col).Tag = 13) Then Exit Sub
            End If

            ' An empty name skips every check above, so clearing a cell is always allowed. The
            ' Note and comment are still rewritten.
            If redraw Then FpSpreadLadder.SuspendLayout()
            DataModel.SetValue(row, col, ioName)

            ' An ldrKind outside 1 to 3 keeps the black default.
            Select Case ldrKind
                Case 1 ' "Black"
                    changedForeColor = Color.Black
                Case 2 ' "DeepSkyBlue"
                    changedForeColor = Color.DeepSkyBlue
                Case 3 ' "Blue"
                    changedForeColor = Color.Blue
            End Select
            StyleInfo = StyleModel.GetCompositeInfo(row, col, 0, Nothing)
            StyleInfo.ForeColor = changedForeColor
            StyleModel.SetDirectInfo(row, col, StyleInfo)


            'ld Note에 '1','2','3' 기록
            'UPGRADE_WARNING: Couldn't resolve default property of object ioName. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
            ' ""값 입력시 처리
            DataModel.SetNote(row + 1, col, SheetLadder_MakeLadderString(.Cells(row + 1, col).Tag, regAdr))
            ' redraw is passed as False, so SetComment neither suspends nor resumes layout inside
            ' this edit.
            SheetLadder_SetComment(SheetCmt_GetCmtStr(regAdr), col, row, False)

            'Timer 인 경우
            'UPGRADE_WARNING: Couldn't resolve default property of object .Cells().Tag. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
            If .Cells(row + 1, col).Tag >= IMG_IDX_TIMER_OFF And .Cells(row + 1, col).Tag <= IMG_IDX_TIMER_ON Then
                ' A preset is copied only when the index lies inside PlcTimerSetVal. Otherwise row
                ' + 2 keeps its old value.
                Dim idx As Integer = GetPlcTimerValIndex(SheetLadder_GetAddress(.Cells(row + 1, col).Note))
                If idx >= 0 And idx < PrivatePlcData.PlcTimerSetVal.Length Then
                    DataModel.SetValue(row + 2, col, PrivatePlcData.PlcTimerSetVal(idx))
                End If
            End If

            'ld 사용자 구분 + NetWork Line Discard( 생성값 : 1 - 2 - 3을 연결한 값 )
            'UPGRADE_WARNING: Couldn't resolve default property of object ioName. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
            If ioName <> "" Then
                ' Column 2 of the image row records the rung's kind. The kind-1 check above uses
                ' it to refuse a user name on a rung already marked with another kind.
                DataModel.SetTag(row + 1, 2, ldrKind)
                Select Case ldrKind
                    Case 3
                        DataModel.SetNote(row + 1, 2, LDR_START_CODE_SYSTEM) 'mscomm로 전송될 시스템 화면 선택 관련 Code
                    Case 2
                        DataModel.SetNote(row + 1, 2, LDR_START_CODE_SYSTEM) 'mscomm로 전송될 시스템 화면 선택 관련 Code
                    Case 1
                        DataModel.SetNote(row + 1, 2, LDR_START_CODE_USER) 'mscomm로 전송될 사용자 화면 선택 관련 Code
                End Select
                ' Only the coil column writes the end code into column 13.
                If col = IMG_IDX_COIL_OFF Then
                    DataModel.SetNote(row + 1, 13, LDR_END_LINE) 'complet data receiver 관련 Code
                End If
            End If

            'UPGRADE_WARNING: Couldn't resolve default property of object ioName. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
            If redraw Then
                ' The change marker is painted in column 0 of the image row.
                If Not ioName = StrPrevIoName Then
                    LadderChanged(True)
                    StyleInfo = StyleModel.GetCompositeInfo(row + 1, 0, 0, Nothing)
                    StyleInfo.BackColor = CHANGED_CELL_BGCOLOR
                    StyleInfo.ForeColor = CHANGED_CELL_FGCOLOR
                    StyleModel.SetDirectInfo(row + 1, 0, StyleInfo)
                End If
                ' The cursor moves one column right, so the next entry lands on the following
                ' cell.
                .ActiveRowIndex = row : .ActiveColumnIndex = col + 1 'ld에서 lr로 편의        
                SheetLadder_CellSelect(Nothing) : FpSpreadLadder.ResumeLayout(True)
            End If
        End With


        'UPGRADE_WARNING: Couldn't resolve default property of object ioName. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
        If ldrKind = 1 Then
            Dim sAdr As String
            ' Only kind 1 updates the assigned list. The old name is released first (flag True)
            ' under the address read before the Note changed, and then the new name is added.
            If ioName <> StrPrevIoName And StrPrevIoName <> "" Then
                If col = IMG_IDX_COIL_OFF Then
                    SheetAssigned_Add("O", ldrKind, sSheetName, StrPrevIoName, StrPrevIoName, True, redraw)
                Else
                    SheetAssigned_Add("I", ldrKind, sSheetName, StrPrevIoName, StrPrevIoName, True, redraw)
                End If
            End If
            'UPGRADE_WARNING: Couldn't resolve default property of object ioName. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
            If ioName <> "" Then
                sAdr = ioName
                Dim TmpComment As String = SheetCmt_GetCmtStr(regAdr)
                ' For example, name "X1" with comment "Start" is listed as "X1@Start".
                If TmpComment <> "" Then sAdr = sAdr & "@" & TmpComment
                If col = IMG_IDX_COIL_OFF Then
                    SheetAssigned_Add("O", ldrKind, regAdr, ioName, sAdr, False, redraw)
                Else
                    SheetAssigned_Add("I", ldrKind, regAdr, ioName, sAdr, False, redraw)
                End If
            End If
        End If

    End Sub

    '''' <Summary>
    '''' "LadderComment 입력 시 Sheet에 기록"
    '''' </Summary>
    '''' <param name="comment">comment string</param>
    '''' <param name="col">(optional) column ( -1 : not appoint )</param>
    '''' <param name="row">(optional) row ( -1 : not appoint )</param>
    '''' <remarks>
    '''' </remarks>
    Private Sub SheetLadder_SetComment(ByVal comment As String, Optional ByVal col As Integer = -1, Optional ByVal row As Integer = -1, Optional ByVal redraw As Boolean = True)
        Dim sAddid As String = ""
        Dim StrPrevComment As String = ""

        With FpSpread_SheetLadder
            Dim DataModel As DefaultSheetDataModel = CType(.Models.Data, DefaultSheetDataModel)
            Dim StyleModel As DefaultSheetStyleModel = CType(.Models.Style, DefaultSheetStyleModel)

            If col = -1 Then col = .ActiveColumnIndex
            If row = -1 Then row = .ActiveRowIndex

            '2013/06/02
            '입력된 Cell Position 체크
            SheetLadder_CheckPosition(col, row)

            ' This reads the name row, not row + 2. The write is skipped only when the name cell
            ' is empty and the comment equals what row + 2 already shows.
            StrPrevComment = .Cells(row, col).Text
            sAddid = .Cells(row + 2, col).Text

            If redraw Then FpSpreadLadder.SuspendLayout()

            If StrPrevComment <> "" Or Not (comment = sAddid) Then
                ' Timer cells (Tag 14 and up) keep their preset in row + 2, so a comment never
                ' overwrites it.
                If .Cells(row + 1, col).Tag < IMG_IDX_TIMER_OFF Then
                    DataModel.SetValue(row + 2, col, comment)
                End If
            End If

            If redraw Then FpSpreadLadder.ResumeLayout(True)
        End With
    End Sub


    Private Sub SheetLadder_DispIoAssignLadder()
        Exit Sub
    End Sub

    '''' <summary>
    '''' Ladder Sheet의 현재 Row의 첫번째 접점에서부터 마지막 접점까지 (양방향) 빨간색 라인을 추가한다.
    '''' </summary>
    '''' <param name="row">행번호 (0 ~ )</param>
    '''' <returns>빨간색 라인 추가 성공여부</returns>
    Private Function SheetLadder_CheckLine(ByVal row As Integer, Optional ByVal redraw As Boolean = True) As Boolean
        Dim Cnt, Col As Integer
        Dim bFirstFlag As Boolean = False

        'COIL에 코일 미 설정시 라인 먼저 확인
        'UPGRADE_WARNING: The result of this statement may differ if 'Option Compare' is changed. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="DF5C5FA1-0892-4FDC-B757-D5491B851BF1"'
        row = Int((row / 3)) * 3 + 1

        ' row has been snapped to the rung's image row: rows 3, 4 and 5 all become 4.
        With FpSpread_SheetLadder
            Dim DataModel As DefaultSheetDataModel = CType(.Models.Data, DefaultSheetDataModel)
            For Col = 3 To IMG_IDX_COIL_OFF
                'UPGRADE_WARNING: Couldn't resolve default property of object .Cells().Tag. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
                If .Cells(row, Col).Tag IsNot Nothing Then Exit For
            Next Col
            ' A For loop that runs to its end leaves Col one past its limit. So 13 here means
            ' columns 3 to 12 hold no Tag: the rung is empty and only its two vertical lines are
            ' drawn.
            If Col > IMG_IDX_COIL_OFF Then
                SheetLadder_SetImage(CType(LadderImageList.Images(IMG_IDX_V_LINE_OFF), System.Drawing.Bitmap), 2, row)
                SheetLadder_SetImage(CType(LadderImageList.Images(IMG_IDX_V_LINE_OFF), System.Drawing.Bitmap), IMG_IDX_COIL_OFF + 1, row)
                bFirstFlag = True
            Else
                ' Each group pair (Tag 2–3, 4–5, 6–7) may appear at most once per rung. A second
                ' one fails with message 92.
                Cnt = 0
                For Col = 3 To IMG_IDX_COIL_OFF
                    'UPGRADE_WARNING: Couldn't resolve default property of object .Cells().Tag. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
                    If .Cells(row, Col).Tag >= 2 And .Cells(row, Col).Tag <= 3 Then Cnt = Cnt + 1
                Next Col
                If Cnt > 1 Then
                    gMsgOut(92, "") : GoTo EventExitSub
                End If

                Cnt = 0
                For Col = 3 To IMG_IDX_COIL_OFF
                    'UPGRADE_WARNING: Couldn't resolve default property of object .Cells().Tag. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
                    If .Cells(row, Col).Tag >= 4 And .Cells(row, Col).Tag <= 5 Then Cnt = Cnt + 1
                Next Col
                If Cnt > 1 Then
                    gMsgOut(92, "") : GoTo EventExitSub
                End If

                Cnt = 0
                For Col = 3 To IMG_IDX_COIL_OFF
                    'UPGRADE_WARNING: Couldn't resolve default property of object .Cells().Tag. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
                    If .Cells(row, Col).Tag >= 6 And .Cells(row, Col).Tag <= 7 Then Cnt = Cnt + 1
                Next Col
                If Cnt > 1 Then
                    gMsgOut(92, "") : GoTo EventExitSub
                End If

                For Col = 3 To IMG_IDX_B_CNT_ON
                    'UPGRADE_WARNING: Couldn't resolve default property of object .Cells().Tag. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
                    If .Cells(row, Col).Tag >= 8 And .Cells(row, Col).Tag <= IMG_IDX_B_CNT_ON Then Exit For
                Next Col
                ' At least one contact, Tag 8 to 11, must sit in columns 3 to 11, otherwise
                ' message 93.
                If Col > IMG_IDX_B_CNT_ON Then gMsgOut(93, "") : GoTo EventExitSub

                ' A rung with no Tag 4 to 7 must end in a coil or timer (message 94). A rung
                ' holding Tag 4 or 5 must not end in one (message 95).
                For Col = 3 To IMG_IDX_B_CNT_ON
                    'UPGRADE_WARNING: Couldn't resolve default property of object .Cells().Tag. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
                    If .Cells(row, Col).Tag >= 4 And .Cells(row, Col).Tag <= 7 Then Exit For
                Next Col
                'UPGRADE_WARNING: Couldn't resolve default property of object .Cells().Tag. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
                If Col > IMG_IDX_B_CNT_ON AndAlso .Cells(row, IMG_IDX_COIL_OFF).Tag < IMG_IDX_COIL_OFF Then gMsgOut(94, "") : GoTo EventExitSub
                'UPGRADE_WARNING: Couldn't resolve default property of object .Cells().Tag. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
                For Col = 3 To IMG_IDX_B_CNT_ON
                    'UPGRADE_WARNING: Couldn't resolve default property of object .Cells().Tag. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
                    If .Cells(row, Col).Tag >= 4 And .Cells(row, Col).Tag <= 5 Then Exit For
                Next Col
                'UPGRADE_WARNING: Couldn't resolve default property of object .Cells().Tag. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
                If Col <= IMG_IDX_B_CNT_ON AndAlso .Cells(row, IMG_IDX_COIL_OFF).Tag >= IMG_IDX_COIL_OFF Then gMsgOut(95, "") : GoTo EventExitSub

                ' The Tag of row - 1 holds a Note copy stored by the drawing loop below. Any
                ' mismatch marks the ladder changed.
                For Col = 3 To IMG_IDX_B_CNT_ON
                    If .Cells(row, Col).Note <> .Cells(row - 1, Col).Tag Then
                        LadderChanged(True)
                    End If
                Next

                ' Every check that jumps to EventExitSub comes before SuspendLayout, so no failure
                ' can leave layout suspended.
                bFirstFlag = True

                If redraw Then FpSpreadLadder.SuspendLayout()

                ' At the first Tag 4 to 7, every later cell up to the coil column goes through
                ' SetLadder, the column-13 line is drawn and its value cleared, and the scan
                ' stops. Before that point, only untagged cells are filled.
                For Col = 3 To IMG_IDX_COIL_OFF
                    'UPGRADE_WARNING: Couldn't resolve default property of object .Cells().Tag. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
                    If .Cells(row, Col).Tag >= 4 And .Cells(row, Col).Tag <= 7 Then
                        'UPGRADE_WARNING: Couldn't resolve default property of object Col. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
                        For Cnt = Col + 1 To IMG_IDX_COIL_OFF
                            'UPGRADE_WARNING: Couldn't resolve default property of object Cnt. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
                            SheetLadder_SetLadder(-1, -1, Cnt, row, False)
                            'UPGRADE_WARNING: Couldn't resolve default property of object .Cells(). Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
                            'UPGRADE_WARNING: Couldn't resolve default property of object Col. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
                            DataModel.SetTag(row - 1, Col, .Cells(row, Col).Note)
                        Next Cnt
                        'UPGRADE_WARNING: Couldn't resolve default property of object LadderImageList.Images().Clone. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6BA9B8D2-2A32-4B6E-8D36-44949974A5B4"'
                        SheetLadder_SetImage(CType(LadderImageList.Images(IMG_IDX_V_LINE_OFF), System.Drawing.Bitmap), IMG_IDX_COIL_OFF + 1, row)
                        DataModel.SetValue(row, IMG_IDX_COIL_OFF + 1, "")
                        'UPGRADE_WARNING: Couldn't resolve default property of object .Cells().Tag. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
                        DataModel.SetTag(row - 1, Col, .Cells(row, Col).Note)
                        Exit For
                    Else
                        'UPGRADE_WARNING: Couldn't resolve default property of object .Cells().Tag. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
                        If .Cells(row, Col).Tag Is Nothing Then
                            SheetLadder_SetLadder(-1, 0, Col, row, False)
                            'UPGRADE_WARNING: Couldn't resolve default property of object .Cells(). Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
                            'UPGRADE_WARNING: Couldn't resolve default property of object Col. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
                            DataModel.SetTag(row - 1, Col, .Cells(row, Col).Note)
                        End If
                    End If
                Next Col

                ' Numbering runs only when redraw is set, so callers passing False get no
                ' renumbering here.
                If redraw Then
                    SheetLadder_SeqNumbering(False)
                    SheetLadder_StepNumbering(False)
                    FpSpreadLadder.ResumeLayout(True)
                End If
            End If
        End With
EventExitSub:
        ' On failure the active cell returns to SheetLadderPrevRow and SheetLadderPrevCol.
        If bFirstFlag = False Then
            With FpSpread_SheetLadder
                .ActiveRowIndex = SheetLadderPrevRow : .ActiveColumnIndex = SheetLadderPrevCol
            End With
        End If
        SheetLadder_CheckLine = bFirstFlag
    End Function

    '''' <summary>
    '''' Sheet Ladder에 작성된 Step에 대한 유효성을 체크한다.
    '''' </summary>
    '''' <returns>유효성 통과 결과</returns>
    '''' <remarks></remarks>
    Private Function SheetLadder_CheckAll() As Boolean
        ' Each check walks the rungs through their image rows 1, 4, 7 and so on. On a failure, Row
        ' and Col stay on the offending cell and EventExitSub moves the cursor there. A loop that
        ' finishes leaves Row past RowCount - 1, and that is how a pass is detected.
        Dim Col As Integer
        Dim Row As Integer
        Dim bReturn As Boolean

        bReturn = False

        SheetLadder_MakeRpnStringLine()

        Dim MaxStep As Integer

        With FpSpread_SheetLadder
            Dim DataModel As DefaultSheetDataModel = CType(.Models.Data, DefaultSheetDataModel)

            '비어있는 Row정보 확인
            For Row = 1 To .RowCount - 1 Step 3
                Dim bEmptyRowCheck As Integer = 0
                Dim bNoEmptyRowCheck As Integer = 0
                Dim bGroupOn As Boolean = False

                '접점
                For Col = 3 To IMG_IDX_COIL_OFF
                    'UPGRADE_WARNING: Couldn't resolve default property of object .Cells().Tag. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
                    If bGroupOn = False AndAlso .Cells(Row, Col).Tag Is Nothing Then
                        bEmptyRowCheck = bEmptyRowCheck + 1
                    Else
                        'UPGRADE_WARNING: Couldn't resolve default property of object .Cells().Tag. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
                        Select Case CType(.Cells(Row, Col).Tag, Int32)
                            'Or
                            Case 2, 3
                                ' Tags 2 and 3 need Tag 4 to 7 in the same column one rung below,
                                ' so they fail on the last rung.
                                bGroupOn = True
                                If Row >= .RowCount - 3 Then
                                    Exit For
                                End If
                                'UPGRADE_WARNING: Couldn't resolve default property of object .Cells().Tag. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
                                If .Cells(Row + 3, Col).Tag < 4 Or .Cells(Row + 3, Col).Tag > 7 Then
                                    Exit For
                                End If
                                'And
                            Case 4, 5
                                ' Tags 4 and 5 need Tag 2, 3, 6 or 7 in the same column one rung
                                ' above, so they fail on the first rung.
                                bGroupOn = True
                                If Row < 3 Then
                                    Exit For
                                End If
                                'UPGRADE_WARNING: Couldn't resolve default property of object .Cells().Tag. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
                                If (.Cells(Row - 3, Col).Tag <> 2 And .Cells(Row - 3, Col).Tag <> 3) And (.Cells(Row - 3, Col).Tag <> 6 And .Cells(Row - 3, Col).Tag <> 7) Then
                                    Exit For
                                End If
                                'End
                            'UPGRADE_WARNING: Couldn't resolve default property of object .Cells().Tag. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
                            Case 6, 7
                                ' Tags 6 and 7 need both links, above and below.
                                bGroupOn = True
                                If Row < 3 Then
                                    Exit For
                                End If
                                'UPGRADE_WARNING: Couldn't resolve default property of object .Cells().Tag. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
                                If (.Cells(Row - 3, Col).Tag <> 2 And .Cells(Row - 3, Col).Tag <> 3) And (.Cells(Row - 3, Col).Tag <> 6 And .Cells(Row - 3, Col).Tag <> 7) Then
                                    Exit For
                                End If
                                If Row >= .RowCount - 3 Then
                                    Exit For
                                End If
                                'UPGRADE_WARNING: Couldn't resolve default property of object .Cells().Tag. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
                                If .Cells(Row + 3, Col).Tag < 4 Or .Cells(Row + 3, Col).Tag > 7 Then
                                    Exit For
                                End If
                        End Select
                        bNoEmptyRowCheck = bNoEmptyRowCheck + 1
                    End If
                Next Col
                If Col <= IMG_IDX_COIL_OFF Then
                    Exit For
                Else
                    If bEmptyRowCheck > 0 And bNoEmptyRowCheck > 0 Then
                        Exit For
                    End If
                End If
            Next Row
            'Ladder Sheet에 비어있는 Row를 선택할 수 있는지 확인한다.
            If Row <= .RowCount - 1 Then
                gMsgOut(96, "") : GoTo EventExitSub
            End If


            '입력과 코일이 모두 있고 첫번째 입력은 ld이어야한다.
            '비어 있는 입력 체크
            For Row = 1 To .RowCount - 1 Step 3
                ' Every contact, coil and timer (Tag 8 to 15) needs a name in row - 1, otherwise
                ' message 97.
                For Col = 3 To IMG_IDX_COIL_OFF
                    'UPGRADE_WARNING: Couldn't resolve default property of object .Cells().Tag. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
                    If Not String.IsNullOrEmpty(.Cells(Row, Col).Tag) Then
                        'UPGRADE_WARNING: Couldn't resolve default property of object .Cells().Tag. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
                        Select Case CInt(.Cells(Row, Col).Tag)
                            Case 8 To IMG_IDX_TIMER_ON
                                If String.IsNullOrEmpty(.Cells(Row - 1, Col).Text) Then
                                    Exit For
                                End If
                        End Select
                    End If
                Next Col
                If Col <= IMG_IDX_COIL_OFF Then
                    Exit For
                End If
            Next Row
            If Row <= .RowCount - 1 Then
                gMsgOut(97, "") : GoTo EventExitSub
            End If

            'Timer 값 입력확인
            For Row = 1 To .RowCount - 1 Step 3
                For Col = 3 To IMG_IDX_COIL_OFF
                    'UPGRADE_WARNING: Couldn't resolve default property of object .Cells().Tag. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
                    If .Cells(Row, Col).Tag Is Nothing Then Continue For

                    Select Case CInt(.Cells(Row, Col).Tag)
                        Case IMG_IDX_TIMER_OFF To IMG_IDX_TIMER_ON
                            ' The text is taken from index 3 on, so the value must have at least
                            ' three characters.
                            Dim strTimer As String = .Cells(Row, Col).Value.ToString.Substring(3)
                            ' Controllers at version 21 or below reject timers "110A" to "110F"
                            ' with message 163.
                            If intControllerVersion <= 21 AndAlso strTimer >= STRTimer10 And strTimer <= STRTimer15 Then
                                gMsgOut(163, "") : GoTo EventExitSub
                            End If

                            'UPGRADE_WARNING: Couldn't resolve default property of object .Cells(). Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
                            If .Cells(Row + 1, Col).Value = 0 Then
                                Exit For
                            End If
                    End Select
                Next Col
                If Col <= IMG_IDX_COIL_OFF Then
                    Exit For
                End If
            Next Row
            If Row <= .RowCount - 1 Then
                gMsgOut(125, "") : GoTo EventExitSub
            End If

            'Assign 주소 확인
            Col = IMG_IDX_COIL_OFF
            ' Two coil-column cells with the same address fail with message 98. Row stays on the
            ' first of the pair.
            For Row = 1 To .RowCount - 1 Step 3
                'UPGRADE_WARNING: Couldn't resolve default property of object .Cells().Tag. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
                If .Cells(Row, Col).Tag Is Nothing Then Continue For
                Dim strAdr As String = SheetLadder_GetAddress(.Cells(Row, Col).Note)
                Dim Cnt As Integer
                For Cnt = Row + 3 To .RowCount - 1 Step 3
                    If SheetLadder_GetAddress(.Cells(Cnt, Col).Note) = strAdr Then
                        Exit For
                    End If
                Next Cnt
                If Cnt <= .RowCount - 1 Then
                    Exit For
                End If
            Next Row
            If Row <= .RowCount - 1 Then
                gMsgOut(98, "") : GoTo EventExitSub
            End If

            'RPN 확인 HB3U, EH100 Max(15) ==> PLC V3일 때 20 개 이하 수정(엘리베이터 전용)
            Col = IMG_IDX_COIL_OFF
            ' Each output's RPN string, split on commas, may hold at most 20 items; "a,b,c" counts
            ' as 3.
            For Row = 1 To .RowCount - 1 Step 3
                'UPGRADE_WARNING: Couldn't resolve default property of object .Cells().Tag. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
                If .Cells(Row, Col).Tag Is Nothing Then Continue For
                Select Case CInt(.Cells(Row, Col).Tag)
                    Case IMG_IDX_COIL_OFF To IMG_IDX_TIMER_ON
                        Dim sTempRpn As String = SheetLadder_MakeRpnStringMultiLine(Row)
                        Dim sTempRpnArr As String() = sTempRpn.Split(",")
                        If sTempRpnArr.Length > 20 Then
                            Exit For
                        End If
                End Select
            Next
            If Row <= .RowCount - 1 Then
                gMsgOut(99, "") : GoTo EventExitSub
            End If


            'Step수 체크
            If (intControllerVersion <= 21) Then
                MaxStep = SHEET_LADDER_V3_MAX_STEP
            Else
                MaxStep = SHEET_LADDER_MAX_STEP
            End If
            If SheetLadder_StepNumbering(False) > MaxStep Then
                ' Row is set to the value returned by SheetLadder_SeqNumbering before the cursor
                ' is placed.
                gMsgOut(SHEET_LADDER_V3_MAX_STEP, "") : Row = SheetLadder_SeqNumbering(False) : GoTo EventExitSub
            End If

            bReturn = True
        End With
        Return bReturn

EventExitSub:   '지정된 조건에 위배 경우 - 비정상(조건 미충족)
        FpSpread_SheetLadder.ActiveRowIndex = Row : FpSpread_SheetLadder.ActiveColumnIndex = Col
        SheetLadder_CellSelect(Nothing)
        SheetLadder_AdjustScroll()
        ' Failing checks also switch TabControlTop1 to its first tab.
        TabControlTop1.SelectedIndex = 0
        Return bReturn
    End Function


    '''' <summary>
    '''' Ladder Sheet의 지정된 위치(row,col)의 출력 주소 온오프 상태(Off:0, On:1, invalid:-1)
    '''' </summary>
    '''' <param name="col">지정된 열 (optional) column ( -1 : not appoint )</param>
    '''' <param name="row">지정된 행 (optional) row ( -1 : not appoint )</param>
    '''' <returns></returns>
    '''' <remarks>미지정 시 자동할당</remarks>
    Private Function SheetLadder_GetOnOffStatus(Optional ByVal col As Integer = -1, Optional ByVal row As Integer = -1) As Integer

        Dim OrgCol, OrgRow As Integer
        Dim iReturn As Integer = 0

        If col = -1 Then col = FpSpread_SheetLadder.ActiveColumnIndex
        If row = -1 Then row = FpSpread_SheetLadder.ActiveRowIndex

        OrgCol = col : OrgRow = row

        '2013/06/02
        '입력된 Cell Position 체크
        SheetLadder_CheckPosition(col, row)

        With FpSpread_SheetLadder
            Dim IOData As Integer = .Cells(row + 1, col).Tag
            Dim IOAddress As String

            ' Elements with Tag 8 to 15 are looked up by their own Note address. Any other cell
            ' uses the output address for the step number in column 1 of the image row.
            If IOData >= 8 And IOData <= IMG_IDX_TIMER_ON Then
                IOAddress = SheetLadder_GetAddress(.Cells(row + 1, col).Note)
                iReturn = SheetTab2_GetStatusByAddr(IOAddress)
            Else
                IOAddress = SheetLadder_GetOutputAdrByStepNumber(Val(.Cells(row + 1, 1).Text))
                iReturn = SheetTab2_GetStatusByAddr(IOAddress)
            End If

            '첨부화면으로 이동
            .ActiveRowIndex = OrgRow : .ActiveColumnIndex = OrgCol
        End With

        Return iReturn

    End Function

#End Region

End Class
