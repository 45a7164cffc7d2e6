' Fills a FarPoint result grid from sorted history rows, colours its cells by judgement codes, and
' drives the A/B markers on two C1 charts (index 0 for time, 1 for angle) that show the same
' torque curves. dataDisp writes the rows and resets each row's last column to -1; Timer1_Tick
' polls that column and the checkbox column to choose the highlighted series in selectLineIdx. The
' marker buttons and chart clicks act only while selectLineIdx is not -1. They move
' selectLinePosA/selectLinePosB through makerSet, and the timer shows the resulting axis values as
' A, B and A−B labels. Closing, spindle show/hide toggles and the zoom combos are also handled
' here.
Imports FarPoint.Win.Spread
Imports FarPoint.Win.Spread.Model

Imports C1.Win.C1Chart

Partial Public Class frmTorqueCurveHistory
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Rebuilds the result grid from sortData for the given assignment. Each row's displayed
    ''' columns are placed by assignment mapping, and hidden tail columns keep the raw line for
    ''' later lookups.
    ''' </summary>
    Private Sub dataDisp(ByVal assign As STR_RESULTASSIGN)
        Dim resultIdx(_RESULTASSIGNCNTMAX - 1) As Integer

        Dim Result As String()
        Dim dispResult As String = ""
        Dim frmResult As String()
        Dim durResult As String()
        Dim limitResult As String()
        Dim til As UInt32
        Dim til2 As UInt32
        Dim til3 As UInt32

        FpSpreadResult.SuspendLayout()

        assignListMake(assign)

        Dim sortResult As Integer()
        Dim Data As String()
        Dim strResult As String()
        Dim resultLine As String
        Dim i As Integer
        Dim cnt As Integer

        Dim row As Integer
        Dim clearModel As DefaultSheetDataModel
        Dim dispModel As DefaultSheetDataModel

        Dim dispResultRev As String()
        Dim Ono As String()
        Dim Bono As String()
        Dim fLine As Integer
        Dim SnoLine As Integer
        Dim KeyLine As Integer
        Dim DurLine As Integer
        Dim TRQLimitLine As Integer
        Dim ANGLimitLine As Integer

        ReDim dispResultRev(sortData.Count - 1)
        ' Field positions inside a comma-separated result line, taken from fixed slots of the
        ' assignment table: slot 0, slot 3 and slot 2 give the three sort keys; slots 4, 38 and 46
        ' give the fields that are judged.
        fLine = GetAssignListToIndex(assign, assign.DataA(0))
        SnoLine = GetAssignListToIndex(assign, assign.DataA(3))
        KeyLine = GetAssignListToIndex(assign, assign.DataA(2))

        ANGLimitLine = GetAssignListToIndex(assign, assign.DataA(4))

        TRQLimitLine = GetAssignListToIndex(assign, assign.DataA(38))
        DurLine = GetAssignListToIndex(assign, assign.DataA(46))

        GetResultIndex(assign, resultIdx)

        '------------------結果並び替え用の数値ｎ作成----------------------
        limitResult = New String(sortData.Count - 1) {}
        frmResult = New String(sortData.Count - 1) {}
        durResult = New String(sortData.Count - 1) {}
        Ono = New String(sortData.Count - 1) {}
        Bono = New String(sortData.Count - 1) {}

        ' Direction or priority flags handed to Sort3D for its three keys; the Zigbee and
        ' non-Zigbee tools use different values.
        Dim sortOrder(2) As Integer

        If GL_System.Project(PIdx).Spindle(SIdx).Tool.isZigbee = True Then
            sortOrder(0) = 1
            sortOrder(1) = 2
            sortOrder(2) = 1

        Else
            sortOrder(0) = 2
            sortOrder(1) = 1
            sortOrder(2) = 1
        End If

        ' Splits each stored line into three parts: every field except the last two goes to
        ' limitResult, the second-to-last to frmResult and the last to durResult. For example,
        ' "a,b,c,F,D" gives limitResult "a,b,c", frmResult "F" and durResult "D".
        For i = 0 To sortData.Count - 1
            Dim join2 As String = ""
            Data = sortData.Item(i).Split(","c)
            For r = 0 To UBound(Data) - 2
                If r <> 0 Then
                    join2 = join2 & ","
                End If
                join2 = join2 & Data(r)
            Next
            limitResult(i) = join2
            frmResult(i) = Data(UBound(Data) - 1)
            durResult(i) = Data(UBound(Data))

            Dim split As String()

            Dim ResultTmp As String
            ResultTmp = limitResult(i)
            split = ResultTmp.Split(",")

            ' Zigbee tools sort primarily by the slot-3 field and secondarily by the slot-0 field;
            ' other tools swap these two. Quotes are stripped so that the sort compares bare
            ' values.
            If GL_System.Project(PIdx).Spindle(SIdx).Tool.isZigbee = True Then
                dispResultRev(i) = split(SnoLine).Replace("""", "")
                Ono(i) = split(fLine).Replace("""", "")
                Bono(i) = split(KeyLine).Replace("""", "")
            Else
                dispResultRev(i) = split(fLine).Replace("""", "")
                Ono(i) = split(SnoLine).Replace("""", "")
                Bono(i) = split(KeyLine).Replace("""", "")
            End If
        Next

        ' sortResult holds indexes into limitResult in display order; Nothing leaves the grid
        ' blank after the clear below.
        If GL_System.Project(PIdx).Spindle(SIdx).Tool.isZigbee = True Then
            sortResult = Sort3D(dispResultRev, 2, Ono, 0, Bono, 0, sortOrder, False) 'ZIGBEE変更
        Else
            sortResult = Sort3D(dispResultRev, 0, Ono, 2, Bono, 0, sortOrder, False) 'ZIGBEE変更
        End If

        ' Every row is wiped before refilling, so rows beyond the new data show empty cells.
        ' Column 0 is the marker flag, set to off. The last column is set to -1, which Timer1_Tick
        ' and Button1_Click read as "no chart series".
        With Me.FpSpread_SheetResult
            clearModel = .Models.Data
            For row = 0 To .RowCount - 1
                clearModel.SetValue(row, 0, 0)   'マーカーは全てＯＦＦに
                For cnt = 2 To .ColumnCount - 1
                    clearModel.SetValue(row, cnt, "")
                    .Cells(row, cnt).BackColor = Color.White
                Next
                clearModel.SetValue(row, .ColumnCount - 1, -1)
            Next
        End With

        dispData.Clear()

        If sortResult IsNot Nothing Then
            row = 0
            For i = 0 To sortData.Count - 1

                ' dispData receives the sorted lines in the same order as the grid rows. It also
                ' gets the line that fills the final row just before the loop exits.
                dispData.Add(limitResult(sortResult(i)))

                Result = limitResult(sortResult(i)).Split(",")

                resultLine = limitResult(sortResult(i))
                strResult = resultLine.Split(",")

                Dim colorData As String
                ' AssignDataJudgeMake returns one judgement code per field, comma-separated. Each
                ' code is mapped to a gGridColor entry, and unknown codes become LightGray.
                ' Position k in c is the colour for field k+2 of the line.
                colorData = AssignDataJudgeMake(GL_System.Project(PIdx), assign, limitResult(sortResult(i)), selectResultAssign, 0, 0)
                Dim ColorData2() As String = colorData.Split(",")

                Dim c() As System.Drawing.Color
                ReDim c(ColorData2.GetLength(0))
                For cnt = 0 To ColorData2.GetLength(0) - 1
                    If ColorData2(cnt) = "" Then
                        c(cnt) = gGridColor(0)
                    ElseIf ColorData2(cnt) = " " Then
                        c(cnt) = gGridColor(1)
                    ElseIf ColorData2(cnt) = "O" Then
                        c(cnt) = gGridColor(2)
                    ElseIf ColorData2(cnt) = "H" Then
                        c(cnt) = gGridColor(5)
                    ElseIf ColorData2(cnt) = "L" Then
                        c(cnt) = gGridColor(4)
                    ElseIf ColorData2(cnt) = "N" Then
                        c(cnt) = gGridColor(3)
                    ElseIf ColorData2(cnt) = "1" Then
                        c(cnt) = gGridColor(6)
                    ElseIf ColorData2(cnt) = "n" Then
                        c(cnt) = gGridColor(7)
                    ElseIf ColorData2(cnt) = "E" Then
                        c(cnt) = gGridColor(9)
                    ElseIf ColorData2(cnt) = "P" Then
                        c(cnt) = gGridColor(10)
                    Else
                        c(cnt) = Color.LightGray
                    End If
                Next

                With FpSpread_SheetResult
                    dispModel = .Models.Data
                    ' Fields 0 and 1 are not shown. Field cnt goes to the display column found
                    ' through GetResultSignalNo and GetResultDispIndex, offset by 2 so that it
                    ' lands after the marker and checkbox columns.
                    For cnt = 2 To UBound(strResult)
                        Dim resultNo As Integer
                        Dim dataRow As Integer
                        Dim DispCNT As Integer
                        resultNo = GetResultSignalNo(assign, cnt - 2)
                        dataRow = GetResultDispIndex(assign.DataA(resultNo), resultIdx) + 2
                        DispCNT = dataRow
                        ' The angle-limit and torque-limit fields are converted by
                        ' GetHantei/GetHantei2 into display text; the cell turns gGridColor(8)
                        ' when that text is "NG". The duration field is flagged when GetHantei3
                        ' reports a nonzero til3 instead.
                        If cnt = ANGLimitLine Then
                            Call GetHantei(strResult(cnt).Replace("""", ""), dispResult, til)
                            dispModel.SetValue(row, DispCNT, dispResult)
                            If dispResult = "NG" Then
                                c(cnt - 2) = gGridColor(8)
                            End If

                        ElseIf cnt = TRQLimitLine Then
                            Dim dispResult2 As String = ""
                            Call GetHantei2(strResult(cnt).Replace("""", ""), dispResult2, til2)
                            dispModel.SetValue(row, DispCNT, dispResult2)
                            If dispResult2 = "NG" Then
                                c(cnt - 2) = gGridColor(8)
                            End If
                        ElseIf cnt = DurLine Then
                            Dim dispResult3 As String = ""
                            GetHantei3(strResult(cnt).Replace("""", ""), dispResult3, til3)
                            dispModel.SetValue(row, DispCNT, dispResult3)
                            If til3 <> 0 Then
                                c(cnt - 2) = gGridColor(8)
                            End If
                        Else
                            dispModel.SetValue(row, DispCNT, strResult(cnt).Replace("""", ""))
                        End If

                        .Cells(row, DispCNT).BackColor = c(cnt - 2)
                    Next
                    ' Hidden tail columns: ColumnCount-2 holds the slot-2 key field, -3 the whole
                    ' trimmed line, -6 the duration part (read by Button1_Click) and -7 the
                    ' second-to-last part.
                    dispModel.SetValue(row, .ColumnCount - 2, strResult(GetAssignListToIndex(assign, assign.DataA(2))).Replace("""", ""))
                    dispModel.SetValue(row, .ColumnCount - 3, limitResult(sortResult(i)))
                    dispModel.SetValue(row, .ColumnCount - 6, durResult(sortResult(i)))
                    dispModel.SetValue(row, .ColumnCount - 7, frmResult(sortResult(i)))

                    row = row + 1   'gdispLine = を変更したために追加

                    ' Stops once the grid is full, so sorted lines beyond RowCount are neither
                    ' shown nor added to dispData.
                    If row = .RowCount Then
                        Exit For
                    End If
                End With

            Next
        End If

        FpSpreadResult.ResumeLayout(True)

    End Sub

    ''' <summary>
    ''' The eight marker buttons share this handler, and the Tag picks the action. Tags 0–3 move
    ''' marker A (pattern 1) and tags 4–7 move marker B (pattern 0). Tags 0, 1, 4 and 5 step
    ''' backwards (xy 0), the others forwards. Tags 0, 3, 4 and 7 step by MARKSTEPMAXX, the others
    ''' by 1.
    ''' </summary>
    Private Sub ButtonBB_A_Click(sender As Object, e As EventArgs) Handles ButtonBB_A.Click, _
        ButtonB_A.Click, _
        ButtonF_A.Click, _
        ButtonFF_A.Click, _
        ButtonBB_B.Click, _
        ButtonB_B.Click, _
        ButtonF_B.Click, _
        ButtonFF_B.Click
        ' Nothing to move without charts or a highlighted series.
        If IsNothing(Chart) = True Or (selectLineIdx = -1) Then Exit Sub

        Dim grp As Integer
        ' The chart currently shown is picked by the time/angle radio: 0 for time, 1 for angle.
        If RadioButtonTIME.Checked Then
            grp = 0
        Else
            grp = 1
        End If

        Dim XValues As ValueLabelsCollection
        Dim YValues As ValueLabelsCollection

        Dim pattern As Integer

        Dim xy As Integer
        Dim cnt As Integer

        XValues = Chart(grp).ChartArea.AxisX.ValueLabels
        YValues = Chart(grp).ChartArea.AxisY.ValueLabels

        Dim _data As ChartData
        _data = Me.Chart(grp).ChartGroups(0).ChartData

        ' Any other tag leaves pattern, cnt and xy at 0, so marker B is re-set at its current
        ' position without moving.
        If sender.tag = 0 Then
            pattern = 1
            cnt = MARKSTEPMAXX
            xy = 0
        ElseIf sender.tag = 1 Then
            pattern = 1
            cnt = 1
            xy = 0
        ElseIf sender.tag = 2 Then
            pattern = 1
            cnt = 1
            xy = 1
        ElseIf sender.tag = 3 Then
            pattern = 1
            cnt = MARKSTEPMAXX
            xy = 1
        ElseIf sender.tag = 4 Then
            pattern = 0
            cnt = MARKSTEPMAXX
            xy = 0
        ElseIf sender.tag = 5 Then
            pattern = 0
            cnt = 1
            xy = 0
        ElseIf sender.tag = 6 Then
            pattern = 0
            cnt = 1
            xy = 1
        ElseIf sender.tag = 7 Then
            pattern = 0
            cnt = MARKSTEPMAXX
            xy = 1
        End If

        Select Case xy

            Case 0
                If (pattern = 1) Then
                    ' Clamps at the first point. For example, position 3 with a step of 1 becomes
                    ' 2, and position 0 stays 0.
                    If selectLinePosA(grp) - cnt <= 0 Then
                        selectLinePosA(grp) = 0
                    Else
                        selectLinePosA(grp) = selectLinePosA(grp) - cnt
                    End If
                    makerSet(grp, 1, selectLineIdx, selectLinePosA(grp))
                Else
                    If selectLinePosB(grp) - cnt <= 0 Then
                        selectLinePosB(grp) = 0
                    Else
                        selectLinePosB(grp) = selectLinePosB(grp) - cnt
                    End If
                    makerSet(grp, 0, selectLineIdx, selectLinePosB(grp))
                End If
            Case 1
                If (pattern = 1) Then
                    ' Clamps at the last point of the selected series, X.Length-1. For example,
                    ' with 100 points, position 98 plus a step of 1 gives 99, and 99 stays 99.
                    If selectLinePosA(grp) + cnt >= _data.SeriesList(selectLineIdx).X.Length - 1 Then
                        selectLinePosA(grp) = _data.SeriesList(selectLineIdx).X.Length - 1
                    Else
                        selectLinePosA(grp) = selectLinePosA(grp) + cnt
                    End If
                    makerSet(grp, 1, selectLineIdx, selectLinePosA(grp))
                Else
                    If selectLinePosB(grp) + cnt >= _data.SeriesList(selectLineIdx).X.Length - 1 Then
                        selectLinePosB(grp) = _data.SeriesList(selectLineIdx).X.Length - 1
                    Else
                        selectLinePosB(grp) = selectLinePosB(grp) + cnt
                    End If
                    makerSet(grp, 0, selectLineIdx, selectLinePosB(grp))
                End If
        End Select

    End Sub

    ''' <summary>
    ''' Both charts share this handler, and their Tag is the index into Chart. A left click puts
    ''' marker A on the nearest point of the highlighted series; any other button puts marker B
    ''' there.
    ''' </summary>
    Private Sub C1Chart1_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles C1Chart1.MouseClick, C1Chart2.MouseClick
        If selectLineIdx = -1 Then
            Exit Sub
        End If

        Dim x As Single
        Dim y As Single
        Dim indexpos As Integer
        Dim indextype As Integer

        Dim start As Point
        Dim sz As Size

        indexpos = 0
        indextype = 0

        start = Me.Chart(sender.tag).ChartArea.PlotArea.Location
        sz = Me.Chart(sender.tag).ChartArea.PlotArea.Size

        ' Acts only when the pixel converts to data coordinates, lies inside the plot-area
        ' rectangle, and hits a point of series selectLineIdx; indexpos then holds that point's
        ' index.
        If (Chart(sender.tag).ChartGroups(0).CoordToDataCoord(e.X, e.Y, x, y) = True) Then
            If (e.X >= start.X And e.X <= start.X + sz.Width And e.Y >= start.Y And e.Y <= start.Y + sz.Height) = True Then
                If (Chart(sender.tag).ChartGroups(0).CoordToPointIndex(e.X, e.Y, PlotElementEnum.Points, selectLineIdx, indexpos, indextype) = True) Then
                    If e.Button = Windows.Forms.MouseButtons.Left Then
                        makerSet(sender.tag, 1, selectLineIdx, indexpos)
                    Else
                        makerSet(sender.tag, 0, selectLineIdx, indexpos)
                    End If
                End If
            End If
        End If

    End Sub

    ''' <summary>
    ''' The eight value-label handlers differ only in their makerSetPoint arguments. These are:
    ''' chart (0 time, 1 angle), marker (1 A, 0 B), axis (0 X, 1 Y), and the highlighted series.
    ''' </summary>
    Private Sub ValueLabelChangedHandlerXA_T(ByVal sender As Object, ByVal e As System.EventArgs)
        makerSetPoint(0, 1, 0, selectLineIdx)
    End Sub

    Private Sub ValueLabelChangedHandlerXB_T(ByVal sender As Object, ByVal e As System.EventArgs)
        makerSetPoint(0, 0, 0, selectLineIdx)
    End Sub

    Private Sub ValueLabelChangedHandlerYA_T(ByVal sender As Object, ByVal e As System.EventArgs)
        makerSetPoint(0, 1, 1, selectLineIdx)
    End Sub

    Private Sub ValueLabelChangedHandlerYB_T(ByVal sender As Object, ByVal e As System.EventArgs)
        makerSetPoint(0, 0, 1, selectLineIdx)
    End Sub

    Private Sub ValueLabelChangedHandlerXA_A(ByVal sender As Object, ByVal e As System.EventArgs)
        makerSetPoint(1, 1, 0, selectLineIdx)
    End Sub

    Private Sub ValueLabelChangedHandlerXB_A(ByVal sender As Object, ByVal e As System.EventArgs)
        makerSetPoint(1, 0, 0, selectLineIdx)
    End Sub

    Private Sub ValueLabelChangedHandlerYA_A(ByVal sender As Object, ByVal e As System.EventArgs)
        makerSetPoint(1, 1, 1, selectLineIdx)
    End Sub

    Private Sub ValueLabelChangedHandlerYB_A(ByVal sender As Object, ByVal e As System.EventArgs)
        makerSetPoint(1, 0, 1, selectLineIdx)
    End Sub

    ''' <summary>
    ''' Polls the grid to keep the highlighted curve and marker readouts in step with the row
    ''' checkbox. The time chart uses one decimal; the angle chart uses "###0.0".
    ''' </summary>
    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick

        Dim maxMinFormat As String
        Dim xaxisFormat As String

        Dim grp As Integer
        If RadioButtonTIME.Checked Then
            grp = 0
            xaxisFormat = "0.0"
        Else
            grp = 1
            xaxisFormat = "###0.0"
        End If

        Dim idx As Integer = -1

        Dim row As Integer

        If Not IsNothing(Chart) Then

            With Me.FpSpread_SheetResult
                ' Only the first checked row in column 1 counts. The cell may hold 1 or True
                ' depending on how it was set.
                For row = 0 To .RowCount - 1
                    If .Cells(row, 1).Value = 1 Or .Cells(row, 1).Value = True Then
                        idx = row
                        Exit For
                    End If
                Next
            End With

            selectLineIdx = -1
            selectLineID = -1
            If idx >= 0 Then
                Dim fpIdx As Integer
                Dim seleIdx As Integer

                fpIdx = idx
                With Me.FpSpread_SheetResult
                    ' The last column holds the chart series index of that row; -1, or a series
                    ' currently hidden, means no selection.
                    seleIdx = Val(.Cells(fpIdx, .ColumnCount - 1).Text)
                End With

                If seleIdx = -1 Then
                    selectLineIdx = -1
                    selectLineID = -1
                ElseIf Chart(grp).ChartGroups(0).ChartData(seleIdx).Display = SeriesDisplayEnum.Hide Then
                    selectLineIdx = -1
                    selectLineID = -1
                Else
                    selectLineIdx = seleIdx
                    With Me.FpSpread_SheetResult
                        ' Column 2 holds the 1-based ID used to index DC_TRQCURVE when the curve
                        ' colour is restored later.
                        selectLineID = Val(.Cells(fpIdx, 2).Text)
                    End With
                    ' A newly selected series starts with marker A on its first point and marker B
                    ' on its last point, on both charts.
                    If svSelectLineIdx <> selectLineIdx Then
                        makerSet(0, 1, selectLineIdx, 0)
                        makerSet(0, 0, selectLineIdx, Chart(0).ChartGroups(0).ChartData.SeriesList(selectLineIdx).X.Length - 1)
                        makerSet(1, 1, selectLineIdx, 0)
                        makerSet(1, 0, selectLineIdx, Chart(1).ChartGroups(0).ChartData.SeriesList(selectLineIdx).X.Length - 1)
                    End If
                End If

                ' On a change, the previous series gets its configured colour back and the new one
                ' is drawn gray on both charts. svSelectLineIdx/svSelectLineID remember the
                ' current selection for the next tick.
                If svSelectLineIdx <> selectLineIdx Then 'ターゲットに変更があったら
                    If svSelectLineIdx <> -1 Then   '選択するターゲットがなくなったら
                        Chart(0).ChartGroups(0).ChartData(svSelectLineIdx).LineStyle.Color = GetColor(GL_StartIni.DC_TRQCURVE(svSelectLineID - 1))
                        Chart(1).ChartGroups(0).ChartData(svSelectLineIdx).LineStyle.Color = GetColor(GL_StartIni.DC_TRQCURVE(svSelectLineID - 1))
                    End If
                    If selectLineIdx <> -1 Then
                        Chart(0).ChartGroups(0).ChartData(selectLineIdx).LineStyle.Color = Color.Gray
                        Chart(1).ChartGroups(0).ChartData(selectLineIdx).LineStyle.Color = Color.Gray

                    End If
                End If
                svSelectLineIdx = selectLineIdx
                svSelectLineID = selectLineID
            Else
                ' No checked row: the last highlighted curve gets its colour back once, and
                ' svSelectLineIdx becomes -1 so that this is not repeated on later ticks.
                If svSelectLineIdx <> -1 Then
                    Chart(0).ChartGroups(0).ChartData(svSelectLineIdx).LineStyle.Color = GetColor(GL_StartIni.DC_TRQCURVE(svSelectLineID - 1))
                    Chart(1).ChartGroups(0).ChartData(svSelectLineIdx).LineStyle.Color = GetColor(GL_StartIni.DC_TRQCURVE(svSelectLineID - 1))
                    svSelectLineIdx = -1
                End If
            End If

        End If

        ' Readout labels and marker grid lines appear only while a series is highlighted.
        If IsNothing(Chart) = True Or (selectLineIdx = -1) Then
            Me.LabelTRQA.Visible = False
            Me.LabelA.Visible = False
            Me.LabelTRQB.Visible = False
            Me.LabelB.Visible = False
            Me.LabelTRQAB.Visible = False
            Me.LabelAB.Visible = False

            If Not IsNothing(Chart) Then
                Chart(grp).ChartArea.AxisX.ValueLabels(1).GridLine = False
                Chart(grp).ChartArea.AxisX.ValueLabels(0).GridLine = False
                Chart(grp).ChartArea.AxisY.ValueLabels(1).GridLine = False
                Chart(grp).ChartArea.AxisY.ValueLabels(0).GridLine = False
            End If
        Else
            Me.LabelTRQA.Visible = True
            Me.LabelA.Visible = True
            Me.LabelTRQB.Visible = True
            Me.LabelB.Visible = True
            Me.LabelTRQAB.Visible = True
            Me.LabelAB.Visible = True

            Chart(grp).ChartArea.AxisX.ValueLabels(1).GridLine = True
            Chart(grp).ChartArea.AxisX.ValueLabels(0).GridLine = True
            Chart(grp).ChartArea.AxisY.ValueLabels(1).GridLine = True
            Chart(grp).ChartArea.AxisY.ValueLabels(0).GridLine = True

            maxMinFormat = GetMaxMinFormat(GL_System.Project(PIdx).Spindle(SIdx))

            ' Value label 1 is shown as A and value label 0 as B, matching makerSet's pattern 1
            ' and pattern 0. The AB labels show A minus B; for example, torque A 12.5 and B 10.0
            ' give 2.5.
            Me.LabelTRQA.Text = Format(Chart(grp).ChartArea.AxisY.ValueLabels(1).NumericValue, maxMinFormat)
            Me.LabelA.Text = Format(Chart(grp).ChartArea.AxisX.ValueLabels(1).NumericValue, xaxisFormat)
            Me.LabelTRQB.Text = Format(Chart(grp).ChartArea.AxisY.ValueLabels(0).NumericValue, maxMinFormat)
            Me.LabelB.Text = Format(Chart(grp).ChartArea.AxisX.ValueLabels(0).NumericValue, xaxisFormat)
            Me.LabelTRQAB.Text = Format(Chart(grp).ChartArea.AxisY.ValueLabels(1).NumericValue - Chart(grp).ChartArea.AxisY.ValueLabels(0).NumericValue, maxMinFormat)
            Me.LabelAB.Text = Format(Chart(grp).ChartArea.AxisX.ValueLabels(1).NumericValue - Chart(grp).ChartArea.AxisX.ValueLabels(0).NumericValue, xaxisFormat)

        End If


    End Sub

    ''' <summary>
    ''' Clears the spindle's open-form flag so this history form can be opened again for that
    ''' spindle, then hands the form to gFrmPosSize.
    ''' </summary>
    Private Sub frmTorqueCurveHistory_FormClosed(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        GL_System.Project(PIdx).Spindle(SIdx).frmTorqueCurveHistory_Flag = False
        Call gFrmPosSize(Me, 1, 0, -1)

    End Sub

    Private Sub frmTorqueCurveHistory_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        '前画面の戻るボタンからこの画面に入った場合ハンドリングしたら動かなくなったため条件追加
        Dim st As StackTrace = New StackTrace(True)
        ' Frame 7 of the current call stack is inspected. When that frame is DefFrameProc and the
        ' form has a parent form, the handler returns at once, so the cancel rule below is not
        ' applied.
        Dim rev As String = st.GetFrame(7).GetMethod().Name
        If rev = "DefFrameProc" Then
            If Me.ParentForm IsNot Nothing Then
                Exit Sub
            End If
        End If

        '閉じていいか
        If (Cancel_Button.Enabled = True) Or GL_CloseFlag Then
            'OK
        Else
            'NO
            e.Cancel = True
        End If

    End Sub

    ''' <summary>
    ''' Returns False, and shows message 130, when the spindle count is above 1 and the first
    ''' spindle with Type 1 has any eoResultAssign DataA slot that differs from another spindle's.
    ''' It returns True when there is one spindle or no Type 1 spindle.
    ''' </summary>
    Private Function CheckResultAssignMulti() As Boolean
        Dim flag As Boolean = True

        Dim idx As Integer = -1
        Dim assign As STR_RESULTASSIGN
        Dim idx2, i As Integer

        If GL_System.Project(PIdx).SpindleCnt > 1 Then
            'メイン用設定
            For idx2 = 0 To GL_System.Project(PIdx).SpindleCnt - 1
                If GL_System.Project(PIdx).Spindle(idx2).Type = 1 Then
                    idx = idx2
                    Exit For
                End If
            Next
            If idx >= 0 Then
                assign = eoResultAssign(idx)
                'メインと異なれば
                For idx2 = 0 To GL_System.Project(PIdx).SpindleCnt - 1
                    If idx2 <> idx Then
                        For i = 0 To _RESULTASSIGNCNTMAX - 1
                            ' The first mismatch ends both loops, so the message is raised at most
                            ' once.
                            If assign.DataA(i) <> eoResultAssign(idx2).DataA(i) Then
                                flag = False
                                Exit For
                            End If
                        Next
                    End If
                    If flag = False Then
                        Exit For
                    End If
                Next
                'Not Flagなら注意文をポップアップ表示
                If flag = False Then
                    Call gMsgOut(130, "") '「メイン軸とサブ軸で結果の表示が異なっています」
                End If
            End If

        End If

        CheckResultAssignMulti = flag
    End Function

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click

        Me.Close()
    End Sub

    ''' <summary>
    ''' Spindle toggle button, whose Tag is the spindle number counted from 1. It flips the button
    ''' between the system Control colour and that spindle's curve colour, then re-evaluates curve
    ''' visibility.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)


        Dim idx As Integer = sender.tag - 1
        Me.ButtonSp(idx).BackColor = CType(IIf(Me.ButtonSp(idx).BackColor = System.Drawing.Color.FromKnownColor(Drawing.KnownColor.Control), _
                                               GetColor(GL_StartIni.DC_TRQCURVE(idx)), System.Drawing.Color.FromKnownColor(Drawing.KnownColor.Control)), System.Drawing.Color)

        Dim row As Integer
        Dim spidx As Integer
        Dim seIdx As Integer

        With Me.FpSpread_SheetResult
            ' Scans a fixed 160 rows. Each row whose column-2 ID maps to this spindle and that has
            ' a series index other than -1 gets its Display set on both charts, by
            ' lineVisibleCheck and the duration part kept in ColumnCount-6.
            For row = 0 To 159
                spidx = Val(.Cells(row, 2).Text)
                seIdx = GetSpindleIDToIdx(GL_System.Project(PIdx), spidx)
                If seIdx = idx Then
                    Dim selnO As Integer
                    selnO = Val(.Cells(row, .ColumnCount - 1).Text)
                    If selnO <> -1 Then
                        Chart(0).ChartGroups(0).ChartData(selnO).Display = lineVisibleCheck(seIdx, Val(.Cells(row, .ColumnCount - 6).Text))
                        Chart(1).ChartGroups(0).ChartData(selnO).Display = lineVisibleCheck(seIdx, Val(.Cells(row, .ColumnCount - 6).Text))
                    End If
                End If
            Next
        End With

    End Sub

    ''' <summary>
    ''' Both radio buttons share this handler, so timeAngSwDisp also runs when a button is
    ''' unchecked.
    ''' </summary>
    Private Sub RadioButtonTIME_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButtonTIME.CheckedChanged, RadioButtonANG.CheckedChanged
        timeAngSwDisp()
    End Sub

    Private Sub ComboBoxTRQ_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBoxTRQ.SelectedIndexChanged
        ' Torque combo passes 1 to bairituChange; the angle combo below passes 0.
        bairituChange(1, False)
    End Sub

    Private Sub ComboBoxANG_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBoxANG.SelectedIndexChanged
        bairituChange(0, False)
    End Sub


End Class
