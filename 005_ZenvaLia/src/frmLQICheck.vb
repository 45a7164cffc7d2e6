' Runs an LQI check on one spindle of a project, using a grid of channels and five combo settings,
' and also monitors live channel and LQI values. A check runs through frmProgress in up to three
' steps. LqiCheckBody uploads the settings, starts the check and polls progress. StopLqiCheck runs
' only after a cancel. DispLqiCheckResult reads the results into the grid. Monitoring is a
' handshake through ThreadReq between Timer1 on the UI thread and ThreadProc on a worker thread,
' and Timer2 copies the worker's values onto labels. Each hardware access is bracketed by
' CheckPortBusy and ReleasePortBusy, and the project port is opened before a check or a monitor
' and closed after it.
Imports System.IO
Imports System.Text
Imports Hnr2K

''' <summary>
''' Each hardware call addresses the project by PIdx and the spindle by its slave address through
''' SIdx, while the mbHnr2K connection is always taken from spindle 0 of the project.
''' </summary>
Public Class frmLQICheck

#Region "Variable"
    ''' <summary>親プロジェクトのインデックス</summary>
    Public PIdx As Integer
    ''' <summary>親スピンドルのインデックス</summary>
    Public SIdx As Integer
    ''' <summary>
    ''' Grid column order; the values 0 to 5 match the literal column numbers used with SetValue, so
    ''' Check is 1 and TxPer through LQIdBm are 2 to 5.
    ''' </summary>
    Private Enum enmSheetCol
        Ch
        Check
        TxPer
        RxPer
        LQI
        LQIdBm
    End Enum
    ''' <summary>
    ''' Poll interval in milliseconds, used by both the progress loop in LqiCheckBody and the status
    ''' wait in DispLqiCheckResult.
    ''' </summary>
    Private Const INTERVAL_TIME As Integer = 200
#Region "タイマー関連"
    ''' <summary>タイマーの可否フラグ</summary>
    Private timerFlag As Boolean
#End Region

    ''' <summary>設定関連読込済み(同形式が所在)フラグ</summary>
    Private loadFlag As Boolean = False
#Region "リソース関連"
    ''' <summary>データシートの定義</summary>
    Private spdDataModelSheet As FarPoint.Win.Spread.Model.DefaultSheetDataModel
#End Region
#Region "hnr2k.dll変数関連"
    ''' <summary>同時実行可能最大チャンネル数</summary>
    Private _ExecChannelCnt As Integer
#End Region
    ''' <summary>PayLoad設定用ワーク変数</summary>
    Private _PayLoad As Integer
    ''' <summary>TICK設定用ワーク変数</summary>
    Private _Tick As Integer
    ''' <summary>COUNT設定用ワーク変数</summary>
    Private _Count As Integer
    ''' <summary>RETRY設定用ワーク変数</summary>
    Private _Retry As Integer
    ''' <summary>APPACK設定用ワーク変数</summary>
    Private _Appack As String
    ''' <summary>ステータスヘッダ</summary>
    Private hd() As String
#End Region

#Region "Common Definition"
    ''' <summary>スレッド用定義</summary>
    Dim ThreadP(1) As System.Threading.Thread
    ''' <summary>
    ''' Monitor cadence: with Timer1 at 10 ms, a request is issued once ThreadCount reaches
    ''' ThreadInterval / 10, so 180 means 18 ticks, about 180 ms.
    ''' </summary>
    Dim ThreadInterval As Integer
    Dim ThreadCount As Integer
    ''' <summary>
    ''' Handshake with ThreadProc: Timer1_Tick sets 1 to ask for a read, the worker answers 11 on
    ''' success or -11 on failure, and the value stays there until the next request.
    ''' </summary>
    Dim ThreadReq As Integer
    ''' <summary>
    ''' 0 while counting ticks toward the next request, 1 while waiting for the worker's answer.
    ''' </summary>
    Dim ThreadTimerMode As Integer
    ''' <summary>
    ''' Error code handed to PortError when the worker reports -11; ThreadProc sets it to 0.
    ''' </summary>
    Dim ThreadReq1Prm1 As Integer
    ''' <summary>
    ''' Together with GL_ThreadSw = 1, this enables the worker-thread monitor and its abort in
    ''' FormClosed.
    ''' </summary>
    Dim ThreadDebug As Integer = 1
#End Region
#Region "データ"
    ''' <summary>
    ''' Spindle whose address the worker reads next; Timer1_Tick advances it cyclically after each
    ''' successful read.
    ''' </summary>
    Private monitorCurSIdx As Integer
    ''' <summary>
    ''' Set to 0 only on spindle 0's form when the threaded monitor is on. Timer1_Tick acts only
    ''' when it equals SIdx, so the forms of other spindles keep ticking but issue no requests.
    ''' </summary>
    Private StIdx As Integer
    Private _fm As clsFormOption
    ''' <summary>
    ''' Holds the channel bitmap and combo indexes; the combo handlers write into it and UploadData
    ''' sends it to the device.
    ''' </summary>
    Private _LQICheckData As clsHNR2KDataCordless.LQICheckData
    ''' <summary>
    ''' Written by ThreadProc on the worker thread and read on the UI thread by dataDisp from
    ''' Timer2.
    ''' </summary>
    Private usedChannle As Integer, lqi As String, lqidbm As String

#End Region

    Public Sub New()
        InitializeComponent()
        AddHandler Me.Load, AddressOf frmLqiCheck_Load
    End Sub

#Region "イベント"
    ''' <summary>本フォームを閉じる</summary>
    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' 本画面が戻る時は、親スピンドルのフォーム起動フラグをFalseにする処理を行う
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub frmLQICheck_FormClosed(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed

        ' Aborts and joins the monitor worker first, so it no longer touches the port or these
        ' fields while the form shuts down.
        If (GL_ThreadSw = 1 And ThreadDebug = 1) Then
            ThreadP(0).Abort()          'スレッド強制終了
            ThreadP(0).Join()
        End If

        If Not (timerFlag) Then
            'モニタしていない状態であればスルー
        Else
            ' The port is closed here only when Timer1 is still running, because Timer1_Tick
            ' closes the port itself whenever it stops re-arming.
            If (Timer1.Enabled = False) Then
                'タイマー停止中であればフラグのみ解除する
                timerFlag = False
            Else
                Timer1.Enabled = False
                timerFlag = False
                ProjectPortClose(GL_System.Project(PIdx), 0, True)
                LabelMoniCol.StopBlink()
            End If
        End If

        'LQIチェックフォーム未起動状態に戻す
        GL_System.Project(PIdx).Spindle(SIdx).frmLQICheck_Flag = False

    End Sub
#End Region

#Region "ユーザ・ファンクション"
    ''' <summary>LQI CHECK実行処理</summary>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub btnStart_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnStart.Click

        Dim funcName As String = ""
        Dim cnt As Integer
        Dim checbox As Integer
        _ExecChannelCnt = 0

        ' Walks the rows from last to first and prepends each digit, so character i of the string
        ' belongs to row i. With rows 0 and 2 of three checked, the string is "101" and
        ' _ExecChannelCnt is 2.
        For cnt = spdDataModelSheet.RowCount - 1 To 0 Step -1
            checbox = IIf(spdDataModelSheet.GetValue(cnt, enmSheetCol.Check), 1, 0)
            funcName = checbox.ToString + funcName
            If checbox = 1 Then
                _ExecChannelCnt = _ExecChannelCnt + 1
            End If
        Next
        ' Index -1 on the default property takes the whole bitmap string; SetLqiSettings reads it
        ' back one row at a time, treating "1" as checked.
        _LQICheckData(-1) = funcName

        ' A rejected bitmap ends here with message 196, before any port is opened.
        If Not _LQICheckData.CheckChannelBitmap Then
            gMsgOut(196, "")
            Exit Sub
        End If

        ' The form stays disabled for the whole run; each exit path after this line enables it
        ' again.
        Me.Enabled = False
        Application.DoEvents()

        '通信開始宣言
        If Not ProjectPortOpen(GL_System.Project(PIdx), 0, True, False, False) Then
            Me.Enabled = True
            Exit Sub
        End If

        Dim doItClass As New mbStsCheck(GL_System.Project(PIdx).Spindle(0).pMbHnr, 1)
        Dim status As Boolean
        status = True
        ' A nonzero wireless status asks the user whether to continue; any answer but Yes closes
        ' the port and abandons the run.
        If doItClass.CheckWirelessCommStatus(GL_System.Project(PIdx).Spindle(SIdx).SysPara.S_PRM_CODE_ADDRESS) <> 0 Then
            If (gMsgOut(207, "") <> MsgBoxResult.Yes) Then
                Me.Enabled = True
                ProjectPortClose(GL_System.Project(PIdx), 0, True)
                Exit Sub
            End If
        End If

        ' The grid is cleared only after the port is open and the user has agreed to go on.
        dataClear()

        ' Estimated run time handed to the progress form as RemainTime: for 3 channels, CountData
        ' 100 and TickData 50, it is 3 * 5000 / 1000 = 15. The result is rounded to Integer.
        Dim tMax As Integer = (_ExecChannelCnt * (_LQICheckData.CountData * _LQICheckData.TickData)) / 1000


        Application.DoEvents()

        Dim retStatus As Boolean = True

        Dim stateFrmProgress As New frmProgress
        ' Show with True runs LqiCheckBody and allows a cancel; afterwards the indexer (0) holds
        ' that function's Boolean result and is compared with False to detect failure.
        stateFrmProgress.UserFunc = {AddressOf LqiCheckBody}
        stateFrmProgress.Message() = hd(0)
        stateFrmProgress.Value = 0
        stateFrmProgress.Maximun = 100
        stateFrmProgress.Minimum = 0
        stateFrmProgress.RemainTime = tMax
        stateFrmProgress.Show(Me.MdiParent, True)
        stateFrmProgress.RemainTime = 0
        ' After a cancel, StopLqiCheck runs with a marquee bar. If it succeeds, retStatus stays
        ' True and the results are still read and shown below.
        If stateFrmProgress.IsCanceled Then
            stateFrmProgress.UserFunc = {AddressOf StopLqiCheck}
            stateFrmProgress.Message() = hd(1)
            stateFrmProgress.Style = ProgressBarStyle.Marquee
            stateFrmProgress.Show(Me.MdiParent, False)
            If stateFrmProgress(0).Equals(False) Then
                retStatus = False
            End If
        ElseIf stateFrmProgress(0).Equals(False) Then
            retStatus = False
        End If

        ' The combo texts are copied into the work variables only after the results load, so the
        ' saved file records the settings of the last successful run rather than the current combo
        ' selection.
        If retStatus = True Then
            stateFrmProgress.UserFunc = {AddressOf DispLqiCheckResult}
            stateFrmProgress.Message() = hd(2)
            stateFrmProgress.Style = ProgressBarStyle.Marquee
            stateFrmProgress.Show(Me.MdiParent, False)
            If stateFrmProgress(0).Equals(True) Then
                _PayLoad = cmbPayLoad.Text
                _Tick = cmbTick.Text
                _Count = cmbCount.Text
                _Retry = cmbRetry.Text
                _Appack = cmbAppack.Text
            Else
                retStatus = False
            End If
        End If

        '通信終了宣言
        ProjectPortClose(GL_System.Project(PIdx), 0, True)

        If Not (retStatus) Then
            ''LQICHECK コマンドの実行に失敗...
            Dim msg As String = String.Format(gCommonMsgData(12), (GL_System.Project(PIdx).Name & "-SPD:" & GL_System.Project(PIdx).Spindle(SIdx).SysPara.S_PRM_CODE_ADDRESS.ToString))
            gMsgOut(8, msg)
        End If

        ' Resetting StIdx to -1 keeps Timer1_Tick idle for this form until monitoring is started
        ' again.
        StIdx = -1

        Application.DoEvents()

        '操作ボタンの有効化
        Me.Enabled = True

    End Sub

    Private Sub btnFileSave_Click(sender As Object, e As EventArgs) Handles btnFileSave.Click
        Dim fnm As String
        Dim writeData As String


        ' 表示初期化時の確認
        If (IsNothing(spdDataModelSheet.GetValue(0, 4))) Then
            Call gMsgOut(38, "")
            Exit Sub
        End If

        fnm = Path.GetDirectoryName(GL_System.Project(PIdx).iniFile.FILE_DATALQIRESULT)
        ' Makes sure the folder ends with a separator before the file pattern is appended.
        If Strings.Right(fnm, 1) <> "\" Then
            fnm = fnm & "\"
        End If
        writeData = fnm + "*INIT*.*"
        ' writeData goes in as the folder plus "*INIT*.*" and is then written to and stored as the
        ' save path. The default name carries a yyyy-MM-dd-HHmmss timestamp.
        If SaveFileNameSelect(Me, gCommonMsgData(31), writeData, "EH2_LQICheck_" + Now.ToString("yyyy-MM-dd-HHmmss")) = DialogResult.OK Then
            ' Storing the path in the project's ini data makes the next save on this project open
            ' in the same folder.
            GL_System.Project(PIdx).iniFile.FILE_DATALQIRESULT = writeData
            fileWriteLqiResult(writeData)
            GL_StartIni.FILE_DATALQIRESULT = GL_System.Project(PIdx).iniFile.FILE_DATALQIRESULT
        End If

    End Sub


    ''' <summary>計測データをファイルに書き出す</summary>
    ''' <returns>成否(True)正常にファイルに書き出せた(False)書き込み用のファイルオープンに失敗 </returns>
    ''' <remarks></remarks>
    Private Function fileWriteLqiResult(ByVal fnm As String) As Boolean
        Dim retBoolean As Boolean
        Dim rowCnt As Integer
        Dim colCnt As Integer
        retBoolean = True
        Dim writer As StreamWriter
        Try
            ' Opens with append False, so an existing file is overwritten, using the system
            ' default ANSI code page. A failed open shows message 36 and returns False, which is
            ' the only False return.
            writer = New StreamWriter(fnm, False, Encoding.Default)
        Catch ex As Exception
            gMsgOut(36, "")            '書き込み用のファイルオープンに失敗
            Return False
        End Try
        '共通フォーマットヘッダを書き込む
        writer.Write("EH2_LQICheck_" & ControlChars.CrLf)
        writer.Write(String.Format("{0:00}.{1:00}.{2:00}", CONST_MAJOR, CONST_MINOR, CONST_BUILD) & ControlChars.CrLf)

        'データビルド
        Dim wrtLine As String = ""
        wrtLine = lblPayLoad.Text & "," & _PayLoad
        writer.Write(wrtLine & ControlChars.CrLf)
        wrtLine = lblTick.Text & "," & _Tick
        writer.Write(wrtLine & ControlChars.CrLf)
        wrtLine = lblCount.Text & "," & _Count
        writer.Write(wrtLine & ControlChars.CrLf)
        wrtLine = lblRetry.Text & "," & _Retry
        writer.Write(wrtLine & ControlChars.CrLf)
        wrtLine = lblAppack.Text & "," & _Appack
        writer.Write(wrtLine & ControlChars.CrLf)

        ' Cell text is read from the Spread sheet, so values are written as they are displayed.
        With FpSpread_Sheet1
            'カラムヘッダーをバッファにセット
            wrtLine = ""
            For colCnt = 0 To .ColumnCount - 1
                wrtLine = wrtLine & .ColumnHeader.Cells(0, colCnt).Text & ","
            Next
            writer.Write(wrtLine & ControlChars.CrLf)    '1行書く
            'データ行
            For rowCnt = 0 To .RowCount - 1
                'データをバッファにセット
                wrtLine = ""
                For colCnt = 0 To .ColumnCount - 1
                    wrtLine = wrtLine & .Cells(rowCnt, colCnt).Text & ","
                Next
                writer.Write(wrtLine & ControlChars.CrLf)    '1行書く
            Next
        End With

        writer.Close()

        Return retBoolean
    End Function

    ''' <summary>モニタ開始イベント</summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub btnStartMoni_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnStartMoni.Click

        Dim blnPortOpenFlag As Boolean = False
        moniStsDisp(1)
        ' moniStsDisp(1) disables Start, Monitor and Close until Timer1_Tick stops; Stop is held
        ' off only while the port is being opened.
        Me.btnStopMoni.Enabled = False              '通信中はモニタ中断禁止

        Application.DoEvents()

        '通信開始宣言
        If ProjectPortOpen(GL_System.Project(Me.PIdx), 0, True, False, False) Then
            blnPortOpenFlag = True
        End If
        Me.btnStopMoni.Enabled = True                '通信関数が戻った時点でモニタ中断許可
        Application.DoEvents()

        ' If the port failed to open, moniStsDisp(0) restores the buttons and no timer is started.
        If blnPortOpenFlag = True Then
            LabelMoniCol.StartBlink()
            dataClear()
            timerFlag = True
            StIdx = -1

            'モニタ開始点を予約
            If (GL_ThreadSw = 1 And ThreadDebug = 1 And 0 = SIdx) Then
                StIdx = 0
                ThreadInterval = 180
                ThreadCount = 180
                Timer1.Interval = 10
                ThreadReq = 0
                ThreadTimerMode = 0
            End If

            ' Timer1 runs on every spindle's form while timerFlag is True, even when StIdx keeps
            ' it from issuing requests.
            Timer1.Enabled = True
        Else
            moniStsDisp(0)
        End If

    End Sub

    ''' <summary>モニタ終了イベント</summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub btnStopMoni_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnStopMoni.Click

        ' Only clears the flag. Timer1_Tick notices it, waits out any pending worker request, then
        ' closes the port and restores the buttons.
        timerFlag = False

    End Sub


    ''' <summary>
    ''' Runs on the UI thread. It shows the worker's latest values, then closes this form as soon as
    ''' any other spindle of a multi-spindle project has frmLQICheck_Flag False, the state
    ''' FormClosed leaves behind. The timer is re-armed only if the form stays open.
    ''' </summary>
    Private Sub Timer2_Tick(sender As Object, e As EventArgs) Handles Timer2.Tick
        Timer2.Enabled = False

        dataDisp()

        If GL_System.Project(PIdx).SpindleCnt > 1 Then
            Dim j As Integer
            For j = 0 To GL_System.Project(PIdx).SpindleCnt - 1
                If Not GL_System.Project(PIdx).Spindle(j).frmLQICheck_Flag And (j <> SIdx) Then
                    Me.Close()
                    Exit Sub
                End If
            Next
        End If

        Timer2.Enabled = True
    End Sub

    ''' <summary>最終結果のディスプレイへの表示</summary>
    ''' <param name="hnrLqiCheck">最終的なLQI計測結果を保持しているオブジェクト</param>
    ''' <remarks></remarks>
    Private Sub ResultDisp(ByVal hnrLqiCheck As mbLQICheck)

        'ディスプレイ表示
        Dim iCnt As Integer
        ' Grid rows 0 to 14 take result entries 11 to 25, so row 0 shows entry 11 and row 14 shows
        ' entry 25. Columns 2 to 5 are TxPer, RxPer, LQI and LQIdBm.
        For iCnt = 0 To 14
            spdDataModelSheet.SetValue(iCnt, 2, hnrLqiCheck.LqiCheckResult(iCnt + 11).strTxPer)
            spdDataModelSheet.SetValue(iCnt, 3, hnrLqiCheck.LqiCheckResult(iCnt + 11).strRxPer)
            spdDataModelSheet.SetValue(iCnt, 4, hnrLqiCheck.LqiCheckResult(iCnt + 11).strLqiSts)
            spdDataModelSheet.SetValue(iCnt, 5, hnrLqiCheck.LqiCheckResult(iCnt + 11).strLqiStsdBm)
        Next
    End Sub

#End Region

#Region "画面ファンクション"
    ''' <summary>バックグラウンドスレッド起動後のLQIチェック本体処理</summary>
    ''' <returns>コマンドを実行した時の成否(True)操作に成功した(False)操作に失敗した</returns>
    Public Function LqiCheckBody(ByRef progress As frmProgress, ByRef paramObj As Object) As Boolean
        Dim retStatus As Boolean = False
        '通信ロックが可能になるまで待機
        CheckPortBusy(GL_System.Project(PIdx), 0, "frmLqiCheck" + SIdx.ToString("00"))

        '画面定義をHN-R2Kに反映させる
        If Not (GetLqiSettingsAndUpload(GL_System.Project(PIdx).Spindle(0).pMbHnr)) Then
            'パラメータの読込み,書込みが出来なかった時の処理
            ReleasePortBusy(GL_System.Project(PIdx), 0)
            Return False
        End If
        Dim slvAdr As Integer = GL_System.Project(PIdx).Spindle(Me.SIdx).SysPara.S_PRM_CODE_ADDRESS
        Dim doitHnr As New mbLQICheck(GL_System.Project(PIdx).Spindle(0).pMbHnr, 1)
        ' StartLqiCheck must return 1; any other value releases the lock and fails the step.
        If (doitHnr.StartLqiCheck(slvAdr) <> 1) Then
            'パラメータの読込み,書込みが出来なかった時の処理
            ReleasePortBusy(GL_System.Project(PIdx), 0)
            Return False
        End If
        ' The lock is released between polls, so other users of the port can run while the device
        ' works.
        ReleasePortBusy(GL_System.Project(PIdx), 0)
        Dim cnt As Integer = 0
        ' These are per-channel shares of the bar and of the time estimate: with Maximum 100 and 3
        ' channels, tPerUnit is 33, and with RemainTime 15, tPerUnitTime is 5.
        Dim tPerUnit As Integer = progress.Maximun / _ExecChannelCnt
        Dim tPerUnitTime As Integer
        Dim tRemain As Integer = progress.RemainTime
        tPerUnitTime = progress.RemainTime / _ExecChannelCnt
        Dim nowTRemain As Integer
        Dim nowPerUnit As Integer
        Dim commandStatus As Integer

        While 1
            '通信ロックが可能になるまで待機
            CheckPortBusy(GL_System.Project(PIdx), 0, "frmLqiCheck" + SIdx.ToString("01"))
            ' While coil 32793 reads 1 the loop continues; any other value ends it, and only 0
            ' counts as success below.
            commandStatus = GL_System.Project(PIdx).Spindle(0).pMbHnr.ReadCoilSingle(slvAdr, 32793)
            If Not (commandStatus = 1) Then
                ReleasePortBusy(GL_System.Project(PIdx), 0)
                Exit While
            End If
            doitHnr.ReadProgressRate(slvAdr)
            If (doitHnr.LqiExeChannel > 0) Then
                progress.Message = hd(0) & ControlChars.CrLf & hd(3) & doitHnr.LqiExeChannel.ToString
                ' When the device moves to a new channel, the completed-channel offsets grow by
                ' one share; the first channel seen only records cnt. Example: on the second
                ' channel at 40 percent, Value is 33 + 13 = 46 and RemainTime is 15 - 5 - 2 = 8.
                If (cnt <> doitHnr.LqiExeChannel) Then
                    If (cnt <> 0) Then
                        nowPerUnit = nowPerUnit + tPerUnit
                        nowTRemain = nowTRemain + tPerUnitTime
                    End If
                    cnt = doitHnr.LqiExeChannel
                End If
                progress.RemainTime = tRemain - nowTRemain - CInt(tPerUnitTime * doitHnr.LqiProgress / 100)
                progress.Value = nowPerUnit + CInt(tPerUnit * doitHnr.LqiProgress / 100)
            End If
            ReleasePortBusy(GL_System.Project(PIdx), 0)
            ' Sleeps one interval between polls and pumps messages so the progress form stays
            ' responsive.
            System.Threading.Thread.Sleep(INTERVAL_TIME)
            System.Windows.Forms.Application.DoEvents()
        End While

        ' A final coil value other than 0 leaves retStatus False.
        If (commandStatus = 0) Then
            progress.Value = progress.Maximun
            Application.DoEvents()
            retStatus = True
        End If
        Return retStatus
    End Function

    ''' <summary>バックグラウンドスレッドから強制終了時、LQICheck Stop処理</summary>
    ''' <returns>コマンドを実行した時の成否(True)操作に成功した(False)操作に失敗した</returns>
    Public Function StopLqiCheck(ByRef progress As frmProgress, ByRef paramObj As Object) As Boolean

        '通信ロックが可能になるまで待機
        CheckPortBusy(GL_System.Project(PIdx), 0, "frmLqiCheck" + SIdx.ToString("02"))

        ' The lock is held across both the stop command and the wait for coil 32793 to clear, so
        ' no other port user interleaves.
        Dim slvAdr As Integer = GL_System.Project(PIdx).Spindle(Me.SIdx).SysPara.S_PRM_CODE_ADDRESS
        Dim doitHnr As New mbLQICheck(GL_System.Project(PIdx).Spindle(0).pMbHnr, 1)
        If (doitHnr.StopLqiCheck(slvAdr) <> 1) Then
            'パラメータの読込み,書込みが出来なかった時の処理
            ReleasePortBusy(GL_System.Project(PIdx), 0)
            Return False
        End If
        ' WaitCoilFlagOff must also return 1; otherwise the step fails and the lock is released.
        If (doitHnr.WaitCoilFlagOff(slvAdr, 32793) <> 1) Then
            ReleasePortBusy(GL_System.Project(PIdx), 0)
            Return False
        End If
        ReleasePortBusy(GL_System.Project(PIdx), 0)
        Return True

    End Function

    ''' <summary>バックグラウンドスレッドにてLQICHECKの結果データのロード及びディスプレイへの表示</summary>
    ''' <returns>ロード成否(True)ロードに成功した(False)ロードに失敗した</returns>
    ''' <remarks></remarks>
    Public Function DispLqiCheckResult(ByRef progress As frmProgress, ByRef paramObj As Object) As Boolean

        '通信ロックが可能になるまで待機
        CheckPortBusy(GL_System.Project(PIdx), 0, "frmLqiCheck" + SIdx.ToString("03"))

        Dim slvAdr As Integer = GL_System.Project(PIdx).Spindle(Me.SIdx).SysPara.S_PRM_CODE_ADDRESS
        Dim doitHnr As New mbLQICheck(GL_System.Project(PIdx).Spindle(0).pMbHnr, 1)

        ' The result read happens first, and its success alone decides the return value.
        Dim stsFlag As Boolean = doitHnr.ReadLqiCheckResult(slvAdr)
        Dim retryCnt As Integer = 3000         'HN-R2K内部で情報を作成するため、オペレーション・コマンドからチェック可能になるまで最大３秒必要
        ' Then waits for the wireless status to return to 0. retryCnt drops by 200 per poll, so
        ' the wait gives up after 15 sleeps (3000 ms) whether or not the status has cleared.
        While (doitHnr.CheckWirelessCommStatus(GL_System.Project(PIdx).Spindle(Me.SIdx).SysPara.S_PRM_CODE_ADDRESS) <> 0)
            retryCnt = retryCnt - INTERVAL_TIME
            System.Threading.Thread.Sleep(INTERVAL_TIME)
            If (retryCnt <= 0) Then Exit While
        End While
        ' The grid is filled only when the result read succeeded; the wait above runs either way.
        If stsFlag Then
            'ディスプレイへ表示
            Call ResultDisp(doitHnr)
        End If
        ReleasePortBusy(GL_System.Project(PIdx), 0)
        Return stsFlag

    End Function

#End Region

#Region "Private Functions"
    ''' <summary>LQICHECK表示データのクリア</summary>
    Private Sub dataClear()
        ' Clear(row, column, rowCount, columnCount) starting at column 2 over ColumnCount - 2
        ' columns erases every result column and keeps Ch and Check; with 6 columns it clears
        ' columns 2 to 5.
        spdDataModelSheet.Clear(0, 2, spdDataModelSheet.RowCount, spdDataModelSheet.ColumnCount - 2)
    End Sub

    ''' <summary>
    ''' Each combo writes its index straight into _LQICheckData, so the next upload sends the
    ''' current selection.
    ''' </summary>
    Private Sub cmbPayLoad_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbPayLoad.SelectedIndexChanged
        _LQICheckData.PayLoadIndex = cmbPayLoad.SelectedIndex
    End Sub

    Private Sub cmbTick_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbTick.SelectedIndexChanged
        _LQICheckData.TickIndex = cmbTick.SelectedIndex
    End Sub

    Private Sub cmbCount_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbCount.SelectedIndexChanged
        _LQICheckData.CountIndex = cmbCount.SelectedIndex
    End Sub

    Private Sub cmbRetry_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbRetry.SelectedIndexChanged
        _LQICheckData.RetryIndex = cmbRetry.SelectedIndex
    End Sub

    Private Sub cmbAppack_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbAppack.SelectedIndexChanged
        _LQICheckData.AppackIndex = cmbAppack.SelectedIndex
    End Sub

    ''' <summary>LQICHECK設定内容を設定する</summary>
    Private Sub SetLqiSettings(Optional ByRef _mbHnr2K As mbHnr2K = Nothing)
        ' With a connection, the settings are first reloaded from the device; without one, the
        ' form is just repainted from _LQICheckData.
        If Not _mbHnr2K Is Nothing Then
            _LQICheckData.DownloadData(_mbHnr2K, GL_System.Project(PIdx).Spindle(SIdx).SysPara.S_PRM_CODE_ADDRESS)
        End If

        ' 画面に反映
        For index As Integer = 0 To spdDataModelSheet.RowCount - 1
            ' A row's checkbox is ticked where its bitmap character is "1". Setting SelectedIndex
            ' below raises the combo handlers when the index changes, and they write the same
            ' indexes back.
            spdDataModelSheet.SetValue(index, 1, IIf(_LQICheckData(index) = "1", True, False))
        Next
        cmbPayLoad.SelectedIndex = _LQICheckData.PayLoadIndex
        cmbTick.SelectedIndex = _LQICheckData.TickIndex
        cmbAppack.SelectedIndex = _LQICheckData.AppackIndex
        cmbCount.SelectedIndex = _LQICheckData.CountIndex
        cmbRetry.SelectedIndex = _LQICheckData.RetryIndex
    End Sub

    ''' <summary>LQICheck設定内容を取得し、送信できること確認する</summary>
    Private Function GetLqiSettingsAndUpload(ByRef _mbHnr2K As mbHnr2K) As Boolean
        ' Returns UploadData's result; False makes LqiCheckBody release the lock and fail before
        ' the check starts.
        Return _LQICheckData.UploadData(_mbHnr2K, GL_System.Project(PIdx).Spindle(SIdx).SysPara.S_PRM_CODE_ADDRESS)
    End Function

    ''' <summary>モニタ時の画面コントロールの可・不可の切替</summary>
    ''' <param name="sw">0のとき可能にする。0以外のとき不可能にする</param>
    ''' <remarks></remarks>
    Private Sub moniStsDisp(ByVal sw As Integer)
        If (sw = 0) Then
            Me.btnStart.Enabled = True                '通信終了後Startボタン許可
            Me.btnStartMoni.Enabled = True            '通信終了後モニタ可能宣言
            btnClose.Enabled = True
        Else
            Me.btnStart.Enabled = False
            Me.btnStartMoni.Enabled = False
            btnClose.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Copies the three values last stored by ThreadProc; it runs from Timer2, so the labels are
    ''' touched only on the UI thread.
    ''' </summary>
    Private Sub dataDisp()
        lblChValue.Text = usedChannle.ToString
        Label6.Text = lqi
        Label7.Text = lqidbm
    End Sub


    ''' <summary>モニタースレッドの内容</summary>
    ''' <remarks></remarks>
    Private Sub ThreadProc()

        ' Loops until aborted in FormClosed; it acts only when ThreadReq is 1 and otherwise sleeps
        ' 30 ms per pass.
        While (1)

            Select Case (ThreadReq)
                Case 1      '読み込み
                    Dim doitHnr2 As New mbCordlessSysInfo(GL_System.Project(PIdx).Spindle(0).pMbHnr, 1, False)

                    ' Makes two reads, each under its own port lock, for the spindle at
                    ' monitorCurSIdx: the cordless system info that supplies the used channel,
                    ' then the LQI monitor result.
                    CheckPortBusy(GL_System.Project(PIdx), 0, "frmLqiCheck" + SIdx.ToString("00"))
                    LabelMoniCol.StartBlink()

                    Dim rStatus As Boolean = doitHnr2.ReadMonitorInfoCordLess(GL_System.Project(PIdx).Spindle(monitorCurSIdx).SysPara.S_PRM_CODE_ADDRESS)

                    ReleasePortBusy(GL_System.Project(PIdx), 0)

                    Dim doitHnr As New mbLQICheck(GL_System.Project(PIdx).Spindle(0).pMbHnr, 1)

                    CheckPortBusy(GL_System.Project(PIdx), 0, "frmLqiCheck" + SIdx.ToString("01"))
                    LabelMoniCol.StartBlink()

                    rStatus = doitHnr.ReadLqiMonitorResult(GL_System.Project(PIdx).Spindle(monitorCurSIdx).SysPara.S_PRM_CODE_ADDRESS)

                    ReleasePortBusy(GL_System.Project(PIdx), 0)

                    If Not (rStatus) Then
                        ThreadReq1Prm1 = 0
                        ThreadReq = -11
                    Else
                        usedChannle = doitHnr2.Item.UsedChannel
                        lqi = doitHnr.strLqiMonitorResultLqi
                        lqidbm = doitHnr.strLqiMonitorResultLqidBm

                        ' The values are stored before ThreadReq becomes 11, so Timer1_Tick moves
                        ' to the next spindle only once they are in place.
                        ThreadReq = 11
                    End If
            End Select

            System.Threading.Thread.Sleep(30)
            System.Windows.Forms.Application.DoEvents()
        End While
    End Sub

    Private Sub Timer1_Tick(ByVal sender As System.Object, _
      ByVal e As System.EventArgs) Handles Timer1.Tick

        '要素の動的変換に使用
        Dim Prm2 As Integer
        ' Disabled on entry and re-armed at the end, so ticks never pile up while a handler runs.
        Timer1.Enabled = False

        If StIdx = SIdx Then
            Select Case (ThreadTimerMode)
                Case 0      'カウンタカウント中
                    ThreadCount = ThreadCount + 1
                    If ThreadCount >= (ThreadInterval / 10) Then
                        ThreadReq = 1
                        ThreadTimerMode = 1
                        ThreadCount = 0
                    End If
                Case 1      'スレッドコマンド終了待ち状態(ThreadReqに設定された値がスレッドコマンド終了後に-値になるか11になる)
                    ' -11 reports the failure through PortError, clears timerFlag and returns to
                    ' mode 0, so the re-arm check below closes the port on this same tick.
                    If ThreadReq = -11 Then
                        Prm2 = PortError(ThreadReq1Prm1, GL_System.Project(PIdx).Spindle(monitorCurSIdx).SysPara.S_PRM_CODE_ADDRESS, GL_System.Project(PIdx).Name)
                        timerFlag = False
                        ThreadTimerMode = 0
                    ElseIf (ThreadReq = 11) Then
                        ThreadTimerMode = 0
                        ' Cycles through the spindles: with 3 spindles, monitorCurSIdx goes 0, 1,
                        ' 2, 0.
                        If monitorCurSIdx + 1 >= GL_System.Project(PIdx).SpindleCnt Then
                            monitorCurSIdx = 0
                        Else
                            monitorCurSIdx = monitorCurSIdx + 1
                        End If
                    End If
            End Select
        End If

        ' Keeps ticking while monitoring or while a worker request is pending, so a stop takes
        ' effect only after the worker answers.
        If (timerFlag = True) Or (ThreadTimerMode <> 0) Then
            Timer1.Enabled = True
        Else
            ProjectPortClose(GL_System.Project(Me.PIdx), 0, True)
            LabelMoniCol.StopBlink()
            Me.btnClose.Enabled = True
            moniStsDisp(0)
        End If
    End Sub

    ''' <summary>本処理が無ければアクティベート時に前面に出てこない</summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks>おそらくバックグラウンドスレッドのコントロールへの影響</remarks>
    Private Sub FpSpread_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FpSpread.Enter
        ' Brings the form that owns the grid to the front whenever the grid gains focus.
        Me.FpSpread.FindForm.Activate()
    End Sub
#End Region

End Class
