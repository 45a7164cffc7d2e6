' This form polls a trace arm's position, resolver and angle values over a project port and shows
' them in one spreadsheet row; it can also reset the arm's zero and reload its coordinate offsets.
' moniStart opens the port and starts Timer1. Timer1_Tick counts ticks until the configured
' interval has passed, sets ThreadReq to 1, and then waits for the ThreadProc loop to answer with
' 11 (data ready) or -11 (communication error). Both sides share ThreadReq, ThreadTimerMode,
' ThreadReq1Prm1 and TraceMonitorData. moniEnd only clears timerFlag; the tick that then finds no
' request pending closes the port and restores the buttons.
Imports Hnr2K

Public Class frmTraceMonitor

    ''' <summary>
    ''' PIdx indexes GL_System.Project and SIdx indexes that project's Spindle list; both are set
    ''' from outside before the form is used.
    ''' </summary>
    Public PIdx As Integer
    Public SIdx As Integer

#Region "変数領域"
    ''' <summary>
    ''' Stays True while monitoring is wanted; it is cleared by moniEnd, by a communication error or
    ''' by closing the form.
    ''' </summary>
    Private timerFlag As Boolean
    ''' <summary>
    ''' dataDisp writes to the sheet only while this is True.
    ''' </summary>
    Private loadFlag As Boolean = False
    ''' <summary>
    ''' Spindle index used for trace reads and error reports, separate from SIdx, which is used for
    ''' the form flag and the zero reset.
    ''' </summary>
    Private monitorCurSIdx As Integer
    ''' <summary>
    ''' Set to -1 to switch off the request cycle in Timer1_Tick; it equals SIdx only when threaded
    ''' mode is on and moniStart was called with SIdx.
    ''' </summary>
    Private StIdx As Integer
    Private _fm As clsFormOption

    Private ThreadP(1) As System.Threading.Thread
    Private ThreadInterval As Integer
    Private ThreadCount As Integer
    ''' <summary>
    ''' Handshake value: 0 means idle, 1 means a read is requested, 11 means the read is done and
    ''' -11 means it failed.
    ''' </summary>
    Private ThreadReq As Integer
    ''' <summary>
    ''' 0 means the timer is counting toward the next request; 1 means it is waiting for ThreadProc
    ''' to answer.
    ''' </summary>
    Private ThreadTimerMode As Integer
    ''' <summary>
    ''' Error code handed to PortError when ThreadReq becomes -11.
    ''' </summary>
    Private ThreadReq1Prm1 As Integer


    Private ThreadDebug As Integer = 1

    ''' <summary>
    ''' Raw integer sample; the angle fields hold tenths, which dataDisp divides by 10.
    ''' </summary>
    Private Structure STR_TRACE_MONITOR

        Dim PosX As Integer
        Dim PosY As Integer
        Dim PosZ As Integer
        Dim Resolver1 As Integer
        Dim Resolver2 As Integer
        Dim Resolver3 As Integer
        Dim Angle1 As Integer
        Dim Angle2 As Integer
        Dim Angle3 As Integer

        Public Sub Init()

            Me.PosX = 0
            Me.PosY = 0
            Me.PosZ = 0
            Me.Resolver1 = 0
            Me.Resolver2 = 0
            Me.Resolver3 = 0
            Me.Angle3 = 0
            Me.Angle1 = 0
            Me.Angle2 = 0
            Me.Angle3 = 0

        End Sub

    End Structure

    ''' <summary>
    ''' Latest complete sample; ThreadProc replaces it as a whole by assigning a filled local copy.
    ''' </summary>
    Private TraceMonitorData As STR_TRACE_MONITOR

#End Region

    Public Sub New()
        InitializeComponent()
        AddHandler Load, AddressOf frmTraceMonitor_Load
    End Sub

#Region "画像処理"

    ''' <summary>
    ''' データ表示処理
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub dataDisp()
        ' Fills row 0, columns 0 to 8; the angles use floating division, so a stored 1234 shows as
        ' 123.4.
        If loadFlag Then
            ' データ展開
            With FpSpread1_Sheet1.Models.Data
                .SetValue(0, 0, TraceMonitorData.Angle1 / 10)
                .SetValue(0, 1, TraceMonitorData.Angle2 / 10)
                .SetValue(0, 2, TraceMonitorData.Angle3 / 10)
                .SetValue(0, 3, TraceMonitorData.PosX)
                .SetValue(0, 4, TraceMonitorData.PosY)
                .SetValue(0, 5, TraceMonitorData.PosZ)
                .SetValue(0, 6, TraceMonitorData.Resolver1)
                .SetValue(0, 7, TraceMonitorData.Resolver2)
                .SetValue(0, 8, TraceMonitorData.Resolver3)
            End With
            LabelMoni.Text = gCommonMsgData(5)
        End If

    End Sub

    ''' <summary>
    ''' データクリア
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub dataClear()
        ' テーブルデータ初期化
        TraceMonitorData.Init()
    End Sub

    ''' <summary>
    ''' ボタン表表示コントロール
    ''' </summary>
    ''' <param name="sw"></param>
    ''' <remarks></remarks>
    Private Sub moniStsDisp(ByVal sw As Integer)

        ' 0 restores the idle state. Any other value locks Start and Cancel, and a disabled Cancel
        ' also makes FormClosing refuse the close.
        If sw = 0 Then
            LabelMoni.Text = ""
            LabelMoniCol.BackColor = SystemColors.Control

            ButtonSt.Enabled = True
            Cancel_Button.Enabled = True
        Else
            ButtonSt.Enabled = False
            Cancel_Button.Enabled = False
        End If

    End Sub

    ''' <summary>
    ''' モニタースタート
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub moniStart(ByVal Idx As Integer)
        Dim PortOpen As Boolean = False

        'ボタン表示コントロール
        moniStsDisp(1)
        'ポートオープン
        If ProjectPortOpen(GL_System.Project(PIdx), 0, True, False, False) Then
            PortOpen = True
        End If

        'ボタン表示コントロール
        ButtonEn.Enabled = True
        ButtonSetOffset.Enabled = True

        ' Lets the changed button states repaint before the blink and timer start.
        Application.DoEvents()
        If PortOpen Then
            'カラムブリンク開始
            LabelMoniCol.StartBlink()
            ' データクリア
            dataClear()
            ' モニタスタート
            timerFlag = True
            StIdx = -1
            If GL_ThreadSw = 1 And ThreadDebug = 1 Then
                If Idx = SIdx Then
                    StIdx = Idx
                    ' ThreadCount starts at the full interval value while the threshold is the
                    ' interval divided by 10, so the first request fires at once. With 500 the
                    ' threshold is 50, the count starts at 500, the first tick reaches 501 and
                    ' fires, and later requests come every 50 ticks.
                    ThreadInterval = GL_StartIni.MONI_TRACE_TIME
                    ThreadCount = GL_StartIni.MONI_TRACE_TIME
                    Timer1.Interval = 10
                    ThreadReq = 0
                    ThreadTimerMode = 0
                End If
            End If
            ' Started even when the request cycle is off; each tick then only reschedules until
            ' timerFlag clears.
            Timer1.Enabled = True
        Else
            moniStsDisp(0)
        End If

    End Sub

    ''' <summary>
    ''' モニター停止処理
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub moniEnd()

        ' Does not stop Timer1 itself; the next tick finishes the shutdown once no reply is
        ' pending.
        timerFlag = False

    End Sub

    Private Sub sheetPSet()
        Dim i As Integer

        i = 0
        ' Labels the corner and the single row header with the spindle's code address, and
        ' disables End and the offset button.
        FpSpread1_Sheet1.SheetCorner.Cells(0, 0).Text = "ID"
        FpSpread1_Sheet1.RowHeader.Cells(0, 0).Text = CStr(GL_System.Project(PIdx).Spindle(monitorCurSIdx).SysPara.S_PRM_CODE_ADDRESS)

        ButtonEn.Enabled = False
        ButtonSetOffset.Enabled = False

    End Sub

#End Region

#Region "イベント処理"


    Private Sub frmTraceMonitor_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed

        If GL_ThreadSw = 1 Then
            ' Aborts the polling thread and waits for it to end before the shared fields are
            ' touched below.
            ThreadP(0).Abort()
            ThreadP(0).Join()
        End If

        ' If the timer is still running, no later tick will close the port, so it is closed here.
        If timerFlag Then
            If Timer1.Enabled Then
                Timer1.Enabled = False
                timerFlag = False
                ProjectPortClose(GL_System.Project(PIdx), 0, True)
                LabelMoniCol.StopBlink()
                ButtonEn.Enabled = True
                ButtonSetOffset.Enabled = True
            Else
                timerFlag = False
            End If
        End If
        ' Clears the spindle's marker that this form is open.
        GL_System.Project(PIdx).Spindle(SIdx).frmTraceMonitor_Flag = False

    End Sub

    Private Sub frmTraceMonitor_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing

        Dim stackTrace As System.Diagnostics.StackTrace
        ' Reads the method name seven frames up the stack; when it is DefFrameProc and the form
        ' has a parent form, the handler returns without cancelling or saving the position.
        stackTrace = New System.Diagnostics.StackTrace(True)
        Dim str As String = stackTrace.GetFrame(7).GetMethod.Name

        If str = "DefFrameProc" Then
            If Me.ParentForm IsNot Nothing Then
                Exit Sub
            End If
        End If

        ' Closing is allowed only when Cancel is enabled, which means monitoring is not active, or
        ' when GL_CloseFlag is set.
        If Cancel_Button.Enabled Or GL_CloseFlag Then
        Else
            e.Cancel = True
        End If
        gFrmPosSize(Me, 1, 0, -1)

    End Sub

    Private Sub Cancel_Button_Click1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.Close()
    End Sub

    Private Sub ButtonSt_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonSt.Click

        ' Disables every button before DoEvents, so clicks made while the port opens cannot start
        ' a second run.
        ButtonSt.Enabled = False
        ButtonEn.Enabled = False
        ButtonSetOffset.Enabled = False
        Cancel_Button.Enabled = False

        Application.DoEvents()
        moniStart(SIdx)

    End Sub

    Private Sub ButtonEn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonEn.Click

        moniEnd()

    End Sub

    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        Dim stsR As Integer

        ' The timer is stopped for the length of the tick, so a slow tick cannot overlap the next;
        ' it is restarted at the end if still needed.
        Timer1.Enabled = False
        If StIdx = SIdx Then
            Select Case ThreadTimerMode
                Case 0
                    'トレースモニタリクエスト処理待ち
                    ThreadCount += 1
                    If ThreadCount >= ThreadInterval / Timer1.Interval Then
                        ThreadReq = 1
                        ThreadTimerMode = 1
                        ThreadCount = 0
                    End If
                Case 1
                    'トレースモニタリクエスト
                    If ThreadReq = -11 Then   '通信エラー
                        stsR = PortError(ThreadReq1Prm1, GL_System.Project(PIdx).Spindle(monitorCurSIdx).SysPara.S_PRM_CODE_ADDRESS, GL_System.Project(PIdx).Name)
                        timerFlag = False
                        ThreadTimerMode = 0
                    ElseIf ThreadReq = 11 Then 'トレースモニタリクエスト処理終了
                        'データ展開
                        dataDisp()
                        ' ThreadReq is left at 11, so ThreadProc stays idle until the next request
                        ' sets 1.
                        ThreadTimerMode = 0
                    End If
            End Select
        End If
        ' Keeps ticking while monitoring or while a reply is outstanding, so a read already in
        ' progress is not left behind.
        If timerFlag Or ThreadTimerMode <> 0 Then
            Timer1.Enabled = True
        Else
            'ポートクローズ
            ProjectPortClose(GL_System.Project(PIdx), 0, True)
            'カラムブリンク停止
            LabelMoniCol.StopBlink()
            ButtonEn.Enabled = False
            ButtonSetOffset.Enabled = False
            moniStsDisp(0)
        End If

    End Sub


#End Region

#Region "スレッド処理"

    Private Sub ThreadProc()
        Dim ArmPosData As mbTraceMonitor
        Dim wkMonitorData As STR_TRACE_MONITOR
        Dim stsR As Boolean

        ' Checks ThreadReq every 30 ms and acts only on the value 1.
        Do While True
            Select Case ThreadReq
                Case 1
                    'データフィッシュ用内部メモリ読込
                    ArmPosData = New mbTraceMonitor(GL_System.Project(PIdx).Spindle(monitorCurSIdx).pMbHnr, 1)      '//[V70]
                    LabelMoniCol.PauseBlink()
                    ' Claims the port under a form-specific name, such as frmTraceMonitor03 for
                    ' SIdx 3, and releases it right after the read.
                    CheckPortBusy(GL_System.Project(PIdx), 0, "frmTraceMonitor" & SIdx.ToString("00"))
                    LabelMoniCol.StartBlink()
                    stsR = ArmPosData.ReadTraceInfo(GL_System.Project(PIdx).Spindle(monitorCurSIdx).SysPara.S_PRM_CODE_ADDRESS)
                    ReleasePortBusy(GL_System.Project(PIdx), 0)
                    LabelMoniCol.PauseBlink()
                    ' A failed read reports error code 0 through ThreadReq1Prm1 and skips the data
                    ' copy.
                    If stsR = False Then
                        ThreadReq1Prm1 = 0
                        ThreadReq = -11
                        Exit Select
                    End If
                    ' 配列にセット
                    wkMonitorData.Init()
                    wkMonitorData.PosX = ArmPosData.PosX
                    wkMonitorData.PosY = ArmPosData.PosY
                    wkMonitorData.PosZ = ArmPosData.PosZ
                    wkMonitorData.Resolver1 = ArmPosData.J1NowData
                    wkMonitorData.Resolver2 = ArmPosData.J2NowData
                    wkMonitorData.Resolver3 = ArmPosData.J3NowData
                    wkMonitorData.Angle1 = ArmPosData.J1NowAngData
                    wkMonitorData.Angle2 = ArmPosData.J2NowAngData
                    wkMonitorData.Angle3 = ArmPosData.J3NowAngData
                    ' The sample is copied in as a whole before ThreadReq becomes 11, so the timer
                    ' reads it only once it is complete.
                    TraceMonitorData = wkMonitorData
                    ThreadReq = 11

            End Select

            Threading.Thread.Sleep(30)
            Application.DoEvents()
        Loop

    End Sub
#End Region

    Private Sub ButtonSetOffset_Click(sender As Object, e As EventArgs) Handles ButtonSetOffset.Click
        Dim ArmPosData As mbTraceArmSysInfo
        Dim stsR As Boolean
        Dim sts As Integer
        Dim Cnt As Integer

        ' Continues only if the user answers Yes to message 172.
        If gMsgOut(172, "") <> vbYes Then
            Exit Sub
        End If

        If ProjectPortOpen(GL_System.Project(PIdx), 0, True, False, False) Then
          ' The outer Finally closes the port on every exit, including each early Exit Sub below.
          Try

            Application.DoEvents()

            ' Uses Spindle(0)'s pMbHnr but the code address of spindle SIdx.
            ArmPosData = New mbTraceArmSysInfo(GL_System.Project(PIdx).Spindle(0).pMbHnr, 1)      '//[V70]
            LabelMoniCol.PauseBlink()
            CheckPortBusy(GL_System.Project(PIdx), 0, "frmTraceMonitor" & SIdx.ToString("00"))
            LabelMoniCol.PauseBlink()
            sts = ArmPosData.SetTraceArmZeroReset(GL_System.Project(PIdx).Spindle(SIdx).SysPara.S_PRM_CODE_ADDRESS)
            ReleasePortBusy(GL_System.Project(PIdx), 0)
            LabelMoniCol.PauseBlink()
            sts = PortError(sts, GL_System.Project(PIdx).Spindle(SIdx).SysPara.S_PRM_CODE_ADDRESS, GL_System.Project(PIdx).Name)
            ' Only a PortError result of 1 lets the offset reload go ahead.
            If sts <> 1 Then
                Exit Sub
            End If

            ArmPosData = New mbTraceArmSysInfo(GL_System.Project(PIdx).Spindle(0).pMbHnr, 1)      '//[V70]
            stsR = False
            ' Makes up to six read attempts and stops at the first nonzero result; exceptions are
            ' swallowed, and the port busy mark is released after each attempt.
            For Cnt = 0 To 5
                Try
                    LabelMoniCol.PauseBlink()
                    CheckPortBusy(GL_System.Project(PIdx), 0, "frmTraceMonitor" & SIdx.ToString("00"))
                    LabelMoniCol.PauseBlink()
                    Dim result As Integer = ArmPosData.ReadTraceArmSysInfo(GL_System.Project(PIdx).Spindle(SIdx).SysPara.S_PRM_CODE_ADDRESS)
                    LabelMoniCol.PauseBlink()
                    If result <> 0 Then
                        stsR = True
                        Exit For
                    End If
                Catch ex As Exception

                Finally
                    ReleasePortBusy(GL_System.Project(PIdx), 0)
                End Try
            Next
            If stsR = False Then
                Exit Sub
            End If

            ' Copies the offsets read back into the spindle's stored TraceArmSysInfo.
            GL_System.Project(PIdx).Spindle(SIdx).TraceArmSysInfo.TCU_COORDINATE_OFFSET_DATA_X = ArmPosData.Item.TcuCoordOffsetX
            GL_System.Project(PIdx).Spindle(SIdx).TraceArmSysInfo.TCU_COORDINATE_OFFSET_DATA_Y = ArmPosData.Item.TcuCoordOffsetY
            GL_System.Project(PIdx).Spindle(SIdx).TraceArmSysInfo.TCU_COORDINATE_OFFSET_DATA_Z = ArmPosData.Item.TcuCoordOffsetZ

            LabelMoniCol.StopBlink()

          Finally
            ProjectPortClose(GL_System.Project(PIdx), 0, True)
          End Try
        End If

    End Sub

    Private Sub FpSpread1_Enter(sender As Object, e As EventArgs) Handles FpSpread1.Enter
        ' Activates the form that holds the grid whenever the grid gets focus.
        FpSpread1.FindForm.Activate()
    End Sub

End Class
