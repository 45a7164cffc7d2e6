' Edits the trace job parameters of one spindle, chosen by PIdx and SIdx, for up to 99 jobs of 63
' steps each. The job-level fields sit in text boxes and combos, and the steps sit in a
' spreadsheet with one row per step. LoadForm copies the spindle's TraceJobPara and TraceJobUse
' into working copies and keeps JobParaPrev as the baseline that DispChangeDataFont compares
' against to draw edited values in bold. Before switching jobs, copying or adding/deleting jobs,
' the visible job is read back with jobparaGet, and jobDisp then refills the sheet;
' OK_Button_Click writes the working data back to the spindle. Teaching runs on a background
' thread that TeachingStart starts and TeachingMoniTimer polls through shared fields such as
' threadTeachSts and TeachJobStepNo, and TeachingStop joins that thread before it closes the port.
Imports System.Threading
Imports Hnr2K
Imports ZenvaLia.MdlCommon
Imports ZenvaLia.MdlHNRCommon
Imports ZenvaLia.MdlHNRHeader
Imports FarPoint.Win.Spread

Public Class frmTraceJobParameterSetup
    ''' <summary>
    ''' Selects which field DispChangeDataFont re-evaluates: JobNo through PosMon are the panel
    ''' controls, Steps is the sheet rows, and All (-1) covers every one of them.
    ''' </summary>
    Private Enum enmDataIdx
        JobNo = 0
        JobName
        Sequence
        StartTime
        EndTime
        CntMethod
        LineCtrl
        Repeat
        Loosing
        ToolLock
        EndPosition
        PosMon
        Steps
        All = -1

    End Enum
    ''' <summary>
    ''' Sheet column of the step's channel combo. The step label sits two columns to its left, the
    ''' teach button one column to its left, and the five value columns follow it (columns 4 to 8).
    ''' </summary>
    Private Const SHEET_ST_COL As Integer = 3
    ''' <summary>
    ''' Row of step 1. Row 0 holds the all-steps teaching check box, so step index n is on row n +
    ''' 1.
    ''' </summary>
    Private Const TOP_STEP_ROW As Integer = 1
    ''' <summary>
    ''' Width of a step's block counted from the channel column: channel, tolerance 1, tolerance 2,
    ''' X, Y and Z.
    ''' </summary>
    Private Const COL_PER_JOB As Integer = 6
    ''' <summary>
    ''' Applied to sheet columns 3 through 8 in sheetPSet.
    ''' </summary>
    Private Const PARAM_COL_WIDTH As Integer = 95

    ''' <summary>
    ''' Project and spindle indexes into GL_System; nearly every method reads them, so they must be
    ''' set before LoadForm runs.
    ''' </summary>
    Public PIdx As Integer
    Public SIdx As Integer
    Dim hd() As String
    Dim hd2() As String
    Dim hd3() As String
    Dim hd4() As String
    Dim hd5() As String
    ''' <summary>
    ''' Working in-use flags per job index, 1 meaning the job exists. The array has 100 elements but
    ''' the loops only cover indexes 0 to 98. LoadForm and OK_Button_Click exchange it with the
    ''' spindle only through clones.
    ''' </summary>
    Dim wkJobUse(99) As Integer
    ''' <summary>
    ''' One-based number of the job on screen; 0 means none, which makes every derived JobIdx -1.
    ''' </summary>
    Dim wkSelectJobNo As Integer
    ''' <summary>
    ''' Set by user edits. It makes FormClosing ask for confirmation and is cleared once OK has
    ''' written the data back.
    ''' </summary>
    Dim chgMsgOn As Boolean
    ''' <summary>
    ''' Working copy of all jobs that the form edits; it reaches the spindle only in
    ''' OK_Button_Click.
    ''' </summary>
    Dim wkJobPara As STR_TRACEJOBPARA
    ''' <summary>
    ''' Snapshot of the job being taught, filled in TeachingStart. The timer and TeachingStop show
    ''' its X/Y/Z positions.
    ''' </summary>
    Dim wkTeachingJobPara As STR_TRACEJOBPARA
    ''' <summary>
    ''' Element 30 is the prefix of checkNumCheck's out-of-range message.
    ''' </summary>
    Dim lgKensaErrMsg(41) As String
    ''' <summary>
    ''' TeachJobNo is the one-based job being taught, TeachJobStepNo the one-based step reported
    ''' during teaching, and TeachJobStepNoView the step currently highlighted (0 = none).
    ''' </summary>
    Dim TeachJobNo As Integer
    Dim TeachJobStepNo As Integer
    Dim TeachJobStepNoView As Integer
    ''' <summary>
    ''' True when teaching started in all-steps mode. The timer uses it to enable the end-teaching
    ''' button.
    ''' </summary>
    Dim bTeachJobContinue As Boolean
    ''' <summary>
    ''' Colors of sheet columns 1 to 8 of the highlighted row, saved by TeachingJobStepSetDisp at
    ''' indexes 0 to 7 and restored in the same order.
    ''' </summary>
    Dim PreTeachColorF(8) As System.Drawing.Color
    Dim PreTeachColorB(8) As System.Drawing.Color
    ''' <summary>
    ''' Baseline job data for the bold change marking and for CheckStepParamUpdate.
    ''' </summary>
    Dim JobParaPrev As STR_TRACEJOBPARA
    ''' <summary>
    ''' True while the form fills controls itself, so the change handlers do not count those fills
    ''' as user edits.
    ''' </summary>
    Dim bInitial As Boolean
    ''' <summary>
    ''' Together with bInitial, these make the job-combo and cell-change handlers skip their work;
    ''' bJobCopy stays True while btnCopy_Click applies a copy.
    ''' </summary>
    Dim bUseJobChange As Boolean
    Dim bJobCopy As Boolean
    ''' <summary>
    ''' True from a successful thread start until TeachingStop. While it is set, a teach button
    ''' cancels instead of starting, and FormClosed stops teaching.
    ''' </summary>
    Dim bTeaching As Boolean
    ''' <summary>
    ''' bTeachingCancel is set by a teach button clicked during teaching and makes the timer stop.
    ''' bTeachingEnd is set by the end button and keeps that button disabled.
    ''' </summary>
    Dim bTeachingCancel As Boolean
    Dim bTeachingEnd As Boolean
    Dim bTeachStepComp As Boolean
    Dim _fm As clsFormOption
    ''' <summary>
    ''' Data and style models of the sheet, used for value reads and writes and for composite style
    ''' lookups.
    ''' </summary>
    Dim spdDataModelSheet As FarPoint.Win.Spread.Model.DefaultSheetDataModel
    Dim spdStyleModelSheet As FarPoint.Win.Spread.Model.DefaultSheetStyleModel

    Public Sub New()
        ' この呼び出しはデザイナーで必要です。
        InitializeComponent()
        ' The Load handler is attached here, after InitializeComponent has created the controls.
        AddHandler Me.Load, AddressOf frmTraceJobParameterSetup_Load
    End Sub

    ''' <summary>
    ''' Rebuilds the job combo with one "number@name" entry for each in-use job from index 0 to 98,
    ''' then reselects wkSelectJobNo or falls back to the first entry. The SelectedIndexChanged
    ''' handler is detached during the rebuild so that clearing and reselecting do not refill the
    ''' sheet. wkSelectJobNo ends as 0 when no job is in use.
    ''' </summary>
    Private Sub UpdateJobSelectComboList(ByRef Job As MdlHNRHeader.STR_TRACEJOBPARA, ByVal use() As Integer)
        Dim intCmbNo As Integer
        Dim iH, iI As Integer
        RemoveHandler comboSelectJOBNo.SelectedIndexChanged, AddressOf comboSelectJOBNo_SelectedIndexChanged
        comboSelectJOBNo.Items.Clear()

        For iH = 0 To 98
            If use(iH) = 1 Then
                ' GetJobSelectComboValue and the loop below parse the number before "@", so the
                ' entry format and the separator must stay as they are.
                comboSelectJOBNo.Items.Add(Job.Job(iH).No.ToString & "@" & Job.Job(iH).JOB01_JOB_NAME)
            End If
        Next
        intCmbNo = 0

        For iH = 0 To comboSelectJOBNo.Items.Count - 1
            iI = comboSelectJOBNo.Items(iH).ToString.IndexOf("@")
            ' Matches on the numeric prefix; for example, an entry starting "12@" is selected when
            ' wkSelectJobNo is 12.
            If CInt(comboSelectJOBNo.Items(iH).ToString.Substring(0, iI)) = wkSelectJobNo Then
                comboSelectJOBNo.SelectedIndex = iH
                intCmbNo = wkSelectJobNo
                Exit For
            End If
        Next
        ' If the previous job is no longer listed, or none was selected, take the first entry and
        ' read its number back.
        If intCmbNo = 0 And comboSelectJOBNo.Items.Count > 0 Then
            comboSelectJOBNo.SelectedIndex = 0
            intCmbNo = GetJobSelectComboValue()
        End If
        AddHandler comboSelectJOBNo.SelectedIndexChanged, AddressOf comboSelectJOBNo_SelectedIndexChanged
        wkSelectJobNo = intCmbNo
    End Sub

    ''' <summary>
    ''' Highlights the row of the step being taught. It scrolls the row into view, turns its teach
    ''' button into the cancel button and repaints the other cells red on black. Each cell's
    ''' previous colors are saved by column position so TeachingJobStepReleaseDisp can restore them.
    ''' </summary>
    Private Sub TeachingJobStepSetDisp(ByVal JobIdx As Integer, ByVal StepIdx As Integer)
        Dim COL_Step As Integer
        Dim col As Integer
        Dim wRow As Integer
        Dim iRow As Integer
        Dim iCol As Integer
        Dim i_Cnt As Integer
        Dim typ As FarPoint.Win.Spread.CellType.ButtonCellType
        Dim styStep As FarPoint.Win.Spread.StyleInfo

        ' Step index 4, for example, is row 5.
        wRow = TOP_STEP_ROW + StepIdx
        COL_Step = 3
        FpSpread1.SuspendLayout()

        With FpSpread1
            If Not .IsCellInView(0, 0, wRow, COL_Step) Then
                ' Moves the top row by how far the target lies below the last visible row, clamped
                ' so the view neither starts above row 0 nor runs past the last row. For example,
                ' with rows 10 to 29 visible and target 40, the new top is 10 + (40 - 29) = 21,
                ' which makes row 40 the last visible row. A target above the view gives a
                ' negative value, which is clamped to 0.
                iRow = .GetViewportTopRow(0) + (wRow - .GetViewportBottomRow(0))
                If iRow < 0 Then
                    iRow = 0
                ElseIf iRow > FpSpread1_Sheet1.RowCount - 1 - (.GetViewportBottomRow(0) - .GetViewportTopRow(0)) Then
                    iRow = FpSpread1_Sheet1.RowCount - 1 - (.GetViewportBottomRow(0) - .GetViewportTopRow(0))
                End If
                ' Scrolls horizontally so the channel column is the first column shown.
                .SetViewportLeftColumn(0, COL_Step)
                .SetViewportTopRow(0, iRow)
            End If
        End With

        With FpSpread1_Sheet1
            i_Cnt = 0
            ' Walks sheet columns 1 to 8. Because COL_Step equals SHEET_ST_COL, both branches give
            ' col = iCol, and i_Cnt indexes the saved colors 0 to 7.
            For iCol = 1 To 9 - 1
                If iCol < SHEET_ST_COL Then
                    col = iCol
                Else
                    col = COL_Step + iCol - SHEET_ST_COL
                End If

                ' The column-level style (row -1) decides the branch, not the style of this row's
                ' own cell.
                styStep = spdStyleModelSheet.GetCompositeInfo(-1, col, -1, Nothing)

                If TypeOf styStep.CellType Is FarPoint.Win.Spread.CellType.ButtonCellType Then
                    PreTeachColorF(i_Cnt) = .Cells(wRow, col).ForeColor
                    PreTeachColorB(i_Cnt) = .Cells(wRow, col).BackColor

                    ' The ButtonCancel named style's button object gets the cancel caption and is
                    ' then applied to this cell by name, so the caption change shows wherever that
                    ' style is used.
                    styStep = FpSpread1.NamedStyles.Find("ButtonCancel")
                    typ = CType(styStep.CellType, FarPoint.Win.Spread.CellType.ButtonCellType)

                    typ.Text = hd4(1)
                    ' Keeps the button focusable so a second click reaches FpSpread_ButtonClicked,
                    ' which then sets bTeachingCancel.
                    .Cells(wRow, 2).CanFocus = True
                    spdStyleModelSheet.SetDirectName(wRow, col, "ButtonCancel")
                Else
                    PreTeachColorF(i_Cnt) = .Cells(wRow, col).ForeColor
                    PreTeachColorB(i_Cnt) = .Cells(wRow, col).BackColor
                    styStep.ForeColor = Color.Red
                    styStep.BackColor = Color.Black
                    ' Number-typed columns keep their style. Their colors are still saved above so
                    ' the color indexes stay aligned with the columns.
                    If TypeOf styStep.CellType Is FarPoint.Win.Spread.CellType.NumberCellType Then
                    Else
                        spdStyleModelSheet.SetDirectInfo(wRow, col, styStep)
                    End If
                End If
                i_Cnt += 1
            Next
            ' The label column switches to the teaching caption hd3(1); ReleaseDisp sets it back
            ' to hd3(0).
            .SetValue(wRow, SHEET_ST_COL - 2, (StepIdx + 1).ToString & " " & hd3(1))

            FpSpread1.ResumeLayout(True)
        End With
        ' Paints right away, since this runs inside a timer tick and not from user input.
        System.Windows.Forms.Application.DoEvents()
    End Sub

    ''' <summary>
    ''' Undoes TeachingJobStepSetDisp for one row. It restores the idle label and button caption,
    ''' makes the button unfocusable, and reapplies the saved colors in the same column order. The
    ''' colors come from PreTeachColorF/B, so SetDisp must have run on this row first.
    ''' </summary>
    Private Sub TeachingJobStepReleaseDisp(ByVal JobIdx As Integer, ByVal StepIdx As Integer)
        Dim RowIdx As Integer
        Dim COL_Step As Integer
        Dim col As Integer
        Dim iCol As Integer
        Dim i_Cnt As Integer
        Dim typ As FarPoint.Win.Spread.CellType.ButtonCellType
        Dim styStep As FarPoint.Win.Spread.StyleInfo

        RowIdx = TOP_STEP_ROW + StepIdx
        COL_Step = 3
        With FpSpread1_Sheet1
            FpSpread1.SuspendLayout()
            .SetValue(RowIdx, SHEET_ST_COL - 2, (StepIdx + 1).ToString & " " & hd3(0))
            .SetValue(RowIdx, SHEET_ST_COL - 1, hd4(0))
            .Cells(RowIdx, SHEET_ST_COL - 1).CanFocus = False
            i_Cnt = 0
            For iCol = 1 To 9 - 1
                If iCol < SHEET_ST_COL Then
                    col = iCol
                Else
                    col = COL_Step + iCol - SHEET_ST_COL

                End If
                styStep = spdStyleModelSheet.GetCompositeInfo(-1, col, -1, Nothing)
                ' Unlike SetDisp, this branch tests the row's own cell type; the button cell gets
                ' a direct style, which replaces the ButtonCancel name.
                If TypeOf .Cells(RowIdx, col).CellType Is FarPoint.Win.Spread.CellType.ButtonCellType Then
                    styStep.ForeColor = PreTeachColorF(i_Cnt)
                    styStep.BackColor = PreTeachColorB(i_Cnt)
                    typ = CType(styStep.CellType, FarPoint.Win.Spread.CellType.ButtonCellType)

                    ' Sets the idle caption on the column style's button object before the style
                    ' is stored on the cell.
                    typ.Text = hd4(0)
                    spdStyleModelSheet.SetDirectInfo(RowIdx, col, styStep)
                Else
                    styStep.ForeColor = PreTeachColorF(i_Cnt)
                    styStep.BackColor = PreTeachColorB(i_Cnt)
                    If TypeOf styStep.CellType Is FarPoint.Win.Spread.CellType.NumberCellType Then
                    Else
                        spdStyleModelSheet.SetDirectInfo(RowIdx, col, styStep)
                    End If
                End If
                i_Cnt += 1
                System.Windows.Forms.Application.DoEvents()
            Next
            FpSpread1.ResumeLayout(True)
            System.Windows.Forms.Application.DoEvents()
        End With

    End Sub

    ''' <summary>
    ''' Writes one step's taught X/Y/Z from JobPrm into sheet columns 6 to 8 (COL_Step + 3 to 5),
    ''' unlocks that row's teach button, and re-marks the row's changed values in bold. A StepIdx
    ''' outside 0 to 62 writes nothing, but layout is resumed either way.
    ''' </summary>
    Private Sub TeachingJobStepDataDisp(ByRef JobPrm As MdlHNRHeader.STR_TRACEJOBPARA, ByVal JobIdx As Integer, ByVal StepIdx As Integer)

        Dim COL_Step As Integer
        Dim wRow As Integer
        COL_Step = 3
        wRow = TOP_STEP_ROW + StepIdx
        With FpSpread1_Sheet1
            FpSpread1.SuspendLayout()

            ' Only 63 steps exist, so this range guard keeps the row and array index inside the
            ' sheet and the job's step array.
            If StepIdx >= 0 And StepIdx < 63 Then
                .SetValue(wRow, COL_Step + 3, JobPrm.Job(JobIdx).JobStep(StepIdx).JOB01_STEP01_XPOS)
                .SetValue(wRow, COL_Step + 4, JobPrm.Job(JobIdx).JobStep(StepIdx).JOB01_STEP01_YPOS)
                .SetValue(wRow, COL_Step + 5, JobPrm.Job(JobIdx).JobStep(StepIdx).JOB01_STEP01_ZPOS)
                .Cells(TOP_STEP_ROW + StepIdx, 2).Locked = False
                .Cells(TOP_STEP_ROW + StepIdx, 2).CanFocus = True

                DispChangeDataFont(enmDataIdx.Steps, JobIdx, wRow)
            End If
            FpSpread1.ResumeLayout(True)
            System.Windows.Forms.Application.DoEvents()
        End With
    End Sub

    ''' <summary>
    ''' Copies one step's taught X/Y/Z into both baselines, the form's JobParaPrev and the spindle's
    ''' TraceJobParaPrev, so those positions no longer count as changed. A StepIdx out of range is
    ''' ignored.
    ''' </summary>
    Private Sub TeachingJobStepDataEntry(ByRef JobPrm As MdlHNRHeader.STR_TRACEJOBPARA, ByVal JobIdx As Integer, ByVal StepIdx As Integer)
        Dim COL_Step As Integer
        Dim wRow As Integer
        COL_Step = 3
        wRow = TOP_STEP_ROW + StepIdx

        If StepIdx >= 0 And StepIdx < 63 Then
            JobParaPrev.Job(JobIdx).JobStep(StepIdx).JOB01_STEP01_XPOS = JobPrm.Job(JobIdx).JobStep(StepIdx).JOB01_STEP01_XPOS
            JobParaPrev.Job(JobIdx).JobStep(StepIdx).JOB01_STEP01_YPOS = JobPrm.Job(JobIdx).JobStep(StepIdx).JOB01_STEP01_YPOS
            JobParaPrev.Job(JobIdx).JobStep(StepIdx).JOB01_STEP01_ZPOS = JobPrm.Job(JobIdx).JobStep(StepIdx).JOB01_STEP01_ZPOS

            GL_System.Project(PIdx).Spindle(SIdx).TraceJobParaPrev.Job(JobIdx).JobStep(StepIdx).JOB01_STEP01_XPOS = JobPrm.Job(JobIdx).JobStep(StepIdx).JOB01_STEP01_XPOS
            GL_System.Project(PIdx).Spindle(SIdx).TraceJobParaPrev.Job(JobIdx).JobStep(StepIdx).JOB01_STEP01_YPOS = JobPrm.Job(JobIdx).JobStep(StepIdx).JOB01_STEP01_YPOS
            GL_System.Project(PIdx).Spindle(SIdx).TraceJobParaPrev.Job(JobIdx).JobStep(StepIdx).JOB01_STEP01_ZPOS = JobPrm.Job(JobIdx).JobStep(StepIdx).JOB01_STEP01_ZPOS
        End If

    End Sub


    ''' <summary>
    ''' Sets one step's X/Y/Z to the string "0" in JobParaPrev and in the spindle's
    ''' TraceJobParaPrev. The JobPrm argument is not written. A StepIdx outside 0 to 62 is ignored.
    ''' </summary>
    Private Sub TeachingJobStepDataReset(ByRef JobPrm As MdlHNRHeader.STR_TRACEJOBPARA, ByVal JobIdx As Integer, ByVal StepIdx As Integer)
        Dim COL_Step As Integer
        Dim wRow As Integer
        COL_Step = 3
        wRow = TOP_STEP_ROW + StepIdx
        If StepIdx >= 0 And StepIdx < 63 Then
            JobParaPrev.Job(JobIdx).JobStep(StepIdx).JOB01_STEP01_XPOS = "0"
            JobParaPrev.Job(JobIdx).JobStep(StepIdx).JOB01_STEP01_YPOS = "0"
            JobParaPrev.Job(JobIdx).JobStep(StepIdx).JOB01_STEP01_ZPOS = "0"

            GL_System.Project(PIdx).Spindle(SIdx).TraceJobParaPrev.Job(JobIdx).JobStep(StepIdx).JOB01_STEP01_XPOS = "0"
            GL_System.Project(PIdx).Spindle(SIdx).TraceJobParaPrev.Job(JobIdx).JobStep(StepIdx).JOB01_STEP01_YPOS = "0"
            GL_System.Project(PIdx).Spindle(SIdx).TraceJobParaPrev.Job(JobIdx).JobStep(StepIdx).JOB01_STEP01_ZPOS = "0"
        End If
    End Sub

    ''' <summary>
    ''' Starts teaching job JobNo (one-based) from StartStepNo, where 0 means all steps. It disables
    ''' the editing controls, locks the teach and channel cells, and snapshots the job's current
    ''' panel and sheet values into wkTeachingJobPara. If the control port opens, it starts the
    ''' teaching thread and lets TeachingMoniTimer poll it; otherwise TeachingStop undoes the setup
    ''' at once.
    ''' </summary>
    Private Sub TeachingStart(ByVal JobNo As Integer, ByVal StartStepNo As Integer)
        Dim StartCell As Integer

        Me.Cursor = Cursors.WaitCursor
        FpSpread1.Cursor = Cursors.WaitCursor

        bTeachingCancel = False
        bTeachingEnd = False
        bTeachStepComp = False
        ButtonContTeachingEnd.Visible = True
        ' The caller passes the clicked row as StartStepNo, so TOP_STEP_ROW + StartStepNo - 1 is
        ' that same row; for example, a click on row 5 activates row 5.
        If StartStepNo = 0 Then
            StartCell = TOP_STEP_ROW
        Else
            StartCell = TOP_STEP_ROW + StartStepNo - 1
        End If
        FpSpread1_Sheet1.SetActiveCell(StartCell, SHEET_ST_COL)

        OK_Button.Enabled = False
        Cancel_Button.Enabled = False
        btnJobAddAndDel.Enabled = False
        comboSelectJOBNo.Enabled = False

        Dim iRow As Integer
        ' Locks the teach-button column on every row and the channel column from row 2 down;
        ' TeachingStop unlocks the same cells.
        For iRow = 0 To FpSpread1_Sheet1.Rows.Count - 1
            FpSpread1_Sheet1.Cells(iRow, 2).Locked = True
            If iRow > 1 Then
                FpSpread1_Sheet1.Cells(iRow, 3).Locked = True
            End If
        Next


        ' A single-step start leaves bTeachJobContinue False, so the timer keeps the end button
        ' disabled. An all-steps start sets it True.
        If StartStepNo > 0 Then
            TeachJobStepNo = StartStepNo
            bTeachJobContinue = False
        Else
            TeachJobStepNo = 0
            bTeachJobContinue = True
        End If
        TeachJobNo = JobNo

        TeachJobStepNoView = 0

        ' Clears the snapshot, then fills the taught job's slot from the visible controls through
        ' jobparaGet, which compares against the cleared data.
        wkTeachingJobPara.Init()
        jobparaGet(wkTeachingJobPara.Job(TeachJobNo - 1), TeachJobNo - 1)
        '制御ポート設定
        If ProjectPortOpen(GL_System.Project(PIdx), 0, True) Then
            ' The abort request is cleared before a new thread is created, so a request left over
            ' from an earlier stop cannot reach it.
            threadTeachAbortReq = False
            threadTeachProc = New System.Threading.Thread(AddressOf ThreadTeachingProc)
            threadTeachProc.IsBackground = True
            threadTeachProc.Start()
            'スレッドが起動するまで待つ
            Do Until threadTeachProc.IsAlive
                System.Threading.Thread.Sleep(10)
            Loop
            TeachingMoniTimer.Interval = GL_StartIni.MONI_TEACH_TIME
            TeachingMoniTimer.Start()
            ' Set only after the thread is running, so FormClosed calls TeachingStop only for
            ' teaching that is actually active.
            bTeaching = True
        Else
            ' With nothing highlighted yet, this only restores the controls and closes the port.
            TeachingStop()
        End If

        FpSpread1.Cursor = Cursors.Default
        Me.Cursor = Cursors.Default

    End Sub

    ''' <summary>
    ''' Ends teaching in a fixed order. It hides the end button and stops the timer so no more ticks
    ''' run, sets the abort request, waits in Join for the thread to exit, and only then closes the
    ''' port. After that it writes back and releases the last highlighted step and restores the
    ''' controls and cell locks. Join has no timeout, so the UI thread stays blocked until the
    ''' thread exits.
    ''' </summary>
    Private Sub TeachingStop()
        Dim ActCell As Integer = 1 + 8
        Dim StCell As Integer = 1

        ButtonContTeachingEnd.Visible = False
        TeachingMoniTimer.Stop()
        If Not IsNothing(threadTeachProc) Then
            threadTeachAbortReq = True
            threadTeachProc.Join()

        End If
        threadTeachProc = Nothing
        ProjectPortClose(GL_System.Project(PIdx), 0, True)
        LabelMoniCol.StopBlink()

        ' If a step was highlighted, its taught positions are shown. The fasten-monitor assignment
        ' is made only when the final status is THREAD_TEACH_OK (0), and then the highlight is
        ' released.
        If TeachJobStepNoView > 0 Then
            TeachingJobStepDataDisp(wkTeachingJobPara, TeachJobNo - 1, TeachJobStepNoView - 1)
            If threadTeachSts = 0 Then
                AssignTraceFasteninigMonitor(TeachJobNo, TeachJobStepNoView)
            End If
            TeachingJobStepReleaseDisp(TeachJobNo - 1, TeachJobStepNoView - 1)
        End If
        OK_Button.Enabled = True
        Cancel_Button.Enabled = True
        btnJobAddAndDel.Enabled = True
        comboSelectJOBNo.Enabled = True

        Dim iRow As Integer
        ' Unlocks the same cells TeachingStart locked.
        For iRow = 0 To FpSpread1_Sheet1.Rows.Count - 1
            FpSpread1_Sheet1.Cells(iRow, 2).Locked = False
            If iRow > 1 Then
                FpSpread1_Sheet1.Cells(iRow, 3).Locked = False
            End If
        Next

        FpSpread1.ResumeLayout(True)
        bTeaching = False

    End Sub

    ''' <summary>
    ''' Disabled at once so a repeated click does nothing; the timer keeps it disabled while
    ''' bTeachingEnd is set.
    ''' </summary>
    Private Sub ButtonContTeachingEnd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonContTeachingEnd.Click
        ButtonContTeachingEnd.Enabled = False
        bTeachingEnd = True
    End Sub

    ''' <summary>
    ''' Maps a communication return code to a teaching status: 1 becomes THREAD_TEACH_OK, -1 becomes
    ''' THREAD_TEACH_FASTEN (-2), and any other code becomes THREAD_TEACH_COM_ERR. For example, code
    ''' 0 becomes -1.
    ''' </summary>
    Private Sub SetThreadSts(ByVal ErrCode As Integer)
        Select Case ErrCode
            Case 1
                threadTeachSts = THREAD_TEACH_OK
            Case -1
                threadTeachSts = THREAD_TEACH_FASTEN

            Case Else
                threadTeachSts = THREAD_TEACH_COM_ERR
        End Select
    End Sub

    ''' <summary>
    ''' Polls the teaching thread on the UI thread. The timer is disabled on entry and re-enabled
    ''' only at the very end, so ticks do not pile up while messages or DoEvents run. Any error
    ''' status shows its message and stops teaching. Otherwise the tick moves the highlight when the
    ''' reported step changes or the thread has ended, or refreshes the current step's positions.
    ''' </summary>
    Private Sub TeachingMoniTimer_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TeachingMoniTimer.Tick
        Dim iRet As Integer
        Dim bThreadExec As Boolean


        TeachingMoniTimer.Enabled = False
        ' Error statuses are checked first. Each one returns without re-enabling the timer,
        ' because TeachingStop has already stopped it.
        If threadTeachSts = THREAD_TEACH_COM_ERR Then
            'エラー
            iRet = PortError(0, GL_System.Project(PIdx).Spindle(SIdx).SysPara.S_PRM_CODE_ADDRESS, GL_System.Project(PIdx).Name)
            TeachingStop()
            Return
        End If

        If threadTeachSts = THREAD_TEACH_FASTEN Then
            gMsgOut(145, "")
            TeachingStop()
            Return
        End If


        If threadTeachSts = THREAD_TEACH_BUSY Then
            gMsgOut(147, "")
            TeachingStop()
            Return
        End If

        If threadTeachSts = THREAD_TEACH_TIMEOUT Then
            gMsgOut(157, "")
            TeachingStop()
            Return
        End If

        If threadTeachSts = THREAD_TEACH_UNMATCH Then
            gMsgOut(146, "")
            TeachingStop()
            Return
        End If

        If threadTeachSts = THREAD_TEACH_TRACEARM_INVALID Then
            gMsgOut(150, "")
            TeachingStop()
            Return
        End If

        ' The end button is usable only in all-steps mode and only before an end has been
        ' requested.
        If bTeachJobContinue And Not bTeachingEnd Then
            ButtonContTeachingEnd.Enabled = True
        Else
            ButtonContTeachingEnd.Enabled = False
        End If

        ' IsAlive is sampled once so that the step handling and the stop check below act on the
        ' same value.
        bThreadExec = threadTeachProc.IsAlive
        ' TeachJobStepNo is one-based; 0 (nothing reported yet) and values above 63 skip the
        ' display work.
        If TeachJobStepNo >= 1 And TeachJobStepNo <= 63 Then
            ' For example, with step 3 shown and step 4 reported, step 3 shows its positions, gets
            ' its monitor assignment and is released, and then step 4 is highlighted. If the
            ' thread ends while step 4 is both reported and shown, step 4 is finished the same way
            ' and not highlighted again.
            If TeachJobStepNo <> TeachJobStepNoView Or Not bThreadExec Then
                If TeachJobStepNoView > 0 Then
                    TeachingJobStepDataDisp(wkTeachingJobPara, TeachJobNo - 1, TeachJobStepNoView - 1)
                    AssignTraceFasteninigMonitor(TeachJobNo, TeachJobStepNoView)
                    TeachingJobStepReleaseDisp(TeachJobNo - 1, TeachJobStepNoView - 1)
                End If


                If TeachJobStepNo <> TeachJobStepNoView Then
                    TeachJobStepNoView = TeachJobStepNo
                    TeachingJobStepSetDisp(TeachJobNo - 1, TeachJobStepNoView - 1)

                End If
            Else
                ' Same step and the thread still running: the highlighted step's positions are
                ' redrawn from wkTeachingJobPara on every tick.
                TeachingJobStepDataDisp(wkTeachingJobPara, TeachJobNo - 1, TeachJobStepNoView - 1)
            End If
        End If

        ' Thread finished or cancel requested: stop, and return without re-enabling the timer.
        If (Not bThreadExec) Or bTeachingCancel Then
            TeachingStop()
            Return

        End If

        TeachingMoniTimer.Enabled = True
    End Sub

    ''' <summary>
    ''' Reads the spindle's system parameters over the port and returns -1 when the read fails
    ''' (retcd then holds the read result, which is not 1), 1 when TableSelect is non-zero, and 0
    ''' otherwise. The port is claimed with CheckPortBusy for the read and released right after it.
    ''' The monitor label's blink is paused around the claim and restarted before the read.
    ''' </summary>
    Private Function CheckTraceArmEnable(ByRef retcd As Integer) As Integer
        Dim mbSysPrm As New mbSysParam(GL_System.Project(PIdx).Spindle(0).pMbHnr, 1)
        'Pause表示追加 2014.03.05
        LabelMoniCol.PauseBlink()
        CheckPortBusy(GL_System.Project(PIdx), 0, "frmTraceJobParameterSetup" & SIdx.ToString("00"))
        LabelMoniCol.StartBlink()
        retcd = mbSysPrm.ReadSysParam(GL_System.Project(PIdx).Spindle(SIdx).SysPara.S_PRM_CODE_ADDRESS, GL_System.Project(PIdx).ControllerType, Nothing)
        ReleasePortBusy(GL_System.Project(PIdx), 0)

        If retcd <> 1 Then
            Return -1
        End If
        If mbSysPrm.Item().TableSelect <> 0 Then
            Return 1
        End If
        Return 0
    End Function


    ''' <summary>
    ''' Reads job TeachJobNo's parameters from the controller under the same port claim as
    ''' CheckTraceArmEnable. It returns -1 and writes a log entry when the read fails, and 1
    ''' otherwise.
    ''' </summary>
    Private Function CompareJobStepData(ByRef TeachingJob As MdlHNRHeader.STR_TRACEJOB, ByRef retcd As Integer) As Integer

        Dim CmpRet As Boolean = True

        Dim mbTraceJob As New mbTraceJobParam(GL_System.Project(PIdx).Spindle(0).pMbHnr, 1)

        'Pause表示追加 2014.03.05
        LabelMoniCol.PauseBlink()
        CheckPortBusy(GL_System.Project(PIdx), 0, "frmTraceJobParameterSetup" & SIdx.ToString("00"))
        LabelMoniCol.StartBlink()

        retcd = mbTraceJob.ReadJobParam(GL_System.Project(PIdx).Spindle(SIdx).SysPara.S_PRM_CODE_ADDRESS, TeachJobNo)
        ReleasePortBusy(GL_System.Project(PIdx), 0)
        If retcd <> 1 Then
            gOutPutLog("mbTraceJobParam", "ReadJobParam", "ReadError")
            Return -1
        End If

        If CmpRet = True Then
            Return 1
        Else
            Return 0
        End If

    End Function

    ''' <summary>
    ''' Fills the panel controls and the 63 step rows from Job for job wkSelectJobNo and decides
    ''' which cells are editable. A step's five value cells are editable only when its channel is
    ''' non-zero, and the row-0 check box is editable only when at least one step has a channel.
    ''' With no job selected, the step area and check box are locked and the check box is cleared.
    ''' Finally every changed field is re-marked bold against JobParaPrev.
    ''' </summary>
    Private Sub jobDisp(ByRef Job As MdlHNRHeader.STR_TRACEJOBPARA)
        Dim iR As Integer
        Dim iStepIdx As Integer
        Dim COL_ST As Integer
        Dim bV As Boolean
        Dim JobIdx As Integer

        COL_ST = SHEET_ST_COL
        JobIdx = wkSelectJobNo - 1

        ' bV starts True, meaning "no step has a channel", and turns False at the first step with
        ' a non-zero channel.
        If wkSelectJobNo > 0 Then
            bV = True
            With spdDataModelSheet
                lblJobNo.Text = Job.Job(JobIdx).No
                txtJobName.Text = Job.Job(JobIdx).JOB01_JOB_NAME
                cmbSequence.SelectedIndex = Job.Job(JobIdx).JOB01_SEAQUENCE
                txtStartTime.Text = Job.Job(JobIdx).JOB01_START_WAIT_TIME
                txtEndTime.Text = Job.Job(JobIdx).JOB01_JOB_END_TIME
                cmbCntMethod.SelectedIndex = Job.Job(JobIdx).JOB01_COUNT_METHOD
                cmbLineCtrl.SelectedIndex = Job.Job(JobIdx).JOB01_LINE_CONTROL_SELECT
                cmbRepeat.SelectedIndex = Job.Job(JobIdx).JOB01_REPEAT_JOB
                cmbLoosing.SelectedIndex = Job.Job(JobIdx).JOB01_TOOL_LOOSING
                cmbToolLock.SelectedIndex = Job.Job(JobIdx).JOB01_TOOL_LOCKED
                cmbEndPos.SelectedIndex = Job.Job(JobIdx).JOB01_END_POSITION
                cmbPosMon.SelectedIndex = Job.Job(JobIdx).JOB01_POSITION_MONITOR

                iR = 1
                ' The channel column is unlocked on all 63 rows first; the value cells are then
                ' set row by row below.
                FpSpread1_Sheet1.Cells(iR, COL_ST, iR + 63 - 1, COL_ST).Locked = False
                FpSpread1_Sheet1.Cells(iR, COL_ST, iR + 63 - 1, COL_ST).CanFocus = True

                For iStepIdx = 0 To 62
                    .SetValue(iR, COL_ST, Job.Job(JobIdx).JobStep(iStepIdx).JOB01_STEP01_CH)


                    ' Reads back the channel value just written; 0 means the step is unused, so
                    ' its value cells are locked.
                    If .GetValue(iR, COL_ST) <> 0 Then
                        bV = False
                        FpSpread1_Sheet1.Cells(iR, COL_ST + 1, iR, COL_ST + COL_PER_JOB - 1).Locked = False
                        FpSpread1_Sheet1.Cells(iR, COL_ST + 1, iR, COL_ST + COL_PER_JOB - 1).CanFocus = True
                    Else
                        FpSpread1_Sheet1.Cells(iR, COL_ST + 1, iR, COL_ST + COL_PER_JOB - 1).Locked = True
                        FpSpread1_Sheet1.Cells(iR, COL_ST + 1, iR, COL_ST + COL_PER_JOB - 1).CanFocus = False
                    End If

                    .SetValue(iR, COL_ST + 1, Job.Job(JobIdx).JobStep(iStepIdx).JOB01_STEP01_TOLERANCE1)
                    .SetValue(iR, COL_ST + 2, Job.Job(JobIdx).JobStep(iStepIdx).JOB01_STEP01_TOLERANCE2)
                    .SetValue(iR, COL_ST + 3, Job.Job(JobIdx).JobStep(iStepIdx).JOB01_STEP01_XPOS)
                    .SetValue(iR, COL_ST + 4, Job.Job(JobIdx).JobStep(iStepIdx).JOB01_STEP01_YPOS)
                    .SetValue(iR, COL_ST + 5, Job.Job(JobIdx).JobStep(iStepIdx).JOB01_STEP01_ZPOS)
                    iR += 1

                Next
                ' For example, if only step 7 has channel 2, bV is False, so the check box becomes
                ' editable and is reset to unchecked. If every channel is 0, the check box is
                ' locked and its value is left as it was.
                FpSpread1_Sheet1.Cells(0, COL_ST - 1).Locked = bV
                FpSpread1_Sheet1.Cells(0, COL_ST - 1).CanFocus = Not (bV)
                If bV = False Then
                    .SetValue(0, COL_ST - 1, 0)
                End If
            End With
        Else
            With FpSpread1_Sheet1
                lblJobNo.Text = ""
                ' Rows 1 to 63, from the teach-button column through the Z column.
                .Cells(1, COL_ST - 1, 63, COL_ST + COL_PER_JOB - 1).Locked = True
                .Cells(1, COL_ST - 1, 63, COL_ST + COL_PER_JOB - 1).CanFocus = False
                .Cells(0, COL_ST - 1).Locked = True
                .Cells(0, COL_ST - 1).CanFocus = False
                .SetValue(0, COL_ST - 1, 0)
            End With
        End If
        ' With no job, JobIdx is -1 and DispChangeDataFont returns without touching any font.
        DispChangeDataFont(enmDataIdx.All, JobIdx)

    End Sub

    ''' <summary>
    ''' Paints yellow the sheet cells named in this project's verify results, but only when the
    ''' spindle's verify flag is set and results exist. The kind text comes from the database (kind
    ''' "11" in gLang), with "Trace Job Parameter" as the fallback. An entry must match that kind,
    ''' this spindle (SIdx + 1 as text) and the current JobIdx as text.
    ''' </summary>
    Private Sub JobParaVerify()
        Dim JobIdx As Integer
        Dim w_Kinsa As ModelDataBase
        Dim w_ds As DataSet
        Dim i_Kinsa As Integer
        Dim w_Kind As String
        Dim iC, iR, dR As Integer

        JobIdx = wkSelectJobNo - 1
        With FpSpread1_Sheet1
            If GL_System.Project(PIdx).Spindle(SIdx).frmVerify_Flag AndAlso gVerifycnt(PIdx) > 0 Then
                'DM検索クラスのインスタンス
                w_Kinsa = ModelDataBase.GetInstance()
                'DB検索
                w_ds = w_Kinsa.selectVerifyData("Kind", "11", gLang)
                w_Kind = "Trace Job Parameter"
                If w_ds.Tables(0).Rows.Count > 0 Then
                    w_Kind = DirectCast(w_ds.Tables(0).Rows(0)(0), String)
                End If

                For i_Kinsa = 0 To gVerifycnt(PIdx) - 1
                    If Trim(gVerify(PIdx).gVerifyDt(i_Kinsa).Kind) = w_Kind Then
                        ' Spd is compared one-based, but Job is compared against the zero-based
                        ' JobIdx.
                        If gVerify(PIdx).gVerifyDt(i_Kinsa).Spd = (SIdx + 1).ToString AndAlso gVerify(PIdx).gVerifyDt(i_Kinsa).Job = JobIdx.ToString Then

                            iC = SHEET_ST_COL
                            ' Val gives 0 for text that is not numeric, so such an entry falls
                            ' into the row-0 branch.
                            iR = CInt(Val(gVerify(PIdx).gVerifyDt(i_Kinsa).Row))
                            If iR >= 0 Then
                                If iR >= 1 Then
                                    ' Characters 4 and 5 of the trimmed Set1 give a step offset,
                                    ' and the target row is Row + offset - 1; for example, Row 1
                                    ' with "05" there gives sheet row 5. The leading keyword of
                                    ' Set2 then picks the channel column or one of the five
                                    ' columns after it.
                                    dR = CInt(Val(Trim(gVerify(PIdx).gVerifyDt(i_Kinsa).Set1).Substring(4, 2)))
                                    If gVerify(PIdx).gVerifyDt(i_Kinsa).Set2.Trim.IndexOf("CHANNEL") = 0 Then
                                        .Cells(iR + dR - 1, iC).BackColor = Color.Yellow
                                    ElseIf gVerify(PIdx).gVerifyDt(i_Kinsa).Set2.Trim.IndexOf("TOLERANCE1") = 0 Then
                                        .Cells(iR + dR - 1, iC + 1).BackColor = Color.Yellow
                                    ElseIf gVerify(PIdx).gVerifyDt(i_Kinsa).Set2.Trim.IndexOf("TOLERANCE2") = 0 Then
                                        .Cells(iR + dR - 1, iC + 2).BackColor = Color.Yellow
                                    ElseIf gVerify(PIdx).gVerifyDt(i_Kinsa).Set2.Trim.IndexOf("X POS") = 0 Then
                                        .Cells(iR + dR - 1, iC + 3).BackColor = Color.Yellow
                                    ElseIf gVerify(PIdx).gVerifyDt(i_Kinsa).Set2.Trim.IndexOf("Y POS") = 0 Then
                                        .Cells(iR + dR - 1, iC + 4).BackColor = Color.Yellow
                                    ElseIf gVerify(PIdx).gVerifyDt(i_Kinsa).Set2.Trim.IndexOf("Z POS") = 0 Then
                                        .Cells(iR + dR - 1, iC + 5).BackColor = Color.Yellow
                                    End If
                                Else
                                    ' Row 0 entries mark the two row-0 cells starting at the
                                    ' channel column.
                                    .Cells(0, iC, 0, iC + 1).BackColor = Color.Yellow
                                End If
                            End If

                        End If

                    End If
                Next
            End If
        End With

    End Sub

    ''' <summary>
    ''' Writes the visible job's panel and sheet values into Job. A field is changed, and Job.Update
    ''' set to 1, only where the value differs, so Update marks only jobs that were really edited.
    ''' JobNo is used only to look up the spindle's stored name for the name comparison; every other
    ''' field is compared with Job itself.
    ''' </summary>
    Private Sub jobparaGet(ByRef Job As MdlHNRHeader.STR_TRACEJOB, ByVal JobNo As Integer)

        Dim iR As Integer
        Dim iStepIdx As Integer
        Dim COL_ST As Integer
        Dim iV As Integer

        COL_ST = SHEET_ST_COL
        With spdDataModelSheet
            ' lblJobNo holds the number as text; the comparison and assignment rely on implicit
            ' conversion.
            If Job.No <> lblJobNo.Text Then
                Job.No = lblJobNo.Text
                Job.Update = 1
            End If

            If GL_System.Project(PIdx).Spindle(SIdx).TraceJobPara.Job(JobNo).JOB01_JOB_NAME <> txtJobName.Text Then
                Job.JOB01_JOB_NAME = txtJobName.Text
                Job.Update = 1
            End If

            If Job.JOB01_SEAQUENCE <> cmbSequence.SelectedIndex Then
                Job.JOB01_SEAQUENCE = cmbSequence.SelectedIndex
                Job.Update = 1
            End If
            ' An empty time box leaves the stored value unchanged instead of being passed to CInt.
            If txtStartTime.Text <> "" AndAlso Job.JOB01_START_WAIT_TIME <> txtStartTime.Text Then
                Job.JOB01_START_WAIT_TIME = CInt(txtStartTime.Text)
                Job.Update = 1
            End If
            If txtEndTime.Text <> "" AndAlso Job.JOB01_JOB_END_TIME <> txtEndTime.Text Then
                Job.JOB01_JOB_END_TIME = txtEndTime.Text
                Job.Update = 1
            End If

            If Job.JOB01_COUNT_METHOD <> cmbCntMethod.SelectedIndex Then
                Job.JOB01_COUNT_METHOD = cmbCntMethod.SelectedIndex
                Job.Update = 1
            End If

            If Job.JOB01_LINE_CONTROL_SELECT <> cmbLineCtrl.SelectedIndex Then
                Job.JOB01_LINE_CONTROL_SELECT = cmbLineCtrl.SelectedIndex
                Job.Update = 1
            End If

            If Job.JOB01_REPEAT_JOB <> cmbRepeat.SelectedIndex Then
                Job.JOB01_REPEAT_JOB = cmbRepeat.SelectedIndex
                Job.Update = 1
            End If

            If Job.JOB01_TOOL_LOOSING <> cmbLoosing.SelectedIndex Then
                Job.JOB01_TOOL_LOOSING = cmbLoosing.SelectedIndex
                Job.Update = 1
            End If

            If Job.JOB01_TOOL_LOCKED <> cmbToolLock.SelectedIndex Then
                Job.JOB01_TOOL_LOCKED = cmbToolLock.SelectedIndex
                Job.Update = 1
            End If

            If Job.JOB01_END_POSITION <> cmbEndPos.SelectedIndex Then
                Job.JOB01_END_POSITION = cmbEndPos.SelectedIndex
                Job.Update = 1
            End If

            If Job.JOB01_POSITION_MONITOR <> cmbPosMon.SelectedIndex Then
                Job.JOB01_POSITION_MONITOR = cmbPosMon.SelectedIndex
                Job.Update = 1
            End If


            iR = 1
            For iStepIdx = 0 To 62
                ' The channel cell is read as Integer; an empty cell becomes 0, which counts as
                ' "no channel".
                iV = .GetValue(iR, COL_ST)
                If Job.JobStep(iStepIdx).JOB01_STEP01_CH <> iV Then
                    Job.JobStep(iStepIdx).JOB01_STEP01_CH = iV
                    Job.Update = 1
                End If
                If Job.JobStep(iStepIdx).JOB01_STEP01_TOLERANCE1 <> .GetValue(iR, COL_ST + 1) Then
                    Job.JobStep(iStepIdx).JOB01_STEP01_TOLERANCE1 = .GetValue(iR, COL_ST + 1)
                    Job.Update = 1
                End If
                If Job.JobStep(iStepIdx).JOB01_STEP01_TOLERANCE2 <> .GetValue(iR, COL_ST + 2) Then
                    Job.JobStep(iStepIdx).JOB01_STEP01_TOLERANCE2 = .GetValue(iR, COL_ST + 2)
                    Job.Update = 1
                End If
                If Job.JobStep(iStepIdx).JOB01_STEP01_XPOS <> .GetValue(iR, COL_ST + 3) Then
                    Job.JobStep(iStepIdx).JOB01_STEP01_XPOS = .GetValue(iR, COL_ST + 3)
                    Job.Update = 1
                End If
                If Job.JobStep(iStepIdx).JOB01_STEP01_YPOS <> .GetValue(iR, COL_ST + 4) Then
                    Job.JobStep(iStepIdx).JOB01_STEP01_YPOS = .GetValue(iR, COL_ST + 4)
                    Job.Update = 1
                End If
                If Job.JobStep(iStepIdx).JOB01_STEP01_ZPOS <> .GetValue(iR, COL_ST + 5) Then
                    Job.JobStep(iStepIdx).JOB01_STEP01_ZPOS = .GetValue(iR, COL_ST + 5)
                    Job.Update = 1
                End If
                iR += 1
            Next
        End With

    End Sub

    ''' <summary>
    ''' Applies the localized captions from hd to hd5 to the copy button, the row-0 check box, the
    ''' idle labels of rows 1 to 63 and the idle teach-button caption. It also builds the channel
    ''' list of the ComboBase named style. It must run after LoadForm has loaded the hd arrays.
    ''' </summary>
    Private Sub sheetPSet()
        Dim COL_ST As Integer
        Dim i As Integer
        Dim ch As Integer
        Dim chName As String
        Dim k1 As Boolean
        Dim k2 As Boolean

        COL_ST = SHEET_ST_COL

        With spdDataModelSheet
            btnCopy.Text = hd(0)
            'コントロールラベル（ファームレベル単位で可変）
            '項目(ボタンタイプ)
            'チェックボックスセル
            Dim styck1 As StyleInfo
            styck1 = FpSpread1.NamedStyles.Find("CheckBoxBase")
            Dim typ1 As FarPoint.Win.Spread.CellType.CheckBoxCellType
            typ1 = CType(styck1.CellType, FarPoint.Win.Spread.CellType.CheckBoxCellType)
            typ1.Caption = hd2(0)
            FpSpread1_Sheet1.Cells(0, COL_ST - 1).CellType = typ1
            For i = 0 To 62
                .SetValue(1 + i, COL_ST - 2, (i + 1).ToString & " " & hd3(0))
            Next

            'セル操作ボタン
            Dim styck3 As StyleInfo
            styck3 = FpSpread1.NamedStyles.Find("ButtonBase")
            Dim typ3 As FarPoint.Win.Spread.CellType.ButtonCellType
            typ3 = CType(styck3.CellType, FarPoint.Win.Spread.CellType.ButtonCellType)
            typ3.Text = hd4(0)

            'コンボセル
            Dim styck5 As StyleInfo
            styck5 = FpSpread1.NamedStyles.Find("ComboBase")
            Dim typ5 As FarPoint.Win.Spread.CellType.ComboBoxCellType
            typ5 = CType(styck5.CellType, FarPoint.Win.Spread.CellType.ComboBoxCellType)
            Dim comboList2 As New ArrayList()
            Dim comboValueList2 As New ArrayList()
            comboList2.Add(hd5(0))
            comboValueList2.Add("0")
            ' Channel ch is looked up with the zero-based ch - 1, and channels with an empty name
            ' are left out. Item positions can therefore differ from channel numbers, while
            ' ItemData keeps the number; for example, names only for channels 1 and 3 give data
            ' "0", "1", "3".
            For ch = 1 To 99
                chName = GetMultiChName2(PIdx, SIdx, ch - 1, k1, k2)
                If chName.Length > 0 Then
                    comboList2.Add(chName)
                    comboValueList2.Add(CStr(ch))
                End If
            Next
            typ5.Items = comboList2.ToArray(GetType(System.String))
            typ5.ItemData = comboValueList2.ToArray(GetType(System.String))
            ' Sets columns 3 to 8 (channel through Z) to the same width.
            FpSpread1_Sheet1.Columns.Item(3, 8).Width = PARAM_COL_WIDTH
        End With
    End Sub


    ''' <summary>
    ''' Re-marks as in use every job that an ID info area refers to, that is in use on the spindle,
    ''' and that was cleared in wkJobUse, which undoes a rejected deletion in the working flags.
    ''' ID_AREA1_JOB is one-based, so 0 means no job and is skipped.
    ''' </summary>
    Private Sub ReUseChannelIdInfoCheck()
        Dim cId As Integer
        Dim iH As Integer
        cId = 0
        For iH = 0 To IDInfoAreaCount - 1
            cId = GL_System.Project(PIdx).Spindle(SIdx).IdInfo.IDInfoArea(iH).ID_AREA1_JOB - 1
            If cId >= 0 Then
                If GL_System.Project(PIdx).Spindle(SIdx).TraceJobUse(cId) = 1 And wkJobUse(cId) = 0 Then
                    wkJobUse(cId) = 1
                End If
            End If
        Next iH
    End Sub

    ''' <summary>
    ''' After confirmation, reads the visible job from the controls and flags every job whose use
    ''' state changed, resetting deleted ones. The whole save is refused if an ID info area still
    ''' refers to a deleted job. Otherwise the working data and use flags are copied to the spindle,
    ''' the update flags set, the edit state cleared, and an open ID area assignment form reloaded.
    ''' </summary>
    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        Dim iH As Integer
        Dim jobi As Integer

        If gMsgOut(43, "") = DialogResult.Yes Then
            'formで指定された値で更新
            Dim JobIdx As Integer

            JobIdx = wkSelectJobNo - 1

            If JobIdx >= 0 Then
                jobparaGet(wkJobPara.Job(JobIdx), JobIdx)
            End If

            ' For jobs 0 to 98, any change in use state sets Update; a deletion also resets the
            ' job through Init first.
            For iH = 0 To 99 - 1
                If wkJobUse(iH) <> GL_System.Project(PIdx).Spindle(SIdx).TraceJobUse(iH) Then
                    '削除の時、Initializeを実施
                    If wkJobUse(iH) = 0 Then
                        wkJobPara.Job(iH).Init(iH)
                    End If

                    wkJobPara.Job(iH).Update = 1

                End If
            Next

            '使用可否チェック
            For iH = 0 To IDInfoAreaCount - 1
                jobi = GL_System.Project(PIdx).Spindle(SIdx).IdInfo.IDInfoArea(iH).ID_AREA1_JOB - 1
                If jobi >= 0 Then
                    If GL_System.Project(PIdx).Spindle(SIdx).TraceJobUse(jobi) = 1 And wkJobUse(jobi) = 0 Then
                        Dim msg As String = ""
                        ' Message 87's text is split on commas, and its fifth field is formatted
                        ' with the one-based job number (index 4 gives 5). With fewer fields the
                        ' message is shown with an empty argument.
                        Dim [iS]() As String = Split(gMsgBoxData(87), ",")
                        If UBound([iS]) > 3 Then
                            msg = String.Format([iS](4), (jobi + 1).ToString)
                        End If
                        gMsgOut(87, msg)
                        ' Puts the referenced jobs back in use in the working flags and leaves
                        ' without saving.
                        ReUseChannelIdInfoCheck()
                        Exit Sub
                    End If
                End If
            Next
            ' TraceJobPara is replaced here, after the ID area check above. The early exit on
            ' that check leaves TraceJobPara, TraceJobUse, the Update flags and the edit flags as
            ' they were.
            CopyStructJobPara(wkJobPara, GL_System.Project(PIdx).Spindle(SIdx).TraceJobPara)

            ' Marks the project and the spindle's job-use table as changed.
            GL_System.Project(PIdx).Update = 1
            GL_System.Project(PIdx).Spindle(SIdx).TraceJobUseUpdate = 1

            ' Stored as a clone, so later edits to wkJobUse do not change the spindle's array.
            GL_System.Project(PIdx).Spindle(SIdx).TraceJobUse = CType(wkJobUse.Clone(), Integer())

            For iH = 0 To 2
                For jobi = 0 To 98
                    If jobi + 1 > GL_System.Project(PIdx).Spindle(SIdx).TraceFastenMonitorData.PanelData(iH).AssignEndJobNo Then
                        Exit For
                    End If
                Next
            Next
            chgMsgOn = False
            GL_System.Project(PIdx).Spindle(SIdx).frmTraceJobParameterSetup_Edit = False
            ' An open ID area assignment form is reloaded with mode 3 after the job set has been
            ' saved.
            If GL_System.Project(PIdx).Spindle(SIdx).frmIDAreaAssign_Flag Then
                GL_System.Project(PIdx).Spindle(SIdx).frmIDAreaAssign_W.LoadForm(3)
            End If
        End If


    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        ' FormClosing decides whether the close goes ahead and whether to ask about unsaved edits.
        Me.Close()
    End Sub

    ''' <summary>
    ''' Handles clicks on the sheet's teach buttons and check box. A teach button works only when
    ''' the spindle's channel-control select is 2 or 3; otherwise message 182 is shown. When idle,
    ''' it starts teaching the clicked row, or, with the row-0 check box set and after confirmation,
    ''' zeroes all 63 positions of the job and teaches all steps. During teaching, any teach button
    ''' requests cancellation.
    ''' </summary>
    Private Sub FpSpread_ButtonClicked(ByVal sender As Object, ByVal e As FarPoint.Win.Spread.EditorNotifyEventArgs) Handles FpSpread1.ButtonClicked
        Dim ColIdx As Integer
        Dim RowIdx As Integer
        Dim styp As FarPoint.Win.Spread.StyleInfo
        Dim JobIdx As Integer
        Dim ChDispType As Integer
        Dim bResult As Boolean
        Dim TeachStepNo As Integer
        Dim ActCell As Integer
        Dim iH As Integer


        RowIdx = e.Row
        ColIdx = e.Column

        JobIdx = wkSelectJobNo - 1

        With spdDataModelSheet
            styp = spdStyleModelSheet.GetCompositeInfo(RowIdx, ColIdx, -1, Nothing)
            If TypeOf styp.CellType Is FarPoint.Win.Spread.CellType.ButtonCellType Then

                ' Read from SysParaPrev, not SysPara.
                ChDispType = GL_System.Project(PIdx).Spindle(SIdx).SysParaPrev.S_PRM_CH_CONT_SELECT
                If ChDispType <> 2 And ChDispType <> 3 Then
                    gMsgOut(182, "")
                    Exit Sub
                End If
                If Not bTeaching Then
                    bResult = True
                    ' Check box unchecked: teach only the clicked step, whose one-based number
                    ' equals its row.
                    If Not .GetValue(0, 2) Then

                        TeachStepNo = RowIdx - 1 + 1

                    Else
                        If gMsgOut(161, "") <> DialogResult.Yes Then
                            bResult = False
                        Else
                            TeachStepNo = 0


                            ' Zeroes X/Y/Z for all 63 steps in both baselines (through
                            ' TeachingJobStepDataReset), in the spindle's TraceJobPara and in the
                            ' sheet. wkJobPara keeps its old values until the sheet is read back.
                            ActCell = 1
                            For iH = 0 To 63 - 1
                                TeachingJobStepDataReset(GL_System.Project(PIdx).Spindle(SIdx).TraceJobPara, wkSelectJobNo - 1, iH)

                                ActCell = 1 + iH
                                GL_System.Project(PIdx).Spindle(SIdx).TraceJobPara.Job(wkSelectJobNo - 1).JobStep(iH).JOB01_STEP01_XPOS = "0"
                                .SetValue(ActCell, SHEET_ST_COL + 3, "0")
                                GL_System.Project(PIdx).Spindle(SIdx).TraceJobPara.Job(wkSelectJobNo - 1).JobStep(iH).JOB01_STEP01_YPOS = "0"
                                .SetValue(ActCell, SHEET_ST_COL + 4, "0")
                                GL_System.Project(PIdx).Spindle(SIdx).TraceJobPara.Job(wkSelectJobNo - 1).JobStep(iH).JOB01_STEP01_ZPOS = "0"
                                .SetValue(ActCell, SHEET_ST_COL + 5, "0")
                            Next
                        End If

                    End If

                    ' bResult is False only when the user declined the all-steps confirmation.
                    If bResult Then
                        TeachingStart(wkSelectJobNo, TeachStepNo)
                    End If
                Else
                    bTeachingCancel = True

                End If
            ElseIf TypeOf styp.CellType Is FarPoint.Win.Spread.CellType.CheckBoxCellType Then
                ' Ends edit mode so the check box value is committed at once.
                FpSpread1.EditMode = False
            End If
        End With
    End Sub

    ''' <summary>
    ''' Reacts to a committed cell edit. Setting a channel to 0 locks the step's value cells and
    ''' button, and also locks and clears the row-0 check box when no other step has a channel; a
    ''' non-zero channel unlocks the row and the check box. Other value cells are range-checked and
    ''' reverted to objPreviousValues when the check fails or the cell is emptied. Outside loading,
    ''' copying and teaching, any difference from JobParaPrev sets JobStepUpdate on the spindle's
    ''' TraceJobParaPrev job.
    ''' </summary>
    Private Sub FpSpread1_CellChange(ByVal sender As Object, ByVal e As FarPoint.Win.Spread.ChangeEventArgs) Handles FpSpread1.Change
        Dim typ As FarPoint.Win.Spread.StyleInfo
        Dim ColIdx As Integer
        Dim RowIdx As Integer
        Dim iJobNo As Integer
        Dim chkRet As Boolean
        Dim chkV As Boolean
        iJobNo = wkSelectJobNo - 1
        ColIdx = e.Column
        RowIdx = e.Row

        With spdDataModelSheet
            typ = spdStyleModelSheet.GetCompositeInfo(RowIdx, ColIdx, -1, Nothing)
            If TypeOf typ.CellType Is FarPoint.Win.Spread.CellType.ComboBoxCellType Then
                If FpSpread1_Sheet1.ActiveCell.Value = 0 Then
                    FpSpread1_Sheet1.Cells(RowIdx, ColIdx + 1, RowIdx, ColIdx + COL_PER_JOB - 1).Locked = True
                    FpSpread1_Sheet1.Cells(RowIdx, ColIdx + 1, RowIdx, ColIdx + COL_PER_JOB - 1).CanFocus = False
                    FpSpread1_Sheet1.Cells(RowIdx, 2).Locked = True
                    FpSpread1_Sheet1.Cells(RowIdx, 2).CanFocus = False

                    Dim icnt As Integer
                    chkV = False
                    For icnt = 0 To 63 - 1
                        ' Checks the other steps' rows (icnt + 1 skips RowIdx). For example,
                        ' clearing step 4 while every other channel is 0 locks and resets the
                        ' check box.
                        If icnt + 1 <> RowIdx AndAlso .GetValue(TOP_STEP_ROW + icnt, ColIdx) <> 0 Then
                            chkV = True
                            Exit For
                        End If
                    Next
                    If chkV = False Then
                        FpSpread1_Sheet1.Cells(0, 2).Locked = True
                        FpSpread1_Sheet1.Cells(0, 2).CanFocus = False
                        .SetValue(0, 2, 0)
                    End If
                Else
                    ' Unlocks from the channel cell itself through its five value cells.
                    FpSpread1_Sheet1.Cells(RowIdx, ColIdx, RowIdx, ColIdx + COL_PER_JOB - 1).Locked = False
                    FpSpread1_Sheet1.Cells(RowIdx, ColIdx, RowIdx, ColIdx + COL_PER_JOB - 1).CanFocus = True
                    FpSpread1_Sheet1.Cells(RowIdx, 2).Locked = False
                    FpSpread1_Sheet1.Cells(RowIdx, 2).CanFocus = True
                    FpSpread1_Sheet1.Cells(0, 2).Locked = False
                    FpSpread1_Sheet1.Cells(0, 2).CanFocus = True
                End If
            Else

                If TypeOf typ.CellType Is FarPoint.Win.Spread.CellType.CheckBoxCellType Then
                    ' A check-box change skips the range check and goes straight to the font
                    ' refresh.
                    GoTo DispDataUpdate
                Else
                    If spdDataModelSheet.GetValue(e.Row, e.Column) IsNot Nothing AndAlso spdDataModelSheet.GetValue(e.Row, e.Column).ToString <> "" Then
                        chkRet = checkNumCheck(e.Row, e.Column, spdDataModelSheet.GetValue(e.Row, e.Column))
                        If chkRet = False Then
                            FpSpread1_Sheet1.SetActiveCell(e.Row, e.Column)
                            FpSpread1_Sheet1.Cells(e.Row, e.Column).Value = objPreviousValues
                        End If

                    Else
                        ' An emptied cell gets its value from before the edit back.
                        spdDataModelSheet.SetValue(e.Row, e.Column, objPreviousValues)
                    End If
                End If
                If bInitial = False And bUseJobChange = False And bJobCopy = False And bTeaching = False Then
                    Dim wStep As Integer

                    ' The step index is the row minus 1; for example, row 10 is step 9.
                    wStep = RowIdx - 1
                    If CheckStepParamUpdate(RowIdx, iJobNo, wStep) Then
                        MdlHNRHeader.GL_System.Project(PIdx).Spindle(SIdx).TraceJobParaPrev.Job(iJobNo).JobStepUpdate = 1
                    End If
                End If
            End If

DispDataUpdate:
            DispChangeDataFont(enmDataIdx.Steps, iJobNo, RowIdx)


            If bInitial = False Then
                ' A change to the row-0 check box is not counted as a data edit.
                If Not (e.Row = 0 And e.Column = 2) Then
                    chgMsgOn = True
                End If
            End If
        End With
    End Sub

    Private Sub FpSpread_ComboSelChange(ByVal sender As Object, ByVal e As FarPoint.Win.Spread.EditorNotifyEventArgs) Handles FpSpread1.ComboSelChange
        ' Ends edit mode as soon as a combo item is picked, so the Change handler runs right away.
        FpSpread1.EditMode = False
    End Sub


    Private Sub FpSpread1_EditModeOn(ByVal sender As Object, ByVal e As System.EventArgs) Handles FpSpread1.EditModeOn
        ' Saves the cell's value before editing so FpSpread1_CellChange can restore it.
        objPreviousValues = FpSpread1_Sheet1.ActiveCell.Value
    End Sub


    Private Sub FpSpread1_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles FpSpread1.Enter
        'フォーカスの設定
        FpSpread1.FindForm.Activate()
    End Sub

    ''' <summary>
    ''' Cancels the sub-editors of date/time and number cells.
    ''' </summary>
    Private Sub FpSpread1_SubEditorOpening(ByVal sender As Object, ByVal e As FarPoint.Win.Spread.SubEditorOpeningEventArgs) Handles FpSpread1.SubEditorOpening
        If TypeOf FpSpread1.ActiveSheet.GetCellType(e.Row, e.Column) Is FarPoint.Win.Spread.CellType.DateTimeCellType Then
            e.Cancel = True
        ElseIf TypeOf FpSpread1.ActiveSheet.GetCellType(e.Row, e.Column) Is FarPoint.Win.Spread.CellType.NumberCellType Then
            e.Cancel = True
        End If
    End Sub


    ''' <summary>
    ''' Saves the visible job's edits, then lets a dialog change which jobs exist, working on a
    ''' clone of wkJobUse. On OK, every unused job from 0 to 98 is reset at once in both the
    ''' spindle's TraceJobPara and wkJobPara, before OK_Button_Click runs. Every used job's
    ''' baselines, JobParaPrev and the spindle's TraceJobParaPrev, are set from the spindle's stored
    ''' job, the dialog's flags become wkJobUse, and the combo and sheet are rebuilt.
    ''' </summary>
    Private Sub btnJobAddAndDel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnJobAddAndDel.Click
        Dim dgRet As DialogResult

        Dim chJp As New frmVariousParameterNew(frmVariousParameterNew.enmMode.TraceJobParameterSetup)
        If wkSelectJobNo > 0 Then
            jobparaGet(wkJobPara.Job(wkSelectJobNo - 1), wkSelectJobNo - 1)

        End If

        chJp.wkCHUse = CType(wkJobUse.Clone(), Integer())
        chJp.intPIdx = PIdx
        chJp.intSIdx = SIdx
        dgRet = chJp.ShowDialog()
        If dgRet = Windows.Forms.DialogResult.OK Then
            Dim iH As Integer
            For iH = 0 To 99 - 1
                If chJp.wkCHUse(iH) = 0 Then

                    GL_System.Project(PIdx).Spindle(SIdx).TraceJobPara.Job(iH).Init(iH)
                    wkJobPara.Job(iH).Init(iH)

                Else

                    JobParaPrev.Job(iH) = GL_System.Project(PIdx).Spindle(SIdx).TraceJobPara.Job(iH)
                    GL_System.Project(PIdx).Spindle(SIdx).TraceJobParaPrev.Job(iH) = GL_System.Project(PIdx).Spindle(SIdx).TraceJobPara.Job(iH)

                End If
            Next
            wkJobUse = CType(chJp.wkCHUse.Clone(), Integer())

            ' The sheet is hidden and its layout suspended while the combo and rows are refilled.
            FpSpread1.Visible = False
            FpSpread1.SuspendLayout()


            UpdateJobSelectComboList(wkJobPara, wkJobUse)
            jobDisp(wkJobPara)

            If wkSelectJobNo > 0 Then
                JobParaVerify()
                ParamEnabledCtrl(True)
            Else
                ParamEnabledCtrl(False)
            End If
            FpSpread1.Visible = True

            ' The job set changed, so leaving now needs confirmation even though nothing is saved
            ' until OK.
            bUseJobChange = False
            chgMsgOn = True
            GL_System.Project(PIdx).Spindle(SIdx).frmTraceJobParameterSetup_Edit = True
            FpSpread1.ResumeLayout(True)

        End If
        chJp.Dispose()
    End Sub


    ''' <summary>
    ''' Copies all 99 jobs and their 63 steps field by field from CopyStr to CopyToStr, Update flags
    ''' included. With bInit (the default), the target is first reset with Init, so any field not
    ''' listed here ends at its Init value.
    ''' </summary>
    Private Sub CopyStructJobPara(ByVal CopyStr As MdlHNRHeader.STR_TRACEJOBPARA, _
                            ByRef CopyToStr As MdlHNRHeader.STR_TRACEJOBPARA, Optional ByVal bInit As Boolean = True)
        Dim cnt As Integer
        Dim stepCnt As Integer

        If bInit Then
            CopyToStr.Init()
        End If
        For cnt = 0 To 99 - 1
            CopyToStr.Job(cnt).Update = CopyStr.Job(cnt).Update
            CopyToStr.Job(cnt).No = CopyStr.Job(cnt).No
            CopyToStr.Job(cnt).JOB01_JOB_NAME = CopyStr.Job(cnt).JOB01_JOB_NAME
            CopyToStr.Job(cnt).JOB01_SEAQUENCE = CopyStr.Job(cnt).JOB01_SEAQUENCE
            CopyToStr.Job(cnt).JOB01_START_WAIT_TIME = CopyStr.Job(cnt).JOB01_START_WAIT_TIME
            CopyToStr.Job(cnt).JOB01_JOB_END_TIME = CopyStr.Job(cnt).JOB01_JOB_END_TIME
            CopyToStr.Job(cnt).JOB01_COUNT_METHOD = CopyStr.Job(cnt).JOB01_COUNT_METHOD
            CopyToStr.Job(cnt).JOB01_LINE_CONTROL_SELECT = CopyStr.Job(cnt).JOB01_LINE_CONTROL_SELECT
            CopyToStr.Job(cnt).JOB01_REPEAT_JOB = CopyStr.Job(cnt).JOB01_REPEAT_JOB
            CopyToStr.Job(cnt).JOB01_TOOL_LOOSING = CopyStr.Job(cnt).JOB01_TOOL_LOOSING
            CopyToStr.Job(cnt).JOB01_TOOL_LOCKED = CopyStr.Job(cnt).JOB01_TOOL_LOCKED
            CopyToStr.Job(cnt).JOB01_END_POSITION = CopyStr.Job(cnt).JOB01_END_POSITION
            CopyToStr.Job(cnt).JOB01_POSITION_MONITOR = CopyStr.Job(cnt).JOB01_POSITION_MONITOR
            For stepCnt = 0 To 62
                CopyToStr.Job(cnt).JobStep(stepCnt).JOB01_STEP01_CH = CopyStr.Job(cnt).JobStep(stepCnt).JOB01_STEP01_CH
                CopyToStr.Job(cnt).JobStep(stepCnt).JOB01_STEP01_TOLERANCE1 = CopyStr.Job(cnt).JobStep(stepCnt).JOB01_STEP01_TOLERANCE1
                CopyToStr.Job(cnt).JobStep(stepCnt).JOB01_STEP01_TOLERANCE2 = CopyStr.Job(cnt).JobStep(stepCnt).JOB01_STEP01_TOLERANCE2
                CopyToStr.Job(cnt).JobStep(stepCnt).JOB01_STEP01_XPOS = CopyStr.Job(cnt).JobStep(stepCnt).JOB01_STEP01_XPOS
                CopyToStr.Job(cnt).JobStep(stepCnt).JOB01_STEP01_YPOS = CopyStr.Job(cnt).JobStep(stepCnt).JOB01_STEP01_YPOS
                CopyToStr.Job(cnt).JobStep(stepCnt).JOB01_STEP01_ZPOS = CopyStr.Job(cnt).JobStep(stepCnt).JOB01_STEP01_ZPOS
            Next stepCnt
        Next cnt
    End Sub


    ''' <summary>
    ''' Fills the form. Mode 0 is a full start: working data, use flags and baseline are copied from
    ''' the spindle, the number cell types are set up, and the saved window position is restored.
    ''' Any other mode keeps the working data and first reads the visible job back from the controls
    ''' with ParameterToWorkData. In both modes the localized texts are loaded, the combo and sheet
    ''' rebuilt and verify marks applied, while bInitial keeps the change handlers from setting
    ''' chgMsgOn.
    ''' </summary>
    Public Sub LoadForm(ByVal iDispType As Integer)

        FpSpread1.SuspendLayout()
        bInitial = True
        bUseJobChange = False
        bJobCopy = False
        bTeaching = False

        If iDispType = 0 Then
            '全体立ち上げ
            'Copy GL_System.Project(PIdx).Spindle(SIdx).TraceJobPara to wkJobPara
            CopyStructJobPara(GL_System.Project(PIdx).Spindle(SIdx).TraceJobPara, wkJobPara)
            wkJobUse = CType(GL_System.Project(PIdx).Spindle(SIdx).TraceJobUse.Clone(), Integer())
            ' The active cell starts on step 1's teach-button column.
            FpSpread1_Sheet1.ActiveRowIndex = 1
            FpSpread1_Sheet1.ActiveColumnIndex = 2
            sheetSet()
            CopyStructJobPara(GL_System.Project(PIdx).Spindle(SIdx).TraceJobPara, JobParaPrev)
        Else
            ParameterToWorkData(wkJobPara)

        End If


        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
        Me.Cursor = Cursors.WaitCursor
        ' GL_Wait stays 1 while the form loads and returns to 0 once it is filled.
        GL_Wait = 1


        Dim wkDb As ModelDataBase
        wkDb = ModelDataBase.GetInstance()

        '******************************************************************
        '* コントロール名称をDBから取得
        '******************************************************************
        Dim idx As Integer
        Dim w_ds3 As DataSet
        w_ds3 = wkDb.selectFormComponentName(Me.Name, gLang)
        If w_ds3.Tables(0).Rows.Count > 0 Then
            For idx = 0 To w_ds3.Tables(0).Rows.Count - 1
                ' Each row pairs a control name with its text. Names are searched through nested
                ' controls too, and a row that names the form itself sets its title.
                Dim resc() As Control = Me.Controls.Find(w_ds3.Tables(0).Rows(idx)(0).ToString(), True)
                If resc.Length > 0 Then
                    resc(0).Text = DirectCast(w_ds3.Tables(0).Rows(idx)(1), String)
                ElseIf w_ds3.Tables(0).Rows(idx)(0).ToString() = Me.Name Then
                    Me.Text = DirectCast(w_ds3.Tables(0).Rows(idx)(1), String)
                End If
            Next
        End If

        'ボタン名称取得 定数テーブル　固有 System.Xとして固定
        hd = ConstandDataReadDB("frmTraceJobParameterSetup_Button")
        hd2 = ConstandDataReadDB("frmTraceJobParameterSetup_CheckBox1")
        hd3 = ConstandDataReadDB("frmTraceJobParameterSetup_Label1")
        hd4 = ConstandDataReadDB("frmTraceJobParameterSetup_Button1")
        hd5 = ConstandDataReadDB("frmTraceJobParameterSetup_ComboBox1")

        ' The end-teaching button appears only while teaching runs.
        ButtonContTeachingEnd.Visible = False

        'コントロール ヘッダー設定
        sheetPSet()

        'タブページのアイコン表示
        Me.Icon = GL_TabCtrl(GL_System.Project(PIdx).TabCtrlNo).TabPageIcon

        ' Marks the form as open for this spindle; FormClosed clears it.
        GL_System.Project(PIdx).Spindle(SIdx).frmTraceJobParameterSetup_Flag = True
        ' Runs after sheetPSet, so the channel combo items exist when jobDisp writes the channel
        ' values.
        UpdateJobSelectComboList(wkJobPara, wkJobUse)

        jobDisp(wkJobPara)
        If wkSelectJobNo > 0 Then
            ParamEnabledCtrl(True)
        Else
            ParamEnabledCtrl(False)
        End If


        '全体立ち上げの場合、Locationを元に戻す
        If iDispType = 0 Then
            gFrmPosSize(Me, 0, 0, -1)
        End If

        Windows.Forms.Cursor.Current = Cursors.Default
        Me.Cursor = Cursors.Default

        GL_Wait = 0

        ' Verify marks are painted last, after jobDisp has set the cells.
        JobParaVerify()

        bInitial = False
        FpSpread1.ResumeLayout(True)

    End Sub

    ''' <summary>
    ''' Copies the visible job's panel and sheet values into Job without any comparison, and unlike
    ''' jobparaGet sets no Update flag. It does nothing when no job is selected. The time boxes go
    ''' through CInt, so they need numeric text.
    ''' </summary>
    Private Sub ParameterToWorkData(ByRef Job As MdlHNRHeader.STR_TRACEJOBPARA)
        Dim iR As Integer
        Dim iStepIdx As Integer
        Dim COL_ST As Integer
        Dim iV As Integer
        Dim JobIdx As Integer

        COL_ST = SHEET_ST_COL
        JobIdx = wkSelectJobNo - 1

        If JobIdx < 0 Then
            Exit Sub
        End If

        With FpSpread1_Sheet1
            Job.Job(JobIdx).No = lblJobNo.Text
            Job.Job(JobIdx).JOB01_JOB_NAME = txtJobName.Text
            Job.Job(JobIdx).JOB01_SEAQUENCE = cmbSequence.SelectedIndex
            Job.Job(JobIdx).JOB01_START_WAIT_TIME = CInt(txtStartTime.Text)
            Job.Job(JobIdx).JOB01_JOB_END_TIME = CInt(txtEndTime.Text)
            Job.Job(JobIdx).JOB01_COUNT_METHOD = cmbCntMethod.SelectedIndex
            Job.Job(JobIdx).JOB01_LINE_CONTROL_SELECT = cmbLineCtrl.SelectedIndex
            Job.Job(JobIdx).JOB01_REPEAT_JOB = cmbRepeat.SelectedIndex
            Job.Job(JobIdx).JOB01_TOOL_LOOSING = cmbLoosing.SelectedIndex
            Job.Job(JobIdx).JOB01_TOOL_LOCKED = cmbToolLock.SelectedIndex
            Job.Job(JobIdx).JOB01_END_POSITION = cmbEndPos.SelectedIndex
            Job.Job(JobIdx).JOB01_POSITION_MONITOR = cmbPosMon.SelectedIndex
            iR = 1
            For iStepIdx = 0 To 62
                iV = .GetValue(iR, COL_ST)
                Job.Job(JobIdx).JobStep(iStepIdx).JOB01_STEP01_CH = iV
                Job.Job(JobIdx).JobStep(iStepIdx).JOB01_STEP01_TOLERANCE1 = .GetValue(iR, COL_ST + 1)
                Job.Job(JobIdx).JobStep(iStepIdx).JOB01_STEP01_TOLERANCE2 = .GetValue(iR, COL_ST + 2)
                Job.Job(JobIdx).JobStep(iStepIdx).JOB01_STEP01_XPOS = .GetValue(iR, COL_ST + 3)
                Job.Job(JobIdx).JobStep(iStepIdx).JOB01_STEP01_YPOS = .GetValue(iR, COL_ST + 4)
                Job.Job(JobIdx).JobStep(iStepIdx).JOB01_STEP01_ZPOS = .GetValue(iR, COL_ST + 5)
                iR += 1
            Next
        End With

    End Sub

    ''' <summary>
    ''' Returns True as soon as any of the row's six cells differs from the step in JobParaPrev,
    ''' checked in column order. For example, if only Y changed, channel, tolerances and X match and
    ''' the Y check returns True.
    ''' </summary>
    Private Function CheckStepParamUpdate(ByVal row As Integer, ByVal JobIdx As Integer, ByVal StepIdx As Integer) As Boolean
        Dim col As Integer
        Dim iV As Integer
        Dim idx As Integer

        col = SHEET_ST_COL
        idx = StepIdx
        With spdDataModelSheet
            iV = .GetValue(row, col)

            If iV <> JobParaPrev.Job(JobIdx).JobStep(idx).JOB01_STEP01_CH Then
                Return True
            End If

            If .GetValue(row, col + 1) <> JobParaPrev.Job(JobIdx).JobStep(idx).JOB01_STEP01_TOLERANCE1 Then
                Return True
            End If
            If .GetValue(row, col + 2) <> JobParaPrev.Job(JobIdx).JobStep(idx).JOB01_STEP01_TOLERANCE2 Then
                Return True
            End If
            If .GetValue(row, col + 3) <> JobParaPrev.Job(JobIdx).JobStep(idx).JOB01_STEP01_XPOS Then
                Return True
            End If
            If .GetValue(row, col + 4) <> JobParaPrev.Job(JobIdx).JobStep(idx).JOB01_STEP01_YPOS Then
                Return True
            End If
            If .GetValue(row, col + 5) <> JobParaPrev.Job(JobIdx).JobStep(idx).JOB01_STEP01_ZPOS Then
                Return True
            End If
        End With

        Return False

    End Function

    Private Sub frmTraceJobParameterSetup_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        ' Stops teaching first, so the thread has exited and the port is closed before the
        ' spindle's flags are cleared.
        If bTeaching Then TeachingStop()
        GL_System.Project(PIdx).Spindle(SIdx).frmTraceJobParameterSetup_Flag = False
        GL_System.Project(PIdx).Spindle(SIdx).frmTraceJobParameterSetup_Edit = False
        'Locationを保存
        gFrmPosSize(Me, 1, 0, -1)

    End Sub

    ''' <summary>
    ''' Decides whether the form may close. If the method at stack frame 7 is named DefFrameProc and
    ''' the form has a ParentForm, it returns at once with no prompt. Otherwise a close goes ahead
    ''' only while the Cancel button is enabled, which is not the case during teaching, or when the
    ''' application is closing. With unsaved edits and no application close, message 44 must be
    ''' answered Yes.
    ''' </summary>
    Private Sub frmTraceJobParameterSetup_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

        Dim st As New StackTrace(True)
        Dim name As String
        name = st.GetFrame(7).GetMethod().Name
        If name = "DefFrameProc" Then
            If Me.ParentForm IsNot Nothing Then
                Return
            End If
        End If

        If Cancel_Button.Enabled = True Or GL_CloseFlag = True Then
            '終了ボタンが有効の時はメッセージを出力
            If chgMsgOn = True And GL_CloseFlag = False Then
                'メッセージ表示処理のみ追加(データのチェックは無し)
                If gMsgOut(44, "") <> DialogResult.Yes Then
                    e.Cancel = True
                    Return
                End If
            End If
        Else
            '終了ボタンが無効の時は、Closeキャンセル
            e.Cancel = True
        End If


    End Sub

    ''' <summary>
    ''' Sets bold or regular on cell (row, col) using the spread control's font family and size.
    ''' Nothing happens unless theRow equals row or is negative.
    ''' </summary>
    Private Sub ChangeFontStyle(ByVal theRow As Integer, ByVal col As Integer, ByVal row As Integer, ByVal bBold As Boolean)
        If theRow = row Or theRow < 0 Then
            With FpSpread1_Sheet1
                Dim style As Drawing.FontStyle = Drawing.FontStyle.Regular
                If bBold Then
                    style = Drawing.FontStyle.Bold
                End If
                Dim styAlert As FarPoint.Win.Spread.StyleInfo
                styAlert = spdStyleModelSheet.GetCompositeInfo(-1, -1, -1, Nothing)
                .Cells(row, col).Font = New Font(FpSpread1.Font.FontFamily, FpSpread1.Font.Size, style)
            End With
        End If
    End Sub

    ''' <summary>
    ''' Draws each value that differs from JobParaPrev's job idx in bold and the rest in regular.
    ''' IdxData picks one panel field, the step rows, or everything (All); for steps, row limits the
    ''' work to one row, and -1 means all rows. A negative idx (no job) does nothing. Text boxes are
    ''' compared as text and combos by index.
    ''' </summary>
    Private Sub DispChangeDataFont(ByVal IdxData As enmDataIdx, ByVal idx As Integer, Optional ByVal row As Integer = -1)
        Dim scol As Integer
        Dim srow As Integer
        Dim idxStep As Integer
        Dim style As Drawing.FontStyle

        scol = SHEET_ST_COL
        If idx < 0 Then Exit Sub
        With spdDataModelSheet

            'Change display style for Bold
            style = Drawing.FontStyle.Regular
            If IdxData = enmDataIdx.All Or IdxData = enmDataIdx.JobNo Then

                If lblJobNo.Text = JobParaPrev.Job(idx).No Then
                    style = Drawing.FontStyle.Regular
                Else
                    style = Drawing.FontStyle.Bold
                End If

                lblJobNo.Font = New Drawing.Font(lblJobNo.Font.FontFamily, lblJobNo.Font.SizeInPoints, style)

            End If
            If IdxData = enmDataIdx.All Or IdxData = enmDataIdx.JobName Then

                If txtJobName.Text = JobParaPrev.Job(idx).JOB01_JOB_NAME Then
                    style = Drawing.FontStyle.Regular
                Else
                    style = Drawing.FontStyle.Bold
                End If
                txtJobName.Font = New Drawing.Font(txtJobName.Font.FontFamily, txtJobName.Font.SizeInPoints, style)
            End If
            If IdxData = enmDataIdx.All Or IdxData = enmDataIdx.Sequence Then


                If cmbSequence.SelectedIndex = JobParaPrev.Job(idx).JOB01_SEAQUENCE Then
                    style = Drawing.FontStyle.Regular
                Else
                    style = Drawing.FontStyle.Bold
                End If
                cmbSequence.Font = New Drawing.Font(cmbSequence.Font.FontFamily, cmbSequence.Font.SizeInPoints, style)

            End If
            If IdxData = enmDataIdx.All Or IdxData = enmDataIdx.StartTime Then

                ' The stored time is compared through CStr, so "05" in the box against a stored 5
                ' counts as changed.
                If txtStartTime.Text = CStr(JobParaPrev.Job(idx).JOB01_START_WAIT_TIME) Then
                    style = Drawing.FontStyle.Regular
                Else
                    style = Drawing.FontStyle.Bold
                End If
                txtStartTime.Font = New Drawing.Font(txtStartTime.Font.FontFamily, txtStartTime.Font.SizeInPoints, style)

            End If
            If IdxData = enmDataIdx.All Or IdxData = enmDataIdx.EndTime Then

                If txtEndTime.Text = CStr(JobParaPrev.Job(idx).JOB01_JOB_END_TIME) Then
                    style = Drawing.FontStyle.Regular
                Else
                    style = Drawing.FontStyle.Bold
                End If
                txtEndTime.Font = New Drawing.Font(txtEndTime.Font.FontFamily, txtEndTime.Font.SizeInPoints, style)
            End If
            If IdxData = enmDataIdx.All Or IdxData = enmDataIdx.CntMethod Then

                If cmbCntMethod.SelectedIndex = JobParaPrev.Job(idx).JOB01_COUNT_METHOD Then
                    style = Drawing.FontStyle.Regular
                Else
                    style = Drawing.FontStyle.Bold
                End If
                cmbCntMethod.Font = New Drawing.Font(cmbCntMethod.Font.FontFamily, cmbCntMethod.Font.SizeInPoints, style)

            End If
            If IdxData = enmDataIdx.All Or IdxData = enmDataIdx.LineCtrl Then

                If cmbLineCtrl.SelectedIndex = JobParaPrev.Job(idx).JOB01_LINE_CONTROL_SELECT Then
                    style = Drawing.FontStyle.Regular
                Else
                    style = Drawing.FontStyle.Bold
                End If
                cmbLineCtrl.Font = New Drawing.Font(cmbLineCtrl.Font.FontFamily, cmbLineCtrl.Font.SizeInPoints, style)

            End If
            If IdxData = enmDataIdx.All Or IdxData = enmDataIdx.Repeat Then

                If cmbRepeat.SelectedIndex = JobParaPrev.Job(idx).JOB01_REPEAT_JOB Then
                    style = Drawing.FontStyle.Regular
                Else
                    style = Drawing.FontStyle.Bold
                End If
                cmbRepeat.Font = New Drawing.Font(cmbRepeat.Font.FontFamily, cmbRepeat.Font.SizeInPoints, style)

            End If
            If IdxData = enmDataIdx.All Or IdxData = enmDataIdx.Loosing Then

                If cmbLoosing.SelectedIndex = JobParaPrev.Job(idx).JOB01_TOOL_LOOSING Then
                    style = Drawing.FontStyle.Regular
                Else
                    style = Drawing.FontStyle.Bold
                End If
                cmbLoosing.Font = New Drawing.Font(cmbLoosing.Font.FontFamily, cmbLoosing.Font.SizeInPoints, style)

            End If
            If IdxData = enmDataIdx.All Or IdxData = enmDataIdx.ToolLock Then

                If cmbToolLock.SelectedIndex = JobParaPrev.Job(idx).JOB01_TOOL_LOCKED Then
                    style = Drawing.FontStyle.Regular
                Else
                    style = Drawing.FontStyle.Bold
                End If
                cmbToolLock.Font = New Drawing.Font(cmbToolLock.Font.FontFamily, cmbToolLock.Font.SizeInPoints, style)

            End If
            If IdxData = enmDataIdx.All Or IdxData = enmDataIdx.EndPosition Then

                If cmbEndPos.SelectedIndex = JobParaPrev.Job(idx).JOB01_END_POSITION Then
                    style = Drawing.FontStyle.Regular
                Else
                    style = Drawing.FontStyle.Bold
                End If
                cmbEndPos.Font = New Drawing.Font(cmbEndPos.Font.FontFamily, cmbEndPos.Font.SizeInPoints, style)

            End If
            If IdxData = enmDataIdx.All Or IdxData = enmDataIdx.PosMon Then

                If cmbPosMon.SelectedIndex = JobParaPrev.Job(idx).JOB01_POSITION_MONITOR Then
                    style = Drawing.FontStyle.Regular
                Else
                    style = Drawing.FontStyle.Bold
                End If
                cmbPosMon.Font = New Drawing.Font(cmbPosMon.Font.FontFamily, cmbPosMon.Font.SizeInPoints, style)

            End If
            If IdxData = enmDataIdx.All Or IdxData = enmDataIdx.Steps Then
                ' Rows 1 to 63 map to step indexes 0 to 62, and a row of -1 refreshes all of them.
                For idxStep = 0 To 63 - 1
                    srow = idxStep + 1
                    If row = -1 Or row = srow Then
                        Dim iV As Integer = .GetValue(srow, scol)
                        ' IIf gives True (bold) when the cell differs from the baseline; for
                        ' example, channel 3 against a stored 0 is bold.
                        ChangeFontStyle(srow, scol, srow, CBool(IIf(iV = JobParaPrev.Job(idx).JobStep(idxStep).JOB01_STEP01_CH, False, True)))
                        ChangeFontStyle(srow, scol + 1, srow, CBool(IIf(.GetValue(srow, scol + 1) = JobParaPrev.Job(idx).JobStep(idxStep).JOB01_STEP01_TOLERANCE1, False, True)))
                        ChangeFontStyle(srow, scol + 2, srow, CBool(IIf(.GetValue(srow, scol + 2) = JobParaPrev.Job(idx).JobStep(idxStep).JOB01_STEP01_TOLERANCE2, False, True)))
                        ChangeFontStyle(srow, scol + 3, srow, CBool(IIf(.GetValue(srow, scol + 3) = JobParaPrev.Job(idx).JobStep(idxStep).JOB01_STEP01_XPOS, False, True)))
                        ChangeFontStyle(srow, scol + 4, srow, CBool(IIf(.GetValue(srow, scol + 4) = JobParaPrev.Job(idx).JobStep(idxStep).JOB01_STEP01_YPOS, False, True)))
                        ChangeFontStyle(srow, scol + 5, srow, CBool(IIf(.GetValue(srow, scol + 5) = JobParaPrev.Job(idx).JobStep(idxStep).JOB01_STEP01_ZPOS, False, True)))
                    End If
                Next

            End If
        End With
    End Sub

    ''' <summary>
    ''' Reloads JobParaPrev from the spindle's TraceJobParaPrev and re-marks the visible job, so
    ''' values that now match the baseline go back to regular font.
    ''' </summary>
    Public Sub ReDrawAfterUpload()


        FpSpread1.SuspendLayout()
        'データの再読込み
        CopyStructJobPara(GL_System.Project(PIdx).Spindle(SIdx).TraceJobParaPrev, JobParaPrev)

        If wkSelectJobNo > 0 Then
            DispChangeDataFont(enmDataIdx.All, wkSelectJobNo - 1)

        End If
        FpSpread1.ResumeLayout(True)

    End Sub

    ''' <summary>
    ''' Shows the newly selected job. It is ignored while loading, copying or changing the job set,
    ''' and bInitial is held during the refill so the panel handlers do not flag edits. The previous
    ''' job's edits were already saved by comboSelectJOBNo_Enter.
    ''' </summary>
    Private Sub comboSelectJOBNo_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles comboSelectJOBNo.SelectedIndexChanged

        Dim JobIdx As Integer
        Dim COL_Step As Integer

        COL_Step = 3
        If bInitial = True Or bUseJobChange = True Or bJobCopy = True Then Exit Sub
        FpSpread1.SuspendLayout()
        bInitial = True

        With FpSpread1_Sheet1
            If comboSelectJOBNo.SelectedIndex <> -1 Then
                wkSelectJobNo = GetJobSelectComboValue()
                JobIdx = wkSelectJobNo - 1
            Else
                wkSelectJobNo = 0
            End If
            jobDisp(wkJobPara)

            If wkSelectJobNo > 0 Then
                JobParaVerify()

                ParamEnabledCtrl(True)
            Else
                ParamEnabledCtrl(False)
            End If


        End With
        bInitial = False
        FpSpread1.ResumeLayout(True)
    End Sub

    ''' <summary>
    ''' Saves the visible job, opens the copy dialog with the use flags and the current job number,
    ''' and unless cancelled copies the visible job to the chosen targets and rebuilds the combo.
    ''' UsedCH receives wkJobUse itself, not a clone, so the dialog shares the same array.
    ''' </summary>
    Private Sub btnCopy_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCopy.Click
        Dim iRet As Windows.Forms.DialogResult
        If wkSelectJobNo > 0 Then
            jobparaGet(wkJobPara.Job(wkSelectJobNo - 1), wkSelectJobNo - 1)
        End If
        Dim chCpy As New frmVariousParameterCopy(frmVariousParameterCopy.enmMode.TraceJobParameterSetup)
        chCpy.PIdx = PIdx
        chCpy.SIdx = SIdx
        chCpy.UsedCH = wkJobUse
        chCpy.CHIdx = wkSelectJobNo

        iRet = chCpy.ShowDialog()
        If iRet <> Windows.Forms.DialogResult.Cancel Then
            'copy exec
            bJobCopy = True
            Me.FpSpread1.Visible = False

            jobCopyExec(chCpy.selCopyCH)

            UpdateJobSelectComboList(wkJobPara, wkJobUse)
            Me.FpSpread1.Visible = True
            chgMsgOn = True
            GL_System.Project(PIdx).Spindle(SIdx).frmTraceJobParameterSetup_Edit = True
            bJobCopy = False
        End If
        chCpy.Dispose()

    End Sub

    ''' <summary>
    ''' For each index marked ByCopyTo, marks that job in use and updated and copies the visible
    ''' panel settings and all 63 step rows from the sheet. Job number and name are not copied.
    ''' Indexes of selCopyCH are job indexes.
    ''' </summary>
    Private Sub jobCopyExec(ByVal selCopyCH() As frmVariousParameterCopy.selData)
        Dim i As Integer
        For i = 0 To selCopyCH.Length - 1
            If selCopyCH(i) = frmVariousParameterCopy.selData.ByCopyTo Then
                wkJobUse(i) = 1
                wkJobPara.Job(i).Update = 1
                wkJobPara.Job(i).JOB01_SEAQUENCE = cmbSequence.SelectedIndex
                wkJobPara.Job(i).JOB01_START_WAIT_TIME = CInt(txtStartTime.Text)
                wkJobPara.Job(i).JOB01_JOB_END_TIME = CInt(txtEndTime.Text)
                wkJobPara.Job(i).JOB01_COUNT_METHOD = cmbCntMethod.SelectedIndex
                wkJobPara.Job(i).JOB01_LINE_CONTROL_SELECT = cmbLineCtrl.SelectedIndex
                wkJobPara.Job(i).JOB01_REPEAT_JOB = cmbRepeat.SelectedIndex
                wkJobPara.Job(i).JOB01_TOOL_LOOSING = cmbLoosing.SelectedIndex
                wkJobPara.Job(i).JOB01_TOOL_LOCKED = cmbToolLock.SelectedIndex
                wkJobPara.Job(i).JOB01_END_POSITION = cmbEndPos.SelectedIndex
                wkJobPara.Job(i).JOB01_POSITION_MONITOR = cmbPosMon.SelectedIndex

                With spdDataModelSheet
                    Dim iR As Integer
                    Dim iC As Integer
                    Dim iK As Integer
                    iR = 1
                    iC = 3

                    For iK = 0 To 62
                        ' The channel goes through CByte, so it must be in 0 to 255; the combo
                        ' only offers channels 0 to 99.
                        wkJobPara.Job(i).JobStep(iK).JOB01_STEP01_CH = CByte(.GetValue(iR, iC))
                        wkJobPara.Job(i).JobStep(iK).JOB01_STEP01_TOLERANCE1 = .GetValue(iR, iC + 1)
                        wkJobPara.Job(i).JobStep(iK).JOB01_STEP01_TOLERANCE2 = .GetValue(iR, iC + 2)
                        wkJobPara.Job(i).JobStep(iK).JOB01_STEP01_XPOS = .GetValue(iR, iC + 3)
                        wkJobPara.Job(i).JobStep(iK).JOB01_STEP01_YPOS = .GetValue(iR, iC + 4)
                        wkJobPara.Job(i).JobStep(iK).JOB01_STEP01_ZPOS = .GetValue(iR, iC + 5)
                        iR = iR + 1
                    Next
                End With
                chgMsgOn = True
            End If
        Next
    End Sub

    ''' <summary>
    ''' Returns the job number before "@" in the given entry, or in the selected one, and 0 when
    ''' nothing is selected; for example, an entry starting "7@" gives 7.
    ''' </summary>
    Private Function GetJobSelectComboValue(Optional ByVal ListIdx As Integer = -1) As Integer
        Dim idx As Integer
        Dim val As Integer
        Dim StrIdx As Integer

        If ListIdx >= 0 Then
            idx = ListIdx
        Else
            idx = comboSelectJOBNo.SelectedIndex
        End If
        If idx = -1 Then
            val = 0
        Else
            StrIdx = comboSelectJOBNo.Items(idx).ToString.IndexOf("@")
            val = CInt(comboSelectJOBNo.Items(idx).ToString.Substring(0, StrIdx))
        End If
        Return val
    End Function

    ''' <summary>
    ''' Enables or disables the panel, sheet, job combo and copy button together; it is called with
    ''' False when no job is selected.
    ''' </summary>
    Private Sub ParamEnabledCtrl(ByVal bEnabled As Boolean)
        txtJobName.Enabled = bEnabled
        cmbSequence.Enabled = bEnabled
        txtStartTime.Enabled = bEnabled
        txtEndTime.Enabled = bEnabled
        cmbCntMethod.Enabled = bEnabled
        cmbLineCtrl.Enabled = bEnabled
        cmbRepeat.Enabled = bEnabled
        cmbLoosing.Enabled = bEnabled
        cmbToolLock.Enabled = bEnabled
        cmbEndPos.Enabled = bEnabled
        cmbPosMon.Enabled = bEnabled
        FpSpread1.Enabled = bEnabled
        ' btnJobAddAndDel is not part of this set, so jobs can still be added when none exist.
        comboSelectJOBNo.Enabled = bEnabled
        btnCopy.Enabled = bEnabled
    End Sub

    ''' <summary>
    ''' Saves the visible job's edits into wkJobPara before the user can pick another job. The combo
    ''' is disabled when no job is selected, which keeps JobIdx at a real job here.
    ''' </summary>
    Private Sub comboSelectJOBNo_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles comboSelectJOBNo.Enter
        Dim JobIdx As Integer
        JobIdx = wkSelectJobNo - 1
        jobparaGet(wkJobPara.Job(JobIdx), JobIdx)
    End Sub

    ''' <summary>
    ''' Keeps the combo entry's name in step with typing: the name goes into wkJobPara, and the list
    ''' is rebuilt, which reselects the same job with its handler detached.
    ''' </summary>
    Private Sub txtJobName_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtJobName.TextChanged
        ' ComboBoxに表示を行う

        wkJobPara.Job(wkSelectJobNo - 1).JOB01_JOB_NAME = txtJobName.Text
        UpdateJobSelectComboList(wkJobPara, wkJobUse)
        DispChangeDataFont(enmDataIdx.JobName, wkSelectJobNo - 1)
        If bInitial = False Then
            chgMsgOn = True
        End If
    End Sub
    ''' <summary>
    ''' Lets only digits and backspace through to the time boxes.
    ''' </summary>
    Private Sub InputTime_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtEndTime.KeyPress, txtStartTime.KeyPress
        '数字入力のみ
        If (e.KeyChar < "0"c Or e.KeyChar > "9"c) And e.KeyChar <> vbBack Then
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Like the other panel handlers below, it re-marks only its own field against the baseline and
    ''' flags an edit unless the form is loading.
    ''' </summary>
    Private Sub cmbSequence_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbSequence.SelectedIndexChanged
        DispChangeDataFont(enmDataIdx.Sequence, wkSelectJobNo - 1)
        If bInitial = False Then
            chgMsgOn = True
        End If
    End Sub

    ''' <summary>
    ''' Count-method field: same bold re-marking and edit flag.
    ''' </summary>
    Private Sub cmbCntMethod_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbCntMethod.SelectedIndexChanged
        DispChangeDataFont(enmDataIdx.CntMethod, wkSelectJobNo - 1)
        If bInitial = False Then
            chgMsgOn = True
        End If
    End Sub

    ''' <summary>
    ''' Line-control field: same bold re-marking and edit flag.
    ''' </summary>
    Private Sub cmbLineCtrl_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbLineCtrl.SelectedIndexChanged
        DispChangeDataFont(enmDataIdx.LineCtrl, wkSelectJobNo - 1)
        If bInitial = False Then
            chgMsgOn = True
        End If
    End Sub

    ''' <summary>
    ''' Tool-loosing field: same bold re-marking and edit flag.
    ''' </summary>
    Private Sub cmbLoosing_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbLoosing.SelectedIndexChanged
        DispChangeDataFont(enmDataIdx.Loosing, wkSelectJobNo - 1)
        If bInitial = False Then
            chgMsgOn = True
        End If
    End Sub

    Private Sub cmbRepeat_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbRepeat.SelectedIndexChanged
        DispChangeDataFont(enmDataIdx.Repeat, wkSelectJobNo - 1)
        If bInitial = False Then
            chgMsgOn = True
        End If
    End Sub

    Private Sub cmbToolLock_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbToolLock.SelectedIndexChanged
        DispChangeDataFont(enmDataIdx.ToolLock, wkSelectJobNo - 1)
        If bInitial = False Then
            chgMsgOn = True
        End If
    End Sub

    ''' <summary>
    ''' The text is compared through CStr against the stored end time, so leading zeros count as a
    ''' change.
    ''' </summary>
    Private Sub txtEndTime_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtEndTime.TextChanged
        DispChangeDataFont(enmDataIdx.EndTime, wkSelectJobNo - 1)
        If bInitial = False Then
            chgMsgOn = True
        End If

    End Sub

    Private Sub txtStartTime_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtStartTime.TextChanged
        DispChangeDataFont(enmDataIdx.StartTime, wkSelectJobNo - 1)
        If bInitial = False Then
            chgMsgOn = True
        End If

    End Sub

    Private Sub cmbEndPos_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbEndPos.SelectedIndexChanged
        DispChangeDataFont(enmDataIdx.EndPosition, wkSelectJobNo - 1)
        If bInitial = False Then
            chgMsgOn = True
        End If
    End Sub

    Private Sub cmbPosMon_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbPosMon.SelectedIndexChanged
        DispChangeDataFont(enmDataIdx.PosMon, wkSelectJobNo - 1)
        If bInitial = False Then
            chgMsgOn = True
        End If
    End Sub

    ''' <summary>
    ''' Gives one cell its own number cell type with the given range, custom format and decimal
    ''' places.
    ''' </summary>
    Private Sub setSpreadSettings(ByVal row As Integer, ByVal col As Integer, ByVal strFormat As String, ByVal dblMinVal As Double, ByVal dblMaxVal As Double, ByVal iDecimal As Integer)
        Dim sellType As FarPoint.Win.Spread.CellType.NumberCellType = New FarPoint.Win.Spread.CellType.NumberCellType()
        sellType.MinimumValue = dblMinVal
        sellType.MaximumValue = dblMaxVal
        sellType.FractionCustomFormat = strFormat
        sellType.DecimalPlaces = iDecimal
        FpSpread1_Sheet1.Cells(row, col).CellType = sellType
    End Sub
    ''' <summary>
    ''' Sets up rows 1 to 63: tolerance 1 from 0 to 99, tolerance 2 from 0 to 999, and X/Y/Z from
    ''' -99999 to 99999, all as integers. checkNumCheck further limits X/Y/Z to -32768 to 32767 when
    ''' an edit is committed.
    ''' </summary>
    Private Sub sheetSet()
        Dim sCnt As Integer

        For sCnt = 1 To 63
            setSpreadSettings(sCnt, 4, "#0", 0, 99, 0)
            setSpreadSettings(sCnt, 5, "##0", 0, 999, 0)
            setSpreadSettings(sCnt, 6, "####0", -99999, 99999, 0) 'X
            setSpreadSettings(sCnt, 7, "####0", -99999, 99999, 0) 'Y
            setSpreadSettings(sCnt, 8, "####0", -99999, 99999, 0) 'Z

        Next


    End Sub
    ''' <summary>
    ''' Returns False and shows a message only when an X/Y/Z cell (columns 6 to 8) holds a number
    ''' outside -32768 to 32767. Data that is not numeric, and every other column, pass. For
    ''' example, 40000 in column 6 shows the range "-32768 - 32767" and returns False.
    ''' </summary>
    Private Function checkNumCheck(ByVal rowIndex As Integer, ByVal colIndex As Integer, ByVal data As Object) As Boolean
        '入力邪巻のチェックロジック（チェック処理は可変）返却値は以下の通り
        'True:OK, False:NG
        Dim MaxVal As Double = 0


        Dim MinVal As Double = 0
        Dim chkVal As Boolean
        Dim Fmt As String = ""
        Dim strMsg As String = ""
        Dim pp As Double
        '数値チェック
        chkVal = Double.TryParse(data, pp)
        If chkVal = False Then
            Return True
        End If
        Select Case colIndex
            Case 6, 7, 8
                strMsg = ""
                Fmt = "#####0"
                MinVal = -32768
                MaxVal = 32767
            Case Else
                Return True
        End Select

        ' data is an Object, so this comparison with the Double limits uses late binding.
        If MinVal > data Or MaxVal < data Then
            '確認処理に移行
            Dim msg As String = lgKensaErrMsg(30) & MinVal.ToString(Fmt) & " - " & MaxVal.ToString(Fmt)
            If strMsg <> "" Then
                msg = msg & " (" & strMsg & ")"
            End If
            MsgBox(msg)
            Return False
        End If

        Return True

    End Function

    ''' <summary>
    ''' Shared between the UI thread and the teaching thread: the timer reads threadTeachSts, and
    ''' TeachingStop sets threadTeachAbortReq and joins threadTeachProc.
    ''' </summary>
    Private threadTeachProc As System.Threading.Thread
    Private threadTeachSts As Integer
    Private threadTeachAbortReq As Boolean

    ''' <summary>
    ''' Teaching statuses. The timer turns UNMATCH into message 146, TRACEARM_INVALID into 150,
    ''' FASTEN into 145, BUSY into 147 and TIMEOUT into 157, while COM_ERR shows a port error. Only
    ''' OK lets TeachingStop make the monitor assignment.
    ''' </summary>
    Private Const THREAD_TEACH_OK As Integer = 0
    Private Const THREAD_TEACH_UNMATCH As Integer = 1
    Private Const THREAD_TEACH_TRACEARM_INVALID As Integer = 2
    Private Const THREAD_TEACH_COM_ERR As Integer = -1
    Private Const THREAD_TEACH_FASTEN As Integer = -2
    Private Const THREAD_TEACH_BUSY As Integer = -3
    Private Const THREAD_TEACH_TIMEOUT As Integer = -4
    Private Const THREAD_TEACH_ALL_START As Integer = 3


    ''' <summary>
    ''' Number of ID info areas scanned by ReUseChannelIdInfoCheck and OK_Button_Click; 0 skips both
    ''' checks.
    ''' </summary>
    Private IDInfoAreaCount As Integer
    Private blIDInfoArea As Boolean
    ''' <summary>
    ''' Cell value saved when editing starts, and restored by FpSpread1_CellChange when a value
    ''' fails the range check or is emptied.
    ''' </summary>
    Private objPreviousValues As Object

End Class
