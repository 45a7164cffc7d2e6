' Stand-in for FarPoint Spread: FarPoint.Win.Spread.Model (cell ranges and the per-sheet data, style,
' span, selection and axis models that every way of reaching a cell goes through).

Imports FarPoint.Win.Spread.CellType

Namespace FarPoint.Win.Spread.Model

    ''' <summary>
    ''' A block of cells. Row or Column -1 means every row or every column.
    ''' </summary>
    Public Class CellRange
        Public Property Row As Integer
        Public Property Column As Integer
        Public Property RowCount As Integer
        Public Property ColumnCount As Integer

        Public Sub New(ByVal row As Integer, ByVal column As Integer, ByVal rowCount As Integer, ByVal columnCount As Integer)
            Me.Row = row
            Me.Column = column
            Me.RowCount = rowCount
            Me.ColumnCount = columnCount
        End Sub

        ''' <summary>True when the cell lies inside the range.</summary>
        Friend Function Contains(ByVal row As Integer, ByVal column As Integer) As Boolean
            Dim rowIn As Boolean = (Me.Row = -1) OrElse (row >= Me.Row AndAlso row < Me.Row + RowCount)
            Dim colIn As Boolean = (Me.Column = -1) OrElse (column >= Me.Column AndAlso column < Me.Column + ColumnCount)
            Return rowIn AndAlso colIn
        End Function

        ''' <summary>True when the whole of the other range lies inside this one.</summary>
        Public Function Contains(ByVal range As CellRange) As Boolean
            If range Is Nothing Then Return False
            Dim rowIn As Boolean = (Row = -1) OrElse (range.Row >= Row AndAlso range.Row + range.RowCount <= Row + RowCount AndAlso range.Row <> -1)
            Dim colIn As Boolean = (Column = -1) OrElse (range.Column >= Column AndAlso range.Column + range.ColumnCount <= Column + ColumnCount AndAlso range.Column <> -1)
            Return rowIn AndAlso colIn
        End Function

        Friend Function Intersects(ByVal row As Integer, ByVal column As Integer, ByVal rowCount As Integer, ByVal columnCount As Integer) As Boolean
            Dim rowHit As Boolean = Me.Row = -1 OrElse row = -1 OrElse (row < Me.Row + Me.RowCount AndAlso Me.Row < row + rowCount)
            Dim colHit As Boolean = Me.Column = -1 OrElse column = -1 OrElse (column < Me.Column + Me.ColumnCount AndAlso Me.Column < column + columnCount)
            Return rowHit AndAlso colHit
        End Function

        Public Overrides Function Equals(ByVal obj As Object) As Boolean
            Dim o As CellRange = TryCast(obj, CellRange)
            If o Is Nothing Then Return False
            Return o.Row = Row AndAlso o.Column = Column AndAlso o.RowCount = RowCount AndAlso o.ColumnCount = ColumnCount
        End Function

        Public Overrides Function GetHashCode() As Integer
            Return Row Xor (Column << 8) Xor (RowCount << 16) Xor (ColumnCount << 24)
        End Function

        Public Shared Operator =(ByVal a As CellRange, ByVal b As CellRange) As Boolean
            If a Is Nothing Then Return b Is Nothing
            Return a.Equals(b)
        End Operator

        Public Shared Operator <>(ByVal a As CellRange, ByVal b As CellRange) As Boolean
            Return Not (a = b)
        End Operator

        Public Overrides Function ToString() As String
            Return String.Format("CellRange({0},{1},{2},{3})", Row, Column, RowCount, ColumnCount)
        End Function
    End Class

    ''' <summary>
    ''' Sparse table of per-cell items that shifts with row inserts and removals.
    ''' </summary>
    Friend Class SparseTable(Of T As Class)
        Private ReadOnly m_Rows As New List(Of Dictionary(Of Integer, T))

        Public Function GetItem(ByVal r As Integer, ByVal c As Integer) As T
            If r < 0 OrElse r >= m_Rows.Count Then Return Nothing
            Dim d = m_Rows(r)
            If d Is Nothing Then Return Nothing
            Dim v As T = Nothing
            d.TryGetValue(c, v)
            Return v
        End Function

        Public Sub SetItem(ByVal r As Integer, ByVal c As Integer, ByVal v As T)
            If r < 0 OrElse c < 0 Then Return
            If v Is Nothing Then
                If r < m_Rows.Count AndAlso m_Rows(r) IsNot Nothing Then m_Rows(r).Remove(c)
                Return
            End If
            While m_Rows.Count <= r
                m_Rows.Add(Nothing)
            End While
            If m_Rows(r) Is Nothing Then m_Rows(r) = New Dictionary(Of Integer, T)
            m_Rows(r)(c) = v
        End Sub

        Public Sub InsertRows(ByVal r As Integer, ByVal n As Integer)
            If r >= m_Rows.Count Then Return
            For i As Integer = 1 To n
                m_Rows.Insert(r, Nothing)
            Next
        End Sub

        Public Sub RemoveRows(ByVal r As Integer, ByVal n As Integer)
            If r >= m_Rows.Count Then Return
            m_Rows.RemoveRange(r, Math.Min(n, m_Rows.Count - r))
        End Sub

        Public Sub TruncateRows(ByVal n As Integer)
            If n < m_Rows.Count Then m_Rows.RemoveRange(n, m_Rows.Count - n)
        End Sub

        Public Sub InsertColumns(ByVal c As Integer, ByVal n As Integer)
            For Each d In m_Rows
                If d Is Nothing Then Continue For
                Dim keys = d.Keys.Where(Function(k) k >= c).OrderByDescending(Function(k) k).ToList()
                For Each k In keys
                    d(k + n) = d(k)
                    d.Remove(k)
                Next
            Next
        End Sub

        Public Sub RemoveColumns(ByVal c As Integer, ByVal n As Integer)
            For Each d In m_Rows
                If d Is Nothing Then Continue For
                Dim keys = d.Keys.Where(Function(k) k >= c).OrderBy(Function(k) k).ToList()
                For Each k In keys
                    If k >= c + n Then d(k - n) = d(k)
                    d.Remove(k)
                Next
            Next
        End Sub

        Public Sub TruncateColumns(ByVal n As Integer)
            For Each d In m_Rows
                If d Is Nothing Then Continue For
                For Each k In d.Keys.Where(Function(x) x >= n).ToList()
                    d.Remove(k)
                Next
            Next
        End Sub

        Public Sub Clear()
            m_Rows.Clear()
        End Sub
    End Class

    ''' <summary>Receives row/column inserts, removals and count changes of an axis.</summary>
    Friend Interface IAxisListener
        Sub AxisChanged(ByVal axis As DefaultSheetAxisModel, ByVal kind As AxisChange, ByVal index As Integer, ByVal count As Integer)
    End Interface

    Friend Enum AxisChange
        Inserted
        Removed
        Truncated
    End Enum

    ''' <summary>Size, visibility and label of one row or column.</summary>
    Friend Class AxisItem
        Public Size As Single = -1
        Public Visible As Boolean = True
        Public Resizable As Boolean = True
        Public Label As String
        Public MergePolicy As MergePolicy = MergePolicy.None
        Public Tag As Object
    End Class

    ''' <summary>
    ''' The rows or the columns of a sheet: how many, their sizes and which are shown.
    ''' </summary>
    Public Class DefaultSheetAxisModel
        Private ReadOnly m_Items As New List(Of AxisItem)
        Private m_Count As Integer
        Friend ReadOnly Listeners As New List(Of IAxisListener)
        Friend ReadOnly DefaultItem As New AxisItem()
        Friend DefaultSize As Single
        Friend Changed As Action

        Friend Sub New(ByVal count As Integer, ByVal defaultSize As Single)
            m_Count = count
            Me.DefaultSize = defaultSize
        End Sub

        ''' <summary>Number of rows or columns.</summary>
        Public Property Count As Integer
            Get
                Return m_Count
            End Get
            Set(ByVal value As Integer)
                If value < 0 Then value = 0
                If value = m_Count Then Return
                Dim old As Integer = m_Count
                m_Count = value
                If value < old Then
                    If m_Items.Count > value Then m_Items.RemoveRange(value, m_Items.Count - value)
                    For Each l In Listeners.ToArray()
                        l.AxisChanged(Me, AxisChange.Truncated, value, old - value)
                    Next
                End If
                RaiseChanged()
            End Set
        End Property

        Friend Function Item(ByVal index As Integer) As AxisItem
            If index < 0 Then Return DefaultItem
            While m_Items.Count <= index
                m_Items.Add(Nothing)
            End While
            If m_Items(index) Is Nothing Then m_Items(index) = New AxisItem()
            Return m_Items(index)
        End Function

        Friend Function PeekItem(ByVal index As Integer) As AxisItem
            If index < 0 OrElse index >= m_Items.Count Then Return Nothing
            Return m_Items(index)
        End Function

        ''' <summary>Size of the row or column in pixels (0 when hidden).</summary>
        Public Function GetSize(ByVal index As Integer) As Integer
            Return CInt(Math.Round(GetSizeF(index)))
        End Function

        Friend Function GetSizeF(ByVal index As Integer) As Single
            Dim it = PeekItem(index)
            If it IsNot Nothing AndAlso it.Size >= 0 Then Return it.Size
            If DefaultItem.Size >= 0 Then Return DefaultItem.Size
            Return DefaultSize
        End Function

        Public Sub SetSize(ByVal index As Integer, ByVal size As Integer)
            SetSizeF(index, size)
        End Sub

        Friend Sub SetSizeF(ByVal index As Integer, ByVal size As Single)
            Item(index).Size = Math.Max(0, size)
            RaiseChanged()
        End Sub

        ''' <summary>True when the row or column is shown.</summary>
        Public Function GetVisible(ByVal index As Integer) As Boolean
            Dim it = PeekItem(index)
            If it IsNot Nothing Then Return it.Visible
            Return DefaultItem.Visible
        End Function

        Public Sub SetVisible(ByVal index As Integer, ByVal visible As Boolean)
            Item(index).Visible = visible
            RaiseChanged()
        End Sub

        ''' <summary>Pixels the row or column takes on screen.</summary>
        Friend Function GetShownSize(ByVal index As Integer) As Integer
            If Not GetVisible(index) Then Return 0
            Return GetSize(index)
        End Function

        Friend Sub Insert(ByVal index As Integer, ByVal n As Integer)
            If n <= 0 Then Return
            m_Count += n
            If index < m_Items.Count Then
                For i As Integer = 1 To n
                    m_Items.Insert(index, Nothing)
                Next
            End If
            For Each l In Listeners.ToArray()
                l.AxisChanged(Me, AxisChange.Inserted, index, n)
            Next
            RaiseChanged()
        End Sub

        Friend Sub Remove(ByVal index As Integer, ByVal n As Integer)
            If index < 0 OrElse index >= m_Count OrElse n <= 0 Then Return
            n = Math.Min(n, m_Count - index)
            m_Count -= n
            If index < m_Items.Count Then m_Items.RemoveRange(index, Math.Min(n, m_Items.Count - index))
            For Each l In Listeners.ToArray()
                l.AxisChanged(Me, AxisChange.Removed, index, n)
            Next
            RaiseChanged()
        End Sub

        Friend Sub RaiseChanged()
            If Changed IsNot Nothing Then Changed.Invoke()
        End Sub
    End Class

    ''' <summary>Value, tag and note of one cell.</summary>
    Friend Class CellData
        Public Value As Object
        Public Tag As Object
        Public Note As String
    End Class

    ''' <summary>
    ''' One block of cells of a sheet (data area, column header, row header, corner or footer):
    ''' its axes and its data, style and span models.
    ''' </summary>
    Friend Class SheetArea
        Public ReadOnly Sheet As SheetView
        Public ReadOnly RowAxis As DefaultSheetAxisModel
        Public ReadOnly ColAxis As DefaultSheetAxisModel
        Public ReadOnly Data As DefaultSheetDataModel
        Public ReadOnly Style As DefaultSheetStyleModel
        Public ReadOnly Span As DefaultSheetSpanModel
        Public DefaultStyle As New StyleInfo()
        Public ReadOnly BuiltInStyle As String
        Public ReadOnly IsDataArea As Boolean

        Public Sub New(ByVal sheet As SheetView, ByVal rowAxis As DefaultSheetAxisModel, ByVal colAxis As DefaultSheetAxisModel, ByVal builtInStyle As String, ByVal isDataArea As Boolean)
            Me.Sheet = sheet
            Me.RowAxis = rowAxis
            Me.ColAxis = colAxis
            Me.BuiltInStyle = builtInStyle
            Me.IsDataArea = isDataArea
            Data = New DefaultSheetDataModel(Me)
            Style = New DefaultSheetStyleModel(Me)
            Span = New DefaultSheetSpanModel(Me)
        End Sub

        Public ReadOnly Property RowCount As Integer
            Get
                Return RowAxis.Count
            End Get
        End Property

        Public ReadOnly Property ColumnCount As Integer
            Get
                Return ColAxis.Count
            End Get
        End Property

        ''' <summary>Called after a value changed: repaint, and on the data area raise CellChanged.</summary>
        Public Sub ValueChanged(ByVal r As Integer, ByVal c As Integer)
            If Sheet IsNot Nothing Then Sheet.OnAreaValueChanged(Me, r, c)
        End Sub

        Public Sub Repaint()
            If Sheet IsNot Nothing Then Sheet.Repaint()
        End Sub

        Public Function NamedStyles() As NamedStyleCollection
            If Sheet Is Nothing OrElse Sheet.FpSpread Is Nothing Then Return Nothing
            Return Sheet.FpSpread.NamedStyles
        End Function
    End Class

    ''' <summary>
    ''' The values, tags and notes of a sheet's cells. Cells(r, c).Value, SheetView.GetValue and this
    ''' model all read and write the same store.
    ''' </summary>
    Public Class DefaultSheetDataModel
        Implements IAxisListener

        Friend ReadOnly Area As SheetArea
        Private ReadOnly m_Cells As New SparseTable(Of CellData)

        Friend Sub New(ByVal area As SheetArea)
            Me.Area = area
            area.RowAxis.Listeners.Add(Me)
            area.ColAxis.Listeners.Add(Me)
        End Sub

        Private Sub AxisChanged(ByVal axis As DefaultSheetAxisModel, ByVal kind As AxisChange, ByVal index As Integer, ByVal count As Integer) Implements IAxisListener.AxisChanged
            Dim isRow As Boolean = axis Is Area.RowAxis
            Select Case kind
                Case AxisChange.Inserted
                    If isRow Then m_Cells.InsertRows(index, count) Else m_Cells.InsertColumns(index, count)
                Case AxisChange.Removed
                    If isRow Then m_Cells.RemoveRows(index, count) Else m_Cells.RemoveColumns(index, count)
                Case AxisChange.Truncated
                    If isRow Then m_Cells.TruncateRows(index) Else m_Cells.TruncateColumns(index)
            End Select
        End Sub

        ''' <summary>Number of rows; setting it grows or shrinks the sheet.</summary>
        Public Property RowCount As Integer
            Get
                Return Area.RowAxis.Count
            End Get
            Set(ByVal value As Integer)
                Area.RowAxis.Count = value
            End Set
        End Property

        ''' <summary>Number of columns; setting it grows or shrinks the sheet.</summary>
        Public Property ColumnCount As Integer
            Get
                Return Area.ColAxis.Count
            End Get
            Set(ByVal value As Integer)
                Area.ColAxis.Count = value
            End Set
        End Property

        Private Function Data(ByVal r As Integer, ByVal c As Integer, ByVal create As Boolean) As CellData
            Dim d = m_Cells.GetItem(r, c)
            If d Is Nothing AndAlso create Then
                d = New CellData()
                m_Cells.SetItem(r, c, d)
            End If
            Return d
        End Function

        Private Function InRange(ByVal r As Integer, ByVal c As Integer) As Boolean
            Return r >= 0 AndAlso c >= 0 AndAlso r < RowCount AndAlso c < ColumnCount
        End Function

        Public Function GetValue(ByVal row As Integer, ByVal column As Integer) As Object
            Dim d = Data(row, column, False)
            If d Is Nothing Then Return Nothing
            Return d.Value
        End Function

        ''' <summary>
        ''' This stub reports a new value only through Area.ValueChanged and raises no Changed
        ''' event, unlike Spread's DefaultSheetDataModel, which notifies its listeners of cell
        ''' updates through its Changed event.
        ''' </summary>
        Public Sub SetValue(ByVal row As Integer, ByVal column As Integer, ByVal value As Object)
            If Not InRange(row, column) Then Return
            If TypeOf value Is DBNull Then value = Nothing
            Data(row, column, True).Value = value
            Area.ValueChanged(row, column)
        End Sub

        Friend Function GetTag(ByVal row As Integer, ByVal column As Integer) As Object
            Dim d = Data(row, column, False)
            If d Is Nothing Then Return Nothing
            Return d.Tag
        End Function

        Public Sub SetTag(ByVal row As Integer, ByVal column As Integer, ByVal value As Object)
            If Not InRange(row, column) Then Return
            Data(row, column, True).Tag = value
        End Sub

        Friend Function GetNote(ByVal row As Integer, ByVal column As Integer) As String
            Dim d = Data(row, column, False)
            If d Is Nothing Then Return Nothing
            Return d.Note
        End Function

        Public Sub SetNote(ByVal row As Integer, ByVal column As Integer, ByVal value As String)
            If Not InRange(row, column) Then Return
            Data(row, column, True).Note = value
            Area.Repaint()
        End Sub

        ''' <summary>Clears the values, tags and notes of a block.</summary>
        Public Sub Clear(ByVal row As Integer, ByVal column As Integer, ByVal rowCount As Integer, ByVal columnCount As Integer)
            For r As Integer = Math.Max(0, row) To Math.Min(Me.RowCount, row + rowCount) - 1
                For c As Integer = Math.Max(0, column) To Math.Min(Me.ColumnCount, column + columnCount) - 1
                    If m_Cells.GetItem(r, c) IsNot Nothing Then
                        m_Cells.SetItem(r, c, Nothing)
                        Area.ValueChanged(r, c)
                    End If
                Next
            Next
        End Sub

        ''' <summary>Copies a block of values, tags and notes to another place.</summary>
        Public Sub Copy(ByVal fromRow As Integer, ByVal fromColumn As Integer, ByVal toRow As Integer, ByVal toColumn As Integer, ByVal rowCount As Integer, ByVal columnCount As Integer)
            CopyBlock(fromRow, fromColumn, toRow, toColumn, rowCount, columnCount, False)
        End Sub

        ''' <summary>Moves a block of values, tags and notes to another place.</summary>
        Friend Sub Move(ByVal fromRow As Integer, ByVal fromColumn As Integer, ByVal toRow As Integer, ByVal toColumn As Integer, ByVal rowCount As Integer, ByVal columnCount As Integer)
            CopyBlock(fromRow, fromColumn, toRow, toColumn, rowCount, columnCount, True)
        End Sub

        Private Sub CopyBlock(ByVal fromRow As Integer, ByVal fromColumn As Integer, ByVal toRow As Integer, ByVal toColumn As Integer, ByVal rowCount As Integer, ByVal columnCount As Integer, ByVal move As Boolean)
            If rowCount <= 0 OrElse columnCount <= 0 Then Return
            Dim snap(rowCount - 1, columnCount - 1) As CellData
            For r As Integer = 0 To rowCount - 1
                For c As Integer = 0 To columnCount - 1
                    Dim d = m_Cells.GetItem(fromRow + r, fromColumn + c)
                    If d IsNot Nothing Then snap(r, c) = New CellData With {.Value = d.Value, .Tag = d.Tag, .Note = d.Note}
                Next
            Next
            If move Then Clear(fromRow, fromColumn, rowCount, columnCount)
            For r As Integer = 0 To rowCount - 1
                For c As Integer = 0 To columnCount - 1
                    If Not InRange(toRow + r, toColumn + c) Then Continue For
                    m_Cells.SetItem(toRow + r, toColumn + c, snap(r, c))
                    Area.ValueChanged(toRow + r, toColumn + c)
                Next
            Next
        End Sub

        ''' <summary>Removes one row; the rows below move up.</summary>
        Public Sub RemoveRow(ByVal row As Integer)
            RemoveRows(row, 1)
        End Sub

        ''' <summary>Removes rows; the rows below move up.</summary>
        Public Sub RemoveRows(ByVal row As Integer, ByVal count As Integer)
            Area.RowAxis.Remove(row, count)
        End Sub

        ''' <summary>Inserts empty rows.</summary>
        Friend Sub AddRows(ByVal row As Integer, ByVal count As Integer)
            Area.RowAxis.Insert(row, count)
        End Sub
    End Class

    ''' <summary>
    ''' The styles of a sheet in layers: cell, row, column and default (-1 stands for "every").
    ''' </summary>
    Public Class DefaultSheetStyleModel
        Implements IAxisListener

        Friend ReadOnly Area As SheetArea
        Private ReadOnly m_Cells As New SparseTable(Of StyleInfo)
        Private m_Rows As New Dictionary(Of Integer, StyleInfo)
        Private m_Cols As New Dictionary(Of Integer, StyleInfo)
        Friend ReadOnly RowDefault As New StyleInfo()
        Friend ReadOnly ColDefault As New StyleInfo()

        Friend Sub New(ByVal area As SheetArea)
            Me.Area = area
            area.RowAxis.Listeners.Add(Me)
            area.ColAxis.Listeners.Add(Me)
        End Sub

        Private Sub AxisChanged(ByVal axis As DefaultSheetAxisModel, ByVal kind As AxisChange, ByVal index As Integer, ByVal count As Integer) Implements IAxisListener.AxisChanged
            Dim isRow As Boolean = axis Is Area.RowAxis
            Select Case kind
                Case AxisChange.Inserted
                    If isRow Then m_Cells.InsertRows(index, count) Else m_Cells.InsertColumns(index, count)
                Case AxisChange.Removed
                    If isRow Then m_Cells.RemoveRows(index, count) Else m_Cells.RemoveColumns(index, count)
                Case AxisChange.Truncated
                    If isRow Then m_Cells.TruncateRows(index) Else m_Cells.TruncateColumns(index)
            End Select
            If isRow Then m_Rows = Shift(m_Rows, kind, index, count) Else m_Cols = Shift(m_Cols, kind, index, count)
        End Sub

        Private Shared Function Shift(ByVal d As Dictionary(Of Integer, StyleInfo), ByVal kind As AxisChange, ByVal index As Integer, ByVal count As Integer) As Dictionary(Of Integer, StyleInfo)
            Dim n As New Dictionary(Of Integer, StyleInfo)
            For Each kv In d
                Dim k As Integer = kv.Key
                Select Case kind
                    Case AxisChange.Inserted
                        If k >= index Then k += count
                    Case AxisChange.Removed
                        If k >= index AndAlso k < index + count Then Continue For
                        If k >= index + count Then k -= count
                    Case AxisChange.Truncated
                        If k >= index Then Continue For
                End Select
                n(k) = kv.Value
            Next
            Return n
        End Function

        Public ReadOnly Property RowCount As Integer
            Get
                Return Area.RowCount
            End Get
        End Property

        Friend ReadOnly Property ColumnCount As Integer
            Get
                Return Area.ColumnCount
            End Get
        End Property

        ''' <summary>The style object kept for a cell, row (column -1), column (row -1) or the sheet (-1, -1).</summary>
        Friend Function DirectStyle(ByVal row As Integer, ByVal column As Integer, ByVal create As Boolean) As StyleInfo
            Dim si As StyleInfo = Nothing
            If row < 0 AndAlso column < 0 Then
                Return Area.DefaultStyle
            ElseIf row < 0 Then
                If Not m_Cols.TryGetValue(column, si) AndAlso create Then
                    si = New StyleInfo()
                    m_Cols(column) = si
                End If
            ElseIf column < 0 Then
                If Not m_Rows.TryGetValue(row, si) AndAlso create Then
                    si = New StyleInfo()
                    m_Rows(row) = si
                End If
            Else
                si = m_Cells.GetItem(row, column)
                If si Is Nothing AndAlso create Then
                    si = New StyleInfo()
                    m_Cells.SetItem(row, column, si)
                End If
            End If
            Return si
        End Function

        ''' <summary>
        ''' A copy of the settings given directly on that cell, row, column or sheet, with what its
        ''' named style (StyleName) gives.
        ''' </summary>
        Public Function GetDirectInfo(ByVal row As Integer, ByVal column As Integer, ByVal info As StyleInfo) As StyleInfo
            Dim result As StyleInfo = If(info, New StyleInfo())
            result.m_Set.Clear()
            Dim si = DirectStyle(row, column, False)
            If si IsNot Nothing Then
                result.CopyFrom(si)
                AddNamed(result, si.Parent, 0)
            End If
            Return result
        End Function

        ''' <summary>Replaces the settings given directly on that cell, row, column or sheet.</summary>
        Public Sub SetDirectInfo(ByVal row As Integer, ByVal column As Integer, ByVal info As StyleInfo)
            Dim si = DirectStyle(row, column, True)
            si.m_Set.Clear()
            If info IsNot Nothing Then si.CopyFrom(info)
            Area.Repaint()
        End Sub

        ''' <summary>Makes that cell, row or column take its settings from a named style.</summary>
        Public Sub SetDirectName(ByVal row As Integer, ByVal column As Integer, ByVal name As String)
            Dim si = DirectStyle(row, column, True)
            si.m_Set.Clear()
            si.Parent = name
            Area.Repaint()
        End Sub

        Friend Function GetDirectName(ByVal row As Integer, ByVal column As Integer) As String
            Dim si = DirectStyle(row, column, False)
            If si Is Nothing Then Return Nothing
            Return si.Parent
        End Function

        ''' <summary>The settings that apply to the cell: cell, row, column, defaults and named styles merged.</summary>
        Public Function GetCompositeInfo(ByVal row As Integer, ByVal column As Integer) As StyleInfo
            Return GetCompositeInfo(row, column, -1, Nothing)
        End Function

        ''' <summary>The settings that apply to the cell: cell, row, column, defaults and named styles merged.</summary>
        Public Function GetCompositeInfo(ByVal row As Integer, ByVal column As Integer, ByVal viewport As Integer, ByVal info As StyleInfo) As StyleInfo
            Dim result As StyleInfo = If(info, New StyleInfo())
            result.m_Set.Clear()
            If row >= 0 AndAlso column >= 0 Then AddLayer(result, m_Cells.GetItem(row, column))
            If row >= 0 Then AddLayer(result, DirectStyle(row, -1, False))
            If column >= 0 Then AddLayer(result, DirectStyle(-1, column, False))
            AddLayer(result, RowDefault)
            AddLayer(result, ColDefault)
            AddLayer(result, Area.DefaultStyle)
            AddNamed(result, Area.BuiltInStyle, 0)
            ' what no layer gives
            If Not result.IsSet("Font") Then
                result.Font = If(Area.Sheet IsNot Nothing AndAlso Area.Sheet.FpSpread IsNot Nothing, Area.Sheet.FpSpread.Font, Control.DefaultFont)
            End If
            If Not result.IsSet("CellType") Then result.CellType = GeneralCellType.Shared
            Return result
        End Function

        Private Sub AddLayer(ByVal result As StyleInfo, ByVal layer As StyleInfo)
            If layer Is Nothing Then Return
            result.Underlay(layer)
            AddNamed(result, layer.Parent, 0)
        End Sub

        Private Sub AddNamed(ByVal result As StyleInfo, ByVal name As String, ByVal depth As Integer)
            If String.IsNullOrEmpty(name) OrElse depth > 8 Then Return
            Dim nsc = Area.NamedStyles()
            Dim ns As NamedStyle = If(nsc IsNot Nothing, nsc.Find(name), Nothing)
            If ns Is Nothing Then Return
            result.Underlay(ns)
            If Not String.Equals(ns.Parent, name, StringComparison.OrdinalIgnoreCase) Then AddNamed(result, ns.Parent, depth + 1)
        End Sub

        ''' <summary>Copies the cell styles of a block to another place.</summary>
        Public Sub Copy(ByVal fromRow As Integer, ByVal fromColumn As Integer, ByVal toRow As Integer, ByVal toColumn As Integer, ByVal rowCount As Integer, ByVal columnCount As Integer)
            If rowCount <= 0 OrElse columnCount <= 0 Then Return
            Dim snap(rowCount - 1, columnCount - 1) As StyleInfo
            For r As Integer = 0 To rowCount - 1
                For c As Integer = 0 To columnCount - 1
                    Dim si = m_Cells.GetItem(fromRow + r, fromColumn + c)
                    If si IsNot Nothing Then snap(r, c) = DirectCast(si.Clone(), StyleInfo)
                Next
            Next
            For r As Integer = 0 To rowCount - 1
                For c As Integer = 0 To columnCount - 1
                    If toRow + r < 0 OrElse toColumn + c < 0 OrElse toRow + r >= Me.RowCount OrElse toColumn + c >= Me.ColumnCount Then Continue For
                    m_Cells.SetItem(toRow + r, toColumn + c, snap(r, c))
                Next
            Next
            Area.Repaint()
        End Sub

        ''' <summary>Drops the cell styles of a block.</summary>
        Friend Sub ClearCells(ByVal row As Integer, ByVal column As Integer, ByVal rowCount As Integer, ByVal columnCount As Integer)
            For r As Integer = Math.Max(0, row) To Math.Min(Me.RowCount, row + rowCount) - 1
                For c As Integer = Math.Max(0, column) To Math.Min(Me.ColumnCount, column + columnCount) - 1
                    m_Cells.SetItem(r, c, Nothing)
                Next
            Next
            Area.Repaint()
        End Sub

        Friend Sub Reset()
            m_Cells.Clear()
            m_Rows.Clear()
            m_Cols.Clear()
            RowDefault.m_Set.Clear()
            ColDefault.m_Set.Clear()
        End Sub
    End Class

    ''' <summary>
    ''' The merged (spanned) blocks of a sheet.
    ''' </summary>
    Public Class DefaultSheetSpanModel
        Implements IAxisListener, IEnumerable(Of CellRange)

        Friend ReadOnly Area As SheetArea
        Friend ReadOnly Spans As New List(Of CellRange)

        Friend Sub New(ByVal area As SheetArea)
            Me.Area = area
            area.RowAxis.Listeners.Add(Me)
            area.ColAxis.Listeners.Add(Me)
        End Sub

        Private Sub AxisChanged(ByVal axis As DefaultSheetAxisModel, ByVal kind As AxisChange, ByVal index As Integer, ByVal count As Integer) Implements IAxisListener.AxisChanged
            Dim isRow As Boolean = axis Is Area.RowAxis
            For Each s In Spans.ToArray()
                Dim start As Integer = If(isRow, s.Row, s.Column)
                Dim len As Integer = If(isRow, s.RowCount, s.ColumnCount)
                Select Case kind
                    Case AxisChange.Inserted
                        If start >= index Then
                            start += count
                        ElseIf start + len > index Then
                            len += count
                        End If
                    Case AxisChange.Removed
                        If start >= index + count Then
                            start -= count
                        ElseIf start >= index Then
                            Spans.Remove(s)
                            Continue For
                        ElseIf start + len > index Then
                            len -= Math.Min(count, start + len - index)
                        End If
                    Case AxisChange.Truncated
                        If start >= index Then
                            Spans.Remove(s)
                            Continue For
                        End If
                        If start + len > index Then len = index - start
                End Select
                If isRow Then
                    s.Row = start : s.RowCount = len
                Else
                    s.Column = start : s.ColumnCount = len
                End If
            Next
        End Sub

        ''' <summary>The spans (a copy, so spans may be cleared while looping).</summary>
        Public Function GetEnumerator() As IEnumerator(Of CellRange) Implements IEnumerable(Of CellRange).GetEnumerator
            Return Spans.Select(Function(s) New CellRange(s.Row, s.Column, s.RowCount, s.ColumnCount)).ToList().GetEnumerator()
        End Function

        Private Function GetEnumerator1() As IEnumerator Implements IEnumerable.GetEnumerator
            Return GetEnumerator()
        End Function

        ''' <summary>Merges a block into one cell shown by its top-left cell.</summary>
        Public Sub Add(ByVal row As Integer, ByVal column As Integer, ByVal rowCount As Integer, ByVal columnCount As Integer)
            Spans.RemoveAll(Function(s) s.Intersects(row, column, rowCount, columnCount))
            If rowCount > 1 OrElse columnCount > 1 Then Spans.Add(New CellRange(row, column, rowCount, columnCount))
            Area.Repaint()
        End Sub

        ''' <summary>Removes the spans that lie in the block.</summary>
        Public Sub Clear(ByVal row As Integer, ByVal column As Integer, ByVal rowCount As Integer, ByVal columnCount As Integer)
            Spans.RemoveAll(Function(s) s.Intersects(row, column, rowCount, columnCount))
            Area.Repaint()
        End Sub

        Friend Sub Clear()
            Spans.Clear()
            Area.Repaint()
        End Sub

        ''' <summary>The span holding the cell, or Nothing.</summary>
        Public Function Find(ByVal row As Integer, ByVal column As Integer) As CellRange
            For Each s In Spans
                If s.Contains(row, column) Then Return New CellRange(s.Row, s.Column, s.RowCount, s.ColumnCount)
            Next
            Return Nothing
        End Function

        Friend Function FindAnchor(ByVal row As Integer, ByVal column As Integer) As CellRange
            For Each s In Spans
                If s.Row = row AndAlso s.Column = column Then Return s
            Next
            Return Nothing
        End Function

        ''' <summary>Copies the spans that start in the columns to columns starting at toColumn.</summary>
        Public Sub CopyColumns(ByVal fromColumn As Integer, ByVal toColumn As Integer, ByVal count As Integer)
            Dim found = Spans.Where(Function(s) s.Column >= fromColumn AndAlso s.Column < fromColumn + count).ToList()
            For Each s In found
                Add(s.Row, s.Column - fromColumn + toColumn, s.RowCount, s.ColumnCount)
            Next
        End Sub

        ''' <summary>Copies the spans that start in the rows to rows starting at toRow.</summary>
        Friend Sub CopyRows(ByVal fromRow As Integer, ByVal toRow As Integer, ByVal count As Integer)
            Dim found = Spans.Where(Function(s) s.Row >= fromRow AndAlso s.Row < fromRow + count).ToList()
            For Each s In found
                Add(s.Row - fromRow + toRow, s.Column, s.RowCount, s.ColumnCount)
            Next
        End Sub
    End Class

    ''' <summary>
    ''' The selected blocks of a sheet, with the anchor (where the selection began) and lead cell.
    ''' </summary>
    Public Class DefaultSheetSelectionModel
        Friend ReadOnly Ranges As New List(Of CellRange)
        Friend Owner As SheetView

        Public Property AnchorRow As Integer = -1
        Friend Property AnchorColumn As Integer = -1
        Public Property LeadRow As Integer = -1
        Friend Property LeadColumn As Integer = -1

        Friend Sub New(ByVal owner As SheetView)
            Me.Owner = owner
        End Sub

        ''' <summary>Makes the block the only selection.</summary>
        Public Sub SetSelection(ByVal row As Integer, ByVal column As Integer, ByVal rowCount As Integer, ByVal columnCount As Integer)
            Ranges.Clear()
            AddSelection(row, column, rowCount, columnCount)
        End Sub

        ''' <summary>Adds the block to the selection.</summary>
        Friend Sub AddSelection(ByVal row As Integer, ByVal column As Integer, ByVal rowCount As Integer, ByVal columnCount As Integer)
            Ranges.Add(New CellRange(row, column, rowCount, columnCount))
            AnchorRow = row
            AnchorColumn = column
            LeadRow = If(row < 0, -1, row + Math.Max(1, rowCount) - 1)
            LeadColumn = If(column < 0, -1, column + Math.Max(1, columnCount) - 1)
            If Owner IsNot Nothing Then Owner.Repaint()
        End Sub

        Friend Sub ClearSelection()
            Ranges.Clear()
            AnchorRow = -1 : AnchorColumn = -1 : LeadRow = -1 : LeadColumn = -1
            If Owner IsNot Nothing Then Owner.Repaint()
        End Sub

        Friend Function IsSelected(ByVal row As Integer, ByVal column As Integer) As Boolean
            For Each r In Ranges
                If r.Contains(row, column) Then Return True
            Next
            Return False
        End Function
    End Class

End Namespace
