' Keeps four curve charts in step. A series loaded at one slot is drawn on all four, with each
' chart pairing the arrays differently, and clearing a slot empties and hides it on all four.
' After every load or clear, and whenever a zoom trackbar moves, the X or Y scrollbar range of
' each chart is rebuilt from its data extents and scaled by the trackbar's zoom factor. Markers
' are value labels held on both axes. A marker is snapped onto a real sample of a chosen series by
' finding the sample that brackets the label's current value, and that sample index is stored per
' chart in selectLinePosA or selectLinePosB.
Partial Public Class frmTorqueCurveMonitor
    Inherits System.Windows.Forms.Form

    '2016/12/16

    Private Function valSearch(ByVal timeAngSw As Integer, _
                               ByVal search As Double, _
                               ByVal xySw As Integer, _
                               ByVal lIdx As Integer) As Integer
        ' Finds the sample interval in series lIdx of chart timeAngSw that contains search, along
        ' X when xySw is 0 and along Y otherwise, and returns the lower index of that interval.
        ' The bracket only matches where the scanned array rises from one sample to the next.
        Dim chdt As C1.Win.C1Chart.ChartData = Chart(timeAngSw).ChartGroups(0).ChartData

        Dim cds As C1.Win.C1Chart.ChartDataSeries = chdt.SeriesList(lIdx)

        Dim loopIn As Boolean
        Dim idx As Integer = 0
        Dim i As Integer

        If xySw = 0 Then
            loopIn = False
            For i = 0 To cds.X.Length - 2
                ' Half-open test X(i) <= search < X(i+1): with X = {0, 1, 2, 3}, a search of 1.5
                ' stops at i = 1 and a search of exactly 2 stops at i = 2.
                If search >= cds.X(i) And search < cds.X(i + 1) Then
                    loopIn = True
                    Exit For
                End If
            Next

            If loopIn Then
                idx = i
            Else
                ' A value at or past the last sample and a value below the first both fail to
                ' match, so both snap to the last sample: with X = {0, 1, 2, 3}, searches of 3, 7
                ' or -1 all return 3.
                idx = cds.X.Length - 1
            End If
        Else
            loopIn = False
            For i = 0 To cds.Y.Length - 2
                ' The same test on Y means a falling Y segment never brackets the value, so on a
                ' descending stretch the result falls through to the last index.
                If search >= cds.Y(i) And search < cds.Y(i + 1) Then
                    loopIn = True
                    Exit For
                End If
            Next
            If loopIn Then
                idx = i
            Else
                idx = cds.Y.Length - 1
            End If

        End If

        valSearch = idx
    End Function

    Private Sub makerSetPoint(ByVal timeAngSw As Integer, _
                              ByVal abSw As Integer, _
                              ByVal xySw As Integer, _
                              ByVal lIdx As Integer)

        Dim posi As Integer

        ' A marker is the value label at position abSw on each axis, so one position index names
        ' the same marker on X and on Y.
        Dim arX As C1.Win.C1Chart.ValueLabelsCollection = Chart(timeAngSw).ChartArea.AxisX.ValueLabels
        Dim arY As C1.Win.C1Chart.ValueLabelsCollection = Chart(timeAngSw).ChartArea.AxisY.ValueLabels

        ' Only the label on the searched axis is read, because makerSet then overwrites both
        ' labels with the found sample's X and Y.
        If xySw = 0 Then
            posi = valSearch(timeAngSw, arX(abSw).NumericValue, xySw, lIdx)
        Else
            posi = valSearch(timeAngSw, arY(abSw).NumericValue, xySw, lIdx)
        End If
        makerSet(timeAngSw, abSw, lIdx, posi)
    End Sub

    'マーカー移動
    Private Sub makerSet(ByVal timeAngSw As Integer, _
                         ByVal abSw As Integer, _
                         ByVal lIdx As Integer, _
                         ByVal pos As Integer)

        ' Both labels take the exact coordinates of sample pos, so the marker lands on the curve
        ' rather than at the raw value it was given.
        Chart(timeAngSw).ChartArea.AxisX.ValueLabels(abSw).NumericValue = CDbl(Chart(timeAngSw).ChartGroups(0).ChartData.SeriesList(lIdx).X(pos))
        Chart(timeAngSw).ChartArea.AxisY.ValueLabels(abSw).NumericValue = CDbl(Chart(timeAngSw).ChartGroups(0).ChartData.SeriesList(lIdx).Y(pos))

        ' Position 1 is recorded as cursor A and any other position as cursor B, each kept per
        ' chart so every chart remembers its own cursor sample.
        If abSw = 1 Then
            selectLinePosA(timeAngSw) = pos
            'カーソルＡの位置カーソルはどこでもＡカーソル用の色操作は時間のチャートのみ
            Chart(0).ChartArea.AxisX.ValueLabels(1).Color = Color.MediumVioletRed
            Chart(0).ChartArea.AxisY.ValueLabels(1).Color = Color.MediumVioletRed

        Else
            selectLinePosB(timeAngSw) = pos
        End If


    End Sub

    Private Sub dispChartDataSet(ByVal idx As Integer, _
                                 ByVal trqY() As Double, _
                                 ByVal timeX() As Double, _
                                 ByVal angX() As Double, _
                                 ByVal curXY() As Double, _
                                 ByVal id As Integer, _
                                 ByVal ln As Integer)

        Dim idIdx As Integer

        ''トルク値もしくは変換値
        idIdx = GetSpindleIDToIdx(GL_System.Project(PIdx), id)
        ' A negative lookup result falls back to using id as a one-based colour slot, clamped at
        ' 0, so id 3 gives slot 2 and id 0 gives slot 0.
        If idIdx < 0 Then
            idIdx = id - 1
            If idIdx < 0 Then
                idIdx = 0
            End If
        End If


        ' Slot idx gets the same colour on all four charts so one spindle's curve can be matched
        ' across them.
        Chart(0).ChartGroups(0).ChartData(idx).LineStyle.Color = GetColor(GL_StartIni.DC_TRQCURVE(idIdx))
        Chart(1).ChartGroups(0).ChartData(idx).LineStyle.Color = GetColor(GL_StartIni.DC_TRQCURVE(idIdx))
        '２０１５／２／１８電流と電力比較追加
        Chart(2).ChartGroups(0).ChartData(idx).LineStyle.Color = GetColor(GL_StartIni.DC_TRQCURVE(idIdx))
        Chart(3).ChartGroups(0).ChartData(idx).LineStyle.Color = GetColor(GL_StartIni.DC_TRQCURVE(idIdx))

        ' Chart 0 plots torque against time, chart 1 torque against angle, chart 2 torque against
        ' curXY, and chart 3 curXY against time.
        Chart(0).ChartGroups(0).ChartData(idx).X.CopyDataIn(timeX)
        Chart(0).ChartGroups(0).ChartData(idx).Y.CopyDataIn(trqY)
        Chart(1).ChartGroups(0).ChartData(idx).X.CopyDataIn(angX)
        Chart(1).ChartGroups(0).ChartData(idx).Y.CopyDataIn(trqY)

        '２０１５／２／１８電流と電力比較追加
        Chart(2).ChartGroups(0).ChartData(idx).X.CopyDataIn(curXY)
        Chart(2).ChartGroups(0).ChartData(idx).Y.CopyDataIn(trqY)

        Chart(3).ChartGroups(0).ChartData(idx).X.CopyDataIn(timeX)
        Chart(3).ChartGroups(0).ChartData(idx).Y.CopyDataIn(curXY)


        'カーブ表示
        Chart(0).ChartGroups(0).ChartData(idx).Display = lineVisibleCheck(ln)
        ' Visibility follows line ln, not idx, so the slot a curve is stored in and the line whose
        ' visibility setting it follows can differ.
        Chart(1).ChartGroups(0).ChartData(idx).Display = lineVisibleCheck(ln)
        '２０１５／２／１８電流と電力比較追加
        Chart(2).ChartGroups(0).ChartData(idx).Display = lineVisibleCheck(ln)
        Chart(3).ChartGroups(0).ChartData(idx).Display = lineVisibleCheck(ln)

        ' Both axes are rebuilt after the data change so the scrollbar ranges take in the new
        ' series extents.
        bairituChange(0)
        bairituChange(1)


    End Sub

    Private Sub dispChartDataClear(ByVal idx As Integer)

        ' Slot idx is emptied and hidden on all four charts, but its colour is left as set until
        ' dispChartDataSet reuses the slot.
        Chart(1).ChartGroups(0).ChartData(idx).X.Clear()
        Chart(1).ChartGroups(0).ChartData(idx).Y.Clear()

        Chart(0).ChartGroups(0).ChartData(idx).X.Clear()
        Chart(0).ChartGroups(0).ChartData(idx).Y.Clear()
        '２０１５／２／１８電流と電力比較追加
        Chart(2).ChartGroups(0).ChartData(idx).X.Clear()
        Chart(2).ChartGroups(0).ChartData(idx).Y.Clear()

        Chart(3).ChartGroups(0).ChartData(idx).X.Clear()
        Chart(3).ChartGroups(0).ChartData(idx).Y.Clear()

        Chart(1).ChartGroups(0).ChartData(idx).Display = C1.Win.C1Chart.SeriesDisplayEnum.Hide
        Chart(0).ChartGroups(0).ChartData(idx).Display = C1.Win.C1Chart.SeriesDisplayEnum.Hide
        '２０１５／２／１８電流と電力比較追加
        Chart(2).ChartGroups(0).ChartData(idx).Display = C1.Win.C1Chart.SeriesDisplayEnum.Hide
        Chart(3).ChartGroups(0).ChartData(idx).Display = C1.Win.C1Chart.SeriesDisplayEnum.Hide

        ' Ranges are rebuilt so the removed series no longer widens the scrollbars.
        bairituChange(0)
        bairituChange(1)
    End Sub

    ''' <summary>
    ''' Each trackbar rebuilds only its own axis, but does so on all four charts.
    ''' </summary>
    Private Sub TrackBarZoomY_Scroll(ByVal sender As Object, ByVal e As System.EventArgs) Handles TrackBarZoomY.Scroll
        'Y軸倍率変更

        bairituChange(1)
    End Sub

    Private Sub TrackBarZoomX_Scroll(ByVal sender As Object, ByVal e As System.EventArgs) Handles TrackBarZoomX.Scroll
        'X軸倍率変更
        bairituChange(0)
    End Sub

    ''' <summary>
    ''' Rebuilds the X scrollbar (xySw 0) or the Y scrollbar (any other value) on every chart from
    ''' that chart's data extents, with the scale taken from the matching trackbar.
    ''' </summary>
    Private Sub bairituChange(ByVal xySw As Integer)

        Dim sval As Double

        Dim yadd As Double

        If xySw = 0 Then
            ' The trackbar value indexes zoomValueList and the scale is its reciprocal, so a zoom
            ' factor of 4 gives a scale of 0.25.
            sval = 1 / zoomValueList(TrackBarZoomX.Value)
            Chart(0).ChartArea.AxisX.ScrollBar.Buttons = C1.Win.C1Chart.AxisScrollBarButtonFlags.All
            Chart(0).ChartArea.AxisX.ScrollBar.Min = Chart(0).ChartGroups(0).ChartData.MinX
            ' When MaxX is 0 the max becomes 1, so data sitting at zero with MinX also 0 gives a
            ' range of 0 to 1 rather than none.
            If Chart(0).ChartGroups(0).ChartData.MaxX <> 0 Then
                Chart(0).ChartArea.AxisX.ScrollBar.Max = Chart(0).ChartGroups(0).ChartData.MaxX
            Else
                Chart(0).ChartArea.AxisX.ScrollBar.Max = Chart(0).ChartGroups(0).ChartData.MaxX + 1
            End If

            Chart(0).ChartArea.AxisX.ScrollBar.Appearance = C1.Win.C1Chart.ScrollBarAppearanceEnum.Enhanced
            Chart(0).ChartArea.AxisX.ScrollBar.Visible = True
            Chart(0).ChartArea.AxisX.ScrollBar.Scale = sval
            Chart(1).ChartArea.AxisX.ScrollBar.Buttons = C1.Win.C1Chart.AxisScrollBarButtonFlags.All
            Chart(1).ChartArea.AxisX.ScrollBar.Min = Chart(1).ChartGroups(0).ChartData.MinX
            If Chart(1).ChartGroups(0).ChartData.MaxX <> 0 Then
                Chart(1).ChartArea.AxisX.ScrollBar.Max = Chart(1).ChartGroups(0).ChartData.MaxX
            Else
                Chart(1).ChartArea.AxisX.ScrollBar.Max = Chart(1).ChartGroups(0).ChartData.MaxX + 1
            End If
            Chart(1).ChartArea.AxisX.ScrollBar.Appearance = C1.Win.C1Chart.ScrollBarAppearanceEnum.Enhanced
            Chart(1).ChartArea.AxisX.ScrollBar.Visible = True
            Chart(1).ChartArea.AxisX.ScrollBar.Scale = sval


            '２０１５／２／１８電流と電力比較追加
            Chart(2).ChartArea.AxisX.ScrollBar.Buttons = C1.Win.C1Chart.AxisScrollBarButtonFlags.All
            Chart(2).ChartArea.AxisX.ScrollBar.Min = Chart(2).ChartGroups(0).ChartData.MinX
            If Chart(2).ChartGroups(0).ChartData.MaxX <> 0 Then
                Chart(2).ChartArea.AxisX.ScrollBar.Max = Chart(2).ChartGroups(0).ChartData.MaxX
            Else
                Chart(2).ChartArea.AxisX.ScrollBar.Max = Chart(2).ChartGroups(0).ChartData.MaxX + 1
            End If
            Chart(2).ChartArea.AxisX.ScrollBar.Appearance = C1.Win.C1Chart.ScrollBarAppearanceEnum.Enhanced
            Chart(2).ChartArea.AxisX.ScrollBar.Visible = True
            Chart(2).ChartArea.AxisX.ScrollBar.Scale = sval


            Chart(3).ChartArea.AxisX.ScrollBar.Buttons = C1.Win.C1Chart.AxisScrollBarButtonFlags.All
            Chart(3).ChartArea.AxisX.ScrollBar.Min = Chart(3).ChartGroups(0).ChartData.MinX
            If Chart(3).ChartGroups(0).ChartData.MaxX <> 0 Then
                Chart(3).ChartArea.AxisX.ScrollBar.Max = Chart(3).ChartGroups(0).ChartData.MaxX
            Else
                Chart(3).ChartArea.AxisX.ScrollBar.Max = Chart(3).ChartGroups(0).ChartData.MaxX + 1
            End If
            Chart(3).ChartArea.AxisX.ScrollBar.Appearance = C1.Win.C1Chart.ScrollBarAppearanceEnum.Enhanced
            Chart(3).ChartArea.AxisX.ScrollBar.Visible = True
            Chart(3).ChartArea.AxisX.ScrollBar.Scale = sval

        Else
            sval = 1 / zoomValueList(TrackBarZoomY.Value)

            Chart(0).ChartArea.AxisY.ScrollBar.Buttons = C1.Win.C1Chart.AxisScrollBarButtonFlags.All

            ' The Y range is padded by a tenth of MaxY on each side: with MinY = -5 and MaxY = 50
            ' the pad is 5 and the range is -10 to 55.
            yadd = Chart(0).ChartGroups(0).ChartData.MaxY * 0.1
            ' A MaxY of 0 would give no pad, so 0.1 is used instead, and the sign flip below makes
            ' a negative MaxY pad by its size, so MaxY = -20 pads by 2.
            If yadd = 0 Then
                yadd = 0.1
            End If
            If yadd < 0 Then
                yadd = yadd * -1
            End If

            Chart(0).ChartArea.AxisY.ScrollBar.Min = Chart(0).ChartGroups(0).ChartData.MinY - yadd
            Chart(0).ChartArea.AxisY.ScrollBar.Max = Chart(0).ChartGroups(0).ChartData.MaxY + yadd
            Chart(0).ChartArea.AxisY.ScrollBar.Appearance = C1.Win.C1Chart.ScrollBarAppearanceEnum.Enhanced
            Chart(0).ChartArea.AxisY.ScrollBar.Visible = True
            Chart(0).ChartArea.AxisY.ScrollBar.Scale = sval

            Chart(1).ChartArea.AxisY.ScrollBar.Buttons = C1.Win.C1Chart.AxisScrollBarButtonFlags.All

            yadd = Chart(1).ChartGroups(0).ChartData.MaxY * 0.1
            If yadd = 0 Then
                yadd = 0.1
            End If
            If yadd < 0 Then
                yadd = yadd * -1
            End If

            Chart(1).ChartArea.AxisY.ScrollBar.Min = Chart(1).ChartGroups(0).ChartData.MinY - yadd
            Chart(1).ChartArea.AxisY.ScrollBar.Max = Chart(1).ChartGroups(0).ChartData.MaxY + yadd
            Chart(1).ChartArea.AxisY.ScrollBar.Appearance = C1.Win.C1Chart.ScrollBarAppearanceEnum.Enhanced
            Chart(1).ChartArea.AxisY.ScrollBar.Visible = True
            Chart(1).ChartArea.AxisY.ScrollBar.Scale = sval


            '２０１５／２／１８電流と電力比較追加
            Chart(2).ChartArea.AxisY.ScrollBar.Buttons = C1.Win.C1Chart.AxisScrollBarButtonFlags.All

            yadd = Chart(2).ChartGroups(0).ChartData.MaxY * 0.1
            If yadd = 0 Then
                yadd = 0.1
            End If
            If yadd < 0 Then
                yadd = yadd * -1
            End If

            Chart(2).ChartArea.AxisY.ScrollBar.Min = Chart(2).ChartGroups(0).ChartData.MinY - yadd
            Chart(2).ChartArea.AxisY.ScrollBar.Max = Chart(2).ChartGroups(0).ChartData.MaxY + yadd
            Chart(2).ChartArea.AxisY.ScrollBar.Appearance = C1.Win.C1Chart.ScrollBarAppearanceEnum.Enhanced
            Chart(2).ChartArea.AxisY.ScrollBar.Visible = True
            Chart(2).ChartArea.AxisY.ScrollBar.Scale = sval


            Chart(3).ChartArea.AxisY.ScrollBar.Buttons = C1.Win.C1Chart.AxisScrollBarButtonFlags.All

            yadd = Chart(3).ChartGroups(0).ChartData.MaxY * 0.1
            If yadd = 0 Then
                yadd = 0.1
            End If
            If yadd < 0 Then
                yadd = yadd * -1
            End If

            Chart(3).ChartArea.AxisY.ScrollBar.Min = Chart(3).ChartGroups(0).ChartData.MinY - yadd
            Chart(3).ChartArea.AxisY.ScrollBar.Max = Chart(3).ChartGroups(0).ChartData.MaxY + yadd
            Chart(3).ChartArea.AxisY.ScrollBar.Appearance = C1.Win.C1Chart.ScrollBarAppearanceEnum.Enhanced
            Chart(3).ChartArea.AxisY.ScrollBar.Visible = True
            ' Each chart's Y pad comes from its own data, so charts with different data get
            ' different margins while sharing one scale.
            Chart(3).ChartArea.AxisY.ScrollBar.Scale = sval
        End If
    End Sub

End Class
