' Form that shows and edits the trace-arm system record of one spindle, chosen by PIdx and SIdx
' inside GL_System.Project. The update button reads the record from the device over the project's
' port 0 into the spindle's TraceArmSysInfo and then reruns the Load handler. The offset-reset
' button reads the record, zeroes its X, Y and Z coordinate offsets, and writes it back. Only
' after that write succeeds does it clear the in-memory copy and the sheet cells. Each device
' access is wrapped in CheckPortBusy and ReleasePortBusy, and PIdx and SIdx must be set before the
' form closes, because FormClosing indexes with them.
Imports FarPoint.Win.Spread.Model
Imports Hnr2K

Public Class frmTraceArmSystemSetup
    Dim hd(4) As String
    Dim hd2(9) As String
    Dim hd3(9) As String
    Public PIdx As Integer
    Public SIdx As Integer
    Dim _fm As clsFormOption
    Public Sub New()
        InitializeComponent()
        ' The Load handler is attached here rather than by Handles, and btnUpdate_Click calls it
        ' directly to refresh the display after a read.
        AddHandler Me.Load, AddressOf frmTraceArmSystemSetup_Load
    End Sub
    Private Sub frmTraceArmSystemSetup_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        GL_System.Project(PIdx).Spindle(SIdx).frmTraceArmSystemSetup_Flag = False
        Call gFrmPosSize(Me, 1, 0, -1)
    End Sub
    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        Me.Close()
    End Sub
    Private Sub btnUpdate_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnUpdate.Click
        Dim iRtn As Integer

        ' iRtn stays 0 when the port fails to open, so the Load handler still reruns then; it
        ' becomes -1 only when the read itself does not return 1.
        iRtn = 0
        ' The whole form is disabled during the exchange so no second port access can start, and
        ' it is re-enabled on every path at the end.
        Me.Enabled = False
        LabelMoniCol.PauseBlink()
        Call CheckPortBusy(GL_System.Project(PIdx), 0, "frmTraceArmSystemSetup")
        LabelMoniCol.StartBlink()
        If ProjectPortOpen(GL_System.Project(PIdx), 0, True, False, False) Then
            ' The device object always comes from spindle 0, while the record address comes from
            ' spindle SIdx's S_PRM_CODE_ADDRESS.
            Dim _Dev As mbHnr2K = GL_System.Project(PIdx).Spindle(0).pMbHnr
            Dim _trs As New mbTraceArmSysInfo(_Dev, 1)
            With GL_System.Project(PIdx).Spindle(SIdx)
                If _trs.ReadTraceArmSysInfo(.SysPara.S_PRM_CODE_ADDRESS) = 1 Then
                    .TraceArmSysInfo.TCU_READY = _trs.Item.TcuReady
                    ' Trim(Chr(0)) strips NUL padding from the fixed-length device strings.
                    .TraceArmSysInfo.TCU_SERIAL_NUMBER = _trs.Item.TcuSerNo.Trim(Chr(0))
                    .TraceArmSysInfo.TCU_SOFT_VERSION = _trs.Item.TcuSoftVersion.Trim(Chr(0))
                    .TraceArmSysInfo.TCU_COORDINATE_OFFSET_DATA_X = _trs.Item.TcuCoordOffsetX
                    .TraceArmSysInfo.TCU_COORDINATE_OFFSET_DATA_Y = _trs.Item.TcuCoordOffsetY
                    .TraceArmSysInfo.TCU_COORDINATE_OFFSET_DATA_Z = _trs.Item.TcuCoordOffsetZ

                Else
                    iRtn = -1
                End If
            End With
            ProjectPortClose(GL_System.Project(PIdx), 0, True)
            LabelMoniCol.StopBlink()
        End If
        ' This runs whether or not the port opened, pairing with the CheckPortBusy call above.
        Call ReleasePortBusy(GL_System.Project(PIdx), 0)
        LabelMoniCol.StopBlink()
        If iRtn = 0 Then
            Call frmTraceArmSystemSetup_Load(sender, e)
        ElseIf iRtn = -1 Then
            ' Port.Sw of 0 selects message 118, and any other value selects message 20.
            If GL_System.Project(PIdx).Spindle(0).Port.Sw = 0 Then
                Call gMsgOut(118, "")
            Else
                Call gMsgOut(20, "")
            End If
        End If
        Me.Enabled = True
    End Sub
    Private Sub ButtonOffsetReset_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ButtonOffsetReset.Click
        Dim iRtn As Integer
        ' The reset goes ahead only when the confirmation returns 6, the Yes result.
        If gMsgOut(7, "") <> 6 Then Exit Sub '実行ではないので復帰

        '----------------
        '-押下不可にする-
        '----------------
        Call bottonEnable(False)
        '------------
        '-ポートオープン-
        '------------
        If ProjectPortOpen(GL_System.Project(PIdx), 0, True, False, False) Then
            ' This lets the disabled buttons repaint before the blocking port calls.
            Application.DoEvents()
            '------------
            '-読込み-
            '------------
            Dim _trs As New mbTraceArmSysInfo(GL_System.Project(PIdx).Spindle(0).pMbHnr, 1)
            LabelMoniCol.PauseBlink()
            Call CheckPortBusy(GL_System.Project(PIdx), 0, "frmTraceArmSystemSetup-W")
            LabelMoniCol.StartBlink()
            ' The record is read first so that the write sends back every other field unchanged
            ' and only the offsets are altered.
            iRtn = _trs.ReadTraceArmSysInfo(GL_System.Project(PIdx).Spindle(SIdx).SysPara.S_PRM_CODE_ADDRESS)
            Call ReleasePortBusy(GL_System.Project(PIdx), 0)
            LabelMoniCol.PauseBlink()
            If iRtn <> 1 Then
                '---------------------
                '-ポートエラー表示-
                '---------------------
                If GL_System.Project(PIdx).Spindle(0).Port.Sw = 0 Then
                    Call gMsgOut(118, "")
                Else
                    Call gMsgOut(20, "")
                End If
                '----------------
                '-押下可能にする-
                '----------------
                ProjectPortClose(GL_System.Project(PIdx), 0, True)
                ' On a read failure the port is closed and the buttons are re-enabled before
                ' returning, with nothing changed.
                Call bottonEnable(True)
                Exit Sub
            End If
            '-----------
            '-画面設定-
            '-----------
            _trs.Item.TcuCoordOffsetX = 0
            _trs.Item.TcuCoordOffsetY = 0
            _trs.Item.TcuCoordOffsetZ = 0
            '-------------
            '-書込み-
            '-------------
            LabelMoniCol.PauseBlink()
            Call CheckPortBusy(GL_System.Project(PIdx), 0, "frmTraceArmSystemSetup-W")
            LabelMoniCol.StartBlink()
            iRtn = _trs.WriteTraceArmSysInfo(GL_System.Project(PIdx).Spindle(SIdx).SysPara.S_PRM_CODE_ADDRESS)
            Call ReleasePortBusy(GL_System.Project(PIdx), 0)
            LabelMoniCol.PauseBlink()
            '----------------------
            '-書込エラーのチェック-
            '----------------------
            iRtn = PortError(iRtn, GL_System.Project(PIdx).Spindle(SIdx).SysPara.S_PRM_CODE_ADDRESS, GL_System.Project(PIdx).Name)
            If iRtn <> 1 Then
                ProjectPortClose(GL_System.Project(PIdx), 0, True)
                Call bottonEnable(True)
                Exit Sub
            End If
            ' Memory and sheet are zeroed only after a successful write, so they keep matching the
            ' device.
            GL_System.Project(PIdx).Spindle(SIdx).TraceArmSysInfo.TCU_COORDINATE_OFFSET_DATA_X = 0
            GL_System.Project(PIdx).Spindle(SIdx).TraceArmSysInfo.TCU_COORDINATE_OFFSET_DATA_Y = 0
            GL_System.Project(PIdx).Spindle(SIdx).TraceArmSysInfo.TCU_COORDINATE_OFFSET_DATA_Z = 0
            With CType(FpSpread1_Sheet1.Models.Data, DefaultSheetDataModel)
                ' Row 0 columns 0, 1 and 2 are cleared in the same X, Y, Z order as the fields
                ' above.
                .SetValue(0, 0, 0)
                .SetValue(0, 1, 0)
                .SetValue(0, 2, 0)
            End With
            ProjectPortClose(GL_System.Project(PIdx), 0, True)
            LabelMoniCol.StopBlink()
        End If
        Call bottonEnable(True)
    End Sub
    ''' <summary>
    ''' Only OK_Button and ButtonOffsetReset are toggled, and btnUpdate is left as it is.
    ''' </summary>
    Private Sub bottonEnable(ByVal bl As Boolean)
        OK_Button.Enabled = bl
        ButtonOffsetReset.Enabled = bl
    End Sub
    Private Sub FpSpread1_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles FpSpread1.Enter
        FpSpread1.FindForm.Activate()
    End Sub
End Class
