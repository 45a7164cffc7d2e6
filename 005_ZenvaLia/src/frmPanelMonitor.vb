' Shows live panel data for one spindle (SIdx) of one project (PIdx), polling the project port
' from a worker loop while monitoring is on. moniStart opens the port, clears this spindle's
' cached values and starts Timer1. Timer1 and ThreadProc hand work back and forth through the
' shared ThreadReq field, and the worker writes formatted results into the shared Pn* arrays.
' Timer2 copies those arrays into the labels. Once timerFlag is cleared and no read is pending,
' Timer1 closes the port and re-enables the buttons.
Option Strict Off
Option Explicit On

Imports System.Threading
Imports System.Diagnostics

Imports Hnr2K

Partial Public Class frmPanelMonitor
    Public PIdx As Integer          '//プロジェクト・インデックス
    Public SIdx As Integer          '//スピンドル・インデックス


    ''' <summary>
    ''' True while monitoring is wanted; moniEnd or a port error clears it, and Timer1 performs the
    ''' shutdown on its next tick.
    ''' </summary>
    Dim timerFlag As Boolean
    ''' <summary>
    ''' dataDisp skips every label update while this is False.
    ''' </summary>
    Dim loadFlag As Boolean = False
    ''' <summary>
    ''' Spindle currently being read; Timer1 advances it cyclically, e.g. with SpindleCnt 3 the
    ''' reads go 0, 1, 2, 0.
    ''' </summary>
    Private monitorCurSIdx As Integer
    ''' <summary>
    ''' Equals SIdx only when moniStart enabled the threaded path for this spindle, otherwise -1, so
    ''' Timer1's request state machine runs only in that case.
    ''' </summary>
    Private StIdx As Integer


    Private ThreadP(1) As Threading.Thread
    Private ThreadInterval As Integer
    Private ThreadCount As Integer
    ''' <summary>
    ''' Handshake codes: 0 idle, 1 read requested (set by Timer1), 11 read succeeded and -11 read
    ''' failed (both set by ThreadProc).
    ''' </summary>
    Private ThreadReq As Integer
    ''' <summary>
    ''' 0 means Timer1 is counting toward the next request, 1 means it is waiting for the worker's
    ''' 11 or -11.
    ''' </summary>
    Private ThreadTimerMode As Integer
    ''' <summary>
    ''' First argument handed to PortError after a failed read; ThreadProc sets it to 0 before
    ''' reporting -11.
    ''' </summary>
    Private ThreadReq1Prm1 As Integer
    ''' <summary>
    ''' The threaded polling path is used only when both this and GL_ThreadSw equal 1.
    ''' </summary>
    Private ThreadDebug As Integer = 1

    Private _fm As clsFormOption

    Public Sub New()

        InitializeComponent()

        AddHandler Me.Load, AddressOf frmPanelMonitor_Load
    End Sub

    '***************************************************************
    '*  機能: データの表示を行う
    '*  引数: なし
    '*  戻値: なし
    '***************************************************************
    Private Sub dataDisp()

        If (loadFlag = False) Then Exit Sub

        ' Only this form's SIdx slot is displayed, although the worker fills whichever spindle
        ' monitorCurSIdx points at, so these labels change only when the rotation reaches SIdx.
        LblTRQ.Text = PnTrqData(PIdx, SIdx)
        LblANG.Text = PnAngData(PIdx, SIdx)
        Label6.Text = PnSelectData(PIdx, SIdx) 'ｼﾞｮﾌﾞ-OR-CH
        LblJOB.Text = PnJobData(PIdx, SIdx)
        LblRDN.Text = PnRdnData(PIdx, SIdx)

        ' The cycle counter is meaningful only for Type 1 spindles; other types show dashes.
        If (GL_System.Project(PIdx).Spindle(SIdx).Type = 1) Then
            LblCT.Text = PnCtData(PIdx, SIdx)
        Else
            LblCT.Text = "-----"
        End If

        LblJUG.Text = PnJugData(PIdx, SIdx)
        ' OK is shown green and NG salmon; any other text, including the blank soft-stop value, is
        ' shown white.
        If (PnJugData(PIdx, SIdx) = "OK") Then
            LblJUG.BackColor = Color.LightGreen
        ElseIf (PnJugData(PIdx, SIdx) = "NG") Then
            LblJUG.BackColor = Color.LightSalmon
        Else
            LblJUG.BackColor = Color.White
        End If

        LabelMoni.Text = PnLimitData(PIdx, SIdx)

    End Sub

    '***************************************************************
    '*  機能: データをClearする
    '*  引数: なし
    '*  戻値: なし
    '***************************************************************
    Private Sub dataClear()

        ' Only this spindle's slot is cleared; other spindles' cached values stay in the shared
        ' arrays.
        PnTrqData(PIdx, SIdx) = ""
        PnAngData(PIdx, SIdx) = ""
        PnJobData(PIdx, SIdx) = ""
        PnRdnData(PIdx, SIdx) = ""
        PnCtData(PIdx, SIdx) = ""
        PnJugData(PIdx, SIdx) = ""
        PnLimitData(PIdx, SIdx) = ""
        PnSelectData(PIdx, SIdx) = ""

    End Sub

    '***************************************************************
    '*  機能: モニタ時のスタート/エンドボタンのEnable/Disable
    '*  引数: 0:ON  1:OFF
    '*  戻値: なし
    '***************************************************************
    Private Sub moniStsDisp(ByVal sw As Integer)

        ' A sw of 0 re-enables Start and Close; any other value disables both, which also makes
        ' FormClosing cancel user closes.
        If (sw = 0) Then
            'モニタOFF
            ButtonSt.Enabled = True
            Cancel_Button.Enabled = True
        Else
            'モニタON
            ButtonSt.Enabled = False
            Cancel_Button.Enabled = False
        End If

    End Sub

    '***************************************************************
    '*  機能: フォームの終了処理をする
    '*  引数: なし
    '*  戻値: なし
    '***************************************************************
    Private Sub frmPanelMonitor_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed

        ' The worker loop never leaves on its own, so in threaded mode it is aborted and joined
        ' before the rest of the teardown.
        If GL_ThreadSw = 1 And ThreadDebug = 1 Then
            ThreadP(0).Abort()
            ThreadP(0).Join()
        End If

        '****モニタ中に閉じる処理*****
        If timerFlag = True Then
            ' With timerFlag set but Timer1 stopped, only the flag is reset here and the port is
            ' left as it is.
            If (Timer1.Enabled = False) Then
                '＊＊ポート・オープン中にTimer1が停止中(@ポート・オープン、検索前)に閉じる処理
                timerFlag = False
            Else
                Timer1.Enabled = False
                timerFlag = False
                'MONI停止処理--ポートCLOSE

                ProjectPortClose(GL_System.Project(PIdx), 0, True)

                '＊＊ポートClose---完了

                LabelMoniCol.StopBlink()       'モニタ中のカラー点滅停止

                'ボタン変更処理
                ButtonEn.Enabled = True
            End If

        End If

        ' Clearing this flag makes the Timer2 of every other monitor form in the project close
        ' that form.
        GL_System.Project(PIdx).Spindle(SIdx).frmPanelMonitor_Flag = False

    End Sub
    '***************************************************************
    '*  機能: フォームの終了処理をする
    '*  引数: なし
    '*  戻値: なし
    '***************************************************************
    Private Sub frmPanelMonitor_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

        ' When a fixed frame of the call stack is DefFrameProc and the form has a parent form, the
        ' close goes ahead without the button check.
        Dim st As New System.Diagnostics.StackTrace(True)
        Dim method As String = st.GetFrame(7).GetMethod().Name
        If method = "DefFrameProc" AndAlso Me.ParentForm IsNot Nothing Then Exit Sub


        ' A close is cancelled unless Cancel_Button is enabled or GL_CloseFlag is set, and
        ' moniStsDisp(1) disables Cancel_Button during monitoring.
        If (Cancel_Button.Enabled = True) Or GL_CloseFlag = True Then
        Else
            e.Cancel = True
        End If

    End Sub
    '***************************************************************
    '*  機能: クローズイベントの処理をする
    '*  引数: なし
    '*  戻値: なし
    '***************************************************************
    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.Close()
    End Sub
    '***************************************************************
    '*  機能: モニター終了のイベントの処理をする
    '*  引数: なし
    '*  戻値: なし
    '***************************************************************
    Private Sub ButtonEn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonEn.Click

        ' Mode 0 asks PanelMoniProc to end monitoring for this spindle.
        PanelMoniProc(GL_System.Project(PIdx), 0, SIdx)

    End Sub
    '***************************************************************
    '*  機能: モニタースタートのイベントの処理をする
    '*  引数: なし
    '*  戻値: なし
    '***************************************************************
    Private Sub ButtonSt_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonSt.Click

        ' Mode 1 asks PanelMoniProc to start monitoring for this spindle.
        PanelMoniProc(GL_System.Project(PIdx), 1, SIdx)

    End Sub
    '***************************************************************
    '*  機能: モニタを終了する
    '*  引数: なし
    '*  戻値: なし
    '***************************************************************
    Public Sub moniEnd()

        ' Shutdown is deferred: Timer1 sees the cleared flag and closes the port once no read is
        ' outstanding.
        timerFlag = False

    End Sub
    '***************************************************************
    '*  機能: スタート・ボタンをOFFにする(スタート時)
    '*  引数: なし
    '*  戻値: なし
    '***************************************************************
    Public Sub moniStartSwOff()

        ButtonSt.Enabled = False
        ButtonEn.Enabled = False
        Cancel_Button.Enabled = False

        ' DoEvents lets the disabled buttons repaint before the caller continues.
        Application.DoEvents()

    End Sub
    '***************************************************************
    '*  機能: モニタスタートする
    '*  引数: なし
    '*  戻値: なし
    '***************************************************************
    Public Sub moniStart(ByVal Idx As Integer)

        Dim rtn As Boolean
        rtn = False

        '****モニタ中の処理****
        moniStsDisp(1)
        ' End stays disabled while the port is opening and is re-enabled afterwards so monitoring
        ' can be stopped.
        ButtonEn.Enabled = False
        Application.DoEvents()
        'ポート・オープン処理
        If ProjectPortOpen(GL_System.Project(PIdx), 0, True, False, False) = True Then
            rtn = True
        End If
        ButtonEn.Enabled = True
        Application.DoEvents()

        If (rtn = True) Then
            '****モニタ中の処理****
            LabelMoniCol.StartBlink()       'モニタ中のカラー点滅

            'データClear
            dataClear()

            timerFlag = True

            StIdx = -1
            '一覧を表示するタイミングを設定
            If GL_ThreadSw = 1 And ThreadDebug = 1 Then
                If Idx = SIdx Then
                    StIdx = Idx
                    ' ThreadCount starts equal to ThreadInterval, so the first tick already
                    ' requests a read. For example, MONI_PANEL_TIME 520 gives an interval of 500;
                    ' the count reaches 501, which is at least 500/10 = 50, so a read is requested
                    ' at once. Later reads follow about every 50 ten-millisecond ticks.
                    ThreadInterval = GL_StartIni.MONI_PANEL_TIME - 20
                    ThreadCount = GL_StartIni.MONI_PANEL_TIME - 20
                    Timer1.Interval = 10
                    ThreadReq = 0
                    ThreadTimerMode = 0
                End If
            End If

            Timer1.Enabled = True   'タイマーLoop用
        Else
            moniStsDisp(0)         'モニタ中にならなかった場合
        End If


    End Sub
    '***************************************************************
    '*  機能: モニタTimer Proc
    '*  引数: なし
    '*  戻値: なし
    '***************************************************************
    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        Dim rtn As Integer

        ' The timer is stopped for the handler's duration so ticks cannot overlap; it is restarted
        ' only on the continue path.
        Timer1.Enabled = False
        If (StIdx = SIdx) Then
            Select Case (ThreadTimerMode)
                Case 0            'ｽﾚｯﾄ゛依頼
                    ThreadCount += 1
                    If (ThreadCount >= ThreadInterval / 10) Then
                        ThreadReq = 1
                        ThreadTimerMode = 1
                        ThreadCount = 0
                    End If
                Case 1
                    ' A failed read is reported for the current spindle's parameter address,
                    ' monitoring is ended, and mode returns to 0 so the shutdown below can run.
                    If (ThreadReq = -11) Then
                        rtn = PortError(ThreadReq1Prm1, _
                                        GL_System.Project(PIdx).Spindle(monitorCurSIdx).SysPara.S_PRM_CODE_ADDRESS, _
                                        GL_System.Project(PIdx).Name)
                        timerFlag = False
                        ThreadTimerMode = 0
                    ElseIf (ThreadReq = 11) Then
                        ThreadTimerMode = 0
                        ' On success the index wraps to 0 after the last spindle.
                        If monitorCurSIdx + 1 >= GL_System.Project(PIdx).SpindleCnt Then
                            monitorCurSIdx = 0
                        Else
                            monitorCurSIdx = monitorCurSIdx + 1
                        End If
                    End If
            End Select
        End If

        ' Ticking continues while monitoring is on or a request is outstanding, so the port is
        ' never closed under a running read.
        If (timerFlag = True Or ThreadTimerMode <> 0) Then
            Timer1.Enabled = True
            Exit Sub
        End If

        'MONI停止処理--ポートCLOSE
        ProjectPortClose(GL_System.Project(PIdx), 0, True)

        LabelMoniCol.StopBlink()       'モニタ中のカラー点滅停止

        'ボタン変更処理
        ButtonEn.Enabled = True
        moniStsDisp(0)

    End Sub
    '***************************************************************
    '*  機能: モニタのデータを取得する
    '*  引数: なし
    '*  戻値: なし
    '***************************************************************
    Private Sub ThreadProc()
        Dim smon As mbPanelMonitor
        Dim Err As Boolean


        While True
            Select Case (ThreadReq)
                Case (1)
                    ' Every spindle is read through spindle 0's pMbHnr; only the address in the
                    ' read call selects the spindle.
                    smon = New mbPanelMonitor(GL_System.Project(PIdx).Spindle(0).pMbHnr, 1)
                    LabelMoniCol.PauseBlink()       'モニタ中のカラー点滅停止

                    ' CheckPortBusy and ReleasePortBusy bracket the read, and the blink is paused
                    ' while waiting for the port.
                    CheckPortBusy(GL_System.Project(PIdx), 0, "frmPanelMonitor" + SIdx.ToString("00"))
                    LabelMoniCol.StartBlink()       'モニタ中のカラー点滅
                    Err = smon.ReadPanelInfo(GL_System.Project(PIdx).Spindle(monitorCurSIdx).SysPara.S_PRM_CODE_ADDRESS) ' (H03番地)

                    ReleasePortBusy(GL_System.Project(PIdx), 0)
                    LabelMoniCol.PauseBlink()       'モニタ中のカラー点滅停止

                    ' ReadPanelInfo returning False counts as a failed read and is passed back as
                    ' -11.
                    If Err = False Then
                        ThreadReq1Prm1 = 0 '（H03番地）
                        ThreadReq = -11
                    Else
                        ' Torque is divided by the spindle's unit divisor and formatted with its
                        ' format string; angle is in tenths, so a raw 1234 becomes "123.4".
                        PnTrqData(PIdx, monitorCurSIdx) = Format(smon.Torque / GetUnitKeta(GL_System.Project(PIdx).Spindle(monitorCurSIdx)), GetMaxMinFormat(GL_System.Project(PIdx).Spindle(monitorCurSIdx)))
                        PnAngData(PIdx, monitorCurSIdx) = Format(smon.Angle / 10#, "###0.0")

                        ' A Judge of 0 and two further specific codes count as OK, the 4294967295
                        ' code (marked soft stop) shows blank, and every other value is NG.
                        If (smon.Judge = 0) Then
                            PnJugData(PIdx, monitorCurSIdx) = "OK"
                        ElseIf ((smon.Judge = 16777216) Or _
                                 (smon.Judge = 2097152)) Then
                            PnJugData(PIdx, monitorCurSIdx) = "OK"
                        ElseIf ((smon.Judge = 4294967295)) Then
                            PnJugData(PIdx, monitorCurSIdx) = "" 'ソフトSTOP
                        Else
                            PnJugData(PIdx, monitorCurSIdx) = "NG"
                        End If

                        ' A NowChSelect of 0 or 1 shows the current channel labelled CH; any other
                        ' value shows the job number labelled JOB.
                        If (smon.NowChSelect = 0 Or smon.NowChSelect = 1) Then
                            PnJobData(PIdx, monitorCurSIdx) = smon.NowChannel '現在CH
                            PnSelectData(PIdx, monitorCurSIdx) = "CH"
                        Else
                            PnJobData(PIdx, monitorCurSIdx) = smon.NowJob 'S_JobNo
                            PnSelectData(PIdx, monitorCurSIdx) = "JOB" '(2):Job
                        End If

                        ' RundownAng is parsed with Val and scaled by tenths like the angle.
                        PnRdnData(PIdx, monitorCurSIdx) = Format(Val(smon.RundownAng) / 10#, "###0.0")
                        PnCtData(PIdx, monitorCurSIdx) = smon.Counter

                        ' The limit message text comes from entry 15 of gCommonMsgData and is
                        ' shown only when CrrLimitOn is 1.
                        If smon.CrrLimitOn = 1 Then
                            PnLimitData(PIdx, monitorCurSIdx) = MdlHeader.gCommonMsgData(15)
                        Else
                            PnLimitData(PIdx, monitorCurSIdx) = ""
                        End If

                        ' Setting 11 tells Timer1 to move on to the next spindle.
                        ThreadReq = 11
                    End If

            End Select
            ' The loop polls every 30 ms and has no exit of its own; it ends only through the
            ' Abort in FormClosed.
            Thread.Sleep(30)
            Application.DoEvents()
        End While
    End Sub

    '***************************************************************
    '*  機能: データの表示を行う
    '*  引数: なし
    '*  戻値: なし
    '***************************************************************
    Private Sub Timer2_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer2.Tick

        ' Timer2 is stopped while it refreshes and is restarted at the end, unless the form closes
        ' first.
        Timer2.Enabled = False

        dataDisp()

        ' For example, with SpindleCnt 3 and SIdx 0, this form closes as soon as spindle 1's or
        ' spindle 2's monitor flag is False, so sibling monitor forms close together.
        If GL_System.Project(PIdx).SpindleCnt > 1 Then '複数台スピンドル有り（最大１０台)
            Dim cnt As Integer
            For cnt = 0 To GL_System.Project(PIdx).SpindleCnt - 1
                If GL_System.Project(PIdx).Spindle(cnt).frmPanelMonitor_Flag = False And _
                    Not cnt = SIdx Then
                    Me.Close()
                    Exit Sub
                End If
            Next
        End If
        Timer2.Enabled = True
    End Sub

End Class
