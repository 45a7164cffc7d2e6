' Turns statistics entities into the scaled values, judgement texts, units and two control charts
' shown on the statistics result form. SetDP and SetUnit fill the divisors, decimal places and
' unit strings that CnvStatInfo, CnvStatSamp, MakeDispStatData, MakeDispStatUnit and InitChart
' read, so they must have run before those. Each Cnv method first resets its target arrays, then
' copies and scales the entity data. A Nothing entity therefore leaves NaN, INT_NODATA or an empty
' trend. The MakeDisp methods turn those arrays into display strings and status codes.
' SetChartData draws a ten-point window of the trend starting at m_nScrollLeft, with flat limit
' lines taken from the scaled statistics.
Option Strict On
Option Explicit On

Imports Hnr2K
Imports C1.Win.C1Chart

Partial Public Class frmStatisticsResultView
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Prepares chart nIndex with captions and an empty ten-point layout that SetChartData later
    ''' fills. Chart 0 takes captions from m_strC1Chart1 and chart 1 from m_strC1Chart2. Any other
    ''' nIndex skips the captions but still sets axes and data. nDataType 0 shows only group 0 on
    ''' the left axis, 1 only group 1 on the right axis, and 2 shows both groups with major grid
    ''' lines on the left axis only.
    ''' </summary>
    Private Sub InitChart(ByVal nIndex As Integer, ByVal nDataType As Integer)
        ' Layout is suspended while many properties change and resumed at the end, so it is
        ' recalculated once after all changes rather than per property.
        m_eoChart(nIndex).SuspendLayout()

        Select Case nIndex
            Case 0
                m_eoChart(nIndex).Header.Text = m_strC1Chart1(0)
                m_eoChart(nIndex).ChartArea.AxisX.Text = m_strC1Chart1(1)
                ' The left axis title embeds the torque unit, so SetUnit must have filled
                ' m_strTrqUnit(0) before this runs.
                m_eoChart(nIndex).ChartArea.AxisY.Text = m_strC1Chart1(2) + m_strTrqUnit(0) + m_strC1Chart1(4)
                m_eoChart(nIndex).ChartArea.AxisY2.Text = m_strC1Chart1(5) + m_strC1Chart1(6) + m_strC1Chart1(7)
                m_eoChart(nIndex).ChartLabels(0).Text = m_strC1Chart1(8)
                m_eoChart(nIndex).ChartLabels(1).Text = m_strC1Chart1(9)
                m_eoChart(nIndex).ChartLabels(2).Text = m_strC1Chart1(10)
                m_eoChart(nIndex).ChartLabels(3).Text = m_strC1Chart1(11)
                m_eoChart(nIndex).ChartArea.AxisY.Rotation = RotationEnum.Rotate270
                m_eoChart(nIndex).ChartArea.AxisY2.Rotation = RotationEnum.Rotate270
            Case 1
                m_eoChart(nIndex).Header.Text = m_strC1Chart2(0)
                m_eoChart(nIndex).ChartArea.AxisX.Text = m_strC1Chart2(1)
                m_eoChart(nIndex).ChartArea.AxisY.Text = m_strC1Chart2(2) + m_strTrqUnit(0) + m_strC1Chart2(4)
                m_eoChart(nIndex).ChartArea.AxisY2.Text = m_strC1Chart2(5) + m_strC1Chart2(6) + m_strC1Chart2(7)
                m_eoChart(nIndex).ChartLabels(0).Text = m_strC1Chart2(8)
                m_eoChart(nIndex).ChartLabels(1).Text = m_strC1Chart2(9)
                m_eoChart(nIndex).ChartLabels(2).Text = m_strC1Chart2(10)
                m_eoChart(nIndex).ChartLabels(3).Text = m_strC1Chart2(11)
                m_eoChart(nIndex).ChartArea.AxisY.Rotation = RotationEnum.Rotate270
                m_eoChart(nIndex).ChartArea.AxisY2.Rotation = RotationEnum.Rotate270
        End Select

        ' The range 0.1 to 10.9 frames points at x = 1 to 10 with a small margin; SetChartData
        ' shifts this same window by m_nScrollLeft.
        m_eoChart(nIndex).ChartArea.AxisX.Min = (0.1)
        m_eoChart(nIndex).ChartArea.AxisX.Max = (10.9)

        Select Case nDataType
            Case 0
                m_eoChart(nIndex).ChartArea.AxisY.Visible = True
                m_eoChart(nIndex).ChartArea.AxisY.GridMajor.Visible = True
                m_eoChart(nIndex).ChartArea.AxisY2.Visible = False
                m_eoChart(nIndex).ChartArea.AxisY2.GridMajor.Visible = False
                m_eoChart(nIndex).ChartGroups.ChartGroupsCollection(0).Visible = True
                m_eoChart(nIndex).ChartGroups.ChartGroupsCollection(1).Visible = False
            Case 1
                m_eoChart(nIndex).ChartArea.AxisY.Visible = False
                m_eoChart(nIndex).ChartArea.AxisY.GridMajor.Visible = False
                m_eoChart(nIndex).ChartArea.AxisY2.Visible = True
                m_eoChart(nIndex).ChartArea.AxisY2.GridMajor.Visible = True
                m_eoChart(nIndex).ChartGroups.ChartGroupsCollection(0).Visible = False
                m_eoChart(nIndex).ChartGroups.ChartGroupsCollection(1).Visible = True
            Case 2
                m_eoChart(nIndex).ChartArea.AxisY.Visible = True
                m_eoChart(nIndex).ChartArea.AxisY.GridMajor.Visible = True
                m_eoChart(nIndex).ChartArea.AxisY2.Visible = True
                m_eoChart(nIndex).ChartArea.AxisY2.GridMajor.Visible = False
                m_eoChart(nIndex).ChartGroups.ChartGroupsCollection(0).Visible = True
                m_eoChart(nIndex).ChartGroups.ChartGroupsCollection(1).Visible = True
        End Select

        Dim nIdx As Integer
        ' Placeholder data has x positions 1 to 10 and every y set to the chart hole value, so
        ' each series has its full length but plots no points. The hole value is read from
        ' C1Chart1's first group for every chart in m_eoChart.
        Dim edblLoop() As Double = New Double(9) {}
        Dim edblX() As Double = New Double(9) {}

        For nIdx = 0 To 9
            edblLoop(nIdx) = nIdx + 1
            edblX(nIdx) = Me.C1Chart1.ChartGroups.Group0.ChartData.Hole
        Next

        ' All three series in both groups get the same arrays. SetChartData later uses series 0, 1
        ' and 2 as the upper line, lower line and measured trend.
        m_eoChart(nIndex).ChartGroups.ChartGroupsCollection(0).ChartData.SeriesList(0).X.CopyDataIn(edblLoop)
        m_eoChart(nIndex).ChartGroups.ChartGroupsCollection(0).ChartData.SeriesList(1).X.CopyDataIn(edblLoop)
        m_eoChart(nIndex).ChartGroups.ChartGroupsCollection(0).ChartData.SeriesList(2).X.CopyDataIn(edblLoop)

        m_eoChart(nIndex).ChartGroups.ChartGroupsCollection(0).ChartData.SeriesList(0).Y.CopyDataIn(edblX)
        m_eoChart(nIndex).ChartGroups.ChartGroupsCollection(0).ChartData.SeriesList(1).Y.CopyDataIn(edblX)
        m_eoChart(nIndex).ChartGroups.ChartGroupsCollection(0).ChartData.SeriesList(2).Y.CopyDataIn(edblX)

        m_eoChart(nIndex).ChartGroups.ChartGroupsCollection(1).ChartData.SeriesList(0).X.CopyDataIn(edblLoop)
        m_eoChart(nIndex).ChartGroups.ChartGroupsCollection(1).ChartData.SeriesList(1).X.CopyDataIn(edblLoop)
        m_eoChart(nIndex).ChartGroups.ChartGroupsCollection(1).ChartData.SeriesList(2).X.CopyDataIn(edblLoop)

        m_eoChart(nIndex).ChartGroups.ChartGroupsCollection(1).ChartData.SeriesList(0).Y.CopyDataIn(edblX)
        m_eoChart(nIndex).ChartGroups.ChartGroupsCollection(1).ChartData.SeriesList(1).Y.CopyDataIn(edblX)
        m_eoChart(nIndex).ChartGroups.ChartGroupsCollection(1).ChartData.SeriesList(2).Y.CopyDataIn(edblX)

        m_eoChart(nIndex).ResumeLayout()
    End Sub

    ''' <summary>
    ''' Fills chart nIndex with ten trend points starting at trend entry m_nScrollLeft, plus flat
    ''' upper and lower limit lines. Group 0 plots torque and group 1 plots angle. Chart 0 uses the
    ''' X values with stat slots 2 and 3; chart 1 uses the R values with slots 4 and 5. CnvStatInfo
    ''' and CnvStatSamp must already have filled the stat arrays and m_eoStatTrend.
    ''' </summary>
    Private Sub SetChartData(ByVal nIndex As Integer, ByVal nDataType As Integer)
        Dim nIdx As Integer
        Dim dblData As Double
        Dim dblLop As Double

        ' A negative scroll position leaves the chart exactly as it was.
        If m_nScrollLeft < 0 Then
            Return
        End If

        m_eoChart(nIndex).SuspendLayout()

        ' Example: m_nScrollLeft 5 gives an axis of 5.1 to 15.9 and x values 6 to 15, so trend
        ' entry i always sits at x = i + 1, as in InitChart.
        m_eoChart(nIndex).ChartArea.AxisX.Min = (m_nScrollLeft + 0.1)
        m_eoChart(nIndex).ChartArea.AxisX.Max = (m_nScrollLeft + 10.9)

        Dim edblLop() As Double = New Double(9) {}
        Dim edblAxisX() As Double = New Double(9) {}
        Dim edblAxisH() As Double = New Double(9) {}
        Dim edblAxisL() As Double = New Double(9) {}

        For nIdx = 0 To 9
            edblLop(nIdx) = m_nScrollLeft + nIdx + 1
        Next

        m_eoChart(nIndex).ChartGroups.ChartGroupsCollection(0).ChartData.SeriesList(0).X.CopyDataIn(edblLop)
        m_eoChart(nIndex).ChartGroups.ChartGroupsCollection(0).ChartData.SeriesList(1).X.CopyDataIn(edblLop)
        m_eoChart(nIndex).ChartGroups.ChartGroupsCollection(0).ChartData.SeriesList(2).X.CopyDataIn(edblLop)

        m_eoChart(nIndex).ChartGroups.ChartGroupsCollection(1).ChartData.SeriesList(0).X.CopyDataIn(edblLop)
        m_eoChart(nIndex).ChartGroups.ChartGroupsCollection(1).ChartData.SeriesList(1).X.CopyDataIn(edblLop)
        m_eoChart(nIndex).ChartGroups.ChartGroupsCollection(1).ChartData.SeriesList(2).X.CopyDataIn(edblLop)

        For nIdx = 0 To 9

            ' Slots past the trend count, or holding NaN, stay holes and break the line. Example:
            ' with m_nTrendDataCount 12 and m_nScrollLeft 5, nIdx 0 to 6 read entries 5 to 11, and
            ' nIdx 7 to 9 stay holes.
            edblAxisX(nIdx) = Me.C1Chart1.ChartGroups.Group0.ChartData.Hole

            If m_nScrollLeft + nIdx < m_nTrendDataCount Then
                ' CnvStatSamp lays out m_dblData as X torque, X angle, R torque, R angle. So
                ' nIndex * 2 + 0 picks X torque for chart 0 and R torque for chart 1.
                dblLop = m_eoStatTrend(m_nScrollLeft + nIdx).m_dblData((nIndex * 2) + 0)
                If Double.IsNaN(dblLop) = False Then
                    edblAxisX(nIdx) = dblLop
                End If
            End If
        Next

        'UCL
        If nIndex = 0 Then
            ' Slots 2 and 3 of the torque stats hold the X limits and slots 4 and 5 the R limits.
            ' A NaN limit, as left by a Nothing stat entity, becomes a hole, so no line is drawn.
            dblLop = m_edblTrqStatData(2)
        Else
            dblLop = m_edblTrqStatData(4)
        End If

        If Double.IsNaN(dblLop) = True Then
            dblData = Me.C1Chart1.ChartGroups.Group0.ChartData.Hole
        Else
            dblData = dblLop
        End If

        ' The one limit value is repeated at all ten x positions to draw a horizontal line.
        For nIdx = 0 To 9
            edblAxisH(nIdx) = dblData
        Next

        'LCL
        If nIndex = 0 Then
            dblLop = m_edblTrqStatData(3)
        Else
            dblLop = m_edblTrqStatData(5)
        End If

        If Double.IsNaN(dblLop) = True Then
            dblData = Me.C1Chart1.ChartGroups.Group0.ChartData.Hole
        Else
            dblData = dblLop
        End If

        For nIdx = 0 To 9
            edblAxisL(nIdx) = dblData
        Next

        ' Series order within a group is upper line, lower line, trend, matching the three series
        ' InitChart prepared.
        m_eoChart(nIndex).ChartGroups.ChartGroupsCollection(0).ChartData.SeriesList(0).Y.CopyDataIn(edblAxisH)
        m_eoChart(nIndex).ChartGroups.ChartGroupsCollection(0).ChartData.SeriesList(1).Y.CopyDataIn(edblAxisL)
        m_eoChart(nIndex).ChartGroups.ChartGroupsCollection(0).ChartData.SeriesList(2).Y.CopyDataIn(edblAxisX)

        For nIdx = 0 To 9

            edblAxisX(nIdx) = Me.C1Chart1.ChartGroups.Group0.ChartData.Hole

            If m_nScrollLeft + nIdx < m_nTrendDataCount Then
                ' The odd slot gives X angle for chart 0 and R angle for chart 1.
                dblLop = m_eoStatTrend(m_nScrollLeft + nIdx).m_dblData((nIndex * 2) + 1)
                If Double.IsNaN(dblLop) = False Then
                    edblAxisX(nIdx) = dblLop
                End If
            End If
        Next

        'UCL
        If nIndex = 0 Then
            ' Angle limits use the same slot choice per chart as the torque limits above.
            dblLop = m_edblAngStatData(2)
        Else
            dblLop = m_edblAngStatData(4)
        End If

        If Double.IsNaN(dblLop) = True Then
            dblData = Me.C1Chart1.ChartGroups.Group0.ChartData.Hole
        Else
            dblData = dblLop
        End If

        For nIdx = 0 To 9
            edblAxisH(nIdx) = dblData
        Next

        'LCL
        If nIndex = 0 Then
            dblLop = m_edblAngStatData(3)
        Else
            dblLop = m_edblAngStatData(5)
        End If

        If Double.IsNaN(dblLop) = True Then
            dblData = Me.C1Chart1.ChartGroups.Group0.ChartData.Hole
        Else
            dblData = dblLop
        End If

        For nIdx = 0 To 9
            edblAxisL(nIdx) = dblData
        Next

        m_eoChart(nIndex).ChartGroups.ChartGroupsCollection(1).ChartData.SeriesList(0).Y.CopyDataIn(edblAxisH)
        m_eoChart(nIndex).ChartGroups.ChartGroupsCollection(1).ChartData.SeriesList(1).Y.CopyDataIn(edblAxisL)
        m_eoChart(nIndex).ChartGroups.ChartGroupsCollection(1).ChartData.SeriesList(2).Y.CopyDataIn(edblAxisX)

        m_eoChart(nIndex).ResumeLayout()
    End Sub

    ''' <summary>
    ''' Marks every statistics setting and every judgement flag as INT_NODATA, the state
    ''' MakeDispJugeData turns into blank text.
    ''' </summary>
    Private Sub InitStatParam()
        Dim nIdx As Integer
        m_nStatValid = INT_NODATA
        m_nTrendValid = INT_NODATA
        m_nStatSelect = INT_NODATA
        m_nTrendMon = INT_NODATA
        m_nSubGSize = INT_NODATA
        m_nSampleSize = INT_NODATA

        For nIdx = 0 To m_enTrqJudgeDataH.GetLength(0) - 1
            m_enTrqJudgeDataH(nIdx) = INT_NODATA
        Next
        For nIdx = 0 To m_enTrqJudgeDataL.GetLength(0) - 1
            m_enTrqJudgeDataL(nIdx) = INT_NODATA
        Next
        For nIdx = 0 To m_enAngJudgeDataH.GetLength(0) - 1
            m_enAngJudgeDataH(nIdx) = INT_NODATA
        Next
        For nIdx = 0 To m_enAngJudgeDataL.GetLength(0) - 1
            m_enAngJudgeDataL(nIdx) = INT_NODATA
        Next
    End Sub

    ''' <summary>
    ''' Decodes a statistics parameter entity into settings and per-item high and low judgement
    ''' flags. After the reset, a Nothing entity leaves everything INT_NODATA. Otherwise every flag
    ''' starts at 0, and each set bit in StatJudge raises one flag to 1.
    ''' </summary>
    Private Sub CnvStatParam(ByVal pStatParam As mbStatistics.StatParamEntity)
        Dim nIdx As Integer
        Dim lLoop As Long
        Dim lData As Long
        InitStatParam()
        If pStatParam Is Nothing Then
            Return
        End If

        ' m_nTrendValid is set to 0 here, and no bit below changes it.
        m_nStatValid = 0
        m_nTrendValid = 0
        m_nStatSelect = pStatParam.StatSelect
        m_nTrendMon = pStatParam.TrendMonitor
        m_nSubGSize = pStatParam.SubgroupSize
        m_nSampleSize = pStatParam.SampleSize

        For nIdx = 0 To m_enTrqJudgeDataH.GetLength(0) - 1
            m_enTrqJudgeDataH(nIdx) = 0
        Next
        ' Items 2 and 3 have no high-side flag. MakeDispJugeData decides those two items from the
        ' low flag alone.
        m_enTrqJudgeDataH(2) = INT_NODATA
        m_enTrqJudgeDataH(3) = INT_NODATA

        For nIdx = 0 To m_enTrqJudgeDataL.GetLength(0) - 1
            m_enTrqJudgeDataL(nIdx) = 0
        Next
        For nIdx = 0 To m_enAngJudgeDataH.GetLength(0) - 1
            m_enAngJudgeDataH(nIdx) = 0
        Next
        m_enAngJudgeDataH(2) = INT_NODATA
        m_enAngJudgeDataH(3) = INT_NODATA

        For nIdx = 0 To m_enAngJudgeDataL.GetLength(0) - 1
            m_enAngJudgeDataL(nIdx) = 0
        Next

        'Statistic Judgment
        lData = pStatParam.StatJudge

        ' Either of the two lowest bits marks the statistics as valid.
        lLoop = lData And &H1
        If lLoop <> 0 Then m_nStatValid = 1
        lLoop = lData And &H2
        If lLoop <> 0 Then m_nStatValid = 1

        ' Bits 0x4 to 0x200 alternate high then low flags for torque item 0, torque item 1, angle
        ' item 0 and angle item 1. Example: StatJudge = &H14 sets m_enTrqJudgeDataH(0) and
        ' m_enTrqJudgeDataH(1) to 1 and leaves the rest at 0.
        lLoop = lData And &H4
        If lLoop <> 0 Then m_enTrqJudgeDataH(0) = 1
        lLoop = lData And &H8
        If lLoop <> 0 Then m_enTrqJudgeDataL(0) = 1
        lLoop = lData And &H10
        If lLoop <> 0 Then m_enTrqJudgeDataH(1) = 1
        lLoop = lData And &H20
        If lLoop <> 0 Then m_enTrqJudgeDataL(1) = 1
        lLoop = lData And &H40
        If lLoop <> 0 Then m_enAngJudgeDataH(0) = 1
        lLoop = lData And &H80
        If lLoop <> 0 Then m_enAngJudgeDataL(0) = 1
        lLoop = lData And &H100
        If lLoop <> 0 Then m_enAngJudgeDataH(1) = 1
        lLoop = lData And &H200
        If lLoop <> 0 Then m_enAngJudgeDataL(1) = 1

        ' Bits 0x400 to 0x2000 only set low flags, for items 2 and 3, whose high flags stay
        ' INT_NODATA.
        lLoop = lData And &H400                   'CP
        If lLoop <> 0 Then m_enTrqJudgeDataL(2) = 1
        lLoop = lData And &H800                   'CPk
        If lLoop <> 0 Then m_enTrqJudgeDataL(3) = 1
        lLoop = lData And &H1000                   'CP
        If lLoop <> 0 Then m_enAngJudgeDataL(2) = 1
        lLoop = lData And &H2000                   'CPk
        If lLoop <> 0 Then m_enAngJudgeDataL(3) = 1

        ' Bits 0x4000 to 0x200000 give torque items 4 to 7 as high/low pairs, and bits 0x400000 to
        ' 0x20000000 do the same for angle. No bit above 0x20000000 is read.
        lLoop = lData And &H4000
        If lLoop <> 0 Then m_enTrqJudgeDataH(4) = 1
        lLoop = lData And &H8000
        If lLoop <> 0 Then m_enTrqJudgeDataL(4) = 1
        lLoop = lData And &H10000
        If lLoop <> 0 Then m_enTrqJudgeDataH(5) = 1
        lLoop = lData And &H20000
        If lLoop <> 0 Then m_enTrqJudgeDataL(5) = 1
        lLoop = lData And &H40000
        If lLoop <> 0 Then m_enTrqJudgeDataH(6) = 1
        lLoop = lData And &H80000
        If lLoop <> 0 Then m_enTrqJudgeDataL(6) = 1
        lLoop = lData And &H100000
        If lLoop <> 0 Then m_enTrqJudgeDataH(7) = 1
        lLoop = lData And &H200000
        If lLoop <> 0 Then m_enTrqJudgeDataL(7) = 1

        lLoop = lData And &H400000
        If lLoop <> 0 Then m_enAngJudgeDataH(4) = 1
        lLoop = lData And &H800000
        If lLoop <> 0 Then m_enAngJudgeDataL(4) = 1
        lLoop = lData And &H1000000
        If lLoop <> 0 Then m_enAngJudgeDataH(5) = 1
        lLoop = lData And &H2000000
        If lLoop <> 0 Then m_enAngJudgeDataL(5) = 1
        lLoop = lData And &H4000000
        If lLoop <> 0 Then m_enAngJudgeDataH(6) = 1
        lLoop = lData And &H8000000
        If lLoop <> 0 Then m_enAngJudgeDataL(6) = 1
        lLoop = lData And &H10000000
        If lLoop <> 0 Then m_enAngJudgeDataH(7) = 1
        lLoop = lData And &H20000000
        If lLoop <> 0 Then m_enAngJudgeDataL(7) = 1
    End Sub

    ''' <summary>
    ''' Turns the flags into a display text and status code for items 0 to 7, so all four flag
    ''' arrays and both output arrays need at least eight slots. When both flags are 0 the code is 0
    ''' with m_strJudgeMsg(0). A high flag gives 2 with message (2), and a low flag gives 3 with
    ''' message (3); low wins when both are set. Items 2 and 3 ignore the high flag: low set gives
    ''' code 1 with message (1), otherwise code 0.
    ''' </summary>
    Private Sub MakeDispJugeData()
        Dim nHighJudgeData As Integer
        Dim nLowJudgeData As Integer
        Dim nIdx As Integer
        Dim strMsgTrq As String
        Dim strMsgAng As String
        Dim strHighMsg As String
        Dim strLowMsg As String

        ' An index outside the message table gives an empty string; m_nTrendMon is looked up in
        ' the same m_strStatSelectMsg table.
        If m_nStatSelect >= 0 And m_nStatSelect < m_strStatSelectMsg.GetLength(0) Then
            m_strStatSelect = m_strStatSelectMsg(m_nStatSelect)
        Else
            m_strStatSelect = ""
        End If
        If m_nTrendMon >= 0 And m_nTrendMon < m_strStatSelectMsg.GetLength(0) Then
            m_strTrendMon = m_strStatSelectMsg(m_nTrendMon)
        Else
            m_strTrendMon = ""
        End If

        strMsgTrq = m_strJudgeMsg(0)
        strMsgAng = m_strJudgeMsg(1)
        strHighMsg = m_strJudgeMsg(2)
        strLowMsg = m_strJudgeMsg(3)

        For nIdx = 0 To 7
            nHighJudgeData = m_enTrqJudgeDataH(nIdx)
            nLowJudgeData = m_enTrqJudgeDataL(nIdx)
            m_estrTrqJudgeData(nIdx) = ""
            ' These defaults remain when a flag is INT_NODATA, which is what a Nothing parameter
            ' entity produces for every item.
            m_enTrqJudgeStat(nIdx) = INT_NODATA
            If nHighJudgeData = 1 Then
                m_estrTrqJudgeData(nIdx) = strHighMsg
                m_enTrqJudgeStat(nIdx) = 2
            End If
            If nLowJudgeData = 1 Then
                m_estrTrqJudgeData(nIdx) = strLowMsg
                m_enTrqJudgeStat(nIdx) = 3
            End If

            If nHighJudgeData = 0 And nLowJudgeData = 0 Then
                m_estrTrqJudgeData(nIdx) = strMsgTrq
                m_enTrqJudgeStat(nIdx) = 0
            End If

            ' Example: item 3 with low flag 1 first gets code 3 above, then this step changes it
            ' to code 1 with m_strJudgeMsg(1).
            If nLowJudgeData = 1 And (nIdx = 2 Or nIdx = 3) Then
                m_estrTrqJudgeData(nIdx) = strMsgAng
                m_enTrqJudgeStat(nIdx) = 1
            End If

            If nLowJudgeData = 0 And (nIdx = 2 Or nIdx = 3) Then
                m_estrTrqJudgeData(nIdx) = strMsgTrq
                m_enTrqJudgeStat(nIdx) = 0
            End If
        Next

        ' Angle items follow exactly the same rules and the same four messages as the torque
        ' items.
        For nIdx = 0 To 7
            nHighJudgeData = m_enAngJudgeDataH(nIdx)
            nLowJudgeData = m_enAngJudgeDataL(nIdx)
            m_estrAngJudgeData(nIdx) = ""
            m_enAngJudgeStat(nIdx) = INT_NODATA
            If nHighJudgeData = 1 Then
                m_estrAngJudgeData(nIdx) = strHighMsg
                m_enAngJudgeStat(nIdx) = 2
            End If
            If nLowJudgeData = 1 Then
                m_estrAngJudgeData(nIdx) = strLowMsg
                m_enAngJudgeStat(nIdx) = 3
            End If

            If nHighJudgeData = 0 And nLowJudgeData = 0 Then
                m_estrAngJudgeData(nIdx) = strMsgTrq
                m_enAngJudgeStat(nIdx) = 0
            End If

            If nLowJudgeData = 1 And (nIdx = 2 Or nIdx = 3) Then
                m_estrAngJudgeData(nIdx) = strMsgAng
                m_enAngJudgeStat(nIdx) = 1
            End If

            If nLowJudgeData = 0 And (nIdx = 2 Or nIdx = 3) Then
                m_estrAngJudgeData(nIdx) = strMsgTrq
                m_enAngJudgeStat(nIdx) = 0
            End If
        Next
    End Sub

    ''' <summary>
    ''' NaN marks every statistic as absent, and SetChartData draws NaN limits as holes.
    ''' </summary>
    Private Sub InitStatInfo()
        Dim nIdx As Integer
        For nIdx = 0 To m_edblTrqStatData.GetLength(0) - 1
            m_edblTrqStatData(nIdx) = Double.NaN
        Next
        For nIdx = 0 To m_edblAngStatData.GetLength(0) - 1
            m_edblAngStatData(nIdx) = Double.NaN
        Next
    End Sub

    ''' <summary>
    ''' Copies the statistics entity into the torque and angle arrays, dividing each raw value by a
    ''' scale from SetDP, which must run first. Slots are 0 X, 1 R, 2 and 3 X limits, 4 and 5 R
    ''' limits, 6 the value shown with a % unit, 7 CP, 8 CPk, and 9 and 10 spec limits. A Nothing
    ''' entity leaves every slot NaN.
    ''' </summary>
    Private Sub CnvStatInfo(ByVal pStatInfo As mbStatistics.StatInfoEntity)
        InitStatInfo()
        If pStatInfo Is Nothing Then
            Return
        End If

        ' Torque slots use the spindle-dependent m_dblTrqBai(0), except slots 6 to 8, which use
        ' the fixed divisor 100.
        m_edblTrqStatData(0) = pStatInfo.TrqX / m_dblTrqBai(0)              'X
        m_edblTrqStatData(1) = pStatInfo.TrqR / m_dblTrqBai(0)              'R
        m_edblTrqStatData(2) = pStatInfo.TrqX_UCL / m_dblTrqBai(0)              'UCL()
        m_edblTrqStatData(3) = pStatInfo.TrqX_LCL / m_dblTrqBai(0)              'LCL()
        m_edblTrqStatData(4) = pStatInfo.TrqR_UCL / m_dblTrqBai(0)              'UCL(R)
        m_edblTrqStatData(5) = pStatInfo.TrqR_LCL / m_dblTrqBai(0)              'LCL(R)
        m_edblTrqStatData(6) = pStatInfo.TrqSigma / m_dblTrqBai(1)
        m_edblTrqStatData(7) = pStatInfo.TrqCP / m_dblTrqBai(1)              'CP
        m_edblTrqStatData(8) = pStatInfo.TrqCPK / m_dblTrqBai(1)              'CPK
        m_edblTrqStatData(9) = pStatInfo.TrqUSL / m_dblTrqBai(0)              'USL
        m_edblTrqStatData(10) = pStatInfo.TrqLSL / m_dblTrqBai(0)              'LSL
        ' Example: SetDP fixes m_dblAngBai(0) at 10, so a raw AngX of 905 is stored as 90.5.
        m_edblAngStatData(0) = pStatInfo.AngX / m_dblAngBai(0)              'X
        m_edblAngStatData(1) = pStatInfo.AngR / m_dblAngBai(0)              'R
        m_edblAngStatData(2) = pStatInfo.AngX_UCL / m_dblAngBai(0)              'UCL()
        m_edblAngStatData(3) = pStatInfo.AngX_LCL / m_dblAngBai(0)              'LCL()
        m_edblAngStatData(4) = pStatInfo.AngR_UCL / m_dblAngBai(0)              'UCL(R)
        m_edblAngStatData(5) = pStatInfo.AngR_LCL / m_dblAngBai(0)              'LCL(R)
        m_edblAngStatData(6) = pStatInfo.AngSigma / m_dblAngBai(0)
        ' CP and CPk are divided by 100, so a raw 133 is stored as 1.33.
        m_edblAngStatData(7) = pStatInfo.AngCP / m_dblAngBai(1)              'CP
        m_edblAngStatData(8) = pStatInfo.AngCPK / m_dblAngBai(1)              'CPk
        m_edblAngStatData(9) = pStatInfo.AngUSL / m_dblAngBai(0)              'USL
        m_edblAngStatData(10) = pStatInfo.AngLSL / m_dblAngBai(0)              'LSL 
    End Sub

    ''' <summary>
    ''' Formats each scaled statistic as text. Torque slots 0 to 5, 9 and 10 use m_nTrqDP(0), and
    ''' torque slots 6 to 8 use two places. Angle slots 0 to 6, 9 and 10 use one place, and slots 7
    ''' and 8 use two.
    ''' </summary>
    Private Sub MakeDispStatData()
        m_estrTrqStatData(0) = CStr(ConvertDoubleToString(m_edblTrqStatData(0), m_nTrqDP(0)))       'Tightening Torque ()
        m_estrTrqStatData(1) = CStr(ConvertDoubleToString(m_edblTrqStatData(1), m_nTrqDP(0)))       'Tightening Torque (R)
        m_estrTrqStatData(2) = CStr(ConvertDoubleToString(m_edblTrqStatData(2), m_nTrqDP(0)))       'Tightening Torque UCL()
        m_estrTrqStatData(3) = CStr(ConvertDoubleToString(m_edblTrqStatData(3), m_nTrqDP(0)))       'Tightening Torque LCL()
        m_estrTrqStatData(4) = CStr(ConvertDoubleToString(m_edblTrqStatData(4), m_nTrqDP(0)))       'Tightening Torque UCL(R)
        m_estrTrqStatData(5) = CStr(ConvertDoubleToString(m_edblTrqStatData(5), m_nTrqDP(0)))       'Tightening Torque LCL(R)
        m_estrTrqStatData(6) = CStr(ConvertDoubleToString(m_edblTrqStatData(6), m_nTrqDP(1)))       'Tightening Torque 
        m_estrTrqStatData(7) = CStr(ConvertDoubleToString(m_edblTrqStatData(7), m_nTrqDP(1)))       'Tightening Torque CP
        m_estrTrqStatData(8) = CStr(ConvertDoubleToString(m_edblTrqStatData(8), m_nTrqDP(1)))       'Tightening Torque CPk
        m_estrTrqStatData(9) = CStr(ConvertDoubleToString(m_edblTrqStatData(9), m_nTrqDP(0)))       'Tightening Torque USL
        m_estrTrqStatData(10) = CStr(ConvertDoubleToString(m_edblTrqStatData(10), m_nTrqDP(0)))       'Tightening Torque LSL

        m_estrAngStatData(0) = CStr(ConvertDoubleToString(m_edblAngStatData(0), m_nAngDP(0)))       'Tightening Angle ()
        m_estrAngStatData(1) = CStr(ConvertDoubleToString(m_edblAngStatData(1), m_nAngDP(0)))       'Tightening Angle (R)
        m_estrAngStatData(2) = CStr(ConvertDoubleToString(m_edblAngStatData(2), m_nAngDP(0)))       'Tightening Angle UCL()
        m_estrAngStatData(3) = CStr(ConvertDoubleToString(m_edblAngStatData(3), m_nAngDP(0)))       'Tightening Angle LCL()
        m_estrAngStatData(4) = CStr(ConvertDoubleToString(m_edblAngStatData(4), m_nAngDP(0)))       'Tightening Angle UCL(R)
        m_estrAngStatData(5) = CStr(ConvertDoubleToString(m_edblAngStatData(5), m_nAngDP(0)))       'Tightening Angle LCL(R)
        m_estrAngStatData(6) = CStr(ConvertDoubleToString(m_edblAngStatData(6), m_nAngDP(0)))       'Tightening Angle 
        m_estrAngStatData(7) = CStr(ConvertDoubleToString(m_edblAngStatData(7), m_nAngDP(1)))       'Tightening Angle CP
        m_estrAngStatData(8) = CStr(ConvertDoubleToString(m_edblAngStatData(8), m_nAngDP(1)))       'Tightening Angle CPk
        m_estrAngStatData(9) = CStr(ConvertDoubleToString(m_edblAngStatData(9), m_nAngDP(0)))       'Tightening Angle USL
        m_estrAngStatData(10) = CStr(ConvertDoubleToString(m_edblAngStatData(10), m_nAngDP(0)))       'Tightening Angle LSL 

    End Sub

    ''' <summary>
    ''' Pairs each statistic slot with a unit string from SetUnit. Means, ranges and limits get the
    ''' measured unit, slot 6 gets "%", and CP and CPk get an empty unit.
    ''' </summary>
    Private Sub MakeDispStatUnit()
        m_estrTrqStatUnit(0) = m_strTrqUnit(0)       'Tightening Torque ()
        m_estrTrqStatUnit(1) = m_strTrqUnit(0)       'Tightening Torque (R)
        m_estrTrqStatUnit(2) = m_strTrqUnit(0)       'Tightening Torque UCL()
        m_estrTrqStatUnit(3) = m_strTrqUnit(0)       'Tightening Torque LCL()
        m_estrTrqStatUnit(4) = m_strTrqUnit(0)       'Tightening Torque UCL(R)
        m_estrTrqStatUnit(5) = m_strTrqUnit(0)       'Tightening Torque LCL(R)
        m_estrTrqStatUnit(6) = m_strTrqUnit(2)       'Tightening Torque 
        m_estrTrqStatUnit(7) = m_strTrqUnit(1)       'Tightening Torque CP
        m_estrTrqStatUnit(8) = m_strTrqUnit(1)       'Tightening Torque CPk
        m_estrTrqStatUnit(9) = m_strTrqUnit(0)       'Tightening Torque USL
        m_estrTrqStatUnit(10) = m_strTrqUnit(0)       'Tightening Torque LSL

        m_estrAngStatUnit(0) = m_strAngUnit(0)       'Tightening Angle ()
        m_estrAngStatUnit(1) = m_strAngUnit(0)       'Tightening Angle (R)
        m_estrAngStatUnit(2) = m_strAngUnit(0)       'Tightening Angle UCL()
        m_estrAngStatUnit(3) = m_strAngUnit(0)       'Tightening Angle LCL()
        m_estrAngStatUnit(4) = m_strAngUnit(0)       'Tightening Angle UCL(R)
        m_estrAngStatUnit(5) = m_strAngUnit(0)       'Tightening Angle LCL(R)
        m_estrAngStatUnit(6) = m_strAngUnit(2)       'Tightening Angle 
        m_estrAngStatUnit(7) = m_strAngUnit(1)       'Tightening Angle CP
        m_estrAngStatUnit(8) = m_strAngUnit(1)       'Tightening Angle CPk
        m_estrAngStatUnit(9) = m_strAngUnit(0)       'Tightening Angle USL
        m_estrAngStatUnit(10) = m_strAngUnit(0)       'Tightening Angle LSL 
    End Sub

    ''' <summary>
    ''' Empties the trend, so SetChartData finds no entries and plots only the limit lines.
    ''' </summary>
    Private Sub InitStatSamp()
        m_nTrendDataCount = 0
        Array.Resize(m_eoStatTrend, 0)
    End Sub

    ''' <summary>
    ''' Copies nCount sample entities into m_eoStatTrend in reverse list order and scales them the
    ''' same way CnvStatInfo does. eoData must hold at least nCount items, each a StatSampEntity, or
    ''' the Item lookup or the CType cast throws.
    ''' </summary>
    Private Sub CnvStatSamp(ByVal nCount As Integer, ByVal eoData As ArrayList)
        Dim nIdx As Integer
        Dim nPos As Integer
        Dim pSp As mbStatistics.StatSampEntity

        ' A negative count, or no list, is treated as no samples.
        If nCount < 0 Or IsNothing(eoData) Then nCount = 0
        m_nTrendDataCount = nCount
        Array.Resize(m_eoStatTrend, m_nTrendDataCount)

        ' With no list, the array is left empty and m_nTrendDataCount reports 0.
        If IsNothing(eoData) = True Then
            Return
        End If

        For nIdx = 0 To nCount - 1
            ' Reversal example: with nCount 3, trend entry 0 takes list item 2, and entry 2 takes
            ' list item 0.
            nPos = nCount - 1 - nIdx
            m_eoStatTrend(nIdx).Initialize()
            pSp = CType(eoData.Item(nPos), mbStatistics.StatSampEntity)
            m_eoStatTrend(nIdx).m_dtDateTime = pSp.YMDhms
            ' SetChartData's nIndex * 2 + group indexing depends on this slot layout: 0 X torque,
            ' 1 X angle, 2 R torque, 3 R angle.
            m_eoStatTrend(nIdx).m_dblData(0) = pSp.X_Trq / m_dblTrqBai(0)
            m_eoStatTrend(nIdx).m_dblData(1) = pSp.X_Ang / m_dblAngBai(0)
            m_eoStatTrend(nIdx).m_dblData(2) = pSp.R_Trq / m_dblTrqBai(0)
            m_eoStatTrend(nIdx).m_dblData(3) = pSp.R_Ang / m_dblAngBai(0)
        Next
    End Sub


    ''' <summary>
    ''' Sets the divisors that turn raw values into display values, and the decimal places used to
    ''' show them. CnvStatInfo and CnvStatSamp divide by these, so this must run before them.
    ''' </summary>
    Private Sub SetDP()

        m_dblTrqBai(0) = GetUnitKeta(GL_System.Project(PIdx).Spindle(SIdx))
        ' Counts the '0' characters in the divisor's text. For example, 100 gives 3 - 1 = 2
        ' decimal places and 1 gives 0; for a power of ten this equals its exponent.
        m_nTrqDP(0) = CInt(m_dblTrqBai(0).ToString.Length) - CInt(m_dblTrqBai(0).ToString.Replace("0", "").Length)
        m_nTrqDP(1) = 2
        ' Torque slots 6 to 8 are divided by 100 and shown with two decimal places.
        m_dblTrqBai(1) = 100
        m_nAngDP(0) = 1
        m_dblAngBai(0) = 10
        m_nAngDP(1) = 2
        m_dblAngBai(1) = 100
    End Sub

    ''' <summary>
    ''' Fills the unit strings used by InitChart's axis title and MakeDispStatUnit: slot 0 is the
    ''' measured unit, slot 1 is empty and slot 2 is "%".
    ''' </summary>
    Private Sub SetUnit()
        m_strTrqUnit(0) = GetTanni(CType(m_nS_PRM_UNIT, MdlHNRHeader.enmUnit))
        m_strTrqUnit(1) = ""
        m_strTrqUnit(2) = "%"

        ' The angle unit comes from m_strSheetJudge(4) rather than from GetTanni.
        m_strAngUnit(0) = m_strSheetJudge(4)
        m_strAngUnit(1) = ""
        m_strAngUnit(2) = "%"
    End Sub

End Class
