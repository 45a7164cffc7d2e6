' Stand-in for FarPoint Spread: the FpSpread control (layout, painting, scrolling, mouse and keyboard,
' in-cell editing and the events the forms handle).

Imports System.ComponentModel
Imports FarPoint.Win.Spread.CellType
Imports FarPoint.Win.Spread.Model

Namespace FarPoint.Win.Spread

    ''' <summary>
    ''' Where the rows, columns and parts of the active sheet lie on the control.
    ''' </summary>
    Friend Class SpreadLayout
        Public Sheet As SheetView
        Public Bounds As Rectangle
        Public HeaderW As Integer
        Public HeaderH As Integer
        Public FooterH As Integer
        Public TabH As Integer
        Public ShowV As Boolean
        Public ShowH As Boolean
        Public CellsRect As Rectangle
        Public FrozenRows As Integer
        Public FrozenCols As Integer
        Public FrozenH As Integer
        Public FrozenW As Integer
        Public RowPre() As Integer
        Public ColPre() As Integer
        Public HRowPre() As Integer
        Public HColPre() As Integer
        Public FRowPre() As Integer
        Public TopRow As Integer
        Public LeftCol As Integer
        Public MaxTop As Integer
        Public MaxLeft As Integer

        Public Function RowY(ByVal r As Integer) As Integer
            r = Math.Max(0, Math.Min(r, RowPre.Length - 1))
            If r < FrozenRows Then Return CellsRect.Y + RowPre(r)
            Return CellsRect.Y + FrozenH + RowPre(r) - RowPre(TopRow)
        End Function

        Public Function ColX(ByVal c As Integer) As Integer
            c = Math.Max(0, Math.Min(c, ColPre.Length - 1))
            If c < FrozenCols Then Return CellsRect.X + ColPre(c)
            Return CellsRect.X + FrozenW + ColPre(c) - ColPre(LeftCol)
        End Function

        Public Function RowH(ByVal r As Integer) As Integer
            If r < 0 OrElse r >= RowPre.Length - 1 Then Return 0
            Return RowPre(r + 1) - RowPre(r)
        End Function

        Public Function ColW(ByVal c As Integer) As Integer
            If c < 0 OrElse c >= ColPre.Length - 1 Then Return 0
            Return ColPre(c + 1) - ColPre(c)
        End Function

        Public Function SpanH(ByVal r As Integer, ByVal n As Integer) As Integer
            Dim e As Integer = Math.Min(RowPre.Length - 1, r + n)
            r = Math.Max(0, Math.Min(r, RowPre.Length - 1))
            Return RowPre(e) - RowPre(r)
        End Function

        Public Function SpanW(ByVal c As Integer, ByVal n As Integer) As Integer
            Dim e As Integer = Math.Min(ColPre.Length - 1, c + n)
            c = Math.Max(0, Math.Min(c, ColPre.Length - 1))
            Return ColPre(e) - ColPre(c)
        End Function

        ''' <summary>The scrolled rows that show (at least partly).</summary>
        Public Function ScrollRows() As List(Of Integer)
            Dim l As New List(Of Integer)
            Dim n As Integer = RowPre.Length - 1
            For r As Integer = TopRow To n - 1
                If RowY(r) >= CellsRect.Bottom Then Exit For
                If RowH(r) > 0 Then l.Add(r)
            Next
            Return l
        End Function

        Public Function ScrollCols() As List(Of Integer)
            Dim l As New List(Of Integer)
            Dim n As Integer = ColPre.Length - 1
            For c As Integer = LeftCol To n - 1
                If ColX(c) >= CellsRect.Right Then Exit For
                If ColW(c) > 0 Then l.Add(c)
            Next
            Return l
        End Function

        Public Function FrozenRowList() As List(Of Integer)
            Return Enumerable.Range(0, FrozenRows).Where(Function(r) RowH(r) > 0).ToList()
        End Function

        Public Function FrozenColList() As List(Of Integer)
            Return Enumerable.Range(0, FrozenCols).Where(Function(c) ColW(c) > 0).ToList()
        End Function

        ''' <summary>Region of the scrolled cells (right of and below the frozen ones).</summary>
        Public ReadOnly Property ScrollRect As Rectangle
            Get
                Return Rectangle.FromLTRB(CellsRect.X + FrozenW, CellsRect.Y + FrozenH, CellsRect.Right, CellsRect.Bottom)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' The grid control: shows the active sheet with headers, lets the user select, scroll and edit
    ''' cells, and raises the events the forms handle.
    ''' </summary>
    <DefaultEvent("CellClick")>
    Public Class FpSpread
        Inherits Control
        Implements ISupportInitialize

        ' ---- events ----
        Public Event ButtonClicked As EventHandler(Of EditorNotifyEventArgs)
        Public Event CellClick As EventHandler(Of CellClickEventArgs)
        Public Event CellDoubleClick As EventHandler(Of CellClickEventArgs)
        Public Event Change As EventHandler(Of ChangeEventArgs)
        Public Event ClipboardChanged As EventHandler
        Public Event ComboSelChange As EventHandler(Of EditorNotifyEventArgs)
        Public Event EditModeOff As EventHandler
        Public Event EditModeOn As EventHandler
        Public Event EditModeStarting As EventHandler(Of EditModeStartingEventArgs)
        Public Event LeaveCell As EventHandler(Of LeaveCellEventArgs)
        Public Event LeftChange As EventHandler(Of LeftChangeEventArgs)
        Public Event SubEditorOpening As EventHandler(Of SubEditorOpeningEventArgs)

        Private ReadOnly m_Sheets As SheetViewCollection
        Private ReadOnly m_NamedStyles As New NamedStyleCollection()
        Private ReadOnly m_HScroll As New FpHorizontalScrollBar()
        Private ReadOnly m_VScroll As New FpVerticalScrollBar()
        Private ReadOnly m_View As SpreadView
        Private m_ActiveSheetIndex As Integer
        Private m_InitCount As Integer
        Private m_SyncingScroll As Boolean

        ' editing state
        Private m_IsEditing As Boolean
        Private m_Stopping As Boolean
        Private m_Editor As Control
        Private m_EditType As BaseCellType
        Private m_EditSheet As SheetView
        Private m_EditRow As Integer
        Private m_EditCol As Integer
        Private m_ClickEdit As Boolean
        Private m_ValueBeforeClick As Object
        Private m_Refocusing As Boolean

        ' mouse state
        Private m_Dragging As Boolean
        Private m_DraggingRows As Boolean
        Private m_ResizeCol As Integer = -1
        Private m_ResizeRow As Integer = -1
        Private m_ResizeStart As Integer
        Private m_ResizeSize As Integer

        Private Const TAB_STRIP_HEIGHT As Integer = 20

        Public Sub New()
            m_Sheets = New SheetViewCollection(Me)
            m_NamedStyles.Owner = Me
            m_View = New SpreadView(Me)
            SetStyle(ControlStyles.UserPaint Or ControlStyles.AllPaintingInWmPaint Or ControlStyles.OptimizedDoubleBuffer Or ControlStyles.ResizeRedraw Or ControlStyles.Selectable Or ControlStyles.SupportsTransparentBackColor, True)
            TabStop = True
            BackColor = SystemColors.Control
            m_HScroll.Visible = False
            m_VScroll.Visible = False
            Controls.Add(m_HScroll)
            Controls.Add(m_VScroll)
            AddHandler m_HScroll.ValueChanged, AddressOf HScroll_ValueChanged
            AddHandler m_VScroll.ValueChanged, AddressOf VScroll_ValueChanged
        End Sub

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
            m_InitCount += 1
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
            m_InitCount = Math.Max(0, m_InitCount - 1)
            If m_InitCount = 0 Then UpdateScrollBars()
            Invalidate()
        End Sub

        ' ---- sheets ----

        Public ReadOnly Property Sheets As SheetViewCollection
            Get
                Return m_Sheets
            End Get
        End Property

        Public ReadOnly Property NamedStyles As NamedStyleCollection
            Get
                Return m_NamedStyles
            End Get
        End Property

        Public Property ActiveSheetIndex As Integer
            Get
                Return m_ActiveSheetIndex
            End Get
            Set(ByVal value As Integer)
                If value < 0 OrElse value >= m_Sheets.Count OrElse value = m_ActiveSheetIndex Then Return
                StopEditing(True)
                m_ActiveSheetIndex = value
                UpdateScrollBars()
                Invalidate()
            End Set
        End Property

        Public Property ActiveSheet As SheetView
            Get
                If m_Sheets.Count = 0 Then Return Nothing
                Return m_Sheets(Math.Min(m_ActiveSheetIndex, m_Sheets.Count - 1))
            End Get
            Set(ByVal value As SheetView)
                Dim i As Integer = m_Sheets.IndexOf(value)
                If i >= 0 Then ActiveSheetIndex = i
            End Set
        End Property

        Friend Sub SheetsChanged()
            If m_ActiveSheetIndex >= m_Sheets.Count Then m_ActiveSheetIndex = Math.Max(0, m_Sheets.Count - 1)
            Invalidate()
        End Sub

        Friend Sub SheetLayoutChanged(ByVal sheet As SheetView)
            ' the scroll bars follow at the next paint, so bulk changes stay cheap
            If sheet Is ActiveSheet Then m_ScrollDirty = True
            Invalidate()
        End Sub

        Private m_ScrollDirty As Boolean

        ' ---- settings kept for the designer (the stand-in draws one look) ----

        Public Property AllowCellOverflow As Boolean
        Public Property AllowSheetMove As Boolean
        Public Property AllowUndo As Boolean = True
        Public Property AllowUserFormulas As Boolean
        Public Property AllowUserZoom As Boolean = True
        ''' <summary>True lets Ctrl+C / Ctrl+X / Ctrl+V copy and paste cells.</summary>
        Public Property AutoClipboard As Boolean = True
        Public Property AutoImeMode As Boolean = True
        Public Property BorderCollapse As BorderCollapse
        Public Property ButtonDrawMode As ButtonDrawModes
        Public Property CellNoteIndicatorVisible As Boolean = True
        Public Property ClipboardOptions As ClipboardOptions
        Public Property ColumnSplitBoxPolicy As SplitBoxPolicy
        Public Property RowSplitBoxPolicy As SplitBoxPolicy
        Public Property DragFillDataOnly As Boolean
        Public Property EditModePermanent As Boolean
        ''' <summary>True selects the whole text when editing starts.</summary>
        Public Property EditModeReplace As Boolean
        Public Property EnableCrossSheetReference As Boolean
        Public Property FocusRenderer As IFocusIndicatorRenderer
        Public Property ScrollBarMaxAlign As Boolean = True
        Public Property ScrollBarTrackPolicy As ScrollBarTrackPolicy
        Public Property SelectionBlockOptions As SelectionBlockOptions = SelectionBlockOptions.Default
        Public Property Skin As ISkin
        Public Property VisualStyles As FarPoint.Win.VisualStyles

        Private m_BorderStyle As BorderStyle = BorderStyle.Fixed3D
        Public Property BorderStyle As BorderStyle
            Get
                Return m_BorderStyle
            End Get
            Set(ByVal value As BorderStyle)
                m_BorderStyle = value
                Invalidate()
            End Set
        End Property

        Private m_TabStripPolicy As TabStripPolicy = TabStripPolicy.AsNeeded
        Public Property TabStripPolicy As TabStripPolicy
            Get
                Return m_TabStripPolicy
            End Get
            Set(ByVal value As TabStripPolicy)
                m_TabStripPolicy = value
                UpdateScrollBars()
                Invalidate()
            End Set
        End Property

        Private m_HPolicy As ScrollBarPolicy = ScrollBarPolicy.AsNeeded
        Public Property HorizontalScrollBarPolicy As ScrollBarPolicy
            Get
                Return m_HPolicy
            End Get
            Set(ByVal value As ScrollBarPolicy)
                m_HPolicy = value
                UpdateScrollBars()
            End Set
        End Property

        Private m_VPolicy As ScrollBarPolicy = ScrollBarPolicy.AsNeeded
        Public Property VerticalScrollBarPolicy As ScrollBarPolicy
            Get
                Return m_VPolicy
            End Get
            Set(ByVal value As ScrollBarPolicy)
                m_VPolicy = value
                UpdateScrollBars()
            End Set
        End Property

        Public ReadOnly Property HorizontalScrollBar As FpHorizontalScrollBar
            Get
                Return m_HScroll
            End Get
        End Property

        Public ReadOnly Property VerticalScrollBar As FpVerticalScrollBar
            Get
                Return m_VScroll
            End Get
        End Property

        ' ---- layout ----

        Private Shared Function Prefix(ByVal axis As DefaultSheetAxisModel) As Integer()
            Dim n As Integer = axis.Count
            Dim p(n) As Integer
            For i As Integer = 0 To n - 1
                p(i + 1) = p(i) + axis.GetShownSize(i)
            Next
            Return p
        End Function

        Private Function TabStripShown() As Boolean
            Return m_TabStripPolicy = TabStripPolicy.Always OrElse (m_TabStripPolicy = TabStripPolicy.AsNeeded AndAlso m_Sheets.Count > 1)
        End Function

        Friend Function ComputeLayout() As SpreadLayout
            Dim sh = ActiveSheet
            If sh Is Nothing Then Return Nothing
            Dim L As New SpreadLayout()
            L.Sheet = sh
            Dim b As Rectangle = ClientRectangle
            Select Case m_BorderStyle
                Case BorderStyle.FixedSingle : b.Inflate(-1, -1)
                Case BorderStyle.Fixed3D : b.Inflate(-2, -2)
            End Select
            L.Bounds = b
            L.RowPre = Prefix(sh.RowAxis)
            L.ColPre = Prefix(sh.ColAxis)
            L.HRowPre = Prefix(sh.HeaderRowAxis)
            L.HColPre = Prefix(sh.HeaderColAxis)
            L.FRowPre = Prefix(sh.FooterRowAxis)
            L.HeaderW = If(sh.RowHeader.Visible, L.HColPre(L.HColPre.Length - 1), 0)
            L.HeaderH = If(sh.ColumnHeader.Visible, L.HRowPre(L.HRowPre.Length - 1), 0)
            L.FooterH = If(sh.ColumnFooter.Visible, L.FRowPre(L.FRowPre.Length - 1), 0)
            L.TabH = If(TabStripShown(), TAB_STRIP_HEIGHT, 0)
            L.FrozenRows = Math.Max(0, Math.Min(sh.FrozenRowCount, sh.RowCount))
            L.FrozenCols = Math.Max(0, Math.Min(sh.FrozenColumnCount, sh.ColumnCount))
            L.FrozenH = L.RowPre(L.FrozenRows)
            L.FrozenW = L.ColPre(L.FrozenCols)
            Dim totalH As Integer = L.RowPre(L.RowPre.Length - 1)
            Dim totalW As Integer = L.ColPre(L.ColPre.Length - 1)
            Dim vw As Integer = SystemInformation.VerticalScrollBarWidth
            Dim hh As Integer = SystemInformation.HorizontalScrollBarHeight
            Dim showV As Boolean = m_VPolicy = ScrollBarPolicy.Always
            Dim showH As Boolean = m_HPolicy = ScrollBarPolicy.Always
            For pass As Integer = 0 To 1
                Dim availH As Integer = b.Height - L.HeaderH - L.FooterH - L.TabH - If(showH AndAlso L.TabH = 0, hh, 0)
                Dim availW As Integer = b.Width - L.HeaderW - If(showV, vw, 0)
                If m_VPolicy = ScrollBarPolicy.AsNeeded Then showV = totalH > availH
                If m_HPolicy = ScrollBarPolicy.AsNeeded Then showH = totalW > availW
            Next
            L.ShowV = showV
            L.ShowH = showH
            ' the horizontal bar shares the tab strip's line when there is one
            Dim bottomBar As Integer = Math.Max(L.TabH, If(showH, hh, 0))
            L.CellsRect = Rectangle.FromLTRB(b.X + L.HeaderW, b.Y + L.HeaderH, Math.Max(b.X + L.HeaderW, b.Right - If(showV, vw, 0)), Math.Max(b.Y + L.HeaderH, b.Bottom - bottomBar - L.FooterH))
            ' furthest scroll that still fills the view
            L.MaxTop = MaxStart(L.RowPre, L.FrozenRows, L.CellsRect.Height - L.FrozenH)
            L.MaxLeft = MaxStart(L.ColPre, L.FrozenCols, L.CellsRect.Width - L.FrozenW)
            sh.ViewTopRow = Math.Max(L.FrozenRows, Math.Min(sh.ViewTopRow, L.MaxTop))
            sh.ViewLeftColumn = Math.Max(L.FrozenCols, Math.Min(sh.ViewLeftColumn, L.MaxLeft))
            L.TopRow = sh.ViewTopRow
            L.LeftCol = sh.ViewLeftColumn
            Return L
        End Function

        Private Shared Function MaxStart(ByVal pre() As Integer, ByVal frozen As Integer, ByVal avail As Integer) As Integer
            Dim n As Integer = pre.Length - 1
            If n <= frozen Then Return frozen
            Dim total As Integer = pre(n)
            For s As Integer = frozen To n - 1
                If total - pre(s) <= avail Then Return s
            Next
            Return n - 1
        End Function

        Private Sub UpdateScrollBars()
            If m_SyncingScroll Then Return
            Dim L = ComputeLayout()
            m_SyncingScroll = True
            Try
                If L Is Nothing Then
                    m_HScroll.Visible = False
                    m_VScroll.Visible = False
                    Return
                End If
                Dim vw As Integer = SystemInformation.VerticalScrollBarWidth
                Dim hh As Integer = SystemInformation.HorizontalScrollBarHeight
                If L.ShowV Then
                    Dim visRows As Integer = Math.Max(1, L.ScrollRows().Count - 1)
                    m_VScroll.Minimum = 0
                    m_VScroll.LargeChange = visRows
                    m_VScroll.SmallChange = 1
                    m_VScroll.Maximum = Math.Max(0, L.MaxTop - L.FrozenRows) + visRows - 1
                    m_VScroll.Value = Math.Max(0, Math.Min(L.TopRow - L.FrozenRows, m_VScroll.Maximum))
                    m_VScroll.Enabled = L.MaxTop > L.FrozenRows
                    m_VScroll.Bounds = New Rectangle(L.Bounds.Right - vw, L.Bounds.Y, vw, L.CellsRect.Bottom + L.FooterH - L.Bounds.Y)
                End If
                m_VScroll.Visible = L.ShowV
                If L.ShowH Then
                    Dim visCols As Integer = Math.Max(1, L.ScrollCols().Count - 1)
                    m_HScroll.Minimum = 0
                    m_HScroll.LargeChange = visCols
                    m_HScroll.SmallChange = 1
                    m_HScroll.Maximum = Math.Max(0, L.MaxLeft - L.FrozenCols) + visCols - 1
                    m_HScroll.Value = Math.Max(0, Math.Min(L.LeftCol - L.FrozenCols, m_HScroll.Maximum))
                    m_HScroll.Enabled = L.MaxLeft > L.FrozenCols
                    ' Here the tab strip always keeps the left half of the bottom line and the
                    ' horizontal bar takes the rest; Spread lets the split between the tab strip
                    ' and the scroll bar be set and dragged.
                    Dim x0 As Integer = L.Bounds.X + If(L.TabH > 0, L.Bounds.Width \ 2, 0)
                    m_HScroll.Bounds = New Rectangle(x0, L.Bounds.Bottom - hh, L.Bounds.Right - If(L.ShowV, vw, 0) - x0, hh)
                End If
                m_HScroll.Visible = L.ShowH
            Finally
                m_SyncingScroll = False
            End Try
        End Sub

        Protected Overrides Sub OnLayout(ByVal levent As LayoutEventArgs)
            MyBase.OnLayout(levent)
            UpdateScrollBars()
        End Sub

        Protected Overrides Sub OnSizeChanged(ByVal e As EventArgs)
            MyBase.OnSizeChanged(e)
            UpdateScrollBars()
            PlaceEditor()
        End Sub

        Private Sub VScroll_ValueChanged(ByVal sender As Object, ByVal e As EventArgs)
            If m_SyncingScroll Then Return
            Dim sh = ActiveSheet
            If sh Is Nothing Then Return
            ScrollTo(sh.FrozenRowCount + m_VScroll.Value, sh.ViewLeftColumn)
        End Sub

        Private Sub HScroll_ValueChanged(ByVal sender As Object, ByVal e As EventArgs)
            If m_SyncingScroll Then Return
            Dim sh = ActiveSheet
            If sh Is Nothing Then Return
            ScrollTo(sh.ViewTopRow, sh.FrozenColumnCount + m_HScroll.Value)
        End Sub

        ''' <summary>Scrolls the active sheet; raises TopChange / LeftChange.</summary>
        Private Sub ScrollTo(ByVal top As Integer, ByVal left As Integer)
            Dim sh = ActiveSheet
            If sh Is Nothing Then Return
            Dim oldTop As Integer = sh.ViewTopRow
            Dim oldLeft As Integer = sh.ViewLeftColumn
            sh.ViewTopRow = top
            sh.ViewLeftColumn = left
            If m_InitCount > 0 Then Return  ' designer code: keep the values, no events yet
            ComputeLayout()  ' clamps
            UpdateScrollBars()
            PlaceEditor()
            Invalidate()
            ' Only LeftChange is raised, always with viewport 0, because this stub declares no
            ' TopChange event; Spread raises TopChange when the top row of a viewport changes.
            If sh.ViewLeftColumn <> oldLeft Then OnLeftChange(New LeftChangeEventArgs(m_View, 0, oldLeft, sh.ViewLeftColumn))
        End Sub

        Protected Overridable Sub OnLeftChange(ByVal e As LeftChangeEventArgs)
            RaiseEvent LeftChange(Me, e)
        End Sub

        ' ---- viewport ----

        Public Function GetViewportTopRow(ByVal rowViewportIndex As Integer) As Integer
            ' The viewport index is not read here or in the other viewport getters, because this
            ' stub has a single view; in Spread the sheet can be split into several row and column
            ' viewports, and the index picks which one answers.
            Dim L = ComputeLayout()
            If L Is Nothing Then Return 0
            Return L.TopRow
        End Function

        Public Function GetViewportBottomRow(ByVal rowViewportIndex As Integer) As Integer
            Dim L = ComputeLayout()
            If L Is Nothing Then Return 0
            Dim rows = L.ScrollRows()
            ' the last row that shows completely (or the only one that shows)
            For i As Integer = rows.Count - 1 To 0 Step -1
                If L.RowY(rows(i)) + L.RowH(rows(i)) <= L.CellsRect.Bottom OrElse i = 0 Then Return rows(i)
            Next
            Return L.TopRow
        End Function

        Public Function GetViewportLeftColumn(ByVal columnViewportIndex As Integer) As Integer
            Dim L = ComputeLayout()
            If L Is Nothing Then Return 0
            Return L.LeftCol
        End Function

        Public Function GetViewportRightColumn(ByVal columnViewportIndex As Integer) As Integer
            Dim L = ComputeLayout()
            If L Is Nothing Then Return 0
            Dim cols = L.ScrollCols()
            For i As Integer = cols.Count - 1 To 0 Step -1
                If L.ColX(cols(i)) + L.ColW(cols(i)) <= L.CellsRect.Right OrElse i = 0 Then Return cols(i)
            Next
            Return L.LeftCol
        End Function

        ''' <summary>True when the cell shows (at least partly) in the viewport.</summary>
        Public Function IsCellInView(ByVal rowViewportIndex As Integer, ByVal columnViewportIndex As Integer, ByVal row As Integer, ByVal column As Integer) As Boolean
            Dim L = ComputeLayout()
            If L Is Nothing Then Return False
            If L.RowH(row) = 0 OrElse L.ColW(column) = 0 Then Return False
            Dim rowIn As Boolean = row < L.FrozenRows OrElse (row >= L.TopRow AndAlso L.RowY(row) + L.RowH(row) <= L.CellsRect.Bottom)
            Dim colIn As Boolean = column < L.FrozenCols OrElse (column >= L.LeftCol AndAlso L.ColX(column) + L.ColW(column) <= L.CellsRect.Right)
            Return rowIn AndAlso colIn
        End Function

        ''' <summary>
        ''' Both SetViewportTopRow overloads and both SetViewportLeftColumn overloads scroll the one
        ''' view and ignore their viewport indexes, whereas Spread scrolls only the viewport the
        ''' indexes name.
        ''' </summary>
        Public Sub SetViewportTopRow(ByVal rowViewportIndex As Integer, ByVal row As Integer)
            Dim sh = ActiveSheet
            If sh Is Nothing Then Return
            ScrollTo(row, sh.ViewLeftColumn)
        End Sub

        Public Sub SetViewportTopRow(ByVal rowViewportIndex As Integer, ByVal columnViewportIndex As Integer, ByVal row As Integer)
            SetViewportTopRow(rowViewportIndex, row)
        End Sub

        Public Sub SetViewportLeftColumn(ByVal columnViewportIndex As Integer, ByVal column As Integer)
            Dim sh = ActiveSheet
            If sh Is Nothing Then Return
            ScrollTo(sh.ViewTopRow, column)
        End Sub

        Public Sub SetViewportLeftColumn(ByVal rowViewportIndex As Integer, ByVal columnViewportIndex As Integer, ByVal column As Integer)
            SetViewportLeftColumn(columnViewportIndex, column)
        End Sub

        ''' <summary>Only one viewport exists; kept for the designer.</summary>
        Public Sub SetActiveViewport(ByVal sheetIndex As Integer, ByVal rowViewportIndex As Integer, ByVal columnViewportIndex As Integer)
        End Sub

        Private Sub EnsureVisible(ByVal row As Integer, ByVal column As Integer)
            Dim L = ComputeLayout()
            If L Is Nothing Then Return
            Dim top As Integer = L.TopRow
            Dim left As Integer = L.LeftCol
            If row >= L.FrozenRows AndAlso row < L.RowPre.Length - 1 Then
                If row < top Then
                    top = row
                Else
                    Dim avail As Integer = L.CellsRect.Height - L.FrozenH
                    While top < row AndAlso L.RowPre(row + 1) - L.RowPre(top) > avail
                        top += 1
                    End While
                End If
            End If
            If column >= L.FrozenCols AndAlso column < L.ColPre.Length - 1 Then
                If column < left Then
                    left = column
                Else
                    Dim avail As Integer = L.CellsRect.Width - L.FrozenW
                    While left < column AndAlso L.ColPre(column + 1) - L.ColPre(left) > avail
                        left += 1
                    End While
                End If
            End If
            If top <> L.TopRow OrElse left <> L.LeftCol Then ScrollTo(top, left)
        End Sub

        ' ---- geometry of cells ----

        ''' <summary>Rectangle of a data cell (the whole span for a spanned cell).</summary>
        Private Function CellRect(ByVal L As SpreadLayout, ByVal row As Integer, ByVal column As Integer) As Rectangle
            Dim sp = L.Sheet.DataArea.Span.Find(row, column)
            If sp IsNot Nothing Then
                Return New Rectangle(L.ColX(sp.Column), L.RowY(sp.Row), L.SpanW(sp.Column, sp.ColumnCount), L.SpanH(sp.Row, sp.RowCount))
            End If
            Return New Rectangle(L.ColX(column), L.RowY(row), L.ColW(column), L.RowH(row))
        End Function

        ''' <summary>The part of the view a cell is drawn in (frozen or scrolled region).</summary>
        Private Function RegionOf(ByVal L As SpreadLayout, ByVal row As Integer, ByVal column As Integer) As Rectangle
            Dim c = L.CellsRect
            Dim x0 As Integer = If(column < L.FrozenCols, c.X, c.X + L.FrozenW)
            Dim x1 As Integer = If(column < L.FrozenCols, c.X + L.FrozenW, c.Right)
            Dim y0 As Integer = If(row < L.FrozenRows, c.Y, c.Y + L.FrozenH)
            Dim y1 As Integer = If(row < L.FrozenRows, c.Y + L.FrozenH, c.Bottom)
            Return Rectangle.FromLTRB(x0, y0, x1, y1)
        End Function

        Private Enum HitKind
            None
            Cell
            ColumnHeader
            RowHeader
            Corner
            TabStrip
        End Enum

        Private Function HitTest(ByVal L As SpreadLayout, ByVal pt As Point, ByRef row As Integer, ByRef column As Integer) As HitKind
            row = -1 : column = -1
            If L Is Nothing Then Return HitKind.None
            If L.TabH > 0 AndAlso pt.Y >= L.Bounds.Bottom - L.TabH AndAlso pt.X < L.Bounds.X + If(L.ShowH, L.Bounds.Width \ 2, L.Bounds.Width) Then Return HitKind.TabStrip
            Dim inCols As Boolean = pt.X >= L.CellsRect.X AndAlso pt.X < L.CellsRect.Right
            Dim inRows As Boolean = pt.Y >= L.CellsRect.Y AndAlso pt.Y < L.CellsRect.Bottom
            If inCols Then column = ColumnAt(L, pt.X)
            If inRows Then row = RowAt(L, pt.Y)
            If inCols AndAlso inRows Then Return If(row >= 0 AndAlso column >= 0, HitKind.Cell, HitKind.None)
            If inCols AndAlso pt.Y >= L.Bounds.Y AndAlso pt.Y < L.CellsRect.Y Then
                row = IndexAt(L.HRowPre, pt.Y - L.Bounds.Y)
                Return If(column >= 0, HitKind.ColumnHeader, HitKind.None)
            End If
            If inRows AndAlso pt.X >= L.Bounds.X AndAlso pt.X < L.CellsRect.X Then
                column = IndexAt(L.HColPre, pt.X - L.Bounds.X)
                Return If(row >= 0, HitKind.RowHeader, HitKind.None)
            End If
            If pt.X < L.CellsRect.X AndAlso pt.Y < L.CellsRect.Y AndAlso pt.X >= L.Bounds.X AndAlso pt.Y >= L.Bounds.Y Then Return HitKind.Corner
            Return HitKind.None
        End Function

        Private Shared Function IndexAt(ByVal pre() As Integer, ByVal offset As Integer) As Integer
            For i As Integer = 0 To pre.Length - 2
                If offset >= pre(i) AndAlso offset < pre(i + 1) Then Return i
            Next
            Return -1
        End Function

        Private Function RowAt(ByVal L As SpreadLayout, ByVal y As Integer) As Integer
            If y < L.CellsRect.Y + L.FrozenH Then Return IndexAt(L.RowPre, y - L.CellsRect.Y)
            Dim r As Integer = IndexAt(L.RowPre, y - L.CellsRect.Y - L.FrozenH + L.RowPre(L.TopRow))
            Return If(r >= L.TopRow, r, -1)
        End Function

        Private Function ColumnAt(ByVal L As SpreadLayout, ByVal x As Integer) As Integer
            If x < L.CellsRect.X + L.FrozenW Then Return IndexAt(L.ColPre, x - L.CellsRect.X)
            Dim c As Integer = IndexAt(L.ColPre, x - L.CellsRect.X - L.FrozenW + L.ColPre(L.LeftCol))
            Return If(c >= L.LeftCol, c, -1)
        End Function

        ' ---- painting ----

        Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
            Dim g = e.Graphics
            If m_ScrollDirty Then
                m_ScrollDirty = False
                UpdateScrollBars()
                PlaceEditor()
            End If
            Dim L = ComputeLayout()
            If L Is Nothing Then
                g.Clear(SystemColors.ControlDark)
                DrawControlBorder(g)
                Return
            End If
            Dim sh = L.Sheet
            Using br As New SolidBrush(If(sh.GrayAreaBackColor.IsEmpty, SystemColors.ControlDark, sh.GrayAreaBackColor))
                g.FillRectangle(br, L.Bounds)
            End Using

            Dim fRows = L.FrozenRowList()
            Dim fCols = L.FrozenColList()
            Dim sRows = L.ScrollRows()
            Dim sCols = L.ScrollCols()
            Dim c = L.CellsRect
            Dim rowY As Func(Of Integer, Integer) = AddressOf L.RowY
            Dim colX As Func(Of Integer, Integer) = AddressOf L.ColX
            Dim rowH As Func(Of Integer, Integer) = AddressOf L.RowH
            Dim colW As Func(Of Integer, Integer) = AddressOf L.ColW

            ' data cells: scrolled region first, frozen regions over it
            PaintBlock(g, L, sh.DataArea, sRows, sCols, rowY, colX, rowH, colW, RegionOf(L, L.FrozenRows, L.FrozenCols))
            PaintBlock(g, L, sh.DataArea, fRows, sCols, rowY, colX, rowH, colW, RegionOf(L, 0, L.FrozenCols))
            PaintBlock(g, L, sh.DataArea, sRows, fCols, rowY, colX, rowH, colW, RegionOf(L, L.FrozenRows, 0))
            PaintBlock(g, L, sh.DataArea, fRows, fCols, rowY, colX, rowH, colW, RegionOf(L, 0, 0))

            ' borders given for blocks
            g.SetClip(c)
            For Each bd In sh.Borders
                Dim rg = bd.Item1
                If bd.Item3 Then
                    Dim r0 = New Rectangle(L.ColX(rg.Column), L.RowY(rg.Row), L.SpanW(rg.Column, rg.ColumnCount), L.SpanH(rg.Row, rg.RowCount))
                    bd.Item2.Paint(g, r0)
                Else
                    For rr As Integer = rg.Row To rg.Row + rg.RowCount - 1
                        For cc As Integer = rg.Column To rg.Column + rg.ColumnCount - 1
                            If L.RowH(rr) > 0 AndAlso L.ColW(cc) > 0 Then bd.Item2.Paint(g, New Rectangle(L.ColX(cc), L.RowY(rr), L.ColW(cc), L.RowH(rr)))
                        Next
                    Next
                End If
            Next
            g.ResetClip()

            ' headers
            Dim allCols As New List(Of Integer)(fCols) : allCols.AddRange(sCols)
            Dim allRows As New List(Of Integer)(fRows) : allRows.AddRange(sRows)
            If L.HeaderH > 0 Then
                Dim hRows = Enumerable.Range(0, sh.HeaderRowAxis.Count).Where(Function(i) L.HRowPre(i + 1) > L.HRowPre(i)).ToList()
                Dim hy As Func(Of Integer, Integer) = Function(i) L.Bounds.Y + L.HRowPre(i)
                Dim hh As Func(Of Integer, Integer) = Function(i) L.HRowPre(i + 1) - L.HRowPre(i)
                PaintBlock(g, L, sh.ColumnHeaderArea, hRows, sCols, hy, colX, hh, colW, Rectangle.FromLTRB(c.X + L.FrozenW, L.Bounds.Y, c.Right, c.Y))
                PaintBlock(g, L, sh.ColumnHeaderArea, hRows, fCols, hy, colX, hh, colW, Rectangle.FromLTRB(c.X, L.Bounds.Y, c.X + L.FrozenW, c.Y))
            End If
            If L.HeaderW > 0 Then
                Dim hCols = Enumerable.Range(0, sh.HeaderColAxis.Count).Where(Function(i) L.HColPre(i + 1) > L.HColPre(i)).ToList()
                Dim hx As Func(Of Integer, Integer) = Function(i) L.Bounds.X + L.HColPre(i)
                Dim hw As Func(Of Integer, Integer) = Function(i) L.HColPre(i + 1) - L.HColPre(i)
                PaintBlock(g, L, sh.RowHeaderArea, sRows, hCols, rowY, hx, rowH, hw, Rectangle.FromLTRB(L.Bounds.X, c.Y + L.FrozenH, c.X, c.Bottom))
                PaintBlock(g, L, sh.RowHeaderArea, fRows, hCols, rowY, hx, rowH, hw, Rectangle.FromLTRB(L.Bounds.X, c.Y, c.X, c.Y + L.FrozenH))
                If L.HeaderH > 0 Then
                    Dim hRows = Enumerable.Range(0, sh.HeaderRowAxis.Count).Where(Function(i) L.HRowPre(i + 1) > L.HRowPre(i)).ToList()
                    Dim hy As Func(Of Integer, Integer) = Function(i) L.Bounds.Y + L.HRowPre(i)
                    Dim hh As Func(Of Integer, Integer) = Function(i) L.HRowPre(i + 1) - L.HRowPre(i)
                    PaintBlock(g, L, sh.CornerArea, hRows, hCols, hy, hx, hh, hw, Rectangle.FromLTRB(L.Bounds.X, L.Bounds.Y, c.X, c.Y))
                End If
            End If
            If L.FooterH > 0 Then
                Dim fr = Enumerable.Range(0, sh.FooterRowAxis.Count).Where(Function(i) L.FRowPre(i + 1) > L.FRowPre(i)).ToList()
                Dim fy As Func(Of Integer, Integer) = Function(i) c.Bottom + L.FRowPre(i)
                Dim fh As Func(Of Integer, Integer) = Function(i) L.FRowPre(i + 1) - L.FRowPre(i)
                PaintBlock(g, L, sh.FooterArea, fr, allCols, fy, colX, fh, colW, Rectangle.FromLTRB(c.X, c.Bottom, c.Right, c.Bottom + L.FooterH))
            End If

            ' frame round the active cell
            If sh.ActiveRowIndex < sh.RowCount AndAlso sh.ActiveColumnIndex < sh.ColumnCount AndAlso sh.OperationMode <> OperationMode.ReadOnly Then
                Dim ar = CellRect(L, sh.ActiveRowIndex, sh.ActiveColumnIndex)
                If ar.Width > 0 AndAlso ar.Height > 0 Then
                    g.SetClip(RegionOf(L, sh.ActiveRowIndex, sh.ActiveColumnIndex))
                    Dim fr As IFocusIndicatorRenderer = If(FocusRenderer, New DefaultFocusIndicatorRenderer(If(Focused OrElse m_IsEditing, 2, 1)))
                    fr.Paint(g, ar)
                    g.ResetClip()
                End If
            End If

            If L.TabH > 0 Then PaintTabStrip(g, L)
            ' the corner between the two scroll bars
            If L.ShowH AndAlso L.ShowV Then
                Dim vw As Integer = SystemInformation.VerticalScrollBarWidth
                Dim hh As Integer = SystemInformation.HorizontalScrollBarHeight
                g.FillRectangle(SystemBrushes.Control, L.Bounds.Right - vw, L.Bounds.Bottom - hh, vw, hh)
            End If
            DrawControlBorder(g)
        End Sub

        Private Sub DrawControlBorder(ByVal g As Graphics)
            Select Case m_BorderStyle
                Case BorderStyle.FixedSingle
                    ControlPaint.DrawBorder(g, ClientRectangle, SystemColors.WindowFrame, ButtonBorderStyle.Solid)
                Case BorderStyle.Fixed3D
                    ControlPaint.DrawBorder3D(g, ClientRectangle, Border3DStyle.Sunken)
            End Select
        End Sub

        ''' <summary>
        ''' Tabs are laid side by side from the left edge, and there are no buttons to scroll
        ''' through tabs that do not fit, which Spread's tab strip has.
        ''' </summary>
        Private Sub PaintTabStrip(ByVal g As Graphics, ByVal L As SpreadLayout)
            Dim w As Integer = If(L.ShowH, L.Bounds.Width \ 2, L.Bounds.Width)
            Dim strip As New Rectangle(L.Bounds.X, L.Bounds.Bottom - L.TabH, w, L.TabH)
            g.FillRectangle(SystemBrushes.Control, strip)
            Dim x As Integer = strip.X + 2
            For i As Integer = 0 To m_Sheets.Count - 1
                Dim name As String = If(m_Sheets(i).SheetName, "Sheet" & (i + 1).ToString())
                Dim tw As Integer = TextRenderer.MeasureText(name, Font).Width + 12
                Dim tr As New Rectangle(x, strip.Y, tw, strip.Height - 2)
                g.FillRectangle(If(i = m_ActiveSheetIndex, SystemBrushes.Window, SystemBrushes.Control), tr)
                g.DrawRectangle(SystemPens.ControlDark, tr)
                TextRenderer.DrawText(g, name, Font, tr, SystemColors.ControlText, TextFormatFlags.HorizontalCenter Or TextFormatFlags.VerticalCenter)
                x += tw
            Next
        End Sub

        Private Function TabAt(ByVal L As SpreadLayout, ByVal pt As Point) As Integer
            Dim x As Integer = L.Bounds.X + 2
            Using g = CreateGraphics()
                For i As Integer = 0 To m_Sheets.Count - 1
                    Dim name As String = If(m_Sheets(i).SheetName, "Sheet" & (i + 1).ToString())
                    Dim tw As Integer = TextRenderer.MeasureText(name, Font).Width + 12
                    If pt.X >= x AndAlso pt.X < x + tw Then Return i
                    x += tw
                Next
            End Using
            Return -1
        End Function

        ''' <summary>Paints the cells of one block of one sheet part, spans as one cell.</summary>
        Private Sub PaintBlock(ByVal g As Graphics, ByVal L As SpreadLayout, ByVal area As SheetArea, ByVal rows As List(Of Integer), ByVal cols As List(Of Integer),
                               ByVal yOf As Func(Of Integer, Integer), ByVal xOf As Func(Of Integer, Integer), ByVal hOf As Func(Of Integer, Integer), ByVal wOf As Func(Of Integer, Integer), ByVal clip As Rectangle)
            If rows.Count = 0 OrElse cols.Count = 0 OrElse clip.Width <= 0 OrElse clip.Height <= 0 Then Return
            Dim st = g.Save()
            g.SetClip(clip)
            Dim done As New HashSet(Of CellRange)
            For Each r In rows
                For Each c In cols
                    Dim sp = If(area.Span.Spans.Count > 0, area.Span.Find(r, c), Nothing)
                    If sp IsNot Nothing Then
                        If done.Contains(sp) Then Continue For
                        done.Add(sp)
                        Dim w As Integer = 0
                        For cc As Integer = sp.Column To Math.Min(sp.Column + sp.ColumnCount, area.ColumnCount) - 1
                            w += wOf(cc)
                        Next
                        Dim h As Integer = 0
                        For rr As Integer = sp.Row To Math.Min(sp.Row + sp.RowCount, area.RowCount) - 1
                            h += hOf(rr)
                        Next
                        PaintCell(g, L, area, sp.Row, sp.Column, New Rectangle(xOf(sp.Column), yOf(sp.Row), w, h))
                    Else
                        PaintCell(g, L, area, r, c, New Rectangle(xOf(c), yOf(r), wOf(c), hOf(r)))
                    End If
                Next
            Next
            g.Restore(st)
        End Sub

        Private Shared Function ColumnLetters(ByVal c As Integer) As String
            Dim s As String = ""
            c += 1
            While c > 0
                Dim m As Integer = (c - 1) Mod 26
                s = ChrW(AscW("A"c) + m) & s
                c = (c - 1) \ 26
            End While
            Return s
        End Function

        ''' <summary>Text a header cell shows when it holds no value.</summary>
        Private Function HeaderText(ByVal area As SheetArea, ByVal r As Integer, ByVal c As Integer) As String
            Dim sh = area.Sheet
            If area Is sh.ColumnHeaderArea Then
                If r <> area.RowCount - 1 Then Return Nothing
                Dim lbl = sh.ColAxis.PeekItem(c)
                If lbl IsNot Nothing AndAlso lbl.Label IsNot Nothing Then Return lbl.Label
                Select Case sh.ColumnHeader.AutoText
                    Case HeaderAutoText.Letters : Return ColumnLetters(c)
                    Case HeaderAutoText.Numbers : Return (c + 1).ToString()
                End Select
            ElseIf area Is sh.RowHeaderArea Then
                If c <> area.ColumnCount - 1 Then Return Nothing
                Dim lbl = sh.RowAxis.PeekItem(r)
                If lbl IsNot Nothing AndAlso lbl.Label IsNot Nothing Then Return lbl.Label
                Select Case sh.RowHeader.AutoText
                    Case HeaderAutoText.Letters : Return ColumnLetters(r)
                    Case HeaderAutoText.Numbers : Return (r + 1).ToString()
                End Select
            End If
            Return Nothing
        End Function

        Private Shared Function Blend(ByVal a As Color, ByVal b As Color) As Color
            Return Color.FromArgb((CInt(a.R) + b.R) \ 2, (CInt(a.G) + b.G) \ 2, (CInt(a.B) + b.B) \ 2)
        End Function

        Private Sub PaintCell(ByVal g As Graphics, ByVal L As SpreadLayout, ByVal area As SheetArea, ByVal r As Integer, ByVal c As Integer, ByVal rect As Rectangle)
            If rect.Width <= 0 OrElse rect.Height <= 0 Then Return
            Dim sh = area.Sheet
            Dim style = area.Style.GetCompositeInfo(r, c)
            Dim value As Object = area.Data.GetValue(r, c)
            Dim isData As Boolean = area.IsDataArea
            Dim ct = TryCast(style.CellType, BaseCellType)
            If isData AndAlso sh.Models.ConditionalFormatting.Items.Count > 0 Then
                sh.Models.ConditionalFormatting.Apply(r, c, value, If(style.CellType IsNot Nothing, style.CellType.Format(value), ""), style)
            End If
            Dim locked As Boolean = style.Locked AndAlso sh.Protect
            Dim back As Color = style.BackColor
            If back.IsEmpty Then back = If(isData, SystemColors.Window, SystemColors.Control)
            If isData AndAlso locked Then
                If Not sh.LockBackColor.IsEmpty AndAlso Not area.Style.GetDirectInfo(r, c, Nothing).IsSet("BackColor") Then back = sh.LockBackColor
                If Not sh.LockForeColor.IsEmpty Then style.ForeColor = sh.LockForeColor
            End If
            Dim selected As Boolean = False
            ' Every selection style other than None paints the same even blend with the system
            ' highlight colour; Spread uses the sheet's selection colours or its selection
            ' renderer, depending on the style.
            If isData AndAlso sh.SelectionStyle <> SelectionStyles.None AndAlso Not (r = sh.ActiveRowIndex AndAlso c = sh.ActiveColumnIndex AndAlso sh.Models.Selection.Ranges.Count <= 1 AndAlso sh.SelectionUnit = SelectionUnit.Cell) Then
                selected = sh.Models.Selection.IsSelected(r, c)
            End If
            If selected Then back = Blend(back, SystemColors.Highlight)
            If Not isData Then
                ' headers: mark the active row / column
                If (area Is sh.ColumnHeaderArea AndAlso c = sh.ActiveColumnIndex) OrElse (area Is sh.RowHeaderArea AndAlso r = sh.ActiveRowIndex) Then back = Blend(back, SystemColors.ControlDark)
            End If
            Using br As New SolidBrush(back)
                g.FillRectangle(br, rect)
            End Using
            ' grid lines on the right and bottom edges
            If isData Then
                Dim hl = sh.HorizontalGridLine
                Dim vl = sh.VerticalGridLine
                ' Any type other than None is drawn as a flat one-pixel line, so Lowered and
                ' Raised look like Flat here; Spread draws those two with a sunken or raised look.
                If hl Is Nothing OrElse hl.Type <> GridLineType.None Then
                    Using p As New Pen(If(hl Is Nothing, Color.LightGray, hl.Color))
                        g.DrawLine(p, rect.Left, rect.Bottom - 1, rect.Right - 1, rect.Bottom - 1)
                    End Using
                End If
                If vl Is Nothing OrElse vl.Type <> GridLineType.None Then
                    Using p As New Pen(If(vl Is Nothing, Color.LightGray, vl.Color))
                        g.DrawLine(p, rect.Right - 1, rect.Top, rect.Right - 1, rect.Bottom - 1)
                    End Using
                End If
            Else
                g.DrawLine(SystemPens.ControlLightLight, rect.Left, rect.Top, rect.Right - 2, rect.Top)
                g.DrawLine(SystemPens.ControlLightLight, rect.Left, rect.Top, rect.Left, rect.Bottom - 2)
                g.DrawLine(SystemPens.ControlDark, rect.Left, rect.Bottom - 1, rect.Right - 1, rect.Bottom - 1)
                g.DrawLine(SystemPens.ControlDark, rect.Right - 1, rect.Top, rect.Right - 1, rect.Bottom - 1)
                If value Is Nothing Then value = HeaderText(area, r, c)
            End If
            ' the editor covers the cell being edited
            Dim underEditor As Boolean = isData AndAlso m_IsEditing AndAlso m_Editor IsNot Nothing AndAlso m_EditSheet Is sh AndAlso m_EditRow = r AndAlso m_EditCol = c
            If Not underEditor Then
                Dim inner As New Rectangle(rect.X, rect.Y, rect.Width - 1, rect.Height - 1)
                Dim isActive As Boolean = isData AndAlso r = sh.ActiveRowIndex AndAlso c = sh.ActiveColumnIndex
                ' Only the CurrentCell flag is read, and only for combo box cells. With CurrentRow
                ' or CurrentColumn alone, every combo cell is painted by its cell type just as
                ' with Always, whereas Spread then shows the buttons only in the active row or
                ' column.
                If TypeOf ct Is ComboBoxCellType AndAlso (ButtonDrawMode And ButtonDrawModes.CurrentCell) <> 0 AndAlso Not isActive Then
                    ' drop-down buttons only on the active cell
                    BaseCellType.DrawText(g, inner, style, ct.Format(value), CellHorizontalAlignment.Left, 0, False)
                ElseIf ct IsNot Nothing Then
                    ct.PaintCell(g, inner, style, value, selected, locked, 1.0F)
                ElseIf style.CellType IsNot Nothing Then
                    BaseCellType.DrawText(g, inner, style, style.CellType.Format(value), CellHorizontalAlignment.Left, 0, False)
                End If
            End If
            If style.Border IsNot Nothing Then style.Border.Paint(g, rect)
            ' note indicator
            If isData AndAlso CellNoteIndicatorVisible AndAlso Not String.IsNullOrEmpty(area.Data.GetNote(r, c)) AndAlso rect.Width > 8 AndAlso rect.Height > 8 Then
                Using br As New SolidBrush(style.NoteIndicatorColor)
                    ' Only TopLeft is told apart from the rest: BottomRight and BottomLeft are
                    ' drawn at the top right like TopRight, whereas Spread puts them in the bottom
                    ' corners.
                    Dim left As Boolean = style.NoteIndicatorPosition = NoteIndicatorPosition.TopLeft
                    Dim x As Integer = If(left, rect.Left, rect.Right - 1)
                    Dim d As Integer = If(left, 5, -5)
                    g.FillPolygon(br, {New Point(x, rect.Top), New Point(x + d, rect.Top), New Point(x, rect.Top + 5)})
                End Using
            End If
        End Sub

        ' ---- editing ----

        ''' <summary>True while a cell is being edited; False ends the edit and keeps what was entered.</summary>
        <Browsable(False)>
        Public Property EditMode As Boolean
            Get
                Return m_IsEditing
            End Get
            Set(ByVal value As Boolean)
                If value Then
                    If Not m_IsEditing Then StartEditing(Nothing, False)
                Else
                    StopEditing(True)
                End If
            End Set
        End Property

        ''' <summary>The editor control of the cell being edited, or Nothing.</summary>
        <Browsable(False)>
        Friend ReadOnly Property EditingControl As Control
            Get
                Return m_Editor
            End Get
        End Property

        Private Function CanEdit(ByVal sh As SheetView, ByVal r As Integer, ByVal c As Integer, ByRef ct As BaseCellType, ByRef style As StyleInfo) As Boolean
            If sh Is Nothing OrElse r < 0 OrElse c < 0 OrElse r >= sh.RowCount OrElse c >= sh.ColumnCount Then Return False
            If sh.OperationMode = OperationMode.ReadOnly OrElse sh.OperationMode = OperationMode.SingleSelect OrElse sh.OperationMode = OperationMode.MultiSelect OrElse sh.OperationMode = OperationMode.ExtendedSelect Then Return False
            If Not Enabled Then Return False
            style = sh.DataArea.Style.GetCompositeInfo(r, c)
            If style.Locked AndAlso sh.Protect Then Return False
            ct = TryCast(style.CellType, BaseCellType)
            Return ct IsNot Nothing
        End Function

        ''' <summary>Starts editing the active cell; text replaces the cell text when given.</summary>
        Private Function StartEditing(ByVal text As String, ByVal dropDown As Boolean) As Boolean
            If m_IsEditing Then Return True
            Dim sh = ActiveSheet
            If sh Is Nothing Then Return False
            Dim r As Integer = sh.ActiveRowIndex
            Dim c As Integer = sh.ActiveColumnIndex
            Dim ct As BaseCellType = Nothing
            Dim style As StyleInfo = Nothing
            If Not CanEdit(sh, r, c, ct, style) Then Return False
            ' an editor given with Cell.Editor edits the cell in place of its cell type
            Dim given = TryCast(style.GetItem("Editor", Nothing), BaseCellType)
            If given IsNot Nothing AndAlso given.IsTextEditor Then ct = given
            If Not ct.IsTextEditor AndAlso Not TypeOf ct Is ComboBoxCellType Then Return False
            Dim starting As New EditModeStartingEventArgs(r, c)
            RaiseEvent EditModeStarting(Me, starting)
            If starting.Cancel Then Return False
            Dim value As Object = sh.DataArea.Data.GetValue(r, c)
            Dim ed As Control = ct.CreateEditor(value, style)
            If ed Is Nothing Then Return False
            m_Editor = ed
            m_EditType = ct
            m_EditSheet = sh
            m_EditRow = r
            m_EditCol = c
            m_ClickEdit = False
            m_IsEditing = True
            ct.ActiveEditor = ed
            EnsureVisible(r, c)
            Controls.Add(ed)
            PlaceEditor()
            ed.BringToFront()
            Dim tb = TryCast(ed, TextBox)
            If tb IsNot Nothing Then
                If text IsNot Nothing Then
                    tb.Text = text
                    tb.SelectionStart = tb.TextLength
                ElseIf EditModeReplace Then
                    tb.SelectAll()
                Else
                    tb.SelectionStart = tb.TextLength
                End If
            End If
            AddHandler ed.KeyDown, AddressOf Editor_KeyDown
            Dim cb = TryCast(ed, ComboBox)
            If cb IsNot Nothing Then AddHandler cb.SelectionChangeCommitted, AddressOf Combo_SelectionChangeCommitted
            ed.Focus()
            ' Joined after the focus moves: on Mono the form's activation while the editor takes the
            ' focus raises Leave on it, which would end the edit at once.
            AddHandler ed.Leave, AddressOf Editor_Leave
            RaiseEvent EditModeOn(Me, EventArgs.Empty)
            If dropDown AndAlso cb IsNot Nothing AndAlso m_Editor Is cb Then cb.DroppedDown = True
            Invalidate()
            Return True
        End Function

        ''' <summary>Starts a click edit (check box, options): the new value stands in the cell at once, Change follows when editing ends.</summary>
        Private Sub StartClickEdit(ByVal sh As SheetView, ByVal r As Integer, ByVal c As Integer, ByVal ct As BaseCellType, ByVal cellRect As Rectangle, ByVal pt As Point)
            m_EditType = ct
            m_EditSheet = sh
            m_EditRow = r
            m_EditCol = c
            m_Editor = Nothing
            m_ClickEdit = True
            ' keeps the value before the click (back in the cell if the edit is cancelled)
            m_ValueBeforeClick = sh.DataArea.Data.GetValue(r, c)
            sh.DataArea.Data.SetValue(r, c, ct.ClickValue(m_ValueBeforeClick, cellRect, pt))
            m_IsEditing = True
            RaiseEvent EditModeOn(Me, EventArgs.Empty)
            Invalidate()
            RaiseEvent ButtonClicked(Me, New EditorNotifyEventArgs(m_View, Nothing, r, c))
        End Sub

        Private Sub PlaceEditor()
            If m_Editor Is Nothing OrElse m_EditSheet Is Nothing Then Return
            Dim L = ComputeLayout()
            If L Is Nothing OrElse L.Sheet IsNot m_EditSheet Then Return
            Dim rc = CellRect(L, m_EditRow, m_EditCol)
            rc.Intersect(RegionOf(L, m_EditRow, m_EditCol))
            If rc.Width <= 1 OrElse rc.Height <= 1 Then
                m_Editor.Visible = False
                Return
            End If
            m_Editor.Visible = True
            If TypeOf m_Editor Is ComboBox Then
                m_Editor.Bounds = New Rectangle(rc.X, rc.Y, rc.Width - 1, rc.Height - 1)
            Else
                Dim h As Integer = rc.Height - 2
                Dim tb = TryCast(m_Editor, TextBox)
                If tb IsNot Nothing AndAlso Not tb.Multiline Then
                    Dim fh As Integer = tb.PreferredHeight
                    Dim y As Integer = rc.Y + Math.Max(1, (rc.Height - fh) \ 2)
                    m_Editor.Bounds = New Rectangle(rc.X + 2, y, rc.Width - 4, Math.Min(fh, h))
                Else
                    m_Editor.Bounds = New Rectangle(rc.X + 1, rc.Y + 1, rc.Width - 3, h)
                End If
            End If
        End Sub

        ''' <summary>Ends editing; commit keeps the entered value (raising CellChanged and Change).</summary>
        Friend Sub StopEditing(ByVal commit As Boolean)
            If Not m_IsEditing OrElse m_Stopping Then Return
            m_Stopping = True
            Try
                Dim sh = m_EditSheet
                Dim r As Integer = m_EditRow
                Dim c As Integer = m_EditCol
                Dim ed = m_Editor
                Dim ct = m_EditType
                Dim newValue As Object = Nothing
                Dim keep As Boolean = commit
                Dim wasClick As Boolean = m_ClickEdit
                Dim clickOld As Object = m_ValueBeforeClick
                If commit Then
                    If m_ClickEdit Then
                        newValue = sh.DataArea.Data.GetValue(r, c)
                    ElseIf ed IsNot Nothing Then
                        If TypeOf ed Is TextBox AndAlso Not ct.IsValidText(ed.Text) Then
                            keep = False
                        Else
                            newValue = ct.ValueFromEditor(ed)
                        End If
                    End If
                End If
                m_IsEditing = False
                m_ClickEdit = False
                m_ValueBeforeClick = Nothing
                m_Editor = Nothing
                If ct IsNot Nothing Then ct.ActiveEditor = Nothing
                If ed IsNot Nothing Then
                    RemoveHandler ed.KeyDown, AddressOf Editor_KeyDown
                    RemoveHandler ed.Leave, AddressOf Editor_Leave
                    Dim cb = TryCast(ed, ComboBox)
                    If cb IsNot Nothing Then
                        RemoveHandler cb.SelectionChangeCommitted, AddressOf Combo_SelectionChangeCommitted
                        If cb.DroppedDown Then cb.DroppedDown = False
                    End If
                    Dim hadFocus As Boolean = ed.ContainsFocus
                    ed.Visible = False
                    Controls.Remove(ed)
                    ' the editor may be inside its own event handler: dispose it afterwards
                    If IsHandleCreated Then
                        BeginInvoke(New Action(AddressOf ed.Dispose))
                    Else
                        ed.Dispose()
                    End If
                    If hadFocus AndAlso CanFocus Then Focus()
                End If
                If wasClick AndAlso Not commit AndAlso sh IsNot Nothing Then sh.DataArea.Data.SetValue(r, c, clickOld)
                If keep AndAlso sh IsNot Nothing Then
                    Dim old As Object = If(wasClick, clickOld, sh.DataArea.Data.GetValue(r, c))
                    If Not SameValue(old, newValue) Then
                        If Not wasClick Then sh.DataArea.Data.SetValue(r, c, newValue)
                        RaiseEvent Change(Me, New ChangeEventArgs(m_View, r, c))
                    End If
                End If
                RaiseEvent EditModeOff(Me, EventArgs.Empty)
            Finally
                m_Stopping = False
            End Try
            Invalidate()
        End Sub

        Private Shared Function SameValue(ByVal a As Object, ByVal b As Object) As Boolean
            If a Is Nothing OrElse b Is Nothing Then Return a Is Nothing AndAlso b Is Nothing
            If a.GetType() Is b.GetType() Then Return a.Equals(b)
            Return String.Equals(Convert.ToString(a), Convert.ToString(b)) AndAlso TypeOf a Is String = TypeOf b Is String
        End Function

        Private Sub Combo_SelectionChangeCommitted(ByVal sender As Object, ByVal e As EventArgs)
            If Not m_IsEditing Then Return
            RaiseEvent ComboSelChange(Me, New EditorNotifyEventArgs(m_View, m_Editor, m_EditRow, m_EditCol))
        End Sub

        Private Sub Editor_Leave(ByVal sender As Object, ByVal e As EventArgs)
            ' focus went elsewhere: keep what was entered
            If m_IsEditing AndAlso Not m_Stopping Then StopEditing(True)
        End Sub

        Private Sub Editor_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs)
            Dim tb = TryCast(sender, TextBox)
            Dim cb = TryCast(sender, ComboBox)
            Select Case e.KeyCode
                Case Keys.Enter
                    If tb IsNot Nothing AndAlso tb.Multiline AndAlso (e.Alt OrElse e.Shift) Then Return
                    If cb IsNot Nothing AndAlso cb.DroppedDown Then Return
                    e.SuppressKeyPress = True : e.Handled = True
                    StopEditing(True)
                    MoveActive(1, 0, False)
                Case Keys.Tab
                    e.SuppressKeyPress = True : e.Handled = True
                    StopEditing(True)
                    MoveActive(0, If(e.Shift, -1, 1), False)
                Case Keys.Escape
                    e.SuppressKeyPress = True : e.Handled = True
                    StopEditing(False)
                Case Keys.Up, Keys.Down
                    If tb IsNot Nothing AndAlso Not tb.Multiline Then
                        e.SuppressKeyPress = True : e.Handled = True
                        StopEditing(True)
                        MoveActive(If(e.KeyCode = Keys.Up, -1, 1), 0, False)
                    End If
                Case Keys.F4
                    OpenSubEditor()
                    e.Handled = True
            End Select
        End Sub

        ''' <summary>Asks before a drop-down sub-editor would open (the stand-in has none to show).</summary>
        Private Sub OpenSubEditor()
            Dim sh = ActiveSheet
            If sh Is Nothing Then Return
            Dim args As New SubEditorOpeningEventArgs(m_View, sh.ActiveRowIndex, sh.ActiveColumnIndex, Nothing)
            RaiseEvent SubEditorOpening(Me, args)
            If Not args.Cancel Then
                Dim cb = TryCast(m_Editor, ComboBox)
                If cb IsNot Nothing Then cb.DroppedDown = True
            End If
        End Sub

        ' ---- active cell and selection ----

        Private Function Focusable(ByVal sh As SheetView, ByVal r As Integer, ByVal c As Integer) As Boolean
            If r < 0 OrElse c < 0 OrElse r >= sh.RowCount OrElse c >= sh.ColumnCount Then Return False
            If Not sh.RowAxis.GetVisible(r) OrElse Not sh.ColAxis.GetVisible(c) Then Return False
            If sh.RowAxis.GetSize(r) = 0 OrElse sh.ColAxis.GetSize(c) = 0 Then Return False
            Return sh.DataArea.Style.GetCompositeInfo(r, c).CanFocus
        End Function

        ''' <summary>Moves the active cell as the user does, raising LeaveCell; False when cancelled.</summary>
        Private Function MoveActiveTo(ByVal r As Integer, ByVal c As Integer, ByVal extend As Boolean, ByVal addRange As Boolean) As Boolean
            Dim sh = ActiveSheet
            If sh Is Nothing Then Return False
            Dim oldR As Integer = sh.ActiveRowIndex
            Dim oldC As Integer = sh.ActiveColumnIndex
            If r <> oldR OrElse c <> oldC Then
                StopEditing(True)
                Dim lc As New LeaveCellEventArgs(m_View, oldR, oldC, r, c)
                RaiseEvent LeaveCell(Me, lc)
                If lc.Cancel Then Return False
                sh.SetActiveCellQuiet(r, c)
            End If
            UpdateSelection(sh, r, c, extend, addRange)
            EnsureVisible(r, c)
            Invalidate()
            Return True
        End Function

        Private Sub UpdateSelection(ByVal sh As SheetView, ByVal r As Integer, ByVal c As Integer, ByVal extend As Boolean, ByVal addRange As Boolean)
            Dim sel = sh.Models.Selection
            Dim byRow As Boolean = sh.SelectionUnit = SelectionUnit.Row OrElse sh.OperationMode = OperationMode.RowMode OrElse sh.OperationMode = OperationMode.SingleSelect
            If extend AndAlso sh.SelectionPolicy <> SelectionPolicy.Single AndAlso sel.AnchorRow >= 0 Then
                Dim ar As Integer = sel.AnchorRow
                Dim ac As Integer = Math.Max(0, sel.AnchorColumn)
                If sel.Ranges.Count > 0 Then sel.Ranges.RemoveAt(sel.Ranges.Count - 1)
                Dim r0 As Integer = Math.Min(ar, r)
                Dim c0 As Integer = Math.Min(ac, c)
                If byRow Then
                    sel.Ranges.Add(New CellRange(r0, -1, Math.Abs(r - ar) + 1, -1))
                Else
                    sel.Ranges.Add(New CellRange(r0, c0, Math.Abs(r - ar) + 1, Math.Abs(c - ac) + 1))
                End If
                sel.LeadRow = r
                sel.LeadColumn = c
            Else
                If Not (addRange AndAlso sh.SelectionPolicy = SelectionPolicy.MultiRange) Then sel.Ranges.Clear()
                If byRow Then
                    sel.Ranges.Add(New CellRange(r, -1, 1, -1))
                Else
                    sel.Ranges.Add(New CellRange(r, c, 1, 1))
                End If
                sel.AnchorRow = r : sel.AnchorColumn = c
                sel.LeadRow = r : sel.LeadColumn = c
            End If
        End Sub

        ''' <summary>Moves the active cell by rows/columns, skipping hidden and unfocusable cells.</summary>
        Private Sub MoveActive(ByVal dr As Integer, ByVal dc As Integer, ByVal extend As Boolean)
            Dim sh = ActiveSheet
            If sh Is Nothing Then Return
            Dim r As Integer = sh.ActiveRowIndex
            Dim c As Integer = sh.ActiveColumnIndex
            Dim sp = sh.DataArea.Span.Find(r, c)
            If sp IsNot Nothing Then
                If dr > 0 Then r = sp.Row + sp.RowCount - 1
                If dc > 0 Then c = sp.Column + sp.ColumnCount - 1
                If dr < 0 Then r = sp.Row
                If dc < 0 Then c = sp.Column
            End If
            Do
                r += dr
                c += dc
                If dc <> 0 AndAlso dr = 0 AndAlso Not extend Then
                    ' Tab-like moves wrap to the next / previous row
                    If c >= sh.ColumnCount Then c = 0 : r += 1
                    If c < 0 Then c = sh.ColumnCount - 1 : r -= 1
                End If
                If r < 0 OrElse r >= sh.RowCount OrElse c < 0 OrElse c >= sh.ColumnCount Then Return
                Dim anchor = sh.DataArea.Span.Find(r, c)
                Dim tr As Integer = If(anchor Is Nothing, r, anchor.Row)
                Dim tc As Integer = If(anchor Is Nothing, c, anchor.Column)
                If extend OrElse Focusable(sh, tr, tc) Then
                    MoveActiveTo(tr, tc, extend, False)
                    Return
                End If
            Loop
        End Sub

        ' ---- mouse ----

        Protected Overrides Sub OnMouseDown(ByVal e As MouseEventArgs)
            MyBase.OnMouseDown(e)
            If CanFocus AndAlso Not ContainsFocus Then Focus()
            Dim L = ComputeLayout()
            If L Is Nothing Then Return
            Dim sh = L.Sheet
            Dim r, c As Integer
            Dim kind = HitTest(L, e.Location, r, c)

            ' column / row resizing by dragging a header edge
            If e.Button = MouseButtons.Left Then
                Dim rc As Integer = ResizeColumnAt(L, e.Location)
                If rc >= 0 Then
                    m_ResizeCol = rc : m_ResizeStart = e.X : m_ResizeSize = sh.ColAxis.GetSize(rc)
                    Return
                End If
            End If

            Select Case kind
                Case HitKind.TabStrip
                    Dim t As Integer = TabAt(L, e.Location)
                    If t >= 0 Then ActiveSheetIndex = t
                Case HitKind.Cell
                    Dim anchor = sh.DataArea.Span.Find(r, c)
                    If anchor IsNot Nothing Then r = anchor.Row : c = anchor.Column
                    Dim sameCell As Boolean = r = sh.ActiveRowIndex AndAlso c = sh.ActiveColumnIndex
                    If m_IsEditing AndAlso (Not sameCell OrElse m_ClickEdit) Then StopEditing(True)
                    If e.Button = MouseButtons.Left OrElse Not sh.Models.Selection.IsSelected(r, c) Then
                        If Focusable(sh, r, c) Then
                            If Not MoveActiveTo(r, c, (ModifierKeys And Keys.Shift) = Keys.Shift, (ModifierKeys And Keys.Control) = Keys.Control) Then Return
                        End If
                    End If
                    Dim args As New CellClickEventArgs(m_View, r, c, e.X, e.Y, e.Button, False, False)
                    RaiseEvent CellClick(Me, args)
                    If args.Cancel OrElse e.Button <> MouseButtons.Left Then Return
                    If sh.ActiveRowIndex <> r OrElse sh.ActiveColumnIndex <> c Then Return
                    m_Dragging = True
                    ClickAction(L, sh, r, c, e.Location)
                Case HitKind.ColumnHeader
                    Dim args As New CellClickEventArgs(m_View, r, c, e.X, e.Y, e.Button, True, False)
                    RaiseEvent CellClick(Me, args)
                    If args.Cancel OrElse e.Button <> MouseButtons.Left Then Return
                    If (SelectionBlockOptions And SelectionBlockOptions.Columns) <> 0 AndAlso sh.SelectionPolicy <> SelectionPolicy.Single Then
                        StopEditing(True)
                        sh.Models.Selection.SetSelection(-1, c, -1, 1)
                    End If
                Case HitKind.RowHeader
                    Dim args As New CellClickEventArgs(m_View, r, c, e.X, e.Y, e.Button, False, True)
                    RaiseEvent CellClick(Me, args)
                    If args.Cancel OrElse e.Button <> MouseButtons.Left Then Return
                    If (SelectionBlockOptions And SelectionBlockOptions.Rows) <> 0 Then
                        Dim sel = sh.Models.Selection
                        If (ModifierKeys And Keys.Shift) = Keys.Shift AndAlso sh.SelectionPolicy <> SelectionPolicy.Single AndAlso sel.AnchorRow >= 0 Then
                            SelectRows(sh, sel.AnchorRow, r)
                        Else
                            Dim fc As Integer = Enumerable.Range(0, sh.ColumnCount).FirstOrDefault(Function(x) Focusable(sh, r, x))
                            If Focusable(sh, r, fc) Then MoveActiveTo(r, fc, False, False)
                            sel.SetSelection(r, -1, 1, -1)
                        End If
                        m_DraggingRows = True
                    End If
                Case HitKind.Corner
                    If (SelectionBlockOptions And SelectionBlockOptions.Sheet) <> 0 AndAlso sh.SelectionPolicy <> SelectionPolicy.Single Then
                        StopEditing(True)
                        sh.Models.Selection.SetSelection(-1, -1, -1, -1)
                    End If
            End Select
            Invalidate()
        End Sub

        ''' <summary>What a click on the active cell does: toggle a check box, press a button, open a list.</summary>
        Private Sub ClickAction(ByVal L As SpreadLayout, ByVal sh As SheetView, ByVal r As Integer, ByVal c As Integer, ByVal pt As Point)
            Dim ct As BaseCellType = Nothing
            Dim style As StyleInfo = Nothing
            Dim editable As Boolean = CanEdit(sh, r, c, ct, style)
            If ct Is Nothing Then ct = TryCast(sh.DataArea.Style.GetCompositeInfo(r, c).CellType, BaseCellType)
            If TypeOf ct Is ButtonCellType Then
                If editable Then RaiseEvent ButtonClicked(Me, New EditorNotifyEventArgs(m_View, Nothing, r, c))
            ElseIf ct IsNot Nothing AndAlso ct.IsClickCell Then
                If editable Then StartClickEdit(sh, r, c, ct, CellRect(L, r, c), pt)
            ElseIf TypeOf ct Is ComboBoxCellType Then
                If m_IsEditing Then
                    Dim cb = TryCast(m_Editor, ComboBox)
                    If cb IsNot Nothing Then cb.DroppedDown = True
                ElseIf editable Then
                    StartEditing(Nothing, True)
                End If
            ElseIf EditModePermanent AndAlso editable Then
                ' EditModePermanent only starts an edit when the active cell is clicked; moving
                ' with Enter, Tab or the arrow keys ends the edit and starts no new one. In
                ' Spread, the cell the user moves to stays in edit mode.
                StartEditing(Nothing, False)
            End If
        End Sub

        Protected Overrides Sub OnMouseDoubleClick(ByVal e As MouseEventArgs)
            MyBase.OnMouseDoubleClick(e)
            Dim L = ComputeLayout()
            If L Is Nothing Then Return
            Dim r, c As Integer
            Dim kind = HitTest(L, e.Location, r, c)
            If kind = HitKind.None OrElse kind = HitKind.TabStrip OrElse kind = HitKind.Corner Then Return
            Dim args As New CellClickEventArgs(m_View, r, c, e.X, e.Y, e.Button, kind = HitKind.ColumnHeader, kind = HitKind.RowHeader)
            RaiseEvent CellDoubleClick(Me, args)
            If args.Cancel OrElse kind <> HitKind.Cell OrElse e.Button <> MouseButtons.Left Then Return
            Dim sh = L.Sheet
            If sh.ActiveRowIndex = r AndAlso sh.ActiveColumnIndex = c AndAlso Not m_IsEditing Then StartEditing(Nothing, False)
        End Sub

        ''' <summary>
        ''' Only edges in the column header start a resize, so rows cannot be resized by dragging in
        ''' this stub; Spread also lets the edges of resizable rows in the row header be dragged.
        ''' </summary>
        Private Function ResizeColumnAt(ByVal L As SpreadLayout, ByVal pt As Point) As Integer
            If L.HeaderH = 0 OrElse pt.Y < L.Bounds.Y OrElse pt.Y >= L.CellsRect.Y Then Return -1
            Dim cols As New List(Of Integer)(L.FrozenColList())
            cols.AddRange(L.ScrollCols())
            For Each c In cols
                Dim edge As Integer = L.ColX(c) + L.ColW(c)
                If Math.Abs(pt.X - edge) <= 2 AndAlso L.Sheet.ColAxis.Item(c).Resizable AndAlso L.Sheet.ColAxis.DefaultItem.Resizable Then Return c
            Next
            Return -1
        End Function

        Protected Overrides Sub OnMouseMove(ByVal e As MouseEventArgs)
            MyBase.OnMouseMove(e)
            Dim L = ComputeLayout()
            If L Is Nothing Then Return
            If m_ResizeCol >= 0 Then
                L.Sheet.ColAxis.SetSize(m_ResizeCol, Math.Max(0, m_ResizeSize + e.X - m_ResizeStart))
                Return
            End If
            Cursor = If(ResizeColumnAt(L, e.Location) >= 0, Cursors.VSplit, Cursors.Default)
            If m_DraggingRows AndAlso e.Button = MouseButtons.Left Then
                Dim rr As Integer = RowAt(L, Math.Max(L.CellsRect.Y, Math.Min(e.Y, L.CellsRect.Bottom - 1)))
                Dim sel = L.Sheet.Models.Selection
                If rr >= 0 AndAlso L.Sheet.SelectionPolicy <> SelectionPolicy.Single AndAlso sel.AnchorRow >= 0 AndAlso rr <> sel.LeadRow Then SelectRows(L.Sheet, sel.AnchorRow, rr)
                Return
            End If
            If m_Dragging AndAlso e.Button = MouseButtons.Left AndAlso Not m_IsEditing Then
                Dim r, c As Integer
                If HitTest(L, e.Location, r, c) = HitKind.Cell Then
                    Dim sh = L.Sheet
                    Dim sel = sh.Models.Selection
                    If sh.SelectionPolicy <> SelectionPolicy.Single AndAlso (sel.LeadRow <> r OrElse sel.LeadColumn <> c) AndAlso sel.AnchorRow >= 0 Then
                        UpdateSelection(sh, r, c, True, False)
                        Invalidate()
                    End If
                End If
            End If
        End Sub

        ''' <summary>Selects whole rows from the anchor row to the lead row.</summary>
        Private Sub SelectRows(ByVal sh As SheetView, ByVal anchor As Integer, ByVal lead As Integer)
            Dim sel = sh.Models.Selection
            sel.Ranges.Clear()
            sel.Ranges.Add(New CellRange(Math.Min(anchor, lead), -1, Math.Abs(lead - anchor) + 1, -1))
            sel.AnchorRow = anchor
            sel.AnchorColumn = -1
            sel.LeadRow = lead
            sel.LeadColumn = -1
            Invalidate()
        End Sub

        Protected Overrides Sub OnMouseUp(ByVal e As MouseEventArgs)
            MyBase.OnMouseUp(e)
            m_Dragging = False
            m_DraggingRows = False
            m_ResizeCol = -1
        End Sub

        Protected Overrides Sub OnMouseWheel(ByVal e As MouseEventArgs)
            MyBase.OnMouseWheel(e)
            Dim sh = ActiveSheet
            If sh Is Nothing Then Return
            Dim steps As Integer = -e.Delta \ 120 * 3
            If steps = 0 Then Return
            ScrollTo(sh.ViewTopRow + steps, sh.ViewLeftColumn)
        End Sub

        ' ---- keyboard ----

        Protected Overrides Function IsInputKey(ByVal keyData As Keys) As Boolean
            Select Case keyData And Keys.KeyCode
                Case Keys.Up, Keys.Down, Keys.Left, Keys.Right, Keys.Enter, Keys.Home, Keys.End, Keys.PageUp, Keys.PageDown, Keys.Escape
                    Return True
                Case Keys.Tab
                    Return (keyData And Keys.Control) = 0
            End Select
            Return MyBase.IsInputKey(keyData)
        End Function

        Protected Overrides Sub OnKeyDown(ByVal e As KeyEventArgs)
            MyBase.OnKeyDown(e)
            If e.Handled Then Return
            Dim sh = ActiveSheet
            If sh Is Nothing Then Return
            Dim ext As Boolean = e.Shift
            Select Case e.KeyCode
                Case Keys.Up : MoveActive(-1, 0, ext) : e.Handled = True
                Case Keys.Down : MoveActive(1, 0, ext) : e.Handled = True
                Case Keys.Left : MoveActive(0, -1, ext) : e.Handled = True
                Case Keys.Right : MoveActive(0, 1, ext) : e.Handled = True
                Case Keys.Tab : MoveActive(0, If(e.Shift, -1, 1), False) : e.Handled = True
                Case Keys.Enter
                    StopEditing(True)
                    MoveActive(1, 0, False)
                    e.Handled = True
                Case Keys.Escape
                    StopEditing(False)
                Case Keys.Home
                    MoveActiveTo(If(e.Control, 0, sh.ActiveRowIndex), 0, ext, False) : e.Handled = True
                Case Keys.End
                    MoveActiveTo(If(e.Control, sh.RowCount - 1, sh.ActiveRowIndex), sh.ColumnCount - 1, ext, False) : e.Handled = True
                Case Keys.PageDown
                    MoveActive(Math.Max(1, GetViewportBottomRow(0) - GetViewportTopRow(0)), 0, ext) : e.Handled = True
                Case Keys.PageUp
                    MoveActive(-Math.Max(1, GetViewportBottomRow(0) - GetViewportTopRow(0)), 0, ext) : e.Handled = True
                Case Keys.F2
                    StartEditing(Nothing, False) : e.Handled = True
                Case Keys.F4
                    If Not m_IsEditing Then StartEditing(Nothing, False)
                    If m_IsEditing Then OpenSubEditor()
                    e.Handled = True
                Case Keys.Space
                    If Not m_IsEditing Then
                        Dim L = ComputeLayout()
                        Dim ct = TryCast(sh.DataArea.Style.GetCompositeInfo(sh.ActiveRowIndex, sh.ActiveColumnIndex).CellType, BaseCellType)
                        If ct IsNot Nothing AndAlso ct.IsClickCell AndAlso TypeOf ct Is CheckBoxCellType Then
                            Dim rc = CellRect(L, sh.ActiveRowIndex, sh.ActiveColumnIndex)
                            ClickAction(L, sh, sh.ActiveRowIndex, sh.ActiveColumnIndex, New Point(rc.X + rc.Width \ 2, rc.Y + rc.Height \ 2))
                            e.Handled = True
                            e.SuppressKeyPress = True
                        ElseIf TypeOf ct Is ButtonCellType Then
                            ClickAction(L, sh, sh.ActiveRowIndex, sh.ActiveColumnIndex, Point.Empty)
                            e.Handled = True
                            e.SuppressKeyPress = True
                        End If
                    End If
                Case Keys.C, Keys.Insert
                    If e.Control AndAlso AutoClipboard Then CopyToClipboard(False) : e.Handled = True
                Case Keys.X
                    If e.Control AndAlso AutoClipboard Then CopyToClipboard(True) : e.Handled = True
                Case Keys.V
                    If e.Control AndAlso AutoClipboard Then PasteFromClipboard() : e.Handled = True
            End Select
            If e.Handled Then e.SuppressKeyPress = True
        End Sub

        Protected Overrides Sub OnKeyPress(ByVal e As KeyPressEventArgs)
            MyBase.OnKeyPress(e)
            If e.Handled OrElse m_IsEditing OrElse Char.IsControl(e.KeyChar) Then Return
            Dim sh = ActiveSheet
            If sh Is Nothing Then Return
            Dim ct = TryCast(sh.DataArea.Style.GetCompositeInfo(sh.ActiveRowIndex, sh.ActiveColumnIndex).CellType, BaseCellType)
            If ct Is Nothing OrElse Not ct.IsTextEditor Then Return
            ' typing into a cell starts editing with the typed character
            If StartEditing(e.KeyChar.ToString(), False) Then e.Handled = True
        End Sub

        Protected Overrides Sub OnEnter(ByVal e As EventArgs)
            ' Mono raises Enter again when the focus moves from the grid into its own editor: the focus stays
            ' inside, so no Enter (a handler activating the form there takes the focus back from the editor)
            If ContainsFocus OrElse m_Refocusing Then Return
            MyBase.OnEnter(e)
            ' A handler activating the form gives Mono's focus to the form's active container, which a
            ' SplitContainer keeps; on Windows it stays in the grid, so the grid takes it back (Select:
            ' Focus does nothing while Mono is still focusing the grid)
            If Not ContainsFocus AndAlso CanFocus Then
                m_Refocusing = True
                Me.Select()
                m_Refocusing = False
            End If
        End Sub

        Protected Overrides Sub OnLeave(ByVal e As EventArgs)
            MyBase.OnLeave(e)
            If m_IsEditing AndAlso m_ClickEdit Then StopEditing(True)
        End Sub

        Protected Overrides Sub OnGotFocus(ByVal e As EventArgs)
            MyBase.OnGotFocus(e)
            Invalidate()
        End Sub

        Protected Overrides Sub OnLostFocus(ByVal e As EventArgs)
            MyBase.OnLostFocus(e)
            Invalidate()
        End Sub

        ' ---- clipboard ----

        Private Function SelectionBlock(ByVal sh As SheetView) As CellRange
            Dim sel = sh.GetSelection(sh.SelectionCount - 1)
            If sel Is Nothing Then Return New CellRange(sh.ActiveRowIndex, sh.ActiveColumnIndex, 1, 1)
            Dim r As Integer = If(sel.Row < 0, 0, sel.Row)
            Dim c As Integer = If(sel.Column < 0, 0, sel.Column)
            Dim rc As Integer = If(sel.Row < 0, sh.RowCount, sel.RowCount)
            Dim cc As Integer = If(sel.Column < 0, sh.ColumnCount, sel.ColumnCount)
            Return New CellRange(r, c, rc, cc)
        End Function

        Private Sub CopyToClipboard(ByVal cut As Boolean)
            Dim sh = ActiveSheet
            If sh Is Nothing Then Return
            StopEditing(True)
            Dim b = SelectionBlock(sh)
            Dim text As String = CStr(sh.GetClipValue(b.Row, b.Column, b.RowCount, b.ColumnCount))
            Try
                Clipboard.SetText(If(text.Length = 0, " ", text))
            Catch ex As Exception
                Return
            End Try
            If cut Then
                For r As Integer = b.Row To b.Row + b.RowCount - 1
                    For c As Integer = b.Column To b.Column + b.ColumnCount - 1
                        Dim ct As BaseCellType = Nothing
                        Dim st As StyleInfo = Nothing
                        If CanEdit(sh, r, c, ct, st) Then sh.DataArea.Data.SetValue(r, c, Nothing)
                    Next
                Next
            End If
            RaiseEvent ClipboardChanged(Me, EventArgs.Empty)
        End Sub

        Private Sub PasteFromClipboard()
            Dim sh = ActiveSheet
            If sh Is Nothing Then Return
            StopEditing(True)
            Dim text As String
            Try
                If Not Clipboard.ContainsText() Then Return
                text = Clipboard.GetText()
            Catch ex As Exception
                Return
            End Try
            Dim lines = text.Replace(vbCrLf, vbLf).TrimEnd(ControlChars.Lf).Split(ControlChars.Lf)
            For i As Integer = 0 To lines.Length - 1
                Dim parts = lines(i).Split(ControlChars.Tab)
                For j As Integer = 0 To parts.Length - 1
                    Dim r As Integer = sh.ActiveRowIndex + i
                    Dim c As Integer = sh.ActiveColumnIndex + j
                    Dim ct As BaseCellType = Nothing
                    Dim st As StyleInfo = Nothing
                    If Not CanEdit(sh, r, c, ct, st) Then Continue For
                    Dim v = ct.Parse(parts(j))
                    If Not SameValue(sh.DataArea.Data.GetValue(r, c), v) Then
                        sh.DataArea.Data.SetValue(r, c, v)
                        RaiseEvent Change(Me, New ChangeEventArgs(m_View, r, c))
                    End If
                Next
            Next
            RaiseEvent ClipboardChanged(Me, EventArgs.Empty)
        End Sub

        Protected Overrides Sub Dispose(ByVal disposing As Boolean)
            If disposing Then
                m_IsEditing = False
                m_Editor = Nothing
            End If
            MyBase.Dispose(disposing)
        End Sub

    End Class

End Namespace
