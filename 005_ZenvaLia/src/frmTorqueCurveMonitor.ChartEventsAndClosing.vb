' Lets the user place and step two point markers, A and B, along one selected torque curve on four
' charts: time, angle, current and a second current view, chosen by radio buttons. It also keeps
' that selection in step with the result sheet, shows the marker readouts, and handles closing,
' settings saving and curve file loading. A click in the sheet's select column sets
' sheetSelectAtivePos. Timer1_Tick turns that into selectLineIdx, resets the markers and
' highlights the curve in gray. The step buttons and chart clicks then move the markers through
' makerSet, and later ticks read the axis value labels to fill the A, B and A−B labels.
Imports C1.Win.C1Chart
Imports FarPoint.Win.Spread
Imports FarPoint.Win.Spread.Model

Partial Public Class frmTorqueCurveMonitor
    Inherits System.Windows.Forms.Form

    '共通変数

    Private Sub ButtonB_A_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ButtonFF_A.Click, ButtonF_A.Click, ButtonB_A.Click, ButtonFF_B.Click, ButtonF_B.Click, ButtonB_B.Click, ButtonBB_B.Click, ButtonBB_A.Click

        '2007/10/16
        Dim cMoveCnt As Integer
        ' Points moved per press: 1 for a single step, or MARKSTEPMAXX for a fast jump.
        Dim cStepCnt As Integer
        ' cMoveAB sets direction: 0 moves toward point index 0, 1 toward the series' last point.
        ' cMoveCnt picks the marker: 1 is the A position array, 0 is B.
        Dim cMoveAB As Integer

        ' Read from the active chart; it is only needed to find the last valid point index when
        ' stepping forward.
        Dim c1Data As ChartData


        ' Markers can only move when the charts exist and Timer1_Tick has resolved a visible
        ' selected curve.
        If IsNothing(Chart) Then Exit Sub
        If selectLineIdx = -1 Then Exit Sub 'ラインNothing

        ' These plot indexes follow the radio button order. Timer1_Tick uses the same mapping, so
        ' the two must stay in sync.
        Const c1CHPAGE = 0
        Const c1CHANGL = 1
        Const c1CHCUR = 2
        Const c1CHCUR2 = 3

        Dim SwX As ValueLabelsCollection
        Dim SwY As ValueLabelsCollection

        Dim plotIdx As Integer
        If RadioButtonTIME.Checked = True Then
            plotIdx = c1CHPAGE
        ElseIf RadioButtonANG.Checked = True Then
            plotIdx = c1CHANGL
        ElseIf RadioButtonCUR.Checked = True Then
            plotIdx = c1CHCUR
        Else
            plotIdx = c1CHCUR2
        End If


        SwX = Chart(plotIdx).ChartArea.AxisX.ValueLabels
        SwY = Chart(plotIdx).ChartArea.AxisY.ValueLabels

        ' Only series selectLineIdx of group 0 is stepped. Its X array length bounds forward
        ' moves.
        c1Data = Chart(plotIdx).ChartGroups(0).ChartData

        ' Button tags 0–3 drive marker A and 4–7 drive marker B. Within each group the order is
        ' fast back, single back, single forward, fast forward. Any other tag leaves all three
        ' values 0, so marker B is re-placed where it is, or at 0 if it was already at 0.
        If sender.tag = 0 Then
            cMoveCnt = 1
            cStepCnt = MARKSTEPMAXX
            cMoveAB = 0
        ElseIf sender.tag = 1 Then
            cMoveCnt = 1
            cStepCnt = 1
            cMoveAB = 0
        ElseIf sender.tag = 2 Then
            cMoveCnt = 1
            cStepCnt = 1
            cMoveAB = 1
        ElseIf sender.tag = 3 Then
            cMoveCnt = 1
            cStepCnt = MARKSTEPMAXX
            cMoveAB = 1
        ElseIf sender.tag = 4 Then
            cMoveCnt = 0
            cStepCnt = MARKSTEPMAXX
            cMoveAB = 0
        ElseIf sender.tag = 5 Then
            cMoveCnt = 0
            cStepCnt = 1
            cMoveAB = 0
        ElseIf sender.tag = 6 Then
            cMoveCnt = 0
            cStepCnt = 1
            cMoveAB = 1
        ElseIf sender.tag = 7 Then
            cMoveCnt = 0
            cStepCnt = MARKSTEPMAXX
            cMoveAB = 1
        End If


        If cMoveAB = 0 Then
            '@0 = A
            If cMoveCnt = 1 Then
                ' Clamps at the first point. From position 1 a single step gives 1−1=0, which hits
                ' the <=0 branch. From position 5 it gives 4.
                If selectLinePosA(plotIdx) - cStepCnt <= 0 Then
                    selectLinePosA(plotIdx) = 0
                Else
                    selectLinePosA(plotIdx) = selectLinePosA(plotIdx) - cStepCnt
                End If
                ' Positions are kept per plot index, so each of the four charts keeps its own A
                ' and B markers independently.
                makerSet(plotIdx, cMoveCnt, selectLineIdx, selectLinePosA(plotIdx))
            Else
                If selectLinePosB(plotIdx) - cStepCnt <= 0 Then
                    selectLinePosB(plotIdx) = 0
                Else
                    selectLinePosB(plotIdx) = selectLinePosB(plotIdx) - cStepCnt
                End If
                makerSet(plotIdx, cMoveCnt, selectLineIdx, selectLinePosB(plotIdx))
            End If
        Else
            If cMoveCnt = 1 Then
                ' Clamps at the last point. For a 100-point series with step 1, position 98
                ' becomes 99 and position 99 stays 99, because 99+1>=99 clamps it.
                If selectLinePosA(plotIdx) + cStepCnt >= c1Data.SeriesList.Item(selectLineIdx).X.Length - 1 Then
                    selectLinePosA(plotIdx) = c1Data.SeriesList.Item(selectLineIdx).X.Length - 1
                Else
                    selectLinePosA(plotIdx) = selectLinePosA(plotIdx) + cStepCnt
                End If
                makerSet(plotIdx, cMoveCnt, selectLineIdx, selectLinePosA(plotIdx))
            Else
                If selectLinePosB(plotIdx) + cStepCnt >= c1Data.SeriesList.Item(selectLineIdx).X.Length - 1 Then
                    selectLinePosB(plotIdx) = c1Data.SeriesList.Item(selectLineIdx).X.Length - 1
                Else
                    selectLinePosB(plotIdx) = selectLinePosB(plotIdx) + cStepCnt
                End If
                makerSet(plotIdx, cMoveCnt, selectLineIdx, selectLinePosB(plotIdx))
            End If
        End If
    End Sub


    ''' <summary>
    ''' Each chart's Tag is its plot index, so one handler serves all four charts. A left click
    ''' places marker A and any other button places marker B, at the clicked point of the selected
    ''' curve.
    ''' </summary>
    Private Sub C1Chart1_MouseClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles C1Chart1.MouseClick, C1Chart2.MouseClick, C1Chart3.MouseClick, C1Chart4.MouseClick

        If selectLineIdx = -1 Then Exit Sub 'ラインNothing

        Dim idxPosint As Integer
        Dim idxSeries As Integer

        idxPosint = 0
        idxSeries = 0

        'チャートエリアを求める
        Dim plotArea As Point = Chart(sender.tag).ChartArea.PlotArea.Location
        Dim plotSize As Size = Chart(sender.tag).ChartArea.PlotArea.Size

        Dim xVal As Single
        Dim yVal As Single

        '座標の取得
        If Chart(sender.tag).ChartGroups(0).CoordToDataCoord(e.X, e.Y, xVal, yVal) Then
            'Max&Minの範囲チェック
            If e.X >= plotArea.X And e.X <= plotArea.X + plotSize.Width And e.Y >= plotArea.Y And e.Y <= plotArea.Y + plotSize.Height Then
                ''ラインとの距離Check
                If CBool(Chart(sender.tag).ChartGroups(0).CoordToPointIndex(e.X, e.Y, PlotElementEnum.Series, selectLineIdx, idxPosint, idxSeries)) = True Then
                    If e.Button = Windows.Forms.MouseButtons.Left Then
                        makerSet(sender.tag, 1, selectLineIdx, idxPosint)
                    Else
                        makerSet(sender.tag, 0, selectLineIdx, idxPosint)
                    End If
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' Value-label change handlers. The suffix _T, _A, _C or _C2 gives plot 0–3. XA/YA pass marker
    ''' 1 (A) and XB/YB pass marker 0 (B). The third argument is the axis: 0 for X, 1 for Y.
    ''' </summary>
    Private Sub ValueLabelChangedHandlerXA_T(ByVal sender As Object, ByVal e As EventArgs)
        makerSetPoint(0, 1, 0, selectLineIdx)
    End Sub
    Private Sub ValueLabelChangedHandlerXB_T(ByVal sender As Object, ByVal e As EventArgs)
        makerSetPoint(0, 0, 0, selectLineIdx)
    End Sub
    Private Sub ValueLabelChangedHandlerYA_T(ByVal sender As Object, ByVal e As EventArgs)
        makerSetPoint(0, 1, 1, selectLineIdx)
    End Sub
    Private Sub ValueLabelChangedHandlerYB_T(ByVal sender As Object, ByVal e As EventArgs)
        makerSetPoint(0, 0, 1, selectLineIdx)

    End Sub

    ''' <summary>
    ''' Same pattern for plot 1, the angle chart.
    ''' </summary>
    Private Sub ValueLabelChangedHandlerXA_A(ByVal sender As Object, ByVal e As EventArgs)
        makerSetPoint(1, 1, 0, selectLineIdx)
    End Sub
    Private Sub ValueLabelChangedHandlerXB_A(ByVal sender As Object, ByVal e As EventArgs)
        makerSetPoint(1, 0, 0, selectLineIdx)
    End Sub
    Private Sub ValueLabelChangedHandlerYA_A(ByVal sender As Object, ByVal e As EventArgs)
        makerSetPoint(1, 1, 1, selectLineIdx)
    End Sub
    Private Sub ValueLabelChangedHandlerYB_A(ByVal sender As Object, ByVal e As EventArgs)
        makerSetPoint(1, 0, 1, selectLineIdx)

    End Sub


    ''' <summary>
    ''' Same pattern for plot 2, the current chart.
    ''' </summary>
    Private Sub ValueLabelChangedHandlerXA_C(ByVal sender As Object, ByVal e As EventArgs)
        makerSetPoint(2, 1, 0, selectLineIdx)
    End Sub
    Private Sub ValueLabelChangedHandlerXB_C(ByVal sender As Object, ByVal e As EventArgs)
        makerSetPoint(2, 0, 0, selectLineIdx)
    End Sub
    Private Sub ValueLabelChangedHandlerYA_C(ByVal sender As Object, ByVal e As EventArgs)
        makerSetPoint(2, 1, 1, selectLineIdx)
    End Sub
    Private Sub ValueLabelChangedHandlerYB_C(ByVal sender As Object, ByVal e As EventArgs)
        makerSetPoint(2, 0, 1, selectLineIdx)

    End Sub


    ''' <summary>
    ''' Same pattern for plot 3, the second current chart.
    ''' </summary>
    Private Sub ValueLabelChangedHandlerXA_C2(ByVal sender As Object, ByVal e As EventArgs)
        makerSetPoint(3, 1, 0, selectLineIdx)
    End Sub
    Private Sub ValueLabelChangedHandlerXB_C2(ByVal sender As Object, ByVal e As EventArgs)
        makerSetPoint(3, 0, 0, selectLineIdx)
    End Sub
    Private Sub ValueLabelChangedHandlerYA_C2(ByVal sender As Object, ByVal e As EventArgs)
        makerSetPoint(3, 1, 1, selectLineIdx)
    End Sub
    Private Sub ValueLabelChangedHandlerYB_C2(ByVal sender As Object, ByVal e As EventArgs)
        makerSetPoint(3, 0, 1, selectLineIdx)

    End Sub
    ''' <summary>
    ''' Polls the sheet selection, applies any change to all four charts, then refreshes the marker
    ''' readouts for the active plot only.
    ''' </summary>
    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        Dim CH_TRQfmt As String
        Dim CH_Xfmt As String
        Dim plotIdx As Integer

        Const c1CHPAGE = 0
        Const c1CHANGL = 1
        Const c1CHCUR = 2
        Const c1CHCUR2 = 3

        ' Sets the number format for X readouts on each plot. Torque (Y) formats are chosen
        ' further down.
        If RadioButtonTIME.Checked = True Then
            plotIdx = c1CHPAGE
            CH_Xfmt = "0.0"
        ElseIf RadioButtonANG.Checked = True Then
            plotIdx = c1CHANGL
            CH_Xfmt = "###0.0"
        ElseIf RadioButtonCUR.Checked = True Then
            plotIdx = c1CHCUR
            CH_Xfmt = "##0.0"
        Else
            plotIdx = c1CHCUR2
            CH_Xfmt = "0.0"
        End If

        '事前設定
        If IsNothing(Chart) = False Then
            Dim pos As Integer
            Dim data As Integer

            ' The sheet's last column holds the chart series index for a row, or −1 when the row
            ' has no curve. Column 2 holds the line ID used to look up its configured color.
            With FpSpread_SheetResult
                If sheetSelectAtivePos >= 0 Then
                    pos = sheetSelectAtivePos
                    data = Val(.Cells(pos, .ColumnCount - 1).Text)

                    If data = -1 Then
                        selectLineIdx = -1
                        selectLineID = -1

                    Else
                        'データ指示カーブが表示状態にあるか
                        If Chart(plotIdx).ChartGroups(0).ChartData.Item(data).Display = SeriesDisplayEnum.Hide Then
                            selectLineIdx = -1
                            selectLineID = -1
                        Else
                            selectLineIdx = data
                            selectLineID = Val(.Cells(pos, 2).Text)

                            ' Markers are reset only when the selection changes, so positions the
                            ' user sets survive later ticks. On every chart A goes to point 0 and
                            ' B to the last point.
                            If svSelectLineIdx <> selectLineIdx Then
                                'データ指示が前回と変わっている
                                makerSet(0, 1, selectLineIdx, 0)
                                makerSet(0, 0, selectLineIdx, Chart(0).ChartGroups(0).ChartData.SeriesList.Item(selectLineIdx).X.Length - 1)

                                makerSet(1, 1, selectLineIdx, 0)
                                makerSet(1, 0, selectLineIdx, Chart(1).ChartGroups(0).ChartData.SeriesList.Item(selectLineIdx).X.Length - 1)

                                makerSet(2, 1, selectLineIdx, 0)
                                makerSet(2, 0, selectLineIdx, Chart(2).ChartGroups(0).ChartData.SeriesList.Item(selectLineIdx).X.Length - 1)

                                makerSet(3, 1, selectLineIdx, 0)
                                makerSet(3, 0, selectLineIdx, Chart(3).ChartGroups(0).ChartData.SeriesList.Item(selectLineIdx).X.Length - 1)
                            End If
                        End If
                    End If
                Else
                    selectLineIdx = -1
                End If
            End With

            ' The previous curve gets its configured color back before the new one turns gray.
            ' DC_TRQCURVE is indexed by line ID minus 1, so line IDs start at 1.
            If svSelectLineIdx <> selectLineIdx Then
                'データ指示が前回と変わっている
                If svSelectLineIdx <> -1 Then
                    '前回指示を設定値色に戻す
                    Chart(0).ChartGroups(0).ChartData.Item(svSelectLineIdx).LineStyle.Color = GetColor(GL_StartIni.DC_TRQCURVE(svSelectLineID - 1))
                    Chart(1).ChartGroups(0).ChartData.Item(svSelectLineIdx).LineStyle.Color = GetColor(GL_StartIni.DC_TRQCURVE(svSelectLineID - 1))
                    Chart(2).ChartGroups(0).ChartData.Item(svSelectLineIdx).LineStyle.Color = GetColor(GL_StartIni.DC_TRQCURVE(svSelectLineID - 1))
                    Chart(3).ChartGroups(0).ChartData.Item(svSelectLineIdx).LineStyle.Color = GetColor(GL_StartIni.DC_TRQCURVE(svSelectLineID - 1))
                End If
                If selectLineIdx <> -1 Then
                    ' 指示中ラインは色を変える
                    Chart(0).ChartGroups(0).ChartData.Item(selectLineIdx).LineStyle.Color = Color.Gray
                    Chart(1).ChartGroups(0).ChartData.Item(selectLineIdx).LineStyle.Color = Color.Gray
                    Chart(2).ChartGroups(0).ChartData.Item(selectLineIdx).LineStyle.Color = Color.Gray
                    Chart(3).ChartGroups(0).ChartData.Item(selectLineIdx).LineStyle.Color = Color.Gray
                End If
            End If
            ' Stored so the next tick can detect a change and knows which curve and color to
            ' restore.
            svSelectLineIdx = selectLineIdx
            svSelectLineID = selectLineID
        End If

        ' With no charts or no selection, all readouts are hidden. The active plot's marker
        ' gridlines are also switched off so no marker lines stay drawn.
        If IsNothing(Chart) = True Or selectLineIdx = -1 Then
            LabelTRQA.Visible = False
            LabelA.Visible = False
            LabelTRQB.Visible = False
            LabelB.Visible = False
            LabelTRQAB.Visible = False
            LabelAB.Visible = False
            '**2010/02/17 Tサイン見えたまま
            If IsNothing(Chart) = False Then
                Chart(plotIdx).ChartArea.AxisX.ValueLabels(1).GridLine = False
                Chart(plotIdx).ChartArea.AxisX.ValueLabels(0).GridLine = False
                Chart(plotIdx).ChartArea.AxisY.ValueLabels(1).GridLine = False
                Chart(plotIdx).ChartArea.AxisY.ValueLabels(0).GridLine = False
            End If
            Exit Sub
        End If

        LabelTRQA.Visible = True
        LabelA.Visible = True
        LabelTRQB.Visible = True
        LabelB.Visible = True
        LabelTRQAB.Visible = True
        LabelAB.Visible = True

        ' Value label 1 carries marker A and label 0 carries marker B; both are drawn as gridlines
        ' while a curve is selected.
        Chart(plotIdx).ChartArea.AxisX.ValueLabels(1).GridLine = True
        Chart(plotIdx).ChartArea.AxisX.ValueLabels(0).GridLine = True
        Chart(plotIdx).ChartArea.AxisY.ValueLabels(1).GridLine = True
        Chart(plotIdx).ChartArea.AxisY.ValueLabels(0).GridLine = True

        ' The second current plot uses a fixed torque format. The others take their format from
        ' the current spindle's settings.
        If RadioButtonCUR2.Checked = True Then
            CH_TRQfmt = "##0.0"
        Else
            CH_TRQfmt = GetMaxMinFormat(GL_System.Project(PIdx).Spindle(SIdx))
        End If

        ' The A readouts come from value label 1 and the B readouts from label 0. The A−B labels
        ' are A minus B, so with A at 12.5 and B at 10.0 they show 2.5, and the result is negative
        ' when B lies right of A.
        LabelTRQA.Text = Format(Chart(plotIdx).ChartArea.AxisY.ValueLabels(1).NumericValue, CH_TRQfmt)
        LabelA.Text = Format(Chart(plotIdx).ChartArea.AxisX.ValueLabels(1).NumericValue, CH_Xfmt)

        LabelTRQB.Text = Format(Chart(plotIdx).ChartArea.AxisY.ValueLabels(0).NumericValue, CH_TRQfmt)
        LabelB.Text = Format(Chart(plotIdx).ChartArea.AxisX.ValueLabels(0).NumericValue, CH_Xfmt)

        LabelTRQAB.Text = Format(Chart(plotIdx).ChartArea.AxisY.ValueLabels(1).NumericValue - Chart(plotIdx).ChartArea.AxisY.ValueLabels(0).NumericValue, CH_TRQfmt)
        LabelAB.Text = Format(Chart(plotIdx).ChartArea.AxisX.ValueLabels(1).NumericValue - Chart(plotIdx).ChartArea.AxisX.ValueLabels(0).NumericValue, CH_Xfmt)

    End Sub
    ''' <summary>
    ''' First asks about unsaved settings. A refusal cancels here, and nothing below clears
    ''' e.Cancel, so that refusal always holds.
    ''' </summary>
    Private Sub frmTorqueCurveMonitor_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        '2009/04/27
        If settingCheck() = True Then
            If gMsgOut(44, "") <> MsgBoxResult.Yes Then
                e.Cancel = True
            End If
        End If

        'クローズ処理
        Dim trace As System.Diagnostics.StackTrace = New System.Diagnostics.StackTrace(True)
        ' Frame 7 is the eighth frame up the current call stack. Its method name is used to tell a
        ' close started by the MDI parent's DefFrameProc from other closes.
        Dim frame8 As System.Diagnostics.StackFrame = trace.GetFrame(7)
        'DefFrameProcの時(起動した子画面を閉じる時)又はSystem_Closeの時は問い合わせを行わない
        If frame8.GetMethod().Name = "DefFrameProc" And Me.ParentForm IsNot Nothing Then
            Exit Sub
        ElseIf (Me.Cancel_Button.Enabled = True) Or (GL_CloseFlag = True) Then
        Else
            e.Cancel = True
            Exit Sub
        End If
    End Sub

    Private Sub frmTorqueCurveMonitor_FormClosed(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        ' Both worker threads are aborted and then joined, so the form finishes closing only after
        ' they have stopped.
        If GL_ThreadSw = 1 Then
            ThreadP(0).Abort()
            ThreadP(0).Join()
            ThreadP(1).Abort()
            ThreadP(1).Join()
        End If

        ' If monitoring is still running, its timer is stopped, the project port is closed and the
        ' blinking status label is stopped. If the timer is already off, only the flag is cleared.
        If timerFlag = True Then
            If TimerMoni.Enabled = False Then
                timerFlag = False
            Else
                TimerMoni.Enabled = False
                '取り込み中
                timerFlag = False
                ProjectPortClose(GL_System.Project(PIdx), 0, True)
                LabelMoniCol.StopBlink()
                ButtonStop.Enabled = True
            End If
        End If

        ' Clears the spindle's open-form flag, then stores the form's position and size.
        GL_System.Project(PIdx).Spindle(SIdx).frmTorqueCurveMonitor_Flag = False
        'フォームの位置とサイズを記憶
        gFrmPosSize(Me, 1, 0, -1)
    End Sub

    Private Sub frmTorqueCurveMonitor_Shown(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Shown

    End Sub

    ''' <summary>
    ''' Goes through FormClosing. The button is enabled when clicked, so the close passes the
    ''' Cancel_Button check there, after the unsaved-settings prompt.
    ''' </summary>
    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Call Me.Close()
    End Sub

    ''' <summary>
    ''' The dialog opens at the folder already entered, and the text box changes only when the user
    ''' confirms with OK.
    ''' </summary>
    Private Sub ButtonSaveFolder_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonSaveFolder.Click
        FolderBrowserDialog1.SelectedPath = TextBoxSaveFolder.Text
        If FolderBrowserDialog1.ShowDialog = Windows.Forms.DialogResult.OK Then
            TextBoxSaveFolder.Text = FolderBrowserDialog1.SelectedPath
        End If
    End Sub

    ''' <summary>
    ''' Each check shows a message and focuses the offending field, in this order: a line is chosen,
    ''' CheckInput passes, the save count is within 1–9999, a header is given, and the folder
    ''' exists. After a final confirmation, settingGet is called.
    ''' </summary>
    Private Sub ButtonSetSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonSetSave.Click
        If ComboBoxLine.SelectedIndex = -1 Then
            Call gMsgOut(3, "")
            ComboBoxLine.Focus()
            Exit Sub
        End If

        '入力チェック
        If CheckInput() = False Then
            Call gMsgOut(111, "")
            ButtonSetSave.Focus()
            Exit Sub
        End If

        '保存枚数
        If Val(TextBoxCurveSaveCnt.Text) < 1 Or Val(TextBoxCurveSaveCnt.Text) > 9999 Then
            TextBoxCurveSaveCnt.Focus()
            Call gMsgOut(3, "")
            Exit Sub
        End If

        '保存ヘッダー項目
        If TextBoxSaveHed.Text = "" Then
            Call gMsgOut(3, "")
            TextBoxSaveHed.Focus()
            Exit Sub
        End If

        '有効パスか？
        If System.IO.Directory.Exists(TextBoxSaveFolder.Text) = False Then
            Call gMsgOut(3, "")
            TextBoxSaveFolder.Focus()
            Exit Sub
        Else
            Call System.IO.Path.IsPathRooted(TextBoxSaveFolder.Text)
        End If

        If gMsgOut(59, "") <> MsgBoxResult.Yes Then
            Exit Sub
        End If

        settingGet()
    End Sub

    ''' <summary>
    ''' Only leaving tab index 1 with changed settings asks for confirmation. No keeps the user on
    ''' the tab, and Yes redisplays the settings through settingDisp before leaving.
    ''' </summary>
    Private Sub TabControlMoni_Deselecting(ByVal sender As System.Object, ByVal e As System.Windows.Forms.TabControlCancelEventArgs)
        If sender.SelectedIndex = 1 Then
            If settingCheck() = True Then
                '変更あり
                If gMsgOut(44, "") <> MsgBoxResult.Yes Then
                    e.Cancel = True
                Else
                    'OKの場合
                    settingDisp()
                End If
            End If
        End If
    End Sub


    ''' <summary>
    ''' While monitoring runs (timerFlag), every tab switch is cancelled whichever tab is current.
    ''' Otherwise autoSetDisp refreshes the display for the newly selected tab.
    ''' </summary>
    Private Sub TabControlMoni_Selecting(ByVal sender As System.Object, ByVal e As System.Windows.Forms.TabControlCancelEventArgs)
        If timerFlag = True Then
            If sender.SelectedIndex = 1 Then
                e.Cancel = True
            Else
                e.Cancel = True
            End If
        End If

        If e.Cancel = False Then
            autoSetDisp(timerFlag)
        End If
    End Sub


    ''' <summary>
    ''' Runs only for the radio button that becomes checked, so the unchecked partner's event is
    ''' ignored. The job/channel list is rebuilt only when the selector already shows a sheet of the
    ''' other kind, with 0 for JOB and 1 for CH.
    ''' </summary>
    Private Sub RadioButtonJOB_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButtonJOB.CheckedChanged, RadioButtonCH.CheckedChanged
        If CType(sender, RadioButton).Checked = False Then Exit Sub
        If UctJobChSelector.DisplayedSheetKind = uctIdJobChSelector.SheetKind.NONE Then Exit Sub
        If RadioButtonJOB.Checked = True And UctJobChSelector.DisplayedSheetKind = uctIdJobChSelector.SheetKind.JOB Then Exit Sub
        If RadioButtonCH.Checked = True And UctJobChSelector.DisplayedSheetKind = uctIdJobChSelector.SheetKind.CH Then Exit Sub

        Call jobChList(IIf(RadioButtonJOB.Checked = True, 0, 1))

        Select Case sender.tag
            Case 0
            Case 1
        End Select
    End Sub

    ''' <summary>
    ''' Handles the two checkbox columns. Column 1 is a single-choice selection whose row
    ''' Timer1_Tick reads through sheetSelectAtivePos. Column 0 toggles whether a row's curve is
    ''' shown on all four charts.
    ''' </summary>
    Private Sub FpSpreadResult_ButtonClicked(ByVal sender As System.Object, ByVal e As FarPoint.Win.Spread.EditorNotifyEventArgs) Handles FpSpreadResult.ButtonClicked
        Dim row As Integer
        Dim col As Integer
        Dim dataRow As Integer
        Dim dataModel As DefaultSheetDataModel

        Dim idx As Integer
        With FpSpread_SheetResult
            dataModel = .Models.Data

            col = e.Column
            row = e.Row

            'データ指示選択
            If col = 1 Then
                ' A checked cell can hold 1 or True, so both count as checked, and every other
                ' checked row is cleared to 0 to keep a single selection.
                If .ActiveCell.Value = 1 Or .Cells(row, 1).Value = True Then
                    For idx = 0 To .RowCount - 1
                        If idx <> row And (.Cells(idx, 1).Value = 1 Or .Cells(idx, 1).Value = True) Then
                            dataModel.SetValue(idx, 1, 0)
                        End If
                    Next
                    sheetSelectAtivePos = row
                Else
                    sheetSelectAtivePos = -1
                End If
                'グラフ表示チェックボックス
            ElseIf col = 0 Then
                ' The display flag is mirrored into the sixth column from the end, presumably the
                ' cell lineVisibleCheck reads, before visibility is applied.
                dataModel.SetValue(row, .ColumnCount - 6, .ActiveCell.Value)
                dataRow = Val(.Cells(row, .ColumnCount - 1).Text)
                If dataRow >= 0 Then
                    Chart(0).ChartGroups(0).ChartData.Item(dataRow).Display = lineVisibleCheck(row)
                    Chart(1).ChartGroups(0).ChartData.Item(dataRow).Display = lineVisibleCheck(row)
                    Chart(2).ChartGroups(0).ChartData.Item(dataRow).Display = lineVisibleCheck(row)
                    Chart(3).ChartGroups(0).ChartData.Item(dataRow).Display = lineVisibleCheck(row)
                ElseIf dataRow = -99 Then
                    For idx = 0 To .RowCount - 1
                        dataRow = Val(.Cells(idx, .ColumnCount - 1).Text)
                        If dataRow >= 0 Then
                            Chart(0).ChartGroups(0).ChartData.Item(dataRow).Display = lineVisibleCheck(idx)
                            Chart(1).ChartGroups(0).ChartData.Item(dataRow).Display = lineVisibleCheck(idx)
                            Chart(2).ChartGroups(0).ChartData.Item(dataRow).Display = lineVisibleCheck(idx)
                            Chart(3).ChartGroups(0).ChartData.Item(dataRow).Display = lineVisibleCheck(idx)
                        End If
                    Next
                End If
            End If
        End With
    End Sub

    Private Sub RadioButtonTIME_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButtonTIME.CheckedChanged, RadioButtonANG.CheckedChanged, RadioButtonCUR.CheckedChanged, RadioButtonCUR2.CheckedChanged
        timeAngSwDisp()
    End Sub

    Private Sub ComboBoxTRQ_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ComboBoxTRQ.SelectedIndexChanged
        bairituChange(1)
    End Sub

    Private Sub ComboBoxANG_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ComboBoxANG.SelectedIndexChanged
        bairituChange(0)
    End Sub

    ''' <summary>
    ''' Loads saved curve data from a file the user picks. With one spindle the file fills row 0.
    ''' With several, numbered sibling files are read row by row.
    ''' </summary>
    Private Sub ButtonFR_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonFR.Click
        Dim fileName As String = ""
        Dim sheetidx As Integer
        Dim idx As Integer
        Dim fileNameChange As String
        Dim extend As String
        If OpenFileNameSelect(Me, gCommonMsgData(11), fileName, GL_StartIni.FILE_DATACURVE) = DialogResult.OK Then
            ' The file is read only when HNRFileCheck returns 0 for the expected header prefix.
            ' The chosen path is stored in the project ini before reading.
            If HNRFileCheck(fileName, "EH2_TrqCurveMonitor_") = 0 Then
                'iniファイル保存
                GL_System.Project(PIdx).iniFile.FILE_DATACURVE = fileName

                Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

                If GL_System.Project(PIdx).SpindleCnt = 1 Then
                    fileReadCurveData(fileName, 0)
                Else
                    sheetidx = 1
                    fileNameChange = fileName
                    For idx = 0 To FpSpread_SheetResult.RowCount - 1

                        If fileName.LastIndexOf(".") <> -1 Then
                            extend = fileName.Substring(fileName.LastIndexOf("."), fileName.Length - fileName.LastIndexOf("."))
                            ' Each pass drops the three characters before the extension and
                            ' appends _NN. Picking "curve_01.csv" gives "curve_01.csv" for row 0,
                            ' then "curve_02.csv" for row 1, and so on.
                            fileName = fileName.Substring(0, fileName.LastIndexOf(".") - 3) + "_" + sheetidx.ToString("00") + extend
                            sheetidx = sheetidx + 1

                            If System.IO.File.Exists(fileName) = True Then
                                fileReadCurveData(fileName, idx)
                            Else
                                ' At the first missing sibling, the originally picked file is
                                ' loaded into row 0 and the loop stops. A name without an
                                ' extension loads nothing.
                                fileReadCurveData(fileNameChange, 0)
                                Exit For
                            End If

                        End If
                    Next
                End If
                ' Copies the project's stored path to the global start settings so the next open
                ' dialog starts from it.
                GL_StartIni.FILE_DATACURVE = GL_System.Project(PIdx).iniFile.FILE_DATACURVE

                Cursor.Current = System.Windows.Forms.Cursors.Default
            End If
        End If
    End Sub

End Class
