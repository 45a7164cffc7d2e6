' Stand-in for ComponentOne C1.Win.C1Chart.C1Chart: a line chart control. It starts with what the
' screens expect from their (missing) designer settings: two chart groups of three series each,
' value labels 0 and 1 on every axis, four chart labels and a second Y axis (hidden). It draws
' the shown series against axes whose range is set, scrolled (axis scroll bars with a zoom scale)
' or taken from the data, lets the user drag the value-label lines, and saves itself as an image.
Imports System.ComponentModel
Imports System.Drawing.Drawing2D
Imports System.Drawing.Imaging

''' <summary>
''' The chart control.
''' </summary>
Public Class C1Chart
    Inherits Control
    Implements ISupportInitialize

    Private Const PAD As Integer = 4
    Private Const BAR As Integer = 12
    Private Const TICK As Integer = 4
    Private Const GRAB As Integer = 4

    Private ReadOnly m_ChartArea As Area
    Private ReadOnly m_ChartGroups As ChartGroups
    Private ReadOnly m_ChartLabels As New ChartLabels()
    Private ReadOnly m_Header As Title

    Private m_Version As Integer
    Private m_Layout As ChartLayout
    Private m_LayoutKey As String

    ' Mouse state: a dragged value label, or a dragged scroll bar thumb.
    Private m_DragLabel As ValueLabel
    Private m_DragAxis As Axis
    Private m_DragBar As AxisScrollBar
    Private m_DragStart As Point
    Private m_DragStartValue As Double
    Private m_SkipClick As Boolean

    Public Sub New()
        MyBase.New()
        SetStyle(ControlStyles.UserPaint Or ControlStyles.AllPaintingInWmPaint Or ControlStyles.OptimizedDoubleBuffer Or
                 ControlStyles.ResizeRedraw, True)
        m_ChartArea = New Area(Me)
        m_ChartGroups = New ChartGroups(Me)
        m_Header = New Title(Me)
        ' Group 0: upper limit, lower limit, values; group 1 the same, on the second Y axis.
        For g As Integer = 0 To 1
            Dim lst As ChartDataSeriesCollection = m_ChartGroups(g).ChartData.SeriesList
            Dim limit As Color = If(g = 0, Color.Red, Color.DarkOrange)
            Dim values As Color = If(g = 0, Color.Blue, Color.Green)
            For Each c As Color In {limit, limit, values}
                With lst.AddNewSeries()
                    .LineStyle.Color = c
                    .SymbolStyle.Shape = If(c = values, SymbolShapeEnum.Dot, SymbolShapeEnum.None)
                End With
            Next
        Next
        For i As Integer = 0 To 3
            m_ChartLabels.Add(New Label(Me))
        Next
    End Sub

    ''' <summary>
    ''' The designer's saved settings; they came from resources that are not here, so the chart
    ''' starts from its own defaults and keeps the text only.
    ''' </summary>
    <Browsable(False)>
    Public Property PropBag As String

    Public ReadOnly Property ChartArea As Area
        Get
            Return m_ChartArea
        End Get
    End Property

    Public ReadOnly Property ChartGroups As ChartGroups
        Get
            Return m_ChartGroups
        End Get
    End Property

    Public ReadOnly Property ChartLabels As ChartLabels
        Get
            Return m_ChartLabels
        End Get
    End Property

    Public ReadOnly Property Header As Title
        Get
            Return m_Header
        End Get
    End Property

    ''' <summary>
    ''' Redraws the chart after a change of its data or settings.
    ''' </summary>
    Public Overloads Sub Invalidate()
        m_Version += 1
        MyBase.Invalidate()
    End Sub

    ''' <summary>
    ''' Writes the chart as drawn at its present size to an image file.
    ''' </summary>
    Public Sub SaveImage(fileName As String, imgFormat As ImageFormat)
        Using bmp As New Bitmap(Math.Max(1, Me.Width), Math.Max(1, Me.Height))
            Using g As Graphics = Graphics.FromImage(bmp)
                Render(g)
            End Using
            bmp.Save(fileName, imgFormat)
        End Using
    End Sub

    Public Sub BeginInit() Implements ISupportInitialize.BeginInit
    End Sub

    Public Sub EndInit() Implements ISupportInitialize.EndInit
        Invalidate()
    End Sub

#Region "Layout"

    ''' <summary>
    ''' Where everything lies for the present size, data and settings.
    ''' </summary>
    Friend Function GetLayout() As ChartLayout
        Dim key As String = m_Version & "|" & Me.ClientSize.ToString() & "|" & Me.Font.GetHashCode()
        If m_Layout Is Nothing OrElse m_LayoutKey <> key Then
            m_Layout = ComputeLayout()
            m_LayoutKey = key
        End If
        Return m_Layout
    End Function

    Private Function ComputeLayout() As ChartLayout
        Dim L As New ChartLayout()
        Dim sz As Size = Me.ClientSize
        Dim fh As Integer = TextRenderer.MeasureText("0", Me.Font).Height
        Dim ax As Axis = m_ChartArea.AxisX, ay As Axis = m_ChartArea.AxisY, ay2 As Axis = m_ChartArea.AxisY2

        L.XView = MakeView(ax, -1)
        L.YView = MakeView(ay, 0)
        L.Y2View = MakeView(ay2, 1)

        Dim top As Integer = PAD
        If m_Header.Text <> "" Then
            L.HeaderRect = New Rectangle(0, top, sz.Width, fh)
            top += fh + 2
        End If
        Dim hasLabels As Boolean = False
        For Each lb As Label In m_ChartLabels
            If lb.Text <> "" Then hasLabels = True
        Next
        Dim labelTop As Integer = top
        If hasLabels Then top += fh + 2
        top += fh \ 2  ' room for the top tick label

        Dim bottom As Integer = PAD
        If ax.ScrollBar.Active Then bottom += BAR + 2
        If ax.Visible Then
            bottom += fh + TICK + 2
            If ax.Text <> "" Then bottom += fh + 2
        End If
        ' The plot's height sets how many Y ticks fit, their numbers the left and right margins,
        ' and those the plot's width, which sets how many X ticks fit.
        Dim ph As Integer = Math.Max(0, sz.Height - top - bottom)
        L.YView.Target = ph / 40
        L.Y2View.Target = ph / 40

        Dim left As Integer = PAD
        If ay.ScrollBar.Active Then
            L.YBar = New Rectangle(left, 0, BAR, 0)
            left += BAR + 2
        End If
        If ay.Visible Then
            If ay.Text <> "" Then left += fh + 2
            left += L.YView.MaxLabelWidth(Me.Font) + TICK + 2
        End If
        Dim right As Integer = PAD + 8
        If ay2.Visible Then
            right = PAD + L.Y2View.MaxLabelWidth(Me.Font) + TICK + 2
            If ay2.Text <> "" Then right += fh + 2
        End If
        L.XView.Target = (sz.Width - left - right) / 70

        L.Plot = New Rectangle(left, top, Math.Max(0, sz.Width - left - right), Math.Max(0, sz.Height - top - bottom))
        If ay.ScrollBar.Active Then L.YBar = New Rectangle(L.YBar.X, L.Plot.Top, BAR, L.Plot.Height)
        If ax.ScrollBar.Active Then L.XBar = New Rectangle(L.Plot.Left, sz.Height - PAD - BAR, L.Plot.Width, BAR)

        ' The chart labels stand in a row above the plot, from its left edge.
        Dim x As Integer = L.Plot.Left
        ' Each label goes in a row above the plot, or at its FixedLeft, and nothing else places
        ' it. C1Chart instead places each chart label by its attach method and the data it is
        ' attached to.
        For Each lb As Label In m_ChartLabels
            Dim w As Integer = If(lb.Text = "", 0, TextRenderer.MeasureText(lb.Text, Me.Font).Width)
            Dim lx As Integer = If(lb.FixedLeft.HasValue, lb.FixedLeft.Value, x)
            L.Labels(lb) = New Rectangle(lx, labelTop, w, fh)
            If w > 0 Then x = lx + w + 12
        Next
        Return L
    End Function

    ''' <summary>
    ''' The shown range of an axis: the scroll bar's window when the bar is in use, else Min/Max as
    ''' set, else the data of the groups drawn against it (group -1 = both, for the X axis).
    ''' </summary>
    Private Function MakeView(ax As Axis, group As Integer) As AxisView
        Dim sb As AxisScrollBar = ax.ScrollBar
        If sb.Active Then Return New AxisView(sb.Value, sb.Value + sb.Window)
        Dim lo, hi As Double
        Dim found As Boolean = False
        For g As Integer = 0 To 1
            If group <> -1 AndAlso g <> group Then Continue For
            Dim cg As ChartGroup = m_ChartGroups(g)
            If Not cg.Visible Then Continue For
            Dim a, b As Double
            If cg.ChartData.Range(group <> -1, a, b) Then
                If Not found Then
                    lo = a : hi = b : found = True
                Else
                    lo = Math.Min(lo, a) : hi = Math.Max(hi, b)
                End If
            End If
        Next
        If Not found Then
            lo = 0 : hi = 1
        ElseIf group <> -1 Then
            ' Values keep off the plot's top and bottom edges.
            Dim m As Double = (hi - lo) * 0.05
            lo -= m : hi += m
        End If
        Dim v As AxisView = AxisView.Nice(lo, hi)
        If Not ax.AutoMin Then v.Lo = ax.Min
        If Not ax.AutoMax Then v.Hi = ax.Max
        If v.Hi <= v.Lo Then v.Hi = v.Lo + 1
        Return v
    End Function

#End Region

#Region "Drawing"

    Protected Overrides Sub OnPaint(e As PaintEventArgs)
        Render(e.Graphics)
    End Sub

    ''' <summary>
    ''' Draws the whole chart on g (the screen or an image).
    ''' </summary>
    Private Sub Render(g As Graphics)
        Dim L As ChartLayout = GetLayout()
        Dim ax As Axis = m_ChartArea.AxisX, ay As Axis = m_ChartArea.AxisY, ay2 As Axis = m_ChartArea.AxisY2
        Using b As New SolidBrush(Me.BackColor)
            g.FillRectangle(b, Me.ClientRectangle)
        End Using
        Dim fore As New SolidBrush(Me.ForeColor)
        Try
            If m_Header.Text <> "" Then
                Using sf As New StringFormat() With {.Alignment = StringAlignment.Center}
                    g.DrawString(m_Header.Text, Me.Font, fore, L.HeaderRect, sf)
                End Using
            End If
            For Each lb As Label In m_ChartLabels
                If lb.Text <> "" Then g.DrawString(lb.Text, Me.Font, fore, L.Labels(lb).Location)
            Next
            If L.Plot.Width <= 0 OrElse L.Plot.Height <= 0 Then Return

            Dim p As Rectangle = L.Plot
            g.FillRectangle(Brushes.White, p)
            ' Grid lines at the ticks.
            Using gp As New Pen(Color.Gainsboro)
                ' The grid lines here are always thin, solid and Gainsboro. C1Chart draws them
                ' with the color and pattern set on each axis' GridMajor.
                If ax.GridMajor.Visible Then
                    For Each t As Double In L.XView.Ticks()
                        Dim px As Single = CSng(L.XView.ToPixel(t, p.Left, p.Right))
                        g.DrawLine(gp, px, p.Top, px, p.Bottom)
                    Next
                End If
                For Each a As Axis In {ay, ay2}
                    If Not a.GridMajor.Visible Then Continue For
                    Dim v As AxisView = L.View(a)
                    For Each t As Double In v.Ticks()
                        Dim py As Single = CSng(v.ToPixel(t, p.Bottom, p.Top))
                        g.DrawLine(gp, p.Left, py, p.Right, py)
                    Next
                Next
            End Using

            ' The series, cut at holes and at the plot's edge.
            Dim clip As Region = g.Clip
            g.SetClip(p)
            g.SmoothingMode = SmoothingMode.AntiAlias
            For gi As Integer = 0 To 1
                Dim cg As ChartGroup = m_ChartGroups(gi)
                If Not cg.Visible Then Continue For
                For Each s As ChartDataSeries In cg.ChartData.SeriesList
                    ' Only Hide skips a series in this stub. C1Chart also leaves out series whose
                    ' Display is Exclude or ExcludeHole.
                    If s.Display = SeriesDisplayEnum.Hide Then Continue For
                    DrawSeries(g, cg, s)
                Next
            Next
            g.SmoothingMode = SmoothingMode.Default

            ' Value labels shown as lines across the plot.
            For Each vl As ValueLabel In ax.ValueLabels
                If Not vl.GridLine Then Continue For
                Using lp As New Pen(vl.Color)
                    Dim px As Single = CSng(L.XView.ToPixel(vl.NumericValue, p.Left, p.Right))
                    g.DrawLine(lp, px, p.Top, px, p.Bottom)
                End Using
            Next
            For Each a As Axis In {ay, ay2}
                Dim v As AxisView = L.View(a)
                For Each vl As ValueLabel In a.ValueLabels
                    If Not vl.GridLine Then Continue For
                    Using lp As New Pen(vl.Color)
                        Dim py As Single = CSng(v.ToPixel(vl.NumericValue, p.Bottom, p.Top))
                        g.DrawLine(lp, p.Left, py, p.Right, py)
                    End Using
                Next
            Next
            g.Clip = clip
            g.DrawRectangle(Pens.Gray, p.X, p.Y, p.Width - 1, p.Height - 1)

            ' Axes: ticks, numbers, titles.
            Dim fh As Integer = TextRenderer.MeasureText("0", Me.Font).Height
            If ax.Visible Then
                Using sf As New StringFormat() With {.Alignment = StringAlignment.Center}
                    For Each t As Double In L.XView.Ticks()
                        Dim px As Single = CSng(L.XView.ToPixel(t, p.Left, p.Right))
                        g.DrawLine(Pens.Black, px, p.Bottom, px, p.Bottom + TICK)
                        g.DrawString(L.XView.Format(t), Me.Font, fore, px, p.Bottom + TICK, sf)
                    Next
                    If ax.Text <> "" Then
                        DrawTitle(g, ax, fore, New RectangleF(p.Left, p.Bottom + TICK + fh + 2, p.Width, fh))
                    End If
                End Using
            End If
            If ay.Visible Then
                Dim w As Integer = L.YView.MaxLabelWidth(Me.Font)
                Using sf As New StringFormat() With {.Alignment = StringAlignment.Far, .LineAlignment = StringAlignment.Center}
                    For Each t As Double In L.YView.Ticks()
                        Dim py As Single = CSng(L.YView.ToPixel(t, p.Bottom, p.Top))
                        g.DrawLine(Pens.Black, p.Left - TICK, py, p.Left, py)
                        g.DrawString(L.YView.Format(t), Me.Font, fore, p.Left - TICK, py, sf)
                    Next
                End Using
                If ay.Text <> "" Then
                    DrawTitle(g, ay, fore, New RectangleF(p.Left - TICK - 2 - w - fh - 2, p.Top, fh, p.Height))
                End If
            End If
            If ay2.Visible Then
                Dim w As Integer = L.Y2View.MaxLabelWidth(Me.Font)
                Using sf As New StringFormat() With {.LineAlignment = StringAlignment.Center}
                    For Each t As Double In L.Y2View.Ticks()
                        Dim py As Single = CSng(L.Y2View.ToPixel(t, p.Bottom, p.Top))
                        g.DrawLine(Pens.Black, p.Right, py, p.Right + TICK, py)
                        g.DrawString(L.Y2View.Format(t), Me.Font, fore, p.Right + TICK, py, sf)
                    Next
                End Using
                If ay2.Text <> "" Then
                    DrawTitle(g, ay2, fore, New RectangleF(p.Right + TICK + 2 + w + 2, p.Top, fh, p.Height))
                End If
            End If

            If ax.ScrollBar.Active Then DrawBar(g, ax.ScrollBar, L.XBar, True)
            If ay.ScrollBar.Active Then DrawBar(g, ay.ScrollBar, L.YBar, False)
        Finally
            fore.Dispose()
        End Try
    End Sub

    Private Sub DrawSeries(g As Graphics, cg As ChartGroup, s As ChartDataSeries)
        Dim L As ChartLayout = GetLayout()
        Dim yv As AxisView = L.View(cg.YAxis)
        Dim xs As Double() = s.X.Values, ys As Double() = s.Y.Values
        Dim run As New List(Of PointF)
        ' Every line is drawn solid and one pixel wide in LineStyle.Color, and every symbol is
        ' five pixels across. C1Chart also applies the line style's thickness and pattern and the
        ' symbol style's size.
        Using pen As New Pen(s.LineStyle.Color), br As New SolidBrush(s.LineStyle.Color)
            For i As Integer = 0 To s.PointCount
                Dim ok As Boolean = i < s.PointCount AndAlso cg.ChartData.IsValue(xs(i)) AndAlso cg.ChartData.IsValue(ys(i))
                If ok Then
                    Dim pt As New PointF(CSng(Clamp(L.XView.ToPixel(xs(i), L.Plot.Left, L.Plot.Right))),
                                         CSng(Clamp(yv.ToPixel(ys(i), L.Plot.Bottom, L.Plot.Top))))
                    run.Add(pt)
                    ' Only Dot and Box draw a symbol here, and any other shape draws none. C1Chart
                    ' draws its other symbol shapes as well.
                    Select Case s.SymbolStyle.Shape
                        Case SymbolShapeEnum.Dot : g.FillEllipse(br, pt.X - 2.5F, pt.Y - 2.5F, 5, 5)
                        Case SymbolShapeEnum.Box : g.FillRectangle(br, pt.X - 2.5F, pt.Y - 2.5F, 5, 5)
                    End Select
                Else
                    ' A hole (or the end) closes the current run of points.
                    If run.Count > 1 Then g.DrawLines(pen, run.ToArray())
                    run.Clear()
                End If
            Next
        End Using
    End Sub

    Private Shared Function Clamp(v As Double) As Double
        Return Math.Max(-100000.0, Math.Min(100000.0, v))
    End Function

    ''' <summary>
    ''' An axis title in r, turned by the axis' Rotation.
    ''' </summary>
    Private Sub DrawTitle(g As Graphics, a As Axis, b As Brush, r As RectangleF)
        Dim st As GraphicsState = g.Save()
        Using sf As New StringFormat() With {.Alignment = StringAlignment.Center, .LineAlignment = StringAlignment.Center}
            Select Case a.Rotation
                Case RotationEnum.Rotate270, RotationEnum.Rotate90
                    g.TranslateTransform(r.X + r.Width / 2, r.Y + r.Height / 2)
                    g.RotateTransform(If(a.Rotation = RotationEnum.Rotate270, -90, 90))
                    g.DrawString(a.Text, Me.Font, b, New RectangleF(-r.Height / 2, -r.Width / 2, r.Height, r.Width), sf)
                Case Else
                    g.DrawString(a.Text, Me.Font, b, r, sf)
            End Select
        End Using
        g.Restore(st)
    End Sub

    Private Sub DrawBar(g As Graphics, sb As AxisScrollBar, r As Rectangle, horizontal As Boolean)
        Dim track As Rectangle = BarTrack(sb, r, horizontal)
        g.FillRectangle(SystemBrushes.ControlLight, r)
        If sb.Buttons <> AxisScrollBarButtonFlags.None Then
            Dim b1, b2 As Rectangle
            BarButtons(r, horizontal, b1, b2)
            Dim bs As ButtonState = If(sb.Appearance = ScrollBarAppearanceEnum.Enhanced, ButtonState.Normal, ButtonState.Flat)
            ControlPaint.DrawScrollButton(g, b1, If(horizontal, ScrollButton.Left, ScrollButton.Up), bs)
            ControlPaint.DrawScrollButton(g, b2, If(horizontal, ScrollButton.Right, ScrollButton.Down), bs)
        End If
        Dim thumb As Rectangle = BarThumb(sb, track, horizontal)
        If sb.Appearance = ScrollBarAppearanceEnum.Enhanced Then
            ControlPaint.DrawButton(g, thumb, ButtonState.Normal)
        Else
            g.FillRectangle(SystemBrushes.ControlDark, thumb)
        End If
    End Sub

    Private Shared Sub BarButtons(r As Rectangle, horizontal As Boolean, ByRef b1 As Rectangle, ByRef b2 As Rectangle)
        If horizontal Then
            b1 = New Rectangle(r.Left, r.Top, BAR, r.Height)
            b2 = New Rectangle(r.Right - BAR, r.Top, BAR, r.Height)
        Else
            ' Up (toward larger values) at the top.
            b1 = New Rectangle(r.Left, r.Top, r.Width, BAR)
            b2 = New Rectangle(r.Left, r.Bottom - BAR, r.Width, BAR)
        End If
    End Sub

    Private Shared Function BarTrack(sb As AxisScrollBar, r As Rectangle, horizontal As Boolean) As Rectangle
        If sb.Buttons = AxisScrollBarButtonFlags.None Then Return r
        If horizontal Then Return New Rectangle(r.Left + BAR, r.Top, Math.Max(0, r.Width - 2 * BAR), r.Height)
        Return New Rectangle(r.Left, r.Top + BAR, r.Width, Math.Max(0, r.Height - 2 * BAR))
    End Function

    Private Shared Function BarThumb(sb As AxisScrollBar, track As Rectangle, horizontal As Boolean) As Rectangle
        Dim range As Double = sb.Max - sb.Min
        Dim len As Integer = If(horizontal, track.Width, track.Height)
        Dim tl As Integer = Math.Max(8, CInt(len * sb.Scale))
        tl = Math.Min(tl, len)
        Dim pos As Integer = If(range <= 0 OrElse range = sb.Window, 0, CInt((sb.Value - sb.Min) / (range - sb.Window) * (len - tl)))
        If horizontal Then Return New Rectangle(track.Left + pos, track.Top, tl, track.Height)
        ' Vertical: larger values at the top.
        Return New Rectangle(track.Left, track.Bottom - pos - tl, track.Width, tl)
    End Function

#End Region

#Region "Mouse"

    Protected Overrides Sub OnMouseDown(e As MouseEventArgs)
        MyBase.OnMouseDown(e)
        m_SkipClick = False
        If e.Button <> MouseButtons.Left AndAlso e.Button <> MouseButtons.Right Then Return
        Dim L As ChartLayout = GetLayout()
        Dim ax As Axis = m_ChartArea.AxisX, ay As Axis = m_ChartArea.AxisY
        If ax.ScrollBar.Active AndAlso L.XBar.Contains(e.Location) Then
            BarMouseDown(ax.ScrollBar, L.XBar, True, e.Location)
            Return
        End If
        If ay.ScrollBar.Active AndAlso L.YBar.Contains(e.Location) Then
            BarMouseDown(ay.ScrollBar, L.YBar, False, e.Location)
            Return
        End If
        If e.Button = MouseButtons.Left Then
            Dim a As Axis = Nothing
            Dim vl As ValueLabel = LabelAt(e.Location, a)
            If vl IsNot Nothing Then
                m_DragLabel = vl
                m_DragAxis = a
                Me.Capture = True
            End If
        End If
    End Sub

    Private Sub BarMouseDown(sb As AxisScrollBar, r As Rectangle, horizontal As Boolean, pt As Point)
        m_SkipClick = True
        Dim track As Rectangle = BarTrack(sb, r, horizontal)
        Dim thumb As Rectangle = BarThumb(sb, track, horizontal)
        Dim stepSize As Double = sb.Window / 10
        If sb.Buttons <> AxisScrollBarButtonFlags.None Then
            Dim b1, b2 As Rectangle
            BarButtons(r, horizontal, b1, b2)
            ' Left/up button: toward Min on X, toward Max on Y (the top).
            If b1.Contains(pt) Then sb.Value += If(horizontal, -stepSize, stepSize) : Return
            If b2.Contains(pt) Then sb.Value += If(horizontal, stepSize, -stepSize) : Return
        End If
        If thumb.Contains(pt) Then
            m_DragBar = sb
            m_DragStart = pt
            m_DragStartValue = sb.Value
            Me.Capture = True
        ElseIf horizontal Then
            sb.Value += If(pt.X < thumb.Left, -sb.Window, sb.Window)
        Else
            sb.Value += If(pt.Y < thumb.Top, sb.Window, -sb.Window)
        End If
    End Sub

    ''' <summary>
    ''' The value label whose line lies under pt (with its axis), or Nothing.
    ''' </summary>
    Private Function LabelAt(pt As Point, ByRef axis As Axis) As ValueLabel
        Dim L As ChartLayout = GetLayout()
        Dim p As Rectangle = L.Plot
        If Not p.Contains(pt) Then Return Nothing
        For Each vl As ValueLabel In m_ChartArea.AxisX.ValueLabels
            If vl.GridLine AndAlso Math.Abs(L.XView.ToPixel(vl.NumericValue, p.Left, p.Right) - pt.X) <= GRAB Then
                axis = m_ChartArea.AxisX
                Return vl
            End If
        Next
        For Each a As Axis In {m_ChartArea.AxisY, m_ChartArea.AxisY2}
            For Each vl As ValueLabel In a.ValueLabels
                If vl.GridLine AndAlso Math.Abs(L.View(a).ToPixel(vl.NumericValue, p.Bottom, p.Top) - pt.Y) <= GRAB Then
                    axis = a
                    Return vl
                End If
            Next
        Next
        Return Nothing
    End Function

    Protected Overrides Sub OnMouseMove(e As MouseEventArgs)
        MyBase.OnMouseMove(e)
        Dim L As ChartLayout = GetLayout()
        If m_DragBar IsNot Nothing Then
            Dim horizontal As Boolean = m_DragBar Is m_ChartArea.AxisX.ScrollBar
            Dim r As Rectangle = If(horizontal, L.XBar, L.YBar)
            Dim track As Rectangle = BarTrack(m_DragBar, r, horizontal)
            Dim thumb As Rectangle = BarThumb(m_DragBar, track, horizontal)
            Dim free As Integer = If(horizontal, track.Width - thumb.Width, track.Height - thumb.Height)
            If free > 0 Then
                Dim moved As Integer = If(horizontal, e.X - m_DragStart.X, m_DragStart.Y - e.Y)
                Dim range As Double = m_DragBar.Max - m_DragBar.Min - m_DragBar.Window
                m_DragBar.Value = m_DragStartValue + moved / free * range
            End If
        ElseIf m_DragLabel IsNot Nothing Then
            m_SkipClick = True
            Dim p As Rectangle = L.Plot
            If m_DragAxis Is m_ChartArea.AxisX Then
                m_DragLabel.DragTo(L.XView.FromPixel(Math.Max(p.Left, Math.Min(p.Right, e.X)), p.Left, p.Right))
            Else
                m_DragLabel.DragTo(L.View(m_DragAxis).FromPixel(Math.Max(p.Top, Math.Min(p.Bottom, e.Y)), p.Bottom, p.Top))
            End If
        Else
            Dim a As Axis = Nothing
            If LabelAt(e.Location, a) IsNot Nothing Then
                Me.Cursor = If(a Is m_ChartArea.AxisX, Cursors.SizeWE, Cursors.SizeNS)
            Else
                Me.Cursor = Cursors.Default
            End If
        End If
    End Sub

    Protected Overrides Sub OnMouseUp(e As MouseEventArgs)
        MyBase.OnMouseUp(e)
        m_DragBar = Nothing
        m_DragLabel = Nothing
        m_DragAxis = Nothing
        Me.Capture = False
    End Sub

    ''' <summary>
    ''' A click that dragged a value label or worked a scroll bar is not passed on as a click.
    ''' </summary>
    Protected Overrides Sub OnMouseClick(e As MouseEventArgs)
        If m_SkipClick Then
            m_SkipClick = False
            Return
        End If
        MyBase.OnMouseClick(e)
    End Sub

#End Region

End Class

''' <summary>
''' The shown range of one axis and its mapping to pixels.
''' </summary>
Friend Class AxisView

    Public Lo As Double
    Public Hi As Double
    ''' <summary>How many ticks fit along the axis.</summary>
    Public Target As Double = 5

    Public Sub New(lo As Double, hi As Double)
        Me.Lo = lo
        Me.Hi = If(hi > lo, hi, lo + 1)
    End Sub

    ''' <summary>
    ''' A range around lo..hi that starts and ends on round steps.
    ''' </summary>
    Public Shared Function Nice(lo As Double, hi As Double) As AxisView
        If hi <= lo Then
            Dim d As Double = If(lo = 0, 1, Math.Abs(lo) * 0.1)
            lo -= d : hi += d
        End If
        Dim st As Double = NiceStep((hi - lo) / 5)
        Return New AxisView(Math.Floor(lo / st) * st, Math.Ceiling(hi / st) * st)
    End Function

    Private Shared Function NiceStep(raw As Double) As Double
        If raw <= 0 OrElse Double.IsNaN(raw) OrElse Double.IsInfinity(raw) Then Return 1
        Dim mag As Double = Math.Pow(10, Math.Floor(Math.Log10(raw)))
        Dim f As Double = raw / mag
        If f <= 1 Then Return mag
        If f <= 2 Then Return 2 * mag
        If f <= 5 Then Return 5 * mag
        Return 10 * mag
    End Function

    Public ReadOnly Property TickStep As Double
        Get
            Return NiceStep((Hi - Lo) / Math.Max(2, Target))
        End Get
    End Property

    Public Function Ticks() As List(Of Double)
        Dim lst As New List(Of Double)
        Dim st As Double = TickStep
        Dim t As Double = Math.Ceiling(Lo / st - 0.000001) * st
        While t <= Hi + st * 0.000001 AndAlso lst.Count < 50
            lst.Add(If(Math.Abs(t) < st * 0.000001, 0, t))
            t += st
        End While
        Return lst
    End Function

    Public Function Format(v As Double) As String
        Dim dec As Integer = Math.Max(0, CInt(-Math.Floor(Math.Log10(TickStep))))
        Return v.ToString("F" & Math.Min(dec, 6))
    End Function

    Public Function MaxLabelWidth(f As Font) As Integer
        Dim w As Integer = 0
        For Each t As Double In Ticks()
            w = Math.Max(w, TextRenderer.MeasureText(Format(t), f).Width)
        Next
        Return w
    End Function

    ''' <summary>Pixel of v between pixels p0 (at Lo) and p1 (at Hi).</summary>
    Public Function ToPixel(v As Double, p0 As Integer, p1 As Integer) As Double
        Return p0 + (v - Lo) / (Hi - Lo) * (p1 - p0)
    End Function

    ''' <summary>Value at pixel px between pixels p0 (at Lo) and p1 (at Hi).</summary>
    Public Function FromPixel(px As Double, p0 As Integer, p1 As Integer) As Double
        If p1 = p0 Then Return Lo
        Return Lo + (px - p0) / (p1 - p0) * (Hi - Lo)
    End Function

End Class

''' <summary>
''' Where the parts of the chart lie, for one size and state.
''' </summary>
Friend Class ChartLayout

    Public Plot As Rectangle
    Public HeaderRect As Rectangle
    Public XBar As Rectangle
    Public YBar As Rectangle
    Public XView As AxisView
    Public YView As AxisView
    Public Y2View As AxisView
    Public ReadOnly Labels As New Dictionary(Of Label, Rectangle)

    Public Function View(a As Axis) As AxisView
        Return If(a Is a.Owner.ChartArea.AxisY2, Y2View, YView)
    End Function

    Public Function LabelRect(lb As Label) As Rectangle
        Dim r As Rectangle
        If Labels.TryGetValue(lb, r) Then Return r
        Return Rectangle.Empty
    End Function

End Class
