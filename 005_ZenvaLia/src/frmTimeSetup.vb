' Shows the PC clock next to a date and time read from a controller over the project port, and on
' request writes the PC's current time to the controller. Start opens port 0 and runs TimerCtl.
' When GL_ThreadSw is 0, each tick reads, and writes if asked, directly. Otherwise each tick
' advances a small state machine that passes read and write requests to ThreadProc through
' ThreadReq and collects the results from the ThreadReq1 fields. Exec sets timeSetCall so that the
' next cycle writes, and End clears timerFlag so that the cycle closes the port and returns the
' buttons to idle.
Imports Hnr2K

Imports System.Threading

Public Class frmTimeSetup
    ''' <summary>
    ''' PIdx picks the project in GL_System and SIdx the spindle whose parameter address is read,
    ''' and written in the direct path.
    ''' </summary>
    Public PIdx As Integer
    Public SIdx As Integer

    ''' <summary>
    ''' Stays true while monitoring should continue; it is cleared by End, by a failed write, or
    ''' when the form closes.
    ''' </summary>
    Private timerFlag As Boolean
    ''' <summary>
    ''' -1 means no write is pending; Exec sets it to 1 and the next cycle consumes it back to -1.
    ''' </summary>
    Private timeSetCall As Integer
    Private _fm As clsFormOption

    Private ThreadP(1) As Thread
    Private ThreadInterval As Integer
    Private ThreadCount As Integer
    ''' <summary>
    ''' Handshake with ThreadProc: the timer sets 1 to write or 2 to read, and the worker answers 11
    ''' or -11, or 21. The ThreadReq1 fields below carry the failing return code, the read date and
    ''' the failing spindle index.
    ''' </summary>
    Private ThreadReq As Integer
    ''' <summary>
    ''' Step of the threaded cycle: 0 waits, 1 chooses write or read, 2 waits for the write, 3
    ''' requests a read, 4 waits for the read.
    ''' </summary>
    Private ThreadTimerMode As Integer
    Private ThreadReq1Prm1 As Integer
    Private ThreadReq1Prm2 As DateTime
    Private ThreadReq1Idx As Integer
    Private ThreadDebug As Integer = 0

    Public Sub New()
        InitializeComponent()
        AddHandler Me.Load, AddressOf frmTimeSetup_Load
    End Sub

    ''' <summary>
    ''' When gLang is "US_" the date is shown month first, otherwise year first.
    ''' </summary>
    Private Sub TimerPC_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TimerPC.Tick
        Dim dt As DateTime = DateTime.Now
        If gLang = "US_" Then
            LabelPCDate.Text = Format(dt, "MM/dd/yyyy")
        Else
            LabelPCDate.Text = Format(dt, "yyyy/MM/dd")
        End If
        LabelPCTime.Text = Format(dt, "HH:mm:ss")
    End Sub

    Private Sub TimerCtl_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TimerCtl.Tick
        If GL_ThreadSw = 0 Then
            ' The timer is disabled while this tick does blocking port work, so ticks cannot
            ' overlap; it is re-enabled at the end only if monitoring continues.
            TimerCtl.Enabled = False
            Dim functionReturnValue As Boolean

            functionReturnValue = True
            If functionReturnValue = True Then
                If timeSetCall <> -1 Then
                    ' The connection comes from spindle 0 and the address from spindle SIdx, so
                    ' the direct path writes only the selected spindle.
                    Dim _DateTime = New mbDateTime(GL_System.Project(PIdx).Spindle(0).pMbHnr, 1)
                    Dim ret As Integer
                    ' Blinking pauses while waiting for the port, resumes once CheckPortBusy
                    ' returns, and pauses again after the release.
                    LabelMoniCol.PauseBlink()
                    CheckPortBusy(GL_System.Project(PIdx), 0, "frmTimeSetUp-W")
                    LabelMoniCol.StartBlink()
                    ret = _DateTime.WriteDateTime(GL_System.Project(PIdx).Spindle(SIdx).SysPara.S_PRM_CODE_ADDRESS, DateTime.Now)
                    ReleasePortBusy(GL_System.Project(PIdx), 0)
                    LabelMoniCol.PauseBlink()
                    ' Any mapped result other than 1 ends monitoring and also skips the read
                    ' below.
                    ret = PortError(ret, GL_System.Project(PIdx).Spindle(SIdx).SysPara.S_PRM_CODE_ADDRESS, GL_System.Project(PIdx).Name)
                    If ret <> 1 Then
                        timerFlag = False
                        functionReturnValue = False

                    End If
                    timeSetCall = -1
                End If
            End If

            If functionReturnValue = True Then
                Dim dt As DateTime
                Dim _DateTime = New mbDateTime(GL_System.Project(PIdx).Spindle(0).pMbHnr, 1)
                LabelMoniCol.PauseBlink()
                CheckPortBusy(GL_System.Project(PIdx), 0, "frmTimeSetUp")
                LabelMoniCol.StartBlink()
                dt = _DateTime.ReadDateTime(GL_System.Project(PIdx).Spindle(SIdx).SysPara.S_PRM_CODE_ADDRESS)
                ReleasePortBusy(GL_System.Project(PIdx), 0)
                LabelMoniCol.PauseBlink()
                ' A DateTime compared with Nothing is compared with its default value, so the
                ' labels keep their old text when the read returns that default.
                If dt <> Nothing Then
                    LabelMoni.Text = gCommonMsgData(5)
                    LabelMoniCol.BackColor = Color.PaleGreen
                    If gLang = "US_" Then
                        LabelCtlDate.Text = Format(dt, "MM/dd/yyyy")
                    Else
                        LabelCtlDate.Text = Format(dt, "yyyy/MM/dd")
                    End If
                    LabelCtlTime.Text = Format(dt, "HH:mm:ss")
                End If
            End If

            If timerFlag = True Then
                TimerCtl.Enabled = True
            Else
                ' Once monitoring ends, the port closes, blinking stops and the buttons return to
                ' idle.
                ProjectPortClose(GL_System.Project(PIdx), 0, True)
                LabelMoniCol.StopBlink()
                ButtonEn.Enabled = True
                moniStsDisp(0)
            End If
        Else
            TimerCtl.Enabled = False
            ' In threaded mode each tick only advances the state; the port work happens in
            ' ThreadProc.
            Select Case ThreadTimerMode
                Case 0
                    ThreadCount += 1
                    ' Example: MONI_TIME_TIME 1050 gives ThreadInterval 1000, a threshold of 100
                    ' ticks of 10 ms, about 1 s between cycles. ThreadCount starts equal to
                    ' ThreadInterval, so the first tick goes straight to mode 1.
                    If ThreadCount >= ThreadInterval / 10 Then
                        ThreadTimerMode = 1
                        ThreadCount = 0
                    End If
                Case 1
                    If timeSetCall <> -1 Then
                        ThreadReq = 1
                        ThreadTimerMode = 2
                    Else
                        ThreadTimerMode = 3
                    End If
                Case 2
                    ' Stays in mode 2 until the worker answers; a failure reports the error with
                    ' the address of the spindle that failed and ends monitoring.
                    If ThreadReq = -11 Then
                        Dim ret As Integer
                        ret = PortError(ThreadReq1Prm1, GL_System.Project(PIdx).Spindle(ThreadReq1Idx).SysPara.S_PRM_CODE_ADDRESS, GL_System.Project(PIdx).Name)
                        timerFlag = False
                        ThreadTimerMode = 0
                        timeSetCall = -1
                    ElseIf ThreadReq = 11 Then
                        timeSetCall = -1
                        ThreadTimerMode = 3
                    End If
                Case 3
                    ThreadReq = 2
                    ThreadTimerMode = 4
                Case 4
                    If ThreadReq = 21 Then
                        If ThreadReq1Prm2 <> Nothing Then
                            LabelMoni.Text = gCommonMsgData(5)
                            LabelMoniCol.BackColor = Color.PaleGreen
                            If gLang = "US_" Then
                                LabelCtlDate.Text = Format(ThreadReq1Prm2, "MM/dd/yyyy")
                            Else
                                LabelCtlDate.Text = Format(ThreadReq1Prm2, "yyyy/MM/dd")
                            End If
                            LabelCtlTime.Text = Format(ThreadReq1Prm2, "HH:mm:ss")
                        End If
                        ThreadTimerMode = 0
                    End If
            End Select
            ' Ticking continues while a cycle is part-way through, even after End, so a pending
            ' request is collected before the port closes.
            If timerFlag = True Or ThreadTimerMode <> 0 Then
                TimerCtl.Enabled = True
            Else
                ProjectPortClose(GL_System.Project(PIdx), 0, True)
                LabelMoniCol.StopBlink()
                ButtonEn.Enabled = True
                moniStsDisp(0)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Worker loop that polls ThreadReq every 30 ms and acts only on 1 and 2, replacing each with a
    ''' result code so that each request runs once.
    ''' </summary>
    Private Sub ThreadProc()
        Dim i As Integer
        Dim ret As Integer
        Dim _DateTime As mbDateTime
        While True
            Select Case ThreadReq
                Case 1
                    Dim NGFlag As Boolean = False
                    LabelMoniCol.PauseBlink()
                    CheckPortBusy(GL_System.Project(PIdx), 0, "frmTimeSetUp-W")
                    Try
                    LabelMoniCol.StartBlink()
                    ' Writes the PC time to each spindle of the project in turn, stopping at the
                    ' first return code other than 1 and recording that code and the spindle index
                    ' for the timer.
                    For i = 0 To GL_System.Project(PIdx).SpindleCnt - 1
                        _DateTime = New mbDateTime(GL_System.Project(PIdx).Spindle(0).pMbHnr, 1)
                        ret = _DateTime.WriteDateTime(GL_System.Project(PIdx).Spindle(i).SysPara.S_PRM_CODE_ADDRESS, DateTime.Now)
                        If ret <> 1 Then
                            ThreadReq1Prm1 = ret
                            ThreadReq1Idx = i
                            NGFlag = True
                            Exit For
                        End If
                    Next i
                    Finally
                    ' The Finally block releases the port even if a write throws.
                    ReleasePortBusy(GL_System.Project(PIdx), 0)
                    End Try
                    LabelMoniCol.PauseBlink()
                    If NGFlag = True Then
                        ThreadReq = -11
                    Else
                        ThreadReq = 11
                    End If
                Case 2
                    LabelMoniCol.PauseBlink()
                    CheckPortBusy(GL_System.Project(PIdx), 0, "frmTimeSetUp")
                    Try
                    LabelMoniCol.StartBlink()
                    _DateTime = New mbDateTime(GL_System.Project(PIdx).Spindle(0).pMbHnr, 1)
                    ThreadReq1Prm2 = _DateTime.ReadDateTime(GL_System.Project(PIdx).Spindle(SIdx).SysPara.S_PRM_CODE_ADDRESS)
                    Finally
                    ReleasePortBusy(GL_System.Project(PIdx), 0)
                    End Try
                    LabelMoniCol.PauseBlink()
                    ThreadReq = 21
            End Select
            Thread.Sleep(30)
            Application.DoEvents()
        End While
    End Sub
    Private Sub frmTimeSetup_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed

        ' In threaded mode the worker is aborted and joined before the port is closed below.
        If GL_ThreadSw = 1 Then
            ThreadP(0).Abort()
            ThreadP(0).Join()
        End If

        ' If the timer is still running, it is stopped and the port closed as the End path does;
        ' otherwise only the flag is cleared.
        If timerFlag = True Or TimerCtl.Enabled = True Then
            If TimerCtl.Enabled = False Then
                timerFlag = False
            Else
                TimerCtl.Enabled = False
                timerFlag = False
                ProjectPortClose(GL_System.Project(PIdx), 0, True)
                LabelMoniCol.StopBlink()
                ButtonEn.Enabled = True
            End If
        End If

        GL_System.Project(PIdx).Spindle(SIdx).frmTimeSetup_Flag = False
        gFrmPosSize(Me, 1, 1, -1)

    End Sub

    Private Sub frmTimeSetup_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Dim s As New StackTrace(True)
        Dim callerName As String

        '上位フォームから閉じられる時はそのまま閉じる
        callerName = s.GetFrame(7).GetMethod.Name
        ' The method seven stack frames up is checked; when it is DefFrameProc and the form has a
        ' parent, the close goes ahead without the check below.
        If callerName = "DefFrameProc" Then
            If Me.ParentForm IsNot Nothing Then
                Exit Sub
            End If
        End If

        ' Otherwise closing is allowed only while Cancel is enabled, which is the idle state, or
        ' when GL_CloseFlag is set.
        If (Cancel_Button.Enabled = True) Or (GL_CloseFlag = True) Then
            '終了可能の為、そのまま
        Else
            '終了不可の為、キャンセル
            e.Cancel = True
        End If
    End Sub

    ''' <summary>
    ''' sw 0 sets the idle state; any other value sets the monitoring state, with Exec enabled only
    ''' when UserCheck passes.
    ''' </summary>
    Private Sub moniStsDisp(ByVal sw As Integer)
        If sw = 0 Then
            LabelMoni.Text = ""
            LabelMoniCol.BackColor = SystemColors.Control
            ButtonSt.Enabled = True
            Cancel_Button.Enabled = True
            ButtonExec.Enabled = False
        Else
            ButtonSt.Enabled = False
            Cancel_Button.Enabled = False
            ButtonExec.Enabled = True
            If UserCheck() = False Then
                ButtonExec.Enabled = False
            End If
        End If

    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.Close()
    End Sub

    Private Sub ButtonSt_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonSt.Click
        moniStsDisp(1)
        ButtonEn.Enabled = False
        Application.DoEvents()

        ' End is disabled while the port opens; a failed open restores the idle state.
        If ProjectPortOpen(GL_System.Project(PIdx), 0, True, False, False) = False Then
            ButtonEn.Enabled = True
            Application.DoEvents()
            moniStsDisp(0)
            Exit Sub
        End If
        ButtonEn.Enabled = True
        Application.DoEvents()

        ' Drops any stale write request before monitoring starts.
        timeSetCall = -1

        timerFlag = True
        If GL_ThreadSw = 1 Then
            ThreadInterval = CType(GL_StartIni.MONI_TIME_TIME - 50, Integer)
            ThreadCount = CType(GL_StartIni.MONI_TIME_TIME - 50, Integer)
            TimerCtl.Interval = 10
            ThreadReq = 0
            ThreadTimerMode = 0
        End If
        TimerCtl.Enabled = True

    End Sub

    Private Sub ButtonEn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonEn.Click
        timerFlag = False
        ' End is disabled only while monitoring runs, so it cannot be pressed again before the
        ' cycle stops.
        If ButtonSt.Enabled = False Then
            ButtonEn.Enabled = False
        End If
    End Sub

    Private Sub ButtonExec_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonExec.Click
        ' A write request is accepted only while monitoring is on.
        If timerFlag = True Then
            timeSetCall = 1
        End If
    End Sub

End Class
