' Runs a torque-curve monitoring session for the selected project. The read button opens the port,
' builds an mbTrqCurve reader, clears the result sheet and chart, and starts TimerMoni. When
' GL_ThreadSw enables threading, TimerMoni_Tick and ThreadProc pass work back and forth through
' the shared ThreadReq value. The tick posts a check request, and ThreadProc polls the controller
' and answers with RESULTRECVCHANGE, NEXTSPINDLE or RESULTRECVERROR. The tick then shows new data
' through newCurveData and rotates to the next spindle. The stop button sets abortFlag and clears
' timerFlag, after which the tick closes the port and drops the reader, while ThreadProc2
' independently runs FolderFileDelete on the data folder whenever ThreadReq2 is 1.
Imports Hnr2K
Imports FarPoint.Win

Imports C1.Win.C1Chart
Imports ZenvaLia.HNRChart
Partial Public Class frmTorqueCurveMonitor
    Inherits System.Windows.Forms.Form

    '****************************************
    '*  Constant Define
    '****************************************

    '****************************************
    '*  Control Define
    '****************************************

    '****************************************
    '*  Variable Define
    '****************************************
#Region "Variable Define"

#End Region

    '****************************************
    '*  Control Procedure
    '****************************************
#Region "Control Procedure"

    ''' <summary>
    ''' Starts a monitoring session. The port must open before the reader is created, because the
    ''' reader is built on Spindle(0).pMbHnr. All per-session state (abort flag, spindle cursor,
    ''' sheet rows, chart lines, selection) is reset here so that the tick and the worker thread
    ''' start from a known state.
    ''' </summary>
    Private Sub ButtonCtlRead_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonCtlRead.Click

        ' Clears any earlier result-assign selection; newCurveData later passes selectResultAssign
        ' to AssignDataJudgeMake.
        selectResultAssign = enSelectResultAssign.None

        '----- Auto set Disp -----
        autoSetDisp(True)

        '----- Button Disable -----
        ButtonStop.Enabled = False
        ' Lets the disabled Stop button repaint before ProjectPortOpen, which runs synchronously
        ' on the UI thread.
        Application.DoEvents()

        '----- Com Open -----
        If ProjectPortOpen(GL_System.Project(PIdx), 0, True, False, False) = False Then

            '----- Button Enable -----
            ButtonStop.Enabled = True
            ' On an open failure the display is put back into its idle state and no reader or
            ' timer is started.
            Application.DoEvents()

            '----- Auto set Disp -----
            autoSetDisp(False)

            Exit Sub
        End If

        '----- Button Enable -----
        ButtonStop.Enabled = True
        Application.DoEvents()

        '----- instanse Create -----
        hnrTrqC = New mbTrqCurve(GL_System.Project(PIdx).Spindle(0).pMbHnr, 1)

        ' Both abort markers start cleared; the worker loop only honours abortFlag, and
        ' ButtonStop_Click sets it only after hnrTrqC exists.
        hnrTrqC.AbortReq = False
        abortFlag = False

        '----- Tool Init -----
        monitorCurSIdx = 0
        ' timerFlag = True is what keeps TimerMoni re-arming at the end of each tick;
        ' monitorCurSIdx = 0 makes polling begin with the first spindle.
        timerCall = -1
        timerFlag = True

        '----- Auto set Disp -----
        autoSetDisp(timerFlag)

        ' Value 2 sets bit 2, so the sheet setup below runs and the tick shows the save label. It
        ' leaves bit 1 clear, so the tick posts CHECK4CHANGE rather than CHECK4NOCHANGE.
        TimerMoni.Interval = GL_StartIni.DC_RECVTIME
        monitorSw = 2

        '----- Init Sheet Initialize -----
        If (monitorSw And 2) = 2 Then
            With FpSpreadResult

                ' Layout is suspended while every row is rewritten and resumed with
                ' ResumeLayout(True) at the end of this block.
                .SuspendLayout()

                ' SheetAssign and cUnit are kept in form fields because the tick and newCurveData
                ' read them later to format and validate each result.
                SheetAssign = GL_System.Project(PIdx).Spindle(SIdx).ResultAssign3
                cUnit = GL_System.Project(PIdx).Spindle(SIdx).SysPara.S_PRM_UNIT

                '----- List Box Make -----
                assignListMakeCurve(SheetAssign)

                ' Line and sheet pointers restart at 0; newCurveData later overwrites
                ' lineIdxPointer(0) with a free chart line for each new curve.
                DataType = 0    'Step Ctrl
                lineIdxPointer(0) = 0
                sheetIdxPointer(0) = 0

                '----- Select Line Clear -----
                selectLineIdx = -1
                ' The -1 values mean no line or row is selected; the four A/B position pairs are
                ' zeroed in the same way.
                svSelectLineIdx = -1
                selectLineID = -1
                svSelectLineID = -1

                selectLinePosA(0) = 0
                selectLinePosB(0) = 0
                selectLinePosA(1) = 0
                selectLinePosB(1) = 0
                selectLinePosA(2) = 0
                selectLinePosB(2) = 0
                selectLinePosA(3) = 0
                selectLinePosB(3) = 0

                sheetSelectAtivePos = -1

                '----- Chart Clear -----
                chartInit()

                '----- Spread Color Set -----
                With FpSpread_SheetResult
                    Dim row As Integer, col As Integer
                    Dim dm As FarPoint.Win.Spread.Model.DefaultSheetDataModel

                    ' Writes go through the data model directly; cell back colours still go
                    ' through Cells.
                    dm = .Models.Data
                    ' For each row: column 1 is set to 0, and columns 2 and up are blanked and
                    ' turned white. The hidden column ColumnCount-6 gets 1 when column 0 is
                    ' non-zero and 0 otherwise. ColumnCount-1 gets -1, which newCurveData reads as
                    ' "no chart line to clear".
                    For row = 0 To .RowCount - 1
                        dm.SetValue(row, 1, 0)
                        For col = 2 To .ColumnCount - 1
                            dm.SetValue(row, col, "")
                            .Cells(row, col).BackColor = Color.White
                        Next

                        '----- Data Clear -----
                        If .Cells(row, 0).Value = 0 Then
                            dm.SetValue(row, .ColumnCount - 6, 0)           'ColTrqCurveFlag
                        Else
                            dm.SetValue(row, .ColumnCount - 6, 1)           'ColTrqCurveFlag
                        End If
                        dm.SetValue(row, .ColumnCount - 1, -1)          'ColTrqCurveLine

                        '----- Line Color Set -----
                        .Cells(row, 0).BackColor = GetColor(GL_StartIni.DC_TRQCURVE(row))
                        .Cells(row, 1).BackColor = GetColor(GL_StartIni.DC_TRQCURVE(row))

                    Next
                End With
                '----- Spread Redraw ON -----
                .ResumeLayout(True)

            End With
        End If

        '-----コールバック方式の場合-----
        If GL_ThreadSw = enThreadSw.ThreadEnable Then
            ' In threaded mode the timer ticks every 10 ms and ThreadCount counts ticks.
            ' Preloading ThreadCount with DC_RECVTIME (larger than DC_RECVTIME/10 for any positive
            ' value) makes the very first tick trigger a poll. For example, with DC_RECVTIME = 500
            ' the threshold is 50 ticks and the first tick sees 501.
            ThreadInterval = GL_StartIni.DC_RECVTIME
            ThreadCount = GL_StartIni.DC_RECVTIME
            TimerMoni.Interval = 10
            ThreadReq = 0
            ' Mode 0 is the idle or counting state that TimerMoni_Tick uses to decide when to post
            ' the next request.
            ThreadTimerMode = 0
        End If


        TimerMoni.Enabled = True

    End Sub

    ''' <summary>
    ''' Stop is cooperative. abortFlag makes ThreadProc leave its polling loop, and clearing
    ''' timerFlag lets TimerMoni_Tick close the port once the thread has answered.
    ''' </summary>
    Private Sub ButtonStop_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonStop.Click

        '----- Not Initialize -----
        If IsNothing(hnrTrqC) = True Then
        Else
            abortFlag = True

            '----- Button Disable -----
            ButtonStop.Enabled = False
        End If

        timerFlag = False

    End Sub

    ''' <summary>
    ''' Acts as the UI-thread half of the handshake with ThreadProc. It posts requests in mode 0,
    ''' consumes the thread's answer in mode 2, and owns the port close and reader teardown when
    ''' monitoring ends.
    ''' </summary>
    Private Sub TimerMoni_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TimerMoni.Tick
        ' In non-threaded mode the handler returns before disabling the timer, so the timer keeps
        ' ticking with no effect here.
        If GL_ThreadSw = enThreadSw.ThreadDisable Then Exit Sub

        ' The timer is stopped while the tick runs and re-enabled at the end, so ticks cannot
        ' overlap.
        TimerMoni.Enabled = False

        Select Case ThreadTimerMode
            Case 0

                '----- 強制Stop -----
                If timerFlag = True Then

                    '----- 時間内 -----
                    ThreadCount += 1
                    ' ThreadInterval / 10 converts the receive period in ms into 10 ms ticks. For
                    ' example, 500 ms needs 50 ticks.
                    If ThreadCount >= (ThreadInterval / 10) Then
                        ' If the current spindle fails dataJyokenCheck, no request is posted, but
                        ' the counter is still reset below, so the check is retried one full
                        ' interval later.
                        If dataJyokenCheck(GL_System.Project(PIdx).Spindle(monitorCurSIdx).SysPara.S_PRM_CODE_ADDRESS) Then
                            '----- BarCode -----
                            If (monitorSw And 1) = 1 Then
                                ThreadReq = enThreadReq.CHECK4NOCHANGE
                                ThreadTimerMode = 1
                            Else
                                ThreadReq = enThreadReq.CHECK4CHANGE
                                ThreadTimerMode = 2
                            End If

                        End If

                        ThreadCount = 0

                    End If

                End If

            ' Mode 2 waits for ThreadProc's answer. While ThreadReq still holds the posted
            ' request, nothing matches and the mode stays 2 until a later tick.
            Case 2

                ' On a receive error a dialog is shown and monitoring stops, unless the error came
                ' from the user's own abort, in which case it is silently dropped.
                If ThreadReq = enThreadReq.RESULTRECVERROR Then                    'Read Result Code Data Error

                    '----- 自発的な強制終了でない場合にエラーダイアログを表示する
                    If abortFlag = False Then
                        Call PortError(0, GL_System.Project(PIdx).Spindle(monitorCurSIdx).SysPara.S_PRM_CODE_ADDRESS, GL_System.Project(PIdx).Name)
                        timerFlag = False
                    End If
                    ThreadTimerMode = 0

                ElseIf ThreadReq = enThreadReq.NEXTSPINDLE Then           '次のスピンドルへ

                    ' Wraps the spindle cursor. For example, with SpindleCnt = 3, index 2 goes
                    ' back to 0, otherwise it steps by one.
                    If monitorCurSIdx + 1 >= GL_System.Project(PIdx).SpindleCnt Then
                        '----- Tool Index Reset for Next Time ----- 
                        monitorCurSIdx = 0
                    Else
                        '----- 番号を覚える----- 
                        monitorCurSIdx = monitorCurSIdx + 1
                    End If
                    ThreadTimerMode = 0

                ElseIf ThreadReq = enThreadReq.RESULTRECVCHANGE Then

                    Dim strCode As String
                    ' The captured trqInfo is turned into a result string for this spindle and
                    ' then reformatted to the sheet's assign layout before being shown.
                    strCode = TrcInfoToEOR(GL_System.Project(PIdx), monitorCurSIdx, SheetAssign, trqInfo, 1)
                    strCode = AssignDataFormatMake(GL_System.Project(PIdx), SheetAssign, strCode, GL_System.Project(PIdx).Spindle(monitorCurSIdx))

                    '----- 新規データのStatus表示と挿入,波形データライン追加 -----
                    newCurveData(GL_System.Project(PIdx).Spindle(monitorCurSIdx).SysPara.S_PRM_CODE_ADDRESS, SheetAssign, strCode, trqInfo, resultArr)

                    If monitorCurSIdx + 1 >= GL_System.Project(PIdx).SpindleCnt Then
                        '----- Tool Index Reset for Next Time ----- 
                        monitorCurSIdx = 0
                    Else
                        '----- 番号を覚える----- 
                        monitorCurSIdx = monitorCurSIdx + 1
                    End If
                    ThreadTimerMode = 0

                End If

        End Select

        ' The timer keeps running while monitoring is on or while ThreadTimerMode differs from
        ' enThreadStatus.ThreadReset, so an outstanding thread answer is still collected after
        ' Stop.
        If timerFlag Or ThreadTimerMode <> enThreadStatus.ThreadReset Then

            TimerMoni.Enabled = True
            LabelMoni.Text = gCommonMsgData(5)
            If (monitorSw And 2) = 2 Then
                ' The save label is only shown when the sheet is in use (bit 2) and automatic
                ' saving is switched on.
                If GL_System.Project(PIdx).iniFile.DC_AUTOSET = 1 Then
                    LabelSave.Text = gCommonMsgData(14)
                End If
            End If
            LabelMoniCol.BackColor = Color.PaleGreen

        Else
            ' Clears the request so ThreadProc has nothing to act on, then releases the port and
            ' the reader.
            ThreadReq = 0

            ProjectPortClose(GL_System.Project(PIdx), 0, True)

            '----- Instance Destroy -----
            hnrTrqC = Nothing

            LabelMoniCol.StopBlink()

            '----- Button Enable -----
            ButtonStop.Enabled = True

            '----- Auto set Disp -----
            autoSetDisp(timerFlag)
        End If

    End Sub

    ''' <summary>
    ''' Worker loop shared with TimerMoni_Tick through ThreadReq. It acts only on CHECK4CHANGE and
    ''' replaces that value with its answer before the tick reads it. It runs forever, pausing
    ''' MARKSTEPMAXX ms between checks.
    ''' </summary>
    Private Sub ThreadProc()
        Dim iniCnt, nowCnt As Integer
        Dim code As Integer
        Dim i As Integer

        While (True)

            Select Case ThreadReq

                Case enThreadReq.CHECK4NOCHANGE

                Case enThreadReq.CHECK4CHANGE      'チェックプログラム番号変化す   Check Controler Program

                    ' Each check may keep retrying for up to 30 000 ms measured with
                    ' Environment.TickCount.
                    iniCnt = Environment.TickCount

                    Do
                        '----- タイムオーバーチェック -----
                        nowCnt = Environment.TickCount
                        ' The Long subtraction masked to 32 bits gives the elapsed time even after
                        ' TickCount wraps. For example, iniCnt = 2147483637 and nowCnt =
                        ' -2147483643 give -4294967280, which masks to 16 ms.
                        If ((CLng(nowCnt) - iniCnt) And &HFFFFFFFFL) > 30000 Then
                            Exit Do
                        End If

                        '----- モニタデータの取得 -----
                        If GL_System.Project(PIdx).Spindle(0).OpenFlag = True Then
                            ' Port access is bracketed by CheckPortBusy/ReleasePortBusy on port 0,
                            ' with the status label's blinking paused around the wait.
                            LabelMoniCol.PauseBlink()
                            CheckPortBusy(GL_System.Project(PIdx), 0, "frmTorqueCurveMonitor_2")
                            LabelMoniCol.StartBlink()

                            '----- Create InstanseはZigbeeの場合Makeする短縮バージョンがわからないため長めにとる
                            If GL_System.Project(PIdx).Spindle(SIdx).Tool.isZigbee Then
                                ' For Zigbee tools on port switch 0, the receive wait is raised to
                                ' 3000 for this one read and then set back to MODBUS_COM_WAIT.
                                ' This read passes 101 instead of the spindle's code address.
                                If GL_System.Project(PIdx).Spindle(SIdx).Port.Sw = 0 Then
                                    GL_System.Project(PIdx).Spindle(SIdx).pMbHnr.MbMaster.WaitRecvTimerT = 3000
                                End If
                                code = hnrTrqC.MonitorTrqAngData(101)
                                If GL_System.Project(PIdx).Spindle(SIdx).Port.Sw = 0 Then
                                    GL_System.Project(PIdx).Spindle(SIdx).pMbHnr.MbMaster.WaitRecvTimerT = MODBUS_COM_WAIT
                                End If
                            Else
                                code = hnrTrqC.MonitorTrqAngData(GL_System.Project(PIdx).Spindle(monitorCurSIdx).SysPara.S_PRM_CODE_ADDRESS)
                            End If

                            ReleasePortBusy(GL_System.Project(PIdx), 0)
                            LabelMoniCol.PauseBlink()
                        Else
                            ' With the port closed, the read result is enFunctionCode.RcvNothing,
                            ' so the result branch below runs only if that code is non-negative.
                            code = enFunctionCode.RcvNothing
                        End If

                        '----- 結果 -----
                        If code >= 0 And abortFlag <> True Then

                            '----- モニタトルク角度データの取得 -----
                            resultArr = hnrTrqC.GetTrqAngDataArrayClone

                            ' An empty or missing curve means nothing new for this spindle, so the
                            ' answer is NEXTSPINDLE instead of a display request.
                            If (Not (resultArr Is Nothing)) AndAlso resultArr.Count() > 0 Then
                                '----- モニタトルク角度データのインフォメーションの取得 -----
                                trqInfo = hnrTrqC.GetTrcInfoClone

                                '----- HNR-UMCのモニタースキップバージョンでないなら2回目のIDをとる
                                If Models.ModelProcessCheckVersion.IsSkipTrqCurveChModify(GL_System.Project(PIdx).ControllerType, GL_System.Project(PIdx).Spindle(monitorCurSIdx).SysInfo.strSHVer) = False Then
                                    ' For non-Job rows on controllers that do not skip this step,
                                    ' a second info read is made through a fresh reader. Its
                                    ' previous-point arrays are marked -2 at this spindle's index.
                                    ' The second reader's Channel is copied into mChannel when
                                    ' MchNo is 0, or into mMchNo otherwise. The copy happens only
                                    ' if the read returns 1 and the TightningId matches the first
                                    ' read; otherwise this spindle is skipped.
                                    If trqInfo.Job <> enSheetRowType.Job Then
                                        '----- マスターのIDを取得 -----
                                        CheckPortBusy(GL_System.Project(PIdx), 0, "frmTorqueCurveMonitor_3")
                                        Dim hnrTrqC2 As mbTrqCurve
                                        hnrTrqC2 = New mbTrqCurve(GL_System.Project(PIdx).Spindle(0).pMbHnr, 1)
                                        Dim aPoint() As Long
                                        Dim aResult() As Long
                                        With hnrTrqC
                                            aPoint = .PrevPointTorque
                                            aResult = .PrevPointResult
                                            aPoint(monitorCurSIdx) = -2
                                            aResult(monitorCurSIdx) = -2
                                            hnrTrqC2.PrevPointTorque = aPoint
                                            hnrTrqC2.PrevPointResult = aResult
                                            If hnrTrqC2.MonitorTrcInfo(GL_System.Project(PIdx).Spindle(monitorCurSIdx).SysPara.S_PRM_CODE_ADDRESS, False, False) = 1 Then
                                                trqInfo2 = hnrTrqC2.GetTrcInfoClone
                                                If Not (trqInfo2 Is Nothing) AndAlso trqInfo2.TightningId = trqInfo.TightningId Then
                                                    If trqInfo.MchNo = 0 Then
                                                        trqInfo.mChannel = trqInfo2.Channel
                                                    Else
                                                        trqInfo.mMchNo = trqInfo2.Channel
                                                    End If
                                                Else
                                                    ThreadReq = enThreadReq.NEXTSPINDLE
                                                End If
                                            Else
                                                ThreadReq = enThreadReq.NEXTSPINDLE
                                            End If
                                        End With
                                        hnrTrqC2 = Nothing
                                        ReleasePortBusy(GL_System.Project(PIdx), 0)

                                        ' When the matching step failed, the loop ends with
                                        ' NEXTSPINDLE instead of posting a display request.
                                        If ThreadReq = enThreadReq.NEXTSPINDLE Then
                                            Exit Do
                                        End If
                                    End If
                                End If

                                ' Reaching this point means resultArr and trqInfo hold a complete
                                ' curve for monitorCurSIdx, which the tick then passes to
                                ' newCurveData.
                                ThreadReq = enThreadReq.RESULTRECVCHANGE
                                Exit Do
                            Else
                                ThreadReq = enThreadReq.NEXTSPINDLE
                                Exit Do
                            End If
                        End If

                        '----- 強制Stop -----
                        If abortFlag = True Then Exit Do

                        ' After a failed read the port is closed, left for 100 ms, and reopened
                        ' before the next try within the 30 s window.
                        ProjectPortClose(GL_System.Project(PIdx), 0, False)
                        System.Threading.Thread.Sleep(100)
                        ProjectPortOpen(GL_System.Project(PIdx), 0, False, False, False)

                        ' After a successful reopen, every previous-point entry is set to -2. The
                        ' last data held by the old reader is captured into resultArr and trqInfo,
                        ' and hnrTrqC is replaced by a new reader that takes the -2 arrays. This
                        ' setup makes the next read fetch the newest data.
                        If GL_System.Project(PIdx).Spindle(0).OpenFlag = True Then
                            Dim aPoint() As Long
                            Dim aResult() As Long
                            With hnrTrqC
                                aPoint = .PrevPointTorque
                                aResult = .PrevPointResult
                                For i = 0 To aPoint.Length - 1
                                    aPoint(i) = -2
                                    aResult(i) = -2
                                Next
                                '最新データを取得するように構成
                                resultArr = hnrTrqC.GetTrqAngDataArrayClone
                                If (Not (resultArr Is Nothing)) AndAlso resultArr.Count() > 0 Then
                                    trqInfo = hnrTrqC.GetTrcInfoClone
                                End If
                                hnrTrqC = New mbTrqCurve(GL_System.Project(PIdx).Spindle(0).pMbHnr, 1)
                                hnrTrqC.PrevPointTorque = aPoint
                                hnrTrqC.PrevPointResult = aResult
                            End With
                        End If

                    Loop

                    ' The request is still CHECK4CHANGE only when the loop ended by timeout or
                    ' abort, and both cases are reported to the tick as RESULTRECVERROR.
                    If ThreadReq = enThreadReq.CHECK4CHANGE Then
                        ThreadReq = enThreadReq.RESULTRECVERROR
                    End If

            End Select

            Threading.Thread.Sleep(MARKSTEPMAXX)
            Application.DoEvents()
        End While

    End Sub
    ''' <summary>
    ''' Second worker loop. Each time ThreadReq2 becomes 1, it runs FolderFileDelete once on the
    ''' data folder and then sets ThreadReq2 back to 0.
    ''' </summary>
    Private Sub ThreadProc2()

        While (True)

            If ThreadReq2 = 1 Then

                Dim tempDir As String

                tempDir = GL_System.Project(PIdx).iniFile.DC_FOLDER
                ' Adding a trailing backslash and then taking GetDirectoryName and adding it again
                ' leaves the folder path with one trailing separator. For example, "C:\Data" and
                ' "C:\Data\" both become "C:\Data\".
                If Microsoft.VisualBasic.Right(tempDir, 1) <> "\" Then tempDir = tempDir + "\"
                tempDir = IO.Path.GetDirectoryName(tempDir)
                If Microsoft.VisualBasic.Right(tempDir, 1) <> "\" Then tempDir = tempDir + "\"

                ' Val turns a non-numeric DC_COUNT into 0 before it is passed as the count.
                FolderFileDelete(tempDir, Val(GL_System.Project(PIdx).iniFile.DC_COUNT), GL_System.Project(PIdx).iniFile.DC_HEADER)

                ThreadReq2 = 0
            End If

            Threading.Thread.Sleep(MARKSTEPMAXX)
            Application.DoEvents()
        End While

    End Sub
#End Region

    '****************************************
    '*  Data Process
    '****************************************
#Region "Data Process"
    ''' <summary>
    ''' Fills 20-point arrays from rnd instead of reading a controller and always returns -1. The id
    ''' and No arguments are not read.
    ''' </summary>
    Private Function getCurveData(ByVal id As Integer, ByVal No As Integer, ByRef trqY() As Double, ByRef timeX() As Double, ByRef angX() As Double, ByRef cInfo As String) As Integer

        Dim CurveDataNo As Integer
        Dim i As Integer
        Dim count As Integer

        CurveDataNo = -1

        count = 20
        ReDim trqY(count - 1)
        ReDim timeX(count - 1)
        ReDim angX(count - 1)

        ' NextDouble is in [0, 1), so each torque value lies in [-10, 10); each later loop
        ' replaces the torque values set by the first one.
        For i = 0 To count - 1
            timeX(i) = i
            trqY(i) = rnd.NextDouble * 20 - 10
        Next i

        For i = 0 To 9
            angX(i) = i
            trqY(i) = rnd.NextDouble * 20 - 10
        Next i

        ' The angle runs back down here: i = 10 gives 9 and i = 19 gives 0, so the angle axis
        ' rises 0..9 and then falls 9..0.
        For i = 10 To 19
            angX(i) = 19 - i
            trqY(i) = rnd.NextDouble * 20 - 10
        Next i

        cInfo = "0,1,2,07/03/02 16:01:02,4,5,6,7,8,9,10"

        getCurveData = CurveDataNo

    End Function

    ''' <summary>
    ''' Shows one new result on the sheet row of spindle id and draws its curve. The row is written
    ''' and drawn only if the data passes dataJyokenCheck2 and the save rule allows it. Hidden
    ''' columns from the right hold the chart line index, TightningId, the raw result string, the
    ''' info string and the point count.
    ''' </summary>
    Private Sub newCurveData(ByVal id As Integer, ByVal assign As STR_RESULTASSIGN, ByVal newData As String, ByVal newInfo As mbTrqCurve.TrcInfoEntity, ByVal trqang As ArrayList)

        Dim i, j As Integer

        '----- Result Disp Index Get -----
        Dim resultIdx() As Integer
        ReDim resultIdx(assign.DataA.Length - 1)

        '----- Spindle Index Get -----
        Dim Idx As Integer

        '----- キャストされたデータを分割する -----
        Dim newDataArr As String()

        '----- JudgeData Get -----
        Dim judge As String
        Dim judgeArr As String()

        '----- Color Array-----
        Dim lColor() As Color

        '----- Data Enable Check -----
        If Not dataJyokenCheck2(assign, newData, cUnit, 1) Then Exit Sub

        '----- Result Disp Index Get -----
        GetResultIndex(assign, resultIdx)

        '----- Data Spindle Get & Judge Get -----
        Dim saveSw As Boolean

        saveSw = False

        ' Results are kept only when saving is set to All or CheckNG reports the ResultBit as NG;
        ' otherwise the method returns before the sheet or chart is touched.
        If GL_System.Project(PIdx).iniFile.DC_SAVE_SW = enSaveSw.All Then
            saveSw = True
        Else
            If CheckNG(newInfo.ResultBit) Then
                saveSw = True
            End If
        End If

        '----- No Data Save Check -----
        If saveSw = False Then
            Exit Sub
        End If

        '----- Spindle Index Get -----
        Dim spindleIdx As Integer
        spindleIdx = GetSpindleIDToIdx(GL_System.Project(PIdx), id)

        Idx = spindleIdx

        '----- Split Data -----
        newDataArr = newData.Split(",")

        '----- Judge Data Hanntei -----
        judge = AssignDataJudgeMake(GL_System.Project(PIdx), assign, newData, selectResultAssign, 0, 0)
        ' judge holds one code per displayed field and is mapped to a colour below; any unlisted
        ' code gets LightGray.
        judgeArr = judge.Split(",")

        '----- ResultColor3 Get -----
        ReDim lColor(judgeArr.GetLength(0))

        For Idx = 0 To judgeArr.GetLength(0) - 1

            If judgeArr(Idx) = "" Then
                lColor(Idx) = gGridColor(0)
            ElseIf judgeArr(Idx) = " " Then
                lColor(Idx) = gGridColor(1)
            ElseIf judgeArr(Idx) = "O" Then
                lColor(Idx) = gGridColor(2)
            ElseIf judgeArr(Idx) = "H" Then
                lColor(Idx) = gGridColor(5)
            ElseIf judgeArr(Idx) = "L" Then
                lColor(Idx) = gGridColor(4)
            ElseIf judgeArr(Idx) = "N" Then
                lColor(Idx) = gGridColor(3)
            ElseIf judgeArr(Idx) = "1" Then
                lColor(Idx) = gGridColor(6)
            ElseIf judgeArr(Idx) = "n" Then
                lColor(Idx) = gGridColor(7)
            ElseIf judgeArr(Idx) = "E" Then
                lColor(Idx) = gGridColor(9)
            ElseIf judgeArr(Idx) = "P" Then
                lColor(Idx) = gGridColor(10)
            Else
                lColor(Idx) = Color.LightGray
            End If

        Next Idx

        Dim idxR As Integer
        Dim idxR2 As Integer
        Dim idxR3 As Integer
        ' The fields assigned at DataA positions 4, 38 and 46 are decoded by GetHantei, GetHantei2
        ' and GetHantei3 instead of being copied as text.
        idxR = GetAssignListToIndex(assign, assign.DataA(4))
        idxR2 = GetAssignListToIndex(assign, assign.DataA(38))
        idxR3 = GetAssignListToIndex(assign, assign.DataA(46))

        Dim temp As String
        Dim idxC As Integer
        Dim W_OP As UInteger
        Dim S_OP As String
        Dim W_OP2 As UInteger
        Dim S_OP2 As String
        Dim W_OP3 As UInteger
        Dim S_OP3 As String

        With FpSpread_SheetResult
            Dim dm As FarPoint.Win.Spread.Model.DefaultSheetDataModel

            dm = .Models.Data

            ' Fields 0 and 1 of the split string are not shown. Field Idx is written to the
            ' display column of its signal, which is offset by 2 past the sheet's first two
            ' columns.
            For Idx = 2 To UBound(newDataArr)
                j = GetResultSignalNo(assign, Idx - 2)
                i = GetResultDispIndex(assign.DataA(j), resultIdx) + 2
                If Idx = idxR Then
                    temp = ""
                    GetHantei(newDataArr(Idx).Replace("""", ""), temp, W_OP)
                    dm.SetValue(spindleIdx, i, temp)
                    ' An NG decode from GetHantei or GetHantei2, or any non-zero W_OP3 from
                    ' GetHantei3, overrides the judge colour with gGridColor(8).
                    If temp = "NG" Then
                        lColor(Idx - 2) = gGridColor(8)
                    End If
                ElseIf Idx = idxR2 Then
                    S_OP2 = ""
                    GetHantei2(newDataArr(Idx).Replace("""", ""), S_OP2, W_OP2)
                    dm.SetValue(spindleIdx, i, S_OP2)
                    If S_OP2 = "NG" Then
                        lColor(Idx - 2) = gGridColor(8)
                    End If
                ElseIf Idx = idxR3 Then
                    temp = ""
                    GetHantei3(newDataArr(Idx).Replace("""", ""), temp, W_OP3)
                    dm.SetValue(spindleIdx, i, temp)
                    If Not W_OP3 = 0 Then
                        lColor(Idx - 2) = gGridColor(8)
                    End If
                Else
                    dm.SetValue(spindleIdx, i, newDataArr(Idx).Replace("""", ""))
                End If
                .Cells(spindleIdx, i).BackColor = lColor(Idx - 2)

            Next Idx

            dm.SetValue(spindleIdx, .ColumnCount - 2, newInfo.TightningId)
            dm.SetValue(spindleIdx, .ColumnCount - 3, newData)      'Add Cast Data (Only User Judge Pass Data)

            Dim count As Integer = trqang.Count()
            Dim timeX(count - 1) As Double, angX(count - 1) As Double, trqY(count - 1) As Double, curY(count - 1) As Double

            For Idx = 0 To trqang.Count() - 1
                ' Points are read from trqang in reverse order, so the last entry becomes index 0.
                Dim ent As Hnr2K.mbTrqCurve.TrqAngEntity = trqang(trqang.Count() - 1 - Idx)
                ' Torque is scaled by GetUnitKeta and angle and current by 10. For example, a raw
                ' Angle of 1234 becomes 123.4. The formatted strings are converted back to Double
                ' on assignment.
                trqY(Idx) = Format(ent.Trque / GetUnitKeta(GL_System.Project(PIdx).Spindle(SIdx)), GetMaxMinFormat(GL_System.Project(PIdx).Spindle(SIdx)))
                angX(Idx) = Format(ent.Angle / 10, "###0.0")
                curY(Idx) = Format(ent.Current / 10, "##0.0")
                ' Time is the sample period from LIST_S_PRM_TRC_SAMPLE times the point index, but
                ' only for SampleTime 0 to 7; any other value puts every point at time 0.
                If newInfo.SampleTime >= 0 And newInfo.SampleTime <= 7 Then
                    timeX(Idx) = Val(LIST_S_PRM_TRC_SAMPLE(newInfo.SampleTime)) * Idx
                Else
                    timeX(Idx) = 0.0
                End If
            Next

            EventTrqSet2(trqY, timeX, angX, curY, newInfo, GL_System.Project(PIdx).Spindle(SIdx))

            Dim newDataArr2 As String

            newDataArr2 = TrcInfoToString(newInfo)

            Dim tempLine As Integer
            tempLine = Val(.Cells(spindleIdx, .ColumnCount - 1).Text)

            ' A previous line for this row (not -1) is cleared first, so each spindle row keeps at
            ' most one curve on the chart.
            If tempLine <> -1 Then
                dispChartDataClear(tempLine)
            End If

            ' A free chart line is taken from getNODataLineIdx, and its index is stored in hidden
            ' column ColumnCount-1 for the next replacement.
            lineIdxPointer(0) = getNODataLineIdx()

            '----- Line Get
            dispChartDataSet(lineIdxPointer(0), trqY, timeX, angX, curY, id, spindleIdx)
            ' UBound + 1 stores the point count; an empty trqang gives 0-length arrays and stores
            ' 0.
            dm.SetValue(spindleIdx, .ColumnCount - 5, UBound(trqY) + 1)
            dm.SetValue(spindleIdx, .ColumnCount - 4, newDataArr2)
            dm.SetValue(spindleIdx, .ColumnCount - 1, lineIdxPointer(0))

            svSelectLineIdx = -1

            ' When automatic saving is on, the same scaled arrays and info are written out through
            ' newCurveDataWrite.
            If GL_System.Project(PIdx).iniFile.DC_AUTOSET = 1 Then
                newCurveDataWrite(id, assign, newData, trqY, timeX, angX, curY, newInfo)
            End If

        End With

    End Sub

#End Region

End Class
