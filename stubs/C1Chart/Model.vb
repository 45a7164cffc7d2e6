' Stand-in for ComponentOne C1.Win.C1Chart: the chart's data and settings (groups, series, data
' arrays, axes, value labels, scroll bars, labels and the enumerations the screens use).

''' <summary>Whether a series is drawn.</summary>
Public Enum SeriesDisplayEnum
    Show = 0
    Hide = 1
End Enum

''' <summary>The mark drawn at each data point.</summary>
Public Enum SymbolShapeEnum
    None = 0
    Dot = 1
    Box = 2
End Enum

''' <summary>Which distance CoordToDataIndex measures.</summary>
Public Enum CoordinateFocusEnum
    XandYCoord = 0
    XCoord = 1
    YCoord = 2
End Enum

''' <summary>What CoordToPointIndex hits: the points only, or the lines between them too.</summary>
Public Enum PlotElementEnum
    Points = 0
    Series = 1
End Enum

''' <summary>The turn of an axis title.</summary>
Public Enum RotationEnum
    Rotate0 = 0
    Rotate90 = 1
    Rotate180 = 2
    Rotate270 = 3
End Enum

''' <summary>How an axis scroll bar is drawn.</summary>
Public Enum ScrollBarAppearanceEnum
    Flat = 0
    Enhanced = 1
End Enum

''' <summary>The buttons of an axis scroll bar (either value shows the two step buttons here).</summary>
<Flags>
Public Enum AxisScrollBarButtonFlags
    None = 0
    [Single] = 1
    All = 3
End Enum

''' <summary>How a value label is drawn: Classic is a line (when GridLine) with no marker.</summary>
Public Enum ValueLabelAppearanceEnum
    Classic = 0
End Enum

''' <summary>
''' One column of numbers (the X or the Y values of a series).
''' </summary>
Public Class ChartDataArray

    Private m_Data As Double() = New Double() {}
    Private ReadOnly m_Owner As C1Chart

    Friend Sub New(owner As C1Chart)
        m_Owner = owner
    End Sub

    ''' <summary>
    ''' The number of values.
    ''' </summary>
    Public ReadOnly Property Length As Integer
        Get
            Return m_Data.Length
        End Get
    End Property

    ''' <summary>
    ''' The i-th value.
    ''' </summary>
    Default Public ReadOnly Property Item(index As Integer) As Double
        Get
            Return m_Data(index)
        End Get
    End Property

    ''' <summary>
    ''' Replaces the values with a copy of an array (or list) of numbers.
    ''' </summary>
    Public Sub CopyDataIn(data As Object)
        Dim lst As New List(Of Double)
        If TypeOf data Is IEnumerable Then
            For Each v As Object In DirectCast(data, IEnumerable)
                lst.Add(Convert.ToDouble(v))
            Next
        ElseIf data IsNot Nothing Then
            lst.Add(Convert.ToDouble(data))
        End If
        m_Data = lst.ToArray()
        Changed()
    End Sub

    ''' <summary>
    ''' Removes all values.
    ''' </summary>
    Public Sub Clear()
        m_Data = New Double() {}
        Changed()
    End Sub

    Friend ReadOnly Property Values As Double()
        Get
            Return m_Data
        End Get
    End Property

    Private Sub Changed()
        If m_Owner IsNot Nothing Then m_Owner.Invalidate()
    End Sub

End Class

''' <summary>
''' The line of a series.
''' </summary>
Public Class LineStyle

    Private ReadOnly m_Owner As C1Chart
    Private m_Color As Color = Color.Black

    Friend Sub New(owner As C1Chart, c As Color)
        m_Owner = owner
        m_Color = c
    End Sub

    Public Property Color As Color
        Get
            Return m_Color
        End Get
        Set(value As Color)
            m_Color = value
            If m_Owner IsNot Nothing Then m_Owner.Invalidate()
        End Set
    End Property

End Class

''' <summary>
''' The point marks of a series.
''' </summary>
Public Class ChartSymbolStyle

    Private ReadOnly m_Owner As C1Chart
    Private m_Shape As SymbolShapeEnum = SymbolShapeEnum.Dot

    Friend Sub New(owner As C1Chart)
        m_Owner = owner
    End Sub

    Public Property Shape As SymbolShapeEnum
        Get
            Return m_Shape
        End Get
        Set(value As SymbolShapeEnum)
            m_Shape = value
            If m_Owner IsNot Nothing Then m_Owner.Invalidate()
        End Set
    End Property

End Class

''' <summary>
''' One curve: its X and Y values, line, point marks and whether it is drawn.
''' </summary>
Public Class ChartDataSeries

    Private ReadOnly m_Owner As C1Chart
    Private ReadOnly m_X As ChartDataArray
    Private ReadOnly m_Y As ChartDataArray
    Private ReadOnly m_LineStyle As LineStyle
    Private ReadOnly m_SymbolStyle As ChartSymbolStyle
    Private m_Display As SeriesDisplayEnum = SeriesDisplayEnum.Show

    Friend Sub New(owner As C1Chart, c As Color)
        m_Owner = owner
        m_X = New ChartDataArray(owner)
        m_Y = New ChartDataArray(owner)
        m_LineStyle = New LineStyle(owner, c)
        m_SymbolStyle = New ChartSymbolStyle(owner)
    End Sub

    Public ReadOnly Property X As ChartDataArray
        Get
            Return m_X
        End Get
    End Property

    Public ReadOnly Property Y As ChartDataArray
        Get
            Return m_Y
        End Get
    End Property

    Public ReadOnly Property LineStyle As LineStyle
        Get
            Return m_LineStyle
        End Get
    End Property

    Public ReadOnly Property SymbolStyle As ChartSymbolStyle
        Get
            Return m_SymbolStyle
        End Get
    End Property

    Public Property Display As SeriesDisplayEnum
        Get
            Return m_Display
        End Get
        Set(value As SeriesDisplayEnum)
            m_Display = value
            If m_Owner IsNot Nothing Then m_Owner.Invalidate()
        End Set
    End Property

    ''' <summary>
    ''' The number of points (the shorter of X and Y).
    ''' </summary>
    Friend ReadOnly Property PointCount As Integer
        Get
            Return Math.Min(m_X.Length, m_Y.Length)
        End Get
    End Property

End Class

''' <summary>
''' The series of a chart group.
''' </summary>
Public Class ChartDataSeriesCollection
    Inherits System.Collections.ObjectModel.Collection(Of ChartDataSeries)

    Private ReadOnly m_Owner As C1Chart

    ''' <summary>Colours given to new series in turn.</summary>
    Private Shared ReadOnly s_Colors As Color() = {Color.Blue, Color.Red, Color.Green, Color.DarkOrange,
                                                   Color.Purple, Color.Teal, Color.Brown, Color.Magenta}

    Friend Sub New(owner As C1Chart)
        m_Owner = owner
    End Sub

    ''' <summary>
    ''' Adds an empty, shown series and returns it.
    ''' </summary>
    Public Function AddNewSeries() As ChartDataSeries
        Dim s As New ChartDataSeries(m_Owner, s_Colors(Count Mod s_Colors.Length))
        Add(s)
        Return s
    End Function

    Protected Overrides Sub ClearItems()
        MyBase.ClearItems()
        If m_Owner IsNot Nothing Then m_Owner.Invalidate()
    End Sub

End Class

''' <summary>
''' The data of a chart group: its series, the value that marks a missing point (Hole), and the
''' smallest and largest X and Y over all its series.
''' </summary>
Public Class ChartData

    Private ReadOnly m_SeriesList As ChartDataSeriesCollection

    Friend Sub New(owner As C1Chart)
        m_SeriesList = New ChartDataSeriesCollection(owner)
    End Sub

    Public ReadOnly Property SeriesList As ChartDataSeriesCollection
        Get
            Return m_SeriesList
        End Get
    End Property

    ''' <summary>
    ''' The i-th series.
    ''' </summary>
    Default Public ReadOnly Property Item(index As Integer) As ChartDataSeries
        Get
            Return m_SeriesList(index)
        End Get
    End Property

    ''' <summary>
    ''' A value that marks a point as missing: it is neither drawn nor counted.
    ''' </summary>
    Public Property Hole As Double = Single.MaxValue

    ''' <summary>
    ''' Whether v is a real value (not a hole, not NaN or infinite).
    ''' </summary>
    Friend Function IsValue(v As Double) As Boolean
        Return v <> Hole AndAlso Not Double.IsNaN(v) AndAlso Not Double.IsInfinity(v)
    End Function

    ''' <summary>
    ''' Smallest and largest X or Y over the points of every series; False when there are none.
    ''' </summary>
    Friend Function Range(useY As Boolean, ByRef lo As Double, ByRef hi As Double) As Boolean
        Dim found As Boolean = False
        lo = 0 : hi = 0
        For Each s As ChartDataSeries In m_SeriesList
            Dim xs As Double() = s.X.Values
            Dim ys As Double() = s.Y.Values
            For i As Integer = 0 To s.PointCount - 1
                If Not IsValue(xs(i)) OrElse Not IsValue(ys(i)) Then Continue For
                Dim v As Double = If(useY, ys(i), xs(i))
                If Not found Then
                    lo = v : hi = v : found = True
                Else
                    If v < lo Then lo = v
                    If v > hi Then hi = v
                End If
            Next
        Next
        Return found
    End Function

    Public ReadOnly Property MinX As Double
        Get
            Dim lo, hi As Double
            Range(False, lo, hi)
            Return lo
        End Get
    End Property

    Public ReadOnly Property MaxX As Double
        Get
            Dim lo, hi As Double
            Range(False, lo, hi)
            Return hi
        End Get
    End Property

    Public ReadOnly Property MinY As Double
        Get
            Dim lo, hi As Double
            Range(True, lo, hi)
            Return lo
        End Get
    End Property

    Public ReadOnly Property MaxY As Double
        Get
            Dim lo, hi As Double
            Range(True, lo, hi)
            Return hi
        End Get
    End Property

End Class

''' <summary>
''' A set of series drawn against one pair of axes: group 0 against AxisX/AxisY, group 1 against
''' AxisX/AxisY2. Also turns pixels into data and back.
''' </summary>
Public Class ChartGroup

    Private ReadOnly m_Owner As C1Chart
    Private ReadOnly m_Index As Integer
    Private ReadOnly m_ChartData As ChartData
    Private m_Visible As Boolean = True

    ''' <summary>How close (pixels) a click must come to a point or line to hit it.</summary>
    Private Const HIT_PIXELS As Integer = 6

    Friend Sub New(owner As C1Chart, index As Integer)
        m_Owner = owner
        m_Index = index
        m_ChartData = New ChartData(owner)
    End Sub

    Public ReadOnly Property ChartData As ChartData
        Get
            Return m_ChartData
        End Get
    End Property

    Public Property Visible As Boolean
        Get
            Return m_Visible
        End Get
        Set(value As Boolean)
            m_Visible = value
            m_Owner.Invalidate()
        End Set
    End Property

    Friend ReadOnly Property YAxis As Axis
        Get
            Return If(m_Index = 0, m_Owner.ChartArea.AxisY, m_Owner.ChartArea.AxisY2)
        End Get
    End Property

    ''' <summary>
    ''' Data values at pixel (x, y) of the chart. False when the plot area has no size.
    ''' </summary>
    Public Function CoordToDataCoord(x As Integer, y As Integer, ByRef dataX As Double, ByRef dataY As Double) As Boolean
        Dim L As ChartLayout = m_Owner.GetLayout()
        If L.Plot.Width <= 0 OrElse L.Plot.Height <= 0 Then Return False
        dataX = L.XView.FromPixel(x, L.Plot.Left, L.Plot.Right)
        dataY = L.View(YAxis).FromPixel(y, L.Plot.Bottom, L.Plot.Top)
        Return True
    End Function

    ''' <summary>
    ''' Pixel of data values (dataX, dataY). False when the plot area has no size.
    ''' </summary>
    Public Function DataCoordToCoord(dataX As Double, dataY As Double, ByRef x As Integer, ByRef y As Integer) As Boolean
        Dim L As ChartLayout = m_Owner.GetLayout()
        If L.Plot.Width <= 0 OrElse L.Plot.Height <= 0 Then Return False
        x = ClampPixel(L.XView.ToPixel(dataX, L.Plot.Left, L.Plot.Right))
        y = ClampPixel(L.View(YAxis).ToPixel(dataY, L.Plot.Bottom, L.Plot.Top))
        Return True
    End Function

    ''' <summary>
    ''' Pixel of point pointIndex of series seriesIndex. False when there is no such point.
    ''' </summary>
    Public Function DataIndexToCoord(seriesIndex As Integer, pointIndex As Integer, ByRef x As Integer, ByRef y As Integer) As Boolean
        If seriesIndex < 0 OrElse seriesIndex >= m_ChartData.SeriesList.Count Then Return False
        Dim s As ChartDataSeries = m_ChartData.SeriesList(seriesIndex)
        If pointIndex < 0 OrElse pointIndex >= s.PointCount Then Return False
        Return DataCoordToCoord(s.X(pointIndex), s.Y(pointIndex), x, y)
    End Function

    ''' <summary>
    ''' The point of series seriesIndex nearest to pixel (x, y); with Series the lines between the
    ''' points count too. True when it lies within a few pixels (a hit).
    ''' </summary>
    Public Function CoordToPointIndex(x As Integer, y As Integer, element As PlotElementEnum, seriesIndex As Integer,
                                      ByRef pointIndex As Integer, ByRef distance As Integer) As Boolean
        pointIndex = -1
        distance = Integer.MaxValue
        If seriesIndex < 0 OrElse seriesIndex >= m_ChartData.SeriesList.Count Then Return False
        Dim pts As List(Of KeyValuePair(Of Integer, PointF)) = SeriesPixels(m_ChartData.SeriesList(seriesIndex))
        If pts.Count = 0 Then Return False
        Dim best As Double = Double.MaxValue
        For Each kv As KeyValuePair(Of Integer, PointF) In pts
            Dim d As Double = Dist(x, y, kv.Value)
            If d < best Then best = d : pointIndex = kv.Key
        Next
        Dim hitDist As Double = best
        If element = PlotElementEnum.Series Then
            ' The lines count: the nearer end of the nearest segment gives the point.
            For i As Integer = 0 To pts.Count - 2
                Dim a As PointF = pts(i).Value, b As PointF = pts(i + 1).Value
                Dim d As Double = SegmentDist(x, y, a, b)
                If d < hitDist Then
                    hitDist = d
                    pointIndex = If(Dist(x, y, a) <= Dist(x, y, b), pts(i).Key, pts(i + 1).Key)
                End If
            Next
        End If
        distance = CInt(Math.Min(hitDist, Integer.MaxValue))
        Return hitDist <= HIT_PIXELS
    End Function

    ''' <summary>
    ''' The series and point nearest to pixel (x, y) over the drawn series, measured in X and Y or
    ''' in X (or Y) alone. False when no series has points.
    ''' </summary>
    Public Function CoordToDataIndex(x As Integer, y As Integer, focus As CoordinateFocusEnum, ByRef seriesIndex As Integer,
                                     ByRef pointIndex As Integer, ByRef distance As Integer) As Boolean
        seriesIndex = -1 : pointIndex = -1 : distance = Integer.MaxValue
        Dim best As Double = Double.MaxValue
        For si As Integer = 0 To m_ChartData.SeriesList.Count - 1
            Dim s As ChartDataSeries = m_ChartData.SeriesList(si)
            If s.Display = SeriesDisplayEnum.Hide Then Continue For
            For Each kv As KeyValuePair(Of Integer, PointF) In SeriesPixels(s)
                Dim d As Double
                Select Case focus
                    Case CoordinateFocusEnum.XCoord : d = Math.Abs(kv.Value.X - x)
                    Case CoordinateFocusEnum.YCoord : d = Math.Abs(kv.Value.Y - y)
                    Case Else : d = Dist(x, y, kv.Value)
                End Select
                If d < best Then
                    best = d : seriesIndex = si : pointIndex = kv.Key
                End If
            Next
        Next
        If seriesIndex < 0 Then Return False
        distance = CInt(Math.Min(best, Integer.MaxValue))
        Return True
    End Function

    ''' <summary>
    ''' The pixels of a series' real points, each with its point index.
    ''' </summary>
    Friend Function SeriesPixels(s As ChartDataSeries) As List(Of KeyValuePair(Of Integer, PointF))
        Dim lst As New List(Of KeyValuePair(Of Integer, PointF))
        Dim L As ChartLayout = m_Owner.GetLayout()
        If L.Plot.Width <= 0 OrElse L.Plot.Height <= 0 Then Return lst
        Dim yv As AxisView = L.View(YAxis)
        Dim xs As Double() = s.X.Values, ys As Double() = s.Y.Values
        For i As Integer = 0 To s.PointCount - 1
            If Not m_ChartData.IsValue(xs(i)) OrElse Not m_ChartData.IsValue(ys(i)) Then Continue For
            lst.Add(New KeyValuePair(Of Integer, PointF)(i, New PointF(
                    CSng(L.XView.ToPixel(xs(i), L.Plot.Left, L.Plot.Right)),
                    CSng(yv.ToPixel(ys(i), L.Plot.Bottom, L.Plot.Top)))))
        Next
        Return lst
    End Function

    Private Shared Function ClampPixel(v As Double) As Integer
        If Double.IsNaN(v) Then Return 0
        Return CInt(Math.Max(-100000.0, Math.Min(100000.0, v)))
    End Function

    Private Shared Function Dist(x As Integer, y As Integer, p As PointF) As Double
        Return Math.Sqrt((p.X - x) ^ 2 + (p.Y - y) ^ 2)
    End Function

    Private Shared Function SegmentDist(x As Integer, y As Integer, a As PointF, b As PointF) As Double
        Dim dx As Double = b.X - a.X, dy As Double = b.Y - a.Y
        Dim len2 As Double = dx * dx + dy * dy
        If len2 = 0 Then Return Dist(x, y, a)
        Dim t As Double = Math.Max(0, Math.Min(1, ((x - a.X) * dx + (y - a.Y) * dy) / len2))
        Return Math.Sqrt((a.X + t * dx - x) ^ 2 + (a.Y + t * dy - y) ^ 2)
    End Function

End Class

''' <summary>
''' The chart groups; the chart has two (Group0, Group1).
''' </summary>
Public Class ChartGroupsCollection

    Private ReadOnly m_Groups As ChartGroup()

    Friend Sub New(groups As ChartGroup())
        m_Groups = groups
    End Sub

    Default Public ReadOnly Property Item(index As Integer) As ChartGroup
        Get
            Return m_Groups(index)
        End Get
    End Property

    Public ReadOnly Property Count As Integer
        Get
            Return m_Groups.Length
        End Get
    End Property

End Class

''' <summary>
''' The chart's groups, by index or as Group0/Group1.
''' </summary>
Public Class ChartGroups

    Private ReadOnly m_Collection As ChartGroupsCollection

    Friend Sub New(owner As C1Chart)
        m_Collection = New ChartGroupsCollection({New ChartGroup(owner, 0), New ChartGroup(owner, 1)})
    End Sub

    Public ReadOnly Property ChartGroupsCollection As ChartGroupsCollection
        Get
            Return m_Collection
        End Get
    End Property

    Default Public ReadOnly Property Item(index As Integer) As ChartGroup
        Get
            Return m_Collection(index)
        End Get
    End Property

    Public ReadOnly Property Group0 As ChartGroup
        Get
            Return m_Collection(0)
        End Get
    End Property

    Public ReadOnly Property Group1 As ChartGroup
        Get
            Return m_Collection(1)
        End Get
    End Property

End Class

''' <summary>
''' A grid setting of an axis.
''' </summary>
Public Class ChartGridStyle

    Private ReadOnly m_Owner As C1Chart
    Private m_Visible As Boolean

    Friend Sub New(owner As C1Chart, visible As Boolean)
        m_Owner = owner
        m_Visible = visible
    End Sub

    Public Property Visible As Boolean
        Get
            Return m_Visible
        End Get
        Set(value As Boolean)
            m_Visible = value
            m_Owner.Invalidate()
        End Set
    End Property

End Class

''' <summary>
''' A marked value on an axis. With GridLine it is drawn as a line across the plot, which the user
''' can drag; each move raises ValueChanged. Setting NumericValue from code raises nothing.
''' </summary>
Public Class ValueLabel

    Private ReadOnly m_Owner As C1Chart
    Private m_NumericValue As Double
    Private m_Color As Color
    Private m_GridLine As Boolean
    Private m_Appearance As ValueLabelAppearanceEnum = ValueLabelAppearanceEnum.Classic

    ''' <summary>Raised while the user drags the label to a new value.</summary>
    Public Event ValueChanged As EventHandler

    Friend Sub New(owner As C1Chart, c As Color)
        m_Owner = owner
        m_Color = c
    End Sub

    Public Property NumericValue As Double
        Get
            Return m_NumericValue
        End Get
        Set(value As Double)
            m_NumericValue = value
            m_Owner.Invalidate()
        End Set
    End Property

    Public Property Color As Color
        Get
            Return m_Color
        End Get
        Set(value As Color)
            m_Color = value
            m_Owner.Invalidate()
        End Set
    End Property

    Public Property GridLine As Boolean
        Get
            Return m_GridLine
        End Get
        Set(value As Boolean)
            If m_GridLine = value Then Return
            m_GridLine = value
            m_Owner.Invalidate()
        End Set
    End Property

    Public Property Appearance As ValueLabelAppearanceEnum
        Get
            Return m_Appearance
        End Get
        Set(value As ValueLabelAppearanceEnum)
            m_Appearance = value
            m_Owner.Invalidate()
        End Set
    End Property

    ''' <summary>
    ''' The user moved the label to v.
    ''' </summary>
    Friend Sub DragTo(v As Double)
        If v = m_NumericValue Then Return
        m_NumericValue = v
        m_Owner.Invalidate()
        RaiseEvent ValueChanged(Me, EventArgs.Empty)
    End Sub

End Class

''' <summary>
''' The value labels of an axis; each axis has two (0 and 1).
''' </summary>
Public Class ValueLabelsCollection
    Inherits System.Collections.ObjectModel.Collection(Of ValueLabel)

End Class

''' <summary>
''' The scroll bar of an axis: it scrolls a window of Scale times the range Min..Max.
''' </summary>
Public Class AxisScrollBar

    Private ReadOnly m_Owner As C1Chart
    Private m_Min As Double = 0
    Private m_Max As Double = 1
    Private m_Scale As Double = 1
    Private m_Value As Double = 0
    Private m_Visible As Boolean

    Friend Sub New(owner As C1Chart)
        m_Owner = owner
    End Sub

    Public Property Buttons As AxisScrollBarButtonFlags = AxisScrollBarButtonFlags.Single
    Public Property Appearance As ScrollBarAppearanceEnum = ScrollBarAppearanceEnum.Flat

    Public Property Min As Double
        Get
            Return m_Min
        End Get
        Set(value As Double)
            m_Min = value
            Changed()
        End Set
    End Property

    Public Property Max As Double
        Get
            Return m_Max
        End Get
        Set(value As Double)
            m_Max = value
            Changed()
        End Set
    End Property

    ''' <summary>
    ''' The share of Min..Max that shows at once (1 = all).
    ''' </summary>
    Public Property Scale As Double
        Get
            Return m_Scale
        End Get
        Set(value As Double)
            If value <= 0 OrElse Double.IsNaN(value) Then value = 1
            m_Scale = Math.Min(1, value)
            Changed()
        End Set
    End Property

    Public Property Visible As Boolean
        Get
            Return m_Visible
        End Get
        Set(value As Boolean)
            m_Visible = value
            Changed()
        End Set
    End Property

    ''' <summary>
    ''' The start of the shown window, kept within Min..Max minus the window.
    ''' </summary>
    Friend Property Value As Double
        Get
            Return m_Value
        End Get
        Set(v As Double)
            m_Value = v
            Changed()
        End Set
    End Property

    ''' <summary>Width of the shown window in data units.</summary>
    Friend ReadOnly Property Window As Double
        Get
            Return (m_Max - m_Min) * m_Scale
        End Get
    End Property

    ''' <summary>Whether the bar is in use: shown with a range to scroll.</summary>
    Friend ReadOnly Property Active As Boolean
        Get
            Return m_Visible AndAlso m_Max > m_Min
        End Get
    End Property

    Private Sub Changed()
        If m_Max > m_Min Then
            m_Value = Math.Max(m_Min, Math.Min(m_Value, m_Max - Window))
        End If
        m_Owner.Invalidate()
    End Sub

End Class

''' <summary>
''' An axis: its title, range (set, or taken from the data), grid, scroll bar and value labels.
''' </summary>
Public Class Axis

    Private ReadOnly m_Owner As C1Chart
    Private m_Text As String = ""
    Private m_Min As Double = 0
    Private m_Max As Double = 1
    Private m_Visible As Boolean
    Private m_Rotation As RotationEnum
    Private ReadOnly m_GridMajor As ChartGridStyle
    Private ReadOnly m_ScrollBar As AxisScrollBar
    Private ReadOnly m_ValueLabels As New ValueLabelsCollection()

    Friend Sub New(owner As C1Chart, visible As Boolean, rotation As RotationEnum, grid As Boolean)
        m_Owner = owner
        m_Visible = visible
        m_Rotation = rotation
        m_GridMajor = New ChartGridStyle(owner, grid)
        m_ScrollBar = New AxisScrollBar(owner)
        ' Label 0 is the B cursor and 1 the A cursor.
        m_ValueLabels.Add(New ValueLabel(owner, Color.Blue))
        m_ValueLabels.Add(New ValueLabel(owner, Color.Red))
    End Sub

    Friend ReadOnly Property Owner As C1Chart
        Get
            Return m_Owner
        End Get
    End Property

    ''' <summary>Whether Min was set (else it comes from the data).</summary>
    Friend Property AutoMin As Boolean = True
    ''' <summary>Whether Max was set (else it comes from the data).</summary>
    Friend Property AutoMax As Boolean = True

    Public Property Text As String
        Get
            Return m_Text
        End Get
        Set(value As String)
            m_Text = If(value, "")
            m_Owner.Invalidate()
        End Set
    End Property

    Public Property Min As Double
        Get
            Return m_Min
        End Get
        Set(value As Double)
            m_Min = value
            AutoMin = False
            m_Owner.Invalidate()
        End Set
    End Property

    Public Property Max As Double
        Get
            Return m_Max
        End Get
        Set(value As Double)
            m_Max = value
            AutoMax = False
            m_Owner.Invalidate()
        End Set
    End Property

    Public Property Visible As Boolean
        Get
            Return m_Visible
        End Get
        Set(value As Boolean)
            m_Visible = value
            m_Owner.Invalidate()
        End Set
    End Property

    Public Property Rotation As RotationEnum
        Get
            Return m_Rotation
        End Get
        Set(value As RotationEnum)
            m_Rotation = value
            m_Owner.Invalidate()
        End Set
    End Property

    Public ReadOnly Property GridMajor As ChartGridStyle
        Get
            Return m_GridMajor
        End Get
    End Property

    Public ReadOnly Property ScrollBar As AxisScrollBar
        Get
            Return m_ScrollBar
        End Get
    End Property

    Public ReadOnly Property ValueLabels As ValueLabelsCollection
        Get
            Return m_ValueLabels
        End Get
    End Property

End Class

''' <summary>
''' Where the plot (the area inside the axes) lies in the chart, in pixels.
''' </summary>
Public Class PlotArea

    Private ReadOnly m_Owner As C1Chart

    Friend Sub New(owner As C1Chart)
        m_Owner = owner
    End Sub

    Public ReadOnly Property Location As Point
        Get
            Return m_Owner.GetLayout().Plot.Location
        End Get
    End Property

    Public ReadOnly Property Size As Size
        Get
            Return m_Owner.GetLayout().Plot.Size
        End Get
    End Property

End Class

''' <summary>
''' The chart area: the axes and the plot.
''' </summary>
Public Class Area

    Private ReadOnly m_AxisX As Axis
    Private ReadOnly m_AxisY As Axis
    Private ReadOnly m_AxisY2 As Axis
    Private ReadOnly m_PlotArea As PlotArea

    Friend Sub New(owner As C1Chart)
        m_AxisX = New Axis(owner, True, RotationEnum.Rotate0, False)
        m_AxisY = New Axis(owner, True, RotationEnum.Rotate270, True)
        m_AxisY2 = New Axis(owner, False, RotationEnum.Rotate270, False)
        m_PlotArea = New PlotArea(owner)
    End Sub

    Public ReadOnly Property AxisX As Axis
        Get
            Return m_AxisX
        End Get
    End Property

    Public ReadOnly Property AxisY As Axis
        Get
            Return m_AxisY
        End Get
    End Property

    Public ReadOnly Property AxisY2 As Axis
        Get
            Return m_AxisY2
        End Get
    End Property

    Public ReadOnly Property PlotArea As PlotArea
        Get
            Return m_PlotArea
        End Get
    End Property

End Class

''' <summary>
''' A text shown on the chart (the header).
''' </summary>
Public Class Title

    Private ReadOnly m_Owner As C1Chart
    Private m_Text As String = ""

    Friend Sub New(owner As C1Chart)
        m_Owner = owner
    End Sub

    Public Property Text As String
        Get
            Return m_Text
        End Get
        Set(value As String)
            m_Text = If(value, "")
            m_Owner.Invalidate()
        End Set
    End Property

End Class

''' <summary>
''' A free text label on the chart; the labels stand in a row above the plot, and Left/Width give
''' where this one is drawn.
''' </summary>
Public Class Label

    Private ReadOnly m_Owner As C1Chart
    Private m_Text As String = ""

    Friend Sub New(owner As C1Chart)
        m_Owner = owner
    End Sub

    Public Property Text As String
        Get
            Return m_Text
        End Get
        Set(value As String)
            m_Text = If(value, "")
            m_Owner.Invalidate()
        End Set
    End Property

    ''' <summary>
    ''' The label's left edge in the chart; a set value fixes it, otherwise it follows the row.
    ''' </summary>
    Public Property Left As Integer
        Get
            If m_FixedLeft.HasValue Then Return m_FixedLeft.Value
            Return m_Owner.GetLayout().LabelRect(Me).Left
        End Get
        Set(value As Integer)
            m_FixedLeft = value
            m_Owner.Invalidate()
        End Set
    End Property
    Private m_FixedLeft As Integer?

    Friend ReadOnly Property FixedLeft As Integer?
        Get
            Return m_FixedLeft
        End Get
    End Property

    ''' <summary>
    ''' The label's drawn width.
    ''' </summary>
    Public ReadOnly Property Width As Integer
        Get
            Return m_Owner.GetLayout().LabelRect(Me).Width
        End Get
    End Property

End Class

''' <summary>
''' The chart's free labels; the chart has four (0 to 3).
''' </summary>
Public Class ChartLabels
    Inherits System.Collections.ObjectModel.Collection(Of Label)

End Class
