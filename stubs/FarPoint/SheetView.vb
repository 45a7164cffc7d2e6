' Stand-in for FarPoint Spread: SheetView (one sheet: its cells, headers, models, selection and active cell)
' and SheetViewCollection.

Imports System.ComponentModel
Imports System.Text
Imports FarPoint.Win.Spread.CellType
Imports FarPoint.Win.Spread.Model

Namespace FarPoint.Win.Spread

    ''' <summary>
    ''' One sheet of an FpSpread.
    ''' </summary>
    Public Class SheetView
        Implements ISupportInitialize

        ''' <summary>Raised whenever a cell value of the data area changes, by the user or by code.</summary>
        Public Event CellChanged(ByVal sender As Object, ByVal e As SheetViewEventArgs)

        Friend m_Owner As FpSpread

        ' axes shared by the parts of the sheet
        Friend RowAxis As DefaultSheetAxisModel
        Friend ColAxis As DefaultSheetAxisModel
        Friend HeaderRowAxis As DefaultSheetAxisModel
        Friend HeaderColAxis As DefaultSheetAxisModel
        Friend FooterRowAxis As DefaultSheetAxisModel

        Friend DataArea As SheetArea
        Friend ColumnHeaderArea As SheetArea
        Friend RowHeaderArea As SheetArea
        Friend CornerArea As SheetArea
        Friend FooterArea As SheetArea

        Private m_Cells As Cells
        Private m_Rows As Rows
        Private m_Columns As Columns
        Private m_ColumnHeader As ColumnHeader
        Private m_RowHeader As RowHeader
        Private m_ColumnFooter As ColumnFooter
        Private m_SheetCorner As SheetCorner
        Private m_Models As DocumentModels

        Friend ReadOnly Borders As New List(Of Tuple(Of CellRange, FarPoint.Win.IBorder, Boolean))
        ' first scrolled (non-frozen) row and column shown
        Friend ViewTopRow As Integer
        Friend ViewLeftColumn As Integer
        Private m_ActiveRow As Integer
        Private m_ActiveColumn As Integer
        Private m_InitCount As Integer

        Public Sub New()
            Reset()
        End Sub

        ''' <summary>Puts the sheet back to an empty default sheet.</summary>
        Public Sub Reset()
            RowAxis = New DefaultSheetAxisModel(500, 20)
            ColAxis = New DefaultSheetAxisModel(26, 60)
            HeaderRowAxis = New DefaultSheetAxisModel(1, 20)
            HeaderColAxis = New DefaultSheetAxisModel(1, 35)
            FooterRowAxis = New DefaultSheetAxisModel(1, 20)
            For Each a In {RowAxis, ColAxis, HeaderRowAxis, HeaderColAxis, FooterRowAxis}
                a.Changed = AddressOf AxisChanged
            Next
            DataArea = New SheetArea(Me, RowAxis, ColAxis, "DataAreaDefault", True)
            ColumnHeaderArea = New SheetArea(Me, HeaderRowAxis, ColAxis, "ColumnHeaderDefault", False)
            RowHeaderArea = New SheetArea(Me, RowAxis, HeaderColAxis, "RowHeaderDefault", False)
            CornerArea = New SheetArea(Me, HeaderRowAxis, HeaderColAxis, "CornerDefault", False)
            FooterArea = New SheetArea(Me, FooterRowAxis, ColAxis, "ColumnFooterDefault", False)
            m_Cells = New Cells(DataArea)
            m_Rows = New Rows(DataArea)
            m_Columns = New Columns(DataArea)
            m_ColumnHeader = New ColumnHeader(ColumnHeaderArea)
            m_RowHeader = New RowHeader(RowHeaderArea)
            m_ColumnFooter = New ColumnFooter(FooterArea)
            m_SheetCorner = New SheetCorner(CornerArea)
            m_Models = New DocumentModels(Me)
            Borders.Clear()
            m_ActiveRow = 0
            m_ActiveColumn = 0
            ViewTopRow = 0
            ViewLeftColumn = 0
            FrozenColumnCount = 0
            FrozenRowCount = 0
            SheetName = "Sheet1"
            Protect = True
            LockBackColor = Color.Empty
            LockForeColor = Color.Empty
            GrayAreaBackColor = SystemColors.ControlDark
            SelectionPolicy = SelectionPolicy.MultiRange
            SelectionUnit = SelectionUnit.Cell
            SelectionStyle = SelectionStyles.SelectionColors
            OperationMode = OperationMode.Normal
            HorizontalGridLine = New GridLine(GridLineType.Flat)
            VerticalGridLine = New GridLine(GridLineType.Flat)
            Repaint()
        End Sub

        Private Sub AxisChanged()
            ' keep the active cell inside the sheet
            If m_ActiveRow >= RowAxis.Count Then m_ActiveRow = Math.Max(0, RowAxis.Count - 1)
            If m_ActiveColumn >= ColAxis.Count Then m_ActiveColumn = Math.Max(0, ColAxis.Count - 1)
            If m_Owner IsNot Nothing Then m_Owner.SheetLayoutChanged(Me)
        End Sub

        Friend Sub Repaint()
            If m_Owner IsNot Nothing Then m_Owner.Invalidate()
        End Sub

        Friend Sub OnAreaValueChanged(ByVal area As SheetArea, ByVal r As Integer, ByVal c As Integer)
            Repaint()
            ' no events while the designer code fills the sheet (between BeginInit and EndInit)
            If area Is DataArea AndAlso m_InitCount = 0 Then RaiseEvent CellChanged(Me, New SheetViewEventArgs(Me, r, c))
        End Sub

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
            m_InitCount += 1
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
            m_InitCount = Math.Max(0, m_InitCount - 1)
            Repaint()
        End Sub

        ' ---- owner ----

        ''' <summary>The FpSpread showing this sheet.</summary>
        Public ReadOnly Property FpSpread As FpSpread
            Get
                Return m_Owner
            End Get
        End Property

        ''' <summary>The FpSpread showing this sheet.</summary>
        Public ReadOnly Property Parent As Object
            Get
                Return m_Owner
            End Get
        End Property

        ' ---- parts ----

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

        Public ReadOnly Property ColumnHeader As ColumnHeader
            Get
                Return m_ColumnHeader
            End Get
        End Property

        Public ReadOnly Property RowHeader As RowHeader
            Get
                Return m_RowHeader
            End Get
        End Property

        Public ReadOnly Property ColumnFooter As ColumnFooter
            Get
                Return m_ColumnFooter
            End Get
        End Property

        Public ReadOnly Property SheetCorner As SheetCorner
            Get
                Return m_SheetCorner
            End Get
        End Property

        Public ReadOnly Property Models As DocumentModels
            Get
                Return m_Models
            End Get
        End Property

        Public Property FilterBar As New FilterBar()

        ''' <summary>Number of rows.</summary>
        Public Property RowCount As Integer
            Get
                Return RowAxis.Count
            End Get
            Set(ByVal value As Integer)
                RowAxis.Count = value
            End Set
        End Property

        ''' <summary>Number of columns.</summary>
        Public Property ColumnCount As Integer
            Get
                Return ColAxis.Count
            End Get
            Set(ByVal value As Integer)
                ColAxis.Count = value
            End Set
        End Property

        ''' <summary>Style every data cell starts from.</summary>
        Public Property DefaultStyle As StyleInfo
            Get
                Return DataArea.DefaultStyle
            End Get
            Set(ByVal value As StyleInfo)
                DataArea.DefaultStyle = If(value, New StyleInfo())
                Repaint()
            End Set
        End Property

        Public Property DefaultStyleName As String
            Get
                Return DataArea.DefaultStyle.Parent
            End Get
            Set(ByVal value As String)
                DataArea.DefaultStyle.Parent = value
                Repaint()
            End Set
        End Property

        Public Property SheetCornerStyle As StyleInfo
            Get
                Return CornerArea.DefaultStyle
            End Get
            Set(ByVal value As StyleInfo)
                CornerArea.DefaultStyle = If(value, New StyleInfo())
            End Set
        End Property

        Public Property SheetCornerStyleName As String
            Get
                Return CornerArea.DefaultStyle.Parent
            End Get
            Set(ByVal value As String)
                CornerArea.DefaultStyle.Parent = value
            End Set
        End Property

        Public Property ColumnFooterSheetCornerStyle As New StyleInfo()
        Public Property ColumnFooterSheetCornerStyleName As String
        Public Property FilterBarHeaderStyle As New StyleInfo()

        ' ---- appearance and behaviour settings ----

        Public Property SheetName As String
        Public Property FrozenColumnCount As Integer
        Public Property FrozenRowCount As Integer
        Public Property GrayAreaBackColor As Color
        Public Property HorizontalGridLine As GridLine
        Public Property VerticalGridLine As GridLine
        ''' <summary>Background of locked cells that have no back colour of their own (when not empty).</summary>
        Public Property LockBackColor As Color
        ''' <summary>Text colour of locked cells (when not empty).</summary>
        Public Property LockForeColor As Color
        ''' <summary>True makes Locked cells read-only.</summary>
        Public Property Protect As Boolean
        Public Property OperationMode As OperationMode
        Public Property ReferenceStyle As ReferenceStyle
        Public Property RestrictColumns As Boolean
        Public Property RestrictRows As Boolean
        Public Property SelectionPolicy As SelectionPolicy
        Public Property SelectionStyle As SelectionStyles
        Public Property SelectionUnit As SelectionUnit
        Public Property AllowNoteEdit As Boolean
        Public Property AutoCalculation As Boolean = True
        Public Property AutoUpdateNotes As Boolean
        Public Property MaximumIterations As Integer = 1
        Public Property VisualStyles As FarPoint.Win.VisualStyles
        Public Property ActiveSkin As ISheetSkin
        Public Property DataMember As String

        Private m_DataSource As Object
        ''' <summary>A DataTable (or DataView) whose rows and columns fill the sheet.</summary>
        Public Property DataSource As Object
            Get
                Return m_DataSource
            End Get
            Set(ByVal value As Object)
                ' The table is copied into the sheet once, when this property is set, and later
                ' changes on either side are not carried over. The Spread instead keeps the sheet
                ' bound to its data source.
                m_DataSource = value
                Dim dt As DataTable = TryCast(value, DataTable)
                If dt Is Nothing AndAlso TypeOf value Is DataView Then dt = DirectCast(value, DataView).ToTable()
                If dt Is Nothing AndAlso TypeOf value Is DataSet AndAlso DirectCast(value, DataSet).Tables.Count > 0 Then
                    Dim ds = DirectCast(value, DataSet)
                    dt = If(String.IsNullOrEmpty(DataMember), ds.Tables(0), ds.Tables(DataMember))
                End If
                If dt Is Nothing Then Return
                ColumnCount = dt.Columns.Count
                RowCount = dt.Rows.Count
                For c As Integer = 0 To dt.Columns.Count - 1
                    ColumnHeaderArea.Data.SetValue(HeaderRowAxis.Count - 1, c, dt.Columns(c).ColumnName)
                    For r As Integer = 0 To dt.Rows.Count - 1
                        DataArea.Data.SetValue(r, c, dt.Rows(r)(c))
                    Next
                Next
            End Set
        End Property

        ''' <summary>Keeps a name for a cell reference (no formulas are evaluated).</summary>
        Public Sub AddCustomName(ByVal name As String, ByVal value As String, ByVal baseRow As Integer, ByVal baseColumn As Integer, ByVal isFormula As Boolean, ByVal comment As String)
            ' Only the name and value text are stored. baseRow, baseColumn, isFormula and comment
            ' are ignored, while the Spread uses the base cell to resolve relative references in
            ' the named expression.
            CustomNames(name) = value
        End Sub

        Friend ReadOnly CustomNames As New Dictionary(Of String, String)

        ' ---- values ----

        Public Function GetValue(ByVal row As Integer, ByVal column As Integer) As Object
            Return DataArea.Data.GetValue(row, column)
        End Function

        Public Sub SetValue(ByVal row As Integer, ByVal column As Integer, ByVal value As Object)
            DataArea.Data.SetValue(row, column, value)
        End Sub

        ''' <summary>
        ''' GetText and SetText are Friend in this stub, whereas the Spread's SheetView exposes them
        ''' publicly.
        ''' </summary>
        Friend Function GetText(ByVal row As Integer, ByVal column As Integer) As String
            Return Cells(row, column).Text
        End Function

        Friend Sub SetText(ByVal row As Integer, ByVal column As Integer, ByVal value As String)
            Cells(row, column).Text = value
        End Sub

        ''' <summary>The cell type that applies to the cell.</summary>
        Public Function GetCellType(ByVal row As Integer, ByVal column As Integer) As ICellType
            Return DataArea.Style.GetCompositeInfo(row, column).CellType
        End Function

        ''' <summary>Clears values (and, unless dataOnly, the cell styles) of a block.</summary>
        Public Sub ClearRange(ByVal row As Integer, ByVal column As Integer, ByVal rowCount As Integer, ByVal columnCount As Integer, ByVal dataOnly As Boolean)
            If row < 0 Then row = 0 : rowCount = Me.RowCount
            If column < 0 Then column = 0 : columnCount = Me.ColumnCount
            DataArea.Data.Clear(row, column, rowCount, columnCount)
            If Not dataOnly Then DataArea.Style.ClearCells(row, column, rowCount, columnCount)
        End Sub

        ''' <summary>Copies a block of cells (values, and unless dataOnly styles and spans).</summary>
        Public Sub CopyRange(ByVal fromRow As Integer, ByVal fromColumn As Integer, ByVal toRow As Integer, ByVal toColumn As Integer, ByVal rowCount As Integer, ByVal columnCount As Integer, ByVal dataOnly As Boolean)
            DataArea.Data.Copy(fromRow, fromColumn, toRow, toColumn, rowCount, columnCount)
            If Not dataOnly Then
                DataArea.Style.Copy(fromRow, fromColumn, toRow, toColumn, rowCount, columnCount)
                CopySpans(fromRow, fromColumn, toRow, toColumn, rowCount, columnCount, False)
            End If
        End Sub

        ''' <summary>Moves a block of cells (values, and unless dataOnly styles and spans).</summary>
        Public Sub MoveRange(ByVal fromRow As Integer, ByVal fromColumn As Integer, ByVal toRow As Integer, ByVal toColumn As Integer, ByVal rowCount As Integer, ByVal columnCount As Integer, ByVal dataOnly As Boolean)
            DataArea.Data.Move(fromRow, fromColumn, toRow, toColumn, rowCount, columnCount)
            If Not dataOnly Then
                DataArea.Style.Copy(fromRow, fromColumn, toRow, toColumn, rowCount, columnCount)
                CopySpans(fromRow, fromColumn, toRow, toColumn, rowCount, columnCount, True)
            End If
        End Sub

        Private Sub CopySpans(ByVal fromRow As Integer, ByVal fromColumn As Integer, ByVal toRow As Integer, ByVal toColumn As Integer, ByVal rowCount As Integer, ByVal columnCount As Integer, ByVal move As Boolean)
            Dim src As New CellRange(fromRow, fromColumn, rowCount, columnCount)
            Dim found = DataArea.Span.Spans.Where(Function(s) src.Contains(s)).ToList()
            If move Then DataArea.Span.Clear(fromRow, fromColumn, rowCount, columnCount)
            DataArea.Span.Clear(toRow, toColumn, rowCount, columnCount)
            For Each s In found
                DataArea.Span.Add(s.Row - fromRow + toRow, s.Column - fromColumn + toColumn, s.RowCount, s.ColumnCount)
            Next
        End Sub

        ''' <summary>Inserts empty rows.</summary>
        Friend Sub AddRows(ByVal row As Integer, ByVal count As Integer)
            ' AddRows is Friend here, not public as in the Spread, so code outside this assembly
            ' cannot insert rows through the sheet.
            RowAxis.Insert(row, count)
        End Sub

        ''' <summary>Removes rows; the rows below move up.</summary>
        Public Sub RemoveRows(ByVal row As Integer, ByVal count As Integer)
            RowAxis.Remove(row, count)
        End Sub

        ''' <summary>Sorts the rows of a block by the given columns (byRows) or the columns by rows.</summary>
        Public Function SortRange(ByVal row As Integer, ByVal column As Integer, ByVal rowCount As Integer, ByVal columnCount As Integer, ByVal byRows As Boolean, ByVal sortInfo() As SortInfo) As Boolean
            If sortInfo Is Nothing OrElse sortInfo.Length = 0 Then Return False
            rowCount = Math.Min(rowCount, Me.RowCount - row)
            columnCount = Math.Min(columnCount, Me.ColumnCount - column)
            If rowCount <= 0 OrElse columnCount <= 0 Then Return False
            Dim data = DataArea.Data
            Dim n As Integer = If(byRows, rowCount, columnCount)
            Dim order = Enumerable.Range(0, n).ToList()
            Dim keyOf = Function(i As Integer, k As Integer) As Object
                            Return If(byRows, data.GetValue(row + i, k), data.GetValue(k, column + i))
                        End Function
            order.Sort(Function(a, b)
                           For Each si In sortInfo
                               Dim x = keyOf(a, si.Index)
                               Dim y = keyOf(b, si.Index)
                               Dim cmp As Integer = CompareValues(x, y)
                               If cmp <> 0 Then Return If(si.Ascending, cmp, -cmp)
                           Next
                           Return a.CompareTo(b)
                       End Function)
            ' take the block out, then put it back in the new order
            Dim snapV(rowCount - 1, columnCount - 1) As Object
            Dim snapT(rowCount - 1, columnCount - 1) As Object
            Dim snapN(rowCount - 1, columnCount - 1) As String
            For r As Integer = 0 To rowCount - 1
                For c As Integer = 0 To columnCount - 1
                    snapV(r, c) = data.GetValue(row + r, column + c)
                    snapT(r, c) = data.GetTag(row + r, column + c)
                    snapN(r, c) = data.GetNote(row + r, column + c)
                Next
            Next
            For i As Integer = 0 To n - 1
                Dim src As Integer = order(i)
                If byRows Then
                    For c As Integer = 0 To columnCount - 1
                        data.SetValue(row + i, column + c, snapV(src, c))
                        data.SetTag(row + i, column + c, snapT(src, c))
                        data.SetNote(row + i, column + c, snapN(src, c))
                    Next
                Else
                    For r As Integer = 0 To rowCount - 1
                        data.SetValue(row + r, column + i, snapV(r, src))
                        data.SetTag(row + r, column + i, snapT(r, src))
                        data.SetNote(row + r, column + i, snapN(r, src))
                    Next
                End If
            Next
            Return True
        End Function

        Private Shared Function CompareValues(ByVal x As Object, ByVal y As Object) As Integer
            If x Is Nothing AndAlso y Is Nothing Then Return 0
            If x Is Nothing Then Return 1
            If y Is Nothing Then Return -1
            Dim dx, dy As Double
            If Double.TryParse(Convert.ToString(x), dx) AndAlso Double.TryParse(Convert.ToString(y), dy) Then Return dx.CompareTo(dy)
            Return String.Compare(Convert.ToString(x), Convert.ToString(y), StringComparison.CurrentCulture)
        End Function

        ''' <summary>The texts of a block as tab separated lines.</summary>
        Public Function GetClipValue(ByVal row As Integer, ByVal column As Integer, ByVal rowCount As Integer, ByVal columnCount As Integer) As Object
            Dim sb As New StringBuilder()
            For r As Integer = row To row + rowCount - 1
                For c As Integer = column To column + columnCount - 1
                    If c > column Then sb.Append(vbTab)
                    sb.Append(Cells(r, c).Text)
                Next
                sb.Append(vbCrLf)
            Next
            Return sb.ToString()
        End Function

        ''' <summary>Fills a block from tab separated lines.</summary>
        Public Sub SetClipValue(ByVal row As Integer, ByVal column As Integer, ByVal rowCount As Integer, ByVal columnCount As Integer, ByVal value As String)
            If value Is Nothing Then Return
            Dim lines = value.Replace(vbCrLf, vbLf).Split(ControlChars.Lf)
            For r As Integer = 0 To Math.Min(rowCount, lines.Length) - 1
                If r = lines.Length - 1 AndAlso lines(r).Length = 0 Then Exit For
                Dim parts = lines(r).Split(ControlChars.Tab)
                For c As Integer = 0 To Math.Min(columnCount, parts.Length) - 1
                    If row + r < Me.RowCount AndAlso column + c < Me.ColumnCount Then Cells(row + r, column + c).Text = parts(c)
                Next
            Next
        End Sub

        ''' <summary>Draws the border round the outside of the block.</summary>
        Public Sub SetOutlineBorder(ByVal range As CellRange, ByVal border As FarPoint.Win.IBorder)
            Borders.Add(Tuple.Create(range, border, True))
            Repaint()
        End Sub

        ''' <summary>Draws the border round every cell inside the block.</summary>
        Public Sub SetInsideBorder(ByVal range As CellRange, ByVal border As FarPoint.Win.IBorder)
            Borders.Add(Tuple.Create(range, border, False))
            Repaint()
        End Sub

        ''' <summary>Shows (expand) or hides the rows or columns of a group.</summary>
        Public Sub ExpandRangeGroup(ByVal info As RangeGroupInfo, ByVal isRowGroup As Boolean, ByVal expand As Boolean)
            If info Is Nothing Then Return
            info.State = If(expand, 1, 0)
            Dim axis = If(isRowGroup, RowAxis, ColAxis)
            For i As Integer = info.Start + 1 To info.End
                If i >= 0 AndAlso i < axis.Count Then axis.SetVisible(i, expand)
            Next
        End Sub

        ' ---- selection and active cell ----

        Public Function GetSelection(ByVal index As Integer) As CellRange
            Dim sel = m_Models.Selection
            If index < 0 OrElse index >= sel.Ranges.Count Then Return Nothing
            Dim r = sel.Ranges(index)
            Return New CellRange(r.Row, r.Column, r.RowCount, r.ColumnCount)
        End Function

        ''' <summary>
        ''' SelectionCount is Friend here, while the Spread's SheetView exposes it publicly.
        ''' </summary>
        Friend ReadOnly Property SelectionCount As Integer
            Get
                Return m_Models.Selection.Ranges.Count
            End Get
        End Property

        Public Sub AddSelection(ByVal row As Integer, ByVal column As Integer, ByVal rowCount As Integer, ByVal columnCount As Integer)
            m_Models.Selection.AddSelection(row, column, rowCount, columnCount)
        End Sub

        Public Sub ClearSelection()
            m_Models.Selection.ClearSelection()
        End Sub

        Public Property ActiveRowIndex As Integer
            Get
                Return m_ActiveRow
            End Get
            Set(ByVal value As Integer)
                SetActiveCell(value, m_ActiveColumn)
            End Set
        End Property

        Public Property ActiveColumnIndex As Integer
            Get
                Return m_ActiveColumn
            End Get
            Set(ByVal value As Integer)
                SetActiveCell(m_ActiveRow, value)
            End Set
        End Property

        ''' <summary>Moves the active cell (ends editing first).</summary>
        Public Sub SetActiveCell(ByVal row As Integer, ByVal column As Integer)
            SetActiveCell(row, column, True)
        End Sub

        Friend Sub SetActiveCell(ByVal row As Integer, ByVal column As Integer, ByVal clearSelection As Boolean)
            If m_Owner IsNot Nothing AndAlso m_Owner.ActiveSheet Is Me Then m_Owner.StopEditing(True)
            m_ActiveRow = Math.Max(0, row)
            m_ActiveColumn = Math.Max(0, column)
            If clearSelection Then
                m_Models.Selection.Ranges.Clear()
                m_Models.Selection.AnchorRow = m_ActiveRow
                m_Models.Selection.AnchorColumn = m_ActiveColumn
                m_Models.Selection.LeadRow = m_ActiveRow
                m_Models.Selection.LeadColumn = m_ActiveColumn
            End If
            Repaint()
        End Sub

        Friend Sub SetActiveCellQuiet(ByVal row As Integer, ByVal column As Integer)
            m_ActiveRow = row
            m_ActiveColumn = column
        End Sub

        Public ReadOnly Property ActiveCell As Cell
            Get
                Return Cells(m_ActiveRow, m_ActiveColumn)
            End Get
        End Property

        Public ReadOnly Property ActiveRow As Row
            Get
                Return Rows(m_ActiveRow)
            End Get
        End Property

        ''' <summary>
        ''' ActiveColumn is Friend here, while the Spread's SheetView exposes it publicly.
        ''' </summary>
        Friend ReadOnly Property ActiveColumn As Column
            Get
                Return Columns(m_ActiveColumn)
            End Get
        End Property

        Public Overrides Function ToString() As String
            Return SheetName
        End Function

        ''' <summary>
        ''' The models behind the sheet.
        ''' </summary>
        Public Class DocumentModels
            Private ReadOnly m_Sheet As SheetView
            Private ReadOnly m_Selection As DefaultSheetSelectionModel
            Private ReadOnly m_Conditional As New ConditionalFormattingModel()

            Friend Sub New(ByVal sheet As SheetView)
                m_Sheet = sheet
                m_Selection = New DefaultSheetSelectionModel(sheet)
            End Sub

            Public ReadOnly Property Data As DefaultSheetDataModel
                Get
                    Return m_Sheet.DataArea.Data
                End Get
            End Property

            Public ReadOnly Property Style As DefaultSheetStyleModel
                Get
                    Return m_Sheet.DataArea.Style
                End Get
            End Property

            Public ReadOnly Property Span As DefaultSheetSpanModel
                Get
                    Return m_Sheet.DataArea.Span
                End Get
            End Property

            Public ReadOnly Property Selection As DefaultSheetSelectionModel
                Get
                    Return m_Selection
                End Get
            End Property

            Public ReadOnly Property RowAxis As DefaultSheetAxisModel
                Get
                    Return m_Sheet.RowAxis
                End Get
            End Property

            Public ReadOnly Property ColumnAxis As DefaultSheetAxisModel
                Get
                    Return m_Sheet.ColAxis
                End Get
            End Property

            Friend ReadOnly Property ColumnHeaderData As DefaultSheetDataModel
                Get
                    Return m_Sheet.ColumnHeaderArea.Data
                End Get
            End Property

            Public ReadOnly Property RowHeaderData As DefaultSheetDataModel
                Get
                    Return m_Sheet.RowHeaderArea.Data
                End Get
            End Property

            Friend ReadOnly Property ColumnHeaderStyle As DefaultSheetStyleModel
                Get
                    Return m_Sheet.ColumnHeaderArea.Style
                End Get
            End Property

            Friend ReadOnly Property RowHeaderStyle As DefaultSheetStyleModel
                Get
                    Return m_Sheet.RowHeaderArea.Style
                End Get
            End Property

            Friend ReadOnly Property ColumnHeaderSpan As DefaultSheetSpanModel
                Get
                    Return m_Sheet.ColumnHeaderArea.Span
                End Get
            End Property

            Friend ReadOnly Property RowHeaderSpan As DefaultSheetSpanModel
                Get
                    Return m_Sheet.RowHeaderArea.Span
                End Get
            End Property

            Public ReadOnly Property ConditionalFormatting As ConditionalFormattingModel
                Get
                    Return m_Conditional
                End Get
            End Property
        End Class
    End Class

    ''' <summary>
    ''' The sheets of an FpSpread.
    ''' </summary>
    Public Class SheetViewCollection

        Private ReadOnly m_List As New List(Of SheetView)
        Private ReadOnly m_Owner As FpSpread

        Friend Sub New(ByVal owner As FpSpread)
            m_Owner = owner
        End Sub

        ''' <summary>
        ''' Count, Add and Remove are Friend in this stub, while the Spread's SheetViewCollection
        ''' exposes them publicly.
        ''' </summary>
        Friend ReadOnly Property Count As Integer
            Get
                Return m_List.Count
            End Get
        End Property

        Default Public ReadOnly Property Item(ByVal index As Integer) As SheetView
            Get
                Return m_List(index)
            End Get
        End Property

        Friend Function Add(ByVal sheet As SheetView) As Integer
            If sheet Is Nothing Then Return -1
            sheet.m_Owner = m_Owner
            m_List.Add(sheet)
            m_Owner.SheetsChanged()
            Return m_List.Count - 1
        End Function

        Public Sub AddRange(ByVal sheets() As SheetView)
            If sheets Is Nothing Then Return
            For Each s In sheets
                Add(s)
            Next
        End Sub

        Friend Sub Remove(ByVal sheet As SheetView)
            If m_List.Remove(sheet) Then
                sheet.m_Owner = Nothing
                m_Owner.SheetsChanged()
            End If
        End Sub

        Friend Function IndexOf(ByVal sheet As SheetView) As Integer
            Return m_List.IndexOf(sheet)
        End Function
    End Class

End Namespace
