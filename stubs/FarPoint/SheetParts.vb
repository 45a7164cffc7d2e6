' Stand-in for FarPoint Spread: Cell, Cells, Row, Rows, Column, Columns and the header parts of a sheet
' (views onto the sheet's models; they keep nothing of their own).

Imports System.Globalization
Imports FarPoint.Win.Spread.CellType
Imports FarPoint.Win.Spread.Model

Namespace FarPoint.Win.Spread

    ''' <summary>
    ''' One cell, or a block of cells (Cells(r, c, r2, c2)): what is set applies to every cell of the
    ''' block, what is read comes from the top-left cell.
    ''' </summary>
    Public Class Cell
        Friend ReadOnly Area As SheetArea
        Private ReadOnly m_Parent As Cells
        Private ReadOnly m_Row As Integer
        Private ReadOnly m_Col As Integer
        Private ReadOnly m_Row2 As Integer
        Private ReadOnly m_Col2 As Integer

        Friend Sub New(ByVal parent As Cells, ByVal row As Integer, ByVal column As Integer, ByVal row2 As Integer, ByVal column2 As Integer)
            m_Parent = parent
            Area = parent.Area
            m_Row = Math.Min(row, row2)
            m_Col = Math.Min(column, column2)
            m_Row2 = Math.Max(row, row2)
            m_Col2 = Math.Max(column, column2)
        End Sub

        ''' <summary>The Cells collection the cell came from (its Parent is the sheet).</summary>
        Public ReadOnly Property Parent As Cells
            Get
                Return m_Parent
            End Get
        End Property

        ''' <summary>The cell's row.</summary>
        Public ReadOnly Property Row As Row
            Get
                Return New Row(Area, m_Row, m_Row)
            End Get
        End Property

        ''' <summary>The cell's column.</summary>
        Public ReadOnly Property Column As Column
            Get
                Return New Column(Area, m_Col, m_Col)
            End Get
        End Property

        Private Iterator Function Each_() As IEnumerable(Of Point)
            For r As Integer = m_Row To m_Row2
                For c As Integer = m_Col To m_Col2
                    Yield New Point(c, r)
                Next
            Next
        End Function

        ' ---- values ----

        ''' <summary>The cell's value (shared with Models.Data and SheetView.GetValue).</summary>
        Public Property Value As Object
            Get
                Return Area.Data.GetValue(m_Row, m_Col)
            End Get
            Set(ByVal v As Object)
                For Each p In Each_()
                    Area.Data.SetValue(p.Y, p.X, v)
                Next
            End Set
        End Property

        ''' <summary>The value as shown by the cell type; setting it parses the text.</summary>
        Public Property Text As String
            Get
                Dim ct As ICellType = Composite().CellType
                Return ct.Format(Area.Data.GetValue(m_Row, m_Col))
            End Get
            Set(ByVal v As String)
                For Each p In Each_()
                    Dim ct As ICellType = Area.Style.GetCompositeInfo(p.Y, p.X).CellType
                    Area.Data.SetValue(p.Y, p.X, ct.Parse(v))
                Next
            End Set
        End Property

        Public Property Tag As Object
            Get
                Return Area.Data.GetTag(m_Row, m_Col)
            End Get
            Set(ByVal v As Object)
                For Each p In Each_()
                    Area.Data.SetTag(p.Y, p.X, v)
                Next
            End Set
        End Property

        Public Property Note As String
            Get
                Return Area.Data.GetNote(m_Row, m_Col)
            End Get
            Set(ByVal v As String)
                For Each p In Each_()
                    Area.Data.SetNote(p.Y, p.X, v)
                Next
            End Set
        End Property

        ''' <summary>A cell type whose editor (and limits) is used when the cell is edited.</summary>
        Public Property Editor As Object
            Get
                Return Composite().GetItem("Editor", Nothing)
            End Get
            Set(ByVal v As Object)
                SetStyle("Editor", v)
            End Set
        End Property

        ' ---- spans ----

        Public Property ColumnSpan As Integer
            Get
                Dim s = Area.Span.FindAnchor(m_Row, m_Col)
                Return If(s Is Nothing, 1, s.ColumnCount)
            End Get
            Set(ByVal v As Integer)
                Dim s = Area.Span.FindAnchor(m_Row, m_Col)
                Area.Span.Add(m_Row, m_Col, If(s Is Nothing, 1, s.RowCount), Math.Max(1, v))
            End Set
        End Property

        Public Property RowSpan As Integer
            Get
                Dim s = Area.Span.FindAnchor(m_Row, m_Col)
                Return If(s Is Nothing, 1, s.RowCount)
            End Get
            Set(ByVal v As Integer)
                Dim s = Area.Span.FindAnchor(m_Row, m_Col)
                Area.Span.Add(m_Row, m_Col, Math.Max(1, v), If(s Is Nothing, 1, s.ColumnCount))
            End Set
        End Property

        ' ---- style (read: what applies; write: the cell's own layer) ----

        Private Function Composite() As StyleInfo
            Return Area.Style.GetCompositeInfo(m_Row, m_Col)
        End Function

        Private Sub SetStyle(ByVal key As String, ByVal v As Object)
            For Each p In Each_()
                Area.Style.DirectStyle(p.Y, p.X, True).SetItem(key, v)
            Next
            Area.Repaint()
        End Sub

        Public Property BackColor As Color
            Get
                Return Composite().BackColor
            End Get
            Set(ByVal v As Color)
                SetStyle("BackColor", v)
            End Set
        End Property

        Public Property ForeColor As Color
            Get
                Return Composite().ForeColor
            End Get
            Set(ByVal v As Color)
                SetStyle("ForeColor", v)
            End Set
        End Property

        Public Property Border As FarPoint.Win.IBorder
            Get
                Return Composite().Border
            End Get
            Set(ByVal v As FarPoint.Win.IBorder)
                SetStyle("Border", v)
            End Set
        End Property

        Public Property CanFocus As Boolean
            Get
                Return Composite().CanFocus
            End Get
            Set(ByVal v As Boolean)
                SetStyle("CanFocus", v)
            End Set
        End Property

        Public Property CellType As ICellType
            Get
                Return Composite().CellType
            End Get
            Set(ByVal v As ICellType)
                SetStyle("CellType", v)
            End Set
        End Property

        Public Property Font As Font
            Get
                Return Composite().Font
            End Get
            Set(ByVal v As Font)
                SetStyle("Font", v)
            End Set
        End Property

        Public Property HorizontalAlignment As CellHorizontalAlignment
            Get
                Return Composite().HorizontalAlignment
            End Get
            Set(ByVal v As CellHorizontalAlignment)
                SetStyle("HorizontalAlignment", v)
            End Set
        End Property

        Public Property VerticalAlignment As CellVerticalAlignment
            Get
                Return Composite().VerticalAlignment
            End Get
            Set(ByVal v As CellVerticalAlignment)
                SetStyle("VerticalAlignment", v)
            End Set
        End Property

        Public Property ImeMode As ImeMode
            Get
                Return Composite().ImeMode
            End Get
            Set(ByVal v As ImeMode)
                SetStyle("ImeMode", v)
            End Set
        End Property

        Public Property Locked As Boolean
            Get
                Return Composite().Locked
            End Get
            Set(ByVal v As Boolean)
                SetStyle("Locked", v)
            End Set
        End Property

        Public Property TabStop As Boolean
            Get
                Return Composite().TabStop
            End Get
            Set(ByVal v As Boolean)
                SetStyle("TabStop", v)
            End Set
        End Property

        Public Property VisualStyles As FarPoint.Win.VisualStyles
            Get
                Return Composite().VisualStyles
            End Get
            Set(ByVal v As FarPoint.Win.VisualStyles)
                SetStyle("VisualStyles", v)
            End Set
        End Property

        ''' <summary>Named style the cell takes its settings from, in place of those given on the cell before.</summary>
        Public Property StyleName As String
            Get
                Dim si = Area.Style.DirectStyle(m_Row, m_Col, False)
                Return If(si Is Nothing, Nothing, si.Parent)
            End Get
            Set(ByVal v As String)
                For Each p In Each_()
                    Area.Style.SetDirectName(p.Y, p.X, v)
                Next
            End Set
        End Property

        ''' <summary>Named style the cell takes the settings from that it does not give itself.</summary>
        Public Property ParentStyleName As String
            Get
                Return StyleName
            End Get
            Set(ByVal v As String)
                SetStyle("Parent", v)
            End Set
        End Property

        ''' <summary>Number format used when parsing typed text.</summary>
        Public Property ParseFormatInfo As NumberFormatInfo
            Get
                Dim si = Area.Style.DirectStyle(m_Row, m_Col, True)
                If Not si.IsSet("ParseFormatInfo") Then si.m_Set("ParseFormatInfo") = CType(CultureInfo.CurrentCulture.NumberFormat.Clone(), NumberFormatInfo)
                Return si.m_Set("ParseFormatInfo")
            End Get
            Set(ByVal v As NumberFormatInfo)
                SetStyle("ParseFormatInfo", v)
            End Set
        End Property

        ''' <summary>Format string used when parsing typed text.</summary>
        Public Property ParseFormatString As String
            Get
                Dim si = Area.Style.DirectStyle(m_Row, m_Col, False)
                Return If(si Is Nothing, Nothing, si.GetItem("ParseFormatString", Nothing))
            End Get
            Set(ByVal v As String)
                SetStyle("ParseFormatString", v)
            End Set
        End Property
    End Class

    ''' <summary>
    ''' The cells of a sheet part: Cells(r, c), Cells(r, c, r2, c2), Get(r, c).
    ''' </summary>
    Public Class Cells
        Friend ReadOnly Area As SheetArea

        Friend Sub New(ByVal area As SheetArea)
            Me.Area = area
        End Sub

        ''' <summary>The sheet the cells belong to.</summary>
        Public ReadOnly Property Parent As SheetView
            Get
                Return Area.Sheet
            End Get
        End Property

        Default Public ReadOnly Property Item(ByVal row As Integer, ByVal column As Integer) As Cell
            Get
                Return New Cell(Me, row, column, row, column)
            End Get
        End Property

        Default Public ReadOnly Property Item(ByVal row As Integer, ByVal column As Integer, ByVal row2 As Integer, ByVal column2 As Integer) As Cell
            Get
                Return New Cell(Me, row, column, row2, column2)
            End Get
        End Property

        Public Function [Get](ByVal row As Integer, ByVal column As Integer) As Cell
            Return New Cell(Me, row, column, row, column)
        End Function
    End Class

    ''' <summary>
    ''' Common part of Row and Column: the style layer of one row/column (index -1 = Default).
    ''' </summary>
    Public MustInherit Class AxisPart
        Friend ReadOnly Area As SheetArea
        Protected ReadOnly m_Index As Integer
        Protected ReadOnly m_Index2 As Integer

        Friend Sub New(ByVal area As SheetArea, ByVal index As Integer, ByVal index2 As Integer)
            Me.Area = area
            m_Index = Math.Min(index, index2)
            m_Index2 = Math.Max(index, index2)
        End Sub

        Friend MustOverride ReadOnly Property Axis As DefaultSheetAxisModel
        Friend MustOverride Function LayerOf(ByVal index As Integer, ByVal create As Boolean) As StyleInfo

        Protected Iterator Function Indexes() As IEnumerable(Of Integer)
            For i As Integer = m_Index To m_Index2
                Yield i
            Next
        End Function

        ''' <summary>Position of the row or column.</summary>
        Public ReadOnly Property Index As Integer
            Get
                Return m_Index
            End Get
        End Property

        Protected Function GetStyle(ByVal key As String, ByVal dflt As Object) As Object
            Dim si = LayerOf(m_Index, False)
            If si IsNot Nothing AndAlso si.IsSet(key) Then Return si.GetItem(key, dflt)
            ' not set on this layer: what the named style or default gives
            Dim comp = Area.Style.GetCompositeInfo(If(TypeOf Me Is Row, m_Index, -1), If(TypeOf Me Is Column, m_Index, -1))
            Return comp.GetItem(key, dflt)
        End Function

        Protected Sub SetStyle(ByVal key As String, ByVal v As Object)
            For Each i In Indexes()
                LayerOf(i, True).SetItem(key, v)
            Next
            Area.Repaint()
        End Sub

        Public Property BackColor As Color
            Get
                Return GetStyle("BackColor", Color.Empty)
            End Get
            Set(ByVal v As Color)
                SetStyle("BackColor", v)
            End Set
        End Property

        Public Property ForeColor As Color
            Get
                Return GetStyle("ForeColor", Color.Empty)
            End Get
            Set(ByVal v As Color)
                SetStyle("ForeColor", v)
            End Set
        End Property

        Public Property Border As FarPoint.Win.IBorder
            Get
                Return GetStyle("Border", Nothing)
            End Get
            Set(ByVal v As FarPoint.Win.IBorder)
                SetStyle("Border", v)
            End Set
        End Property

        Public Property CanFocus As Boolean
            Get
                Return GetStyle("CanFocus", True)
            End Get
            Set(ByVal v As Boolean)
                SetStyle("CanFocus", v)
            End Set
        End Property

        Public Property CellType As ICellType
            Get
                Return GetStyle("CellType", Nothing)
            End Get
            Set(ByVal v As ICellType)
                SetStyle("CellType", v)
            End Set
        End Property

        Public Property Font As Font
            Get
                Return GetStyle("Font", Nothing)
            End Get
            Set(ByVal v As Font)
                SetStyle("Font", v)
            End Set
        End Property

        Public Property HorizontalAlignment As CellHorizontalAlignment
            Get
                Return GetStyle("HorizontalAlignment", CellHorizontalAlignment.General)
            End Get
            Set(ByVal v As CellHorizontalAlignment)
                SetStyle("HorizontalAlignment", v)
            End Set
        End Property

        Public Property VerticalAlignment As CellVerticalAlignment
            Get
                Return GetStyle("VerticalAlignment", CellVerticalAlignment.General)
            End Get
            Set(ByVal v As CellVerticalAlignment)
                SetStyle("VerticalAlignment", v)
            End Set
        End Property

        Public Property ImeMode As ImeMode
            Get
                Return GetStyle("ImeMode", ImeMode.NoControl)
            End Get
            Set(ByVal v As ImeMode)
                SetStyle("ImeMode", v)
            End Set
        End Property

        Public Property Locked As Boolean
            Get
                Return GetStyle("Locked", False)
            End Get
            Set(ByVal v As Boolean)
                SetStyle("Locked", v)
            End Set
        End Property

        Public Property TabStop As Boolean
            Get
                Return GetStyle("TabStop", True)
            End Get
            Set(ByVal v As Boolean)
                SetStyle("TabStop", v)
            End Set
        End Property

        Public Property VisualStyles As FarPoint.Win.VisualStyles
            Get
                Return GetStyle("VisualStyles", FarPoint.Win.VisualStyles.Auto)
            End Get
            Set(ByVal v As FarPoint.Win.VisualStyles)
                SetStyle("VisualStyles", v)
            End Set
        End Property

        Public Property NoteIndicatorPosition As NoteIndicatorPosition
            Get
                Return GetStyle("NoteIndicatorPosition", NoteIndicatorPosition.TopRight)
            End Get
            Set(ByVal v As NoteIndicatorPosition)
                SetStyle("NoteIndicatorPosition", v)
            End Set
        End Property

        ''' <summary>Named style the row or column takes its settings from.</summary>
        Public Property StyleName As String
            Get
                Dim si = LayerOf(m_Index, False)
                Return If(si Is Nothing, Nothing, si.Parent)
            End Get
            Set(ByVal v As String)
                SetStyle("Parent", v)
            End Set
        End Property

        Public Property ParentStyleName As String
            Get
                Return StyleName
            End Get
            Set(ByVal v As String)
                StyleName = v
            End Set
        End Property

        ''' <summary>True when the user may drag its size.</summary>
        Public Property Resizable As Boolean
            Get
                Return Axis.Item(m_Index).Resizable
            End Get
            Set(ByVal v As Boolean)
                For Each i In Indexes()
                    Axis.Item(i).Resizable = v
                Next
            End Set
        End Property

        Public Property MergePolicy As MergePolicy
            Get
                Return Axis.Item(m_Index).MergePolicy
            End Get
            Set(ByVal v As MergePolicy)
                For Each i In Indexes()
                    Axis.Item(i).MergePolicy = v
                Next
            End Set
        End Property

        ''' <summary>The header area whose cells hold the labels (column header / row header).</summary>
        Friend MustOverride Function LabelArea() As SheetArea
        Friend MustOverride Function LabelCell(ByVal index As Integer) As Point

        ''' <summary>Text of the header cell of the row or column (its last header row / column).</summary>
        Public Property Label As String
            Get
                Dim la = LabelArea()
                If la Is Nothing Then Return Axis.Item(m_Index).Label
                Dim p = LabelCell(m_Index)
                Return Convert.ToString(la.Data.GetValue(p.Y, p.X))
            End Get
            Set(ByVal v As String)
                Dim la = LabelArea()
                For Each i In Indexes()
                    If la Is Nothing Then
                        Axis.Item(i).Label = v
                    Else
                        Dim p = LabelCell(i)
                        la.Data.SetValue(p.Y, p.X, v)
                    End If
                Next
                Axis.RaiseChanged()
            End Set
        End Property

        Public Property Visible As Boolean
            Get
                Return Axis.GetVisible(m_Index)
            End Get
            Set(ByVal v As Boolean)
                For Each i In Indexes()
                    Axis.SetVisible(i, v)
                Next
            End Set
        End Property

        Protected Property Size As Single
            Get
                Return Axis.GetSizeF(m_Index)
            End Get
            Set(ByVal v As Single)
                For Each i In Indexes()
                    Axis.SetSizeF(i, v)
                Next
            End Set
        End Property
    End Class

    ''' <summary>
    ''' A row (or rows, from Rows(i, j)); index -1 is Rows.Default.
    ''' </summary>
    Public Class Row
        Inherits AxisPart

        Friend Sub New(ByVal area As SheetArea, ByVal index As Integer, ByVal index2 As Integer)
            MyBase.New(area, index, index2)
        End Sub

        Friend Overrides ReadOnly Property Axis As DefaultSheetAxisModel
            Get
                Return Area.RowAxis
            End Get
        End Property

        Friend Overrides Function LayerOf(ByVal index As Integer, ByVal create As Boolean) As StyleInfo
            If index < 0 Then Return Area.Style.RowDefault
            Return Area.Style.DirectStyle(index, -1, create)
        End Function

        Friend Overrides Function LabelArea() As SheetArea
            If Area.Sheet Is Nothing OrElse Area.RowAxis IsNot Area.Sheet.RowAxis OrElse m_Index < 0 Then Return Nothing
            Return Area.Sheet.RowHeaderArea
        End Function

        Friend Overrides Function LabelCell(ByVal index As Integer) As Point
            Return New Point(Math.Max(0, Area.Sheet.HeaderColAxis.Count - 1), index)
        End Function

        ''' <summary>Height in pixels.</summary>
        Public Property Height As Single
            Get
                Return Size
            End Get
            Set(ByVal v As Single)
                Size = v
            End Set
        End Property
    End Class

    ''' <summary>
    ''' A column (or columns, from Columns(i, j)); index -1 is Columns.Default.
    ''' </summary>
    Public Class Column
        Inherits AxisPart

        Friend Sub New(ByVal area As SheetArea, ByVal index As Integer, ByVal index2 As Integer)
            MyBase.New(area, index, index2)
        End Sub

        Friend Overrides ReadOnly Property Axis As DefaultSheetAxisModel
            Get
                Return Area.ColAxis
            End Get
        End Property

        Friend Overrides Function LayerOf(ByVal index As Integer, ByVal create As Boolean) As StyleInfo
            If index < 0 Then Return Area.Style.ColDefault
            Return Area.Style.DirectStyle(-1, index, create)
        End Function

        Friend Overrides Function LabelArea() As SheetArea
            If Area.Sheet Is Nothing OrElse Area.ColAxis IsNot Area.Sheet.ColAxis OrElse m_Index < 0 Then Return Nothing
            Return Area.Sheet.ColumnHeaderArea
        End Function

        Friend Overrides Function LabelCell(ByVal index As Integer) As Point
            Return New Point(index, Math.Max(0, Area.Sheet.HeaderRowAxis.Count - 1))
        End Function

        ''' <summary>Width in pixels.</summary>
        Public Property Width As Single
            Get
                Return Size
            End Get
            Set(ByVal v As Single)
                Size = v
            End Set
        End Property

        Public Property ImeSentenceMode As FarPoint.Win.ImeSentenceMode
    End Class

    ''' <summary>
    ''' A level-1 group of rows or columns that can be collapsed.
    ''' </summary>
    Public Class RangeGroupInfo
        ''' <summary>First row or column of the group.</summary>
        Public Property Start As Integer
        ''' <summary>Last row or column of the group.</summary>
        Public Property [End] As Integer
        ''' <summary>1 when expanded, 0 when collapsed.</summary>
        Public Property State As Integer = 1

        Public Sub New(ByVal start As Integer, ByVal [end] As Integer)
            Me.Start = start
            Me.End = [end]
        End Sub
    End Class

    ''' <summary>
    ''' The rows of a sheet part.
    ''' </summary>
    Public Class Rows
        Friend ReadOnly Area As SheetArea
        Friend ReadOnly Groups As New List(Of RangeGroupInfo)

        Friend Sub New(ByVal area As SheetArea)
            Me.Area = area
        End Sub

        ''' <summary>
        ''' Count is read-only in this stub and only reports Area.RowCount, unlike Spread, where
        ''' Rows.Count can also be set to change the number of rows.
        ''' </summary>
        Public ReadOnly Property Count As Integer
            Get
                Return Area.RowCount
            End Get
        End Property

        ''' <summary>Settings for every row.</summary>
        Public ReadOnly Property [Default] As Row
            Get
                Return New Row(Area, -1, -1)
            End Get
        End Property

        Default Public ReadOnly Property Item(ByVal index As Integer) As Row
            Get
                Return New Row(Area, index, index)
            End Get
        End Property

        Default Public ReadOnly Property Item(ByVal index As Integer, ByVal index2 As Integer) As Row
            Get
                Return New Row(Area, index, index2)
            End Get
        End Property

        Public Function [Get](ByVal index As Integer) As Row
            Return New Row(Area, index, index)
        End Function

        ''' <summary>The row groups of a level (none unless groups were made).</summary>
        Public Function GetRangeGroupInfo(ByVal level As Integer) As RangeGroupInfo()
            If level <> 1 Then Return New RangeGroupInfo() {}
            Return Groups.ToArray()
        End Function

        ''' <summary>Makes rows start..end into a group.</summary>
        Friend Sub Group(ByVal start As Integer, ByVal count As Integer)
            Groups.Add(New RangeGroupInfo(start, start + count - 1))
        End Sub
    End Class

    ''' <summary>
    ''' The columns of a sheet part.
    ''' </summary>
    Public Class Columns
        Friend ReadOnly Area As SheetArea

        Friend Sub New(ByVal area As SheetArea)
            Me.Area = area
        End Sub

        ''' <summary>
        ''' Count is read-only in this stub and only reports Area.ColumnCount, unlike Spread, where
        ''' Columns.Count can also be set to change the number of columns.
        ''' </summary>
        Public ReadOnly Property Count As Integer
            Get
                Return Area.ColumnCount
            End Get
        End Property

        ''' <summary>Settings for every column.</summary>
        Public ReadOnly Property [Default] As Column
            Get
                Return New Column(Area, -1, -1)
            End Get
        End Property

        Default Public ReadOnly Property Item(ByVal index As Integer) As Column
            Get
                Return New Column(Area, index, index)
            End Get
        End Property

        Default Public ReadOnly Property Item(ByVal index As Integer, ByVal index2 As Integer) As Column
            Get
                Return New Column(Area, index, index2)
            End Get
        End Property

        Public Function [Get](ByVal index As Integer) As Column
            Return New Column(Area, index, index)
        End Function
    End Class

    ''' <summary>
    ''' Grid line settings.
    ''' </summary>
    Public Class GridLine
        Public Property Type As GridLineType
        Public Property Color As Color = Color.LightGray
        Public Property HighlightColor As Color = SystemColors.ControlLightLight
        Public Property ShadowColor As Color = SystemColors.ControlDark
        Public Property Width As Integer = 1

        Public Sub New(ByVal type As GridLineType)
            Me.Type = type
        End Sub

        Public Sub New(ByVal type As GridLineType, ByVal color As Color, ByVal highlightColor As Color, ByVal shadowColor As Color)
            Me.Type = type
            Me.Color = color
            Me.HighlightColor = highlightColor
            Me.ShadowColor = shadowColor
        End Sub

        Public Sub New(ByVal type As GridLineType, ByVal color As Color, ByVal highlightColor As Color, ByVal shadowColor As Color, ByVal width As Integer)
            Me.New(type, color, highlightColor, shadowColor)
            Me.Width = width
        End Sub
    End Class

    ''' <summary>
    ''' Common part of the header areas (column header, row header, footer, corner).
    ''' </summary>
    Public MustInherit Class SheetViewHeaderBase
        Friend ReadOnly Area As SheetArea
        Private ReadOnly m_Cells As Cells
        Private ReadOnly m_Rows As Rows
        Private ReadOnly m_Columns As Columns

        Friend Sub New(ByVal area As SheetArea)
            Me.Area = area
            m_Cells = New Cells(area)
            m_Rows = New Rows(area)
            m_Columns = New Columns(area)
        End Sub

        Public ReadOnly Property Cells As Cells
            Get
                Return m_Cells
            End Get
        End Property

        Public ReadOnly Property Rows As Rows
            Get
                Return m_Rows
            End Get
        End Property

        Public ReadOnly Property Columns As Columns
            Get
                Return m_Columns
            End Get
        End Property

        ''' <summary>Style every cell of the part starts from.</summary>
        Public Property DefaultStyle As StyleInfo
            Get
                Return Area.DefaultStyle
            End Get
            Set(ByVal v As StyleInfo)
                Area.DefaultStyle = If(v, New StyleInfo())
                Area.Repaint()
            End Set
        End Property

        Public Property DefaultStyleName As String
            Get
                Return Area.DefaultStyle.Parent
            End Get
            Set(ByVal v As String)
                Area.DefaultStyle.Parent = v
                Area.Repaint()
            End Set
        End Property

        ''' <summary>What a header cell shows when it holds no text.</summary>
        Public Property AutoText As HeaderAutoText
        Public Property HorizontalGridLine As GridLine
        Public Property VerticalGridLine As GridLine

        Private m_Visible As Boolean = True
        Public Property Visible As Boolean
            Get
                Return m_Visible
            End Get
            Set(ByVal v As Boolean)
                m_Visible = v
                Area.Repaint()
            End Set
        End Property

        Public Property RowCount As Integer
            Get
                Return Area.RowAxis.Count
            End Get
            Set(ByVal v As Integer)
                Area.RowAxis.Count = v
            End Set
        End Property

        Public Property ColumnCount As Integer
            Get
                Return Area.ColAxis.Count
            End Get
            Set(ByVal v As Integer)
                Area.ColAxis.Count = v
            End Set
        End Property
    End Class

    ''' <summary>The column header rows above the cells.</summary>
    Public Class ColumnHeader
        Inherits SheetViewHeaderBase

        Friend Sub New(ByVal area As SheetArea)
            MyBase.New(area)
            AutoText = HeaderAutoText.Letters
        End Sub
    End Class

    ''' <summary>The row header columns left of the cells.</summary>
    Public Class RowHeader
        Inherits SheetViewHeaderBase

        Friend Sub New(ByVal area As SheetArea)
            MyBase.New(area)
            AutoText = HeaderAutoText.Numbers
        End Sub
    End Class

    ''' <summary>The footer rows below the cells (hidden unless made visible).</summary>
    Public Class ColumnFooter
        Inherits SheetViewHeaderBase

        Friend Sub New(ByVal area As SheetArea)
            MyBase.New(area)
            AutoText = HeaderAutoText.Blank
            Visible = False
        End Sub
    End Class

    ''' <summary>The corner above the row header and left of the column header.</summary>
    Public Class SheetCorner
        Inherits SheetViewHeaderBase

        Friend Sub New(ByVal area As SheetArea)
            MyBase.New(area)
            AutoText = HeaderAutoText.Blank
        End Sub
    End Class

    ''' <summary>The filter bar (not shown; keeps its style).</summary>
    Public Class FilterBar
        Public Property DefaultStyle As New StyleInfo()
    End Class

End Namespace
