' Drives the form's two torque-curve charts: Chart(0) plots torque against time and Chart(1) plots
' torque against angle, and each holds a fixed pool of 160 series. chartInit builds the pool,
' dispChartDataSet and dispChartDataClear fill or empty a slot in both charts at once, and
' bairituChange rescales the axis scrollbars after every change. The A and B cursor lines are the
' axis value labels at index 1 and 0. The makerSetPoint variants read a label's current value,
' look up a point on one series in one of three ways, and pass it to makerSet, which moves both
' the X and Y labels onto that point and records its index. The rest of the file locks and clears
' the result spread's check columns and lays out its header from the result assignment list.
Option Strict Off
Option Explicit On

Imports System.Math

Partial Public Class frmTorqueCurveHistory
    Inherits System.Windows.Forms.Form

#Region "Windows フォーム デザイナーで必要です。"
#End Region

#Region "変数宣言"

    ''' <summary>
    ''' CHART X軸の値探索
    ''' </summary>
    ''' <param name="timeAngSw">時間角度選択スイッチ０：時間　１：角度　（ＩＮ）</param>
    ''' <param name="search">探索値</param>
    ''' <param name="xySw">ＸＹ軸選択スイッチ　０：Ｘ軸　１：Ｙ軸（ＩＮ）</param>
    ''' <param name="lIdx">ラインインデックス（ＩＮ）</param>
    ''' <returns>探索値がキャプチャされている場所のポイントインデックス</returns>
    ''' <remarks>　</remarks>
    Private Function valSearch(ByVal timeAngSw As Integer, ByVal search As Double, _
                     ByVal xySw As Integer, ByVal lIdx As Integer) As Integer
        Dim chartDat As C1.Win.C1Chart.ChartData
        Dim chartSeries As C1.Win.C1Chart.ChartDataSeries
        ' Chart(0) is the time chart and Chart(1) the angle chart; only chart group 0 is read, and
        ' lIdx selects the series slot within it.
        chartDat = Chart(timeAngSw).ChartGroups(0).ChartData  'グラフデータ取得
        chartSeries = chartDat.SeriesList(lIdx)  'シリーズリスト
        Dim nearIdx, j As Integer
        Dim rtn As Integer
        Dim brk As Boolean
        rtn = 0
        'Ｘ軸の比較
        If xySw = 0 Then
            brk = False
            ' A linear scan finds the half-open interval X(j) <= search < X(j+1) and returns j, so
            ' the point at or just left of the value wins. For X = {0,10,20,30}, search 15 gives 1
            ' and search 30 gives 3.
            For j = 0 To chartSeries.X.Length - 2
                If search >= (chartSeries.X(j)) And search < chartSeries.X(j + 1) Then
                    brk = True
                    Exit For
                End If
            Next j
            ' brk shows whether the loop stopped on a match. A value outside every interval,
            ' including one below the first point, falls back to the last index, and an empty
            ' series gives -1.
            If brk = True Then
                nearIdx = j
            Else
                nearIdx = chartSeries.X.Length - 1
            End If
        Else
            'Ｙ軸の比較
            brk = False
            ' This is the same scan on the Y values. The first interval in index order that
            ' brackets the value is taken, even if later points also bracket it.
            For j = 0 To chartSeries.Y.Length - 2
                If search >= (chartSeries.Y(j)) And search < chartSeries.Y(j + 1) Then
                    brk = True
                    Exit For
                End If
            Next j
            If brk = True Then
                nearIdx = j
            Else
                nearIdx = chartSeries.Y.Length - 1
            End If
        End If
        rtn = nearIdx
        Return rtn
    End Function
    ''' <summary>
    ''' Chart に線をセットする
    ''' </summary>
    ''' <param name="timeAngSw">時間角度選択スイッチ０：時間　１：角度　（ＩＮ）</param>
    ''' <param name="abSw">ＡＢ線選択スイッチ　０：Ｂ線　１：Ａ線（ＩＮ）</param>
    ''' <param name="lIdx">ラインインデックス（ＩＮ）</param>
    ''' <remarks>　</remarks>
    Private Sub makerSetPoint(ByVal timeAngSw As Integer, ByVal abSw As Integer, _
                              ByVal xySw As Integer, ByVal lIdx As Integer)
        Dim pt As Integer
        Dim chartA, chartB As C1.Win.C1Chart.ValueLabelsCollection

        ' Value label 1 is the A line and 0 is the B line, matching abSw, so Item(abSw) is the
        ' line being moved. Only the axis chosen by xySw feeds the search, yet makerSet then moves
        ' that line's X and Y labels together.
        chartA = Chart(timeAngSw).ChartArea.AxisX.ValueLabels
        chartB = Chart(timeAngSw).ChartArea.AxisY.ValueLabels

        If xySw = 0 Then
            pt = valSearch(timeAngSw, chartA.Item(abSw).NumericValue, xySw, lIdx)
        Else
            pt = valSearch(timeAngSw, chartB.Item(abSw).NumericValue, xySw, lIdx)
        End If
        makerSet(timeAngSw, abSw, lIdx, pt)
    End Sub

    ''' <summary>
    ''' 線の位置を取り出す（ＸＹ軸単独サーチ）
    ''' </summary>
    ''' <param name="timeAngSw">時間角度選択スイッチ０：時間　１：角度　（ＩＮ）</param>
    ''' <param name="searchX">探索値Ｘ軸</param>
    ''' <param name="searchY">探索値Ｙ軸</param>
    ''' <param name="xySw">ＸＹ軸選択スイッチ　０：Ｘ軸　１：Ｙ軸（ＩＮ）</param>
    ''' <param name="lIdx">ラインインデックス（ＩＮ）</param>
    ''' <returns>線のポイントインデックス　探索値周辺のＸの値のインデックス</returns>
    ''' <remarks>　</remarks>
    Private Function valSearch2(ByVal timeAngSw As Integer, ByVal searchX As Double, ByVal searchY As Double, _
                     ByVal xySw As Integer, ByVal lIdx As Integer) As Integer
        ' This lookup uses both coordinates. The label pair is turned into pixel coordinates, then
        ' the chart hit-tests the points of series lIdx at that pixel and sx2 receives the point
        ' index.
        Dim sx2, sy2 As Integer
        Dim rtn As Integer
        Dim rtn1 As Integer
        rtn = 0
        sx2 = 0
        sy2 = 0
        rtn1 = 0
        Dim xValue, yValue As Single
        ' If either conversion returns False, the result stays 0 and makerSet snaps the line to
        ' the first point of the series.
        If Chart(timeAngSw).ChartGroups(0).DataCoordToCoord(searchX, searchY, xValue, yValue) = True Then
            If Chart(timeAngSw).ChartGroups(0).CoordToPointIndex(xValue, yValue, C1.Win.C1Chart.PlotElementEnum.Points, lIdx, sx2, sy2) = True Then
                rtn1 = sx2
            End If
        End If
        rtn = rtn1
        Return rtn
    End Function

    ''' <summary>
    ''' Ｘ，Ｙ軸の値から線をセットする
    ''' </summary>
    ''' <param name="timeAngSw">時間角度選択スイッチ０：時間　１：角度　（ＩＮ）</param>
    ''' <param name="abSw">ＡＢ線選択スイッチ　０：Ｂ線　１：Ａ線（ＩＮ）</param>
    ''' <param name="xySw">ＸＹ軸選択スイッチ　０：Ｘ軸　１：Ｙ軸（ＩＮ）</param>
    ''' <param name="lIdx">ラインインデックス（ＩＮ）</param>
    ''' <remarks>　</remarks>
    Private Sub makerSetPoint2(ByVal timeAngSw As Integer, ByVal abSw As Integer, _
                          ByVal xySw As Integer, ByVal lIdx As Integer)
        Dim pt As Integer
        Dim chartA, chartB As C1.Win.C1Chart.ValueLabelsCollection

        chartA = Chart(timeAngSw).ChartArea.AxisX.ValueLabels
        chartB = Chart(timeAngSw).ChartArea.AxisY.ValueLabels

        ' Both the X and the Y label values of the chosen line are passed, so the match depends on
        ' where the line crossing sits on screen.
        pt = valSearch2(timeAngSw, chartA.Item(abSw).NumericValue, chartB.Item(abSw).NumericValue, xySw, lIdx)
        makerSet(timeAngSw, abSw, lIdx, pt)
    End Sub

    ''' <summary>
    ''' 線の位置を取り出す（単独サーチ）
    ''' </summary>
    ''' <param name="timeAngSw">時間角度選択スイッチ０：時間　１：角度　（ＩＮ）</param>
    ''' <param name="search">探索値</param>
    ''' <param name="xySw">ＸＹ軸選択スイッチ　０：Ｘ軸　１：Ｙ軸（ＩＮ）</param>
    ''' <param name="lIdx">ラインインデックス（ＩＮ）</param>
    ''' <returns>線のポイントインデックス　探索値周辺のＸの値のインデックス</returns>
    ''' <remarks>　</remarks>
    Private Function valSearch3(ByVal timeAngSw As Integer, ByVal search As Double, _
                    ByVal xySw As Integer, ByVal lIdx As Integer) As Integer
        ' CoordToDataIndex fills sx1 and sx2 with the nearest series and point. sx2 and sy2 are
        ' then reused to receive the final hit-test result.
        Dim sx1, sx2, sy2 As Integer
        Dim rtn As Integer
        Dim rtn1 As Integer
        rtn = 0
        sx1 = 0
        sx2 = 0
        sy2 = 0
        rtn1 = 0
        ' xValue and yValue carry pixel coordinates between the data-to-pixel conversion, the
        ' nearest-point lookup and the hit test.
        Dim xValue, yValue As Single
        'Ｘ軸比較なら
        If xySw = 0 Then
            ' Y is fixed at 0, and XCoord focus picks the nearest point by X alone.
            If Chart(timeAngSw).ChartGroups(0).DataCoordToCoord(search, 0, xValue, yValue) = True Then
                '直近の対ポイント座標の値を求める　設定数が多いとおそい
                Chart(timeAngSw).ChartGroups(0).CoordToDataIndex(xValue, yValue, C1.Win.C1Chart.CoordinateFocusEnum.XCoord, sx1, sx2, sy2)
                '元に戻し
                Chart(timeAngSw).ChartGroups(0).DataIndexToCoord(sx1, sx2, xValue, yValue)
                ' The nearest point may belong to a series other than lIdx. Converting it back to
                ' pixels and hit-testing only lIdx yields lIdx's point at that spot, or leaves 0
                ' when nothing is hit.
                If Chart(timeAngSw).ChartGroups(0).CoordToPointIndex(xValue, yValue, C1.Win.C1Chart.PlotElementEnum.Points, lIdx, sx2, sy2) = True Then
                    rtn1 = sx2
                End If
            End If
        Else
            ' X is fixed at 0, and YCoord focus picks the nearest point by Y alone.
            If Chart(timeAngSw).ChartGroups(0).DataCoordToCoord(0, search, xValue, yValue) = True Then
                '直近の対ポイント座標の値を求める　設定数が多いとおそい
                Chart(timeAngSw).ChartGroups(0).CoordToDataIndex(xValue, yValue, C1.Win.C1Chart.CoordinateFocusEnum.YCoord, sx1, sx2, sy2)
                '元に戻し
                Chart(timeAngSw).ChartGroups(0).DataIndexToCoord(sx1, sx2, xValue, yValue)
                If Chart(timeAngSw).ChartGroups(0).CoordToPointIndex(xValue, yValue, C1.Win.C1Chart.PlotElementEnum.Points, lIdx, sx2, sy2) = True Then
                    rtn1 = sx2
                End If
            End If
        End If
        rtn = rtn1
        Return rtn
    End Function

    ''' <summary>
    ''' 線の位置を取り出す（ComboBoxの選択のみ有効）
    ''' </summary>
    ''' <param name="timeAngSw">時間角度選択スイッチ０：時間　１：角度　（ＩＮ）</param>
    ''' <param name="abSw">ＡＢ線選択スイッチ　０：Ｂ線　１：Ａ線（ＩＮ）</param>
    ''' <param name="xySw">ＸＹ軸選択スイッチ　０：Ｘ軸　１：Ｙ軸（ＩＮ）</param>
    ''' <param name="lIdx">ラインインデックス（ＩＮ）</param>
    ''' <remarks>　</remarks>
    Private Sub makerSetPoint3(ByVal timeAngSw As Integer, ByVal abSw As Integer, _
                          ByVal xySw As Integer, ByVal lIdx As Integer)
        ' This follows the same flow as makerSetPoint but goes through valSearch3's nearest-point
        ' lookup, so the result follows screen distance rather than the raw data interval.
        Dim pt As Integer
        Dim chartA, chartB As C1.Win.C1Chart.ValueLabelsCollection

        chartA = Chart(timeAngSw).ChartArea.AxisX.ValueLabels
        chartB = Chart(timeAngSw).ChartArea.AxisY.ValueLabels

        If xySw = 0 Then
            pt = valSearch3(timeAngSw, chartA.Item(abSw).NumericValue, xySw, lIdx)
        Else
            pt = valSearch3(timeAngSw, chartB.Item(abSw).NumericValue, xySw, lIdx)
        End If
        makerSet(timeAngSw, abSw, lIdx, pt)
    End Sub
    ''' <summary>
    ''' 線をセットする
    ''' </summary>
    ''' <param name="timeAngSw">時間角度選択スイッチ０：時間　１：角度　（ＩＮ）</param>
    ''' <param name="abSw">ＡＢ線選択スイッチ　０：Ｂ線　１：Ａ線（ＩＮ）</param>
    ''' <param name="lIdx">ラインインデックス（ＩＮ）</param>
    ''' <param name="pos">適用するポイントインデックス（ＩＮ）</param>
    ''' <remarks>　</remarks>
    Private Sub makerSet(ByVal timeAngSw As Integer, ByVal abSw As Integer, ByVal lIdx As Integer, ByVal pos As Integer)
        ' Both labels are overwritten from the same point pos of series lIdx, so the line lands
        ' exactly on the curve. pos must lie within that series' point count.
        Chart(timeAngSw).ChartArea.AxisX.ValueLabels.Item(abSw).NumericValue = Chart(timeAngSw).ChartGroups(0).ChartData.SeriesList(lIdx).X(pos)
        Chart(timeAngSw).ChartArea.AxisY.ValueLabels.Item(abSw).NumericValue = Chart(timeAngSw).ChartGroups(0).ChartData.SeriesList(lIdx).Y(pos)
        ' The A line (abSw 1) stores pos in selectLinePosA and recolors the A labels of Chart(0)
        ' only, whatever timeAngSw is. The B line only stores its pos; both position arrays are
        ' indexed by chart.
        If abSw = 1 Then
            selectLinePosA(timeAngSw) = pos
            Chart(0).ChartArea.AxisX.ValueLabels(1).Color = Color.MediumVioletRed
            Chart(0).ChartArea.AxisY.ValueLabels(1).Color = Color.MediumVioletRed
        Else
            selectLinePosB(timeAngSw) = pos
        End If
    End Sub

    ''' <summary>
    ''' グラフにデータ設定（トルク、時間or角度）
    ''' </summary>
    ''' <param name="idx">インデックス（例　１ＳＰ，機種、条件</param>
    ''' <param name="trqY">トルク値</param>
    ''' <param name="timeX">時間</param>
    ''' <param name="angX">角度</param>
    ''' <param name="judgi">判定</param>
    ''' <remarks>　</remarks>
    Private Sub dispChartDataSet(ByVal idx As Integer, ByVal trqY As Double(), _
                                 ByVal timeX As Double(), ByVal angX As Double(), _
                                 ByVal id As Integer, ByVal judgi As Integer)
        ' Color and visibility are keyed by the spindle position idxx, while the data goes into
        ' slot idx of both charts. The same torque array serves as Y for both charts, with time as
        ' X on Chart(0) and angle as X on Chart(1).
        Dim idxx As Integer
        '''''＊！　idx　を直で渡さない！
        idxx = GetSpindleIDToIdx(GL_System.Project(PIdx), id)
        'トルクカーブカラーセット
        Chart(0).ChartGroups(0).ChartData(idx).LineStyle.Color = GetColor(GL_StartIni.DC_TRQCURVE(idxx))
        Chart(1).ChartGroups(0).ChartData(idx).LineStyle.Color = GetColor(GL_StartIni.DC_TRQCURVE(idxx))
        '時間軸
        Chart(0).ChartGroups(0).ChartData(idx).X.CopyDataIn(timeX)
        'トルク軸
        Chart(0).ChartGroups(0).ChartData(idx).Y.CopyDataIn(trqY)
        '角度軸
        Chart(1).ChartGroups(0).ChartData(idx).X.CopyDataIn(angX)
        'トルク軸
        Chart(1).ChartGroups(0).ChartData(idx).Y.CopyDataIn(trqY)
        'ライン表示スイッチチェック
        Chart(0).ChartGroups(0).ChartData(idx).Display = lineVisibleCheck(idxx, judgi)
        ' Both charts get the same visibility, so switching between the time view and the angle
        ' view shows the same set of curves.
        Chart(1).ChartGroups(0).ChartData(idx).Display = lineVisibleCheck(idxx, judgi)
        'グラフの倍率チェンジ
        bairituChange(0)
        ' The scrollbar ranges are taken from the data's MinX, MaxX, MinY and MaxY, so both axes
        ' are rescaled after the new arrays are in place.
        bairituChange(1)
    End Sub

    ''' <summary>
    ''' グラフデータクリア
    ''' </summary>
    ''' <param name="idx">インデックス（例　１ＳＰ，機種、条件</param>
    ''' <remarks>　</remarks>
    Private Sub dispChartDataClear(ByVal idx As Integer)
        ' Emptying X is what frees the slot again, because getNODataLineIdx tests the X length in
        ' Chart(0).
        Chart(1).ChartGroups(0).ChartData(idx).X.Clear()
        Chart(1).ChartGroups(0).ChartData(idx).Y.Clear()
        Chart(0).ChartGroups(0).ChartData(idx).X.Clear()
        Chart(0).ChartGroups(0).ChartData(idx).Y.Clear()
        Chart(1).ChartGroups(0).ChartData(idx).Display = C1.Win.C1Chart.SeriesDisplayEnum.Hide
        Chart(0).ChartGroups(0).ChartData(idx).Display = C1.Win.C1Chart.SeriesDisplayEnum.Hide
        'グラフを更新
        bairituChange(0)
        bairituChange(1)
    End Sub

    ''' <summary>
    ''' グラフ倍率変更（バー）
    ''' </summary>
    ''' <param name="sender">イベントを起こしたもの（標準）</param>
    ''' <param name="e">イベント（標準）</param>
    ''' <remarks>　</remarks>
    Private Sub TrackBarZoomX_Scroll(ByVal sender As Object, ByVal e As System.EventArgs) Handles TrackBarZoomX.Scroll
        ' The X trackbar rescales the X axis of both charts together, so the time and angle views
        ' keep the same zoom.
        bairituChange(0, True)
    End Sub
    ''' <summary>
    ''' グラフ倍率変更（バー）
    ''' </summary>
    ''' <param name="sender">イベントを起こしたもの（標準）</param>
    ''' <param name="e">イベント（標準）</param>
    ''' <remarks>　</remarks>
    Private Sub TrackBarZoomY_Scroll(ByVal sender As Object, ByVal e As System.EventArgs) Handles TrackBarZoomY.Scroll
        ' The Y trackbar likewise rescales the torque axis of both charts.
        bairituChange(1, True)
    End Sub
    ''' <summary>
    ''' グラフ倍率変更
    ''' </summary>
    ''' <param name="xySw">ＸＹ軸選択スイッチ（０：Ｘ軸　１：Ｙ軸）</param>
    ''' <remarks>　</remarks>
    Private Sub bairituChange(ByVal xySw As Integer, Optional ByVal blnTrackBar As Boolean = False)
        ' bairituVal is the reciprocal of the zoomValueList entry at the trackbar position and is
        ' written to ScrollBar.Scale on both charts; an entry of 4 gives 0.25. Every entry must be
        ' nonzero and the trackbar value must be a valid index into the list.
        Dim bairituVal As Double
        Dim workVal As Double
        'Ｘ軸
        If xySw = 0 Then
            bairituVal = 1 / zoomValueList(TrackBarZoomX.Value)
            'Ａ線
            Chart(0).ChartArea.AxisX.ScrollBar.Buttons = C1.Win.C1Chart.AxisScrollBarButtonFlags.Single
            Chart(0).ChartArea.AxisX.ScrollBar.Min = Chart(0).ChartGroups(0).ChartData.MinX
            ' When MaxX is 0, the max is set to 1 instead, which gives a nonzero scroll range when
            ' MinX is also 0.
            If Chart(0).ChartGroups(0).ChartData.MaxX <> 0 Then
                Chart(0).ChartArea.AxisX.ScrollBar.Max = Chart(0).ChartGroups(0).ChartData.MaxX
            Else
                Chart(0).ChartArea.AxisX.ScrollBar.Max = Chart(0).ChartGroups(0).ChartData.MaxX + 1
            End If
            Chart(0).ChartArea.AxisX.ScrollBar.Appearance = C1.Win.C1Chart.ScrollBarAppearanceEnum.Flat
            Chart(0).ChartArea.AxisX.ScrollBar.Visible = True
            Chart(0).ChartArea.AxisX.ScrollBar.Scale = bairituVal
            'Ｂ線
            Chart(1).ChartArea.AxisX.ScrollBar.Buttons = C1.Win.C1Chart.AxisScrollBarButtonFlags.Single
            Chart(1).ChartArea.AxisX.ScrollBar.Min = Chart(1).ChartGroups(0).ChartData.MinX
            If Chart(1).ChartGroups(0).ChartData.MaxX <> 0 Then
                Chart(1).ChartArea.AxisX.ScrollBar.Max = Chart(1).ChartGroups(0).ChartData.MaxX
            Else
                Chart(1).ChartArea.AxisX.ScrollBar.Max = Chart(1).ChartGroups(0).ChartData.MaxX + 1
            End If
            Chart(1).ChartArea.AxisX.ScrollBar.Appearance = C1.Win.C1Chart.ScrollBarAppearanceEnum.Flat
            Chart(1).ChartArea.AxisX.ScrollBar.Visible = True
            Chart(1).ChartArea.AxisX.ScrollBar.Scale = bairituVal
        Else
            bairituVal = 1 / zoomValueList(TrackBarZoomY.Value)
            'Ａ線
            Chart(0).ChartArea.AxisY.ScrollBar.Buttons = C1.Win.C1Chart.AxisScrollBarButtonFlags.Single
            ' The Y range gets a margin of 10% of MaxY at both ends, made positive, and 0.1 when
            ' MaxY is 0. With MinY 0 and MaxY 50 the range is -5 to 55; with MaxY -20 the margin
            ' is 2.
            workVal = Chart(0).ChartGroups(0).ChartData.MaxY * 0.1
            If workVal = 0 Then
                workVal = 0.1
            End If
            If workVal < 0 Then
                workVal = workVal * -1
            End If
            Chart(0).ChartArea.AxisY.ScrollBar.Min = Chart(0).ChartGroups(0).ChartData.MinY - workVal
            Chart(0).ChartArea.AxisY.ScrollBar.Max = Chart(0).ChartGroups(0).ChartData.MaxY + workVal
            Chart(0).ChartArea.AxisY.ScrollBar.Appearance = C1.Win.C1Chart.ScrollBarAppearanceEnum.Flat
            Chart(0).ChartArea.AxisY.ScrollBar.Visible = True
            Chart(0).ChartArea.AxisY.ScrollBar.Scale = bairituVal
            'Ｂ線
            Chart(1).ChartArea.AxisY.ScrollBar.Buttons = C1.Win.C1Chart.AxisScrollBarButtonFlags.Single
            workVal = Chart(1).ChartGroups(0).ChartData.MaxY * 0.1
            If workVal = 0 Then
                workVal = 0.1
            End If
            If workVal < 0 Then
                workVal = workVal * -1
            End If

            Chart(1).ChartArea.AxisY.ScrollBar.Min = Chart(1).ChartGroups(0).ChartData.MinY - workVal
            Chart(1).ChartArea.AxisY.ScrollBar.Max = Chart(1).ChartGroups(0).ChartData.MaxY + workVal

            Chart(1).ChartArea.AxisY.ScrollBar.Appearance = C1.Win.C1Chart.ScrollBarAppearanceEnum.Flat
            Chart(1).ChartArea.AxisY.ScrollBar.Visible = True
            Chart(1).ChartArea.AxisY.ScrollBar.Scale = bairituVal
        End If

    End Sub

    ''' <summary>
    ''' Chart　の初期設定
    ''' </summary>
    ''' <remarks>　</remarks>
    Private Sub chartInit()
        Dim idx As Integer
        Dim chartSeries As C1.Win.C1Chart.ChartData
        ' Both charts fill the same area and only the one matching the selected radio button is
        ' visible, so they overlay each other.
        Chart(0).Dock = DockStyle.Fill
        Chart(1).Dock = DockStyle.Fill

        Chart(0).Visible = RadioButtonTIME.Checked
        Chart(1).Visible = RadioButtonANG.Checked

        '軸タイトル

        Chart(0).ChartArea.AxisX.Text = "Time" & "(" & "ms" & ")"
        ' The torque unit comes from the parameters of the current project and spindle (PIdx,
        ' SIdx) at the time this runs.
        Chart(0).ChartArea.AxisY.Text = "Torque" & "(" & GetTanni(GL_System.Project(PIdx).Spindle(SIdx).SysPara.S_PRM_UNIT) & ")"
        Chart(1).ChartArea.AxisX.Text = "Angle" & "(" & "deg" & ")"
        Chart(1).ChartArea.AxisY.Text = "Torque" & "(" & GetTanni(GL_System.Project(PIdx).Spindle(SIdx).SysPara.S_PRM_UNIT) & ")"

        'グラフシリーズを全クリア
        chartSeries = Chart(0).ChartGroups(0).ChartData
        ' A fixed pool of 160 hidden series without symbols is rebuilt here. Slot indices mean the
        ' same in both charts, and getNODataLineIdx scans exactly this count.
        chartSeries.SeriesList.Clear()

        'グラフシリーズをmax数分設定
        For idx = 0 To 160 - 1
            With chartSeries.SeriesList.AddNewSeries()
                .SymbolStyle.Shape = C1.Win.C1Chart.SymbolShapeEnum.None
                .LineStyle.Color = Color.Black
                .Display = C1.Win.C1Chart.SeriesDisplayEnum.Hide
            End With
        Next
        'グラフシリーズを全クリア
        chartSeries = Chart(1).ChartGroups(0).ChartData
        chartSeries.SeriesList.Clear()

        'グラフシリーズをmax数分設定
        For idx = 0 To 160 - 1
            With chartSeries.SeriesList.AddNewSeries()
                .SymbolStyle.Shape = C1.Win.C1Chart.SymbolShapeEnum.None
                .LineStyle.Color = Color.Black
                .Display = C1.Win.C1Chart.SeriesDisplayEnum.Hide
            End With
        Next
        'エリアＡＢ線へのイベント設定
        AddHandler Chart(0).ChartArea.AxisX.ValueLabels(1).ValueChanged, AddressOf ValueLabelChangedHandlerXA_T
        ' On each axis, label 1 is A and label 0 is B, the same mapping makerSet uses, and every
        ' chart and axis pair gets its own handler. Each axis must already hold at least two value
        ' labels for these lookups to succeed.
        AddHandler Chart(0).ChartArea.AxisX.ValueLabels(0).ValueChanged, AddressOf ValueLabelChangedHandlerXB_T
        AddHandler Chart(0).ChartArea.AxisY.ValueLabels(1).ValueChanged, AddressOf ValueLabelChangedHandlerYA_T
        AddHandler Chart(0).ChartArea.AxisY.ValueLabels(0).ValueChanged, AddressOf ValueLabelChangedHandlerYB_T
        AddHandler Chart(1).ChartArea.AxisX.ValueLabels(1).ValueChanged, AddressOf ValueLabelChangedHandlerXA_A
        AddHandler Chart(1).ChartArea.AxisX.ValueLabels(0).ValueChanged, AddressOf ValueLabelChangedHandlerXB_A
        AddHandler Chart(1).ChartArea.AxisY.ValueLabels(1).ValueChanged, AddressOf ValueLabelChangedHandlerYA_A
        AddHandler Chart(1).ChartArea.AxisY.ValueLabels(0).ValueChanged, AddressOf ValueLabelChangedHandlerYB_A
        'チャート上のＡＢ線表示無し
        Chart(0).ChartArea.AxisX.ValueLabels(1).Appearance = C1.Win.C1Chart.ValueLabelAppearanceEnum.Classic
        Chart(0).ChartArea.AxisX.ValueLabels(0).Appearance = C1.Win.C1Chart.ValueLabelAppearanceEnum.Classic
        Chart(1).ChartArea.AxisX.ValueLabels(1).Appearance = C1.Win.C1Chart.ValueLabelAppearanceEnum.Classic
        Chart(1).ChartArea.AxisX.ValueLabels(0).Appearance = C1.Win.C1Chart.ValueLabelAppearanceEnum.Classic
        Chart(0).ChartArea.AxisY.ValueLabels(1).Appearance = C1.Win.C1Chart.ValueLabelAppearanceEnum.Classic
        Chart(0).ChartArea.AxisY.ValueLabels(0).Appearance = C1.Win.C1Chart.ValueLabelAppearanceEnum.Classic
        Chart(1).ChartArea.AxisY.ValueLabels(1).Appearance = C1.Win.C1Chart.ValueLabelAppearanceEnum.Classic
        Chart(1).ChartArea.AxisY.ValueLabels(0).Appearance = C1.Win.C1Chart.ValueLabelAppearanceEnum.Classic
        'グラフの倍率チェンジ
        bairituChange(0)
        ' Rescaling comes last, so the scrollbars are set from the freshly emptied series.
        bairituChange(1)
    End Sub

    ''' <summary>
    ''' グラフの表示非表示を返す
    ''' </summary>
    ''' <param name="si">スピンドルインデックス（ＩＮ）</param>
    ''' <param name="judgi">判定（ＩＮ）</param>
    ''' <returns>グラフの表示非表示</returns>
    ''' <remarks>　</remarks>
    Private Function lineVisibleCheck(ByVal si As Integer, ByVal judgi As Integer) As C1.Win.C1Chart.SeriesDisplayEnum
        Dim rtn As C1.Win.C1Chart.SeriesDisplayEnum
        ' A series is shown only while its spindle button's back color differs from the system
        ' Control color, which means the button is highlighted.
        rtn = IIf(ButtonSp(si).BackColor = System.Drawing.Color.FromKnownColor(System.Drawing.KnownColor.Control), _
        C1.Win.C1Chart.SeriesDisplayEnum.Hide, C1.Win.C1Chart.SeriesDisplayEnum.Show)
        Return rtn
    End Function

    ''' <summary>
    ''' Ｃｈａｒｔ　Ｄａｔａ　に空きがあればそのインデックスを返す
    ''' </summary>
    ''' <returns>空きがあればそのインデックス</returns>
    ''' <remarks>　</remarks>
    Private Function getNODataLineIdx() As Integer
        Dim rtn, idx As Integer
        rtn = 0
        ' This returns the first slot whose X array in Chart(0) is empty. When all 160 slots hold
        ' data, the loop ends without a match and 0 is returned, the same value as when slot 0 is
        ' free.
        For idx = 0 To 160 - 1
            If Chart(0).ChartGroups(0).ChartData(idx).X.Length = 0 Then
                rtn = idx
                Exit For
            End If
        Next
        Return rtn
    End Function

    ''' <summary>
    ''' ラインチートの時間軸/角度軸表示切り替え
    ''' </summary>
    ''' <remarks>　</remarks>
    Private Sub timeAngSwDisp()
        ' The method returns early while the Chart array is Nothing, so it can be called before
        ' the charts exist.
        If IsNothing(Chart) = True Then Exit Sub
        Chart(0).Visible = RadioButtonTIME.Checked
        Chart(1).Visible = RadioButtonANG.Checked
        '座標表示切り替え
        Dim ta As String
        If RadioButtonTIME.Checked = True Then
            ta = "TIME"
        Else
            ta = "ANG"
        End If
        ' The first three labels show a prefix such as "TIME=" or "ANG=", and the fourth shows
        ' only the name.
        LabelGrSw1.Text = ta & ("=")
        LabelGrSw2.Text = ta & ("=")
        LabelGrSw3.Text = ta & ("=")
        LabelGrSw4.Text = ta
    End Sub

    ''' <summary>
    ''' スプレッドのＣｈｋボックスの操作
    ''' </summary>
    ''' <param name="sw">スイッチ　（ｔｒｕｅ：オン　ｆａｌｓｅ：オフ）</param>
    ''' <remarks>　</remarks>
    Private Sub getCurveDataCheckBoxDisp(ByVal sw As Boolean)
        Dim row As Integer
        Dim str As String

        ' Layout stays suspended for the whole row loop and is resumed with a layout pass
        ' afterwards.
        Me.FpSpreadResult.SuspendLayout() 'スプレッドの再描画を抑止（一時的にリサイズイベントをオフにする）
        With FpSpread_SheetResult
            For row = 0 To .RowCount - 1
                ' Column ColumnCount-3 is one of the trailing hidden columns set up by
                ' assignListMake. Non-empty text in it marks a row that holds a result.
                str = .Cells(row, .ColumnCount - 3).Text
                str = str.Trim()
                If (str.Length > 0) Then
                    ' sw locks or unlocks both check columns of data rows. Column 1 is cleared
                    ' whenever column 0 is unchecked (0 or False), so column 1 can stay set only
                    ' together with column 0.
                    .Cells(row, 0).Locked = Not sw
                    .Cells(row, 1).Locked = Not sw
                    If .Cells(row, 0).Value = 0 OrElse .Cells(row, 0).Value = False Then
                        .Cells(row, 1).Value = 0
                    End If
                Else
                    '空行
                    .Cells(row, 0).Value = 0
                    ' Empty rows are cleared and locked whatever sw is.
                    .Cells(row, 1).Value = 0
                    .Cells(row, 0).Locked = True
                    .Cells(row, 1).Locked = True
                End If
            Next
        End With
        Me.FpSpreadResult.ResumeLayout(True)
    End Sub
#End Region
    ''' <summary>
    ''' リストスプレッド　ヘッダ　設定
    ''' </summary>
    ''' <param name="assign">帳票アサイン</param>
    ''' <remarks>　</remarks>
    Private Sub assignListMake(ByVal assign As STR_RESULTASSIGN)

        With FpSpread_SheetResult
            Dim row, max, cnt As Integer

            max = GetAssignListCnt(assign)
            ' The column count is two check columns, then max assigned result columns, then ten
            ' spare columns.
            .ColumnCount = 2 + max + 10
            Dim rIdx() As Integer
            ReDim rIdx(_RESULTASSIGNCNTMAX - 1)

            ' GetResultIndex fills rIdx with 1-based positions into GL_ResultAssign, where 0 means
            ' none; only the first max entries are read.
            GetResultIndex(assign, rIdx)
            '項目名チェック（実行）
            .ColumnHeader.Cells(0, 0).Text = hd(0)
            .ColumnHeader.Cells(0, 1).Text = hd(1)

            '実行の時タイトル
            cnt = 2
            ' Each nonzero entry takes the next column from column 2 on, so gaps are skipped. With
            ' max 5 and rIdx {3,0,7,0,0}, column 2 comes from GL_ResultAssign(2), column 3 from
            ' GL_ResultAssign(6), and columns 4 to 6 keep their previous settings.
            For row = 0 To max - 1
                If rIdx(row) <> 0 Then
                    .ColumnHeader.Cells(0, cnt).Text = GL_ResultAssign(rIdx(row) - 1).Assign
                    .Columns(cnt).Width = GL_ResultAssign(rIdx(row) - 1).Width
                    .Columns(cnt).Locked = True
                    .Columns(cnt).Visible = True
                    .Columns(cnt).CanFocus = True
                    cnt = cnt + 1
                End If
            Next
            'アサイン外設定
            For row = 2 + max To .ColumnCount - 1
                ' Columns from 2+max onward are hidden, set to zero width and made unable to take
                ' focus; with max 5 that is columns 7 to 16.
                .Columns(row).Visible = False
                .Columns(row).CanFocus = False
                .Columns(row).Width = 0
            Next
        End With
    End Sub

End Class
