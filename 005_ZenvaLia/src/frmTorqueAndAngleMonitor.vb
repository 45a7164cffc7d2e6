' Runs a per-spindle monitor of torque, angle and, while CAL is on, voltage for one project,
' polling the controllers over Modbus through the Hnr2K classes and showing the values in a
' three-column grid. Start opens the project port and enables Timer1. Each tick either does the
' whole poll inline (GL_ThreadSw = 0) or, with GL_ThreadSw = 1, steps a state machine that hands
' numbered requests to ThreadProc through the shared ThreadReq field and reads results back from
' the ThreadReq1Prm fields. The CAL and zero buttons only set pending-request fields, which the
' next poll consumes. Stopping, or any port error, clears timerFlag; the tick path then switches
' CAL off if it was on, closes the port and restores the idle buttons.
Option Strict Off
Option Explicit On

Public Class frmTorqueAndAngleMonitor

    ''' <summary>
    ''' Index into GL_System.Project of the project whose port and spindles this form monitors.
    ''' </summary>
    Public PIdx As Integer
    ''' <summary>
    ''' Spindle whose unit labels the value column at setup, whose address keys the port busy hold
    ''' in the inline poll, calSet and zeroSet, and whose open flag is cleared on close.
    ''' </summary>
    Public SIdx As Integer

    ''' <summary>
    ''' True while monitoring should continue; set by Start and cleared by Stop, by any port error
    ''' and on close. The timer path shuts the port down only once it sees this false.
    ''' </summary>
    Dim timerFlag As Boolean

    ''' <summary>
    ''' Pending zero request: -1 means none; any other value makes the next poll clear current angle
    ''' and peak torque on all spindles.
    ''' </summary>
    Dim zeroCall As Integer

    ''' <summary>
    ''' Pending CAL request: -1 none, 1 switch CAL on, 0 switch it off. Reset to -1 once the request
    ''' has run or failed.
    ''' </summary>
    Dim calCall As Integer

    ''' <summary>
    ''' Spindle polled next, wrapping from SpindleCnt - 1 back to 0. Inline mode advances it every
    ''' tick; thread mode advances it only after a successful read.
    ''' </summary>
    Dim curSIdx As Integer

    ''' <summary>
    ''' True while CAL is on. Column 0 then shows voltage and column 1 an OK/NG check instead of
    ''' torque. The flag also decides which CAL request the CAL button queues.
    ''' </summary>
    Dim calFlag As Boolean

    Dim _fm As clsFormOption

    '使用中のスレッド
    Private ThreadP(1) As Threading.Thread

    ''' <summary>
    ''' Poll period in milliseconds for thread mode, taken as MONI_TANDA_TIME minus 80; it is
    ''' compared against ThreadCount in units of 10 ms ticks.
    ''' </summary>
    Private ThreadInterval As Integer

    '新回路用
    Dim ThreadCount As Integer
    '新回路用
    Dim ThreadReq As Integer
    '新回路用
    Dim ThreadTimerMode As Integer

    '新回路用
    Dim ThreadReq1Prm1 As Integer
    ''' <summary>
    ''' Request 1 results. ThreadReq1Prm1 holds the error code on failure; _1 is 1 when a spindle
    ''' reports fastening and 0 otherwise. _2 mirrors the CAL state last written by request 2, and a
    ''' 0 there makes the status step clear calFlag.
    ''' </summary>
    Dim ThreadReq1Prm1_1 As Integer
    Dim ThreadReq1Prm1_2 As Integer
    '新回路用
    Dim ThreadReq1Prm2 As Integer
    ''' <summary>
    ''' Request 2 failure details: _1 is the index of the spindle whose CAL write failed and _2 its
    ''' status code. ThreadReq1Prm2 itself carries the wanted CAL state (1 on, 0 off) into the
    ''' worker.
    ''' </summary>
    Dim ThreadReq1Prm2_1 As Integer
    Dim ThreadReq1Prm2_2 As Integer
    '新回路用
    Dim ThreadReq1Prm3 As Integer
    ''' <summary>
    ''' Request 3 failure details: _1 is the spindle index and _2 the status code of the failed
    ''' clear.
    ''' </summary>
    Dim ThreadReq1Prm3_1 As Integer
    Dim ThreadReq1Prm3_2 As Integer
    '新回路用
    Dim ThreadReq1Prm4 As Integer
    ''' <summary>
    ''' Raw voltage, torque and angle of the polled spindle, copied out by request 4 for the UI
    ''' thread. ThreadReq1Prm4 holds the status code on failure.
    ''' </summary>
    Dim ThreadReq1Prm4_Vol As Long
    Dim ThreadReq1Prm4_Trq As Integer
    Dim ThreadReq1Prm4_Ang As Long

    Dim ThreadDebug As Integer = 0

    ''' <summary>
    ''' Reference voltage for the thread-mode OK/NG check, in the same raw units as
    ''' ThreadReq1Prm4_Vol: the controller's check value for Handy2000 projects, otherwise 7000.
    ''' </summary>
    Dim ThreadReqCalBase As Long

    Public Sub New()

        ' この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()

        ' The Load handler is attached here rather than through a Handles clause.
        AddHandler Me.Load, AddressOf frmTorqueAndAngleMonitor_Load
    End Sub

    ''' <summary>
    ''' Lays out the grid: one row per spindle headed by its code address, column 0 headed with the
    ''' unit of spindle SIdx and column 2 in degrees, with every cell emptied.
    ''' </summary>
    Private Sub sheetPSet()

        Dim i As Integer

        Dim c As FarPoint.Win.Spread.Model.DefaultSheetDataModel

        With FpSpread_Moni

            c = .Models.Data

            '列固定
            .RowCount = GL_System.Project(PIdx).SpindleCnt

            .ColumnHeader.Cells(1, 0).Text = "(" + GetTanni(GL_System.Project(PIdx).Spindle(SIdx).SysPara.S_PRM_UNIT) + ")"
            .ColumnHeader.Cells(1, 2).Text = "(deg)"

            For i = 0 To GL_System.Project(PIdx).SpindleCnt - 1
                .RowHeader.Cells(i, 0).Text = GL_System.Project(PIdx).Spindle(i).SysPara.S_PRM_CODE_ADDRESS

                c.SetValue(i, 0, "")
                c.SetValue(i, 1, "")
                c.SetValue(i, 2, "")
            Next i
        End With
    End Sub
    ''' <summary>
    ''' In thread mode this aborts the worker thread and waits for it to end before the timer state
    ''' is handled. It then clears the spindle's open flag and calls gFrmPosSize.
    ''' </summary>
    Private Sub frmTorqueAndAngleMonitor_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        If GL_ThreadSw = 1 Then
            ThreadP(0).Abort()
            ThreadP(0).Join()
        End If
        If timerFlag Then
            If Timer1.Enabled = False Then
                '解除操作待ち
                timerFlag = False
            Else
                ' A running timer means no tick is mid-poll, so this path itself stops the timer,
                ' closes the port and resets the blink and the stop button. A disabled timer only
                ' gets timerFlag cleared.
                Timer1.Enabled = False
                timerFlag = False
                ProjectPortClose(GL_System.Project(PIdx), 0, True)
                LabelMoniCol.StopBlink()
                ButtonEn.Enabled = True
            End If
        End If
        GL_System.Project(PIdx).Spindle(SIdx).frmTorqueAndAngleMonitor_Flag = False

        gFrmPosSize(Me, 1, 1, -1)
    End Sub

    Private Sub frmTorqueAndAngleMonitor_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

        Dim st As System.Diagnostics.StackTrace = New System.Diagnostics.StackTrace(True)

        ' Looks at the method seven frames up the stack. When that is DefFrameProc and the form
        ' has a parent form, the close goes ahead without further checks.
        Dim methodName As String = st.GetFrame(7).GetMethod.Name

        If methodName = "DefFrameProc" Then
            If ParentForm IsNot Nothing Then Exit Sub
        End If

        ' Otherwise the close is cancelled unless Cancel_Button is enabled or GL_CloseFlag is set.
        ' moniStsDisp(1) disables Cancel_Button, so the user cannot close the form while
        ' monitoring runs.
        If Cancel_Button.Enabled = True Or GL_CloseFlag = True Then
        Else
            e.Cancel = True
        End If
    End Sub
    ''' <summary>
    ''' Sets the buttons for one of two states. With sw = 0 (idle) it clears the status label and
    ''' colour, enables Start and close, and disables CAL and zero until a poll reports them usable.
    ''' Any other sw (running) disables only Start and close.
    ''' </summary>
    Private Sub moniStsDisp(ByVal sw As Integer)
        If sw = 0 Then
            LabelMoni.Text = ""
            LabelMoniCol.BackColor = SystemColors.Control
            ButtonSt.Enabled = True
            Cancel_Button.Enabled = True
            ButtonCAL.Enabled = False
            Button0.Enabled = False
        Else
            ButtonSt.Enabled = False
            Cancel_Button.Enabled = False
        End If
    End Sub


    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Starts monitoring: switches to the running state and opens the project port. On success it
    ''' clears pending requests, starts from spindle 0 and enables Timer1. ButtonEn is disabled
    ''' during the open, and DoEvents repaints the button states around it.
    ''' </summary>
    Private Sub ButtonSt_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonSt.Click

        Call moniStsDisp(1)

        ButtonEn.Enabled = False

        System.Windows.Forms.Application.DoEvents()

        'ポートのオープン
        If ProjectPortOpen(GL_System.Project(PIdx), 0, True, False, False) = False Then
            '中止またはポートのオープンに失敗

            ButtonEn.Enabled = True

            System.Windows.Forms.Application.DoEvents()

            Call moniStsDisp(0)

            Exit Sub
        End If

        ButtonEn.Enabled = True

        System.Windows.Forms.Application.DoEvents()


        'ポートのオープンに成功
        zeroCall = -1
        calCall = -1

        curSIdx = 0
        timerFlag = True

        If GL_ThreadSw = 1 Then

            ' ThreadCount is preset to the same value as ThreadInterval, so the first tick already
            ' passes the threshold. Example: MONI_TANDA_TIME 280 gives 200 ms and a threshold of
            ' 200 / 10 = 20 ticks. The first tick sees 201 and posts request 1 at once; later
            ' cycles wait 20 ticks after each completed cycle.
            ThreadInterval = GL_StartIni.MONI_TANDA_TIME - 80
            ThreadCount = GL_StartIni.MONI_TANDA_TIME - 80

            'Timer管理に変更
            Me.Timer1.Interval = 10

            ' Mode 0 with no request, so the worker loop idles until ThreadReq becomes 1 to 4.
            ThreadReq = 0
            ThreadTimerMode = 0
        End If


        Timer1.Enabled = True

        Exit Sub

    End Sub

    ''' <summary>
    ''' Requests a stop; the tick that next sees timerFlag false shuts monitoring down. While
    ''' monitoring runs, ButtonEn stays disabled until that shutdown path enables it again.
    ''' </summary>
    Private Sub ButtonEn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonEn.Click

        timerFlag = False
        If ButtonSt.Enabled = False Then
            ButtonEn.Enabled = False
        End If


    End Sub

    ''' <summary>
    ''' Only queues the request: the poll switches CAL off if it is on and on otherwise. Ignored
    ''' when monitoring is not running.
    ''' </summary>
    Private Sub ButtonCAL_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonCAL.Click

        If timerFlag Then
            If calFlag = True Then
                calCall = 0
            Else
                calCall = 1
            End If
        End If
    End Sub

    ''' <summary>
    ''' Queues a zero of current angle and peak torque on all spindles for the next poll; ignored
    ''' when monitoring is not running.
    ''' </summary>
    Private Sub Button0_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button0.Click

        If timerFlag Then
            zeroCall = 1
        End If
    End Sub

    ' Timer1のTickイベントハンドラ
    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick

        Dim sheet1 As FarPoint.Win.Spread.Model.DefaultSheetDataModel
        Dim sheet2 As FarPoint.Win.Spread.Model.DefaultSheetStyleModel
        Dim styleInfo As FarPoint.Win.Spread.StyleInfo

        Dim calBaseV As Double

        Dim workVolV As Double
        Dim workTrqNm As Double

        With FpSpread_Moni

            sheet1 = .Models.Data
            sheet2 = .Models.Style

            ' Inline mode polls one spindle, curSIdx, per tick on the UI thread. It reads
            ' fastening status and CAL status, runs any pending CAL and zero requests, then reads
            ' torque and angle and updates the grid. Any failure clears timerFlag and skips the
            ' remaining steps.
            If GL_ThreadSw = 0 Then

                'Modbus用
                Dim mb As Hnr2K.mbStsCheck
                Dim mb4 As Hnr2K.mbTrqAndAng

                Dim calStatus As Integer
                Dim fastenExecFlag As Integer

                Dim sts As Integer
                Dim loopF As Boolean

                Dim retS As String

                Dim cs As String

                '【４】メイン処理
                'Timerを一旦停止
                Timer1.Enabled = False

                ' Timer1 is disabled for the length of this poll and turned back on at the end
                ' only while timerFlag stays true.
                loopF = True

                ' Each Modbus helper is built on spindle 0's pMbHnr with slave 1; the spindle is
                ' chosen by the code address passed to each call.
                mb = New Hnr2K.mbStsCheck(GL_System.Project(PIdx).Spindle(0).pMbHnr, 1)

                'ポートBUSYチェック
                LabelMoniCol.PauseBlink()
                ' Every exchange is bracketed by CheckPortBusy and ReleasePortBusy keyed on
                ' spindle SIdx's address, with the blink paused around the busy wait.
                CheckPortBusy(GL_System.Project(PIdx), GL_System.Project(PIdx).Spindle(SIdx).SysPara.S_PRM_CODE_ADDRESS, "frmTorqueAndAngleMonitor_5")
                LabelMoniCol.StartBlink()

                fastenExecFlag = mb.CheckFastenExecFlag(GL_System.Project(PIdx).Spindle(curSIdx).SysPara.S_PRM_CODE_ADDRESS, False)

                'ポート開放
                ReleasePortBusy(GL_System.Project(PIdx), GL_System.Project(PIdx).Spindle(SIdx).SysPara.S_PRM_CODE_ADDRESS)
                LabelMoniCol.PauseBlink()

                ' A -1 from CheckFastenExecFlag disables CAL and zero and a 1 enables them. Any
                ' other value is a port error that ends monitoring.
                If fastenExecFlag = -1 Then
                    ButtonCAL.Enabled = False
                    Button0.Enabled = False
                ElseIf fastenExecFlag = 1 Then
                    ButtonCAL.Enabled = True
                    Button0.Enabled = True
                Else
                    'エラー・タイムアウトエラー！
                    sts = PortError(fastenExecFlag, GL_System.Project(PIdx).Spindle(curSIdx).SysPara.S_PRM_CODE_ADDRESS, GL_System.Project(PIdx).Name)

                    timerFlag = False
                    loopF = False

                End If

                If loopF Then

                    'CAL状態取得
                    'ポートBUSYチェック
                    LabelMoniCol.PauseBlink()
                    CheckPortBusy(GL_System.Project(PIdx), GL_System.Project(PIdx).Spindle(SIdx).SysPara.S_PRM_CODE_ADDRESS, "frmTorqueAndAngleMonitor_6")
                    LabelMoniCol.StartBlink()

                    calStatus = mb.CheckCalControlOnStatus(GL_System.Project(PIdx).Spindle(curSIdx).SysPara.S_PRM_CODE_ADDRESS)

                    'ポート開放
                    ReleasePortBusy(GL_System.Project(PIdx), GL_System.Project(PIdx).Spindle(SIdx).SysPara.S_PRM_CODE_ADDRESS)
                    LabelMoniCol.PauseBlink()


                    ' A negative CAL status is an error. A 0 means CAL is off on the controller,
                    ' so calFlag and the button text are brought back in line. Positive values
                    ' leave calFlag as it is.
                    If calStatus < 0 Then
                        sts = PortError(calStatus, GL_System.Project(PIdx).Spindle(curSIdx).SysPara.S_PRM_CODE_ADDRESS, GL_System.Project(PIdx).Name)
                        timerFlag = False
                        loopF = False
                    ElseIf calStatus = 0 Then

                        calFlag = False
                        ButtonCAL.Text = "CAL ON"

                    End If

                End If

                ' A pending CAL request runs before a pending zero. A nonzero result from calSet
                ' or zeroSet stops monitoring, and the request is cleared either way, so it runs
                ' at most once.
                If loopF Then
                    If calCall <> -1 Then

                        sts = calSet(calCall)
                        If sts <> 0 Then
                            timerFlag = False
                            loopF = False
                        End If
                        calCall = -1

                    End If
                    If loopF Then
                        If zeroCall <> -1 Then

                            sts = zeroSet()
                            If sts <> 0 Then
                                timerFlag = False
                                loopF = False
                            End If
                            zeroCall = -1

                        End If
                    End If
                End If


                If loopF Then

                    If loopF Then


                        'mbTrqAndAng を作成する。
                        '引数：             mbHnr: mbHnr
                        '                 slave: Modbusのスレーブアドレス
                        mb4 = New Hnr2K.mbTrqAndAng(GL_System.Project(PIdx).Spindle(0).pMbHnr, 1)


                        'トルク、角度、電圧読込み
                        LabelMoniCol.PauseBlink()
                        'ポートBUSYチェック
                        CheckPortBusy(GL_System.Project(PIdx), GL_System.Project(PIdx).Spindle(SIdx).SysPara.S_PRM_CODE_ADDRESS, "frmTorqueAndAngleMonitor_7")
                        LabelMoniCol.StartBlink()

                        sts = mb4.ReadTrqAndAng(GL_System.Project(PIdx).Spindle(curSIdx).SysPara.S_PRM_CODE_ADDRESS)

                        ' Only a PortError result of 1 counts as success. The check value is then
                        ' read too, and its raw status decides whether the tick continues.
                        sts = PortError(sts, GL_System.Project(PIdx).Spindle(curSIdx).SysPara.S_PRM_CODE_ADDRESS, GL_System.Project(PIdx).Name)

                        If sts = 1 Then

                            'CAL値取得
                            sts = mb4.ReadCheckValue(GL_System.Project(PIdx).Spindle(curSIdx).SysPara.S_PRM_CODE_ADDRESS)

                        End If

                        'ポート開放
                        ReleasePortBusy(GL_System.Project(PIdx), GL_System.Project(PIdx).Spindle(SIdx).SysPara.S_PRM_CODE_ADDRESS)
                        LabelMoniCol.PauseBlink()

                        'ReadTrqAndAng()の実行結果をチェック

                        If sts <> 1 Then
                            'エラーがあった場合にはタイマ処理を停止
                            timerFlag = False
                            loopF = False
                        Else
                            'CAL用またはトルク計測のトルクを表示
                            If calFlag = True Then

                                ' The value column header switches to volts while CAL is on and
                                ' back to the spindle's unit otherwise, on every successful tick.
                                FpSpread_Moni.ColumnHeader.Cells(1, 0).Text = "(V)"

                                ' Raw voltage is scaled by 1/1000 and shown without sign to three
                                ' decimals; for example, VolMon -2500 shows 2.500.
                                workVolV = mb4.VolMon / 1000

                                cs = "0.000"

                                sheet1.SetValue(curSIdx, 0, (Format(System.Math.Abs(workVolV), cs)))

                                calBaseV = mb4.CheckValue / 1000

                                LabelMoni.Text = gCommonMsgData(6)
                                LabelMoniCol.BackColor = Color.Yellow

                                styleInfo = sheet2.GetCompositeInfo(curSIdx, 1, 0, Nothing)


                                ' Inline mode marks NG when the signed voltage reaches the check
                                ' value. Against a check value of 7.0, 6.5 gives OK and 7.0 gives
                                ' NG.
                                If workVolV >= calBaseV Then

                                    styleInfo.BackColor = Color.Red

                                    sheet1.SetValue(curSIdx, 1, "NG")

                                Else

                                    styleInfo.BackColor = Color.PaleGreen

                                    sheet1.SetValue(curSIdx, 1, "OK")

                                End If

                                sheet2.SetDirectInfo(curSIdx, 1, styleInfo)

                            Else
                                'トルク値のセット

                                FpSpread_Moni.ColumnHeader.Cells(1, 0).Text = "(" + GetTanni(GL_System.Project(PIdx).Spindle(curSIdx).SysPara.S_PRM_UNIT) + ")"

                                ' Raw torque is divided by GetUnitKeta for this spindle and
                                ' formatted with the pattern from GetMaxMinFormat. Column 1's
                                ' OK/NG is blanked and its colour set back to white.
                                workTrqNm = mb4.Torque / GetUnitKeta(GL_System.Project(PIdx).Spindle(curSIdx))

                                retS = GetMaxMinFormat(GL_System.Project(PIdx).Spindle(curSIdx))

                                sheet1.SetValue(curSIdx, 0, Format(workTrqNm, retS))

                                LabelMoni.Text = gCommonMsgData(5)
                                LabelMoniCol.BackColor = Color.PaleGreen

                                sheet1.SetValue(curSIdx, 1, "")

                                styleInfo = sheet2.GetCompositeInfo(curSIdx, 1, 0, Nothing)

                                styleInfo.BackColor = Color.White

                                sheet2.SetDirectInfo(curSIdx, 1, styleInfo)

                            End If

                            retS = "0.0"
                            ' The angle is divided by 10 and shown to one decimal; for example,
                            ' 1234 shows 123.4.
                            sheet1.SetValue(curSIdx, 2, (Format(mb4.Angle / 10, retS)))

                        End If

                    End If
                End If

                ' The spindle index advances even when this tick failed, so inline mode steps
                ' round all spindles, one per tick.
                If (curSIdx + 1) >= GL_System.Project(PIdx).SpindleCnt Then
                    curSIdx = 0
                Else
                    curSIdx = curSIdx + 1
                End If

                'タイマも終了する
                If timerFlag Then
                    'タイマを有効に
                    Timer1.Enabled = True
                Else

                    ' Shutdown path: CAL is switched off first if it is on, with the result
                    ' ignored. The port is then closed and the idle buttons restored.
                    If calFlag Then
                        Call calSet(0)
                    End If

                    ProjectPortClose(GL_System.Project(PIdx), 0, True)
                    LabelMoniCol.StopBlink()
                    ButtonEn.Enabled = True

                    Call moniStsDisp(0)

                End If
            Else
                'スレッドのときのタイマ処理
                Dim sts As Integer
                Dim retS As String
                Dim cs As String

                ' Thread mode runs the timer every 10 ms and drives a state machine over
                ' ThreadTimerMode. Each I/O step writes a request number to ThreadReq. The
                ' following mode waits for ThreadProc to replace it with the success code (request
                ' × 10 + 1) or that code's negative.
                Timer1.Enabled = False

                Select Case ThreadTimerMode
                    Case 0
                        ''タイマ加算
                        ThreadCount = ThreadCount + 1
                        ' Mode 0 counts 10 ms ticks until ThreadInterval / 10 is reached, then
                        ' posts request 1, the fastening check on all spindles.
                        If ThreadCount >= ThreadInterval / 10 Then
                            '監視タイミング
                            ThreadReq = 1
                            'タイマモード2
                            ThreadTimerMode = 1
                            ThreadCount = 0
                        End If
                    ' Mode 1 waits for request 1. On error the code is reported and monitoring
                    ' stops in mode 0, which lets this tick shut down. On success, a fastening
                    ' spindle disables CAL and zero and queues CAL off if it is on.
                    Case 1
                        '監視スレッドの応答待ち
                        If ThreadReq = -11 Then

                            'ポートエラー

                            sts = PortError(ThreadReq1Prm1, GL_System.Project(PIdx).Spindle(curSIdx).SysPara.S_PRM_CODE_ADDRESS, GL_System.Project(PIdx).Name)

                            timerFlag = False

                            'タイマモード2
                            ThreadTimerMode = 0

                        ElseIf ThreadReq = 11 Then
                            '処理完了
                            If ThreadReq1Prm1_1 = 1 Then

                                'ボタン表示操作

                                ButtonCAL.Enabled = False
                                Button0.Enabled = False

                                If calFlag Then
                                    calCall = 0
                                End If

                            Else

                                ButtonCAL.Enabled = True
                                Button0.Enabled = True

                            End If

                            ' ThreadReq1Prm1_2 is 0 until a CAL ON write succeeds and after each
                            ' CAL OFF, so calFlag is cleared in those cases.
                            If ThreadReq1Prm1_2 = 0 Then


                                calFlag = False
                                ButtonCAL.Text = "CAL ON"

                            End If


                            'タイマモード2
                            ThreadTimerMode = 2

                        End If
                    ' Mode 2 posts a pending CAL request as request 2, with the wanted state in
                    ' ThreadReq1Prm2. Without one it goes straight on to the zero step.
                    Case 2
                        'CAL SET
                        If calCall <> -1 Then
                            'ThreadReqの要求項目特定
                            ThreadReq1Prm2 = calCall
                            'ThreadReq：スレッドの要求項目
                            ThreadReq = 2
                            'タイマモード
                            ThreadTimerMode = 3
                        Else
                            'タイマモード
                            ThreadTimerMode = 4
                        End If

                    ' Mode 3 waits for request 2. An error is reported against the spindle index
                    ' the worker stored and ends monitoring. The pending request is dropped in
                    ' both outcomes, and success sets calFlag to the state just written.
                    Case 3
                        '終了待ち
                        'スレッドの応答待ち
                        If ThreadReq = -21 Then
                            'ポートエラー

                            sts = PortError(ThreadReq1Prm2_2, GL_System.Project(PIdx).Spindle(ThreadReq1Prm2_1).SysPara.S_PRM_CODE_ADDRESS, GL_System.Project(PIdx).Name)

                            'エラーの時、現在のモニタリングを停止するブール型変数
                            timerFlag = False
                            'タイマモード
                            ThreadTimerMode = 0

                            calCall = -1

                        ElseIf ThreadReq = 21 Then
                            '処理完了

                            If ThreadReq1Prm2 = 1 Then

                                calFlag = True
                                ButtonCAL.Text = "CAL OFF"

                            Else
                                calFlag = False
                                ButtonCAL.Text = "CAL ON"
                            End If


                            'フラグ
                            calCall = -1
                            'タイマモード
                            ThreadTimerMode = 4

                        End If
                    ' Mode 4 posts a pending zero as request 3; otherwise it moves straight to the
                    ' read step.
                    Case 4
                        '０きめ
                        If zeroCall <> -1 Then
                            'ThreadReq：スレッドの要求項目
                            ThreadReq = 3
                            'タイマモード
                            ThreadTimerMode = 5
                        Else
                            'タイマモード
                            ThreadTimerMode = 6
                        End If
                    ' Mode 5 waits for request 3. Like mode 3, it reports a failure against the
                    ' stored spindle and drops the request either way.
                    Case 5
                        '終了待ち
                        'スレッドの応答待ち
                        If ThreadReq = -31 Then
                            'ポートエラー

                            sts = PortError(ThreadReq1Prm3_2, GL_System.Project(PIdx).Spindle(ThreadReq1Prm3_1).SysPara.S_PRM_CODE_ADDRESS, GL_System.Project(PIdx).Name)
                            'エラーの時、現在のモニタリングを停止するブール型変数
                            timerFlag = False
                            'タイマモード
                            ThreadTimerMode = 0

                            zeroCall = -1

                        ElseIf ThreadReq = 31 Then
                            '処理完了

                            'フラグ
                            zeroCall = -1

                            'タイマモード
                            ThreadTimerMode = 6

                        End If
                    ' Mode 6 posts request 4, the torque, angle and voltage read for curSIdx.
                    Case 6
                        ThreadReq = 4
                        ThreadTimerMode = 7
                    ' Mode 7 waits for request 4. Success shows the values copied into the
                    ' ThreadReq1Prm4 fields, advances to the next spindle and returns to mode 0,
                    ' so one full cycle handles one spindle.
                    Case 7
                        '応答待ち
                        If ThreadReq = -41 Then
                            'ポートエラー

                            sts = PortError(ThreadReq1Prm4, GL_System.Project(PIdx).Spindle(curSIdx).SysPara.S_PRM_CODE_ADDRESS, GL_System.Project(PIdx).Name)

                            timerFlag = False
                            'タイマモード
                            ThreadTimerMode = 0

                        ElseIf ThreadReq = 41 Then
                            '処理完了

                            If calFlag = True Then

                                FpSpread_Moni.ColumnHeader.Cells(1, 0).Text = "(V)"

                                workVolV = ThreadReq1Prm4_Vol / 1000

                                cs = "0.000"

                                sheet1.SetValue(curSIdx, 0, Format(System.Math.Abs(workVolV), cs))

                                calBaseV = ThreadReqCalBase / 1000

                                LabelMoni.Text = gCommonMsgData(6)

                                LabelMoniCol.BackColor = Color.Yellow


                                styleInfo = sheet2.GetCompositeInfo(curSIdx, 1, 0, Nothing)

                                Dim tmpRatio As Double

                                ' Thread mode judges the voltage by its relative deviation from
                                ' the base: OK within ±35 %. With base 7000, 8000 gives 0.143
                                ' (OK), 10000 gives 0.429 (NG) and 4550 gives exactly -0.35 (OK).
                                ' A zero base gives an infinite or NaN ratio, which fails the test
                                ' and shows NG.
                                tmpRatio = (ThreadReq1Prm4_Vol - ThreadReqCalBase) / ThreadReqCalBase

                                If System.Math.Abs(tmpRatio) <= 0.35 Then
                                    '許容範囲内
                                    styleInfo.BackColor = Color.PaleGreen
                                    'OK
                                    sheet1.SetValue(curSIdx, 1, "OK")

                                Else
                                    '許容範囲外
                                    styleInfo.BackColor = Color.Red
                                    'NG
                                    sheet1.SetValue(curSIdx, 1, "NG")

                                End If

                                sheet2.SetDirectInfo(curSIdx, 1, styleInfo)

                            Else

                                'トルク値のセット

                                FpSpread_Moni.ColumnHeader.Cells(1, 0).Text = "(" + GetTanni(GL_System.Project(PIdx).Spindle(curSIdx).SysPara.S_PRM_UNIT) + ")"

                                workTrqNm = ThreadReq1Prm4_Trq / GetUnitKeta(GL_System.Project(PIdx).Spindle(curSIdx))

                                retS = GetMaxMinFormat(GL_System.Project(PIdx).Spindle(curSIdx))

                                sheet1.SetValue(curSIdx, 0, (Format(workTrqNm, retS)))


                                LabelMoni.Text = gCommonMsgData(5)

                                LabelMoniCol.BackColor = Color.PaleGreen

                                sheet1.SetValue(curSIdx, 1, "")

                                styleInfo = sheet2.GetCompositeInfo(curSIdx, 1, 0, Nothing)

                                styleInfo.BackColor = Color.White

                                sheet2.SetDirectInfo(curSIdx, 1, styleInfo)

                            End If

                            retS = "0.0"
                            sheet1.SetValue(curSIdx, 2, (Format(ThreadReq1Prm4_Ang / 10, retS)))

                            If (curSIdx + 1) >= GL_System.Project(PIdx).SpindleCnt Then
                                curSIdx = 0
                            Else
                                curSIdx = curSIdx + 1
                            End If

                            ThreadTimerMode = 0


                        End If
                End Select

                ' The timer keeps running while a cycle is mid-way (mode not 0), even after a stop
                ' request, so the worker's current request is awaited. Shutdown happens on the
                ' first tick that ends in mode 0 with timerFlag false.
                If timerFlag Or ThreadTimerMode <> 0 Then
                    'タイマを有効に
                    Timer1.Enabled = True
                Else

                    If calFlag Then
                        Call calSet(0)
                    End If

                    ' ThreadReq is cleared so the worker loop sees no request.
                    ThreadReq = 0

                    ProjectPortClose(GL_System.Project(PIdx), 0, True)
                    LabelMoniCol.StopBlink()
                    ButtonEn.Enabled = True

                    Call moniStsDisp(0)

                End If
            End If
        End With
    End Sub

    ''' <summary>
    ''' Worker loop: every 30 ms it checks ThreadReq and runs the matching ioReq for requests 1 to
    ''' 4, under a port busy hold keyed on curSIdx's address. Each ioReq overwrites ThreadReq with
    ''' its result code, so a request runs once and the loop then idles until the timer posts the
    ''' next. The loop has no exit condition; FormClosed aborts the thread.
    ''' </summary>
    Private Sub ThreadProc()

        Do

            Select Case ThreadReq

                Case 1
                    LabelMoniCol.PauseBlink()
                    'ポートBUSYチェック
                    CheckPortBusy(GL_System.Project(PIdx), GL_System.Project(PIdx).Spindle(curSIdx).SysPara.S_PRM_CODE_ADDRESS, "frmTorqueAndAngleMonitor_1")
                    LabelMoniCol.StartBlink()

                    'ボタン表示・制御処理（リクエスト１）
                    ioReq1()

                    'ポート開放
                    ReleasePortBusy(GL_System.Project(PIdx), GL_System.Project(PIdx).Spindle(curSIdx).SysPara.S_PRM_CODE_ADDRESS)
                    LabelMoniCol.PauseBlink()

                Case 2

                    LabelMoniCol.PauseBlink()
                    'ポートBUSYチェック
                    CheckPortBusy(GL_System.Project(PIdx), GL_System.Project(PIdx).Spindle(curSIdx).SysPara.S_PRM_CODE_ADDRESS, "frmTorqueAndAngleMonitor_2")
                    LabelMoniCol.StartBlink()

                    'Cal処理（リクエスト２）
                    ioReq2()

                    'ポート開放
                    ReleasePortBusy(GL_System.Project(PIdx), GL_System.Project(PIdx).Spindle(curSIdx).SysPara.S_PRM_CODE_ADDRESS)
                    LabelMoniCol.PauseBlink()

                Case 3

                    LabelMoniCol.PauseBlink()
                    'ポートBUSYチェック
                    CheckPortBusy(GL_System.Project(PIdx), GL_System.Project(PIdx).Spindle(curSIdx).SysPara.S_PRM_CODE_ADDRESS, "frmTorqueAndAngleMonitor_3")
                    LabelMoniCol.StartBlink()

                    'Zero処理（リクエスト３）
                    ioReq3()

                    'ポート開放
                    ReleasePortBusy(GL_System.Project(PIdx), GL_System.Project(PIdx).Spindle(curSIdx).SysPara.S_PRM_CODE_ADDRESS)
                    LabelMoniCol.PauseBlink()

                Case 4

                    ' The address is captured once so the hold is released on the same spindle,
                    ' even if the timer advances curSIdx as soon as ThreadReq becomes 41.
                    Dim portAddr4 = GL_System.Project(PIdx).Spindle(curSIdx).SysPara.S_PRM_CODE_ADDRESS

                    LabelMoniCol.PauseBlink()
                    'ポートBUSYチェック
                    CheckPortBusy(GL_System.Project(PIdx), portAddr4, "frmTorqueAndAngleMonitor_4")
                    LabelMoniCol.StartBlink()

                    ioReq4()

                    'ポート開放
                    ReleasePortBusy(GL_System.Project(PIdx), portAddr4)
                    LabelMoniCol.PauseBlink()

            End Select

            System.Threading.Thread.Sleep(30)

            System.Windows.Forms.Application.DoEvents()

        Loop

    End Sub

    ''' <summary>
    ''' Reads torque, angle and voltage of spindle curSIdx and copies them into the ThreadReq1Prm4
    ''' fields before signalling 41. A failed read, or a failed check value read on Handy2000,
    ''' stores the status in ThreadReq1Prm4 and signals -41. Results travel only through the shared
    ''' fields.
    ''' </summary>
    Private Function ioReq4() As Integer

        Dim mb4 As Hnr2K.mbTrqAndAng
        Dim sts As Integer

        'mbTrqAndAng を作成する。
        '引数：             mbHnr: mbHnr
        '                 slave: Modbusのスレーブアドレス
        mb4 = New Hnr2K.mbTrqAndAng(GL_System.Project(PIdx).Spindle(0).pMbHnr, 1)

        sts = mb4.ReadTrqAndAng(GL_System.Project(PIdx).Spindle(curSIdx).SysPara.S_PRM_CODE_ADDRESS)

        If sts <> 1 Then
            ThreadReq1Prm4 = sts
            ThreadReq = -41
        Else

            'CAL値取得
            If GL_System.Project(PIdx).ControllerType = Enum_ControllerType.Handy2000 Then
                sts = mb4.ReadCheckValue(GL_System.Project(PIdx).Spindle(curSIdx).SysPara.S_PRM_CODE_ADDRESS)
                If sts <> 1 Then
                    ThreadReq1Prm4 = sts
                    ThreadReq = -41
                    GoTo exitLine1
                Else
                    ThreadReqCalBase = mb4.CheckValue
                End If
            Else
                ' Controllers other than Handy2000 are not asked for a check value; a fixed base
                ' of 7000 is used instead.
                ThreadReqCalBase = 7000
            End If

            ThreadReq1Prm4_Vol = mb4.VolMon
            ThreadReq1Prm4_Trq = mb4.Torque
            ThreadReq1Prm4_Ang = mb4.Angle

            ThreadReq = 41
        End If

exitLine1:

    End Function

    ''' <summary>
    ''' Clears current angle and then peak torque on every spindle in order. It stops at the first
    ''' status other than 1, recording that spindle's index and status for the UI thread's PortError
    ''' report. ThreadReq was 3 on entry, so it is -31 only if a clear failed.
    ''' </summary>
    Private Function ioReq3() As Integer

        Dim I As Integer
        Dim Sts As Integer

        Dim mb3 As Hnr2K.mbClrCrrAngTrq

        For I = 0 To GL_System.Project(PIdx).SpindleCnt - 1

            'mbClrCrrAngTrq を作成する。
            '引数：             mbHnr: mbHnr
            '                 slave: Modbusのスレーブアドレス
            mb3 = New Hnr2K.mbClrCrrAngTrq(GL_System.Project(PIdx).Spindle(0).pMbHnr, 1)

            Sts = mb3.ClearCurrAng(GL_System.Project(PIdx).Spindle(I).SysPara.S_PRM_CODE_ADDRESS)
            If Sts <> 1 Then
                ThreadReq1Prm3_2 = Sts
                ThreadReq1Prm3_1 = I
                ThreadReq = -31
                Exit For
            End If

            Sts = mb3.ClearPeekTrq(GL_System.Project(PIdx).Spindle(I).SysPara.S_PRM_CODE_ADDRESS)
            If Sts <> 1 Then
                ThreadReq1Prm3_2 = Sts
                ThreadReq1Prm3_1 = I
                ThreadReq = -31
                Exit For
            End If
        Next
        If ThreadReq <> -31 Then
            ThreadReq = 31
        End If

    End Function

    ''' <summary>
    ''' Writes CAL off (ThreadReq1Prm2 = 0) or on (any other value) to each spindle. It stops at the
    ''' first failed write, saving that spindle's index and status and signalling -21. On success
    ''' ThreadReq1Prm1_2 records 1 only for ThreadReq1Prm2 = 1, which mode 1 later reads.
    ''' </summary>
    Private Function ioReq2() As Integer

        Dim I As Integer
        Dim Sts As Integer

        Dim mb2 As Hnr2K.mbCalControl

        For I = 0 To GL_System.Project(PIdx).SpindleCnt - 1

            'mbCalControl を作成する。
            '引数：             mbHnr: mbHnr
            '                 slave: Modbusのスレーブアドレス
            mb2 = New Hnr2K.mbCalControl(GL_System.Project(PIdx).Spindle(0).pMbHnr, 1)

            If ThreadReq1Prm2 = 0 Then

                'CAL OFF時
                Sts = mb2.WriteCalOff(GL_System.Project(PIdx).Spindle(I).SysPara.S_PRM_CODE_ADDRESS)
                If Sts <> 1 Then
                    ThreadReq1Prm2_2 = Sts
                    ThreadReq1Prm2_1 = I
                    ThreadReq = -21
                    Exit For
                End If

            Else

                'CAL ON時
                Sts = mb2.WriteCalOn(GL_System.Project(PIdx).Spindle(I).SysPara.S_PRM_CODE_ADDRESS)
                If Sts <> 1 Then
                    ThreadReq1Prm2_2 = Sts
                    ThreadReq1Prm2_1 = I
                    ThreadReq = -21
                    Exit For
                End If

            End If

        Next
        If ThreadReq <> -21 Then

            If ThreadReq1Prm2 = 1 Then
                ThreadReq1Prm1_2 = 1
            Else
                ThreadReq1Prm1_2 = 0
            End If

            ThreadReq = 21

        End If

    End Function
    ''' <summary>
    ''' Checks the fastening flag on each spindle, stopping at the first that reports -1 (fastening)
    ''' or any status other than 1. Fastening gives ThreadReq1Prm1_1 = 1 and all 1s give 0. Anything
    ''' else is stored in ThreadReq1Prm1 with -11 signalled. With no spindles, fastenExecFlag keeps
    ''' its start value 1, the normal case.
    ''' </summary>
    Private Function ioReq1() As Integer

        Dim mb As Hnr2K.mbStsCheck
        Dim Sts As Integer
        Dim I As Integer

        Dim fastenExecFlag As Integer = 1

        mb = New Hnr2K.mbStsCheck(GL_System.Project(PIdx).Spindle(0).pMbHnr, 1)


        For I = 0 To GL_System.Project(PIdx).SpindleCnt - 1

            Sts = mb.CheckFastenExecFlag(GL_System.Project(PIdx).Spindle(I).SysPara.S_PRM_CODE_ADDRESS, True)

            If Sts = -1 Then
                '締結中
                fastenExecFlag = -1
                Exit For
            ElseIf Sts <> 1 Then
                '異常系
                fastenExecFlag = Sts
                Exit For
            End If

        Next

        If fastenExecFlag = -1 Then
            '締結中
            ThreadReq1Prm1_1 = 1
        ElseIf fastenExecFlag = 1 Then
            '正常
            ThreadReq1Prm1_1 = 0
        Else
            '異常系
            ThreadReq1Prm1 = fastenExecFlag
            'エラー
            ThreadReq = -11
        End If


        If ThreadReq <> -11 Then
            ThreadReq = 11
        End If

    End Function


    ''' <summary>
    ''' Writes CAL on (sw 1) or off (sw 0) to every spindle under one port hold. On failure the
    ''' result is one more than the index where writing stopped; the caller treats any nonzero result as an error.
    ''' </summary>
    Private Function calSet(ByVal sw As Integer) As Integer

        Dim i As Integer
        Dim Sts As Integer

        ' Starts at 0 for success. A failure on the third spindle (i = 2) returns 3, so 0 never
        ' stands for a failure.
        calSet = 0

        LabelMoniCol.PauseBlink()
        'ポートBUSYチェック
        CheckPortBusy(GL_System.Project(PIdx), GL_System.Project(PIdx).Spindle(SIdx).SysPara.S_PRM_CODE_ADDRESS, "frmTorqueAndAngleMonitor_8")
        LabelMoniCol.StartBlink()

        Dim mb2 As Hnr2K.mbCalControl

        For i = 0 To GL_System.Project(PIdx).SpindleCnt - 1

            'mbCalControl を作成する。
            '引数：             mbHnr: mbHnr
            '                 slave: Modbusのスレーブアドレス
            mb2 = New Hnr2K.mbCalControl(GL_System.Project(PIdx).Spindle(0).pMbHnr, 1)

            If sw = 0 Then

                'CAL OFF時
                Sts = mb2.WriteCalOff(GL_System.Project(PIdx).Spindle(i).SysPara.S_PRM_CODE_ADDRESS)

                ' A -1 from WriteCalOff is not passed to PortError, but it still counts as a
                ' failure below, since only 1 is success.
                If Sts <> -1 Then
                    Sts = PortError(Sts, GL_System.Project(PIdx).Spindle(i).SysPara.S_PRM_CODE_ADDRESS, GL_System.Project(PIdx).Name)
                End If

                If Sts <> 1 Then
                    calSet = i + 1
                    Exit For
                End If

            Else

                'CAL ON時
                Sts = mb2.WriteCalOn(GL_System.Project(PIdx).Spindle(i).SysPara.S_PRM_CODE_ADDRESS)
                Sts = PortError(Sts, GL_System.Project(PIdx).Spindle(i).SysPara.S_PRM_CODE_ADDRESS, GL_System.Project(PIdx).Name)
                If Sts <> 1 Then
                    calSet = i + 1
                    Exit For
                End If

            End If

        Next

        'ポート開放
        ReleasePortBusy(GL_System.Project(PIdx), GL_System.Project(PIdx).Spindle(SIdx).SysPara.S_PRM_CODE_ADDRESS)
        LabelMoniCol.PauseBlink()

        ' calFlag and the button text are set from the outcome even after a failure, so only a
        ' fully successful CAL ON leaves calFlag true.
        calFlag = False
        If sw = 1 And calSet = 0 Then
            calFlag = True
            ButtonCAL.Text = "CAL OFF"
        Else
            ButtonCAL.Text = "CAL ON"
        End If

    End Function

    ''' <summary>
    ''' Clears current angle and peak torque on every spindle under one port hold keyed on spindle
    ''' SIdx, passing each status through PortError. Returns 0 on success or one more than the
    ''' failing spindle's index; for example, a failed peak clear on the first spindle returns 1.
    ''' </summary>
    Private Function zeroSet() As Integer

        Dim i As Integer
        Dim Sts As Integer

        Dim mb3 As Hnr2K.mbClrCrrAngTrq

        zeroSet = 0

        LabelMoniCol.PauseBlink()
        'ポートBUSYチェック
        CheckPortBusy(GL_System.Project(PIdx), GL_System.Project(PIdx).Spindle(SIdx).SysPara.S_PRM_CODE_ADDRESS, "frmTorqueAndAngleMonitor_9")
        LabelMoniCol.StartBlink()

        For i = 0 To GL_System.Project(PIdx).SpindleCnt - 1

            'mbClrCrrAngTrq を作成する。
            '引数：             mbHnr: mbHnr
            '                 slave: Modbusのスレーブアドレス
            mb3 = New Hnr2K.mbClrCrrAngTrq(GL_System.Project(PIdx).Spindle(0).pMbHnr, 1)

            Sts = mb3.ClearCurrAng(GL_System.Project(PIdx).Spindle(i).SysPara.S_PRM_CODE_ADDRESS)
            Sts = PortError(Sts, GL_System.Project(PIdx).Spindle(i).SysPara.S_PRM_CODE_ADDRESS, GL_System.Project(PIdx).Name)
            If Sts <> 1 Then
                zeroSet = i + 1
                Exit For
            End If

            Sts = mb3.ClearPeekTrq(GL_System.Project(PIdx).Spindle(i).SysPara.S_PRM_CODE_ADDRESS)
            Sts = PortError(Sts, GL_System.Project(PIdx).Spindle(i).SysPara.S_PRM_CODE_ADDRESS, GL_System.Project(PIdx).Name)
            If Sts <> 1 Then
                zeroSet = i + 1
                Exit For
            End If
        Next

        'ポート開放
        ReleasePortBusy(GL_System.Project(PIdx), GL_System.Project(PIdx).Spindle(SIdx).SysPara.S_PRM_CODE_ADDRESS)
        LabelMoniCol.PauseBlink()


    End Function

    ''' <summary>
    ''' Activates the form that hosts the grid whenever the grid gets focus.
    ''' </summary>
    Private Sub FpSpreadMoni_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles FpSpreadMoni.Enter

        FpSpreadMoni.FindForm.Activate()

    End Sub
End Class
