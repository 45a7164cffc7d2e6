' Shows the fastening result history of one project spindle in a paged spreadsheet grid, filled
' either by reading result records from the controllers over the project port or by loading a
' saved EH2_FasResult_ file, and can save or print the loaded rows. ButtonCtlRead_Click and
' ButtonFR_Click both collect one comma-separated, double-quoted string per record in sortData,
' copy it into GridDt, set Od to the display order and then call dataDisp, which draws the page
' named in TextBoxPage. The paging handlers, ButtonFW_Click and ButtonPri_Click all reach records
' through GridDt(Od(k)), so those two arrays must be filled together before any of them runs.
' Column layout follows the assignment in assign and SheetAssign, and selectResultAssign decides
' whether 48, 64 or _RESULTASSIGNCNTMAX assignment slots are used.
Option Explicit On

Imports Hnr2K
Imports System.Text

Public Class frmFasteningResultView

    ''' <summary>
    ''' Row count passed to UctJobChSelector.Setup for the JOB and CH lists, and the value
    ''' ComboBoxCount falls back to when its text is out of range.
    ''' </summary>
    Const LINEMAX = 100
    ''' <summary>
    ''' PIdx and SIdx must hold valid indexes before any handler runs, because nearly every method
    ''' indexes GL_System.Project(PIdx), and many also index its Spindle array with SIdx.
    ''' </summary>
    Public PIdx As Integer
    Public SIdx As Integer
    '結果設定の線数
    Private _RESULTASSIGNCNTMAX As Integer

    ''' <summary>
    ''' Reset to None at the start of a controller read and a file load; a file load switches it to
    ''' Standard (48 slots) or InspectionTrq (64 slots) from the header column count. It is also
    ''' passed to AssignDataJudgeMake and the judgement header/part helpers.
    ''' </summary>
    Private selectResultAssign As enSelectResultAssign

    ''' <summary>
    ''' Holds the mbResultArea doing the current read so ButtonStop_Click can set its AbortReq;
    ''' while it is Nothing the Stop button does nothing.
    ''' </summary>
    Private pStsCheck As mbStsCheck
    ''' <summary>
    ''' Collects the formatted record strings from a controller read or a file load; each of those
    ''' clears it first, so records never accumulate across reads.
    ''' </summary>
    Private sortData As New ArrayList

    ''' <summary>
    ''' Display order: Od(k) is the GridDt index of the k-th row to show. A controller read gets it
    ''' from Sort3D, while a file load sets Od(k) = k so rows keep their file order.
    ''' </summary>
    Dim Od() As Integer
    ''' <summary>
    ''' Raw record strings. Fields 0 and 1 come before the assigned signals, which is why dataDisp
    ''' and ButtonPri_Click start at field 2 and subtract 2 to get the signal position.
    ''' </summary>
    Dim GridDt() As String
    ''' <summary>
    ''' Assignment last passed to dataDisp; the paging handlers redraw with it, so the page buttons
    ''' keep the column layout of the last read or load.
    ''' </summary>
    Dim SheetAssign As STR_RESULTASSIGN
    Dim BfPage As Integer

    ''' <summary>
    ''' Version line of the last loaded file; DeleteHanteiPart and AssignDataMake receive it to
    ''' parse each record line.
    ''' </summary>
    Dim Ver As String

    '結線定義のフォーム
    Private _fm As clsFormOption

    ''' <summary>
    ''' Working assignment. A controller read starts from the spindle's ResultAssign and overwrites
    ''' DataA with the allocation read from the controller; a file load rebuilds it from the file
    ''' headers. Save and print both read it.
    ''' </summary>
    Private assign As STR_RESULTASSIGN
    ''' <summary>
    ''' Unit code: taken from the spindle's S_PRM_UNIT on a controller read or from the third line
    ''' of a loaded file, and written back as the third line on save.
    ''' </summary>
    Private _Unit As Integer

    ''' <summary>
    ''' Filled in the first pass of ButtonCtlRead_Click; Update = 1 marks spindles whose allocation
    ''' was read successfully, and only those are compared by CheckResultAssignMulti.
    ''' </summary>
    Dim eoResultAssign() As STR_RESULTASSIGN        'Spindle毎の結線定義

    ''' <summary>
    ''' Set by the Stop button or by a failed allocation read in the first pass. When it is set
    ''' after that pass, the record read is skipped; during the second pass it ends the spindle
    ''' loop.
    ''' </summary>
    Dim bAbortReq As Boolean

    ''' <summary>
    ''' While True, RadioButtonJOB_CheckedChanged returns at once, so Checked changes made while it
    ''' is set do not rebuild the JOB/CH list.
    ''' </summary>
    Private isProcessing As Boolean = True
    ''' <summary>
    ''' Its ModeInspectionTorque flag, combined with the controller version check, decides the dcVer
    ''' flag given to each mbResultArea.
    ''' </summary>
    Private _ModelFunctionLimit As Models.ModelFunctionLimit

    ''' <summary>
    ''' Load is attached here with AddHandler instead of a Handles clause, after the designer
    ''' controls have been created.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
        AddHandler Me.Load, AddressOf frmFasteningResultView_Load
    End Sub

    ''' <summary>
    ''' Fills the ID selector with one entry per spindle, showing its code address. SpindleCnt + 1
    ''' rows are requested: row 0 acts as the "all" row, which getSearchID, dataJyokenCheck and
    ''' dataJyokenCheck2 test first, and row k + 1 stands for spindle k.
    ''' </summary>
    Private Sub idList()
        Dim strarr(MdlHNRHeader.GL_System.Project(PIdx).SpindleCnt - 1) As String
        Dim i As Integer
        For i = 0 To MdlHNRHeader.GL_System.Project(PIdx).SpindleCnt - 1
            strarr(i) = MdlHNRHeader.GL_System.Project(PIdx).Spindle(i).SysPara.S_PRM_CODE_ADDRESS.ToString
        Next i
        UctIdSelector.Setup(uctIdJobChSelector.SheetKind.ID, MdlHNRHeader.GL_System.Project(PIdx).SpindleCnt + 1, strarr, Nothing, Nothing)
    End Sub

    ''' <summary>
    ''' sw = 0 builds the JOB list, and any other value builds the CH list. Labels run 1..n, where n
    ''' is the length of spindle 0's JobUse or ChUse array, and that same array goes to Setup as the
    ''' per-row usage data. Only spindle 0 is consulted.
    ''' </summary>
    Private Sub jobChList(ByVal sw As Integer)
        Dim strarr() As String
        Dim i As Integer
        If sw = 0 Then
            ReDim strarr(MdlHNRHeader.GL_System.Project(PIdx).Spindle(0).JobUse.Length - 1)
            For i = 0 To strarr.Length - 1
                strarr(i) = (i + 1).ToString
            Next i
            UctJobChSelector.Setup(uctIdJobChSelector.SheetKind.JOB, LINEMAX, strarr, MdlHNRHeader.GL_System.Project(PIdx).Spindle(0).JobUse, Nothing)
        Else
            ReDim strarr(MdlHNRHeader.GL_System.Project(PIdx).Spindle(0).ChUse.Length - 1)
            For i = 0 To strarr.Length - 1
                strarr(i) = (i + 1).ToString
            Next i
            UctJobChSelector.Setup(uctIdJobChSelector.SheetKind.CH, LINEMAX, strarr, MdlHNRHeader.GL_System.Project(PIdx).Spindle(0).ChUse, Nothing)
        End If
    End Sub

    ''' <summary>
    ''' Rebuilds the result grid's columns for an assignment. The slot limit is 48 or 64 for the two
    ''' named kinds, otherwise _RESULTASSIGNCNTMAX. dispIdx gives, per column position, a 1-based
    ''' GL_ResultAssign entry or 0. Each non-zero entry takes the next free column (cx), copying
    ''' header font, colour and alignment from column 0, so shown columns are packed to the left.
    ''' </summary>
    Private Sub assignListMake(ByVal assign As STR_RESULTASSIGN)
        Dim colCnt As Integer
        Dim dispIdx() As Integer
        Dim cx As Integer
        Dim assignMaxCnt As Integer
        assignMaxCnt = _RESULTASSIGNCNTMAX
        If selectResultAssign = enSelectResultAssign.Standard Then
            assignMaxCnt = 48
        ElseIf selectResultAssign = enSelectResultAssign.InspectionTrq Then
            assignMaxCnt = 64
        End If
        colCnt = MdlHNRCommon.GetAssignListCnt(assign)
        ' Ten extra columns follow the assigned ones. The last of them receives the raw record in
        ' dataDisp, and sheetResultDataCheck tests that column to see whether anything is shown.
        Me.FpSpread_SheetResult.ColumnCount = 0 + colCnt + 10
        ' dispIdx is read for every ci below colCnt, so GetAssignListCnt must not return more than
        ' the slot limit.
        ReDim dispIdx(assignMaxCnt - 1)
        MdlHNRCommon.GetResultIndex(assign, dispIdx)
        With FpSpread_SheetResult
            cx = 0
            For ci As Integer = 0 To colCnt - 1
                If (dispIdx(ci) <> 0) Then
                    ' dispIdx values are 1-based. For example, dispIdx(ci) = 5 takes its header
                    ' text and width from GL_ResultAssign(4).
                    .ColumnHeader.Cells(0, cx).Text = MdlHNRHeader.GL_ResultAssign(dispIdx(ci) - 1).Assign
                    .Columns(cx).Width = MdlHNRHeader.GL_ResultAssign(dispIdx(ci) - 1).Width
                    .ColumnHeader.Cells(0, cx).Font = .ColumnHeader.Cells(0, 0).Font
                    .ColumnHeader.Cells(0, cx).BackColor = .ColumnHeader.Cells(0, 0).BackColor
                    .ColumnHeader.Cells(0, cx).HorizontalAlignment = .ColumnHeader.Cells(0, 0).HorizontalAlignment
                    .ColumnHeader.Cells(0, cx).VerticalAlignment = .ColumnHeader.Cells(0, 0).VerticalAlignment
                    .Columns(cx).Visible = True
                    .Columns(cx).CanFocus = True
                    cx = cx + 1
                End If
            Next ci
            ' Every column from colCnt to the end, including the ten extra ones, is hidden, made
            ' unfocusable and set to zero width, so the raw-record column never shows.
            For ci As Integer = colCnt + 0 To .Columns.Count - 1
                .Columns(ci).Visible = False
                .Columns(ci).CanFocus = False
                .Columns(ci).Width = 0
            Next ci
        End With
    End Sub

    ''' <summary>
    ''' Clears the spindle's open flag and stores the form position and size through gFrmPosSize.
    ''' </summary>
    Private Sub frmFasteningResultView_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        'フォームOpen中フラグを落とす
        MdlHNRHeader.GL_System.Project(PIdx).Spindle(SIdx).frmFasteningResultView_Flag = False

        'フォーム座標サイズ記録
        Call MdlCommon.gFrmPosSize(Me, 1, 0, -1)
    End Sub

    ''' <summary>
    ''' When the method name in frame 7 of the current call stack is DefFrameProc and the form has a
    ''' parent form, the close goes ahead without the checks below. Otherwise it goes ahead only
    ''' while Cancel_Button is enabled or GL_CloseFlag is set. ButtonCtlRead_Click disables
    ''' Cancel_Button during a read, so the form cannot be closed this way mid-read.
    ''' </summary>
    Private Sub frmFasteningResultView_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Dim st As Diagnostics.StackTrace
        st = New Diagnostics.StackTrace(True)
        Dim mdiOption As String = st.GetFrame(7).GetMethod().Name
        If (mdiOption = "DefFrameProc" AndAlso Me.ParentForm IsNot Nothing) Then
            Return
        End If
        'メニュー から 閉じる場合
        If Cancel_Button.Enabled = True Or GL_CloseFlag = True Then
            '任意の処理
        Else
            'あくまでもキャンセル
            e.Cancel = True
        End If
    End Sub

    ''' <summary>
    ''' With more than one spindle, takes the first spindle whose Update is 1 as the reference and
    ''' compares DataA over the slot limit with every other updated spindle. The first difference
    ''' shows message 131 and returns False. With one spindle, or when no spindle was updated, it
    ''' returns True. Example: if spindles 0 and 2 read their allocation and spindle 1 failed, only
    ''' 0 and 2 are compared.
    ''' </summary>
    Private Function CheckResultAssignMulti() As Boolean
        Dim sp, p As Integer
        Dim d As STR_RESULTASSIGN
        Dim dataed As Boolean = True
        Dim sidx As Integer = -1
        Dim assignMaxCnt As Integer
        ' ButtonCtlRead_Click sets selectResultAssign to None before calling this, so on that path
        ' the full _RESULTASSIGNCNTMAX slots are compared.
        assignMaxCnt = _RESULTASSIGNCNTMAX
        If selectResultAssign = enSelectResultAssign.Standard Then
            assignMaxCnt = 48
        ElseIf selectResultAssign = enSelectResultAssign.InspectionTrq Then
            assignMaxCnt = 64
        End If

        If MdlHNRHeader.GL_System.Project(PIdx).SpindleCnt > 1 Then
            For sp = 0 To GL_System.Project(PIdx).SpindleCnt - 1
                If Me.eoResultAssign(sp).Update = 1 Then
                    sidx = sp
                    Exit For
                End If
            Next sp

            If sidx >= 0 Then
                d = eoResultAssign(sidx)
                For sp = 0 To GL_System.Project(PIdx).SpindleCnt - 1
                    If sp <> sidx AndAlso Me.eoResultAssign(sp).Update = 1 Then
                        For p = 0 To assignMaxCnt - 1
                            If d.DataA(p) <> eoResultAssign(sp).DataA(p) Then
                                dataed = False
                                Exit For
                            End If
                        Next p
                        If dataed = False Then
                            Exit For
                        End If
                    End If
                Next sp
                If dataed = False Then
                    Call MdlCommon.gMsgOut(131, "")
                End If
            End If
        End If
        CheckResultAssignMulti = dataed
    End Function

    ''' <summary>
    ''' Goes through FormClosing, which allows the close here because this button is only clickable
    ''' while enabled.
    ''' </summary>
    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' The search criteria group is usable only while searching is on; ButtonCtlRead_Click applies
    ''' the same rule when it re-enables the controls.
    ''' </summary>
    Private Sub CheckBoxSearch_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBoxSearch.CheckedChanged
        If CheckBoxSearch.Checked Then
            Me.GroupBox3.Enabled = True
        Else
            Me.GroupBox3.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Rebuilds the selector list for the chosen mode once setup has cleared isProcessing. Argument
    ''' 0 gives the JOB list and 1 gives the CH list.
    ''' </summary>
    Private Sub RadioButtonJOB_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles RadioButtonJOB.CheckedChanged
        If isProcessing Then
            Return
        End If

        Call jobChList(CInt(IIf(RadioButtonJOB.Checked, 0, 1)))
        Select Case sender.tag
            Case 0
                'JOB
            Case 1
                'CH
        End Select
    End Sub

    ''' <summary>
    ''' Reads results from the controllers in two passes. The first pass reads each ID-selected
    ''' spindle's result allocation into eoResultAssign. The second pass runs only if all
    ''' allocations agree and the VIN/JOB preconditions hold; it reads the allocation again into
    ''' assign, then reads the result records and formats them into sortData. The collected rows are
    ''' sorted with Sort3D and shown. Most controls stay disabled from start to end.
    ''' </summary>
    Private Sub ButtonCtlRead_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ButtonCtlRead.Click
        Dim i As Integer
        Dim sp As Integer
        Dim max As Integer
        Dim FlOpen As Boolean
        Dim fnerr As Integer

        Dim ida As Integer
        Dim buf As String
        Dim datd As Boolean = True
        Dim dataed As Boolean = True
        Dim datRow As Boolean
        Dim pst As Date

        Dim nCheck As Integer
        Dim bitpos() As Integer

        ' Reference date used to drop a record when its item 6 equals this date and the record was
        ' already flagged; see the row loop below.
        pst = #1/1/2000#

        '結果信号種別設定
        selectResultAssign = enSelectResultAssign.None

        ' Two leading zeros come before the slot bit positions, so bitpos(k + 2) holds
        ' GL_ResultAssign(k).BitPos. The whole array goes to ReadBlock0ResultAlloc and
        ' ReadResultData.
        ReDim bitpos(_RESULTASSIGNCNTMAX - 1 + 2)
        bitpos(0) = 0
        bitpos(1) = 0
        For sp = 0 To _RESULTASSIGNCNTMAX - 1
            bitpos(sp + 2) = GL_ResultAssign(sp).BitPos
        Next sp

        nCheck = 0

        FlOpen = False

        'Importフォルダから読込み
        If CheckBoxImport.Checked Then
            ' Passed to ProjectPortOpen as its fourth argument when the Import option is ticked.
            FlOpen = True
        End If

        ' Cancel_Button stays disabled until the end of the method, which also makes FormClosing
        ' refuse closes during the read.
        ButtonCtlRead.Enabled = False
        Cancel_Button.Enabled = False
        ButtonFR.Enabled = False
        GroupBox1.Enabled = False
        GroupBox2.Enabled = False
        CheckBoxSearch.Enabled = False
        GroupBox3.Enabled = False
        GroupBox4.Enabled = False

        Windows.Forms.Cursor.Current = Cursors.WaitCursor

        ' Earlier records are discarded even if the port then fails to open, so a failed read
        ' leaves nothing to show.
        sortData.Clear()

        ' Starting point for the assignment; the second pass replaces its DataA with the
        ' allocation read from the controller.
        assign = GL_System.Project(PIdx).Spindle(SIdx).ResultAssign

        '単位
        _Unit = GL_System.Project(PIdx).Spindle(SIdx).SysPara.S_PRM_UNIT

        i = 0
        ' Per-spindle record limit. ComboBoxCount_LostFocus keeps the text between 1 and 999999.
        max = CInt(Val(ComboBoxCount.Text))
        ButtonStop.Enabled = False
        ' DoEvents lets the disabled controls and wait cursor repaint before the port open blocks
        ' the UI thread.
        Application.DoEvents()

        ' When the port cannot be opened, both passes are skipped and the code falls through to
        ' sorting an empty list.
        If ProjectPortOpen(GL_System.Project(PIdx), 0, True, FlOpen, False) = True Then
            ButtonStop.Enabled = True
            Application.DoEvents()
            ReDim eoResultAssign(GL_System.Project(PIdx).SpindleCnt - 1)

            For sp = 0 To GL_System.Project(PIdx).SpindleCnt - 1
                If CheckBoxImport.Checked = True Then
                    ' With Import ticked, all reads go through spindle 0's pMbHnr, whose register
                    ' set is switched to that of spindle sp + 1. This needs the Spindle array to
                    ' have at least SpindleCnt + 1 entries.
                    GL_System.Project(PIdx).Spindle(0).pMbHnr.SetMbRegisterByID(1, GL_System.Project(PIdx).Spindle(sp + 1).pMbReg)
                End If
                ' Reading from the tool uses the fixed address 101 for every spindle; otherwise
                ' each spindle's own code address is used.
                If CheckBoxReadFromTool.Checked Then
                    ida = 101
                Else
                    ida = GL_System.Project(PIdx).Spindle(sp).SysPara.S_PRM_CODE_ADDRESS
                End If
                ' Update stays 0 unless the allocation read below succeeds, which keeps skipped or
                ' failed spindles out of CheckResultAssignMulti.
                ReDim eoResultAssign(sp).DataA(_RESULTASSIGNCNTMAX - 1)
                eoResultAssign(sp).Update = 0

                Dim dcVer As Boolean = False
                ' dcVer is True only when the model supports inspection torque and isLiteMoreVer14
                ' passes for this project.
                dcVer = (
                    _ModelFunctionLimit.ModeInspectionTorque AndAlso
                    MdlFileAndCtrVer.isLiteMoreVer14(GL_System.Project(PIdx), 0, ""))
                Dim resultAreaRead = New mbResultArea(
                    GL_System.Project(PIdx).Spindle(0).pMbHnr, dcVer, 1)

                ' Published before the read so the Stop button can abort this reader. AbortReq is
                ' cleared first so an earlier Stop does not cancel this read.
                pStsCheck = resultAreaRead
                pStsCheck.AbortReq = False
                bAbortReq = False
                ' Spindles not selected in the ID selector are skipped and keep Update = 0.
                If Me.dataJyokenCheck(GL_System.Project(PIdx).Spindle(sp).SysPara.S_PRM_CODE_ADDRESS) Then
                    LabelMoniCol.PauseBlink() '一時点滅休止 通信中は青色にする場合があるので
                    ' Each controller exchange is bracketed by CheckPortBusy and ReleasePortBusy
                    ' on the same code address; the tag string differs for each call site.
                    CheckPortBusy(GL_System.Project(PIdx), GL_System.Project(PIdx).Spindle(sp).SysPara.S_PRM_CODE_ADDRESS, "frmFasteningResultView_0")
                    LabelMoniCol.StartBlink()
                    fnerr = resultAreaRead.ReadBlock0ResultAlloc(ida, bitpos)
                    ReleasePortBusy(GL_System.Project(PIdx), GL_System.Project(PIdx).Spindle(sp).SysPara.S_PRM_CODE_ADDRESS)
                    LabelMoniCol.PauseBlink() '一時点滅休止解除
                    ' After PortError, 1 counts as success everywhere in this method.
                    fnerr = MdlHNRCommon.PortError(fnerr, GL_System.Project(PIdx).Spindle(sp).SysPara.S_PRM_CODE_ADDRESS, GL_System.Project(PIdx).Name)
                    If fnerr = 1 Then
                        ' Every slot is cleared, and then each allocation entry from index 2
                        ' onward sets slot IdNo - 3 to IdNo - 2. Example: an entry with IdNo 10
                        ' sets DataA(7) = 8, so each stored value is its own slot index plus one.
                        For pi As Integer = 0 To _RESULTASSIGNCNTMAX - 1
                            eoResultAssign(sp).DataA(pi) = 0
                        Next pi

                        Dim alCon = resultAreaRead.GetResultAllocArray()
                        For allocidx As Integer = 2 To alCon.Length - 1
                            eoResultAssign(sp).DataA(alCon(allocidx).IdNo - 3) = alCon(allocidx).IdNo - 2
                        Next

                        ' Slot 38 is cleared whatever the controller reported. The second pass
                        ' does the same to assign, so this slot never causes a mismatch in
                        ' CheckResultAssignMulti.
                        eoResultAssign(sp).DataA(38) = 0

                        eoResultAssign(sp).Update = 1
                    Else
                        ' A failed allocation read marks the whole read as aborted; the remaining
                        ' spindles are still read in this pass, but the record pass is skipped.
                        bAbortReq = True
                    End If
                End If
            Next sp
            ' Only spindles with identical allocations can share one column layout, so a mismatch
            ' stops here after message 131.
            If CheckResultAssignMulti() Then
                ' A VIN search needs slot 7 assigned in spindle 0's allocation. If spindle 0 was
                ' filtered out by the ID selector, its DataA is all zero and this check fails.
                If CheckBoxSearch.Checked AndAlso RadioButtonVIN.Checked AndAlso Trim(TextBoxVIN.Text) <> "" Then
                    If eoResultAssign(0).DataA(7) = 0 Then
                        dataed = False
                    End If
                End If

                ' JOB mode needs slot 8 assigned in spindle 0's allocation.
                If RadioButtonJOB.Checked Then
                    If eoResultAssign(0).DataA(8) = 0 Then
                        datd = False
                    End If
                End If

                If bAbortReq = False And dataed And datd Then
                    ' Marks that the record pass started, so an empty result then gives message
                    ' 35.
                    nCheck = 1

                    For sp = 0 To GL_System.Project(PIdx).SpindleCnt - 1
                        If CheckBoxImport.Checked = True Then
                            GL_System.Project(PIdx).Spindle(0).pMbHnr.SetMbRegisterByID(1, GL_System.Project(PIdx).Spindle(sp + 1).pMbReg)
                        End If
                        Dim dcVer As Boolean = False
                        dcVer = (
                            _ModelFunctionLimit.ModeInspectionTorque AndAlso
                            MdlFileAndCtrVer.isLiteMoreVer14(GL_System.Project(PIdx), 0, ""))
                        Dim resultAreaRead = New mbResultArea(
                            GL_System.Project(PIdx).Spindle(0).pMbHnr, dcVer, 1)

                        pStsCheck = resultAreaRead
                        pStsCheck.AbortReq = False
                        If Me.dataJyokenCheck(GL_System.Project(PIdx).Spindle(sp).SysPara.S_PRM_CODE_ADDRESS) Then
                            LabelMoniCol.PauseBlink() '一時点滅休止 通信中は青色にする場合があるので
                            CheckPortBusy(GL_System.Project(PIdx), GL_System.Project(PIdx).Spindle(sp).SysPara.S_PRM_CODE_ADDRESS, "frmFasteningResultView_1")
                            LabelMoniCol.StartBlink()

                            If CheckBoxReadFromTool.Checked Then
                                ida = 101
                            Else
                                ida = GL_System.Project(PIdx).Spindle(sp).SysPara.S_PRM_CODE_ADDRESS
                            End If
                            ' Same allocation read as the first pass, but written into assign. A
                            ' failure here leaves the spindle loop for all remaining spindles
                            ' without setting bAbortReq.
                            fnerr = resultAreaRead.ReadBlock0ResultAlloc(ida, bitpos)
                            ReleasePortBusy(GL_System.Project(PIdx), GL_System.Project(PIdx).Spindle(sp).SysPara.S_PRM_CODE_ADDRESS)
                            LabelMoniCol.PauseBlink() '一時点滅休止解除
                            fnerr = MdlHNRCommon.PortError(fnerr, GL_System.Project(PIdx).Spindle(sp).SysPara.S_PRM_CODE_ADDRESS, GL_System.Project(PIdx).Name)

                            If fnerr <> 1 Then
                                Exit For
                            End If

                            For pi As Integer = 0 To _RESULTASSIGNCNTMAX - 1
                                assign.DataA(pi) = 0
                            Next pi

                            Dim alCon = resultAreaRead.GetResultAllocArray()
                            For allocidx As Integer = 2 To alCon.Length - 1
                                assign.DataA(alCon(allocidx).IdNo - 3) = alCon(allocidx).IdNo - 2
                            Next

                            assign.DataA(38) = 0

                            ' frmTorqueCurveHistory.searchSet receives the reader after its
                            ' allocation read and before the record read.
                            Call frmTorqueCurveHistory.searchSet(resultAreaRead)

                            CheckPortBusy(GL_System.Project(PIdx), GL_System.Project(PIdx).Spindle(sp).SysPara.S_PRM_CODE_ADDRESS, "frmFasteningResultView_2")
                            LabelMoniCol.StartBlink()
                            ' For Port.Sw = 0 the receive timeout of the form's own spindle (SIdx)
                            ' is raised to 3000 for the record read and then set back to
                            ' MODBUS_COM_WAIT.
                            If GL_System.Project(PIdx).Spindle(SIdx).Port.Sw = 0 Then
                                GL_System.Project(PIdx).Spindle(SIdx).pMbHnr.MbMaster.WaitRecvTimerT = 3000
                            End If
                            fnerr = resultAreaRead.ReadResultData(ida, bitpos)
                            If GL_System.Project(PIdx).Spindle(SIdx).Port.Sw = 0 Then
                                GL_System.Project(PIdx).Spindle(SIdx).pMbHnr.MbMaster.WaitRecvTimerT = MODBUS_COM_WAIT
                            End If
                            ReleasePortBusy(GL_System.Project(PIdx), GL_System.Project(PIdx).Spindle(sp).SysPara.S_PRM_CODE_ADDRESS)
                            LabelMoniCol.PauseBlink()
                            fnerr = MdlHNRCommon.PortError(fnerr, GL_System.Project(PIdx).Spindle(sp).SysPara.S_PRM_CODE_ADDRESS, GL_System.Project(PIdx).Name)
                            If fnerr <> 1 Then
                                Exit For
                            End If

                            ' Each element is an ArrayList row of mbResultArea.ResultEntity items.
                            Dim resultData = resultAreaRead.GetResultArray()

                            If Not resultData Is Nothing Then
                                ' The counter is reset for each spindle, so ComboBoxCount limits
                                ' the records taken per spindle, not in total.
                                i = 0
                                For ii As Integer = 0 To resultData.Count - 1
                                    Dim resultRow = CType(resultData.Item(ii), ArrayList)
                                    buf = ""
                                    datRow = True
                                    ' Builds one CSV record from the row. Every item except ItemNo
                                    ' 41 is added as a quoted value, with a comma before every
                                    ' item but the first. ItemNo 41 is never written on its own;
                                    ' it only supplies the high half of ItemNo 7.
                                    For item As Integer = 0 To resultRow.Count - 1
                                        Dim resultCol = CType(resultRow.Item(item), mbResultArea.ResultEntity)
                                        ' A row is dropped, with buf emptied so it is not stored,
                                        ' when its ItemNo 6 value equals the reference date and an
                                        ' earlier item at position 2 has already cleared datRow.
                                        ' The check therefore only works when position 2 comes
                                        ' before ItemNo 6.
                                        If resultCol.ItemNo = 6 AndAlso (resultCol.Value = pst And datRow = False) Then
                                            buf = ""
                                            Exit For
                                        Else
                                            If resultCol.ItemNo <> 41 Then
                                                If item = 0 Then
                                                    buf = ""
                                                Else
                                                    buf += ","
                                                End If

                                                If resultCol.ItemNo = 7 Then
                                                    ' ItemNo 41 is the high 32 bits and ItemNo 7 the low
                                                    ' 32 bits of one 64-bit value. Example: ts = 5 and
                                                    ' td = 1 give 4294967296 + 5 = 4294967301. When no
                                                    ' ItemNo 41 exists, td stays 0 and ts is written
                                                    ' unchanged.
                                                    Dim ts, td As ULong
                                                    ts = CULng(resultCol.Value)

                                                    td = 0
                                                    For item2 As Integer = 0 To resultRow.Count - 1
                                                        Dim resultCol2 = CType(resultRow.Item(item2), mbResultArea.ResultEntity)
                                                        If resultCol2.ItemNo = 41 Then
                                                            td = CULng(resultCol2.Value)
                                                            Exit For
                                                        End If
                                                    Next

                                                    ts = CULng(td * 4294967296D + ts)
                                                    buf += """" & ts.ToString().Trim(ChrW(0)) & """"

                                                Else
                                                    buf += """" & resultCol.Value.ToString().Trim(ChrW(0)) & """"
                                                End If

                                                ' Flags the row when the value at position 2 is
                                                ' numeric and is negative or equals 65535 (32767 * 2
                                                ' + 1). For example "-1" and "65535" set datRow to
                                                ' False, while "12" leaves it True. Non-numeric text
                                                ' never flags.
                                                If (item = 2) Then
                                                    If IsNumeric(resultCol.Value.ToString().Trim(ChrW(0))) Then
                                                        Dim vinVal As Long = CLng(resultCol.Value.ToString().Trim(ChrW(0)))
                                                        If vinVal < 0 Or vinVal = CInt(32767 * 2 + 1) Then
                                                            datRow = False
                                                        End If
                                                    End If
                                                End If
                                            End If
                                        End If
                                    Next
                                    ' Rows left non-empty and within the per-spindle limit are
                                    ' reformatted for this spindle by AssignDataFormatMakeHistory
                                    ' before being stored.
                                    If buf <> "" Then
                                        If i < max Then
                                            buf = MdlHNRCommon.AssignDataFormatMakeHistory(assign, buf, GL_System.Project(PIdx).Spindle(sp))
                                            sortData.Add(buf)
                                            i = i + 1
                                        End If
                                    End If
                                Next
                            End If
                        End If

                        ' A Stop request ends the spindle loop after the current spindle, and the
                        ' flag is cleared so the next read starts fresh.
                        If bAbortReq = True Then
                            bAbortReq = False
                            Exit For
                        End If
                    Next sp
                End If


            End If
            ' The port is closed after either pass. ButtonStop is enabled here only briefly and is
            ' disabled again at the end of the method.
            ProjectPortClose(GL_System.Project(PIdx), 0, True)
            LabelMoniCol.StopBlink()
            ButtonStop.Enabled = True
        Else
            ButtonStop.Enabled = True
            Application.DoEvents()
        End If

        Dim ix() As Integer
        Dim ip, iv, ic, id As Integer
        ReDim ix(2)
        ' Field positions of slots 0, 3 and 2 in each record string; they supply the three sort
        ' keys below.
        ip = MdlHNRCommon.GetAssignListToIndex(assign, assign.DataA(0))
        iv = MdlHNRCommon.GetAssignListToIndex(assign, assign.DataA(3))
        ic = MdlHNRCommon.GetAssignListToIndex(assign, assign.DataA(2))
        id = MdlHNRCommon.GetAssignListToIndex(assign, assign.DataA(4))

        'ソート
        ReDim GridDt(sortData.Count - 1)
        Dim setAry() As String
        ' One key array per sort level, filled from the record fields with their quotes removed.
        Dim setAryP(sortData.Count - 1) As String
        Dim setAryC(sortData.Count - 1) As String
        Dim setAryV(sortData.Count - 1) As String

        '1次項目 0:文字列 1:文字列(数字あり) 2:数字
        '2次項目 0:正順 1:逆順
        If GL_System.Project(PIdx).Spindle(SIdx).Tool.isZigbee Then
            ' Zigbee tools sort by the slot 3 field, then slot 2, then slot 0, with the first key
            ' treated as type 2 (numeric in the legend above). Other tools sort by slot 2, then
            ' slot 0, then slot 3, with slot 3 as type 2.
            ix(0) = 1
            ix(1) = 1
            ix(2) = 2
            For i = 0 To sortData.Count - 1
                GridDt(i) = CStr(sortData.Item(i))
                setAry = GridDt(i).Split(CChar(","))
                ' The fields still carry the quotes added when the record was built, so they are
                ' stripped before comparison.
                setAryP(i) = setAry(iv).Replace("""", "")
                setAryV(i) = setAry(ic).Replace("""", "")
                setAryC(i) = setAry(ip).Replace("""", "")
            Next i
            Od = MdlHNRCommon.Sort3D(setAryP, 2, setAryV, 0, setAryC, 0, ix, True)
        Else
            ix(0) = 1
            ix(1) = 2
            ix(2) = 1
            For i = 0 To sortData.Count - 1
                GridDt(i) = CStr(sortData.Item(i))
                setAry = GridDt(i).Split(CChar(","))
                setAryP(i) = setAry(ic).Replace("""", "")
                setAryV(i) = setAry(ip).Replace("""", "")
                setAryC(i) = setAry(iv).Replace("""", "")
            Next i
            Od = MdlHNRCommon.Sort3D(setAryP, 0, setAryV, 0, setAryC, 2, ix, True)
        End If

        ' When Sort3D returns Nothing the records are dropped and the grid is not redrawn;
        ' otherwise dataDisp shows page TextBoxPage of the sorted rows.
        If Od Is Nothing Then
            sortData.Clear()
        Else
            Call dataDisp(assign)
        End If
        ' Message 35 is shown for an empty result only if the record pass ran or a VIN/JOB
        ' precondition blocked it, not after a port-open failure or an allocation mismatch.
        If sortData.Count = 0 And (nCheck <> 0 Or dataed = False Or datd = False) Then
            Call MdlCommon.gMsgOut(35, "")
        End If
        Windows.Forms.Cursor.Current = Cursors.Default
        ButtonCtlRead.Enabled = True
        ButtonStop.Enabled = False
        Cancel_Button.Enabled = True
        ButtonFR.Enabled = True
        GroupBox1.Enabled = True
        GroupBox2.Enabled = True
        CheckBoxSearch.Enabled = True
        ' The criteria group follows CheckBoxSearch again, the same rule its CheckedChanged
        ' handler applies.
        If CheckBoxSearch.Checked Then
            Me.GroupBox3.Enabled = True
        Else
            Me.GroupBox3.Enabled = False
        End If
        GroupBox4.Enabled = True

    End Sub

    ''' <summary>
    ''' Returns a 32-character selection mask. If the "all" row 0 is selected, the mask is 32 ones.
    ''' Otherwise row k + 1 gives character k ("1" when selected), padded with zeros. Example: three
    ''' spindles with only the second selected give "010" followed by 29 zeros.
    ''' </summary>
    Private Function getSearchID() As String
        getSearchID = ""
        If UctIdSelector.GetSelection(uctIdJobChSelector.SheetKind.ID, 0) = False Then
            For i As Integer = 0 To UctIdSelector.GetRowCount(uctIdJobChSelector.SheetKind.ID) - 2
                If UctIdSelector.GetSelection(uctIdJobChSelector.SheetKind.ID, i + 1) Then
                    getSearchID = getSearchID & "1"
                Else
                    getSearchID = getSearchID & "0"
                End If
            Next i
            getSearchID = getSearchID & New String("0"c, 32 - Len(getSearchID))
        Else
            getSearchID = getSearchID & New String("1"c, 32 - Len(getSearchID))
        End If
    End Function

    ''' <summary>
    ''' Same mask for the JOB or CH list currently shown, padded to 99 characters instead of 32.
    ''' </summary>
    Private Function getSearchJOBCH() As String
        getSearchJOBCH = ""
        If UctJobChSelector.GetSelection(UctJobChSelector.DisplayedSheetKind, 0) = False Then
            For i As Integer = 0 To UctJobChSelector.GetRowCount(UctJobChSelector.DisplayedSheetKind) - 2
                If UctJobChSelector.GetSelection(UctJobChSelector.DisplayedSheetKind, i + 1) Then
                    getSearchJOBCH = getSearchJOBCH & "1"
                Else
                    getSearchJOBCH = getSearchJOBCH & "0"
                End If
            Next i
            getSearchJOBCH = getSearchJOBCH & New String("0"c, 99 - Len(getSearchJOBCH))
        Else
            getSearchJOBCH = getSearchJOBCH & New String("1"c, 99 - Len(getSearchJOBCH))
        End If

    End Function

    ''' <summary>
    ''' Draws one page. All cells are blanked and set to white, and the method returns early when
    ''' there are no records. Otherwise each record on the page has its judgement codes mapped to
    ''' colours, its fields written to the columns given by GetResultSignalNo and
    ''' GetResultDispIndex, and its raw text stored in the hidden last column. Finally the total
    ''' page count is refreshed.
    ''' </summary>
    Private Sub dataDisp(ByVal assign As STR_RESULTASSIGN)
        Dim colCnt As Integer
        Dim dispIdx() As Integer
        Dim Rx As Integer
        Dim Cx As Integer
        Dim ec As Integer
        Dim dispCol As Integer
        Dim assignNo As Integer
        Dim setCol As Integer
        Dim setRow As Integer
        Dim BgColor() As System.Drawing.Color
        Dim retgrp() As String
        Dim retDt() As String
        Dim okngDt As String
        Dim hanteiDt As String
        Dim sp As Integer
        Dim id As Integer
        Dim job As Integer
        Dim ch As Integer
        Dim tq As Integer
        Dim datd As Boolean
        Dim mns, mnsc, retgrp2, retgrp3 As String
        Dim smc, smcVal, smcBit As UInt32
        Dim smc2, smc3 As UInt32
        Dim pgStartNo As Integer
        Dim dataModel As FarPoint.Win.Spread.Model.DefaultSheetDataModel

        colCnt = assign.DataA.Length
        ReDim dispIdx(colCnt - 1)

        datd = False

        ' GridDt must be allocated here; unlike the paging handlers, this method does not catch
        ' the exception for a Nothing array.
        setRow = Me.GridDt.GetLength(0)

        Me.SheetAssign = assign

        ' Columns are rebuilt on every draw, so page changes also pick up a changed assignment.
        Call assignListMake(assign)

        ' Field positions of slots 4, 38, 46, 5 and 12, which need special formatting in the field
        ' loop below.
        id = MdlHNRCommon.GetAssignListToIndex(assign, assign.DataA(4))
        job = MdlHNRCommon.GetAssignListToIndex(assign, assign.DataA(38))
        tq = MdlHNRCommon.GetAssignListToIndex(assign, assign.DataA(46))
        ch = MdlHNRCommon.GetAssignListToIndex(assign, assign.DataA(5))
        sp = MdlHNRCommon.GetAssignListToIndex(assign, assign.DataA(12))
        MdlHNRCommon.GetResultIndex(assign, dispIdx)

        ' Every exit from this method after this point must call ResumeLayout, including the early
        ' return for an empty list.
        FpSpreadResult.SuspendLayout()
        With FpSpread_SheetResult
            dataModel = CType(.Models.Data, FarPoint.Win.Spread.Model.DefaultSheetDataModel)
            ' Writing through the data model blanks every cell, so no value from the previous page
            ' survives on a shorter page.
            For Rx = 0 To .RowCount - 1
                For Cx = 0 To .ColumnCount - 1
                    dataModel.SetValue(Rx, Cx, "")
                Next Cx
            Next Rx
            FpSpread_SheetResult.Cells(0, 0, .RowCount - 1, .ColumnCount - 1).BackColor = Color.White

            If setRow <= 0 Then
                FpSpreadResult.ResumeLayout(True)
                Exit Sub
            End If
        End With

        setCol = 0

        ' The page is clamped by TextPageCheck. Example: with 20 sheet rows, page 3 gives ec = 40,
        ' so records 40 to 59 fill rows 0 to 19, with row headers 41 to 60.
        pgStartNo = TextPageCheck(CInt(Val(TextBoxPage.Text)))
        ec = (pgStartNo - 1) * FpSpread_SheetResult.RowCount
        With FpSpread_SheetResult
            dataModel = CType(.Models.Data, FarPoint.Win.Spread.Model.DefaultSheetDataModel)
            For Rx = ec To ec + .RowCount - 1
                .RowHeader.Cells(Rx - ec, 0).Text = CStr(Rx + 1)
                ' Past the last record only the row header is numbered, and the row stays blank.
                If Od.GetLength(0) - 1 >= Rx Then
                    okngDt = GridDt(Od(Rx))
                    retgrp = okngDt.Split(CChar(","))

                    ' The judgement string holds one code per field. Each code picks a gGridColor
                    ' entry, and unknown codes become light grey. BgColor has one spare element
                    ' beyond the code count.
                    hanteiDt = MdlHNRCommon.AssignDataJudgeMake(MdlHNRHeader.GL_System.Project(PIdx), assign, GridDt(Od(Rx)), selectResultAssign, 0, 0)
                    retDt = hanteiDt.Split(CChar(","))
                    ReDim BgColor(retDt.GetLength(0))
                    For Cx = 0 To retDt.GetLength(0) - 1
                        Select Case retDt(Cx)
                            Case ""
                                BgColor(Cx) = gGridColor(0)
                            Case " "
                                BgColor(Cx) = gGridColor(1)
                            Case "O"
                                BgColor(Cx) = gGridColor(2)
                            Case "H"
                                BgColor(Cx) = gGridColor(5)
                            Case "L"
                                BgColor(Cx) = gGridColor(4)
                            Case "N"
                                BgColor(Cx) = gGridColor(3)
                            Case "1"
                                BgColor(Cx) = gGridColor(6)
                            Case "n"
                                BgColor(Cx) = gGridColor(7)
                            Case "E"
                                BgColor(Cx) = gGridColor(9)
                            Case "P"
                                BgColor(Cx) = gGridColor(10)
                            Case Else
                                BgColor(Cx) = Color.LightGray
                        End Select
                    Next Cx

                    ' Fields 0 and 1 are not shown. Field Cx belongs to signal Cx - 2, which also
                    ' indexes its colour, so the judgement string needs at least as many codes as
                    ' there are signal fields.
                    For Cx = 2 To UBound(retgrp)
                        assignNo = MdlHNRCommon.GetResultSignalNo(assign, Cx - 2)
                        dispCol = MdlHNRCommon.GetResultDispIndex(assign.DataA(assignNo), dispIdx)
                        ' 各区間行毎のNG有りチェック
                        If Cx = id Then
                            ' Characters 4 to 11 of the still-quoted field are parsed as
                            ' hexadecimal; the quote is character 0. If bit &H40 is set, datd is
                            ' set, which changes how the slot 5 and slot 12 fields are shown. datd
                            ' is reset only here, so that sign handling is correct only when this
                            ' field comes before those two.
                            mns = ""
                            smc = 0
                            datd = False
                            retgrp3 = retgrp(Cx).Substring(4, 8)
                            smcVal = Convert.ToUInt32(retgrp3, 16)

                            smcBit = CUInt(smcVal And &H40UL)
                            If smcBit = &H40UL Then
                                datd = True
                            End If

                            MdlHNRCommon.GetHantei(retgrp(Cx).Replace("""", ""), mns, smc)
                            dataModel.SetValue(setCol, dispCol, mns)
                            ' An "NG" judgement paints this cell with gGridColor(8), overriding
                            ' the colour from the judgement string.
                            If mns = "NG" Then
                                BgColor(Cx - 2) = gGridColor(8)
                            End If
                        ElseIf Cx = job Then
                            ' Slot 38 goes through GetHantei2 and slot 46 through GetHantei3. For
                            ' slot 46 any non-zero code returned turns the cell to gGridColor(8).
                            mnsc = ""
                            smc2 = 0
                            MdlHNRCommon.GetHantei2(retgrp(Cx).Replace("""", ""), mnsc, smc2)
                            dataModel.SetValue(setCol, dispCol, mnsc)
                            If mnsc = "NG" Then
                                BgColor(Cx - 2) = gGridColor(8)
                            End If
                        ElseIf Cx = tq Then
                            retgrp2 = ""
                            smc3 = 0
                            MdlHNRCommon.GetHantei3(retgrp(Cx).Replace("""", ""), retgrp2, smc3)
                            dataModel.SetValue(setCol, dispCol, retgrp2)
                            If smc3 <> 0 Then
                                BgColor(Cx - 2) = gGridColor(8)
                            End If
                        ElseIf Cx = ch Or Cx = sp Then
                            ' When the row's flag is set and the value is positive, "-" is
                            ' inserted just after the opening quote. Example: "12.5" with quotes
                            ' becomes -12.5 after the quotes are removed.
                            If datd AndAlso Double.Parse(retgrp(Cx).Replace("""", "")) > 0 Then
                                dataModel.SetValue(setCol, dispCol, retgrp(Cx).Insert(1, "-").Replace("""", ""))
                            Else
                                dataModel.SetValue(setCol, dispCol, retgrp(Cx).Replace("""", ""))
                            End If
                        Else
                            dataModel.SetValue(setCol, dispCol, retgrp(Cx).Replace("""", ""))
                        End If
                        .Cells(setCol, dispCol).BackColor = BgColor(Cx - 2)
                    Next Cx
                    ' The hidden last column keeps the raw record, which sheetResultDataCheck
                    ' later tests.
                    dataModel.SetValue(setCol, .ColumnCount - 1, GridDt(Od(Rx)))
                    setCol = setCol + 1
                    ' setCol counts filled sheet rows; the loop stops once the sheet is full even
                    ' if Rx has not reached the page end.
                    If setCol = .RowCount Then
                        Exit For
                    End If
                End If
            Next Rx
        End With
        Call DispMaxPage()
        FpSpreadResult.ResumeLayout(True)
    End Sub

    ''' <summary>
    ''' Returns True when the "all" row 0 of the ID selector is selected. Otherwise it returns True
    ''' only if the row whose address equals prm1 is selected, and False when no row matches.
    ''' </summary>
    Private Function dataJyokenCheck(ByVal prm1 As String) As Boolean
        Dim ch As Boolean
        dataJyokenCheck = False
        ch = False
        If UctIdSelector.GetSelection(uctIdJobChSelector.SheetKind.ID, 0) = False Then
            For i As Integer = 0 To UctIdSelector.GetRowCount(uctIdJobChSelector.SheetKind.ID) - 2
                If prm1 = UctIdSelector.GetAddress(uctIdJobChSelector.SheetKind.ID, i + 1) Then
                    If UctIdSelector.GetSelection(uctIdJobChSelector.SheetKind.ID, i + 1) Then
                        ch = True
                    Else
                        ch = False
                    End If
                    Exit For
                End If
            Next i
        Else
            ch = True
        End If
        dataJyokenCheck = ch
    End Function

    ''' <summary>
    ''' Filters one record string against the current search controls. Each test applies only when
    ''' its slot is assigned and its control is active, and any failing test returns False. Fields
    ''' are located with GetAssignListToIndex and compared without quotes.
    ''' </summary>
    Private Function dataJyokenCheck2(ByVal assign As STR_RESULTASSIGN, ByVal prm1 As String) As Boolean
        Dim elm() As String
        Dim datd As Boolean
        Dim i, ci As Integer
        Dim buf As String
        Dim buf2 As String
        Dim mnsc As String
        Dim smc As UInt32
        Dim str As String

        datd = True

        buf = prm1
        elm = buf.Split(CChar(","))

        For i = 0 To UBound(elm)
            elm(i) = elm(i).Replace("""", "")
        Next i

        'ID
        i = 0
        If assign.DataA(i) <> 0 Then
            ci = MdlHNRCommon.GetAssignListToIndex(assign, assign.DataA(i))
            If UctIdSelector.GetSelection(uctIdJobChSelector.SheetKind.ID, 0) = False Then
                For ii As Integer = 0 To UctIdSelector.GetRowCount(uctIdJobChSelector.SheetKind.ID) - 2
                    If elm(ci) = UctIdSelector.GetAddress(uctIdJobChSelector.SheetKind.ID, ii + 1) Then
                        If UctIdSelector.GetSelection(uctIdJobChSelector.SheetKind.ID, ii + 1) Then
                            datd = False
                        End If
                        Exit For
                    End If
                Next ii
            End If
        End If
        'JOB
        i = 8
        ' In JOB mode with specific rows chosen, a record whose JOB value matches an unselected
        ' row fails. A value matching no row at all passes.
        If assign.DataA(i) <> 0 Then
            ci = MdlHNRCommon.GetAssignListToIndex(assign, assign.DataA(i))
            If RadioButtonJOB.Checked Then
                If UctJobChSelector.GetSelection(uctIdJobChSelector.SheetKind.JOB, 0) = False Then
                    For ii As Integer = 0 To UctJobChSelector.GetRowCount(uctIdJobChSelector.SheetKind.JOB) - 2
                        If elm(ci) = UctJobChSelector.GetAddress(uctIdJobChSelector.SheetKind.JOB, ii + 1) Then
                            If UctJobChSelector.GetSelection(uctIdJobChSelector.SheetKind.JOB, ii + 1) = False Then
                                datd = False
                            End If
                            Exit For
                        End If
                    Next ii
                End If
            End If
        End If
        'CH
        i = 1
        ' The CH test follows the same rule as JOB, using the CH list and RadioButtonCH.
        If assign.DataA(i) <> 0 Then
            ci = MdlHNRCommon.GetAssignListToIndex(assign, assign.DataA(i))
            If RadioButtonCH.Checked Then
                If UctJobChSelector.GetSelection(uctIdJobChSelector.SheetKind.CH, 0) = False Then
                    For ii As Integer = 0 To UctJobChSelector.GetRowCount(uctIdJobChSelector.SheetKind.CH) - 2
                        If elm(ci) = UctJobChSelector.GetAddress(uctIdJobChSelector.SheetKind.CH, ii + 1) Then
                            If UctJobChSelector.GetSelection(uctIdJobChSelector.SheetKind.CH, ii + 1) = False Then
                                datd = False
                            End If
                            Exit For
                        End If
                    Next ii
                End If
            End If
        End If
        'NG項目
        i = 4
        ' With RadioButtonNG on, only records whose slot 4 judgement from GetHantei is "NG" pass.
        If assign.DataA(i) <> 0 Then
            ci = MdlHNRCommon.GetAssignListToIndex(assign, assign.DataA(i))
            If RadioButtonNG.Checked Then
                mnsc = ""
                smc = 0
                MdlHNRCommon.GetHantei(elm(ci).Replace("""", ""), mnsc, smc)
                If mnsc <> "NG" Then
                    datd = False
                End If
            End If
        End If
        '検索
        i = 3
        ' Builds a prefix from the filled time boxes in the form yy/MM/dd HH:mm and rejects
        ' records whose date field starts with a smaller string. Example: year 7 and month 4 give
        ' "07/04/", so a field beginning "07/03/" fails and one beginning "07/05/" passes.
        ' Left-most boxes left blank shift the remaining parts to the front.
        If assign.DataA(i) <> 0 Then
            ci = MdlHNRCommon.GetAssignListToIndex(assign, assign.DataA(i))
            If CheckBoxSearch.Checked And RadioButtonDate.Checked Then
                str = ""
                If Trim(TextBoxYear.Text) <> "" Then
                    str = str & Format(Val(TextBoxYear.Text), "0000").Substring(2, 2)
                    str = str & "/"
                End If
                If Trim(TextBoxMonth.Text) <> "" Then
                    str = str & Format(Val(TextBoxMonth.Text), "00")
                    str = str & "/"
                End If
                If Trim(TextBoxDay.Text) <> "" Then
                    str = str & Format(Val(TextBoxDay.Text), "00")
                    str = str & " "
                End If
                If Trim(TextBoxHour.Text) <> "" Then
                    str = str & Format(Val(TextBoxHour.Text), "00")
                    str = str & ":"
                End If
                If Trim(TextBoxMinute.Text) <> "" Then
                    str = str & Format(Val(TextBoxMinute.Text), "00")
                End If
                If elm(ci).Substring(0, str.Length) < str Then
                    datd = False
                End If
            End If
        End If
        'VIN
        i = 7
        ' With a VIN search on, the VIN field must equal the text box exactly; an empty box only
        ' matches an empty field.
        If assign.DataA(i) <> 0 Then
            ci = MdlHNRCommon.GetAssignListToIndex(assign, assign.DataA(i))
            If CheckBoxSearch.Checked And RadioButtonVIN.Checked Then
                buf2 = ""
                If Trim(TextBoxVIN.Text) <> "" Then
                    buf2 = TextBoxVIN.Text
                End If
                If elm(ci) <> buf2 Then
                    datd = False
                End If
            End If
        End If
        dataJyokenCheck2 = datd
    End Function

    ''' <summary>
    ''' Returns 0 when any sheet row has its hidden raw-record column filled, else -1. Only dataDisp
    ''' fills that column, so -1 means nothing is currently shown.
    ''' </summary>
    Private Function sheetResultDataCheck() As Integer
        Dim ret As Integer
        ret = -1
        With Me.FpSpread_SheetResult
            For i As Integer = 0 To .RowCount - 1
                If .Cells(i, .ColumnCount - 1).Text <> "" Then
                    ret = 0
                    Exit For
                End If
            Next i
        End With
        sheetResultDataCheck = ret
    End Function

    ''' <summary>
    ''' Saves every record in Od order, not only the current page. The file has a title, a version
    ''' (NN.NN.NN), the unit, the DataA row and the IndexA row (each preceded by two empty columns),
    ''' a label row, and then one line per record. ButtonFR_Click reads back this same layout.
    ''' </summary>
    Private Sub ButtonFW_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonFW.Click
        Dim fName As String
        Dim str1, str2 As String
        Dim i, Cnt As Integer

        str1 = ""
        str2 = ""

        Cnt = _RESULTASSIGNCNTMAX
        If selectResultAssign = enSelectResultAssign.Standard Then
            Cnt = 48
        ElseIf selectResultAssign = enSelectResultAssign.InspectionTrq Then
            Cnt = 64
        End If

        If Me.sheetResultDataCheck() < 0 Then
            Call MdlCommon.gMsgOut(38, "")
            Exit Sub
        End If

        ' The save dialog starts in the folder of the last result file.
        fName = System.IO.Path.GetDirectoryName(MdlHNRHeader.GL_System.Project(PIdx).iniFile.FILE_DATARESULT)

        If Strings.Right(fName, 1) <> "\" Then
            fName = fName & "\"
        End If

        fName = fName & "*INIT*.*"

        ' Anything other than 1 from the dialog is treated as cancel, and nothing is written.
        If MdlHNRCommon.SaveFileNameSelect(Me, gCommonMsgData(8), fName, "EH2_FasResult_" & Now().ToString("yyyy-MM-dd-HHmmss")) <> 1 Then
            Exit Sub
        End If

        MdlHNRHeader.GL_System.Project(PIdx).iniFile.FILE_DATARESULT = fName

        Dim sw As System.IO.StreamWriter
        Try
            ' The system default ANSI encoding is used, the same one ButtonFR_Click reads with.
            sw = New System.IO.StreamWriter(fName, False, System.Text.Encoding.Default)
        Catch ex As Exception
            Call MdlCommon.gMsgOut(36, "")
            Exit Sub
        End Try

        Try
        '1行目　タイトル
        sw.Write("EH2_FasResult_" & vbCrLf)
        '2行目　バージョン
        sw.Write(String.Format("{0:00}.{1:00}.{2:00}", MdlHNRHeader.CONST_MAJOR, MdlHNRHeader.CONST_MINOR, MdlHNRHeader.CONST_BUILD) & vbCrLf)
        '3行目　単位
        sw.Write(String.Format("{0}", _Unit) & vbCrLf)

        ' Writes Cnt slot values after two empty columns. Example: Cnt = 48 gives 50 fields, and
        ' on load 50 - 2 = 48 selects the Standard kind.
        For i = 0 To Cnt - 1
            If i = 0 Then
                str1 = ""
            Else
                str1 = str1 & ","
            End If
            str1 = str1 & assign.DataA(i).ToString
        Next i
        str1 = ",," & str1
        sw.Write(str1 & vbCrLf)
        For i = 0 To Cnt - 1
            If i = 0 Then
                str2 = ""
            Else
                str2 = str2 & ","
            End If
            str2 = str2 & assign.IndexA(i).ToString
        Next i
        str2 = ",," & str2
        sw.Write(str2 & vbCrLf)

        Dim dtname1 As String
        Dim elm1() As String
        Dim num1 As Integer

        dtname1 = ""
        elm1 = str1.Split(CChar(","))
        ' Each DataA value v between 1 and Cnt names its column with GL_ResultAssign(v -
        ' 1).Assign, while 0 or out-of-range values leave an empty label. "Pointer,Flag" heads the
        ' two leading columns, and the trailing comma is cut off.
        For i = 2 To elm1.GetLength(0) - 1
            num1 = CInt(Val(elm1(i)) - 1)
            If num1 >= 0 And num1 <= Cnt - 1 Then
                dtname1 = dtname1 & GL_ResultAssign(num1).Assign & ","
            Else
                dtname1 = dtname1 & ","
            End If
        Next i
        If dtname1 <> "" Then
            dtname1 = "Pointer,Flag," & dtname1.Substring(0, dtname1.Length - 1)
        End If

        dtname1 = MdlHNRCommon.AddHanteiHeader(MdlHNRHeader.GL_System.Project(PIdx), dtname1, assign, selectResultAssign)

        'ラベルインデックス
        sw.Write(dtname1 & vbCrLf)


        ' Od must be set; sheetResultDataCheck above guarantees rows were drawn, which needs Od.
        For i = 0 To Od.GetLength(0) - 1
            str1 = MdlHNRCommon.AssignDataMakeToAll(assign, GridDt(Od(i)))

            str1 = MdlHNRCommon.AddHanteiPart(MdlHNRHeader.GL_System.Project(PIdx), assign, str1, selectResultAssign)

            sw.Write(str1 & vbCrLf)
        Next i

        Finally
            ' The Finally block closes the file even when a write throws; the start ini path is
            ' updated only after a complete write.
            sw.Close()
        End Try
        MdlHNRHeader.GL_StartIni.FILE_DATARESULT = MdlHNRHeader.GL_System.Project(PIdx).iniFile.FILE_DATARESULT

    End Sub

    ''' <summary>
    ''' Loads a saved result file. The title is checked by HNRFileCheck; then come the version, the
    ''' unit, the DataA header (whose width picks the assignment kind) and an optional IndexA row.
    ''' Every later non-empty line becomes a record after DeleteHanteiPart and AssignDataMake.
    ''' Records are shown in file order.
    ''' </summary>
    Private Sub ButtonFR_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonFR.Click
        Dim dtHead As String
        Dim elm() As String
        Dim str As String
        Dim fName As String = ""
        Dim i, Cnt As Integer
        Dim unitDt As Integer
        Dim readVerSion As String

        Cnt = _RESULTASSIGNCNTMAX
        '結果信号種別設定
        selectResultAssign = enSelectResultAssign.None

        If OpenFileNameSelect(Me, gCommonMsgData(8), fName, MdlHNRHeader.GL_StartIni.FILE_DATARESULT) = 1 Then
            If MdlHNRCommon.HNRFileCheck(fName, "EH2_FasResult_") <> 0 Then
                Exit Sub
            End If

            MdlHNRHeader.GL_System.Project(PIdx).iniFile.FILE_DATARESULT = fName

            Windows.Forms.Cursor.Current = Cursors.WaitCursor
            sortData.Clear()
            '読込みファイル
            Dim sr As System.IO.StreamReader = Nothing
#If _HNRDEBUG <> 1 Then
            Dim psr As Integer = 0
            Try
                sr = New System.IO.StreamReader(fName, System.Text.Encoding.Default)
            Catch ex As Exception
                ' On an open failure the message is shown and the method returns, so the read
                ' below only runs with an open reader.
                psr = 1
                Windows.Forms.Cursor.Current = Cursors.Default
                MessageBox.Show(ex.Message)
                Exit Sub
            End Try

            If psr = 0 Then
#End If
            Try
            dtHead = sr.ReadLine
            Me.Ver = sr.ReadLine
            ' Only the first five characters are parsed. Example: a file saved as "02.01.03" gives
            ' 2.01, which is rejected, while "02.05.00" gives 2.05 and is accepted.
            readVerSion = Me.Ver.Substring(0, 5)
            If Double.Parse(readVerSion) <= 2.01 Then
                '読出結果ファイルのバージョンが2.01の場合　<2.01は、V1系"EH2_FasResult_"と異なるので排除
                Call MdlCommon.gMsgOut(164, "")
                ' sr is set to Nothing right after closing so that the Finally block, which also
                ' runs on this Exit Sub, does not close it a second time.
                sr.Close()
                sr = Nothing
                Exit Sub
            End If

            unitDt = CInt(Val(sr.ReadLine))

            dtHead = sr.ReadLine

            elm = dtHead.Split(CChar(","))
            ' If the header width equals _RESULTASSIGNCNTMAX, the kind stays None. Otherwise 48
            ' gives Standard, 64 gives InspectionTrq, and any other width falls back to Standard
            ' with 48 slots. Example: 66 fields give 64, so InspectionTrq.
            If elm.Length - 2 <> Cnt Then
                If elm.Length - 2 = 48 Then ' 2016 GOP (Guideless) Model
                    Cnt = 48
                    selectResultAssign = enSelectResultAssign.Standard
                ElseIf elm.Length - 2 = 64 Then ' トルクチェック + 40% : 64 Change
                    Cnt = 64
                    selectResultAssign = enSelectResultAssign.InspectionTrq
                Else
                    Cnt = 48
                    selectResultAssign = enSelectResultAssign.Standard
                End If
            End If

            ' Init resets the assignment for this project and kind before the slot values from the
            ' file are copied in.
            assign.Init(MdlHNRHeader.GL_System.Project(PIdx), 0, selectResultAssign)


            For i = 0 To Cnt - 1
                assign.DataA(i) = CInt(elm(i + 2))
            Next i

            dtHead = sr.ReadLine

            ' Either way the column-label line is consumed unparsed. When this line is an IndexA
            ' row, the next ReadLine takes the label line; otherwise the line just read was the
            ' label line. Without an IndexA row the spindle's current IndexA values are used.
            If MdlHNRCommon.CheckIndexData(dtHead) Then
                elm = dtHead.Split(CChar(","))
                For i = 0 To Cnt - 1
                    assign.IndexA(i) = CInt(elm(i + 2))
                Next i

                dtHead = sr.ReadLine
            Else
                For i = 0 To Cnt - 1
                    assign.IndexA(i) = MdlHNRHeader.GL_System.Project(PIdx).Spindle(SIdx).ResultAssign.IndexA(i)
                Next i
            End If

            ' Blank lines are skipped, so trailing empty lines add no records.
            Do While sr.Peek <> -1
                dtHead = sr.ReadLine
                If dtHead <> "" Then
                    dtHead = MdlHNRCommon.DeleteHanteiPart(MdlHNRHeader.GL_System.Project(PIdx), dtHead, Me.Ver, selectResultAssign)
                    str = MdlHNRCommon.AssignDataMake(assign, dtHead, Me.Ver)
                    sortData.Add(str)
                End If

            Loop
            Finally
                If sr IsNot Nothing Then sr.Close()
            End Try
            sr = Nothing
#If _HNRDEBUG <> 1 Then
            End If
#End If

            MdlHNRHeader.GL_StartIni.FILE_DATARESULT = MdlHNRHeader.GL_System.Project(PIdx).iniFile.FILE_DATARESULT


            _Unit = unitDt

            ' A file with no rows clears GridDt, Od and the sheet.
            If sortData.Count > 0 Then

                ' Identity order keeps the records in file order, because no sort is done on load.
                ReDim GridDt(sortData.Count - 1)
                ReDim Od(sortData.Count - 1)
                For i = 0 To sortData.Count - 1
                    Od(i) = i
                    GridDt(i) = CStr(sortData.Item(i))
                Next i

                Call dataDisp(assign)
                Windows.Forms.Cursor.Current = Cursors.Default

            Else
                ' Zero-length arrays, not Nothing, so GetLength in dataDisp and the paging
                ' handlers returns 0.
                ReDim GridDt(-1)
                ReDim Od(-1)
                Call dataDisp(assign)
                Windows.Forms.Cursor.Current = Cursors.Default
            End If
        End If
    End Sub

    ''' <summary>
    ''' Aborts the running reader and the form's own loops. The button disables itself, so a second
    ''' click cannot be made before the read ends.
    ''' </summary>
    Private Sub ButtonStop_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonStop.Click
        If Not IsNothing(pStsCheck) Then
            pStsCheck.AbortReq = True
            bAbortReq = True
            ButtonStop.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Prints the listed records. It first checks the printer settings and that the grid shows
    ''' data. It then gathers the ALL/NG choice, the ID selection, the JOB/CH mode and its
    ''' selection, fills a slot-by-record text matrix with ReqHanteiPrt prefixes, and calls
    ''' PrintDataOutResult for each record. The last call's result decides whether PrintOutMultiYoko
    ''' prints the temp file.
    ''' </summary>
    Private Sub ButtonPri_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonPri.Click
        '印刷処理
        Dim str As String
        Dim pasx, Rx, i As Integer
        Dim elm() As String
        Dim ck() As Integer
        Dim j As Integer
        Dim cj() As Integer
        Dim c4 As Integer
        Dim pvDc As Drawing.Printing.PrintDocument
        pvDc = New Drawing.Printing.PrintDocument
        Dim m As Boolean

        If pvDc.PrinterSettings.IsDefaultPrinter = False Then
            '   標準プリンターが設定されていない 
            Call MdlCommon.gMsgOut(48, "")
            Exit Sub
        End If

        Dim dgx() As Integer
        ' Slot count for the matrix: 48 or 64 for the named kinds, otherwise the project's own
        ' RESULTASSIGNCNTMAX.
        Dim pc As Integer = GL_System.Project(PIdx).RESULTASSIGNCNTMAX
        If selectResultAssign = enSelectResultAssign.Standard Then
            pc = 48
        ElseIf selectResultAssign = enSelectResultAssign.InspectionTrq Then
            pc = 64
        End If
        dgx = GL_System.Project(PIdx)(selectResultAssign)

        ' An empty first cell means nothing is shown, and message 32 is given instead.
        If Me.FpSpread_SheetResult.RowCount <> 0 And Me.FpSpread_SheetResult.Cells(0, 0).Text <> "" Then
            If Me.RadioButtonALL.Checked Then
                '全て
                c4 = 1
            Else
                'NG
                c4 = 0
            End If

            ' ck covers every ID row including the "all" row 0, as 1 for selected and 0 otherwise.
            ReDim ck(Me.UctIdSelector.GetRowCount(uctIdJobChSelector.SheetKind.ID) - 1)
            For i = 0 To Me.UctIdSelector.GetRowCount(uctIdJobChSelector.SheetKind.ID) - 1
                If Me.UctIdSelector.GetSelection(uctIdJobChSelector.SheetKind.ID, i) Then
                    ck(i) = 1
                Else
                    ck(i) = 0
                End If
            Next i

            If Me.RadioButtonJOB.Checked Then
                'JOB
                j = 1
            Else
                'CH
                j = 0
            End If
            ReDim cj(Me.UctJobChSelector.GetRowCount(UctIdSelector.DisplayedSheetKind) - 1)
            For i = 0 To Me.UctJobChSelector.GetRowCount(UctIdSelector.DisplayedSheetKind) - 1
                If Me.UctJobChSelector.GetSelection(UctIdSelector.DisplayedSheetKind, i) Then
                    cj(i) = 1
                Else
                    cj(i) = 0
                End If
            Next i

            Dim setRow As Integer = 0
            ' Counts records in Od order up to the first empty string; Od must cover every GridDt
            ' index.
            For Rx = 0 To Me.GridDt.GetLength(0) - 1
                If Me.GridDt(Od(Rx)) = "" Then
                    Exit For
                Else
                    setRow = setRow + 1
                End If
            Next Rx

            'リストの内容をシートにセット
            Dim str2(pc - 1, setRow) As String
            ' Same column map as dispIdx in dataDisp, used to choose the matrix row for each
            ' field.
            Dim ssds(pc - 1) As Integer
            Call GetResultIndex(Me.assign, ssds)
            Dim c0, c1, c2 As Integer
            c0 = GetAssignListToIndex(Me.assign, Me.assign.DataA(4))
            c1 = GetAssignListToIndex(Me.assign, Me.assign.DataA(4))
            c2 = GetAssignListToIndex(Me.assign, Me.assign.DataA(46))

            'PG制御
            For pasx = 0 To setRow - 1
                str = Me.GridDt(Od(pasx))

                Dim elm2() As String
                elm2 = str.Split(CChar(","))

                Dim ci As Integer
                Dim pk As Integer
                pk = 2
                elm = str.Split(CChar(","))
                ' pk walks the record fields from 2 and advances only for slots with a non-zero
                ' DataA, so the fields must appear in the order of the assigned slots. Slots 4, 38
                ' and 46 are converted through GetHantei, GetHantei2 and GetHantei3 first, and
                ' numeric values pass their number to ReqHanteiPrt.
                For i = 0 To GL_System.Project(PIdx)(selectResultAssign).Length - 1
                    'データ有りのデータにサムネ情報追加

                    If Me.assign.DataA(i) <> 0 Then
                        If elm(pk) <> "" Then
                            ci = GetResultSignalNo(assign, pk - 2)
                            Rx = GetResultDispIndex(Me.assign.DataA(ci), ssds)
                            str2(Rx, pasx) = elm(pk).Replace("""", "")
                            Dim mns, mnsc As String
                            Dim smc, smc2 As UInt32
                            If i = 4 Then
                                mns = ""
                                smc = 0
                                MdlHNRCommon.GetHantei(str2(Rx, pasx), mns, smc)
                                str2(Rx, pasx) = ReqHanteiPrt(elm2(c0), i, elm2(c1), elm2(c2), 0) & mns
                            ElseIf i = 38 Then
                                mnsc = ""
                                smc2 = 0
                                MdlHNRCommon.GetHantei2(str2(Rx, pasx), mnsc, smc2)
                                str2(Rx, pasx) = ReqHanteiPrt(elm2(c0), i, elm2(c1), elm2(c2), 0) & mnsc
                            ElseIf i = 46 Then
                                mnsc = ""
                                smc2 = 0
                                MdlHNRCommon.GetHantei3(str2(Rx, pasx), mnsc, smc2)
                                str2(Rx, pasx) = ReqHanteiPrt(elm2(c0), i, elm2(c1), elm2(c2), 0) & mnsc
                            ElseIf IsNumeric(str2(Rx, pasx)) Then
                                str2(Rx, pasx) = ReqHanteiPrt(elm2(c0), i, elm2(c1), elm2(c2), CDbl(str2(Rx, pasx))) & str2(Rx, pasx)
                            Else
                                str2(Rx, pasx) = ReqHanteiPrt(elm2(c0), i, elm2(c1), elm2(c2), 0) & str2(Rx, pasx)
                            End If
                        End If
                        pk = pk + 1
                    End If
                Next i
                Dim strx As String

                strx = ""
                ' Search condition text for the printout: "DATE:" with the raw box contents, or
                ' "VIN:" with the VIN text.
                If CheckBoxSearch.Checked Then
                    If RadioButtonDate.Checked Then
                        strx = "DATE:" & TextBoxYear.Text & "/" & TextBoxMonth.Text & "/" & TextBoxDay.Text & "-" & TextBoxHour.Text & ":" & TextBoxMinute.Text
                    Else
                        strx = "VIN:" & TextBoxVIN.Text
                    End If
                End If
                m = PrintDataOutResult(str2, assign, GL_System.Project(PIdx), ck, cj, strx, j, c4, dgx, 0)
            Next pasx
            ' m holds the result of the last PrintDataOutResult call only; False gives message 31.
            If m Then
                Call PrintOutMultiYoko(MdlHNRCommon.GetBRIRITECSystemPath("\Temp") & "\Print_FasteningResultHistory.dat", 1)
            Else
                Call MdlCommon.gMsgOut(31, "")
            End If
        Else
            Call MdlCommon.gMsgOut(32, "")
        End If

    End Sub

    ''' <summary>
    ''' Handles both radio buttons. Date search enables the five time boxes; VIN search enables the
    ''' VIN box and CheckBoxSpace.
    ''' </summary>
    Private Sub RadioButtonDate_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButtonDate.CheckedChanged, RadioButtonVIN.CheckedChanged
        If RadioButtonDate.Checked Then
            TextBoxYear.Enabled = True
            TextBoxMonth.Enabled = True
            TextBoxDay.Enabled = True
            TextBoxHour.Enabled = True
            TextBoxMinute.Enabled = True

            TextBoxVIN.Enabled = False
            CheckBoxSpace.Enabled = False
        Else
            TextBoxYear.Enabled = False
            TextBoxMonth.Enabled = False
            TextBoxDay.Enabled = False
            TextBoxHour.Enabled = False
            TextBoxMinute.Enabled = False

            TextBoxVIN.Enabled = True
            CheckBoxSpace.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' With no records (GridDt Nothing or empty), the page resets to 1. Otherwise the next page is
    ''' clamped and redrawn only if it changed. Example: on page 5 of 5, 6 is clamped back to 5 and
    ''' nothing is redrawn.
    ''' </summary>
    Private Sub ButtonPageInc_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonPageInc.Click
        Dim pgDt As Integer
        Dim pgStartNo As Integer
        Dim setRow As Integer
        Dim pg As Integer
        Try
            setRow = Me.GridDt.GetLength(0)
        Catch ex As Exception
            setRow = 0
        End Try

        If setRow <= 0 Then
            Me.TextBoxPage.Text = "1"
            Exit Sub
        End If

        pg = CInt(Val(TextBoxPage.Text))
        pgDt = pg + 1
        pgStartNo = TextPageCheck(pgDt)
        If pgStartNo <> pg Then
            Call dataDisp(Me.SheetAssign)
        End If
    End Sub

    ''' <summary>
    ''' Mirror of the next-page handler: on page 1, 0 is clamped back to 1 and nothing is redrawn.
    ''' </summary>
    Private Sub ButtonPageDec_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonPageDec.Click
        Dim pgDt As Integer
        Dim pgStartNo As Integer
        Dim setRow As Integer
        Dim pg As Integer
        Try
            setRow = Me.GridDt.GetLength(0)
        Catch ex As Exception
            setRow = 0
        End Try

        If setRow <= 0 Then
            Me.TextBoxPage.Text = "1"
            Exit Sub
        End If

        pg = CInt(Val(TextBoxPage.Text))
        pgDt = pg - 1
        pgStartNo = TextPageCheck(pgDt)
        If pgStartNo <> pg Then
            Call dataDisp(Me.SheetAssign)
        End If
    End Sub

    ''' <summary>
    ''' Redraws the typed page every time; dataDisp clamps it again through TextPageCheck.
    ''' </summary>
    Private Sub ButtonDisp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim pgDt As Integer
        Dim setRow As Integer
        Try
            setRow = Me.GridDt.GetLength(0)
        Catch ex As Exception
            setRow = 0
        End Try

        If setRow <= 0 Then
            Me.TextBoxPage.Text = "1"
            Exit Sub
        End If

        pgDt = CInt(Val(TextBoxPage.Text))
        Call TextPageCheck(pgDt)
        Call dataDisp(Me.SheetAssign)
    End Sub

    ''' <summary>
    ''' Enter in the page box clamps and redraws, the same as ButtonDisp_Click.
    ''' </summary>
    Private Sub TextBoxPage_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TextBoxPage.KeyDown
        Dim pgDt As Integer
        Dim setRow As Integer
        If e.KeyData = System.Windows.Forms.Keys.Enter Then
            Try
                setRow = Me.GridDt.GetLength(0)
            Catch ex As Exception
                setRow = 0
            End Try

            If setRow <= 0 Then
                Me.TextBoxPage.Text = "1"
                Exit Sub
            End If
            pgDt = CInt(Val(TextBoxPage.Text))
            Call TextPageCheck(pgDt)
            Call dataDisp(Me.SheetAssign)
        End If
    End Sub

    ''' <summary>
    ''' Leaving the page box only clamps the text; the grid keeps showing the old page until a
    ''' redraw.
    ''' </summary>
    Private Sub TextBoxPage_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBoxPage.LostFocus
        Dim pgDt As Integer
        Dim setRow As Integer
        Try
            setRow = Me.GridDt.GetLength(0)
        Catch ex As Exception
            setRow = 0
        End Try

        If setRow <= 0 Then
            Me.TextBoxPage.Text = "1"
            Exit Sub
        End If

        pgDt = CInt(Val(TextBoxPage.Text))
        Call TextPageCheck(pgDt)
    End Sub
    ''' <summary>
    ''' Clamps pg to 1 through maxPage, where maxPage is records divided by sheet rows, rounded up.
    ''' The result is also written to TextBoxPage. Example: 45 records and 20 rows give 3 pages, so
    ''' 7 becomes 3 and 0 becomes 1. With no records maxPage is 0, which is why callers check for
    ''' records first.
    ''' </summary>
    Private Function TextPageCheck(ByVal pg As Integer) As Integer
        Dim ret As Integer = 1
        Dim setRow As Integer
        Dim maxPage As Integer

        Try
            setRow = Me.GridDt.GetLength(0)
        Catch ex As Exception
            setRow = 0
        End Try

        ret = pg

        If ret <= 0 Then
            ret = 1
        Else
            With Me.FpSpread_SheetResult
                If setRow Mod .RowCount = 0 Then
                    maxPage = CInt(Int(setRow / .RowCount))
                Else
                    maxPage = CInt(Int(setRow / .RowCount) + 1)
                End If

                If ret > maxPage Then
                    ret = maxPage
                End If
            End With
        End If
        Me.TextBoxPage.Text = ret.ToString
        TextPageCheck = ret
    End Function

    ''' <summary>
    ''' Shows the total page count with the same rounding as TextPageCheck; an empty list shows 0.
    ''' </summary>
    Private Sub DispMaxPage()
        Dim maxPage As Integer
        Dim setRow As Integer
        Try
            setRow = Me.GridDt.GetLength(0)
        Catch ex As Exception
            setRow = 0
        End Try

        With Me.FpSpread_SheetResult
            If setRow Mod .RowCount = 0 Then
                maxPage = CInt(Int(setRow / .RowCount))
            Else
                maxPage = CInt(Int(setRow / .RowCount) + 1)
            End If
        End With
        Me.tbAllPage.Text = maxPage.ToString
    End Sub

    Private Sub ComboBoxCount_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles ComboBoxCount.LostFocus
        ' Val reads the leading number and gives 0 for non-numeric text, which falls in the
        ' rejected range. Accepted text is normalised, for example "050" to "50" and "12abc" to
        ' "12".
        If Val(Me.ComboBoxCount.Text) <= 0 Or Val(Me.ComboBoxCount.Text) >= 1000000 Then
            Call MdlCommon.gMsgOut(3, "")
            ComboBoxCount.Text = CStr(LINEMAX)
        Else
            ComboBoxCount.Text = CStr(Val(Me.ComboBoxCount.Text))
        End If
    End Sub

    Private Sub FpSpreadResult_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles FpSpreadResult.Enter
        ' FindForm returns the form that contains the spread, which is then activated when the
        ' grid gets focus.
        FpSpreadResult.FindForm.Activate()
    End Sub

    Private Sub CheckBoxReadFromTool_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBoxReadFromTool.CheckedChanged
        ' Reading from the tool and reading from the Import folder exclude each other. Unticking
        ' the other box re-enters its handler, which then does nothing because that box is no
        ' longer checked.
        If Me.CheckBoxReadFromTool.Checked AndAlso Me.CheckBoxImport.Checked Then
            Me.CheckBoxImport.Checked = False
        End If
    End Sub

    Private Sub CheckBoxImport_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckBoxImport.CheckedChanged
        If Me.CheckBoxImport.Checked AndAlso Me.CheckBoxReadFromTool.Checked Then
            Me.CheckBoxReadFromTool.Checked = False
        End If
    End Sub

End Class
