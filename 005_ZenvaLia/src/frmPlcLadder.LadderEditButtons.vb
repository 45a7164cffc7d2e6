' Fills and edits a ladder-diagram grid in which each rung takes three sheet rows, and exchanges
' data with the controller through the project's port. SheetLadder_Load and recoverLadderCommand
' both draw rungs with SheetLadder_SetLadder and SheetLadder_SetIoName. The first draws from
' stored text lines, and the second from a command list read by readLadderCommand. The edit
' buttons share SheetLadderBlockSelectRow and SheetLadderCopiedArr, so cut copies before it clears
' and paste replays what copy saved. Controller calls are wrapped in CheckPortBusy and
' ReleasePortBusy, and btnVerify_Proc compares the controller's data with a copy of the local
' data.
Option Strict Off
Option Explicit On

Imports Hnr2K
Imports ZenvaLia.MdlCommon
Imports ZenvaLia.MdlHNRCommon
Imports ZenvaLia.MdlHNRHeader

Partial Public Class frmPlcLadder
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Draws rungs into the ladder sheet. With a file path, PlcLadderImage is cleared and each line
    ''' read from the file under a hex key is appended, so plcData ends up holding the file's lines.
    ''' Without a path, lines come from PlcLadderImage in order until the list runs out. Loading
    ''' stops at the end-of-ladder marker, and the active cell, selection state and scroll position
    ''' are then reset.
    ''' </summary>
    Private Sub SheetLadder_Load(ByRef plcData As STR_PLCLADDER_DATA, Optional ByVal plcFilePath As String = "")
        Dim xPosIdx As Integer
        Dim yIdx As Integer
        Dim strRead As String
        Dim dataIdx As Integer
        Dim strTmp As String
        Dim pos1 As Integer
        Dim pos2 As Integer
        Dim xLen As Integer
        Dim linePos As Integer
        Dim xStr As String
        Dim xId As Integer
        Dim xAddr As String
        Dim xVal As Integer
        Dim xValStr As String

        Dim sheet As FarPoint.Win.Spread.SheetView = FpSpread_SheetLadder
        Dim myModel As FarPoint.Win.Spread.Model.DefaultSheetDataModel = sheet.Models.Data

        Dim ladderIdx As Integer = 0

        FpSpreadLadder.SuspendLayout()
        ' Key counter for file reads: formatted as four hex digits, 8192 gives "2000", and the
        ' step of 40 at the bottom of the loop makes the next key "2028".
        dataIdx = 8192

        'CovPLCの場合は、保持リストをクリア
        If plcFilePath.Length > 0 Then
            plcData.PlcLadderImage.Clear()
        End If


        ' Rung symbol rows are 1, 4, 7 and so on; in this loader the IO name and tag for a symbol
        ' go on row yIdx - 1.
        For yIdx = 1 To sheet.RowCount - 1 Step 3

            ' Rows already tagged in column 2 are skipped before any read, so neither dataIdx nor
            ' ladderIdx advances for them, and the next line goes to the next untagged rung.
            If String.IsNullOrEmpty(sheet.Cells(yIdx, 2).Tag) = False Then
                Continue For
            End If

            strRead = ""
            If plcFilePath.Length > 0 Then
                strRead = ReadIniString(PLC_FILE_SECTION_STR2, PLC_FILE_REG_ADRRESS2 & dataIdx.ToString("X4"), "", plcFilePath)
                plcData.PlcLadderImage.Add(strRead)
            Else
                If ladderIdx >= plcData.PlcLadderImage.Count Then
                    Exit For
                End If

                strRead = plcData.PlcLadderImage.Item(ladderIdx)
                ladderIdx += 1
            End If

            '--20151110
            If strRead.IndexOf("[") >= 0 Then
                strTmp = strRead
                pos1 = strRead.IndexOf("[")
                pos2 = strRead.IndexOf("]")
                If pos1 + 2 <> pos2 Then
                    strRead = strRead.Substring(0, pos1 + 1) & "T" & strRead.Substring(pos2)
                End If
                strRead = strRead.Replace("Ｔ", "T")
            End If
            If strRead = LDR_END_LADDER Then
                Exit For
            End If
            '--

            xPosIdx = 2
            ' Each recognised character is one symbol and moves the column one to the right,
            ' starting at column 2; any other character starts a seven-character element token.
            For linePos = 0 To strRead.Length - 1

                xStr = strRead.Substring(linePos, 1)
                Select Case xStr
                    Case LDR_START_CODE_USER
                        SheetLadder_SetImage(LadderImageList.Images(16), 2, yIdx)
                    Case LDR_STR_ARR(0)
                        SheetLadder_SetLadder(1, 0, xPosIdx, yIdx, False)
                    Case LDR_STR_ARR(2)
                        SheetLadder_SetLadder(1, 2, xPosIdx, yIdx, False)
                    Case LDR_STR_ARR(4)
                        SheetLadder_SetLadder(1, 4, xPosIdx, yIdx, False)
                    Case LDR_STR_ARR(6)
                        SheetLadder_SetLadder(1, 6, xPosIdx, yIdx, False)
                    Case LDR_END_LINE
                        SheetLadder_SetImage(LadderImageList.Images(IMG_IDX_END), 13, yIdx)
                    Case Else
                        ' The whole token is parsed for both element id and address, and linePos
                        ' += 6 together with the loop's own step moves past all seven characters.
                        xStr = strRead.Substring(linePos, 7)
                        xId = SheetLadder_GetLadderId(xStr)

                        '--20151224
                        If IMG_IDX_COIL_OFF <= xId And xId <= IMG_IDX_TIMER_ON Then
                            ' Coils and timers (ids from IMG_IDX_COIL_OFF to IMG_IDX_TIMER_ON) are
                            ' drawn in the column whose index equals IMG_IDX_COIL_OFF, whatever
                            ' column the text position had reached.
                            xPosIdx = IMG_IDX_COIL_OFF
                        End If
                        SheetLadder_SetLadder(1, xId, xPosIdx, yIdx, False) '--20151124

                        ' The address is converted to its IO name, which is written one row above
                        ' the symbol in the same column.
                        xAddr = SheetLadder_GetAddress(xStr)

                        '--テスト用に追加--
                        SheetLadder_SetIoName(1, SheetTab2_ConvRegAddrToStr(xAddr), xAddr, xPosIdx, yIdx - 1, False) '--20151124

                        linePos += 6

                End Select

                ' Copies the cell's Note into the tag of the row above, so the name row carries
                ' the same element string that copy and SheetLadder_GetAddress read from the Note.
                myModel.SetTag(yIdx - 1, xPosIdx, sheet.Cells(yIdx, xPosIdx).Note)

                xPosIdx += 1

            Next

            dataIdx += 40

        Next


        ' Selection returns to row 0, column 3, the first column that copy and paste treat as
        ' ladder area.
        sheet.ActiveRowIndex = 0
        sheet.ActiveColumnIndex = 3

        FpSpreadLadder.ResumeLayout(True)
        sheet = Nothing

        SheetLadder_CellSelect(Nothing)

        '--20160407
        ''追加79_13
        SheetLadder_AdjustScroll()

    End Sub

    '--20161216
    Private Sub FpSpreadLadder_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        ' Passes the mouse event on so selection handling runs on every button release; the load
        ' and edit paths in this file pass Nothing instead.
        SheetLadder_CellSelect(e)
    End Sub
    ''' <summary>
    ''' Moves the active cell to the clicked cell, which copy, cut, paste and force I/O later read
    ''' through ActiveRowIndex and ActiveColumnIndex.
    ''' </summary>
    Private Sub FpSpreadLadder_CellClick(ByVal sender As Object, ByVal e As FarPoint.Win.Spread.CellClickEventArgs)
        FpSpread_SheetLadder.ActiveRowIndex = e.Row
        FpSpread_SheetLadder.ActiveColumnIndex = e.Column
        SheetLadder_AdjustScroll()
    End Sub
    ' A cell whose text an edit changed (a timer's preset) marks the ladder changed
    Private Sub FpSpreadLadder_Change(ByVal sender As Object, ByVal e As FarPoint.Win.Spread.ChangeEventArgs)
        LadderChanged(True)
    End Sub
    ''' <summary>
    ''' Shares the grid width among ladder columns 3 to 12 while the other columns keep their
    ''' widths. The cubic term shrinks the 20-unit margin as the control widens: width 1000 gives x
    ''' = 100^3 / 10000 = 100, so listWidth = 20 - 10 = 10.
    ''' </summary>
    Private Sub FpSpreadLadder_SizeChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim sheet As FarPoint.Win.Spread.SheetView = FpSpread_SheetLadder
        ' A sheet detached from its control has nothing to size.
        If sheet.FpSpread Is Nothing Then
            Exit Sub
        End If

        Dim listWidth As Integer
        Dim newColWidth As Integer
        Dim x As Double
        Dim i As Integer

        sheet.FpSpread.SuspendLayout()

        x = ((sheet.FpSpread.Width / 10) ^ 3) / 10000
        listWidth = 20 - x / 10

        ' Columns are visited in order, so when columns 3 to 12 are sized only columns 1 and 2
        ' have been added to listWidth. The share is divided by 11, and the Double result is
        ' rounded when stored in an Integer.
        For i = 1 To sheet.Columns.Count - 1

            '説明コメント,IO name以外
            If i <= 2 Or 13 <= i Then
                listWidth += sheet.Columns(i).Width
                Continue For
            End If

            newColWidth = (sheet.FpSpread.Width - listWidth) / 11
            sheet.Columns(i).Width = newColWidth
        Next

        sheet.FpSpread.ResumeLayout(True)
        sheet = Nothing

    End Sub

    Private Sub LadderButtonEnabled(ByVal mode As Boolean)

        ' Enabling is refused while EnableLadderEdit is False, but disabling always goes through,
        ' so the element buttons can be switched off in any mode.
        If EnableLadderEdit = False And mode = True Then
            Return
        End If

        btnAcontact.Enabled = mode
        btnBcontact.Enabled = mode
        btnCoil.Enabled = mode
        btnTimer.Enabled = mode
        btnLine1.Enabled = mode
        btnLine2.Enabled = mode
        btnLine3.Enabled = mode
        btnLine4.Enabled = mode

    End Sub
    Private Sub btnAcontact_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAcontact.Click
        ' Element buttons pass -1 for both positions and True as the last argument, where the
        ' loader passes explicit cells and False. Id 8 is also the contact id that
        ' recoverLadderCommand returns to after each operand.
        SheetLadder_SetLadder(1, 8, -1, -1, True)
    End Sub
    Private Sub btnBcontact_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBcontact.Click
        SheetLadder_SetLadder(1, IMG_IDX_B_CNT_OFF, -1, -1, True) '--20160401
    End Sub
    Private Sub btnCoil_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCoil.Click
        SheetLadder_SetLadder(1, IMG_IDX_COIL_OFF, -1, -1, True) '--20160401
    End Sub
    Private Sub btnTimer_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTimer.Click
        SheetLadder_SetLadder(1, IMG_IDX_TIMER_OFF, -1, -1, True)
    End Sub

    Private Sub btnLine1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLine1.Click
        ' Line buttons use ids 0, 2, 4 and 6, the same ids the loader uses for LDR_STR_ARR entries
        ' 0, 2, 4 and 6.
        SheetLadder_SetLadder(1, 0, -1, -1, True)
    End Sub
    Private Sub btnLine2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLine2.Click
        SheetLadder_SetLadder(1, 2, -1, -1, True)
    End Sub
    Private Sub btnLine3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLine3.Click
        SheetLadder_SetLadder(1, 4, -1, -1, True)
    End Sub
    Private Sub btnLine4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLine4.Click
        SheetLadder_SetLadder(1, 6, -1, -1, True)
    End Sub

    'Ladder edit
    Private Sub EditButtonEnabled(ByVal mode As Boolean)

        ' Same one-way guard as LadderButtonEnabled: the edit buttons cannot be enabled while
        ' ladder editing is off.
        If EnableLadderEdit = False And mode = True Then
            Exit Sub
        End If

        btnCut.Enabled = mode
        btnPaste.Enabled = mode
        btnCopy.Enabled = mode
        btnDelete.Enabled = mode
        btnDelCol.Enabled = mode
        btnInsCol.Enabled = mode
        btnInsRow.Enabled = mode
        btnDelRow.Enabled = mode

    End Sub
    ''' <summary>
    ''' Cut first copies the target cells through btnCopy_Click, then clears the same range, so
    ''' paste can put them back.
    ''' </summary>
    Private Sub btnCut_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCut.Click
        Dim sheet As FarPoint.Win.Spread.SheetView = FpSpread_SheetLadder

        Dim selectedCol As Integer
        Dim selectedRow As Integer
        Dim xRow As Integer
        Dim xCol As Integer
        Dim ladderLastCol As Integer

        selectedRow = sheet.ActiveRowIndex
        selectedCol = sheet.ActiveColumnIndex

        ' Snaps any of a rung's three rows to its symbol row: active row 5 gives Int(5 / 3) * 3 +
        ' 1 = 4.
        selectedRow = Int(selectedRow / 3) * 3 + 1

        ' With a block selected, the range starts at column 3 of the selected block row instead of
        ' at the active cell.
        If SheetLadderBlockSelectRow <> -1 Then
            selectedCol = 3
            selectedRow = SheetLadderBlockSelectRow
        End If

        btnCopy_Click(sender, e)

        FpSpreadLadder.SuspendLayout()

        ' Clears each rung from the start column to column IMG_IDX_COIL_OFF. An Empty or White
        ' cell ends both loops by pushing xRow past the last row, and without a block selection
        ' only the first cell is cleared.
        For xRow = selectedRow To sheet.RowCount - 1 Step 3

            xCol = 0
            For ladderLastCol = selectedCol To IMG_IDX_COIL_OFF
                If sheet.Cells(xRow, ladderLastCol).BackColor = Color.Empty Then xRow = sheet.RowCount : Exit For
                If sheet.Cells(xRow, ladderLastCol).BackColor = Color.White Then xRow = sheet.RowCount : Exit For

                SheetLadder_ClearCell(False, ladderLastCol, xRow)
                '--20160627
                If SheetLadderBlockSelectRow = -1 Then
                    xRow = sheet.RowCount
                    Exit For
                End If
                '--

            Next
        Next

        ' Sequence and step numbers are redone once, after all cells are cleared.
        SheetLadder_SeqNumbering(False)
        SheetLadder_StepNumbering(False)
        FpSpreadLadder.ResumeLayout(True)
        sheet = Nothing
    End Sub

    Private Sub btnPaste_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPaste.Click
        Dim sheet As FarPoint.Win.Spread.SheetView = FpSpread_SheetLadder
        Dim selectedCol As Integer
        Dim selectedRow As Integer
        Dim xVal As Integer
        Dim xAddr As String
        Dim entity As LadderEntity

        ' There is nothing to paste when copy has never run or saved no cells.
        If SheetLadderCopiedArr Is Nothing Then Exit Sub
        If SheetLadderCopiedArr.Count <= 0 Then
            sheet = Nothing
            Exit Sub
        End If

        ' The active row is used as it is, not snapped. A single copied cell goes to the active
        ' cell itself, while several cells are anchored at column 3, with each entity's col offset
        ' added and its row offset added in steps of 3 per rung.
        selectedRow = sheet.ActiveRowIndex
        selectedCol = sheet.ActiveColumnIndex
        If SheetLadderCopiedArr.Count > 1 Then
            selectedCol = 3
        End If

        FpSpreadLadder.SuspendLayout()
        For Each entity In SheetLadderCopiedArr

            ' An entity with empty text stands for an empty cell and clears the target; otherwise
            ' the element id and address are parsed again from the saved string.
            If entity.InternalStr.Length = 0 Then
                SheetLadder_ClearCell(False, selectedCol + entity.col, selectedRow + entity.row)
            Else
                SheetLadder_SetLadder(1, SheetLadder_GetLadderId(entity.InternalStr), selectedCol + entity.col, selectedRow + entity.row, False)

                xAddr = SheetLadder_GetAddress(entity.InternalStr)
                ' The IO name is set only for an address of at least four characters other than
                ' FFFF.
                If xAddr.Length >= 4 And xAddr <> "FFFF" Then

                    SheetLadder_SetIoName(1, SheetTab2_ConvRegAddrToStr(xAddr), xAddr, selectedCol + entity.col, selectedRow + entity.row, False)
                End If
            End If
        Next

        SheetLadder_SeqNumbering(False)
        SheetLadder_StepNumbering(False)

        ' Afterwards the active cell is the paste anchor, which is column 3 for a multi-cell
        ' paste.
        sheet.ActiveRowIndex = selectedRow
        sheet.ActiveColumnIndex = selectedCol
        FpSpreadLadder.ResumeLayout(True)
        sheet = Nothing
    End Sub

    ''' <summary>
    ''' Saves cells of the active rung into SheetLadderCopiedArr as LadderEntity records holding col
    ''' and row offsets from the start. The list is replaced before reading, so a copy that stops at
    ''' once leaves it empty, and paste then does nothing.
    ''' </summary>
    Private Sub btnCopy_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCopy.Click
        Dim sheet As FarPoint.Win.Spread.SheetView = FpSpread_SheetLadder
        Dim selectedCol As Integer
        Dim selectedRow As Integer
        Dim xyRow As Integer
        Dim xRow As Integer
        Dim xCol As Integer
        Dim ladderLastCol As Integer
        Dim entity As LadderEntity

        selectedRow = sheet.ActiveRowIndex
        selectedCol = sheet.ActiveColumnIndex

        ' Only ladder columns 3 to 12 can be copied; elsewhere the earlier copy stays in place.
        If selectedCol <= 2 Or 13 <= selectedCol Then
            Exit Sub
        End If

        selectedRow = Int(selectedRow / 3) * 3 + 1

        If SheetLadderBlockSelectRow <> -1 Then
            selectedCol = 3
            selectedRow = SheetLadderBlockSelectRow
        End If


        SheetLadderCopiedArr = New ArrayList

        xyRow = 0
        For xRow = selectedRow To sheet.RowCount - 1 Step 3

            xCol = 0
            For ladderLastCol = selectedCol To IMG_IDX_COIL_OFF
                entity = New LadderEntity
                ' The first Empty or White cell ends the whole copy, and the entity made for that
                ' cell is not added.
                If sheet.Cells(xRow, ladderLastCol).BackColor = Color.Empty Then Exit Sub
                '--20160519
                If sheet.Cells(xRow, ladderLastCol).BackColor = Color.White Then Exit Sub

                ' The element string comes from the Note. A cell without string text keeps an
                ' empty InternalStr, which paste turns into a clear.
                If sheet.Cells(xRow, ladderLastCol).Text.GetType Is GetType(String) Then
                    entity.InternalStr = sheet.Cells(xRow, ladderLastCol).Note
                End If
                entity.col = xCol
                entity.row = xyRow

                SheetLadderCopiedArr.Add(entity)

                '20160627
                If SheetLadderBlockSelectRow = -1 Then
                    ' Without a block selection only one cell is copied: xRow is pushed past the
                    ' end so the outer loop stops too.
                    xRow = sheet.RowCount
                    Exit For
                End If

                xCol += 1
            Next
            ' Row offsets grow by 3 per rung, so pasted cells land on matching symbol rows.
            xyRow = xyRow + 3

        Next

        sheet = Nothing

    End Sub

    Private Sub btnDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelete.Click
        ' Clears through SheetLadder_ClearCell with True and -1 coordinates, as the element
        ' buttons do, then refreshes the selection state.
        SheetLadder_ClearCell(True, -1, -1)

        SheetLadder_CellSelect(Nothing)
    End Sub

    Private Sub btnDelCol_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelCol.Click
        ' The column buttons call the row routines and the row buttons call the cell routines;
        ' each handler refreshes the selection state afterwards.
        SheetLadder_RemoveRow(False, True)

        SheetLadder_CellSelect(Nothing)
    End Sub

    Private Sub btnInsCol_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnInsCol.Click
        SheetLadder_InsertRow(False, True)

        SheetLadder_CellSelect(Nothing)
    End Sub

    Private Sub btnInsRow_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnInsRow.Click
        SheetLadder_InsertCell(True)

        SheetLadder_CellSelect(Nothing)
    End Sub

    Private Sub btnDelRow_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelRow.Click
        SheetLadder_RemoveCell(True)

        SheetLadder_CellSelect(Nothing)
    End Sub


    Private Sub btnMonStart_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnMonStart.Click
        ' Starts monitoring. It asks before going on with unsaved edits, opens the port and shows
        ' the sequence status, and starts TimerMoni with fresh IO objects only when verification
        ' passes.
        Dim ret As Integer = vbNo
        Dim isChanged As Boolean

        '--20120326
        isChanged = (SheetLdrChangedFlag Or SheetCmtChangedFlag Or SheetIoAChangedFlag)
        ' Any of the three change flags counts, and any answer but Yes to message 101 cancels.
        If isChanged Then
            ret = gMsgOut(101, "") '変更したデータは反映されません。モニタを開始しますか?
            If ret <> vbYes Then
                Exit Sub
            End If
        End If

        '--20160713
        MonitorModeEnabled(True) '未接続時 MonitorModeEnabled(False)
        btnMonStop.Enabled = False
        ' Lets the form repaint the new button states before the port is opened.
        System.Windows.Forms.Application.DoEvents()

        If ProjectPortOpen(GL_System.Project(PIdx), 0, True, False, False) Then
            ' Port access is bracketed by CheckPortBusy and ReleasePortBusy with a tag naming this
            ' call site, and the label blinks while the port is in use.
            CheckPortBusy(GL_System.Project(PIdx), 0, "frmPlcLadder_3" & SIdx.ToString("00"))
            LabelMoniCol.StartBlink()
            SequenceStatus_Show(True)
            ReleasePortBusy(GL_System.Project(PIdx), 0)
            LabelMoniCol.PauseBlink()

            ' ret is still vbNo when nothing had changed, so verification runs only after the user
            ' agreed to go on with unsaved changes. It is passed True because the port is already
            ' open here.
            Dim isVerified As Boolean = True
            If ret = vbYes Then
                isVerified = btnVerify_Proc(True)
            End If

            If isVerified Then
                ' The monitoring objects are built from spindle 0's handle. ThreadReq is reset to
                ' 0 before the timer starts, and stop sets it to 1 while a read is in progress.
                hnrIO = New mbInOut(GL_System.Project(PIdx).Spindle(0).pMbHnr, 1) '--20110513
                hnrVIO = New mbVirtualIO(GL_System.Project(PIdx).Spindle(0).pMbHnr, 1) '--20091118
                hnrPLC = New mbPlcLadder(GL_System.Project(PIdx).Spindle(0).pMbHnr, 1) '--20110913

                LabelMoni.Visible = True
                LabelMoniCol.StartBlink()
                ThreadReq = 0
                TimerMoni.Start()
                SheetLadder_CellSelect(Nothing)
            Else
                ' A failed verification closes the port and leaves monitor mode before showing
                ' message 124.
                ProjectPortClose(GL_System.Project(PIdx), 0, True)
                LabelMoniCol.StopBlink()
                MonitorModeEnabled(False)
                gMsgOut(124, "")
            End If

            btnMonStop.Enabled = True

        Else
            ' Opening the port failed, so the controls go back to non-monitor mode.
            MonitorModeEnabled(False)
        End If

    End Sub

    Private Sub btnMonStop_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnMonStop.Click
        ' The button is disabled at once, so it cannot start the stop sequence again while it
        ' runs.
        btnMonStop.Enabled = False
        ' Clicked while the monitor reads the controller: the tick stops it once the port is free
        If MoniReading Then
            If ThreadReq = 0 Then ThreadReq = 1
            Exit Sub
        End If
        ' The timer is stopped before the shutdown steps run inside the busy bracket, and the port
        ' is closed only after the bracket is released.
        TimerMoni.Stop()

        LabelMoni.Visible = False
        LabelMoniCol.StopBlink()
        CheckPortBusy(GL_System.Project(PIdx), 0, "frmPlcLadder_4" & SIdx.ToString("00"))
        LabelMoniCol.StartBlink()
        SheetLadder_Monitor(True)
        WriteIoStop(1)
        SequenceStatus_Show(False)
        ReleasePortBusy(GL_System.Project(PIdx), 0)
        ProjectPortClose(GL_System.Project(PIdx), 0, True)
        LabelMoniCol.StopBlink()

        MonitorModeEnabled(False)

    End Sub
    Private Sub btnOnOff_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOnOff.Click
        ' Sends the element at the active cell, with its text and address, to ForceIoForm.
        Dim xLeft As Integer
        Dim xStr As String
        Dim xAddr As String
        Dim xTop As Integer
        Dim sheet As FarPoint.Win.Spread.SheetView = FpSpread_SheetLadder

        xLeft = sheet.ActiveColumnIndex
        xTop = sheet.ActiveRowIndex

        SheetLadder_CheckPosition(xLeft, xTop)

        '--20140209
        If 1 < sheet.Cells(xTop + 1, 2).Tag Then
            Exit Sub
        End If
        '--

        xStr = sheet.Cells(xTop, xLeft).Text
        ' The address comes from the Note on the row below the active cell. The test against
        ' "1000" is a string comparison, so with four hex digits "0FFF" passes, while "1000",
        ' "A000" and "FFFF" stop here.
        xAddr = SheetLadder_GetAddress(sheet.Cells(xTop + 1, xLeft).Note)
        '--20160330 From here
        If xAddr >= "1000" Then
            Exit Sub
        End If
        '--20160330 To here

        ForceIoForm.AddItem(Me, xStr, xAddr)

        '--20160615
        ForceIoForm.TopMost = True
        ' The item is added before the form is shown, and TopMost keeps the form above this one.
        ForceIoForm.Show()

        sheet = Nothing

    End Sub
    Private Sub btnAssign_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAssign.Click
        ' Takes the register address selected on the other sheet tab, converts it to its IO name,
        ' and applies both to the active ladder cell.
        Dim regAddress As String
        Dim ioName As String
        Dim mdlSheet As FarPoint.Win.Spread.SheetView

        mdlSheet = SheetTab2_GetSelectedSheetView() '--20150316
        regAddress = SheetTab2_GetSelectedRegAddress()
        ioName = SheetTab2_ConvRegAddrToStr(regAddress)

        SheetLadder_SetIoName(1, ioName, regAddress, -1, -1, True)
    End Sub

    '--20151214
    Private Function btnVerify_Proc(Optional ByVal noOpenClose As Boolean = False) As Boolean
        ' Returns True only when the input check passes, every controller read returns 1,
        ' SheetIOAssign_Verify passes and the controller's data equals the local data. noOpenClose
        ' lets a caller that already has the port open skip opening and closing it.
        btnVerify_Proc = False

        '入力チェック
        If SheetLadder_CheckAll() = False Then
            Exit Function
        End If

        ' The close button stays disabled for the whole check and is enabled again on every path
        ' that gets past the input check.
        DisableCloseButton = True
        ProgressBar_Enable(True, 1)

        Dim tmpData As STR_PLCLADDER_DATA
        Dim tmpData2 As STR_PLCLADDER_DATA
        ' tmpData is the local state, a deep copy of PrivatePlcData refreshed from the ladder and
        ' comment sheets. tmpData2 is a second copy whose timer presets, comments and ladder image
        ' are replaced with the controller's, so Compare sets local data against controller data.
        tmpData = PrivatePlcData.DeepCopy()
        SheetLadder_Save(tmpData, "")
        SheetCmt_Save(tmpData, "")

        tmpData2 = PrivatePlcData.DeepCopy()


        Dim ret As Boolean = True
        If noOpenClose = False Then
            ret = ProjectPortOpen(GL_System.Project(PIdx), 0, True, False, False)
        End If

        If ret Then
            Dim projectName As String = GL_System.Project(PIdx).Name '--20100702
            Dim hnrPlc As New mbPlcLadder(GL_System.Project(PIdx).Spindle(0).pMbHnr, 1) '--20110913
            Dim addr As Integer = GL_System.Project(PIdx).Spindle(SIdx).SysPara.S_PRM_CODE_ADDRESS

            CheckPortBusy(GL_System.Project(PIdx), 0, "frmPlcLadder_7" & SIdx.ToString("00"))
            LabelMoniCol.StartBlink()
            ' Each later read runs only if the previous one returned 1, the success code here; any
            ' other code is reported through PortError and makes the result False.
            Dim retc As Integer = hnrPlc.LoadPlcLadderArea(addr)
            ReleasePortBusy(GL_System.Project(PIdx), 0)
            LabelMoniCol.PauseBlink()
            If retc <> 1 Then
                PortError(retc, addr, projectName)
                ret = False
            End If

            If retc = 1 Then
                CheckPortBusy(GL_System.Project(PIdx), 0, "frmPlcLadder_6" & SIdx.ToString("00"))
                LabelMoniCol.StartBlink()
                retc = hnrPlc.ReadPlcTimerSetVal(addr)
                ReleasePortBusy(GL_System.Project(PIdx), 0)
                LabelMoniCol.PauseBlink()
                If retc <> 1 Then
                    PortError(retc, addr, projectName)
                    ret = False
                End If
                tmpData2.PlcTimerSetVal = hnrPlc.PlcTimerSetVal.Clone
            End If

            If retc = 1 Then
                CheckPortBusy(GL_System.Project(PIdx), 0, "frmPlcLadder_5_3" & SIdx.ToString("00"))
                LabelMoniCol.StartBlink()
                retc = hnrPlc.ReadComment(addr)
                ReleasePortBusy(GL_System.Project(PIdx), 0)
                LabelMoniCol.PauseBlink()
                If retc <> 1 Then
                    PortError(retc, addr, projectName)
                    ret = False
                End If
                tmpData2.PlcComment = hnrPlc.CommentArr.Clone
            End If

            If retc = 1 Then
                CheckPortBusy(GL_System.Project(PIdx), 0, "frmPlcLadder_5_4" & SIdx.ToString("00"))
                LabelMoniCol.StartBlink()
                retc = hnrPlc.ReadLadderImage(addr)
                ReleasePortBusy(GL_System.Project(PIdx), 0)
                LabelMoniCol.PauseBlink()
                If retc <> 1 Then
                    PortError(retc, addr, projectName)
                    ret = False
                End If
                tmpData2.PlcLadderImage = hnrPlc.LadderImageArr.Clone
            End If

            If retc = 1 Then
                ' Once every read has succeeded, the IO-assignment check decides ret.
                ret = SheetIOAssign_Verify(True)
            End If

            If noOpenClose = False Then
                ProjectPortClose(GL_System.Project(PIdx), 0, True)
            End If
        End If

        LabelMoniCol.StopBlink()
        ProgressBar_Enable(False, 0)

        If ret Then
            ' Compare returning 0 means the two copies match; any other value leaves the result
            ' False.
            If tmpData2.Compare(tmpData) = 0 Then
                btnVerify_Proc = ret
            End If
        End If

        DisableCloseButton = False

        Return btnVerify_Proc
    End Function

    '######################################################################################################
    '   機能        : Ladderコマンドの読込み、復元
    '######################################################################################################
    Private Function readLadderCommand(Optional ByVal noOpenClose As Boolean = False) As ArrayList

        ' Loads the ladder area, then reads the controller's command list. The list is returned
        ' only on success; on a port-open or read failure the function value is never assigned, so
        ' it returns Nothing.
        Dim ladderCommandArr As ArrayList = Nothing

        DisableCloseButton = True
        ProgressBar_Enable(True, 1)

        Dim ret As Boolean

        ladderCommandArr = New ArrayList

        ret = True
        If noOpenClose = False Then
            ret = ProjectPortOpen(GL_System.Project(PIdx), 0, True, False, False)
        End If

        If ret Then
            Dim projectName As String = GL_System.Project(PIdx).Name
            Dim hnrPlc As New mbPlcLadder(GL_System.Project(PIdx).Spindle(0).pMbHnr, 1)
            Dim addr As Integer = GL_System.Project(PIdx).Spindle(SIdx).SysPara.S_PRM_CODE_ADDRESS
            Dim retc As Integer

            CheckPortBusy(GL_System.Project(PIdx), 0, "frmPlcLadder_11_1" & SIdx.ToString("00"))
            LabelMoniCol.StartBlink()
            retc = hnrPlc.LoadPlcLadderArea(addr)
            ReleasePortBusy(GL_System.Project(PIdx), 0)
            LabelMoniCol.PauseBlink()
            If retc <> 1 Then
                PortError(retc, addr, projectName)
                ret = False

            Else
                CheckPortBusy(GL_System.Project(PIdx), 0, "frmPlcLadder_11_2" & SIdx.ToString("00"))
                LabelMoniCol.StartBlink()
                ' ReadLadderCommand fills ladderCommandArr, which recoverLadderCommand then turns
                ' back into rungs.
                retc = hnrPlc.ReadLadderCommand(addr, ladderCommandArr)
                ReleasePortBusy(GL_System.Project(PIdx), 0)
                LabelMoniCol.PauseBlink()
                If retc <> 1 Then
                    PortError(retc, addr, projectName)
                    ret = False
                End If
            End If

            If noOpenClose = False Then
                ProjectPortClose(GL_System.Project(PIdx), 0, True)
            End If
        End If

        LabelMoniCol.StopBlink()
        ProgressBar_Enable(False, 0)

        If ret = True Then
            readLadderCommand = ladderCommandArr
        End If

        DisableCloseButton = False

    End Function

    Private Function recoverLadderCommand(ByVal ladderCommandArr As ArrayList) As Boolean

        ' Rebuilds rungs on the sheet from a command list, and returns False only when the sheet
        ' has no control.
        recoverLadderCommand = False

        Dim sheet As FarPoint.Win.Spread.SheetView = FpSpread_SheetLadder
        If sheet.FpSpread Is Nothing Then
            Exit Function
        End If

        Dim myModel As FarPoint.Win.Spread.Model.DefaultSheetDataModel = sheet.Models.Data

        Dim lineIdx As Integer
        Dim yIdx As Integer
        Dim parallelColIdx As Integer
        Dim xIdx As Integer
        Dim yIdx2 As Integer
        Dim xAddr As String
        Dim xAddrV As String

        Dim xIsRead As Boolean
        Dim cmdStr As String
        Dim xStr As String
        Dim xIoName As String
        Dim regAddress As String
        Dim xVal As Integer
        Dim xType As Integer
        Dim xRet As Boolean

        Dim j As Integer
        Dim nband As Integer
        Dim yVal As String
        Dim ytop As Integer
        Dim sel_coil As Integer
        Dim bsw As Integer
        Dim x As Integer
        Dim y As Integer
        Dim yLastCol As Integer
        Dim ycurrentRow As Integer

        Dim abc As Integer
        Dim def As Integer

        sheet.FpSpread.SuspendLayout()

        lineIdx = 0

        Dim operatorArr As ArrayList
        operatorArr = New ArrayList
        ' Non-empty commands are collected with Insert(0), which reverses them. An empty string
        ' ends a rung, which is then drawn from its last command to its first, right to left from
        ' the output column.
        For Each cmdStr In ladderCommandArr

            If String.IsNullOrEmpty(cmdStr) = False Then
                operatorArr.Insert(0, cmdStr)
                Continue For
            End If

            parallelColIdx = 0
            def = 0

            ' Per-rung state: sel_coil is the current column moving left, x the leftmost column
            ' drawn and bsw an operand counter. xIsRead stays True until the output is placed, and
            ' def records the deepest parallel branch.
            sel_coil = IMG_IDX_COIL_OFF
            x = 13 '最左Y位置
            bsw = 2
            xIsRead = True
            yVal = ""
            xIoName = ""
            regAddress = ""

            ycurrentRow = IMG_IDX_COIL_OFF

            For Each xStr In operatorArr

                yIdx = lineIdx + parallelColIdx * 3

                ' "=" places the output collected so far. Two operands (bsw back at 0 with
                ' regAddress set) make a timer whose preset, parsed from regAddress as hex, goes
                ' two rows down; one operand makes a coil. The next element then defaults to
                ' contact id 8.
                If xStr.Equals("=") Then

                    If bsw = 0 And regAddress <> "" Then
                        ycurrentRow = IMG_IDX_TIMER_OFF
                    End If
                    SheetLadder_SetLadder(1, ycurrentRow, sel_coil, yIdx, False)
                    SheetLadder_SetIoName(1, xIoName, yVal, sel_coil, yIdx, False)

                    If bsw = 0 And regAddress <> "" Then
                        myModel.SetValue(yIdx + 2, sel_coil, Convert.ToUInt16(regAddress, 16))
                    End If
                    SheetLadder_SetLadder(1, ycurrentRow, sel_coil, yIdx, False)
                    sel_coil -= 1
                    xIsRead = False
                    bsw = 2
                    ycurrentRow = 8
                    lineIdx = yIdx

                ElseIf xStr.Equals("&") Then

                    bsw = 2

                ElseIf xStr.Equals("|") Then
                    ' "|" opens a parallel branch: id 6 when the cell above at the next column has
                    ' a tag from 2 to 6, otherwise id 2, with id 4 on the band below. Later
                    ' elements go one band lower.
                    If (parallelColIdx > 0) AndAlso ((sheet.Cells(yIdx - 3 + 1, sel_coil + 1).Tag >= 2) And (sheet.Cells(yIdx - 3 + 1, sel_coil + 1).Tag <= 6)) Then
                        sel_coil += 1
                        SheetLadder_SetLadder(1, 6, sel_coil, yIdx, False) '並列
                    Else
                        SheetLadder_SetLadder(1, 2, sel_coil, yIdx, False) '通常
                    End If
                    SheetLadder_SetLadder(1, 4, sel_coil, yIdx + 3, False) '下方向の並列
                    sel_coil -= 1
                    parallelColIdx += 1

                    If def < parallelColIdx Then
                        def = parallelColIdx
                    End If

                    bsw = 1

                ElseIf xStr.Equals("!") Then
                    ' "!" makes only the next contact a B contact; once it is drawn, the id goes
                    ' back to 8.
                    ycurrentRow = IMG_IDX_B_CNT_OFF

                Else
                    yVal = xStr

                    ' Operands before the output: the first is kept as regAddress, and later ones
                    ' are lowered by 0x4000 before naming, so "4010" becomes "0010".
                    If xIsRead = True And regAddress <> "" Then
                        yVal = (Convert.ToUInt16(yVal, 16) - &H4000).ToString("X4")
                    End If
                    xIoName = SheetTab2_ConvRegAddrToStr(yVal)

                    If xIsRead = False Then
                        SheetLadder_SetLadder(1, ycurrentRow, sel_coil, yIdx, False)
                        SheetLadder_SetIoName(1, xIoName, xStr, sel_coil, yIdx, False)
                        sel_coil -= 1
                        If x > sel_coil Then
                            x = sel_coil
                        End If

                        ' Each contact uses one bsw count. When the count reaches 0 inside a
                        ' branch, drawing climbs back one band and resumes in the first empty
                        ' column to the left of an occupied one, scanning that band from
                        ' IMG_IDX_B_CNT_ON down to column 3.
                        bsw = bsw - 1
                        If bsw <= 0 Then
                            If parallelColIdx > 0 Then
                                parallelColIdx = parallelColIdx - 1
                                yIdx = lineIdx + 3 * parallelColIdx
                                xRet = False
                                For j = IMG_IDX_B_CNT_ON To 3 Step -1
                                    If sheet.Cells(yIdx + 1, j).Tag IsNot Nothing Then
                                        xRet = True
                                    Else
                                        If xRet = True And sheet.Cells(yIdx + 1, j).Tag Is Nothing Then
                                            sel_coil = j
                                            Exit For
                                        End If
                                    End If
                                Next
                            End If
                        End If
                        ycurrentRow = 8
                    Else

                        If bsw = 2 Then
                            regAddress = xStr
                        End If
                        bsw -= 1
                    End If

                End If

            Next

            ' Each band of the rung is shifted left by removing x - 2 cells at column 3 (x = 7
            ' gives five removals). Its lines are then checked, and the rung is straightened.
            For yIdx = lineIdx To lineIdx + def * 3 Step 3

                sheet.ActiveRowIndex = yIdx
                sheet.ActiveColumnIndex = 3
                For xIdx = 3 To x
                    SheetLadder_RemoveCell(False)
                Next
                SheetLadder_CheckLine(yIdx, False)
            Next
            straightenLadder(lineIdx, False)
            SheetLadder_AdjustScroll()
            SheetAssigned_Add(Nothing, 0, Nothing, Nothing, Nothing, False, True)

            operatorArr.Clear()
            ' The next rung starts below the deepest branch, so def = 1 moves lineIdx down 6 rows.
            lineIdx = lineIdx + (def + 1) * 3

        Next


        sheet.ActiveRowIndex = 0
        sheet.ActiveColumnIndex = 3
        SheetLadder_CellSelect(Nothing)

        sheet.FpSpread.ResumeLayout(True)
        sheet = Nothing

        SheetAssigned_Add(Nothing, 0, Nothing, Nothing, Nothing, False, True)

        recoverLadderCommand = True

    End Function

End Class
