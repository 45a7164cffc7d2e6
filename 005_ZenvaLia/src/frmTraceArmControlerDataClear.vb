' Holds a dialog that clears trace-arm controller data for the project picked in ComboBoxProject,
' with one check box per area in row 0 of FpSpread1. Picking a project resets those boxes through
' sheetDisp. OK opens the project's port, then runs each ticked step in column order: column 0
' resets job parameters, column 1 resets position parameters, and column 2 reads the system info,
' zeroes its X/Y/Z coordinate offsets and writes it back. ProjectNo acts as a status flag, so the
' first failed step skips the rest. The dialog returns OK only if nothing failed.
Imports Hnr2K
Partial Public Class frmTraceArmControlerDataClear

    Private hd() As String
    Private PIdx(10) As Integer
    Private _fm As clsFormOption
    ''' <summary>
    ''' Number of check-box columns in row 0. It bounds the loops in sheetDisp and matches the
    ''' three-column range 0..2 and the three steps in OK_Button_Click.
    ''' </summary>
    Private Const MAX_AREA_CNT = 3

    Public Sub New()
        InitializeComponent()
        AddHandler Me.Load, AddressOf frmTraceArmControlerDataClear_Load
    End Sub

    ''' <summary>
    ''' Resets row 0 so that every area starts unticked, then makes all three cells check boxes so
    ''' OK_Button_Click can read them as Boolean.
    ''' </summary>
    Private Sub sheetDisp()
        Dim i As Integer

        '項目名表示
        With FpSpread1_Sheet1
            'データ初期化
            For i = 0 To MAX_AREA_CNT - 1 Step 1
                .Cells(0, i).Value = 0
            Next
            Dim cbx As New FarPoint.Win.Spread.CellType.CheckBoxCellType
            For i = 0 To MAX_AREA_CNT - 1 Step 1
                .Cells(0, i).Value = False
            Next
            ' The range (0,0)-(0,2) covers columns 0, 1 and 2, one per step in OK_Button_Click.
            .Cells(0, 0, 0, 2).CellType = cbx
        End With
    End Sub

    Private Sub ComboBoxProject_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBoxProject.SelectedIndexChanged
        ' SelectedIndex -1 means no project is chosen. Otherwise ticks left over from the previous
        ' project are cleared.
        If ComboBoxProject.SelectedIndex <> -1 Then
            With FpSpread1
                ' The sheet is reset between SuspendLayout and ResumeLayout(True), so it is laid
                ' out once instead of on every cell change.
                .SuspendLayout()
                'スプレッドのデータ表示
                sheetDisp()
                .ResumeLayout(True)
            End With
        End If
    End Sub

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As EventArgs) Handles OK_Button.Click
        Dim para_Idx As Integer

        If ComboBoxProject.SelectedIndex <> -1 Then
            Cursor.Current = Cursors.WaitCursor
            Me.Cursor = Cursors.WaitCursor
            'スレッドナンバー設定
            Dim Thread As Integer = ComboBoxProject.SelectedIndex
            ' Status flag: 0 while every step has succeeded, -1 after any failure. Each later step
            ' and the final DialogResult check it.
            Dim ProjectNo As Integer = 0
            Dim ccnvNo As Integer
            Dim iRtn As Integer
            Dim port_open As Boolean

            ' Disabling Cancel and calling DoEvents repaints the form before the port work blocks
            ' the UI thread.
            Cancel_Button.Enabled = False
            Application.DoEvents()
            port_open = ProjectPortOpen(GL_System.Project(Thread), 0, True, False, False)
            If port_open = True Then

                ' Controller address taken from spindle 0's system parameters. The job and
                ' position steps pass it to the controller calls and to the busy and error
                ' helpers.
                ccnvNo = GL_System.Project(Thread).Spindle(0).SysPara.S_PRM_CODE_ADDRESS
                Dim dm As FarPoint.Win.Spread.Model.DefaultSheetDataModel = CType(FpSpread1_Sheet1.Models.Data, FarPoint.Win.Spread.Model.DefaultSheetDataModel)
                If ProjectNo = 0 Then
                    If dm.GetValue(0, 0) Then
                        Dim clsTraceJobParam As New mbTraceJobParam(GL_System.Project(Thread).Spindle(0).pMbHnr, 1)
                        LabelMoniCol.PauseBlink()
                        ' Each controller call is bracketed by CheckPortBusy and ReleasePortBusy
                        ' on the same address. The blink label is paused around the wait and
                        ' restarted while the call runs.
                        CheckPortBusy(GL_System.Project(Thread), ccnvNo, "frmTraceArmControlerDataClear_1")
                        LabelMoniCol.StartBlink()
                        iRtn = clsTraceJobParam.InitJobParam(ccnvNo)
                        ReleasePortBusy(GL_System.Project(Thread), ccnvNo)
                        LabelMoniCol.PauseBlink()
                        ' PortError's result is what decides success: 1 counts as success and
                        ' anything else as a failure.
                        iRtn = PortError(iRtn, ccnvNo, GL_System.Project(Thread).Name)
                        If iRtn = 1 Then
                            '書込み後のデータコピー
                            For para_Idx = 0 To 98 Step 1
                                GL_System.Project(Thread).Spindle(0).TraceJobPara.Job(para_Idx).Update = 1
                            Next para_Idx
                            GL_System.Project(Thread).Spindle(0).TraceJobUseUpdate = 1
                        Else
                            ProjectNo = -1
                            gOutPutLog(clsTraceJobParam.LogMsg)
                        End If
                    End If
                End If
                ' The position reset runs only if the job step did not fail. If only column 1 is
                ' ticked, it runs by itself.
                If ProjectNo = 0 Then
                    If dm.GetValue(0, 1) Then
                        Dim clsTraceJobParam As New mbTraceJobParam(GL_System.Project(Thread).Spindle(0).pMbHnr, 1)
                        LabelMoniCol.PauseBlink()
                        CheckPortBusy(GL_System.Project(Thread), ccnvNo, "frmTraceArmControlerDataClear_2")
                        LabelMoniCol.StartBlink()
                        iRtn = clsTraceJobParam.InitPositionParam(ccnvNo)
                        ReleasePortBusy(GL_System.Project(Thread), ccnvNo)
                        LabelMoniCol.PauseBlink()
                        iRtn = PortError(iRtn, ccnvNo, GL_System.Project(Thread).Name)
                        If iRtn = 1 Then
                            '書込み後のデータコピー
                            For para_Idx = 0 To 98 Step 1
                                GL_System.Project(Thread).Spindle(0).TraceJobPara.Job(para_Idx).Update = 1
                            Next para_Idx
                        Else
                            ProjectNo = -1
                            gOutPutLog(clsTraceJobParam.LogMsg)
                        End If
                    End If
                End If
                If ProjectNo = 0 Then
                    ' Read-modify-write: the current system info is read first, so the write-back
                    ' changes only the coordinate offsets.
                    If dm.GetValue(0, 2) Then
                        Dim mbTraceArmSysInfo As New mbTraceArmSysInfo(GL_System.Project(Thread).Spindle(0).pMbHnr, 1)
                        LabelMoniCol.PauseBlink()
                        CheckPortBusy(GL_System.Project(Thread), ccnvNo, "frmTraceArmControlerDataClear_21")
                        LabelMoniCol.StartBlink()
                        iRtn = mbTraceArmSysInfo.ReadTraceArmSysInfo(GL_System.Project(Thread).Spindle(0).SysPara.S_PRM_CODE_ADDRESS)
                        ReleasePortBusy(GL_System.Project(Thread), ccnvNo)
                        LabelMoniCol.PauseBlink()
                        ' A read result of 0 counts as failure. This path closes the port,
                        ' restores the buttons and cursor itself, and returns before the common
                        ' cleanup, leaving DialogResult unset.
                        If iRtn = 0 Then
                            If GL_System.Project(Thread).Spindle(0).Port.Sw = 0 Then
                                ' メッセージ出力
                                gMsgOut(118, "")
                            Else
                                ' メッセージ出力
                                gMsgOut(20, "")
                            End If
                            gOutPutLog(mbTraceArmSysInfo.LogMsg)
                            ProjectPortClose(GL_System.Project(Thread), 0, True)
                            LabelMoniCol.StopBlink()
                            Cancel_Button.Enabled = True
                            Cursor.Current = Cursors.Default
                            Me.Cursor = Cursors.Default
                            Return
                        End If
                        'セットするデータをクリア
                        mbTraceArmSysInfo.Item.TcuCoordOffsetX = 0
                        mbTraceArmSysInfo.Item.TcuCoordOffsetY = 0
                        mbTraceArmSysInfo.Item.TcuCoordOffsetZ = 0
                        LabelMoniCol.PauseBlink()
                        CheckPortBusy(GL_System.Project(Thread), 0, "frmTraceArmControlerDataClear_3")
                        LabelMoniCol.StartBlink()
                        iRtn = mbTraceArmSysInfo.WriteTraceArmSysInfo(GL_System.Project(Thread).Spindle(0).SysPara.S_PRM_CODE_ADDRESS)
                        ReleasePortBusy(GL_System.Project(Thread), 0)
                        LabelMoniCol.PauseBlink()
                        iRtn = PortError(iRtn, GL_System.Project(Thread).Spindle(0).SysPara.S_PRM_CODE_ADDRESS, GL_System.Project(Thread).Name)

                        If iRtn = 1 Then
                            ' The local copy of the offsets is zeroed only after the write is
                            ' accepted, so it stays in step with the controller.
                            GL_System.Project(Thread).Spindle(0).TraceArmSysInfo.TCU_COORDINATE_OFFSET_DATA_X = 0
                            GL_System.Project(Thread).Spindle(0).TraceArmSysInfo.TCU_COORDINATE_OFFSET_DATA_Y = 0
                            GL_System.Project(Thread).Spindle(0).TraceArmSysInfo.TCU_COORDINATE_OFFSET_DATA_Z = 0
                            '書込み後のデータコピー
                            gMsgOut(170, "")
                            For para_Idx = 0 To 98 Step 1
                                GL_System.Project(Thread).Spindle(0).TraceArmSysPara.Update = 1
                            Next para_Idx
                        Else
                            ProjectNo = -1
                            gOutPutLog(mbTraceArmSysInfo.LogMsg)
                        End If
                    End If
                End If
                ' The port is closed whether the steps succeeded or stopped early.
                ProjectPortClose(GL_System.Project(Thread), 0, True)

                LabelMoniCol.StopBlink()
                Cancel_Button.Enabled = True
            Else
                Cancel_Button.Enabled = True
                ProjectNo = -1
            End If

            Cursor.Current = Cursors.Default
            Me.Cursor = Cursors.Default
            ' The dialog closes with OK only if no step failed. For example, if column 0 succeeds
            ' but column 1 fails, ProjectNo is -1 and the form stays open.
            If ProjectNo = 0 Then
                Me.DialogResult = Windows.Forms.DialogResult.OK
            End If
        End If
    End Sub

End Class
