''' <summary>
''' Core piece of the PLC ladder screen: the form's own events, the ladder sheet's cell work and the
''' shared flags and codes the other pieces (.2 to .9) call.
''' The ladder sheet holds one line of the ladder in three sheet rows: the I/O names, the element
''' images (Tag = image index, Note = ladder string), the comment or timer preset. Column 0 holds
''' the line number, column 1 the step (output) number, column 2 the start code, columns 3 to 11
''' the contacts and lines, column 12 the coil or timer, column 13 the end code.
''' </summary>
Partial Public Class frmPlcLadder
    Inherits System.Windows.Forms.Form

#Region "Constants"
    ''' <summary>
    ''' Ladder strings by image index (OFF and ON give the same string). A line piece is one
    ''' character; a contact, coil or timer is three characters followed by its 4-digit address.
    ''' </summary>
    Private Shared ReadOnly LDR_STR_ARR() As String = {"-", "-", "v", "v", "^", "^", "+", "+",
                                                       "| |", "| |", "|/|", "|/|", "( )", "( )", "[T]", "[T]"}
    ''' <summary>Last line of a ladder image (also the controller's end of image).</summary>
    Private Const LDR_END_LADDER As String = "$"
    Private Const LDR_ADDR_NONE As String = "FFFF"
    Private Const PLC_FILE_SECTION_STR2 As String = "PLC_LADDER"
    Private Const PLC_FILE_SECTION_TIMER As String = "PLC_TIMER"
    Private Const SHEET_LADDER_TIMER_MAX As Integer = 15

    ''' <summary>Slave id of the I/O assignment reads.</summary>
    Private Const IoSlaveStanby As Integer = 1

    Private Shared SHEET_LADDER_SELECT_COLOR As Color = Color.LightSkyBlue
#End Region

#Region "Variables"
    ' Cells painted as selected (image row, column)
    Private SheetLadderSelCells As New List(Of Point)
    ' True while the monitor's tick holds the port
    Private MoniReading As Boolean = False
#End Region

    ''' <summary>
    ''' Codes and file keys shared by every ladder screen.
    ''' </summary>
    Shared Sub New()
        CHANGED_CELL_BGCOLOR = Color.Yellow
        CHANGED_CELL_FGCOLOR = Color.Red
        LDR_START_CODE_USER = ">"
        LDR_START_CODE_SYSTEM = "<"
        LDR_END_LINE = "O"
        PLC_FILE_EXTENTION = STRExtensionByVer4
        PLC_FILE_EXTENTION_V3 = STRExtensionByVer3
        IO_NOT_ASSIGN_WORD = "???"
        INTERNAL_IO_PREFIX = "*"
        ' Project file keys: EMF38#0000 timers, #0010.. comments, #2000.. ladder lines
        PLC_FILE_REG_ADRRESS2 = "EMF38#"
        PLC_FILE_SECTION_STR3 = "PLC_COMMENT"
        SHEET_ROW_TIMER0_NUM = SHEET_LADDER_TIMER_MAX + 1
        ' I/O assignment file: one section a group, keys EMF02#0700..
        PLC_FILE_REG_ADRRESS0 = "EMF02#"
        PLC_FILE_SECTION_STR01 = "IOALLOCCNTIN"
        PLC_FILE_SECTION_STR02 = "IOALLOCCNTOUT"
        PLC_FILE_SECTION_STR03 = "IOALLOCEXIN"
        PLC_FILE_SECTION_STR04 = "IOALLOCEXOUT"
        PLC_FILE_SECTION_STR05 = "IOALLOCRMIN"
        PLC_FILE_SECTION_STR06 = "IOALLOCRMOUT"
        PLC_FILE_SECTION_STR07 = "TCUIOALLOCCNTIN"
        PLC_FILE_SECTION_STR08 = "TCUIOALLOCCNTOUT"
        PLC_FILE_SECTION_STR09 = "TCUIOALLOCEXIN"
        PLC_FILE_SECTION_STR10 = "TCUIOALLOCEXOUT"
        PLC_FILE_SECTION_STR11 = "TCUIOALLOCSW"
        PLC_FILE_SECTION_STR12 = "TCUIOALLOCLED"
        IO_FILE_EXTENTION = ".ioasn"
    End Sub

#Region "Form events"
    Private Sub frmPlcLadder_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        _fm = New clsFormOption(Me)
        SetFormComponentName(Me)
        gFrmPosSize(Me, 0, 0)
        GL_System.Project(PIdx).Spindle(SIdx).frmPlcLadder_Flag = True
        Me.Text = Me.Text & " - " & GL_System.Project(PIdx).Name & " [" & (SIdx + 1).ToString & "]"

        checkType4ByMyFrm = checkType4(GL_System.Project(PIdx), SIdx)
        checkTraceArm_TreeView = GL_System.Project(PIdx).Download_TraceArm_TreeView
        ' Controllers before type 4 keep the version-21 limits (100 steps, timers 0 to 9)
        intControllerVersion = IIf(checkType4ByMyFrm, 22, 21)
        ' Only the edit level may change the ladder (as the I/O assignment's OK button)
        EnableLadderEdit = (GL_UserLevel = 3)

        AddHandler FpSpreadLadder.MouseUp, AddressOf FpSpreadLadder_MouseUp
        AddHandler FpSpreadLadder.CellClick, AddressOf FpSpreadLadder_CellClick
        AddHandler FpSpreadLadder.Change, AddressOf FpSpreadLadder_Change
        AddHandler FpSpreadLadder.SizeChanged, AddressOf FpSpreadLadder_SizeChanged
        AddHandler btnVerify.Click, AddressOf btnVerify_Click
        AddHandler btnConvert.Click, AddressOf btnConvert_Click
        AddHandler btnPrint.Click, AddressOf btnPrint_Click
        AddHandler Button_Save.Click, AddressOf Button_Save_Click
        AddHandler Button_Load.Click, AddressOf Button_Load_Click
        AddHandler btnFileSave_OutPut.Click, AddressOf btnFileSave_OutPut_Click
        AddHandler btnFileLoad_OutPut.Click, AddressOf btnFileRoad_OutPut_Click
        For Each spr As FarPoint.Win.Spread.FpSpread In {FpSpreadCmtExtInp, FpSpreadCmtExtOut, FpSpreadCmtIntInp, FpSpreadCmtIntOut}
            AddHandler spr.EditModeOff, AddressOf FpSpreadCmtExtInp_EditModeOff
        Next
        For Each spr As FarPoint.Win.Spread.FpSpread In {FpSpreadExtIoInp, FpSpreadExtIoOut, FpSpreadIntIoInp, FpSpreadIntIoOut}
            AddHandler spr.CellDoubleClick, AddressOf FpSpreadIO_CellDoubleClick
        Next
        AddHandler FpSpreadAssignedInp.CellDoubleClick, AddressOf FpSpreadAssigned_CellDoubleClick
        AddHandler FpSpreadAssignedOut.CellDoubleClick, AddressOf FpSpreadAssigned_CellDoubleClick
        AddHandler FpSpreadAssignedInp.Enter, AddressOf FpSpreadAssignedInp_Enter
        AddHandler FpSpreadAssignedOut.Enter, AddressOf FpSpreadAssignedOut_Enter
        AddHandler FpSpreadCmtExtInp.Enter, AddressOf FpSpreadCmtExtInp_Enter
        AddHandler FpSpreadCmtExtOut.Enter, AddressOf FpSpreadCmtExtOut_Enter
        AddHandler FpSpreadCmtIntInp.Enter, AddressOf FpSpreadCmtIntInp_Enter
        AddHandler FpSpreadCmtIntOut.Enter, AddressOf FpSpreadCmtIntOut_Enter
        AddHandler FpSpreadExtIoInp.Enter, AddressOf FpSpreadExtIoInp_Enter
        AddHandler FpSpreadExtIoOut.Enter, AddressOf FpSpreadExtIoOut_Enter
        AddHandler FpSpreadIntIoInp.Enter, AddressOf FpSpreadIntIoInp_Enter
        AddHandler FpSpreadIntIoOut.Enter, AddressOf FpSpreadIntIoOut_Enter
        AddHandler FpSpreadLadder.Enter, AddressOf FpSpreadLadder_Enter
        AddHandler FpSpreadSheetIN.Enter, AddressOf FpSpreadSheetIN_Enter
        AddHandler FpSpreadSheetINIO.Enter, AddressOf FpSpreadSheetINIO_Enter
        AddHandler FpSpreadSheetOUT.Enter, AddressOf FpSpreadSheetOUT_Enter
        AddHandler FpSpreadSheetOUTIO.Enter, AddressOf FpSpreadSheetOUTIO_Enter

        Call frmPlcLadder_ShowInit("", True)

        MonitorModeEnabled(False)
        If Not EnableLadderEdit Then
            LadderButtonEnabled(False)
            EditButtonEnabled(False)
        End If
        SequenceStatus_Show(False)
        Call ProgressBar_Enable(False, 0)

        If IoAssignOnlyMode Then
            SelectIoAssignTab()
        End If
    End Sub

    Private Sub frmPlcLadder_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' No close while the controller is being read or written
        If DisableCloseButton Then
            e.Cancel = True
            If PLCLadderClick_Flg Then PLCLadderOpenCancel_Flg = True
            Exit Sub
        End If

        If (SheetLdrChangedFlag Or SheetCmtChangedFlag Or SheetIoAChangedFlag) And GL_CloseFlag = False Then
            If gMsgOut(44, "") <> vbYes Then
                e.Cancel = True
                If PLCLadderClick_Flg Then PLCLadderOpenCancel_Flg = True
                Exit Sub
            End If
        End If

        If IsMonitorMode Then
            If MoniReading Then
                ' closed once the monitor's reading is done
                ThreadReq = 2
                e.Cancel = True
                Exit Sub
            End If
            btnMonStop_Click(btnMonStop, EventArgs.Empty)
        End If
        TimerMoni.Stop()
    End Sub

    Private Sub frmPlcLadder_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        gFrmPosSize(Me, 1, 0)
        ForceIoForm.Close()
        GL_System.Project(PIdx).Spindle(SIdx).frmPlcLadder_Flag = False
        GL_System.Project(PIdx).Spindle(SIdx).frmPlcLadder_Edit = False
    End Sub

    ''' <summary>
    ''' Ladder keys: Delete, Insert, Ctrl+C / Ctrl+X / Ctrl+V on the ladder sheet.
    ''' </summary>
    Private Sub frmPlcLadder_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If TabControlTop1.SelectedTab IsNot LadderTab Then Exit Sub
        If Not FpSpreadLadder.ContainsFocus Then Exit Sub
        If IsMonitorMode Or btnDelete.Enabled = False Then Exit Sub

        Select Case e.KeyCode
            Case Keys.Delete
                btnDelete_Click(btnDelete, EventArgs.Empty) : e.Handled = True
            Case Keys.Insert
                btnInsRow_Click(btnInsRow, EventArgs.Empty) : e.Handled = True
            Case Keys.C
                If e.Control Then btnCopy_Click(btnCopy, EventArgs.Empty) : e.Handled = True
            Case Keys.X
                If e.Control Then btnCut_Click(btnCut, EventArgs.Empty) : e.Handled = True
            Case Keys.V
                If e.Control Then btnPaste_Click(btnPaste, EventArgs.Empty) : e.Handled = True
        End Select
    End Sub

    ''' <summary>
    ''' The selection follows the active cell moved by the arrow keys.
    ''' </summary>
    Private Sub frmPlcLadder_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyUp
        If TabControlTop1.SelectedTab IsNot LadderTab Then Exit Sub
        If Not FpSpreadLadder.ContainsFocus Then Exit Sub
        Select Case e.KeyCode
            Case Keys.Up, Keys.Down, Keys.Left, Keys.Right, Keys.PageUp, Keys.PageDown, Keys.Home, Keys.End, Keys.Tab, Keys.Enter
                SheetLadder_CellSelect(Nothing)
        End Select
    End Sub

    ''' <summary>
    ''' Opened for the I/O assignment only, the other tabs stay closed.
    ''' </summary>
    Private Sub TabControlTop1_Selecting(ByVal sender As Object, ByVal e As System.Windows.Forms.TabControlCancelEventArgs) Handles TabControlTop1.Selecting
        If e.TabPage Is Nothing Then Exit Sub
        If IoAssignOnlyMode And e.TabPage IsNot IoAssignTab Then
            e.Cancel = True
            Exit Sub
        End If
        ' Monitoring reads the ladder tab only
        If IsMonitorMode And e.TabPage IsNot LadderTab Then
            e.Cancel = True
            Exit Sub
        End If
        If e.TabPage Is LadderTab Then
            ' I/O names on the ladder tab follow the assignment
            SheetTab2_ShowAll(False)
        End If
    End Sub

    ''' <summary>
    ''' Leaving the comment or I/O assignment tab with unsaved edits asks first (message 44).
    ''' </summary>
    Private Sub TabControlTop1_Deselecting(ByVal sender As Object, ByVal e As System.Windows.Forms.TabControlCancelEventArgs) Handles TabControlTop1.Deselecting
        If e.TabPage Is CommentTab Then
            Dim isChanged As Boolean = SheetCmtChangedFlag
            If SheetCmt_LostFocus() = False Then
                e.Cancel = True
            ElseIf isChanged Then
                ' The sheets were rebuilt: show the comments kept last
                SheetCmt_Load(PrivatePlcData, "")
                CommentChanged(False)
            End If
        ElseIf e.TabPage Is IoAssignTab Then
            If IOAssign_LostFocus() = False Then
                e.Cancel = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' Monitoring: reads the I/O and PLC state, sends the forced I/O and shows the state.
    ''' </summary>
    Private Sub TimerMoni_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles TimerMoni.Tick
        TimerMoni.Stop()
        If IsMonitorMode = False Or hnrIO Is Nothing Then Exit Sub

        Dim id As Integer = GL_System.Project(PIdx).Spindle(SIdx).SysPara.S_PRM_CODE_ADDRESS
        Dim isRead As Boolean = False

        ' A click while the controller is read (the reads keep handling clicks) is noted in
        ' ThreadReq and served below, once the port is released
        MoniReading = True
        CheckPortBusy(GL_System.Project(PIdx), 0, "frmPlcLadder_12" & SIdx.ToString("00"))
        If hnrIO.ReadCoil(id) = 1 AndAlso hnrIO.ReadInput(id) = 1 AndAlso
           hnrVIO.ReadCoil(id) = 1 AndAlso hnrVIO.ReadInput(id) = 1 Then
            isRead = True
            If hnrPLC.ReadPlcTimerVal(id) = 1 Then
                For i As Integer = 0 To PlcTimerVal.Length - 1
                    PlcTimerVal(i) = hnrPLC.PlcTimerVal(i)
                Next
            End If
            ' Forced I/O asked for by frmPlcLadderForceIO
            If IoStopOnOff <> 0 Then
                WriteIoStop(IoStopOnOff)
                IoStopOnOff = 0
            End If
            If IoSignalOnOff <> 0 Then
                If IoSignalRegAdr.Length = 4 And IoSignalRegAdr <> LDR_ADDR_NONE Then
                    ' 2 = ON, 1 = OFF
                    GL_System.Project(PIdx).Spindle(0).pMbHnr.WriteCoilSingle(id, Convert.ToInt32(IoSignalRegAdr, 16), IIf(IoSignalOnOff = 2, 1, 0))
                End If
                IoSignalOnOff = 0
            End If
        End If
        ReleasePortBusy(GL_System.Project(PIdx), 0)
        MoniReading = False

        ' 1 = Monitor stop was clicked, 2 = the window was closed
        If ThreadReq <> 0 Then
            Dim req As Integer = ThreadReq
            ThreadReq = 0
            btnMonStop_Click(btnMonStop, EventArgs.Empty)
            If req = 2 Then Me.Close()
            Exit Sub
        End If

        If isRead = False Then
            ' The controller does not answer: monitoring ends
            gMsgOut(8, "")
            btnMonStop_Click(btnMonStop, EventArgs.Empty)
            Exit Sub
        End If

        SheetExtIo_SetStatus()
        SheetIntIo_SetStatus()
        SheetLadder_Monitor(False)

        If IsMonitorMode Then TimerMoni.Start()
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Me.btnOK_Proc(sender, e, False)
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Keeps the ladder, comments and I/O assignment in the project. keepOpen (after a convert)
    ''' keeps the screen; otherwise it asks first (message 43) when something changed and closes.
    ''' </summary>
    Private Sub btnOK_Proc(ByVal sender As Object, ByVal e As System.EventArgs, ByVal keepOpen As Boolean)
        Dim isChanged As Boolean = (SheetLdrChangedFlag Or SheetCmtChangedFlag Or SheetIoAChangedFlag)

        If keepOpen = False And isChanged Then
            If gMsgOut(43, "") <> vbYes Then Exit Sub
        End If

        If keepOpen Or isChanged Then
            SheetCmt_Save(PrivatePlcData, "")
            SheetLadder_Save(PrivatePlcData, "")

            With GL_System.Project(PIdx).Spindle(SIdx)
                Dim newData As STR_PLCLADDER_DATA = PrivatePlcData.DeepCopy
                ' Changes still to be written to the controller stay marked
                newData.Compare(.PlcData)
                If .PlcData.LadderImageUpdate <> 0 Then newData.LadderImageUpdate = 1
                If .PlcData.CommentUpdate <> 0 Then newData.CommentUpdate = 1
                .PlcData = newData
            End With
            ioAssignGet(GL_System.Project(PIdx).Spindle(SIdx).IOAssign)
            GL_System.Project(PIdx).Update = 1

            chgMsgOn = False
            LadderChanged(False)
            CommentChanged(False)
            IoAssignChanged(False)
        End If

        If keepOpen = False Then
            Me.Close()
        End If
    End Sub
#End Region

#Region "Tabs"
    ''' <summary>
    ''' Brings the I/O assignment tab to the front (project tree, I/O assignment node).
    ''' </summary>
    Public Sub SelectIoAssignTab()
        TabControlTop1.SelectedTab = IoAssignTab
    End Sub

    ''' <summary>
    ''' Brings the ladder tab to the front (project tree, PLC node).
    ''' </summary>
    Public Sub SelectIoPLCTab()
        TabControlTop1.SelectedTab = LadderTab
    End Sub
#End Region

#Region "Show"
    ''' <summary>
    ''' Fills the screen: from the project (plcFilePath = "") or from a PLC file. The first fill
    ''' (isFormLoad) and the later ones (read, file read) rebuild every sheet alike.
    ''' </summary>
    Private Sub frmPlcLadder_ShowInit(ByVal plcFilePath As String, ByVal isFormLoad As Boolean)
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

        If plcFilePath.Length > 0 Then
            ' The file holds the I/O assignment, timers, comments and ladder
            Dim ioa As STR_IOASSIGN = GL_System.Project(PIdx).Spindle(SIdx).IOAssign
            SheetIOAssign_Load(plcFilePath, ioa)
            GL_System.Project(PIdx).Spindle(SIdx).IOAssign = ioa
            LoadPlcTimerSetVal(PrivatePlcData, plcFilePath)
        Else
            PrivatePlcData = GL_System.Project(PIdx).Spindle(SIdx).PlcData.DeepCopy
        End If

        IOAssign_Load()
        SheetLadder_FindSheetRows()

        SheetTab2_ShowAll(True)
        SheetCmt_ShowAll()

        Dim fileType As Integer = enumPLCFileType.Hno
        If plcFilePath.EndsWith(STRExtensionByVer3, StringComparison.OrdinalIgnoreCase) Then
            ' A version-3 file lacks the TCU and timer 10-15 comments
            fileType = enumPLCFileType.Excel
        End If
        SheetCmt_Load(PrivatePlcData, plcFilePath, fileType)

        SheetLadder_Init()
        SheetLadder_Load(PrivatePlcData, plcFilePath)
        SheetAssigned_Add(Nothing, 0, Nothing, Nothing, Nothing, False, True)
        SheetLadder_SeqNumbering(False)
        SheetLadder_StepNumbering(False)
        SheetAssigned_Show(True)
        FpSpreadLadder_SizeChanged(FpSpreadLadder, EventArgs.Empty)

        chgMsgOn = False
        LadderChanged(False)
        CommentChanged(False)
        IoAssignChanged(False)

        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
    End Sub

    ''' <summary>
    ''' Rows of user coil U01 (0300) on the internal input list and of timer 0 (1100) on the
    ''' internal output list, where the internal comment sheets start.
    ''' </summary>
    Private Sub SheetLadder_FindSheetRows()
        For i As Integer = 0 To FpSpread_SheetINIO.RowCount - 1
            If CStr(FpSpread_SheetINIO.Cells(i, 0).Tag) = "0300" Then SHEET_ROW_U01 = i : Exit For
        Next
        For i As Integer = 0 To FpSpread_SheetOUTIO.RowCount - 1
            If CStr(FpSpread_SheetOUTIO.Cells(i, 0).Tag) = "1100" Then SHEET_ROW_TIMER0 = i : Exit For
        Next
    End Sub

    ''' <summary>
    ''' Shows the controller's communication (kind 1) or the data work (kind 2) beside the
    ''' progress bar.
    ''' </summary>
    Private Sub ProgressBar_Enable(ByVal enable As Boolean, ByVal kind As Integer)
        ProgressBar1.Visible = enable
        lblProgressMsg1.Visible = enable And kind = 1
        lblProgressMsg2.Visible = enable And kind = 2
        Panel2.Refresh()
    End Sub

    ''' <summary>
    ''' Every button of the screen on or off (during reads, writes and checks).
    ''' </summary>
    Private Sub AllButtonEnabled(ByVal mode As Boolean)
        If mode And IsMonitorMode Then
            MonitorModeEnabled(True)
            Exit Sub
        End If
        LadderButtonEnabled(mode)
        EditButtonEnabled(mode)
        For Each btn As Button In {btnVerify, btnConvert, btnPrint, btnRead, btnWrite, btnPlcStart, btnPlcStop,
                                   btnFileRead, btnFileWrite, btnMonStart, btnAssign, btnOK, btnCancel,
                                   Button_Save, Button_Load, btnFileSave_OutPut, btnFileLoad_OutPut}
            btn.Enabled = mode
        Next
        If mode Then
            btnConvert.Enabled = EnableLadderEdit
            btnAssign.Enabled = EnableLadderEdit
        End If
        btnMonStop.Enabled = False
        btnOnOff.Enabled = False
    End Sub

    ''' <summary>
    ''' Monitor mode: the ladder cannot be edited, only the monitor stop and the forced I/O work.
    ''' </summary>
    Private Sub MonitorModeEnabled(ByVal mode As Boolean)
        IsMonitorMode = mode
        LadderButtonEnabled(Not mode)
        EditButtonEnabled(Not mode)
        For Each btn As Button In {btnVerify, btnConvert, btnPrint, btnRead, btnWrite, btnPlcStart, btnPlcStop,
                                   btnFileRead, btnFileWrite, btnAssign, btnOK}
            btn.Enabled = Not mode
        Next
        If Not mode Then
            btnConvert.Enabled = EnableLadderEdit
            btnAssign.Enabled = EnableLadderEdit
        End If
        btnCancel.Enabled = True
        btnMonStart.Enabled = Not mode
        btnMonStop.Enabled = mode
        btnOnOff.Enabled = mode
        LabelMoni.Visible = mode
        If Not mode Then
            ForceIoForm.Hide()
            SheetLadder_Monitor(True)
        End If
    End Sub

    ''' <summary>
    ''' Shows the controller's PLC sequence state (show = False clears it).
    ''' </summary>
    Private Sub SequenceStatus_Show(ByVal show As Boolean)
        If show = False Then
            LabelPlcStat.Text = ""
            LabelPlcStatCol.BackColor = SystemColors.Control
            Exit Sub
        End If

        Dim plc As New Hnr2K.mbPlcLadder(GL_System.Project(PIdx).Spindle(0).pMbHnr, 1)
        Select Case plc.PlcSequenceStatus(GL_System.Project(PIdx).Spindle(SIdx).SysPara.S_PRM_CODE_ADDRESS)
            Case Hnr2K.mbPlcLadder.PLC_SEQUENCE_STATUS_RUN
                LabelPlcStat.Text = "RUN"
                LabelPlcStatCol.BackColor = Color.Lime
            Case Hnr2K.mbPlcLadder.PLC_SEQUENCE_STATUS_STOP
                LabelPlcStat.Text = "STOP"
                LabelPlcStatCol.BackColor = Color.Red
            Case Hnr2K.mbPlcLadder.PLC_SEQUENCE_STATUS_ERR
                LabelPlcStat.Text = "ERROR"
                LabelPlcStatCol.BackColor = Color.Yellow
            Case Hnr2K.mbPlcLadder.PLC_SEQUENCE_STATUS_NOP
                LabelPlcStat.Text = "NOP"
                LabelPlcStatCol.BackColor = SystemColors.Control
            Case Else
                LabelPlcStat.Text = ""
                LabelPlcStatCol.BackColor = SystemColors.Control
        End Select
    End Sub

    ''' <summary>
    ''' I/O stop of the controller: 2 stops its own I/O so that it can be forced, 1 gives it back.
    ''' </summary>
    Private Sub WriteIoStop(ByVal onOff As Integer)
        GL_System.Project(PIdx).Spindle(0).pMbHnr.WriteCoilSingle(GL_System.Project(PIdx).Spindle(SIdx).SysPara.S_PRM_CODE_ADDRESS,
                                                                  Hnr2K.mbHnr2K.COIL_IO_STOP, IIf(onOff = 2, 1, 0))
    End Sub
#End Region

#Region "Change flags"
    ''' <summary>The ladder was changed (True) or kept (False).</summary>
    Private Sub LadderChanged(ByVal changed As Boolean)
        SheetLdrChangedFlag = changed
        ShowChanged()
    End Sub

    ''' <summary>The comments were changed (True) or kept (False).</summary>
    Private Sub CommentChanged(ByVal changed As Boolean)
        SheetCmtChangedFlag = changed
        ShowChanged()
    End Sub

    ''' <summary>The I/O assignment was changed (True) or kept (False).</summary>
    Private Sub IoAssignChanged(ByVal changed As Boolean)
        SheetIoAChangedFlag = changed
        chgMsgOn = changed
        ShowChanged()
    End Sub

    ' The project tree asks before closing a project while this is set
    Private Sub ShowChanged()
        If GL_System.Project Is Nothing OrElse PIdx >= GL_System.Project.Length Then Exit Sub
        If GL_System.Project(PIdx).Spindle Is Nothing OrElse SIdx >= GL_System.Project(PIdx).Spindle.Length Then Exit Sub
        GL_System.Project(PIdx).Spindle(SIdx).frmPlcLadder_Edit = (SheetLdrChangedFlag Or SheetCmtChangedFlag Or SheetIoAChangedFlag)
    End Sub
#End Region

#Region "Controller"
    ''' <summary>
    ''' Reads the PLC data (timers, comments, ladder image and commands) and the I/O assignment
    ''' from the controller into the project.
    ''' </summary>
    Private Function LoadPlcData(ByVal pMbHnr As Hnr2K.mbHnr2K, ByVal id As Integer) As Integer
        Dim projectName As String = GL_System.Project(PIdx).Name
        Dim plc As New Hnr2K.mbPlcLadder(pMbHnr, 1)
        Dim data As STR_PLCLADDER_DATA = GL_System.Project(PIdx).Spindle(SIdx).PlcData.DeepCopy
        Dim rc As Integer

        rc = PortError(plc.LoadPlcLadderArea(id), id, projectName)
        If rc = 1 Then rc = PortError(plc.ReadPlcTimerSetVal(id), id, projectName)
        If rc = 1 Then
            data.PlcTimerSetVal = plc.PlcTimerSetVal.Clone
            rc = PortError(plc.ReadComment(id), id, projectName)
        End If
        If rc = 1 Then
            data.PlcComment = plc.CommentArr.Clone
            rc = PortError(plc.ReadLadderImage(id), id, projectName)
        End If
        If rc = 1 Then
            data.PlcLadderImage = plc.LadderImageArr.Clone
            Dim cmdArr As New ArrayList
            rc = PortError(plc.ReadLadderCommand(id, cmdArr), id, projectName)
            ' One command line an output: the tokens up to each empty entry
            data.PlcLadderCommand.Clear()
            Dim line As String = ""
            For Each tok As String In cmdArr
                If String.IsNullOrEmpty(tok) Then
                    If line.Length > 0 Then data.PlcLadderCommand.Add(line)
                    line = ""
                Else
                    line = IIf(line.Length = 0, tok, line & "," & tok)
                End If
            Next
        End If
        If rc <> 1 Then Return -1

        data.LadderImageUpdate = 0
        data.CommentUpdate = 0
        GL_System.Project(PIdx).Spindle(SIdx).PlcData = data

        ' I/O assignment
        Dim achk As New Hnr2K.mbIoAssign(pMbHnr, IoSlaveStanby)
        If PortError(achk.ReadIoAssign(id), id, projectName) = 1 Then
            Dim io As STR_IOASSIGN = GL_System.Project(PIdx).Spindle(SIdx).IOAssign
            For i As Integer = 0 To 15
                io.IO_ALLOCATION_CNTIN01(i) = IOAssignCtrlToIO(achk.Item.CntIn(i), 0)
                io.IO_ALLOCATION_CNTOUT01(i) = IOAssignCtrlToIO(achk.Item.CntOut(i), 1)
                io.IO_ALLOCATION_RMIN01(i) = IOAssignCtrlToIO(achk.Item.RmIn(i), 0)
                io.IO_ALLOCATION_RMOUT01(i) = IOAssignCtrlToIO(achk.Item.RmOut(i), 1)
            Next
            For i As Integer = 0 To 3
                io.IO_ALLOCATION_EXIN01(i) = IOAssignCtrlToIO(achk.Item.ExIn(i), 0)
            Next
            io.IO_ALLOCATION_RY01(0) = IOAssignCtrlToIO(achk.Item.RY01, 1)
            io.IO_ALLOCATION_RY01(1) = IOAssignCtrlToIO(achk.Item.RY02, 1)
            For i As Integer = 0 To 5
                io.IO_ALLOCATION_TCU_IN01(i) = IOAssignCtrlToIO(achk.Item.TcuIn(i), 0)
                io.IO_ALLOCATION_TCU_OUT01(i) = IOAssignCtrlToIO(achk.Item.TcuOut(i), 1)
            Next
            For i As Integer = 0 To 23
                io.IO_ALLOCATION_TCU_EXIN01(i) = IOAssignCtrlToIO(achk.Item.TcuExIn(i), 0)
                io.IO_ALLOCATION_TCU_EXOUT01(i) = IOAssignCtrlToIO(achk.Item.TcuExOut(i), 1)
            Next
            For i As Integer = 0 To 2
                io.IO_ALLOCATION_TCU_SW1(i) = IOAssignCtrlToIO(achk.Item.TcuSw(i), 0)
                io.IO_ALLOCATION_TCU_LED1(i) = IOAssignCtrlToIO(achk.Item.TcuLed(i), 1)
            Next
            io.Update = 0
            GL_System.Project(PIdx).Spindle(SIdx).IOAssign = io
        End If
        Return 0
    End Function

    ''' <summary>
    ''' Writes the screen's ladder (image and commands), timers, comments and I/O assignment to the
    ''' controller. Returns 0 when every part was written.
    ''' </summary>
    Private Function SavePlcData(ByVal pMbHnr As Hnr2K.mbHnr2K, ByVal id As Integer) As Integer
        Dim projectName As String = GL_System.Project(PIdx).Name
        Dim plc As New Hnr2K.mbPlcLadder(pMbHnr, 1)
        Dim rc As Integer

        If SheetLadder_CheckAll() = False Then Return -1

        SheetCmt_Save(PrivatePlcData, "")
        SheetLadder_Save(PrivatePlcData, "")
        PrivatePlcData.PlcLadderCommand.Clear()
        With FpSpread_SheetLadder
            For iY As Integer = 1 To .RowCount - 1 Step 3
                Dim tag As Integer = SheetLadder_TagOf(iY, IMG_IDX_COIL_OFF)
                If tag >= IMG_IDX_COIL_OFF And tag <= IMG_IDX_TIMER_ON Then
                    Dim rpn As String = SheetLadder_MakeRpnStringMultiLine(iY)
                    If rpn.Length > 0 Then PrivatePlcData.PlcLadderCommand.Add(rpn)
                End If
            Next
        End With

        plc.PlcTimerSetVal = PrivatePlcData.PlcTimerSetVal.Clone
        rc = PortError(plc.WritePlcTimerSetVal(id), id, projectName)
        If rc = 1 Then
            plc.CommentArr = PrivatePlcData.PlcComment.Clone
            rc = PortError(plc.WriteComment(id), id, projectName)
        End If
        If rc = 1 Then
            plc.LadderImageArr = PrivatePlcData.PlcLadderImage.Clone
            rc = PortError(plc.WriteLadderImage(id, True), id, projectName)
        End If
        If rc = 1 Then rc = PortError(plc.WriteLadderCommand(id, PrivatePlcData.PlcLadderCommand, True), id, projectName)
        If rc = 1 Then rc = PortError(plc.WaitCoilFlagOff(id, Hnr2K.mbHnr2K.COIL_WRITE_MANAGEMENT_AREA), id, projectName)
        If rc <> 1 Then Return -1

        ' I/O assignment on the screen
        Dim io As New STR_IOASSIGN
        io.Init()
        ioAssignGet(io)
        Dim achk As New Hnr2K.mbIoAssign(pMbHnr, IoSlaveStanby)
        rc = PortError(achk.ReadIoAssign(id), id, projectName)
        If rc = 1 Then
            For i As Integer = 0 To 15
                achk.Item.CntIn(i) = IOAssignIOToCtrl(io.IO_ALLOCATION_CNTIN01(i), 0)
                achk.Item.CntOut(i) = IOAssignIOToCtrl(io.IO_ALLOCATION_CNTOUT01(i), 1)
                achk.Item.RmIn(i) = IOAssignIOToCtrl(io.IO_ALLOCATION_RMIN01(i), 0)
                achk.Item.RmOut(i) = IOAssignIOToCtrl(io.IO_ALLOCATION_RMOUT01(i), 1)
            Next
            For i As Integer = 0 To 3
                achk.Item.ExIn(i) = IOAssignIOToCtrl(io.IO_ALLOCATION_EXIN01(i), 0)
            Next
            achk.Item.RY01 = IOAssignIOToCtrl(io.IO_ALLOCATION_RY01(0), 1)
            achk.Item.RY02 = IOAssignIOToCtrl(io.IO_ALLOCATION_RY01(1), 1)
            For i As Integer = 0 To 5
                achk.Item.TcuIn(i) = IOAssignIOToCtrl(io.IO_ALLOCATION_TCU_IN01(i), 0)
                achk.Item.TcuOut(i) = IOAssignIOToCtrl(io.IO_ALLOCATION_TCU_OUT01(i), 1)
            Next
            For i As Integer = 0 To 23
                achk.Item.TcuExIn(i) = IOAssignIOToCtrl(io.IO_ALLOCATION_TCU_EXIN01(i), 0)
                achk.Item.TcuExOut(i) = IOAssignIOToCtrl(io.IO_ALLOCATION_TCU_EXOUT01(i), 1)
            Next
            For i As Integer = 0 To 2
                achk.Item.TcuSw(i) = IOAssignIOToCtrl(io.IO_ALLOCATION_TCU_SW1(i), 0)
                achk.Item.TcuLed(i) = IOAssignIOToCtrl(io.IO_ALLOCATION_TCU_LED1(i), 1)
            Next
            rc = PortError(achk.WriteIoAssign(CInt(GL_System.Project(PIdx).isFileVer)), id, projectName)
        End If
        If rc <> 1 Then Return -1

        ' The project now holds what the controller holds
        With GL_System.Project(PIdx).Spindle(SIdx)
            .PlcData = PrivatePlcData.DeepCopy
            .PlcData.LadderImageUpdate = 0
            .PlcData.CommentUpdate = 0
            io.Update = 0
            .IOAssign = io
        End With
        GL_System.Project(PIdx).Update = 1
        Return 0
    End Function

    ''' <summary>
    ''' Entry of a timer (1100 to 110F) in the timer set values, -1 for any other address.
    ''' </summary>
    Private Function GetPlcTimerValIndex(ByVal regAdr As String) As Integer
        If regAdr Is Nothing OrElse regAdr.Length <> 4 Then Return -1
        If regAdr < "1100" Or regAdr > STRTimer15 Then Return -1
        Return Convert.ToInt32(regAdr, 16) - &H1100
    End Function

    ''' <summary>
    ''' Writes the timer set values to a PLC file (four hex digits a timer, one key).
    ''' </summary>
    Private Sub SavePlcTimerSetVal(ByRef plcData As STR_PLCLADDER_DATA, ByVal plcFilePath As String)
        Dim strbuf As String = ""
        For Each v As Long In plcData.PlcTimerSetVal
            strbuf = strbuf & v.ToString("X4")
        Next
        MdlCommon.WriteIniString(PLC_FILE_SECTION_TIMER, PLC_FILE_REG_ADRRESS2 & "0000", strbuf, plcFilePath)
    End Sub

    ''' <summary>
    ''' Reads the timer set values written by SavePlcTimerSetVal; missing ones keep their value.
    ''' </summary>
    Private Sub LoadPlcTimerSetVal(ByRef plcData As STR_PLCLADDER_DATA, ByVal plcFilePath As String)
        Dim strbuf As String = MdlCommon.ReadIniString(PLC_FILE_SECTION_TIMER, PLC_FILE_REG_ADRRESS2 & "0000", "", plcFilePath)
        For i As Integer = 0 To plcData.PlcTimerSetVal.Length - 1
            If strbuf.Length < (i + 1) * 4 Then Exit For
            plcData.PlcTimerSetVal(i) = Convert.ToInt64(strbuf.Substring(i * 4, 4), 16)
        Next
    End Sub

    ''' <summary>
    ''' Ends a key macro alarm that would keep the controller's I/O from being read.
    ''' </summary>
    Private Sub End_KeyMacro_Alarm(ByRef pro As STR_PROJECT, ByVal sIdx As Integer)
        Dim sts As New Hnr2K.mbStsCheck(pro.Spindle(sIdx).pMbHnr, 1)
        sts.WriteCoilFlagOn(pro.Spindle(SIdx).SysPara.S_PRM_CODE_ADDRESS, Hnr2K.mbHnr2K.COIL_CLR_SYS_ERR)
    End Sub
#End Region

#Region "Print"
    ''' <summary>
    ''' Writes the ladder as text to the print file (kind code, comma, text a line).
    ''' </summary>
    Private Function PrintPlcLadder() As Boolean
        Dim lines As New List(Of String)
        With FpSpread_SheetLadder
            For r As Integer = 1 To .RowCount - 1 Step 3
                If SheetLadder_IsEmptyLine(r) Then Continue For
                Dim nameLine As String = ""
                Dim ldrLine As String = ""
                For c As Integer = 3 To IMG_IDX_COIL_OFF
                    nameLine = nameLine & Hidarizume(.Cells(r - 1, c).Text, 8, 0) & " "
                    Dim note As String = .Cells(r, c).Note
                    If note Is Nothing Then note = ""
                    ldrLine = ldrLine & Hidarizume(note.Substring(0, Math.Min(3, note.Length)).PadLeft(3, " "c).PadRight(8, "-"c), 8, 0) & " "
                Next
                lines.Add(Hidarizume(.Cells(r, 1).Text, 4, 2) & " " & nameLine)
                lines.Add("     " & ldrLine)
            Next
        End With
        If lines.Count = 0 Then Return False
        ' The title (kind 15) numbers the columns; the preview cuts the rows where it cuts the title.
        Dim title As String = Hidarizume("STEP", 5, 0)
        For c As Integer = 3 To IMG_IDX_COIL_OFF
            title = title & Hidarizume((c - 2).ToString, 8, 0) & " "
        Next

        Dim fileName As String = GetBRIRITECSystemPath("\Temp") & "\Print_PLCRadder.dat"
        Using sw As New IO.StreamWriter(fileName, False, System.Text.Encoding.Default)
            sw.Write("1," & "PLC LADDER" & vbCrLf)
            sw.Write("2," & "PROJECT NAME : " & GL_System.Project(PIdx).Name & vbCrLf)
            sw.Write("4," & "SPD No. : " & (SIdx + 1).ToString & vbCrLf)
            sw.Write("15," & title & vbCrLf)
            For Each s As String In lines
                sw.Write("16," & s & vbCrLf)
            Next
        End Using
        Return True
    End Function
#End Region

#Region "Sheet Ladder - cells"
    ''' <summary>
    ''' Makes col and row valid: -1 takes the active cell, the row becomes the line's name row and
    ''' the column is kept inside the ladder columns 3 to 12. The sheet grows when the row lies
    ''' past its end.
    ''' </summary>
    Private Sub SheetLadder_CheckPosition(ByRef col As Integer, ByRef row As Integer)
        With FpSpread_SheetLadder
            If col < 0 Then col = .ActiveColumnIndex
            If row < 0 Then row = .ActiveRowIndex
            If row < 0 Then row = 0
            row = (row \ SHEET_LADDER_ROWS_LINE) * SHEET_LADDER_ROWS_LINE
            If col < 3 Then col = 3
            If col > IMG_IDX_COIL_OFF Then col = IMG_IDX_COIL_OFF
            If row + 2 >= .RowCount Then
                SheetLadder_AddLines(.RowCount, (row + 3 - .RowCount) \ SHEET_LADDER_ROWS_LINE)
            End If
        End With
    End Sub

    ''' <summary>Tag of a cell as image index, -1 when it holds none.</summary>
    Private Function SheetLadder_TagOf(ByVal row As Integer, ByVal col As Integer) As Integer
        Dim tag As Object = FpSpread_SheetLadder.Cells(row, col).Tag
        If tag Is Nothing OrElse tag.ToString = "" Then Return -1
        Return CInt(tag)
    End Function

    ''' <summary>True when the line (image row) holds no element in columns 3 to 12.</summary>
    Private Function SheetLadder_IsEmptyLine(ByVal row As Integer) As Boolean
        For c As Integer = 3 To IMG_IDX_COIL_OFF
            If SheetLadder_TagOf(row, c) >= 0 Then Return False
        Next
        Return True
    End Function

    ''' <summary>
    ''' Ladder string of an element: the line character, or the symbol and the address.
    ''' </summary>
    Private Function SheetLadder_MakeLadderString(ByVal tag As Object, ByVal regAdr As String) As String
        If tag Is Nothing OrElse tag.ToString = "" Then Return ""
        Dim id As Integer = CInt(tag)
        If id < 0 Or id > IMG_IDX_TIMER_ON Then Return ""
        If id < IMG_IDX_A_CNT_OFF Then Return LDR_STR_ARR(id)
        If regAdr Is Nothing OrElse regAdr.Length <> 4 Then regAdr = LDR_ADDR_NONE
        Return LDR_STR_ARR(id) & regAdr
    End Function

    ''' <summary>
    ''' Image index of a ladder string, -1 when it is none.
    ''' </summary>
    Private Function SheetLadder_GetLadderId(ByVal ladderStr As String) As Integer
        If String.IsNullOrEmpty(ladderStr) Then Return -1
        Dim symbol As String = ladderStr
        If ladderStr.Length >= 3 Then symbol = ladderStr.Substring(0, 3)
        For id As Integer = IMG_IDX_A_CNT_OFF To IMG_IDX_TIMER_OFF Step 2
            If symbol = LDR_STR_ARR(id) Then Return id
        Next
        For id As Integer = IMG_IDX_LINE1_OFF To IMG_IDX_LINE4_OFF Step 2
            If ladderStr = LDR_STR_ARR(id) Then Return id
        Next
        Return -1
    End Function

    ''' <summary>
    ''' Register address (4 hex digits) of a ladder string, "" for a line or an empty cell.
    ''' </summary>
    Private Function SheetLadder_GetAddress(ByVal ladderStr As String) As String
        If ladderStr Is Nothing OrElse ladderStr.Length < 7 Then Return ""
        Return ladderStr.Substring(3, 4)
    End Function

    ''' <summary>
    ''' Puts an image into a cell of the image row.
    ''' </summary>
    Private Sub SheetLadder_SetImage(ByVal img As System.Drawing.Image, ByVal col As Integer, ByVal row As Integer)
        Dim dataModel As FarPoint.Win.Spread.Model.DefaultSheetDataModel = CType(FpSpread_SheetLadder.Models.Data, FarPoint.Win.Spread.Model.DefaultSheetDataModel)
        dataModel.SetValue(row, col, img)
    End Sub

    ''' <summary>
    ''' Places a ladder element (image index id, -1 clears the cell) into the line at (col, row);
    ''' -1 takes the active cell. Coils and timers always go to the coil column. A contact keeps the
    ''' I/O name of the contact it replaces; anything else releases it.
    ''' ldrKind is the rung kind of SheetLadder_SetIoName (-1: drawn by the ladder itself).
    ''' </summary>
    Private Sub SheetLadder_SetLadder(ByVal ldrKind As Integer, ByVal id As Integer, ByVal col As Integer, ByVal row As Integer, Optional ByVal redraw As Boolean = True)
        If col = -1 Then col = FpSpread_SheetLadder.ActiveColumnIndex
        If id >= IMG_IDX_COIL_OFF And id <= IMG_IDX_TIMER_ON Then col = IMG_IDX_COIL_OFF
        SheetLadder_CheckPosition(col, row)
        ' Contacts go in columns 3 to 11 only
        If id >= IMG_IDX_A_CNT_OFF And id <= IMG_IDX_B_CNT_ON And col = IMG_IDX_COIL_OFF Then Exit Sub
        If id > IMG_IDX_TIMER_ON Then Exit Sub

        With FpSpread_SheetLadder
            Dim dataModel As FarPoint.Win.Spread.Model.DefaultSheetDataModel = CType(.Models.Data, FarPoint.Win.Spread.Model.DefaultSheetDataModel)
            Dim imgRow As Integer = row + 1
            Dim oldId As Integer = SheetLadder_TagOf(imgRow, col)
            Dim oldAdr As String = SheetLadder_GetAddress(.Cells(imgRow, col).Note)

            If redraw Then FpSpreadLadder.SuspendLayout()

            ' The name stays only for the same kind of element (contact to contact)
            Dim keepName As Boolean = (oldId >= IMG_IDX_A_CNT_OFF And oldId <= IMG_IDX_B_CNT_ON And id >= IMG_IDX_A_CNT_OFF And id <= IMG_IDX_B_CNT_ON) _
                                      Or (oldId >= 0 And oldId \ 2 = id \ 2 And id >= IMG_IDX_A_CNT_OFF)
            If Not keepName And .Cells(row, col).Text <> "" Then
                SheetLadder_SetIoName(1, "", LDR_ADDR_NONE, col, row, False)
                oldAdr = ""
            End If

            If id < 0 Then
                dataModel.SetValue(imgRow, col, Nothing)
                dataModel.SetTag(imgRow, col, Nothing)
                dataModel.SetNote(imgRow, col, Nothing)
                dataModel.SetValue(row, col, "")
                dataModel.SetValue(row + 2, col, "")
                .Cells(row + 2, col).StyleName = "StringStyle"
            Else
                SheetLadder_SetImage(LadderImageList.Images(id), col, imgRow)
                dataModel.SetTag(imgRow, col, id)
                dataModel.SetNote(imgRow, col, SheetLadder_MakeLadderString(id, oldAdr))
                If id >= IMG_IDX_TIMER_OFF Then
                    ' The preset of a timer is typed under it
                    .Cells(row + 2, col).StyleName = "NumberStyle"
                    .Cells(row + 2, col).Locked = Not EnableLadderEdit
                ElseIf oldId >= IMG_IDX_TIMER_OFF Then
                    .Cells(row + 2, col).StyleName = "StringStyle"
                    dataModel.SetValue(row + 2, col, "")
                End If
            End If

            If redraw Then
                If oldId <> id Then
                    LadderChanged(True)
                    Dim styleModel As FarPoint.Win.Spread.Model.DefaultSheetStyleModel = CType(.Models.Style, FarPoint.Win.Spread.Model.DefaultSheetStyleModel)
                    Dim styleInfo As FarPoint.Win.Spread.StyleInfo = styleModel.GetCompositeInfo(imgRow, 0, 0, Nothing)
                    styleInfo.BackColor = CHANGED_CELL_BGCOLOR
                    styleInfo.ForeColor = CHANGED_CELL_FGCOLOR
                    styleModel.SetDirectInfo(imgRow, 0, styleInfo)
                End If
                SheetLadder_SeqNumbering(False)
                SheetLadder_StepNumbering(False)
                ' The next element goes one column right
                .ActiveRowIndex = imgRow
                .ActiveColumnIndex = IIf(col < IMG_IDX_COIL_OFF, col + 1, col)
                SheetLadder_CellSelect(Nothing)
                FpSpreadLadder.ResumeLayout(True)
            End If
        End With
    End Sub

    ''' <summary>
    ''' Empties a cell (col, row; -1 the active cell) and releases its I/O name.
    ''' </summary>
    Private Sub SheetLadder_ClearCell(ByVal redraw As Boolean, ByVal col As Integer, ByVal row As Integer)
        SheetLadder_CheckPosition(col, row)
        If SheetLadder_TagOf(row + 1, col) < 0 Then Exit Sub
        SheetLadder_SetLadder(-1, -1, col, row, False)
        LadderChanged(True)
        If redraw Then
            SheetLadder_SeqNumbering(False)
            SheetLadder_StepNumbering(False)
            FpSpreadLadder.ResumeLayout(True)
        End If
    End Sub

    ' Moves the three rows of one ladder cell to another column of the same line
    Private Sub SheetLadder_MoveCell(ByVal row As Integer, ByVal fromCol As Integer, ByVal toCol As Integer)
        With FpSpread_SheetLadder
            Dim dataModel As FarPoint.Win.Spread.Model.DefaultSheetDataModel = CType(.Models.Data, FarPoint.Win.Spread.Model.DefaultSheetDataModel)
            For r As Integer = row To row + 2
                dataModel.SetValue(r, toCol, .Cells(r, fromCol).Value)
                dataModel.SetTag(r, toCol, .Cells(r, fromCol).Tag)
                dataModel.SetNote(r, toCol, .Cells(r, fromCol).Note)
                dataModel.SetValue(r, fromCol, Nothing)
                dataModel.SetTag(r, fromCol, Nothing)
                dataModel.SetNote(r, fromCol, Nothing)
            Next
            .Cells(row, toCol).ForeColor = .Cells(row, fromCol).ForeColor
        End With
    End Sub

    ''' <summary>
    ''' Deletes the active cell of the line: the cells right of it up to column 11 move one left,
    ''' the coil column stays.
    ''' </summary>
    Private Sub SheetLadder_RemoveCell(ByVal redraw As Boolean)
        Dim col As Integer = -1, row As Integer = -1
        SheetLadder_CheckPosition(col, row)
        If col >= IMG_IDX_COIL_OFF Then Exit Sub

        If redraw Then FpSpreadLadder.SuspendLayout()
        If SheetLadder_TagOf(row + 1, col) >= 0 Then SheetLadder_SetLadder(-1, -1, col, row, False)
        For c As Integer = col To IMG_IDX_B_CNT_ON - 1
            SheetLadder_MoveCell(row, c + 1, c)
        Next
        If redraw Then
            LadderChanged(True)
            SheetLadder_SeqNumbering(False)
            SheetLadder_StepNumbering(False)
            FpSpreadLadder.ResumeLayout(True)
        End If
    End Sub

    ''' <summary>
    ''' Inserts an empty cell at the active cell: the cells up to column 11 move one right. Nothing
    ''' happens while column 11 holds a contact or a branch.
    ''' </summary>
    Private Sub SheetLadder_InsertCell(ByVal redraw As Boolean)
        Dim col As Integer = -1, row As Integer = -1
        SheetLadder_CheckPosition(col, row)
        If col >= IMG_IDX_COIL_OFF Then Exit Sub
        If SheetLadder_TagOf(row + 1, IMG_IDX_B_CNT_ON) >= IMG_IDX_LINE2_OFF Then Exit Sub

        If redraw Then FpSpreadLadder.SuspendLayout()
        If SheetLadder_TagOf(row + 1, IMG_IDX_B_CNT_ON) >= 0 Then SheetLadder_SetLadder(-1, -1, IMG_IDX_B_CNT_ON, row, False)
        For c As Integer = IMG_IDX_B_CNT_ON - 1 To col Step -1
            SheetLadder_MoveCell(row, c, c + 1)
        Next
        If redraw Then
            LadderChanged(True)
            SheetLadder_SeqNumbering(False)
            SheetLadder_StepNumbering(False)
            FpSpreadLadder.ResumeLayout(True)
        End If
    End Sub

    ''' <summary>
    ''' Deletes the active line (wholeRung: with the branch lines under it); an empty line takes its
    ''' place at the end of the sheet.
    ''' </summary>
    Private Sub SheetLadder_RemoveRow(ByVal wholeRung As Boolean, ByVal redraw As Boolean)
        Dim col As Integer = -1, row As Integer = -1
        SheetLadder_CheckPosition(col, row)
        Dim count As Integer = 1
        If wholeRung Then
            While row + count * 3 + 1 < FpSpread_SheetLadder.RowCount AndAlso SheetLadder_HasUpLink(row + count * 3 + 1)
                count += 1
            End While
        End If

        If redraw Then FpSpreadLadder.SuspendLayout()
        For k As Integer = 0 To count - 1
            For c As Integer = 3 To IMG_IDX_COIL_OFF
                If SheetLadder_TagOf(row + k * 3 + 1, c) >= 0 Then SheetLadder_SetLadder(-1, -1, c, row + k * 3, False)
            Next
        Next
        FpSpread_SheetLadder.RemoveRows(row, count * SHEET_LADDER_ROWS_LINE)
        SheetLadder_AddLines(FpSpread_SheetLadder.RowCount, count)
        FpSpread_SheetLadder.ActiveRowIndex = Math.Min(row + 1, FpSpread_SheetLadder.RowCount - 2)
        If redraw Then
            LadderChanged(True)
            SheetLadder_SeqNumbering(False)
            SheetLadder_StepNumbering(False)
            FpSpreadLadder.ResumeLayout(True)
        End If
    End Sub

    ''' <summary>
    ''' Inserts an empty line above the active line (wholeRung: as many as the active rung has);
    ''' the lines below move down.
    ''' </summary>
    Private Sub SheetLadder_InsertRow(ByVal wholeRung As Boolean, ByVal redraw As Boolean)
        Dim col As Integer = -1, row As Integer = -1
        SheetLadder_CheckPosition(col, row)
        Dim count As Integer = 1
        If wholeRung Then
            While row + count * 3 + 1 < FpSpread_SheetLadder.RowCount AndAlso SheetLadder_HasUpLink(row + count * 3 + 1)
                count += 1
            End While
        End If
        If FpSpread_SheetLadder.RowCount + count * SHEET_LADDER_ROWS_LINE > SHEET_LADDER_MAX_LINE * SHEET_LADDER_ROWS_LINE Then Exit Sub

        If redraw Then FpSpreadLadder.SuspendLayout()
        With FpSpread_SheetLadder
            ' Empty lines at the end are taken first, the sheet grows for the rest
            Dim lastRow As Integer = .RowCount - SHEET_LADDER_ROWS_LINE
            Dim spare As Integer = 0
            While spare < count AndAlso lastRow - spare * SHEET_LADDER_ROWS_LINE > row AndAlso SheetLadder_IsEmptyLine(lastRow - spare * SHEET_LADDER_ROWS_LINE + 1)
                spare += 1
            End While
            SheetLadder_AddLines(.RowCount, count - spare)
            For src As Integer = .RowCount - (count + 1) * SHEET_LADDER_ROWS_LINE To row Step -SHEET_LADDER_ROWS_LINE
                SheetLadder_MoveLine(src, src + count * SHEET_LADDER_ROWS_LINE)
            Next
            .ActiveRowIndex = row + 1
        End With
        If redraw Then
            LadderChanged(True)
            SheetLadder_SeqNumbering(False)
            SheetLadder_StepNumbering(False)
            FpSpreadLadder.ResumeLayout(True)
        End If
    End Sub

    ' Moves a whole line (three rows from the name row src) to the name row dst; src is left empty
    Private Sub SheetLadder_MoveLine(ByVal src As Integer, ByVal dst As Integer)
        With FpSpread_SheetLadder
            Dim dataModel As FarPoint.Win.Spread.Model.DefaultSheetDataModel = CType(.Models.Data, FarPoint.Win.Spread.Model.DefaultSheetDataModel)
            For k As Integer = 0 To SHEET_LADDER_ROWS_LINE - 1
                For c As Integer = 0 To .ColumnCount - 1
                    dataModel.SetValue(dst + k, c, .Cells(src + k, c).Value)
                    dataModel.SetTag(dst + k, c, .Cells(src + k, c).Tag)
                    dataModel.SetNote(dst + k, c, .Cells(src + k, c).Note)
                    dataModel.SetValue(src + k, c, Nothing)
                    dataModel.SetTag(src + k, c, Nothing)
                    dataModel.SetNote(src + k, c, Nothing)
                Next
            Next
            For c As Integer = 3 To IMG_IDX_COIL_OFF
                .Cells(dst, c).ForeColor = .Cells(src, c).ForeColor
                .Cells(dst + 2, c).StyleName = .Cells(src + 2, c).StyleName
                .Cells(dst + 2, c).Locked = .Cells(src + 2, c).Locked
                .Cells(src + 2, c).StyleName = "StringStyle"
            Next
        End With
    End Sub

    ' Adds count empty lines at the end of the sheet (row), with the row heights and cell styles
    ' of a line
    Private Sub SheetLadder_AddLines(ByVal row As Integer, ByVal count As Integer)
        If count <= 0 Then Exit Sub
        With FpSpread_SheetLadder
            .RowCount = row + count * SHEET_LADDER_ROWS_LINE
            For r As Integer = row To row + count * SHEET_LADDER_ROWS_LINE - 1
                Select Case r Mod SHEET_LADDER_ROWS_LINE
                    Case 1
                        .Rows(r).Height = SHEET_LADDER_CELL_HEIGHT
                    Case Else
                        .Rows(r).Height = SHEET_LADDER_CELL_HEIGHT \ 2 + 2
                End Select
                For c As Integer = 3 To IMG_IDX_COIL_OFF
                    .Cells(r, c).StyleName = IIf(r Mod SHEET_LADDER_ROWS_LINE = 1, "ImageStyle", "StringStyle")
                    .Cells(r, c).BackColor = Color.White
                Next
            Next
        End With
    End Sub

    ''' <summary>
    ''' Empties the ladder sheet: SHEET_LADDER_MAX_STEP lines, no element.
    ''' </summary>
    Private Sub SheetLadder_Init()
        With FpSpread_SheetLadder
            FpSpreadLadder.SuspendLayout()
            .RowCount = 0
            SheetLadderSelCells.Clear()
            SheetLadderBlockSelectRow = -1
            Dim lines As Integer = SHEET_LADDER_MAX_STEP
            If PrivatePlcData.PlcLadderImage IsNot Nothing Then lines = Math.Max(lines, PrivatePlcData.PlcLadderImage.Count + 10)
            SheetLadder_AddLines(0, Math.Min(lines, SHEET_LADDER_MAX_LINE))
            .ActiveRowIndex = 1
            .ActiveColumnIndex = 3
            FpSpreadLadder.ResumeLayout(True)
        End With
    End Sub

    ''' <summary>True when the line (image row) joins the line above (pieces 4 to 7).</summary>
    Private Function SheetLadder_HasUpLink(ByVal row As Integer) As Boolean
        For c As Integer = 3 To IMG_IDX_COIL_OFF
            Dim tag As Integer = SheetLadder_TagOf(row, c)
            If tag >= IMG_IDX_LINE3_OFF And tag <= IMG_IDX_LINE4_ON Then Return True
        Next
        Return False
    End Function
#End Region

#Region "Sheet Ladder - selection"
    ''' <summary>
    ''' Paints the selection: the active cell, or the whole rung when the line or step number is
    ''' clicked (block selection, SheetLadderBlockSelectRow = its first image row).
    ''' </summary>
    Private Sub SheetLadder_CellSelect(ByVal e As System.Windows.Forms.MouseEventArgs)
        With FpSpread_SheetLadder
            If .RowCount < SHEET_LADDER_ROWS_LINE Then Exit Sub
            Dim col As Integer = .ActiveColumnIndex
            Dim row As Integer = .ActiveRowIndex
            If row < 0 Then row = 0
            Dim imgRow As Integer = (row \ SHEET_LADDER_ROWS_LINE) * SHEET_LADDER_ROWS_LINE + 1
            If imgRow >= .RowCount Then Exit Sub

            For Each p As Point In SheetLadderSelCells
                If p.Y < .RowCount Then .Cells(p.Y, p.X).BackColor = Color.White
            Next
            SheetLadderSelCells.Clear()

            If col <= 1 And Not SheetLadder_IsEmptyLine(imgRow) Then
                ' Block: the rung from its output line down through its branches
                Dim top As Integer = imgRow
                While top >= 4 AndAlso SheetLadder_HasUpLink(top)
                    top -= SHEET_LADDER_ROWS_LINE
                End While
                SheetLadderBlockSelectRow = top
                Dim r As Integer = top
                Do
                    For c As Integer = 3 To IMG_IDX_COIL_OFF
                        SheetLadderSelCells.Add(New Point(c, r))
                    Next
                    r += SHEET_LADDER_ROWS_LINE
                Loop While r < .RowCount AndAlso SheetLadder_HasUpLink(r)
            Else
                SheetLadderBlockSelectRow = -1
                If col < 3 Then col = 3
                If col > IMG_IDX_COIL_OFF Then col = IMG_IDX_COIL_OFF
                SheetLadderSelCells.Add(New Point(col, imgRow))
            End If

            For Each p As Point In SheetLadderSelCells
                .Cells(p.Y, p.X).BackColor = SHEET_LADDER_SELECT_COLOR
            Next
            SheetLadderPrevRow = row
            SheetLadderPrevCol = .ActiveColumnIndex
        End With
    End Sub

    ''' <summary>
    ''' Scrolls the ladder so that the active cell is seen.
    ''' </summary>
    Private Sub SheetLadder_AdjustScroll()
        With FpSpread_SheetLadder
            If .ActiveRowIndex < 0 Or .ActiveColumnIndex < 0 Then Exit Sub
            Dim r As Integer = .ActiveRowIndex
            If r < FpSpreadLadder.GetViewportTopRow(0) Or r > FpSpreadLadder.GetViewportBottomRow(0) Then
                FpSpreadLadder.SetViewportTopRow(0, Math.Max(0, r - SHEET_LADDER_ROWS_LINE))
            End If
        End With
    End Sub

    ''' <summary>
    ''' Finds the ladder cell named dispText: the coil column for outputs ("O"), the contact
    ''' columns for inputs. col and row (image row) stay -1 when none is.
    ''' </summary>
    Private Sub SheetLadder_SearchIoNameSpread(ByVal dispText As String, ByVal io As String, ByRef col As Integer, ByRef row As Integer)
        With FpSpread_SheetLadder
            Dim c1 As Integer = IIf(io = "O", IMG_IDX_COIL_OFF, 3)
            Dim c2 As Integer = IIf(io = "O", IMG_IDX_COIL_OFF, IMG_IDX_B_CNT_ON)
            For r As Integer = 0 To .RowCount - 1 Step SHEET_LADDER_ROWS_LINE
                For c As Integer = c1 To c2
                    If .Cells(r, c).Text = dispText Then
                        col = c : row = r + 1
                        Exit Sub
                    End If
                Next
            Next
        End With
    End Sub

    ''' <summary>
    ''' How many ladder cells carry the I/O name (coil column for "O", contacts for "I").
    ''' </summary>
    Private Function SheetLadder_CountIoName(ByVal ioName As String, ByVal io As String) As Integer
        Dim cnt As Integer = 0
        With FpSpread_SheetLadder
            Dim c1 As Integer = IIf(io = "O", IMG_IDX_COIL_OFF, 3)
            Dim c2 As Integer = IIf(io = "O", IMG_IDX_COIL_OFF, IMG_IDX_B_CNT_ON)
            For r As Integer = 0 To .RowCount - 1 Step SHEET_LADDER_ROWS_LINE
                For c As Integer = c1 To c2
                    If .Cells(r, c).Text = ioName Then cnt += 1
                Next
            Next
        End With
        Return cnt
    End Function
#End Region

#Region "Sheet Ladder - numbering"
    ''' <summary>
    ''' Numbers the lines that hold elements (column 0). Returns their count.
    ''' </summary>
    Private Function SheetLadder_SeqNumbering(ByVal redraw As Boolean) As Integer
        Dim n As Integer = 0
        With FpSpread_SheetLadder
            Dim dataModel As FarPoint.Win.Spread.Model.DefaultSheetDataModel = CType(.Models.Data, FarPoint.Win.Spread.Model.DefaultSheetDataModel)
            If redraw Then FpSpreadLadder.SuspendLayout()
            For r As Integer = 1 To .RowCount - 1 Step SHEET_LADDER_ROWS_LINE
                If SheetLadder_IsEmptyLine(r) Then
                    dataModel.SetValue(r, 0, "")
                Else
                    n += 1
                    dataModel.SetValue(r, 0, n.ToString)
                End If
            Next
            If redraw Then FpSpreadLadder.ResumeLayout(True)
        End With
        Return n
    End Function

    ''' <summary>
    ''' Numbers the steps (column 1): one step an output line, its branch lines take the same
    ''' number. Returns the number of steps.
    ''' </summary>
    Private Function SheetLadder_StepNumbering(ByVal redraw As Boolean) As Integer
        Dim s As Integer = 0
        Dim inRung As Boolean = False
        With FpSpread_SheetLadder
            Dim dataModel As FarPoint.Win.Spread.Model.DefaultSheetDataModel = CType(.Models.Data, FarPoint.Win.Spread.Model.DefaultSheetDataModel)
            If redraw Then FpSpreadLadder.SuspendLayout()
            For r As Integer = 1 To .RowCount - 1 Step SHEET_LADDER_ROWS_LINE
                Dim tag As Integer = SheetLadder_TagOf(r, IMG_IDX_COIL_OFF)
                If tag >= IMG_IDX_COIL_OFF And tag <= IMG_IDX_TIMER_ON Then
                    s += 1
                    inRung = True
                    dataModel.SetValue(r, 1, s.ToString)
                ElseIf inRung AndAlso SheetLadder_HasUpLink(r) Then
                    dataModel.SetValue(r, 1, s.ToString)
                Else
                    inRung = False
                    dataModel.SetValue(r, 1, "")
                End If
            Next
            If redraw Then FpSpreadLadder.ResumeLayout(True)
        End With
        Return s
    End Function

    ''' <summary>
    ''' Address of the output (coil or timer) of a step, "FFFF" when there is no such step.
    ''' </summary>
    Private Function SheetLadder_GetOutputAdrByStepNumber(ByVal stepNo As Integer) As String
        If stepNo <= 0 Then Return LDR_ADDR_NONE
        With FpSpread_SheetLadder
            For r As Integer = 1 To .RowCount - 1 Step SHEET_LADDER_ROWS_LINE
                If Val(.Cells(r, 1).Text) = stepNo Then
                    Dim tag As Integer = SheetLadder_TagOf(r, IMG_IDX_COIL_OFF)
                    If tag >= IMG_IDX_COIL_OFF And tag <= IMG_IDX_TIMER_ON Then
                        Dim adr As String = SheetLadder_GetAddress(.Cells(r, IMG_IDX_COIL_OFF).Note)
                        If adr.Length = 4 Then Return adr
                    End If
                End If
            Next
        End With
        Return LDR_ADDR_NONE
    End Function
#End Region

#Region "Sheet Ladder - RPN"
    ' a AND b in RPN
    Private Shared Function RpnAnd(ByVal a As String, ByVal b As String) As String
        If a = "" Then Return b
        If b = "" Then Return a
        Return a & "," & b & ",&"
    End Function

    ' a OR b in RPN
    Private Shared Function RpnOr(ByVal a As String, ByVal b As String) As String
        If a = "" Then Return b
        If b = "" Then Return a
        Return a & "," & b & ",|"
    End Function

    ' RPN of the contact in a cell, "" for anything else
    Private Function SheetLadder_RpnContact(ByVal row As Integer, ByVal col As Integer) As String
        Dim tag As Integer = SheetLadder_TagOf(row, col)
        If tag < IMG_IDX_A_CNT_OFF Or tag > IMG_IDX_B_CNT_ON Then Return ""
        Dim adr As String = SheetLadder_GetAddress(FpSpread_SheetLadder.Cells(row, col).Note)
        If tag >= IMG_IDX_B_CNT_OFF Then Return adr & ",!"
        Return adr
    End Function

    ''' <summary>
    ''' RPN of the contacts of one line (image row; -1 the active line) in series, without its
    ''' branches.
    ''' </summary>
    Private Function SheetLadder_MakeRpnStringLine(Optional ByVal row As Integer = -1) As String
        If row < 0 Then row = FpSpread_SheetLadder.ActiveRowIndex
        If row < 0 Then Return ""
        row = (row \ SHEET_LADDER_ROWS_LINE) * SHEET_LADDER_ROWS_LINE + 1
        Dim rpn As String = ""
        For c As Integer = 3 To IMG_IDX_B_CNT_ON
            rpn = RpnAnd(rpn, SheetLadder_RpnContact(row, c))
        Next
        Return rpn
    End Function

    ''' <summary>
    ''' Command line of the rung whose output is on the line (image row): its contacts and branches
    ''' in RPN ("&amp;" and, "|" or, "!" not), "=", the output address, and for a timer its preset
    ''' (hex). "" when the line has no output.
    ''' </summary>
    Private Function SheetLadder_MakeRpnStringMultiLine(ByVal row As Integer) As String
        With FpSpread_SheetLadder
            Dim top As Integer = (row \ SHEET_LADDER_ROWS_LINE) * SHEET_LADDER_ROWS_LINE + 1
            Dim outTag As Integer = SheetLadder_TagOf(top, IMG_IDX_COIL_OFF)
            If outTag < IMG_IDX_COIL_OFF Or outTag > IMG_IDX_TIMER_ON Then Return ""

            Dim bands As New List(Of Integer) From {top}
            Dim r As Integer = top + SHEET_LADDER_ROWS_LINE
            While r < .RowCount AndAlso SheetLadder_HasUpLink(r)
                bands.Add(r)
                r += SHEET_LADDER_ROWS_LINE
            End While

            Dim expr(bands.Count - 1) As String
            Dim alive(bands.Count - 1) As Boolean
            For k As Integer = 0 To bands.Count - 1
                expr(k) = "" : alive(k) = True
            Next

            ' Left to right; a branch (piece 2) joins the lines under it (pieces 6, ended by 4)
            For c As Integer = 3 To IMG_IDX_B_CNT_ON
                For k As Integer = 0 To bands.Count - 1
                    If Not alive(k) Then Continue For
                    Dim tag As Integer = SheetLadder_TagOf(bands(k), c)
                    If tag >= IMG_IDX_A_CNT_OFF And tag <= IMG_IDX_B_CNT_ON Then
                        expr(k) = RpnAnd(expr(k), SheetLadder_RpnContact(bands(k), c))
                    ElseIf tag = IMG_IDX_LINE2_OFF Or tag = IMG_IDX_LINE2_ON Then
                        For m As Integer = k + 1 To bands.Count - 1
                            Dim t As Integer = SheetLadder_TagOf(bands(m), c)
                            If t < IMG_IDX_LINE3_OFF Or t > IMG_IDX_LINE4_ON Then Exit For
                            expr(k) = RpnOr(expr(k), expr(m))
                            alive(m) = False
                            If t <= IMG_IDX_LINE3_ON Then Exit For
                        Next
                    End If
                Next
            Next

            Dim outAdr As String = SheetLadder_GetAddress(.Cells(top, IMG_IDX_COIL_OFF).Note)
            If expr(0) = "" Or outAdr = "" Then Return ""
            Dim rpn As String = expr(0) & ",=," & outAdr
            If outTag >= IMG_IDX_TIMER_OFF Then
                rpn = rpn & "," & CInt(Val(.Cells(top + 1, IMG_IDX_COIL_OFF).Text)).ToString("X4")
            End If
            Return rpn
        End With
    End Function
#End Region

#Region "Sheet Ladder - save and monitor"
    ''' <summary>
    ''' Keeps the ladder in plcData (ladder image lines ended by "$", timer presets) and, with a
    ''' path, writes the lines to that PLC file (the keys SheetLadder_Load reads).
    ''' </summary>
    Private Sub SheetLadder_Save(ByRef plcData As STR_PLCLADDER_DATA, Optional ByVal plcFilePath As String = "")
        Dim lines As New List(Of String)
        With FpSpread_SheetLadder
            Dim lastLine As Integer = -1
            For r As Integer = 1 To .RowCount - 1 Step SHEET_LADDER_ROWS_LINE
                If Not SheetLadder_IsEmptyLine(r) Then lastLine = r
            Next
            For r As Integer = 1 To lastLine Step SHEET_LADDER_ROWS_LINE
                Dim lastCol As Integer = 2
                For c As Integer = 3 To IMG_IDX_COIL_OFF
                    If SheetLadder_TagOf(r, c) >= 0 Then lastCol = c
                Next
                ' Column 2 always gives a code so that the elements keep their columns
                Dim line As String = .Cells(r, 2).Note
                If String.IsNullOrEmpty(line) Then line = LDR_START_CODE_USER
                For c As Integer = 3 To lastCol
                    Dim note As String = .Cells(r, c).Note
                    If String.IsNullOrEmpty(note) Then note = LDR_STR_ARR(IMG_IDX_LINE1_OFF)
                    line = line & note
                Next
                If lastCol = IMG_IDX_COIL_OFF AndAlso SheetLadder_TagOf(r, IMG_IDX_COIL_OFF) >= IMG_IDX_COIL_OFF Then
                    line = line & LDR_END_LINE
                    ' Timer presets
                    Dim idx As Integer = GetPlcTimerValIndex(SheetLadder_GetAddress(.Cells(r, IMG_IDX_COIL_OFF).Note))
                    If SheetLadder_TagOf(r, IMG_IDX_COIL_OFF) >= IMG_IDX_TIMER_OFF And idx >= 0 And idx < plcData.PlcTimerSetVal.Length Then
                        plcData.PlcTimerSetVal(idx) = CLng(Val(.Cells(r + 1, IMG_IDX_COIL_OFF).Text))
                    End If
                End If
                lines.Add(line)
            Next
        End With
        lines.Add(LDR_END_LADDER)

        plcData.PlcLadderImage.Clear()
        plcData.PlcLadderImage.AddRange(lines)

        If plcFilePath.Length > 0 Then
            Dim dataIdx As Integer = &H2000
            For Each line As String In lines
                MdlCommon.WriteIniString(PLC_FILE_SECTION_STR2, PLC_FILE_REG_ADRRESS2 & dataIdx.ToString("X4"), line, plcFilePath)
                dataIdx += 40
            Next
        End If
    End Sub

    ''' <summary>
    ''' Shows each element ON or OFF from the monitored I/O (clear: all OFF).
    ''' </summary>
    Private Sub SheetLadder_Monitor(ByVal clear As Boolean)
        With FpSpread_SheetLadder
            Dim actRow As Integer = .ActiveRowIndex
            Dim actCol As Integer = .ActiveColumnIndex
            FpSpreadLadder.SuspendLayout()
            For r As Integer = 1 To .RowCount - 1 Step SHEET_LADDER_ROWS_LINE
                If SheetLadder_IsEmptyLine(r) Then Continue For
                For c As Integer = 3 To IMG_IDX_COIL_OFF
                    Dim tag As Integer = SheetLadder_TagOf(r, c)
                    If tag < 0 Then Continue For
                    Dim imgIdx As Integer = tag - (tag Mod 2)
                    If Not clear AndAlso SheetLadder_GetOnOffStatus(c, r - 1) = 1 Then imgIdx += 1
                    SheetLadder_SetImage(LadderImageList.Images(imgIdx), c, r)
                Next
                ' Timer: the current value under the preset
            Next
            .ActiveRowIndex = actRow
            .ActiveColumnIndex = actCol
            FpSpreadLadder.ResumeLayout(True)
        End With
    End Sub
#End Region

End Class
