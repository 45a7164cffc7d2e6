' Edits the job parameters of one spindle in a spreadsheet grid where each job index 0 to 98 owns
' a pair of columns starting at column 3: the left column holds the job header values and each
' step's program, and the right column holds each step's count. LoadForm fills the working copy
' wkJobPara from the project data, or rebuilds it from the sheet, and jobDisp with jobparaPutSub
' writes it onto the sheet. OK_Button_Click reads the sheet back into the project through
' jobparaGet and flags the jobs that changed. JobParaPrev holds a baseline, and DispChangeDataFont
' shows in bold any cell whose value differs from it. While code writes cells, blProcessingFlag
' must be True so that FpSpread_Sheet1_CellChanged ignores those writes, and chgMsgOn records
' unsaved edits so that closing asks for confirmation.
Imports FarPoint.Win.Spread

Public Class frmJobParameterSetup

    'Spreadデータ定数、行名称
    Private Const SHEET_ST_COL = 3                      '列数（データ開始直前の項目列数）

    ''' <summary>
    ''' Selects the data source for LoadForm: LoadForm copies from the project data and resets
    ''' layout and baseline, while CallUpdate rebuilds wkJobPara from what is currently on the
    ''' sheet.
    ''' </summary>
    Enum DispType
        LoadForm = 0
        CallUpdate = 1
    End Enum
    ''' <summary>
    ''' Sheet row indices; row 3 has no entry. The step rows run from Step1 (12) to 41, one row per
    ''' step 0..29 (row = 12 + step), and the code addresses them by arithmetic rather than by name.
    ''' </summary>
    Enum rowName
        CopyBotton = 0
        JOBNo = 1
        JOBName = 2
        StartTime = 4
        EndTime = 5
        CountType = 6
        LineCtrl = 7
        Repeat = 8
        Loosening = 9
        Continue_ = 10
        ToolLock = 11
        Step1 = 12
    End Enum
    ''' <summary>
    ''' Indices into GL_System.Project and its Spindle array; every data access in the form goes
    ''' through them, so they must be set before LoadForm runs.
    ''' </summary>
    Public PIdx As Integer
    Public SIdx As Integer


    ''' <summary>
    ''' Read from the database in LoadForm; hd(0) becomes the caption of the per-job copy button.
    ''' </summary>
    Private hd() As String          'ボタン説明文
    ''' <summary>
    ''' hd2(0) is the text of the zero entry in both combo lists, and hd2(1) is appended to every
    ''' count number in the count combo.
    ''' </summary>
    Private hd2() As String         'コンボ説明文 0:下ダミー, 1:単位
    ''' <summary>
    ''' Working use flag per job (1 = used, 0 = not), changed by the add/delete and copy dialogs; it
    ''' reaches the project's JobUse only when OK is confirmed.
    ''' </summary>
    Private wkJobUse(99) As Integer
    ''' <summary>
    ''' Set by any edit, add/delete or copy; while True, closing asks for confirmation unless
    ''' GL_CloseFlag is set.
    ''' </summary>
    Private chgMsgOn As Boolean
    ''' <summary>
    ''' Working copy of the job parameters that jobDisp draws from; it is filled from the project on
    ''' first load, or from the sheet on CallUpdate.
    ''' </summary>
    Private wkJobPara As STR_JOBPARA
    ''' <summary>
    ''' Baseline copy of the project's JobParaPrev; DispChangeDataFont bolds cells that differ from
    ''' it.
    ''' </summary>
    Private JobParaPrev As STR_JOBPARA
    ''' <summary>
    ''' Starts True so that CellChanged does nothing until LoadForm has finished filling the sheet.
    ''' </summary>
    Private blProcessingFlag As Boolean = True

    Private _fm As clsFormOption
    Private spdDataModel As FarPoint.Win.Spread.Model.DefaultSheetDataModel
    Private spdStyleModel As FarPoint.Win.Spread.Model.DefaultSheetStyleModel
    Private spdAxisModelCol As FarPoint.Win.Spread.Model.DefaultSheetAxisModel
    Private spdSpanModel As FarPoint.Win.Spread.Model.DefaultSheetSpanModel
    ''' <summary>
    ''' Item data of the program combo: "0" first, then the number of each program that has a name.
    ''' alProgramList holds the matching display texts in the same order.
    ''' </summary>
    Private alProgramListData As ArrayList
    Private alProgramList As ArrayList
    ''' <summary>
    ''' Style clones indexed by sheet row, taken from column SHEET_ST_COL in LoadForm;
    ''' ChangeFontStyle swaps between the normal and bold variant of a row.
    ''' </summary>
    Private styleNormal() As FarPoint.Win.Spread.StyleInfo
    Private styleBold() As FarPoint.Win.Spread.StyleInfo
    ''' <summary>
    ''' Normal and bold styles for the count column, taken from row Step1, column 4.
    ''' </summary>
    Private styleNormal_Count As StyleInfo
    Private styleBold_Count As StyleInfo

    ''' <summary>
    ''' Number of ID info area entries scanned by OK_Button_Click and ReUseChannelIdInfoCheck.
    ''' </summary>
    Private IDInfoAreaCount As Integer
    Private blIDInfoArea As Boolean

    Public Sub New()
        InitializeComponent()
        AddHandler Me.Load, AddressOf frmJobParameterSetup_Load
    End Sub

    ''' <summary>
    ''' Asks for confirmation when there are unsaved edits and no global close is in progress; a
    ''' non-Yes answer cancels the close and leaves the spindle flags untouched.
    ''' </summary>
    Private Sub frmJobParameterSetup_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        If chgMsgOn = True And GL_CloseFlag = False Then
            If gMsgOut(44, "") <> MsgBoxResult.Yes Then
                e.Cancel = True
                Exit Sub
            End If
        End If
        ' Clears the open and edited markers on the spindle so that other code sees the form as
        ' closed.
        GL_System.Project(PIdx).Spindle(SIdx).frmJobParameterSetup_Flag = False
        GL_System.Project(PIdx).Spindle(SIdx).frmJobParameterSetup_Edit = False
        ' Counterpart of the gFrmPosSize call with 0 in LoadForm, which restores the previous
        ' placement.
        gFrmPosSize(Me, 1, 0, -1)
    End Sub

    ''' <summary>
    ''' After confirmation, refuses to save while any ID info area points to a job whose use flag
    ''' the user has turned off; otherwise it writes the sheet into the project, copies the use
    ''' flags and clears the edit markers.
    ''' </summary>
    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        Dim idx As Integer
        Dim IDInfoNo As Integer
        Dim strMsg As String
        Dim arrMsg() As String

        If gMsgOut(43, "") = MsgBoxResult.Yes Then

            For Idx1 As Integer = 0 To IDInfoAreaCount - 1
                ' ID_AREA1_JOB is a 1-based job number, so 0 yields -1 and the area is skipped.
                IDInfoNo = GL_System.Project(PIdx).Spindle(SIdx).IdInfo.IDInfoArea(Idx1).ID_AREA1_JOB - 1

                If IDInfoNo >= 0 Then
                    ' The job is still used in the project but removed in the working flags, so
                    ' saving would orphan the area reference.
                    If GL_System.Project(PIdx).Spindle(SIdx).JobUse(IDInfoNo) = 1 And wkJobUse(IDInfoNo) = 0 Then

                        strMsg = ""
                        ' The message text is comma-separated; its fifth field, if present, is a
                        ' format string that receives the 1-based job number. With fewer fields
                        ' the message is shown with an empty argument.
                        arrMsg = Split(gMsgBoxData(87), ",")
                        If UBound(arrMsg) > 3 Then
                            strMsg = String.Format(arrMsg(4), (IDInfoNo + 1).ToString)
                        End If
                        gMsgOut(87, strMsg)
                        ' Puts the removed job back on screen and into wkJobUse, then aborts the
                        ' save, so nothing has been written to the project at this point.
                        ReUseChannelIdInfoCheck()
                        Exit Sub
                    End If
                End If
            Next Idx1

            ' The sheet is written into the project data only after the ID info area check, while
            ' JobUse still holds the old flags.
            jobparaGet(GL_System.Project(PIdx).Spindle(SIdx).JobPara, wkJobUse)

            ' Marks the project and the first spindle's job-use table as changed.
            GL_System.Project(PIdx).Update = 1
            GL_System.Project(PIdx).Spindle(0).JobUseUpdate = 1

            ' Only the 99 jobs 0..98 are copied, matching the loops in jobparaGet and LoadForm.
            For idx = 0 To 98
                GL_System.Project(PIdx).Spindle(SIdx).JobUse(idx) = wkJobUse(idx)
            Next idx
            chgMsgOn = False
            GL_System.Project(PIdx).Spindle(SIdx).frmJobParameterSetup_Edit = False

            ' An open ID area assignment form is reloaded so that it sees the new job set.
            If GL_System.Project(PIdx).Spindle(SIdx).frmIDAreaAssign_Flag = True Then
                GL_System.Project(PIdx).Spindle(SIdx).frmIDAreaAssign_W.LoadForm(frmIDAreaAssign.DispType.JobChange)
            End If

        End If
    End Sub

    ''' <summary>
    ''' Copies every used job's columns from the sheet into JobPara and sets Update = 1 on each job
    ''' whose use flag or any value changed. The comparison runs against the project's JobUse, so it
    ''' must run before that array is overwritten.
    ''' </summary>
    Private Sub jobparaGet(ByRef JobPara As STR_JOBPARA, ByVal use() As Integer)
        Dim col As Integer = 3
        Dim strName As String

        For idx = 0 To 98
            ' Left column of the job's pair; for example idx 2 gives column 7, with its counts in
            ' column 8.
            col = 3 + idx * 2
            If use(idx) <> GL_System.Project(PIdx).Spindle(SIdx).JobUse(idx) Then
                ' A job turned off is reset to its initial values; a job turned on only gets the
                ' Update mark here and is filled below.
                If use(idx) = 0 Then
                    JobPara.Job(idx).Init(idx)
                End If
                JobPara.Job(idx).Update = 1
            End If

            If use(idx) = 1 Then
                ' The comparison uses the raw cell object before conversion, so a cell that reads
                ' back as a different type but the same number still compares by value.
                If JobPara.Job(idx).No <> spdDataModel.GetValue(rowName.JOBNo, col) Then
                    JobPara.Job(idx).Update = 1
                End If

                JobPara.Job(idx).No = CInt(spdDataModel.GetValue(rowName.JOBNo, col))
                ' An empty name cell reads back as Nothing and is stored as an empty string.
                If spdDataModel.GetValue(rowName.JOBName, col) Is Nothing Then
                    strName = ""
                Else
                    strName = CStr(spdDataModel.GetValue(rowName.JOBName, col))
                End If
                If JobPara.Job(idx).JOB01_JOB_NAME <> strName Then
                    JobPara.Job(idx).Update = 1
                End If
                JobPara.Job(idx).JOB01_JOB_NAME = strName

                If JobPara.Job(idx).JOB01_START_WAIT_TIME <> spdDataModel.GetValue(rowName.StartTime, col) Then
                    JobPara.Job(idx).Update = 1
                End If
                JobPara.Job(idx).JOB01_START_WAIT_TIME = CInt(spdDataModel.GetValue(rowName.StartTime, col))

                If JobPara.Job(idx).JOB01_JOB_END_TIME <> spdDataModel.GetValue(rowName.EndTime, col) Then
                    JobPara.Job(idx).Update = 1
                End If
                JobPara.Job(idx).JOB01_JOB_END_TIME = CInt(spdDataModel.GetValue(rowName.EndTime, col))

                If JobPara.Job(idx).JOB01_COUNT_METHOD <> spdDataModel.GetValue(rowName.CountType, col) Then
                    JobPara.Job(idx).Update = 1
                End If
                JobPara.Job(idx).JOB01_COUNT_METHOD = CInt(spdDataModel.GetValue(rowName.CountType, col))      'カウント方法

                If JobPara.Job(idx).JOB01_LINE_CONTROL_SELECT <> spdDataModel.GetValue(rowName.LineCtrl, col) Then
                    JobPara.Job(idx).Update = 1
                End If
                JobPara.Job(idx).JOB01_LINE_CONTROL_SELECT = CInt(spdDataModel.GetValue(rowName.LineCtrl, col))

                If JobPara.Job(idx).JOB01_REPEAT_JOB <> spdDataModel.GetValue(rowName.Repeat, col) Then
                    JobPara.Job(idx).Update = 1
                End If
                JobPara.Job(idx).JOB01_REPEAT_JOB = CInt(spdDataModel.GetValue(rowName.Repeat, col))

                If JobPara.Job(idx).JOB01_TOOL_LOOSING <> spdDataModel.GetValue(rowName.Loosening, col) Then
                    JobPara.Job(idx).Update = 1
                End If
                JobPara.Job(idx).JOB01_TOOL_LOOSING = CInt(spdDataModel.GetValue(rowName.Loosening, col))

                If JobPara.Job(idx).JOB01_STEP_CONTINUE <> spdDataModel.GetValue(rowName.Continue_, col) Then
                    JobPara.Job(idx).Update = 1
                End If
                JobPara.Job(idx).JOB01_STEP_CONTINUE = CInt(spdDataModel.GetValue(rowName.Continue_, col))

                If JobPara.Job(idx).JOB01_TOOL_LOCKED <> spdDataModel.GetValue(rowName.ToolLock, col) Then
                    JobPara.Job(idx).Update = 1
                End If
                JobPara.Job(idx).JOB01_TOOL_LOCKED = CInt(spdDataModel.GetValue(rowName.ToolLock, col))

                Dim colData As Integer
                ' Steps 0..29 sit in rows 12..41; the program number comes from the left column
                ' and the count from the right column.
                For gyou As Integer = 0 To 29
                    colData = 12 + gyou

                    Dim i As Integer
                    ' Integer.Parse needs a numeric cell value; the combos only offer item data
                    ' 0..99, which also fits the CByte conversion below.
                    i = Integer.Parse(spdDataModel.GetValue(colData, col))
                    If JobPara.Job(idx).JobStep(gyou).JOB01_STEP01_CH <> i Then
                        JobPara.Job(idx).Update = 1
                    End If
                    JobPara.Job(idx).JobStep(gyou).JOB01_STEP01_CH = CByte(i)

                    Dim j As Integer
                    j = Integer.Parse(spdDataModel.GetValue(colData, col + 1))
                    If JobPara.Job(idx).JobStep(gyou).JOB01_STEP01_BATCH_SIZE <> j Then
                        JobPara.Job(idx).Update = 1
                    End If
                    JobPara.Job(idx).JobStep(gyou).JOB01_STEP01_BATCH_SIZE = CByte(j)
                Next gyou
            End If

        Next idx
    End Sub

    ''' <summary>
    ''' Makes visible again and re-marks as used every job that an ID info area references but the
    ''' user has turned off, so the sheet returns to a state that OK can save.
    ''' </summary>
    Private Sub ReUseChannelIdInfoCheck()
        Dim intJobNo As Integer = 0
        Dim intcol As Integer = 0

        For i As Integer = 0 To IDInfoAreaCount - 1
            intJobNo = GL_System.Project(PIdx).Spindle(SIdx).IdInfo.IDInfoArea(i).ID_AREA1_JOB - 1

            If intJobNo >= 0 Then

                If GL_System.Project(PIdx).Spindle(SIdx).JobUse(intJobNo) = 1 And wkJobUse(intJobNo) = 0 Then

                    ' Job index 4, for example, maps to columns 11 and 12.
                    intcol = 3 + intJobNo * 2

                    Me.FpSpread_Sheet1.Columns(intcol).Visible = True
                    Me.FpSpread_Sheet1.Columns(intcol + 1).Visible = True

                    wkJobUse(intJobNo) = 1

                End If
            End If

        Next i
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' A click on a combo cell only marks the form as edited; a click on the copy button opens the
    ''' copy dialog for that job.
    ''' </summary>
    Private Sub FpSpread_ButtonClicked(ByVal sender As Object, ByVal e As FarPoint.Win.Spread.EditorNotifyEventArgs) Handles FpSpread.ButtonClicked
        Dim chIdx As Integer
        Dim dispRow As Integer
        Dim wkStyleInfo As StyleInfo

        chIdx = e.Column
        If chIdx = -1 Then
            Exit Sub
        End If
        dispRow = e.Row
        ' Reads the style set directly on the cell, which is where setSheetStyleCopy and the named
        ' styles place the combo and button types.
        wkStyleInfo = spdStyleModel.GetDirectInfo(dispRow, chIdx, Nothing)

        If TypeOf wkStyleInfo.CellType Is FarPoint.Win.Spread.CellType.ComboBoxCellType Then
            chgMsgOn = True
            GL_System.Project(PIdx).Spindle(SIdx).frmJobParameterSetup_Edit = True
            FpSpread.EditMode = False
        ElseIf TypeOf wkStyleInfo.CellType Is FarPoint.Win.Spread.CellType.ButtonCellType Then
            Dim dlgRes As Windows.Forms.DialogResult
            Dim selCopyCH As frmVariousParameterCopy
            selCopyCH = New frmVariousParameterCopy(frmVariousParameterCopy.enmMode.JobParameterSetup)

            ' Converts the column into the 1-based job number; for example column 7 gives (7 - 3)
            ' \ 2 + 1 = 3.
            selCopyCH.CHIdx = (chIdx - 3) \ 2 + 1
            dlgRes = selCopyCH.ShowDialog()
            If dlgRes <> Windows.Forms.DialogResult.Cancel Then
                FpSpread.SuspendLayout()
                ' Passes the dialog's per-job selection so that jobDisp can copy the source job's
                ' columns into each chosen target.
                jobDisp(wkJobPara, selCopyCH.selCopyCH)
                FpSpread.ResumeLayout(True)
                chgMsgOn = True
                GL_System.Project(PIdx).Spindle(SIdx).frmJobParameterSetup_Edit = True
            End If
            selCopyCH.Dispose()

        End If
    End Sub

    ''' <summary>
    ''' Entering edit mode on click lets a combo drop down with a single click.
    ''' </summary>
    Private Sub FpSpread_CellClick(sender As Object, e As FarPoint.Win.Spread.CellClickEventArgs) Handles FpSpread.CellClick

        FpSpread.EditMode = True
    End Sub

    ''' <summary>
    ''' Reactivates the form after a clipboard change in the grid.
    ''' </summary>
    Private Sub FpSpread_ClipboardChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles FpSpread.ClipboardChanged
        FpSpread.FindForm().Activate()
    End Sub


    ''' <summary>
    ''' Leaving edit mode right after a selection commits the value, which raises CellChanged.
    ''' </summary>
    Private Sub FpSpread_ComboSelChange(ByVal sender As Object, ByVal e As FarPoint.Win.Spread.EditorNotifyEventArgs) Handles FpSpread.ComboSelChange
        FpSpread.EditMode = False
    End Sub

    ''' <summary>
    ''' Keeps each step's program and count consistent after a user edit and refreshes the bold
    ''' marking of the changed row. The flag is set during the handler so that its own SetValue
    ''' calls do not re-enter it.
    ''' </summary>
    Private Sub FpSpread_Sheet1_CellChanged(ByVal sender As Object, ByVal e As FarPoint.Win.Spread.SheetViewEventArgs) Handles FpSpread_Sheet1.CellChanged

        If blProcessingFlag Then
            Exit Sub
        End If
        Dim targetRow As Integer
        Dim wkCol As Integer
        Dim chIdx As Integer
        Dim btnFlg As Boolean

        wkCol = e.Column
        If wkCol = -1 Then
            Exit Sub
        End If

        blProcessingFlag = True
        targetRow = e.Row

        ' The job number is written only into the left column of a pair, so an empty job number
        ' cell means the edit was in the right (count) column; the job index is then read from the
        ' column to its left.
        If spdDataModel.GetValue(rowName.JOBNo, wkCol) Is Nothing Then
            chIdx = Integer.Parse(spdDataModel.GetValue(rowName.JOBNo, wkCol - 1)) - 1
            btnFlg = False
        Else
            chIdx = Integer.Parse(spdDataModel.GetValue(rowName.JOBNo, wkCol)) - 1
            btnFlg = True

        End If

        Dim wkStyleInfo As StyleInfo
        ' The composite style is used here because the combo type may come from the column-wide
        ' style rather than from the cell.
        wkStyleInfo = spdStyleModel.GetCompositeInfo(targetRow, wkCol, -1, Nothing)


        If TypeOf wkStyleInfo.CellType Is FarPoint.Win.Spread.CellType.ComboBoxCellType Then

            chgMsgOn = True
            GL_System.Project(PIdx).Spindle(SIdx).frmJobParameterSetup_Edit = True
            FpSpread.EditMode = False
            ' A program chosen in a step row unlocks the count beside it; choosing program 0
            ' forces the count to 0 and locks it.
            If btnFlg = True AndAlso targetRow >= rowName.Step1 Then
                If Integer.Parse(spdDataModel.GetValue(targetRow, wkCol)) <> 0 Then

                    ' A step that gains a program but has count 0 is given count 1.
                    If Integer.Parse(spdDataModel.GetValue(targetRow, wkCol + 1)) = 0 Then

                        spdDataModel.SetValue(targetRow, wkCol + 1, 1)

                    End If
                    DispChangeDataFont(targetRow, chIdx)

                    Me.FpSpread_Sheet1.Cells(targetRow, wkCol + 1).Locked = False
                Else
                    spdDataModel.SetValue(targetRow, wkCol + 1, 0)
                    DispChangeDataFont(targetRow, chIdx)
                    Me.FpSpread_Sheet1.Cells(targetRow, wkCol + 1).Locked = True
                End If
            ElseIf btnFlg = False AndAlso targetRow >= rowName.Step1 Then
                ' Setting a count to 0 also clears the step's program and locks the count cell.
                If Integer.Parse(spdDataModel.GetValue(targetRow, wkCol)) = 0 Then
                    spdDataModel.SetValue(targetRow, wkCol - 1, 0)
                    DispChangeDataFont(targetRow, chIdx)

                    Me.FpSpread_Sheet1.Cells(targetRow, wkCol).Locked = True
                End If
            Else
                DispChangeDataFont(targetRow, chIdx)
            End If
        Else
            DispChangeDataFont(targetRow, chIdx)

        End If
        ' Reached on every path past the column check, so the guard flag never stays set.
        blProcessingFlag = False
    End Sub

    ''' <summary>
    ''' Lets the user add or remove jobs in a dialog seeded with the working use flags; on OK the
    ''' sheet is redrawn with the new set of columns.
    ''' </summary>
    Private Sub Btn_AddDel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_AddDel.Click
        Dim frmAddDel As frmVariousParameterNew
        Dim dlgRes As DialogResult

        frmAddDel = New frmVariousParameterNew(frmVariousParameterNew.enmMode.JobParameterSetup)
        For idx = 0 To 98
            frmAddDel.wkCHUse(idx) = wkJobUse(idx)
        Next idx
        frmAddDel.intPIdx = PIdx
        frmAddDel.intSIdx = SIdx

        dlgRes = frmAddDel.ShowDialog()

        If dlgRes = Windows.Forms.DialogResult.OK Then
            For idx = 0 To 98
                If wkJobUse(idx) = 0 Then
                    GL_System.Project(PIdx).Spindle(SIdx).JobPara.Job(idx).Init(idx)
                    wkJobPara.Job(idx).Init(idx)
                Else
                    ' For each job still in use, the current project values become the baseline,
                    ' both in this form and on the spindle.
                    JobParaPrev.Job(idx) = GL_System.Project(PIdx).Spindle(SIdx).JobPara.Job(idx)
                    GL_System.Project(PIdx).Spindle(SIdx).JobParaPrev.Job(idx) = _
                        GL_System.Project(PIdx).Spindle(SIdx).JobPara.Job(idx)
                End If
                wkJobUse(idx) = frmAddDel.wkCHUse(idx)
            Next idx
            ' Suppresses CellChanged while jobDisp rewrites the sheet.
            blProcessingFlag = True
            FpSpread.SuspendLayout()
            jobDisp(wkJobPara)
            FpSpread.ResumeLayout(True)
            blProcessingFlag = False
            chgMsgOn = True
            GL_System.Project(PIdx).Spindle(SIdx).frmJobParameterSetup_Edit = True
        End If
        frmAddDel.Dispose()
    End Sub

    ''' <summary>
    ''' Shows the columns of every used job and hides those of unused jobs. With a copy selection it
    ''' first marks the copy targets as used and then copies the source job's cells into them.
    ''' Hidden columns of a used job get their styles and values from Job; columns already visible
    ''' keep their contents.
    ''' </summary>
    Private Sub jobDisp(ByRef Job As STR_JOBPARA, Optional ByVal copyJobUse() As frmVariousParameterCopy.selData = Nothing)
        Dim fromCol As Integer = 0
        Dim dataCol As Integer
        Dim colUsed As Integer
        Dim dataColCopyFrom As Integer

        If copyJobUse IsNot Nothing Then
            For i As Integer = 0 To copyJobUse.Length - 1
                ' If several entries are CopyFrom, the last one wins; with none, job 0 is the
                ' source.
                If copyJobUse(i) = frmVariousParameterCopy.selData.CopyFrom Then
                    fromCol = i
                ElseIf copyJobUse(i) = frmVariousParameterCopy.selData.ByCopyTo Then
                    wkJobUse(i) = 1
                End If
            Next i
        End If

        For ch1 = 0 To wkJobUse.Length - 1
            dataCol = 3 + ch1 * 2
            If wkJobUse(ch1) = 1 Then
                blProcessingFlag = True
                ' A hidden pair means the job has just become visible, so styles are applied and
                ' values loaded only then.
                If spdAxisModelCol.GetVisible(dataCol) = False Then
                    setSheetStyleCopy(ch1, fromCol)
                    jobparaPutSub(Job, ch1)
                End If

                If copyJobUse IsNot Nothing Then
                    dataColCopyFrom = 3 + fromCol * 2
                    If copyJobUse(ch1) = frmVariousParameterCopy.selData.ByCopyTo Then

                        ' Copies both columns of the source from row 2 down to the last row, so
                        ' the copy button row and the job number row of the target stay unchanged.
                        spdDataModel.Copy(2, dataColCopyFrom, 2, dataCol, spdDataModel.RowCount - 2, 2)

                    End If

                End If

                blProcessingFlag = False
                ' The job number is rewritten from Job so that the pair keeps its own number even
                ' after a copy.
                spdDataModel.SetValue(rowName.JOBNo, dataCol, Job.Job(ch1).No)

                Dim dispCol As Integer
                Dim intData As Integer
                ' Locks every count cell whose program is 0; a cell that does not parse as a
                ' number is treated as 0.
                For gyou As Integer = 0 To 29
                    dispCol = 12 + gyou
                    Integer.TryParse(CStr(Me.FpSpread_Sheet1.Cells(dispCol, dataCol).Value), intData)
                    If intData > 0 Then
                        Me.FpSpread_Sheet1.Cells(12 + gyou, dataCol + 1).Locked = False
                    Else
                        Me.FpSpread_Sheet1.Cells(12 + gyou, dataCol + 1).Locked = True
                    End If
                Next gyou

            Else
                ' Unused jobs have both of their columns hidden; their values stay in the data
                ' model.
                colUsed = dataCol
                spdAxisModelCol.SetVisible(colUsed, False)
                spdAxisModelCol.SetVisible(colUsed + 1, False)
            End If
        Next
    End Sub

    ''' <summary>
    ''' Writes one job's values into its column pair. A step whose program is not in the program
    ''' list is cleared in Job itself, and because Job is passed ByRef this changes the caller's
    ''' copy.
    ''' </summary>
    Private Sub jobparaPutSub(ByRef Job As STR_JOBPARA, ByVal idx As Integer)

        Dim colData As Integer
        Dim col As Integer

        col = 3 + idx * 2

        spdDataModel.SetValue(rowName.JOBNo, col, Job.Job(idx).No)
        spdDataModel.SetValue(rowName.JOBName, col, Job.Job(idx).JOB01_JOB_NAME)
        spdDataModel.SetValue(rowName.StartTime, col, Job.Job(idx).JOB01_START_WAIT_TIME)      '開始待ち時間
        spdDataModel.SetValue(rowName.EndTime, col, Job.Job(idx).JOB01_JOB_END_TIME)      '終了時間
        spdDataModel.SetValue(rowName.CountType, col, Job.Job(idx).JOB01_COUNT_METHOD)      'カウント方法
        spdDataModel.SetValue(rowName.LineCtrl, col, Job.Job(idx).JOB01_LINE_CONTROL_SELECT)
        spdDataModel.SetValue(rowName.Repeat, col, Job.Job(idx).JOB01_REPEAT_JOB)      'リピート
        spdDataModel.SetValue(rowName.Loosening, col, Job.Job(idx).JOB01_TOOL_LOOSING)
        spdDataModel.SetValue(rowName.Continue_, col, Job.Job(idx).JOB01_STEP_CONTINUE)
        spdDataModel.SetValue(rowName.ToolLock, col, Job.Job(idx).JOB01_TOOL_LOCKED)
        For gyou As Integer = 0 To 29
            colData = 12 + gyou
            ' Stores 0 instead of the program number when that program has no entry in the combo
            ' list.
            setSheetComboValueSpread(colData, col, Job.Job(idx).JobStep(gyou).JOB01_STEP01_CH)

            ' A zero program means the step is empty, so its program and count are cleared in the
            ' data as well.
            If spdDataModel.GetValue(colData, col) = 0 Then
                Job.Job(idx).JobStep(gyou).JOB01_STEP01_CH = 0
                Job.Job(idx).JobStep(gyou).JOB01_STEP01_BATCH_SIZE = 0
            End If
            spdDataModel.SetValue(colData, col + 1, Job.Job(idx).JobStep(gyou).JOB01_STEP01_BATCH_SIZE)
            If Job.Job(idx).JobStep(gyou).JOB01_STEP01_CH = 0 Then
                spdDataModel.SetValue(colData, col + 1, 0)
                Me.FpSpread_Sheet1.Cells(colData, col + 1).Locked = True
            Else
                Me.FpSpread_Sheet1.Cells(colData, col + 1).Locked = False
            End If

        Next gyou
    End Sub

    ''' <summary>
    ''' Writes dataCompare into the cell only if it appears in the program combo data, skipping the
    ''' "0" entry at index 0; otherwise it writes 0. For example, with data "0","1","3" a value of 2
    ''' becomes 0, while 3 stays 3.
    ''' </summary>
    Private Sub setSheetComboValueSpread(ByVal row As Integer, ByVal col As Integer, ByVal dataCompare As Integer)

        Dim selData As Integer
        Dim buffData As Integer

        selData = 0

        For gyo As Integer = 1 To alProgramListData.Count - 1
            buffData = Integer.Parse(alProgramListData(gyo))
            If dataCompare = buffData Then
                selData = buffData
                Exit For
            End If
        Next

        spdDataModel.SetValue(row, col, selData)

    End Sub


    ''' <summary>
    ''' Builds the whole sheet: it fills wkJobPara according to iDispType, localizes the texts,
    ''' builds both combo lists, caches the row styles and sets the title. On first load it also
    ''' restores the layout, hides all data columns and takes the baseline, then draws through
    ''' jobDisp, marks verify differences and sets the bold marking.
    ''' </summary>
    Public Sub LoadForm(ByVal iDispType As DispType)

        FpSpread.SuspendLayout()

        Dim alNumberList As ArrayList
        Dim alList As ArrayList

        Dim stCellType19 As FarPoint.Win.Spread.CellType.ButtonCellType

        Dim stCellType20 As FarPoint.Win.Spread.CellType.ComboBoxCellType

        Dim idx As Integer

        blProcessingFlag = True

        ' On first load the working use flags and job values are copied field by field from the
        ' spindle's project data.
        If iDispType = DispType.LoadForm Then
            wkJobPara.Init()
            For ch1 As Integer = 0 To 98
                wkJobUse(ch1) = GL_System.Project(PIdx).Spindle(SIdx).JobUse(ch1)
                wkJobPara.Job(ch1).No = GL_System.Project(PIdx).Spindle(SIdx).JobPara.Job(ch1).No
                wkJobPara.Job(ch1).JOB01_JOB_NAME = GL_System.Project(PIdx).Spindle(SIdx).JobPara.Job(ch1).JOB01_JOB_NAME
                wkJobPara.Job(ch1).JOB01_START_WAIT_TIME = GL_System.Project(PIdx).Spindle(SIdx).JobPara.Job(ch1).JOB01_START_WAIT_TIME
                wkJobPara.Job(ch1).JOB01_JOB_END_TIME = GL_System.Project(PIdx).Spindle(SIdx).JobPara.Job(ch1).JOB01_JOB_END_TIME
                wkJobPara.Job(ch1).JOB01_COUNT_METHOD = GL_System.Project(PIdx).Spindle(SIdx).JobPara.Job(ch1).JOB01_COUNT_METHOD
                wkJobPara.Job(ch1).JOB01_LINE_CONTROL_SELECT = GL_System.Project(PIdx).Spindle(SIdx).JobPara.Job(ch1).JOB01_LINE_CONTROL_SELECT
                wkJobPara.Job(ch1).JOB01_REPEAT_JOB = GL_System.Project(PIdx).Spindle(SIdx).JobPara.Job(ch1).JOB01_REPEAT_JOB
                wkJobPara.Job(ch1).JOB01_TOOL_LOOSING = GL_System.Project(PIdx).Spindle(SIdx).JobPara.Job(ch1).JOB01_TOOL_LOOSING
                wkJobPara.Job(ch1).JOB01_STEP_CONTINUE = GL_System.Project(PIdx).Spindle(SIdx).JobPara.Job(ch1).JOB01_STEP_CONTINUE
                wkJobPara.Job(ch1).JOB01_TOOL_LOCKED = GL_System.Project(PIdx).Spindle(SIdx).JobPara.Job(ch1).JOB01_TOOL_LOCKED
                For gyou As Integer = 0 To 29
                    wkJobPara.Job(ch1).JobStep(gyou).JOB01_STEP01_CH = GL_System.Project(PIdx).Spindle(SIdx).JobPara.Job(ch1).JobStep(gyou).JOB01_STEP01_CH
                    wkJobPara.Job(ch1).JobStep(gyou).JOB01_STEP01_BATCH_SIZE = GL_System.Project(PIdx).Spindle(SIdx).JobPara.Job(ch1).JobStep(gyou).JOB01_STEP01_BATCH_SIZE
                Next gyou
            Next ch1
        Else
            ' On CallUpdate the current sheet values of each used job are read back, so unsaved
            ' edits survive the redraw.
            Dim colData As Integer
            For ch1 = 0 To 98
                If wkJobUse(ch1) = 1 Then
                    colData = 3 + ch1 * 2
                    wkJobPara.Job(ch1).No = CInt(spdDataModel.GetValue(rowName.JOBNo, colData))
                    ' An empty name cell becomes an empty string.
                    wkJobPara.Job(ch1).JOB01_JOB_NAME = CStr(IIf(IsNothing(spdDataModel.GetValue(rowName.JOBName, colData)), "", _
                                                                 spdDataModel.GetValue(rowName.JOBName, colData)))
                    wkJobPara.Job(ch1).JOB01_START_WAIT_TIME = CInt(spdDataModel.GetValue(rowName.StartTime, colData))
                    wkJobPara.Job(ch1).JOB01_JOB_END_TIME = CInt(spdDataModel.GetValue(rowName.EndTime, colData))
                    wkJobPara.Job(ch1).JOB01_COUNT_METHOD = CInt(spdDataModel.GetValue(rowName.CountType, colData))
                    wkJobPara.Job(ch1).JOB01_LINE_CONTROL_SELECT = CInt(spdDataModel.GetValue(rowName.LineCtrl, colData))
                    wkJobPara.Job(ch1).JOB01_REPEAT_JOB = CInt(spdDataModel.GetValue(rowName.Repeat, colData))
                    wkJobPara.Job(ch1).JOB01_TOOL_LOOSING = CInt(spdDataModel.GetValue(rowName.Loosening, colData))
                    wkJobPara.Job(ch1).JOB01_STEP_CONTINUE = CInt(spdDataModel.GetValue(rowName.Continue_, colData))
                    wkJobPara.Job(ch1).JOB01_TOOL_LOCKED = CInt(spdDataModel.GetValue(rowName.ToolLock, colData))
                    For gyou As Integer = 0 To 29
                        Dim colData2 As Integer
                        colData2 = 12 + gyou
                        wkJobPara.Job(ch1).JobStep(gyou).JOB01_STEP01_CH = CByte(Integer.Parse(CStr(spdDataModel.GetValue(colData2, colData))))
                        wkJobPara.Job(ch1).JobStep(gyou).JOB01_STEP01_BATCH_SIZE = CByte(spdDataModel.GetValue(colData2, colData + 1))
                    Next gyou
                End If
            Next ch1
        End If

        ' Shows the wait cursor and sets GL_Wait while the lists and styles are built; both are
        ' reset after jobDisp.
        Windows.Forms.Cursor.Current = Cursors.WaitCursor
        GL_Wait = 1

        Dim mdl As ModelDataBase = ModelDataBase.GetInstance
        ' Each row pairs a control name (column 0) with its display text (column 1) for the
        ' current language.
        Dim dt As DataSet = mdl.selectFormComponentName(Me.Name, gLang)

        ' フォームコントロール名とテキストを設定する
        If dt.Tables(0).Rows.Count > 0 Then

            For i As Integer = 0 To dt.Tables(0).Rows.Count - 1

                ' Find searches nested controls too, and only the first match is renamed; a row
                ' naming the form itself sets the title.
                Dim ctrls() As System.Windows.Forms.Control = Me.Controls.Find(dt.Tables(0).Rows(i).Item(0).ToString, True)
                If ctrls.Length > 0 Then
                    ctrls(0).Text = DirectCast(dt.Tables(0).Rows(i).Item(1), String)
                Else
                    If dt.Tables(0).Rows(i).Item(0).ToString = Me.Name Then
                        Me.Text = DirectCast(dt.Tables(0).Rows(i).Item(1), String)
                    End If
                End If
            Next


        End If


        hd = ConstandDataReadDB("frmJobParameterSetup_Button")
        hd2 = ConstandDataReadDB("frmJobParameterSetup_ComboBox1")    '下ダミー,単位

        alList = New ArrayList()
        alNumberList = New ArrayList()

        Dim styleInfoCount As FarPoint.Win.Spread.StyleInfo
        ' The named style is shared, so setting its combo items here changes every cell that uses
        ' it.
        styleInfoCount = FpSpread.NamedStyles.Find("StyleComboCount")
        stCellType20 = DirectCast(styleInfoCount.CellType, FarPoint.Win.Spread.CellType.ComboBoxCellType)

        ' The count list is "0" shown as hd2(0), then 1 to 99 shown with the unit suffix.
        alNumberList.Add("0")
        alList.Add(hd2(0))

        For idx = 1 To 99
            alNumberList.Add(idx.ToString)
            alList.Add(idx.ToString + hd2(1))
        Next

        stCellType20.Items = DirectCast(alList.ToArray(GetType(System.String)), String())
        stCellType20.ItemData = DirectCast(alNumberList.ToArray(GetType(System.String)), String())

        Dim styleInfoBotton As FarPoint.Win.Spread.StyleInfo
        styleInfoBotton = FpSpread.NamedStyles.Find("StyleBotton")
        stCellType19 = DirectCast(styleInfoBotton.CellType, FarPoint.Win.Spread.CellType.ButtonCellType)

        stCellType19.Text = hd(0)

        alProgramListData = New ArrayList()
        alProgramList = New ArrayList()

        Dim styleInfoProgram As FarPoint.Win.Spread.StyleInfo
        styleInfoProgram = FpSpread.NamedStyles.Find("StyleComboProgram")
        stCellType20 = DirectCast(styleInfoProgram.CellType, FarPoint.Win.Spread.CellType.ComboBoxCellType)

        Dim multiReeSelFlg1 As Boolean, multiReeSelFlg2 As Boolean
        Dim progName As String

        alProgramListData.Add("0")
        alProgramList.Add(hd2(0))
        ' Only programs with a non-empty name are listed, so a list position does not equal the
        ' program number; for example, if only program 3 has a name, the data is "0","3".
        For idx = 1 To 99
            progName = GetMultiChName2(PIdx, SIdx, idx - 1, multiReeSelFlg1, multiReeSelFlg2)
            If progName.Length > 0 Then
                alProgramListData.Add(idx.ToString)
                alProgramList.Add(progName)
            End If
        Next

        stCellType20.Items = DirectCast(alProgramList.ToArray(GetType(System.String)), String())
        stCellType20.ItemData = DirectCast(alProgramListData.ToArray(GetType(System.String)), String())

        ' Row styles are captured from column 3 before any bold marking is applied; the bold
        ' variant differs only in its font style.
        For gyou As Integer = 0 To spdStyleModel.RowCount - 1
            styleNormal(gyou) = DirectCast(spdStyleModel.GetCompositeInfo(gyou, SHEET_ST_COL, -1, Nothing).Clone, StyleInfo)
            styleBold(gyou) = DirectCast(spdStyleModel.GetCompositeInfo(gyou, SHEET_ST_COL, -1, Nothing).Clone, StyleInfo)
            Dim fontBold As Font = New Font(styleBold(gyou).Font.FontFamily, styleBold(gyou).Font.Size, FontStyle.Bold)
            styleBold(gyou).Font = fontBold
        Next

        styleNormal_Count = DirectCast(spdStyleModel.GetCompositeInfo(rowName.Step1, 4, -1, Nothing).Clone, StyleInfo)
        styleBold_Count = DirectCast(spdStyleModel.GetCompositeInfo(rowName.Step1, 4, -1, Nothing).Clone, StyleInfo)
        Dim fontBold_Count As Font = New Font(styleBold_Count.Font.FontFamily, styleBold_Count.Font.Size, FontStyle.Bold)
        styleBold_Count.Font = fontBold_Count

        Dim strBuff As String

        ' Type 1 adds "(MAS)" after the code address, any other type "(LOC)".
        If GL_System.Project(PIdx).Spindle(SIdx).Type = 1 Then
            strBuff = GL_System.Project(PIdx).Spindle(SIdx).SysPara.S_PRM_CODE_ADDRESS.ToString & "(MAS)"
        Else
            strBuff = GL_System.Project(PIdx).Spindle(SIdx).SysPara.S_PRM_CODE_ADDRESS.ToString & "(LOC)"
        End If
        Me.Text = Me.Text & "[" & GL_System.Project(PIdx).Name & " - " & strBuff & "]"
        Me.Icon = GL_TabCtrl(GL_System.Project(PIdx).TabCtrlNo).TabPageIcon
        ' Marks the form as open on the spindle; FormClosing clears this flag.
        GL_System.Project(PIdx).Spindle(SIdx).frmJobParameterSetup_Flag = True

        If iDispType = DispType.LoadForm Then

            '前回配置を復元
            gFrmPosSize(Me, 0, 0, -1)

            ' All data columns start hidden so that jobDisp treats every used job as newly shown
            ' and fills it.
            For idx = 3 To spdAxisModelCol.Count - 1
                spdAxisModelCol.SetVisible(idx, False)
            Next

            ' The baseline is copied field by field from the spindle's JobParaPrev, including the
            ' Update marks.
            JobParaPrev.Init()
            For ch1 As Integer = 0 To 98
                JobParaPrev.Job(ch1).Update = GL_System.Project(PIdx).Spindle(SIdx).JobParaPrev.Job(ch1).Update
                JobParaPrev.Job(ch1).No = GL_System.Project(PIdx).Spindle(SIdx).JobParaPrev.Job(ch1).No
                JobParaPrev.Job(ch1).JOB01_JOB_NAME = GL_System.Project(PIdx).Spindle(SIdx).JobParaPrev.Job(ch1).JOB01_JOB_NAME
                JobParaPrev.Job(ch1).JOB01_START_WAIT_TIME = GL_System.Project(PIdx).Spindle(SIdx).JobParaPrev.Job(ch1).JOB01_START_WAIT_TIME
                JobParaPrev.Job(ch1).JOB01_JOB_END_TIME = GL_System.Project(PIdx).Spindle(SIdx).JobParaPrev.Job(ch1).JOB01_JOB_END_TIME
                JobParaPrev.Job(ch1).JOB01_COUNT_METHOD = GL_System.Project(PIdx).Spindle(SIdx).JobParaPrev.Job(ch1).JOB01_COUNT_METHOD
                JobParaPrev.Job(ch1).JOB01_LINE_CONTROL_SELECT = GL_System.Project(PIdx).Spindle(SIdx).JobParaPrev.Job(ch1).JOB01_LINE_CONTROL_SELECT
                JobParaPrev.Job(ch1).JOB01_REPEAT_JOB = GL_System.Project(PIdx).Spindle(SIdx).JobParaPrev.Job(ch1).JOB01_REPEAT_JOB
                JobParaPrev.Job(ch1).JOB01_TOOL_LOOSING = GL_System.Project(PIdx).Spindle(SIdx).JobParaPrev.Job(ch1).JOB01_TOOL_LOOSING
                JobParaPrev.Job(ch1).JOB01_STEP_CONTINUE = GL_System.Project(PIdx).Spindle(SIdx).JobParaPrev.Job(ch1).JOB01_STEP_CONTINUE
                JobParaPrev.Job(ch1).JOB01_TOOL_LOCKED = GL_System.Project(PIdx).Spindle(SIdx).JobParaPrev.Job(ch1).JOB01_TOOL_LOCKED
                For gyou As Integer = 0 To 29
                    JobParaPrev.Job(ch1).JobStep(gyou).JOB01_STEP01_CH = GL_System.Project(PIdx).Spindle(SIdx).JobParaPrev.Job(ch1).JobStep(gyou).JOB01_STEP01_CH
                    JobParaPrev.Job(ch1).JobStep(gyou).JOB01_STEP01_BATCH_SIZE = GL_System.Project(PIdx).Spindle(SIdx).JobParaPrev.Job(ch1).JobStep(gyou).JOB01_STEP01_BATCH_SIZE
                Next gyou
            Next ch1
        End If

        ' Draws from the working copy filled above, including unsaved edits in the CallUpdate
        ' case.
        jobDisp(wkJobPara)

        Windows.Forms.Cursor.Current = Cursors.Default
        GL_Wait = 0

        'Verify処理
        If GL_System.Project(PIdx).Spindle(SIdx).frmVerify_Flag Then
            ' Highlights in yellow the cells listed in the verify results for this spindle's used
            ' jobs.
            If gVerifycnt(PIdx) > 0 Then
                Dim intJobList() As Integer
                Dim intCount As Integer

                ' Looks up the localized label of verify kind "4"; if the database has none, the
                ' text "Job Parameter" is used.
                dt = mdl.selectVerifyData("Kind", "4", gLang)
                Dim strKind As String = "Job Parameter"
                If dt.Tables(0).Rows.Count > 0 Then
                    strKind = DirectCast(dt.Tables(0).Rows(0).Item(0), String)
                End If

                intCount = 0
                ReDim intJobList(99)

                ' Collects the 1-based numbers of the used jobs from the project flags, not from
                ' the working flags.
                For j1 As Integer = 0 To 99
                    If GL_System.Project(PIdx).Spindle(SIdx).JobUse(j1) = 1 Then
                        intJobList(intCount) = j1 + 1
                        intCount = intCount + 1
                    End If
                Next j1

                For i As Integer = 0 To gVerifycnt(PIdx) - 1

                    If Trim(gVerify(PIdx).gVerifyDt(i).Kind) = strKind Then

                        If gVerify(PIdx).gVerifyDt(i).Spd = (SIdx + 1).ToString Then

                            For j As Integer = 0 To intCount - 1
                                If gVerify(PIdx).gVerifyDt(i).Job = intJobList(j).ToString Then

                                    ' Left column of the job; for example job 3 maps to column 7.
                                    Dim intStartCol As Integer = 3 + (intJobList(j) - 1) * 2
                                    Dim intStartRow As Integer = CInt(Val(gVerify(PIdx).gVerifyDt(i).Row))
                                    If intStartRow >= 0 Then
                                        If intStartRow = rowName.Step1 Then
                                            ' For a step entry the real row is 11 plus the number
                                            ' in characters 4 and 5 of Set1; for example, a number
                                            ' of 1 gives row 12, the first step row.
                                            intStartRow = CInt(11 + Val(Trim(gVerify(PIdx).gVerifyDt(i).Set1).Substring(4, 2)))

                                            ' A target text starting with "CHANNEL" marks the
                                            ' program cell; anything else marks the count cell.
                                            If gVerify(PIdx).gVerifyDt(i).ToDt.Substring(0, 7) = "CHANNEL" Then
                                                Me.FpSpread_Sheet1.Cells(intStartRow, intStartCol).BackColor = Color.Yellow
                                            Else
                                                Me.FpSpread_Sheet1.Cells(intStartRow, intStartCol + 1).BackColor = Color.Yellow
                                            End If
                                        Else
                                            Me.FpSpread_Sheet1.Cells(intStartRow, intStartCol).BackColor = Color.Yellow
                                            Me.FpSpread_Sheet1.Cells(intStartRow, intStartCol + 1).BackColor = Color.Yellow
                                        End If
                                    End If
                                End If
                            Next

                        End If
                    End If
                Next
            End If
        End If

        ' The baseline bold marking is applied to every used job only on first load; targetRow -1
        ' covers all rows.
        If iDispType = DispType.LoadForm Then
            For ch1 As Integer = 0 To 98
                If wkJobUse(ch1) = 1 Then
                    '  SPREAD表示色変更（変更あり）させる
                    DispChangeDataFont(-1, ch1)
                End If
            Next ch1
        End If

        ' From here on, user edits are handled by CellChanged.
        blProcessingFlag = False

        FpSpread.ResumeLayout(True)


    End Sub
    ''' <summary>
    ''' Prepares the column pair of job toCol: it copies combo styles, spans and header row styles
    ''' from job fromCol unless the target is job 0 or the source itself. It always makes the pair
    ''' visible with the source's widths.
    ''' </summary>
    Private Sub setSheetStyleCopy(ByVal toCol As Integer, Optional ByVal fromCol As Integer = 0)
        Dim fromColData As Integer
        Dim toColData As Integer

        fromColData = 3 + fromCol * 2
        toColData = 3 + toCol * 2

        ' Job 0's columns already carry their styles, and a job copied onto itself needs no
        ' restyling.
        If toCol <> 0 AndAlso fromCol <> toCol Then

            Dim stInfoCount As StyleInfo
            Dim stInfoProgram As StyleInfo
            stInfoCount = FpSpread.NamedStyles.Find("StyleComboCount")
            stInfoProgram = FpSpread.NamedStyles.Find("StyleComboProgram")

            ' Row -1 applies the named combo style to the whole column.
            spdStyleModel.SetDirectInfo(-1, toColData, stInfoProgram)

            spdStyleModel.SetDirectInfo(-1, toColData + 1, stInfoCount)

            ' Any exception from copying the spans is swallowed, so the rest of the styling still
            ' runs.
            Try
                spdSpanModel.CopyColumns(fromColData, toColData, 2)
            Catch ex As Exception

            End Try

            ' The header rows get the cached normal styles, so a newly shown job starts without
            ' bold marking.
            spdStyleModel.SetDirectInfo(rowName.CopyBotton, toColData, styleNormal(rowName.CopyBotton))
            spdStyleModel.SetDirectInfo(rowName.JOBNo, toColData, styleNormal(rowName.JOBNo))
            spdStyleModel.SetDirectInfo(rowName.JOBName, toColData, styleNormal(rowName.JOBName))
            spdStyleModel.SetDirectInfo(rowName.StartTime, toColData, styleNormal(rowName.StartTime))
            spdStyleModel.SetDirectInfo(rowName.EndTime, toColData, styleNormal(rowName.EndTime))
            spdStyleModel.SetDirectInfo(rowName.CountType, toColData, styleNormal(rowName.CountType))
            spdStyleModel.SetDirectInfo(rowName.LineCtrl, toColData, styleNormal(rowName.LineCtrl))
            spdStyleModel.SetDirectInfo(rowName.Repeat, toColData, styleNormal(rowName.Repeat))
            spdStyleModel.SetDirectInfo(rowName.Loosening, toColData, styleNormal(rowName.Loosening))
            spdStyleModel.SetDirectInfo(rowName.Continue_, toColData, styleNormal(rowName.Continue_))
            spdStyleModel.SetDirectInfo(rowName.ToolLock, toColData, styleNormal(rowName.ToolLock))

        End If

        ' Widths come from the source pair, which is job 0 by default.
        spdAxisModelCol.SetVisible(toColData, True)
        spdAxisModelCol.SetVisible(toColData + 1, True)

        spdAxisModelCol.SetSize(toColData, spdAxisModelCol.GetSize(fromColData))
        spdAxisModelCol.SetSize(toColData + 1, spdAxisModelCol.GetSize(fromColData + 1))

    End Sub

    ''' <summary>
    ''' Bolds each cell of job idx whose sheet value differs from JobParaPrev and sets the others
    ''' back to normal. When targetRow is zero or more, only that row is restyled; when it is -1,
    ''' every row is restyled.
    ''' </summary>
    Private Sub DispChangeDataFont(ByVal targetRow As Integer, ByVal idx As Integer)

        FpSpread.SuspendLayout()

        Dim wkData As Integer

        ' Each header row is compared with its baseline field, and a mismatch selects the bold
        ' style.
        ChangeFontStyle(targetRow, 3 + idx * 2, rowName.JOBNo, IIf(spdDataModel.GetValue(rowName.JOBNo, 3 + idx * 2) = JobParaPrev.Job(idx).No, False, True))
        ChangeFontStyle(targetRow, 3 + idx * 2, rowName.JOBName, IIf(spdDataModel.GetValue(rowName.JOBName, 3 + idx * 2) = JobParaPrev.Job(idx).JOB01_JOB_NAME, False, True))
        ChangeFontStyle(targetRow, 3 + idx * 2, rowName.StartTime, IIf(spdDataModel.GetValue(rowName.StartTime, 3 + idx * 2) = JobParaPrev.Job(idx).JOB01_START_WAIT_TIME, False, True))
        ChangeFontStyle(targetRow, 3 + idx * 2, rowName.EndTime, IIf(spdDataModel.GetValue(rowName.EndTime, 3 + idx * 2) = JobParaPrev.Job(idx).JOB01_JOB_END_TIME, False, True))
        ChangeFontStyle(targetRow, 3 + idx * 2, rowName.CountType, IIf(spdDataModel.GetValue(rowName.CountType, 3 + idx * 2) = JobParaPrev.Job(idx).JOB01_COUNT_METHOD, False, True))
        ChangeFontStyle(targetRow, 3 + idx * 2, rowName.LineCtrl, IIf(spdDataModel.GetValue(rowName.LineCtrl, 3 + idx * 2) = JobParaPrev.Job(idx).JOB01_LINE_CONTROL_SELECT, False, True))
        ChangeFontStyle(targetRow, 3 + idx * 2, rowName.Repeat, IIf(spdDataModel.GetValue(rowName.Repeat, 3 + idx * 2) = JobParaPrev.Job(idx).JOB01_REPEAT_JOB, False, True))
        ChangeFontStyle(targetRow, 3 + idx * 2, rowName.Loosening, IIf(spdDataModel.GetValue(rowName.Loosening, 3 + idx * 2) = JobParaPrev.Job(idx).JOB01_TOOL_LOOSING, False, True))
        ChangeFontStyle(targetRow, 3 + idx * 2, rowName.Continue_, IIf(spdDataModel.GetValue(rowName.Continue_, 3 + idx * 2) = JobParaPrev.Job(idx).JOB01_STEP_CONTINUE, False, True))
        ChangeFontStyle(targetRow, 3 + idx * 2, rowName.ToolLock, IIf(spdDataModel.GetValue(rowName.ToolLock, 3 + idx * 2) = JobParaPrev.Job(idx).JOB01_TOOL_LOCKED, False, True))

        For gyou As Integer = 0 To 29
            Dim col As Integer
            col = 12 + gyou
            wkData = Integer.Parse(spdDataModel.GetValue(col, 3 + idx * 2))
            ' Step program cells are compared as integers, so a cell value and the stored byte
            ' value compare numerically.
            ChangeFontStyle(targetRow, 3 + idx * 2, col, IIf(Integer.Parse(spdDataModel.GetValue(col, 3 + idx * 2)) = Integer.Parse(JobParaPrev.Job(idx).JobStep(gyou).JOB01_STEP01_CH), False, True))

            ' Count cells use the dedicated count styles instead of the per-row cache.
            If Integer.Parse(spdDataModel.GetValue(col, 3 + idx * 2 + 1)) = Integer.Parse(JobParaPrev.Job(idx).JobStep(gyou).JOB01_STEP01_BATCH_SIZE) Then
                ChangeFontStyle(targetRow, 3 + idx * 2 + 1, col, False, styleNormal_Count)
            Else
                ChangeFontStyle(targetRow, 3 + idx * 2 + 1, col, True, styleBold_Count)
            End If

        Next gyou
        FpSpread.ResumeLayout(True)
    End Sub

    ''' <summary>
    ''' Sets the normal or bold style of the given row, or wkStyleInfo when one is passed, on cell
    ''' (row, col), but only when row equals targetRow or targetRow is negative.
    ''' </summary>
    Private Sub ChangeFontStyle(ByVal targetRow As Integer, ByVal col As Integer, ByVal row As Integer, ByVal bBold As Boolean, Optional ByVal wkStyleInfo As StyleInfo = Nothing)

        If targetRow = row Or targetRow < 0 Then
            If wkStyleInfo Is Nothing Then
                If bBold Then
                    spdStyleModel.SetDirectInfo(row, col, styleBold(row))
                Else
                    spdStyleModel.SetDirectInfo(row, col, styleNormal(row))
                End If
            Else
                spdStyleModel.SetDirectInfo(row, col, wkStyleInfo)
            End If

        End If

    End Sub

    ''' <summary>
    ''' Reloads the baseline from the spindle's JobParaPrev and redoes the bold marking of every
    ''' used job, leaving the sheet values unchanged.
    ''' </summary>
    Public Sub ReDrawAfterUpload()
        blProcessingFlag = True

        JobParaPrev.Init()
        For ch1 As Integer = 0 To 98
            JobParaPrev.Job(ch1).Update = GL_System.Project(PIdx).Spindle(SIdx).JobParaPrev.Job(ch1).Update
            JobParaPrev.Job(ch1).No = GL_System.Project(PIdx).Spindle(SIdx).JobParaPrev.Job(ch1).No
            JobParaPrev.Job(ch1).JOB01_JOB_NAME = GL_System.Project(PIdx).Spindle(SIdx).JobParaPrev.Job(ch1).JOB01_JOB_NAME
            JobParaPrev.Job(ch1).JOB01_START_WAIT_TIME = GL_System.Project(PIdx).Spindle(SIdx).JobParaPrev.Job(ch1).JOB01_START_WAIT_TIME
            JobParaPrev.Job(ch1).JOB01_JOB_END_TIME = GL_System.Project(PIdx).Spindle(SIdx).JobParaPrev.Job(ch1).JOB01_JOB_END_TIME
            JobParaPrev.Job(ch1).JOB01_COUNT_METHOD = GL_System.Project(PIdx).Spindle(SIdx).JobParaPrev.Job(ch1).JOB01_COUNT_METHOD
            JobParaPrev.Job(ch1).JOB01_LINE_CONTROL_SELECT = GL_System.Project(PIdx).Spindle(SIdx).JobParaPrev.Job(ch1).JOB01_LINE_CONTROL_SELECT
            JobParaPrev.Job(ch1).JOB01_REPEAT_JOB = GL_System.Project(PIdx).Spindle(SIdx).JobParaPrev.Job(ch1).JOB01_REPEAT_JOB
            JobParaPrev.Job(ch1).JOB01_TOOL_LOOSING = GL_System.Project(PIdx).Spindle(SIdx).JobParaPrev.Job(ch1).JOB01_TOOL_LOOSING
            JobParaPrev.Job(ch1).JOB01_STEP_CONTINUE = GL_System.Project(PIdx).Spindle(SIdx).JobParaPrev.Job(ch1).JOB01_STEP_CONTINUE
            JobParaPrev.Job(ch1).JOB01_TOOL_LOCKED = GL_System.Project(PIdx).Spindle(SIdx).JobParaPrev.Job(ch1).JOB01_TOOL_LOCKED
            For gyou As Integer = 0 To 29
                JobParaPrev.Job(ch1).JobStep(gyou).JOB01_STEP01_CH = GL_System.Project(PIdx).Spindle(SIdx).JobParaPrev.Job(ch1).JobStep(gyou).JOB01_STEP01_CH
                JobParaPrev.Job(ch1).JobStep(gyou).JOB01_STEP01_BATCH_SIZE = GL_System.Project(PIdx).Spindle(SIdx).JobParaPrev.Job(ch1).JobStep(gyou).JOB01_STEP01_BATCH_SIZE
            Next gyou
        Next ch1

        For ch1 As Integer = 0 To 98
            If wkJobUse(ch1) = 1 Then
                '  SPREAD表示色変更（変更あり）させる
                DispChangeDataFont(-1, ch1)
            End If
        Next ch1

        blProcessingFlag = False
    End Sub

    ''' <summary>
    ''' Activates the owning form when the grid gets focus.
    ''' </summary>
    Private Sub FpSpread_Enter(sender As Object, e As EventArgs) Handles FpSpread.Enter
        FpSpread.FindForm().Activate()
    End Sub
End Class
