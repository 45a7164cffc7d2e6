' Runs the I/O monitor form's polling as a handshake between timer-driven steps on the form and a
' background loop. ThreadProc repeats every 30 ms and does the port traffic for the selected tab:
' ioReq1 to ioReq3 for the I/O tabs, and VINRead, FieldBusIn or FieldBusOut for the others. Each
' DispTreadData routine turns Timer1 off on entry and back on to continue, moves its mode variable
' forward, posts requests and repaints controls when the background side reports a result. The two
' sides coordinate through shared fields such as ThreadReq, ThreadTimerMode, ThreadFinal, the
' per-tab mode counters, startOn and timerFlag. Clearing timerFlag is how either side ends
' monitoring, after which the timer side closes the project port and restores the buttons.
Option Strict Off
Option Explicit On
Imports Hnr2K
Imports Modbus
Partial Public Class frmIOManualOutput
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Number of barcode rows kept in the m_enVinData ring buffer; m_nVinDataPT wraps to 0 when it
    ''' reaches this count.
    ''' </summary>
    Private Const MAX_VIN_CNT As Integer = 50
    'スレッド間隔
    'ミリ秒台加算用--->10ミリ秒を加算
    '処理要求有無　0:要求なし
    '代入値
    '　-11:ポートエラー　/　11：処理完了
    '次のReadiiReadParameterの場合
    '　1:ReadIo1モード
    '　2:ReadIo2モード
    '処理モード
    '　0:最初の処理ルーチン抜け中
    '　1:ReadIo1処理中
    '　2;ReadIo2処理中
    '返却値
    '　スレッド内が全て完了時に使用
    'ReadIo1処理時に、各処理へ渡す変数がある場合に使用
    'Pram1：Ioリセット　/　Pram2,3：予備

    Private Sub DispTreadDataIO()
        ' One step of the I/O-tab state machine keyed on ThreadTimerMode: 0 sets up a start, 1
        ' waits for the reset request, 2 counts ticks and posts the next poll, and 3 and 4 wait
        ' for poll results and repaint. The tail decides whether to keep ticking or to hand over
        ' to the final coil write in ThreadProc through ThreadFinal.
        Dim i As Integer
        Dim j As Integer
        Dim retStatus As Integer


        ' Stopped while this step runs because Application.DoEvents in the repaint loops could
        ' otherwise let another tick enter mid-step; the tail turns it back on unless monitoring
        ' has finished.
        Timer1.Enabled = False

        '　-1:初期化中
        '　0:Start待ち
        '　1:内部変数に対しIn Out情報を反映中
        '　2:HNR-DB READ ＆ APIR Copy中
        '　3:HNR-DB Write
        '　11:処理完了
        Select Case ThreadTimerMode
            Case 0 '　0:Start待ち
                ' startOn marks a fresh start; without it there is nothing to set up, so the
                ' machine goes straight to interval counting.
                If startOn = True Then
                    'Inputコントロール情報を格納するローカル変数の初期化
                    For i = 0 To UBound(ctlInSw) - 1
                        ctlInSw(i) = 0
                    Next
                    For j = 0 To UBound(vInSw) - 1
                        vInSw(j) = 0
                    Next
                    '前回のVioライト終了後のデータがあるなら即Ioリセット開始
                    If VFlag = 0 And TabControlIO.SelectedIndex = 1 Then
                        ' The viewer tab (index 1) with VFlag 0 posts no reset request and starts
                        ' polling at once.
                        ThreadTimerMode = 2 'Ioリセットなし
                    Else
                        '前回のデータがなければIoリセット開始
                        If RadioButtonOK.Checked Then
                            ' ThreadReq1Prm1 carries the reset choice to the background side: 1
                            ' when RadioButtonOK is checked, otherwise 0.
                            ThreadReq1Prm1 = 1
                        Else
                            ThreadReq1Prm1 = 0
                        End If
                        ' Setting ThreadReq to 1 makes ThreadProc call ioReq1 on its next pass;
                        ' mode 1 then waits for the answer 11 or -11.
                        ThreadReq = 1
                        ThreadTimerMode = 1
                    End If
                Else
                    ThreadTimerMode = 2
                End If

            Case 1 '　1:内部変数に対しIn Out情報を反映中
                ' Any other ThreadReq value means ioReq1 has not answered yet, so the mode stays 1
                ' and the tail just re-arms the timer.
                If ThreadReq = -11 Then 'ポートエラー
                    ' On -11, ThreadReq1Prm1 is handed to PortError, and clearing timerFlag stops
                    ' further polling so the tail begins the finishing path.
                    retStatus = PortError(ThreadReq1Prm1, GL_System.Project(PIdx).Spindle(SIdx).SysPara.S_PRM_CODE_ADDRESS, GL_System.Project(PIdx).Name)
                    timerFlag = False

                    ThreadTimerMode = 2
                ElseIf ThreadReq = 11 Then '処理完了
                    ThreadTimerMode = 2
                End If

            Case 2 '　2:HNR-DB READ ＆ APIR Copy中
                'MiliSecond台までが指定されていた場合30ms感覚でスレッド内を処理しIntervalをTimerModeのカウントロジックで実現している
                If timerFlag Then
                    ThreadCount = ThreadCount + 1
                    ' Each tick counts as 10 ms of ThreadInterval. An interval of 100 posts after
                    ' 10 ticks. With 95 the limit is 9.5, so the post happens on the 10th tick.
                    If ThreadCount >= ThreadInterval / 10 Then
                        'タブ選択によって処理分割(手動IO(Output)タブは1-3を要求　それ以外は1-2を要求)
                        If TabControlIO.SelectedIndex = 0 Then
                            ' Tab 0 asks ThreadProc for ioReq2 and waits in mode 3; any other tab
                            ' asks for ioReq3 and waits in mode 4.
                            ThreadReq = 2
                            ThreadTimerMode = 3
                        Else
                            ThreadReq = 3
                            ThreadTimerMode = 4
                        End If
                        ' Reset so the next interval is counted from zero once the result has been
                        ' handled.
                        ThreadCount = 0
                    End If
                End If
            Case 3 '　3:HNR-DB Write
                ' Mode 3 waits for ThreadReq to become -21 or 21. On -21 the status kept in
                ' ThreadReq1Prm2 goes to PortError and polling stops.
                If ThreadReq = -21 Then 'AvtiveIO読み出しのポートエラー
                    retStatus = PortError(ThreadReq1Prm2, GL_System.Project(PIdx).Spindle(SIdx).SysPara.S_PRM_CODE_ADDRESS, GL_System.Project(PIdx).Name)
                    timerFlag = False

                    ' Mode 0 is not 2, so the tail re-arms the timer, and the next tick re-enters
                    ' the start logic, whose path depends on whether startOn is still set.
                    ThreadTimerMode = 0
                ElseIf ThreadReq = 21 Then 'AvtiveIO読み出し完了
                    ' Input lamps use control group 2 with a flat index: 0-15 main inputs, 16-19
                    ' extended inputs, 20-35 remote inputs, and 36-41, 42-65 and 66-68 for the Tcu
                    ' inputs. DoEvents after each lamp keeps the form responsive.
                    For i = 0 To 15
                        ctlIoOnOff(2, i, hnrIO.InputIn(i).Status)
                        Application.DoEvents()
                    Next i

                    For i = 0 To 3
                        ctlIoOnOff(2, 16 + i, hnrIO.InputExIn(i).Status)
                        Application.DoEvents()
                    Next i
                    ' Remote slots are painted only when strRemoteIOMount is "1"; otherwise
                    ' indexes 20-35 keep whatever they showed before.
                    If GL_System.Project(PIdx).Spindle(SIdx).SysInfo.strRemoteIOMount = "1" Then
                        For i = 0 To 15
                            ctlIoOnOff(2, 20 + i, hnrIO.InputRemoteIn(i).Status)
                            Application.DoEvents()
                        Next i
                    End If
                    ' A nonzero S_PRM_TABLE_SELECT enables the Tcu ranges 36-68; with 0 those
                    ' indexes are left untouched.
                    If GL_System.Project(PIdx).Spindle(SIdx).TraceArmSysPara.S_PRM_TABLE_SELECT <> 0 Then
                        For i = 0 To 5
                            ctlIoOnOff(2, 36 + i, hnrIO.InputTcuIn(i).Status)
                            Application.DoEvents()
                        Next i
                        For i = 0 To 23
                            ctlIoOnOff(2, 42 + i, hnrIO.InputTcuExIn(i).Status)
                            Application.DoEvents()
                        Next i
                        For i = 0 To 2
                            ctlIoOnOff(2, 66 + i, hnrIO.InputTcuSw(i).Status)
                            Application.DoEvents()
                        Next i
                    End If

                    ' Outputs go to control group 6 with the same index layout, except that the
                    ' relay outputs fill only 16-17, so 18-19 are not written here.
                    For i = 0 To 15
                        ctlIoOnOff(6, i, hnrIO.CoilIn(i).Status)
                        Application.DoEvents()
                    Next i

                    For i = 0 To 1
                        ctlIoOnOff(6, 16 + i, hnrIO.CoilRelayOut(i).Status)
                        Application.DoEvents()
                    Next i
                    If GL_System.Project(PIdx).Spindle(SIdx).SysInfo.strRemoteIOMount = "1" Then
                        For i = 0 To 15
                            ctlIoOnOff(6, 20 + i, hnrIO.CoilRemoteOut(i).Status)
                            Application.DoEvents()
                        Next i
                    End If
                    If GL_System.Project(PIdx).Spindle(SIdx).TraceArmSysPara.S_PRM_TABLE_SELECT <> 0 Then
                        For i = 0 To 5
                            ctlIoOnOff(6, 36 + i, hnrIO.CoilTcuOut(i).Status)
                            Application.DoEvents()
                        Next i
                        For i = 0 To 23
                            ctlIoOnOff(6, 42 + i, hnrIO.CoilTcuExOut(i).Status)
                            Application.DoEvents()
                        Next i
                        For i = 0 To 2
                            ctlIoOnOff(6, 66 + i, hnrIO.CoilTcuLed(i).Status)
                            Application.DoEvents()
                        Next i
                    End If
                    ' Clearing startOn ends the first-pass state shared with the background
                    ' routines, and mode 2 restarts interval counting.
                    startOn = False
                    ThreadTimerMode = 2
                End If
            Case 4
                ' Mode 4 mirrors mode 3 for the ioReq3 result: -31 reports the status kept in
                ' ThreadReq1Prm3 and stops polling, while 31 repaints from hnrVIO through vIoDisp.
                If ThreadReq = -31 Then 'AvtiveIO読み出しのポートエラー
                    retStatus = PortError(ThreadReq1Prm3, GL_System.Project(PIdx).Spindle(SIdx).SysPara.S_PRM_CODE_ADDRESS, GL_System.Project(PIdx).Name)
                    timerFlag = False

                    ThreadTimerMode = 0
                ElseIf ThreadReq = 31 Then 'AvtiveIO読み出し完了
                    vIoDisp(hnrVIO)
                    ' From here on ioReq3 no longer treats its passes as initial and starts
                    ' writing the edits collected by vIoSet.
                    startOn = False
                    ThreadTimerMode = 2
                End If

        End Select


        '実行中を表示し30ms間隔でタイマーを発生するようにする
        If timerFlag = True Or ThreadTimerMode <> 2 Then
            ' Ticking continues while polling is enabled or a request is still outstanding (any
            ' mode but 2); only an idle mode 2 with timerFlag cleared reaches the finishing logic
            ' below.
            LabelMoni.Text = gCommonMsgData(5)
            Timer1.Enabled = True
        Else 'スレッド内が全て完了した場合
            'IOTEST_DISPからの実行の場合は全スレッド完了時に自身ですべて終了処理を行う
            If VFlag = 0 And TabControlIO.SelectedIndex = 1 Then
                ' The viewer tab with VFlag 0 finishes directly, with no final coil write, and
                ' Timer1 stays off.
                ThreadReq = 0
                'ポートオープン確認済みフラグを解除する
                ProjectPortClose(GL_System.Project(PIdx), 0, True)
                LabelMoniCol.StopBlink()
                ButtonEn.Enabled = True
                '最終処理分岐へ
                moniStsDisp(0)
            Else
                '最終処理前ならタイマー30msで呼ばれている最終処理へ移行する
                If ThreadFinal = 0 Then
                    ' ThreadFinal 1 asks ThreadProc for the final coil write. ThreadProc sets 2
                    ' while writing and 3 when done, and this path finishes only at 3.
                    ThreadFinal = 1
                End If
                '最終処理が未処理＆最終処理中なら30ms間隔でタイマーを呼び直して最終処理を待つ
                If timerFlag = False And ThreadFinal = 3 Then
                    ThreadReq = 0
                    'ポートオープン確認済みフラグを解除する
                    ProjectPortClose(GL_System.Project(PIdx), 0, True)
                    LabelMoniCol.StopBlink()
                    ButtonEn.Enabled = True
                    ' Resetting ThreadFinal to 0 keeps the check after this block from repeating
                    ' the cleanup in the same tick.
                    ThreadFinal = 0
                    moniStsDisp(0)
                Else 'タブ選択によってTimerによる最終処理回数を階層化(1回転ではHNR-DBが読み込めないので1回転目で要求を出し、2回転目で読み込み後HNR-DBに書き込み)
                    ' Until ThreadProc reports 3, the timer keeps ticking and this branch is
                    ' re-entered on every tick.
                    Timer1.Enabled = True
                End If
            End If
        End If

        ' Also catches ThreadFinal 3 on ticks that took the first branch above; the finishing
        ' branch resets ThreadFinal, so each completion is cleaned up once.
        If timerFlag = False And ThreadFinal = 3 Then
            ThreadReq = 0
            'ポートオープン確認済みフラグを解除する
            ProjectPortClose(GL_System.Project(PIdx), 0, True)
            LabelMoniCol.StopBlink()
            ButtonEn.Enabled = True
            ThreadFinal = 0
            moniStsDisp(0)
        End If

    End Sub

    ''' <summary>
    ''' Copies coil values 0 through COIL_ADR_MAX, inclusive, from register 1 of Spindle(0)'s pMbHnr
    ''' into pDataBuffer, and does nothing when either side is Nothing. Spindle 0 is used whatever
    ''' SIdx is.
    ''' </summary>
    Private Sub CopyMyBufferToCoil()
        Dim mreg As modMbRegister
        Dim i As Integer

        mreg = GL_System.Project(PIdx).Spindle(0).pMbHnr.GetMbRegister(1)
        If (Not mreg Is Nothing) And (Not pDataBuffer Is Nothing) Then
            For i = 0 To COIL_ADR_MAX
                pDataBuffer.Coil(i).Value = mreg.Coil(i).Value
            Next
        End If

    End Sub

    ''' <summary>
    ''' Same copy for the input-status table ISts, indexes 0 through INPUT_STATUS_ADR_MAX inclusive,
    ''' from the same register into pDataBuffer.
    ''' </summary>
    Private Sub CopyMyBufferToInput()
        Dim mreg As modMbRegister
        Dim i As Integer

        mreg = GL_System.Project(PIdx).Spindle(0).pMbHnr.GetMbRegister(1)
        If (Not mreg Is Nothing) And (Not pDataBuffer Is Nothing) Then
            For i = 0 To INPUT_STATUS_ADR_MAX
                pDataBuffer.ISts(i).Value = mreg.ISts(i).Value
            Next
        End If

    End Sub

    ''' <summary>
    ''' Background loop that never returns. Each pass does the port work for the tab in
    ''' nTabSelectedIndex and then sleeps 30 ms. Tabs 0 and 1 are driven by ThreadReq, and tabs 2-4
    ''' by their own mode counters.
    ''' </summary>
    Private Sub ThreadProc()
        Do While True
            If nTabSelectedIndex = 0 Or nTabSelectedIndex = 1 Then
                ' ioReq3 replaces its request number with 31 or -31, so that request runs once and
                ' later passes fall into Case Else until the timer posts again.
                Select Case ThreadReq
                    Case 1
                        ioReq1()
                    Case 2
                        ioReq2()
                    Case 3
                        ioReq3()
                    Case Else
                        '最終処理にて実行
                        If timerFlag = False And ThreadTimerMode = 2 And ThreadFinal = 1 Then
                            ThreadFinal = 2
                            Call CheckPortBusy(GL_System.Project(PIdx), GL_System.Project(PIdx).Spindle(SIdx).SysPara.S_PRM_CODE_ADDRESS, "frmIOManualOutput_T" & SIdx.ToString("00"))
                            LabelMoniCol.StartBlink()
                            Dim stat As Integer
                            ' Coils are read fresh, copied into pDataBuffer, and written back with
                            ' IoStop set to 0, all under the port-busy lock.
                            stat = hnrVIO.ReadCoil(GL_System.Project(PIdx).Spindle(SIdx).SysPara.S_PRM_CODE_ADDRESS)

                            ' 最終ライト
                            Call CopyMyBufferToCoil()

                            hnrVIO.Out.IoStop = 0

                            stat = hnrVIO.WriteCoil()
                            Call ReleasePortBusy(GL_System.Project(PIdx), GL_System.Project(PIdx).Spindle(SIdx).SysPara.S_PRM_CODE_ADDRESS)
                            LabelMoniCol.PauseBlink()
                            ' 3 tells DispTreadDataIO that the write is finished and the port can
                            ' be closed.
                            ThreadFinal = 3
                        End If
                End Select
            Else
                ' Tabs 2, 3 and 4 poll barcodes, fieldbus inputs and fieldbus outputs; each of
                ' these routines returns at once while its mode is 0 or lower.
                If nTabSelectedIndex = 2 Then
                    Call VINRead()
                ElseIf nTabSelectedIndex = 3 Then
                    Call FieldBusIn()
                ElseIf nTabSelectedIndex = 4 Then
                    Call FieldBusOut()
                End If
            End If

            System.Threading.Thread.Sleep(30)
            System.Windows.Forms.Application.DoEvents()
        Loop
    End Sub

    ''' <summary>
    ''' Timer step for the fieldbus-input tab, paired with FieldBusIn through nFieldbusInMode. The
    ''' timer handles modes 2, 4 and 100, the background handles 1, 3 and 99, and each side hands
    ''' over by setting the next value.
    ''' </summary>
    Private Sub DispTreadDataFieldIN()
        Dim i As Integer


        Timer1.Enabled = False

        ' Entering mode 1 lets FieldBusIn read parameters and the bit map. Clearing startOn
        ' releases FieldBusIn, which returns early while startOn is set.
        If startOn = True Then
            nFieldbusInMode = 1
            startOn = False
        Else
            Select Case nFieldbusInMode
                ' Modes 1, 3 and 99 belong to FieldBusIn, so the timer only waits.
                Case 1 'ステータス読み出し中
                Case 2 'ステータス読み出し完了

                    '変化検出フラグ格納用変数初期化
                    For i = 0 To UBound(blnChangeFlag) - 1
                        blnChangeFlag(i) = False
                    Next

                    '変化外部データ格納用変数初期化
                    For i = 0 To UBound(strChangeData) - 1
                        strChangeData(i) = ""
                    Next

                    With FpSpread_FieldbusIN

                        .FpSpread.SuspendLayout()

                        'シートの行数の変更
                        .RowCount = 0
                        ' Two bytes per row with integer division: a length of 7 gives 3 rows, and
                        ' 0 or 1 still give one row.
                        If GL_System.Project(PIdx).Spindle(SIdx).SysPara.S_PRM_FIELD_IN_BYTE_LENGTH >= 2 Then
                            .RowCount = GL_System.Project(PIdx).Spindle(SIdx).SysPara.S_PRM_FIELD_IN_BYTE_LENGTH \ 2
                        Else
                            .RowCount = 1
                        End If

                        'ローを変更したらセット
                        For i = 0 To .RowCount - 1
                            .RowHeader.Cells(i, 0).Value = i
                        Next i

                        .FpSpread.ResumeLayout(True)

                    End With
                    ' Mode 3 makes FieldBusIn read values and set 4; this handler displays them
                    ' and sets 3 again, so reads and displays alternate until monitoring stops.
                    nFieldbusInMode = 3
                Case 3 '値読み出し中
                Case 4 '値読み出し完了
                    Call fieldbusInDisp(hnrFieldbus)
                    nFieldbusInMode = 3
                Case 99 '中断指令発生
                Case 100 '終了要求発生
                    ' Mode 100 is reached only after FieldBusIn has moved 99 to 100, so the port
                    ' is closed once the background side has stopped using it.
                    ProjectPortClose(GL_System.Project(PIdx), 0, True)
                    LabelMoniCol.StopBlink()
                    ButtonEn.Enabled = True
                    Timer1.Enabled = False
                    ' Mode 0 makes FieldBusIn return immediately, and Timer1 stays off, ending the
                    ' cycle.
                    nFieldbusInMode = 0
                    moniStsDisp(0)
                    Exit Sub
            End Select
        End If

        ' A failure on either side clears timerFlag; 99 then asks FieldBusIn to step to 100 on its
        ' next pass, so shutdown takes at least one background pass and one more tick.
        If timerFlag = False Then
            nFieldbusInMode = 99
        End If
        LabelMoni.Text = gCommonMsgData(5)
        Timer1.Enabled = True

    End Sub
    ''' <summary>
    ''' Same two-sided cycle as the input tab, using nFieldbusOutMode with FieldBusOut. It skips the
    ''' change-flag reset and displays with fieldbusOutDisp.
    ''' </summary>
    Private Sub DispTreadDataFieldOUT()
        Dim i As Integer


        Timer1.Enabled = False

        If startOn = True Then
            nFieldbusOutMode = 1
            startOn = False
        Else
            Select Case nFieldbusOutMode
                Case 1 'ステータス読み出し中
                Case 2 'ステータス読み出し完了
                    With FpSpread_FieldbusOUT
                        .FpSpread.SuspendLayout()

                        'シートの行数の変更
                        .RowCount = 0
                        ' Same two-bytes-per-row sizing, based on the output byte length.
                        If GL_System.Project(PIdx).Spindle(SIdx).SysPara.S_PRM_FIELD_OUT_BYTE_LENGTH >= 2 Then
                            .RowCount = GL_System.Project(PIdx).Spindle(SIdx).SysPara.S_PRM_FIELD_OUT_BYTE_LENGTH \ 2
                        Else
                            .RowCount = 1
                        End If

                        'ローを変更したらセット
                        For i = 0 To .RowCount - 1
                            .RowHeader.Cells(i, 0).Value = i
                        Next i

                        .FpSpread.ResumeLayout(True)

                    End With
                    nFieldbusOutMode = 3
                Case 3 '値読み出し中
                Case 4 '値読み出し完了
                    Call fieldbusOutDisp(hnrFieldbus)
                    nFieldbusOutMode = 3
                Case 99 '中断指令発生
                Case 100 '終了要求発生
                    ProjectPortClose(GL_System.Project(PIdx), 0, True)
                    LabelMoniCol.StopBlink()
                    ButtonEn.Enabled = True
                    Timer1.Enabled = False
                    nFieldbusOutMode = 0
                    moniStsDisp(0)
                    Exit Sub
            End Select
        End If

        If timerFlag = False Then
            nFieldbusOutMode = 99
        End If
        LabelMoni.Text = gCommonMsgData(5)
        Timer1.Enabled = True

    End Sub
    ''' <summary>
    ''' Timer step for the barcode tab, paired with VINRead through nVINReadMode. Modes 2 and 4
    ''' redraw the sheet and return to 3, and 99 and 100 shut down as on the fieldbus tabs.
    ''' </summary>
    Private Sub DispTreadDataVIN()
        Dim i As Integer
        Dim j As Integer


        Timer1.Enabled = False

        If startOn = True Then
            ' Resets the ring buffer: write position 0, not wrapped, and all 50 x 25 cells set to
            ' &HFFFF, a value no stored byte (0-255) can equal.
            m_nVinDataPT = 0
            m_bVinDataFG = False
            For i = 0 To MAX_VIN_CNT - 1
                For j = 0 To 25 - 1
                    m_enVinData(i, j) = &HFFFF
                Next j
            Next i
            nVINReadMode = 1
            startOn = False
        Else
            Select Case nVINReadMode
                Case 1 'システムパラメータ読み出し中
                Case 2 'システムパラメータ読み出し完了
                    DispSheetVIN()
                    nVINReadMode = 3
                Case 3 'バーコード受信待ち
                Case 4 'バーコード受信完了
                    ' Each received barcode redraws the whole sheet, and mode 3 resumes waiting
                    ' for the next one.
                    DispSheetVIN()
                    nVINReadMode = 3
                Case 99 '中断指令発生
                Case 100 '終了要求発生
                    ProjectPortClose(GL_System.Project(PIdx), 0, True)
                    LabelMoniCol.StopBlink()
                    ButtonEn.Enabled = True
                    Timer1.Enabled = False
                    nVINReadMode = 0
                    moniStsDisp(0)
                    Exit Sub
            End Select
        End If

        If timerFlag = False Then
            nVINReadMode = 99
        End If
        LabelMoni.Text = gCommonMsgData(5)
        Timer1.Enabled = True


    End Sub

    ''' <summary>
    ''' Background half of the fieldbus-input cycle. Mode 1 reads the parameters and bit map under
    ''' the port-busy lock, mode 3 reads values through FieldbusINWriteAndDisp, and 99 acknowledges
    ''' a stop by moving to 100. The return value is always 0.
    ''' </summary>
    Private Function FieldBusIn() As Integer
        Dim retStatus As Integer


        FieldBusIn = 0

        'モードが0,-1,-2の時は処理せずそのまま戻る
        If nFieldbusInMode <= 0 Then
            Exit Function
        End If

        ' Waits while startOn is set so the timer side can finish its start setup first.
        If startOn = True Then
            Exit Function
        End If
        Select Case nFieldbusInMode
            Case 99 '中断指令発生
                nFieldbusInMode = 100
            Case 100 '終了要求発生
            Case 1 'ステータス読み出し
                Call CheckPortBusy(GL_System.Project(PIdx), GL_System.Project(PIdx).Spindle(SIdx).SysPara.S_PRM_CODE_ADDRESS, "frmIOManualOutput_5_1" & SIdx.ToString("00"))
                LabelMoniCol.StartBlink()
                ' The code treats 1 from PortError as success. Any other result releases the port
                ' and clears timerFlag, which the timer side turns into mode 99.
                retStatus = hnrFieldbus.ReadParam(GL_System.Project(PIdx).Spindle(SIdx).SysPara.S_PRM_CODE_ADDRESS, GL_System.Project(PIdx).ControllerType)
                retStatus = PortError(retStatus, GL_System.Project(PIdx).Spindle(SIdx).SysPara.S_PRM_CODE_ADDRESS, GL_System.Project(PIdx).Name)
                If retStatus <> 1 Then
                    Call ReleasePortBusy(GL_System.Project(PIdx), GL_System.Project(PIdx).Spindle(SIdx).SysPara.S_PRM_CODE_ADDRESS)
                    LabelMoniCol.PauseBlink()

                    timerFlag = False
                Else
                    ' The bit map is read only after the parameters succeed. The port is released
                    ' before the result is judged, and success moves to mode 2 so the timer can
                    ' size the sheet.
                    retStatus = hnrFieldbus.ReadBitMap(GL_System.Project(PIdx).Spindle(SIdx).SysPara.S_PRM_CODE_ADDRESS)
                    retStatus = PortError(retStatus, GL_System.Project(PIdx).Spindle(SIdx).SysPara.S_PRM_CODE_ADDRESS, GL_System.Project(PIdx).Name)
                    Call ReleasePortBusy(GL_System.Project(PIdx), GL_System.Project(PIdx).Spindle(SIdx).SysPara.S_PRM_CODE_ADDRESS)
                    LabelMoniCol.PauseBlink()
                    If retStatus <> 1 Then
                        timerFlag = False
                    Else
                        nFieldbusInMode = 2
                    End If
                End If

            Case 2 'ステータス読み出し完了
                '割り込みインターバルの為の処理を入れる
            Case 3 '値読み出し
                Call CheckPortBusy(GL_System.Project(PIdx), GL_System.Project(PIdx).Spindle(SIdx).SysPara.S_PRM_CODE_ADDRESS, "frmIOManualOutput_5_2" & SIdx.ToString("00"))
                LabelMoniCol.StartBlink()
                ' Mode 4 hands the values to the timer side, which displays them and sets mode 3
                ' for the next read.
                FieldbusINWriteAndDisp(True)
                Call ReleasePortBusy(GL_System.Project(PIdx), GL_System.Project(PIdx).Spindle(SIdx).SysPara.S_PRM_CODE_ADDRESS)
                nFieldbusInMode = 4
            Case 4 '値読み出し完了
                '割り込みインターバルの為の処理を入れる
        End Select

    End Function

    ''' <summary>
    ''' Background half of the fieldbus-output cycle. Mode 1 matches FieldBusIn, and mode 3 reads
    ''' the output monitor instead. The return value is always 0.
    ''' </summary>
    Private Function FieldBusOut() As Integer
        Dim retStatus As Integer

        FieldBusOut = 0

        'モードが0,-1,-2の時は処理せずそのまま戻る
        If nFieldbusOutMode <= 0 Then
            Exit Function
        End If

        If startOn = True Then
            Exit Function
        End If

        Select Case nFieldbusOutMode
            Case 99 '中断指令発生
                nFieldbusOutMode = 100
            Case 100 '終了要求発生
            Case 1 'ステータス読み出し中
                Call CheckPortBusy(GL_System.Project(PIdx), GL_System.Project(PIdx).Spindle(SIdx).SysPara.S_PRM_CODE_ADDRESS, "frmIOManualOutput_6-1" & SIdx.ToString("00"))
                LabelMoniCol.StartBlink()
                retStatus = hnrFieldbus.ReadParam(GL_System.Project(PIdx).Spindle(SIdx).SysPara.S_PRM_CODE_ADDRESS, GL_System.Project(PIdx).ControllerType)
                retStatus = PortError(retStatus, GL_System.Project(PIdx).Spindle(SIdx).SysPara.S_PRM_CODE_ADDRESS, GL_System.Project(PIdx).Name)
                If retStatus <> 1 Then
                    Call ReleasePortBusy(GL_System.Project(PIdx), GL_System.Project(PIdx).Spindle(SIdx).SysPara.S_PRM_CODE_ADDRESS)
                    LabelMoniCol.PauseBlink()

                    timerFlag = False
                Else
                    retStatus = hnrFieldbus.ReadBitMap(GL_System.Project(PIdx).Spindle(SIdx).SysPara.S_PRM_CODE_ADDRESS)
                    retStatus = PortError(retStatus, GL_System.Project(PIdx).Spindle(SIdx).SysPara.S_PRM_CODE_ADDRESS, GL_System.Project(PIdx).Name)
                    Call ReleasePortBusy(GL_System.Project(PIdx), GL_System.Project(PIdx).Spindle(SIdx).SysPara.S_PRM_CODE_ADDRESS)
                    LabelMoniCol.PauseBlink()
                    If retStatus <> 1 Then
                        timerFlag = False
                    Else
                        nFieldbusOutMode = 2
                    End If
                End If

            Case 2 'ステータス読み出し完了
                '割り込みインターバルの為の処理を入れる
            Case 3 '値読み出し

                Dim nLength As Integer                                  'Field Out Byte Length
                nLength = GL_System.Project(PIdx).Spindle(SIdx).SysPara.S_PRM_FIELD_OUT_BYTE_LENGTH

                Call CheckPortBusy(GL_System.Project(PIdx), GL_System.Project(PIdx).Spindle(SIdx).SysPara.S_PRM_CODE_ADDRESS, "frmIOManualOutput_6-2" & SIdx.ToString("00"))
                LabelMoniCol.StartBlink()
                m_resultOutputArr = hnrFieldbus.ReadOutMonitor(GL_System.Project(PIdx).Spindle(SIdx).SysPara.S_PRM_CODE_ADDRESS, nLength)

                ' A Nothing result becomes status 0 and any array becomes 1, so PortError can
                ' judge ReadOutMonitor like the other port calls.
                If Not m_resultOutputArr Is Nothing Then
                    retStatus = 1
                Else
                    retStatus = 0
                End If

                retStatus = PortError(retStatus, GL_System.Project(PIdx).Spindle(SIdx).SysPara.S_PRM_CODE_ADDRESS, GL_System.Project(PIdx).Name)
                If retStatus <> 1 Then
                    timerFlag = False
                Else
                    nFieldbusOutMode = 4
                End If
                Call ReleasePortBusy(GL_System.Project(PIdx), GL_System.Project(PIdx).Spindle(SIdx).SysPara.S_PRM_CODE_ADDRESS)
                LabelMoniCol.PauseBlink()
            Case 4 '値読み出し完了
                '割り込みインターバルの為の処理を入れる
        End Select

    End Function

    ''' <summary>
    ''' Background half of the barcode tab. Each active pass refreshes coils and inputs. Mode 1 also
    ''' reads the system parameters, and mode 3 checks for a new barcode. Returns 1 only on the pass
    ''' that stores a barcode, otherwise 0.
    ''' </summary>
    Private Function VINRead() As Integer
        Dim stat As Integer

        VINRead = 0

        'モードが0,-1,-2の時は処理せずそのまま戻る
        If nVINReadMode <= 0 Then
            Exit Function
        End If

        If startOn = True Then
            Exit Function
        End If

        Select Case nVINReadMode
            ' 99 is only acknowledged here; the timer side closes the port when it sees 100.
            Case 99 '中断指令発生
                nVINReadMode = 100
            Case 100 '終了要求発生
            Case Else
                Call CheckPortBusy(GL_System.Project(PIdx), GL_System.Project(PIdx).Spindle(SIdx).SysPara.S_PRM_CODE_ADDRESS, "frmIOManualOutput_4" & SIdx.ToString("00"))
                LabelMoniCol.StartBlink()
                ' Coils and then inputs are read on every active pass before any mode-specific
                ' work. A failure at any step releases the port, pauses the blink and clears
                ' timerFlag, which the timer side turns into mode 99.
                stat = hnrVIO.ReadCoil(GL_System.Project(PIdx).Spindle(SIdx).SysPara.S_PRM_CODE_ADDRESS)
                stat = PortError(stat, GL_System.Project(PIdx).Spindle(SIdx).SysPara.S_PRM_CODE_ADDRESS, GL_System.Project(PIdx).Name)
                If stat <> 1 Then
                    Call ReleasePortBusy(GL_System.Project(PIdx), GL_System.Project(PIdx).Spindle(SIdx).SysPara.S_PRM_CODE_ADDRESS)
                    LabelMoniCol.PauseBlink()
                    timerFlag = False
                    Exit Function
                End If
                stat = hnrVIO.ReadInput(GL_System.Project(PIdx).Spindle(SIdx).SysPara.S_PRM_CODE_ADDRESS)
                stat = PortError(stat, GL_System.Project(PIdx).Spindle(SIdx).SysPara.S_PRM_CODE_ADDRESS, GL_System.Project(PIdx).Name)
                If stat <> 1 Then
                    Call ReleasePortBusy(GL_System.Project(PIdx), GL_System.Project(PIdx).Spindle(SIdx).SysPara.S_PRM_CODE_ADDRESS)
                    LabelMoniCol.PauseBlink()
                    timerFlag = False
                    Exit Function
                End If
                If nVINReadMode = 1 Then
                    Call CopyMyBufferToCoil()
                    stat = hnrSysPara.ReadSysParam(GL_System.Project(PIdx).Spindle(SIdx).SysPara.S_PRM_CODE_ADDRESS, GL_System.Project(PIdx).ControllerType, Nothing)
                    stat = PortError(stat, GL_System.Project(PIdx).Spindle(SIdx).SysPara.S_PRM_CODE_ADDRESS, GL_System.Project(PIdx).Name)
                    If stat <> 1 Then
                        Call ReleasePortBusy(GL_System.Project(PIdx), GL_System.Project(PIdx).Spindle(SIdx).SysPara.S_PRM_CODE_ADDRESS)
                        LabelMoniCol.PauseBlink()
                        timerFlag = False
                        Exit Function
                    End If
                    ' IdPosition from the system parameters is kept in m_strIdPosition, and mode 2
                    ' then lets the timer draw the sheet.
                    m_strIdPosition = hnrSysPara.Item.IdPosition
                    nVINReadMode = 2
                ElseIf nVINReadMode = 2 Then
                ElseIf nVINReadMode = 3 Then
                    ' Edge detection: a barcode is taken only when ReceiveBarcode is 1 now and
                    ' fReceiveBarcode shows it was not 1 on the previous pass, so a signal that
                    ' stays high is read once.
                    If hnrVIO.Inp.ReceiveBarcode = 1 And Not fReceiveBarcode Then
                        Dim b() As Byte
                        b = hnrFieldbus.ReadCrrID(GL_System.Project(PIdx).Spindle(SIdx).SysPara.S_PRM_CODE_ADDRESS)
                        If Not b Is Nothing Then
                            Dim len As Integer = b.GetLength(0)
                            Dim j As Integer
                            ' At most 25 bytes are copied into the 25 columns. For a 30-byte
                            ' result, len becomes 24 and j runs 0-24. For 10 bytes, j runs 0-9. An
                            ' empty array copies nothing but still advances the row, leaving its
                            ' cells at &HFFFF.
                            If len > 24 Then len = 24
                            For j = 0 To Math.Min(len, b.GetLength(0) - 1)
                                m_enVinData(m_nVinDataPT, j) = CInt(b(j))
                            Next j
                            ' After row 49 the pointer wraps to 0, and m_bVinDataFG records that
                            ' the buffer has wrapped at least once.
                            m_nVinDataPT = m_nVinDataPT + 1
                            If (m_nVinDataPT >= MAX_VIN_CNT) Then
                                m_bVinDataFG = True
                                m_nVinDataPT = 0
                            End If
                            VINRead = 1
                            nVINReadMode = 4
                        End If
                    End If
                ElseIf nVINReadMode = 4 Then
                End If

                ' fReceiveBarcode is updated on every active pass, including passes with no read,
                ' so the edge test always compares against the previous pass.
                Call ReleasePortBusy(GL_System.Project(PIdx), GL_System.Project(PIdx).Spindle(SIdx).SysPara.S_PRM_CODE_ADDRESS)
                LabelMoniCol.PauseBlink()
                If hnrVIO.Inp.ReceiveBarcode = 0 Then
                    fReceiveBarcode = False
                Else
                    fReceiveBarcode = True
                End If

        End Select

    End Function

    ''' <summary>
    ''' Background handler for request 3 under the port-busy lock. It reads coils, writes pending
    ''' edits once the first cycle is over, and then reads inputs. It leaves 31 in ThreadReq on
    ''' success, or -31 with the failing status in ThreadReq1Prm3, for DispTreadDataIO mode 4.
    ''' </summary>
    Private Function ioReq3() As Integer
        Dim retStatus As Integer


        Call CheckPortBusy(GL_System.Project(PIdx), GL_System.Project(PIdx).Spindle(SIdx).SysPara.S_PRM_CODE_ADDRESS, "frmIOManualOutput_3" & SIdx.ToString("00"))

        LabelMoniCol.StartBlink()

        retStatus = hnrVIO.ReadCoil(GL_System.Project(PIdx).Spindle(SIdx).SysPara.S_PRM_CODE_ADDRESS)
        If retStatus <> 1 Then
            ThreadReq1Prm3 = retStatus
            ThreadReq = -31
        Else
            Call CopyMyBufferToCoil()
            ' While startOn is still set the pass only reads. DispTreadDataIO clears startOn after
            ' showing the first result, so nothing is written before the screen has shown the
            ' device state.
            If startOn = False Then

                ' vwFlag is cleared before vIoSet and checked after it, so WriteCoil2 runs only on
                ' passes where vIoSet set it.
                vwFlag = False
                vIoSet(hnrVIO)
                If vwFlag = True Then
                    retStatus = hnrVIO.WriteCoil2()
                    If retStatus <> 1 Then
                        ThreadReq1Prm3 = retStatus
                        ThreadReq = -31
                    End If
                End If
            End If
            ' ThreadReq is still 3 unless the write failed, so a failed write skips the input read
            ' and keeps -31.
            If ThreadReq > 0 Then
                retStatus = hnrVIO.ReadInput(GL_System.Project(PIdx).Spindle(SIdx).SysPara.S_PRM_CODE_ADDRESS)
                If retStatus <> 1 Then
                    ThreadReq1Prm3 = retStatus
                    ThreadReq = -31
                Else
                    Call CopyMyBufferToInput()
                    ThreadReq = 31
                End If
            End If
        End If

        ' The port is released on every outcome, and ThreadReq no longer holds 3, so ThreadProc
        ' will not run this again until the timer posts a new request.
        Call ReleasePortBusy(GL_System.Project(PIdx), GL_System.Project(PIdx).Spindle(SIdx).SysPara.S_PRM_CODE_ADDRESS)
        LabelMoniCol.PauseBlink()


    End Function


End Class
