Option Strict On
Option Explicit On

Partial Class frmPlcLadder
    Inherits System.Windows.Forms.Form

    'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーを使用して変更できます。  
    '
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponentPart5()

        '
        'FpSpreadSheetINIO
        '
        Me.FpSpreadSheetINIO.EditModeReplace = True
        Me.FpSpreadSheetINIO.FocusRenderer = New FarPoint.Win.Spread.EnhancedFocusIndicatorRenderer(1)
        Me.FpSpreadSheetINIO.HorizontalScrollBar.Buttons = New FarPoint.Win.Spread.FpScrollBarButtonCollection("BackwardLineButton,ThumbTrack,ForwardLineButton")
        Me.FpSpreadSheetINIO.HorizontalScrollBar.Name = ""
        Me.FpSpreadSheetINIO.HorizontalScrollBar.Renderer = New FarPoint.Win.Spread.DefaultScrollBarRenderer()
        Me.FpSpreadSheetINIO.HorizontalScrollBar.TabIndex = 2
        Me.FpSpreadSheetINIO.HorizontalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.AsNeeded
        Me.FpSpreadSheetINIO.Location = New System.Drawing.Point(348, 29)
        Me.FpSpreadSheetINIO.Name = "FpSpreadSheetINIO"
        Me.FpSpreadSheetINIO.RowSplitBoxPolicy = FarPoint.Win.Spread.SplitBoxPolicy.Never
        Me.FpSpreadSheetINIO.ScrollBarTrackPolicy = FarPoint.Win.Spread.ScrollBarTrackPolicy.Both
        Me.FpSpreadSheetINIO.SelectionBlockOptions = FarPoint.Win.Spread.SelectionBlockOptions.Cells
        Me.FpSpreadSheetINIO.Sheets.AddRange(New FarPoint.Win.Spread.SheetView() {Me.FpSpread_SheetINIO})
        Me.FpSpreadSheetINIO.Size = New System.Drawing.Size(212, 399)
        Me.FpSpreadSheetINIO.TabIndex = 20
        Me.FpSpreadSheetINIO.VerticalScrollBar.Buttons = New FarPoint.Win.Spread.FpScrollBarButtonCollection("BackwardLineButton,ThumbTrack,ForwardLineButton")
        Me.FpSpreadSheetINIO.VerticalScrollBar.Name = ""
        Me.FpSpreadSheetINIO.VerticalScrollBar.Renderer = New FarPoint.Win.Spread.DefaultScrollBarRenderer()
        Me.FpSpreadSheetINIO.VerticalScrollBar.TabIndex = 3
        Me.FpSpreadSheetINIO.SetViewportLeftColumn(0, 0, 1)
        Me.FpSpreadSheetINIO.SetActiveViewport(0, 0, -1)
        '
        'FpSpread_SheetINIO
        '
        Me.FpSpread_SheetINIO.Reset()
        Me.FpSpread_SheetINIO.SheetName = "Sheet1"
        Me.FpSpread_SheetINIO.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.R1C1
        '  Formulas and custom names must be loaded with R1C1 reference style
        Me.FpSpread_SheetINIO.ColumnCount = 2
        Me.FpSpread_SheetINIO.RowCount = SHEET_LADDER_MAX_STEP
        Me.FpSpread_SheetINIO.AutoCalculation = False
        Me.FpSpread_SheetINIO.ColumnFooter.Columns.Default.Resizable = False
        Me.FpSpread_SheetINIO.ColumnHeader.Cells.Get(0, 0).BackColor = System.Drawing.Color.Cyan
        Me.FpSpread_SheetINIO.ColumnHeader.Cells.Get(0, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.FpSpread_SheetINIO.ColumnHeader.Cells.Get(0, 0).Value = "信号名"
        Me.FpSpread_SheetINIO.ColumnHeader.Cells.Get(0, 0).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.FpSpread_SheetINIO.ColumnHeader.Cells.Get(0, 1).BackColor = System.Drawing.Color.Cyan
        Me.FpSpread_SheetINIO.ColumnHeader.Cells.Get(0, 1).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.FpSpread_SheetINIO.ColumnHeader.Cells.Get(0, 1).Value = "コメント"
        Me.FpSpread_SheetINIO.ColumnHeader.Cells.Get(0, 1).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.FpSpread_SheetINIO.ColumnHeader.Columns.Default.Resizable = False
        Me.FpSpread_SheetINIO.ColumnHeader.Rows.Get(0).Height = 18.0!
        Me.FpSpread_SheetINIO.ColumnHeader.Visible = False
        Me.FpSpread_SheetINIO.Columns.Default.Resizable = False
        Dim TextCellType9 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        TextCellType9.Static = True
        Me.FpSpread_SheetINIO.Columns.Get(0).CellType = TextCellType9
        Me.FpSpread_SheetINIO.Columns.Get(0).Font = New System.Drawing.Font("MS UI Gothic", 9.0!)
        Me.FpSpread_SheetINIO.Columns.Get(0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
        Me.FpSpread_SheetINIO.Columns.Get(0).Label = "信号名"
        Me.FpSpread_SheetINIO.Columns.Get(0).Locked = False
        Me.FpSpread_SheetINIO.Columns.Get(0).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.FpSpread_SheetINIO.Columns.Get(0).Width = 234.0!
        Me.FpSpread_SheetINIO.Columns.Get(1).CanFocus = False
        Dim TextCellType10 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        Me.FpSpread_SheetINIO.Columns.Get(1).CellType = TextCellType10
        Me.FpSpread_SheetINIO.Columns.Get(1).Font = New System.Drawing.Font("MS UI Gothic", 9.0!)
        Me.FpSpread_SheetINIO.Columns.Get(1).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
        Me.FpSpread_SheetINIO.Columns.Get(1).Label = "コメント"
        Me.FpSpread_SheetINIO.Columns.Get(1).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.FpSpread_SheetINIO.Columns.Get(1).Width = 234.0!
        Me.FpSpread_SheetINIO.DefaultStyle.Font = New System.Drawing.Font("MS UI Gothic", 9.0!)
        Me.FpSpread_SheetINIO.DefaultStyle.HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
        Me.FpSpread_SheetINIO.DefaultStyle.Locked = False
        Me.FpSpread_SheetINIO.DefaultStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.FpSpread_SheetINIO.DefaultStyle.Parent = "DataAreaDefault"
        Me.FpSpread_SheetINIO.DefaultStyle.VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.FpSpread_SheetINIO.FrozenColumnCount = 1
        Me.FpSpread_SheetINIO.GrayAreaBackColor = System.Drawing.Color.DarkGray
        Me.FpSpread_SheetINIO.HorizontalGridLine = New FarPoint.Win.Spread.GridLine(FarPoint.Win.Spread.GridLineType.Flat, System.Drawing.Color.Black, System.Drawing.SystemColors.ControlLightLight, System.Drawing.SystemColors.ControlDark, 1)
        Me.FpSpread_SheetINIO.LockBackColor = System.Drawing.Color.Silver
        Me.FpSpread_SheetINIO.RestrictColumns = True
        Me.FpSpread_SheetINIO.RestrictRows = True
        Me.FpSpread_SheetINIO.RowHeader.Columns.Default.Resizable = False
        Me.FpSpread_SheetINIO.RowHeader.Columns.Get(0).Width = 24.0!
        Me.FpSpread_SheetINIO.RowHeader.DefaultStyle.BackColor = System.Drawing.Color.Cyan
        Me.FpSpread_SheetINIO.RowHeader.DefaultStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.FpSpread_SheetINIO.RowHeader.DefaultStyle.Parent = "RowHeaderEnhanced"
        Me.FpSpread_SheetINIO.RowHeader.Rows.Default.Resizable = False
        Me.FpSpread_SheetINIO.Rows.Default.Height = 18.0!
        Me.FpSpread_SheetINIO.Rows.Default.Resizable = False
        Me.FpSpread_SheetINIO.SelectionPolicy = FarPoint.Win.Spread.Model.SelectionPolicy.MultiRange
        Me.FpSpread_SheetINIO.SelectionUnit = FarPoint.Win.Spread.Model.SelectionUnit.Cell
        Me.FpSpread_SheetINIO.VerticalGridLine = New FarPoint.Win.Spread.GridLine(FarPoint.Win.Spread.GridLineType.Flat, System.Drawing.Color.Black, System.Drawing.SystemColors.ControlLightLight, System.Drawing.SystemColors.ControlDark, 1)
        Me.FpSpread_SheetINIO.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.A1
        '
        'FpSpreadSheetIN
        '
        Me.FpSpreadSheetIN.AccessibleDescription = "FpSpreadSheetIN, Sheet1, Row 0, Column 0, "
        Me.FpSpreadSheetIN.AllowUserZoom = False
        Me.FpSpreadSheetIN.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.FpSpreadSheetIN.AutoClipboard = False
        Me.FpSpreadSheetIN.BorderCollapse = FarPoint.Win.Spread.BorderCollapse.Collapse
        Me.FpSpreadSheetIN.ColumnSplitBoxPolicy = FarPoint.Win.Spread.SplitBoxPolicy.Never
        Me.FpSpreadSheetIN.EditModeReplace = True
        Me.FpSpreadSheetIN.FocusRenderer = New FarPoint.Win.Spread.EnhancedFocusIndicatorRenderer(1)
        Me.FpSpreadSheetIN.HorizontalScrollBar.Buttons = New FarPoint.Win.Spread.FpScrollBarButtonCollection("BackwardLineButton,ThumbTrack,ForwardLineButton")
        Me.FpSpreadSheetIN.HorizontalScrollBar.Name = ""
        Me.FpSpreadSheetIN.HorizontalScrollBar.Renderer = New FarPoint.Win.Spread.DefaultScrollBarRenderer()
        Me.FpSpreadSheetIN.HorizontalScrollBar.TabIndex = 2
        Me.FpSpreadSheetIN.HorizontalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.AsNeeded
        Me.FpSpreadSheetIN.Location = New System.Drawing.Point(8, 29)
        Me.FpSpreadSheetIN.Name = "FpSpreadSheetIN"
        Me.FpSpreadSheetIN.RowSplitBoxPolicy = FarPoint.Win.Spread.SplitBoxPolicy.Never
        Me.FpSpreadSheetIN.ScrollBarTrackPolicy = FarPoint.Win.Spread.ScrollBarTrackPolicy.Both
        Me.FpSpreadSheetIN.SelectionBlockOptions = FarPoint.Win.Spread.SelectionBlockOptions.Cells
        Me.FpSpreadSheetIN.Sheets.AddRange(New FarPoint.Win.Spread.SheetView() {Me.FpSpread_SheetIN})
        Me.FpSpreadSheetIN.Size = New System.Drawing.Size(244, 399)
        Me.FpSpreadSheetIN.TabIndex = 19
        Me.FpSpreadSheetIN.VerticalScrollBar.Buttons = New FarPoint.Win.Spread.FpScrollBarButtonCollection("BackwardLineButton,ThumbTrack,ForwardLineButton")
        Me.FpSpreadSheetIN.VerticalScrollBar.Name = ""
        Me.FpSpreadSheetIN.VerticalScrollBar.Renderer = New FarPoint.Win.Spread.DefaultScrollBarRenderer()
        Me.FpSpreadSheetIN.VerticalScrollBar.TabIndex = 1
        Me.FpSpreadSheetIN.SetViewportLeftColumn(0, 0, 1)
        Me.FpSpreadSheetIN.SetActiveViewport(0, 0, -1)
        '
        'FpSpread_SheetIN
        '
        Me.FpSpread_SheetIN.Reset()
        Me.FpSpread_SheetIN.SheetName = "Sheet1"
        Me.FpSpread_SheetIN.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.R1C1
        '  Formulas and custom names must be loaded with R1C1 reference style
        Me.FpSpread_SheetIN.ColumnCount = 2
        Me.FpSpread_SheetIN.RowCount = 69
        Me.FpSpread_SheetIN.RowHeader.ColumnCount = 2
        Me.FpSpread_SheetIN.AutoCalculation = False
        Me.FpSpread_SheetIN.ColumnFooter.Columns.Default.Resizable = False
        Me.FpSpread_SheetIN.ColumnFooter.Columns.Default.VisualStyles = FarPoint.Win.VisualStyles.Off
        Me.FpSpread_SheetIN.ColumnFooter.DefaultStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.FpSpread_SheetIN.ColumnFooter.DefaultStyle.Parent = "ColumnFooterEnhanced"
        Me.FpSpread_SheetIN.ColumnFooter.Rows.Default.VisualStyles = FarPoint.Win.VisualStyles.Off
        Me.FpSpread_SheetIN.ColumnHeader.Cells.Get(0, 0).BackColor = System.Drawing.Color.Cyan
        Me.FpSpread_SheetIN.ColumnHeader.Cells.Get(0, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.FpSpread_SheetIN.ColumnHeader.Cells.Get(0, 0).Value = "割付信号名"
        Me.FpSpread_SheetIN.ColumnHeader.Cells.Get(0, 0).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.FpSpread_SheetIN.ColumnHeader.Cells.Get(0, 1).BackColor = System.Drawing.Color.Cyan
        Me.FpSpread_SheetIN.ColumnHeader.Cells.Get(0, 1).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.FpSpread_SheetIN.ColumnHeader.Cells.Get(0, 1).Value = "コメント"
        Me.FpSpread_SheetIN.ColumnHeader.Cells.Get(0, 1).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.FpSpread_SheetIN.ColumnHeader.Columns.Default.Resizable = False
        Me.FpSpread_SheetIN.ColumnHeader.Columns.Default.VisualStyles = FarPoint.Win.VisualStyles.Off
        Me.FpSpread_SheetIN.ColumnHeader.DefaultStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.FpSpread_SheetIN.ColumnHeader.DefaultStyle.Parent = "ColumnHeaderEnhanced"
        Me.FpSpread_SheetIN.ColumnHeader.Rows.Default.VisualStyles = FarPoint.Win.VisualStyles.Off
        Me.FpSpread_SheetIN.ColumnHeader.Visible = False
        Me.FpSpread_SheetIN.Columns.Default.Resizable = False
        Dim TextCellType11 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        TextCellType11.Static = True
        Me.FpSpread_SheetIN.Columns.Get(0).CellType = TextCellType11
        Me.FpSpread_SheetIN.Columns.Get(0).Label = "割付信号名"
        Me.FpSpread_SheetIN.Columns.Get(0).Locked = False
        Me.FpSpread_SheetIN.Columns.Get(0).Width = 170.0!
        Me.FpSpread_SheetIN.Columns.Get(1).CanFocus = False
        Dim TextCellType12 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        Me.FpSpread_SheetIN.Columns.Get(1).CellType = TextCellType12
        Me.FpSpread_SheetIN.Columns.Get(1).Label = "コメント"
        Me.FpSpread_SheetIN.Columns.Get(1).Width = 170.0!
        Me.FpSpread_SheetIN.DefaultStyle.Border = New FarPoint.Win.LineBorder(System.Drawing.SystemColors.WindowFrame)
        Me.FpSpread_SheetIN.DefaultStyle.HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
        Me.FpSpread_SheetIN.DefaultStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.FpSpread_SheetIN.DefaultStyle.Parent = "DataAreaDefault"
        Me.FpSpread_SheetIN.DefaultStyle.VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.FpSpread_SheetIN.FrozenColumnCount = 1
        Me.FpSpread_SheetIN.GrayAreaBackColor = System.Drawing.Color.DarkGray
        Me.FpSpread_SheetIN.LockBackColor = System.Drawing.Color.Silver
        Me.FpSpread_SheetIN.RowHeader.AutoText = FarPoint.Win.Spread.HeaderAutoText.Blank
        Me.FpSpread_SheetIN.RowHeader.Cells.Get(0, 0).BackColor = System.Drawing.Color.Cyan
        Dim TextCellType13 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        TextCellType13.TextOrientation = FarPoint.Win.TextOrientation.TextTopDown
        Me.FpSpread_SheetIN.RowHeader.Cells.Get(0, 0).CellType = TextCellType13
        Me.FpSpread_SheetIN.RowHeader.Cells.Get(0, 0).RowSpan = 16
        Me.FpSpread_SheetIN.RowHeader.Cells.Get(0, 1).Value = "1"
        Me.FpSpread_SheetIN.RowHeader.Cells.Get(1, 1).Value = "2"
        Me.FpSpread_SheetIN.RowHeader.Cells.Get(2, 1).Value = "3"
        Me.FpSpread_SheetIN.RowHeader.Cells.Get(3, 1).Value = "4"
        Me.FpSpread_SheetIN.RowHeader.Cells.Get(4, 1).Value = "5"
        Me.FpSpread_SheetIN.RowHeader.Cells.Get(5, 1).Value = "6"
        Me.FpSpread_SheetIN.RowHeader.Cells.Get(6, 1).Value = "7"
        Me.FpSpread_SheetIN.RowHeader.Cells.Get(7, 1).Value = "8"
        Me.FpSpread_SheetIN.RowHeader.Cells.Get(8, 1).Value = "9"
        Me.FpSpread_SheetIN.RowHeader.Cells.Get(9, 1).Value = "10"
        Me.FpSpread_SheetIN.RowHeader.Cells.Get(10, 1).Value = "11"
        Me.FpSpread_SheetIN.RowHeader.Cells.Get(11, 1).Value = "12"
        Me.FpSpread_SheetIN.RowHeader.Cells.Get(12, 1).Value = "13"
        Me.FpSpread_SheetIN.RowHeader.Cells.Get(13, 1).Value = "14"
        Me.FpSpread_SheetIN.RowHeader.Cells.Get(14, 1).Value = "15"
        Me.FpSpread_SheetIN.RowHeader.Cells.Get(15, 1).Value = "16"
        Me.FpSpread_SheetIN.RowHeader.Cells.Get(16, 0).BackColor = System.Drawing.Color.Cyan
        Dim TextCellType14 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        TextCellType14.TextOrientation = FarPoint.Win.TextOrientation.TextTopDown
        Me.FpSpread_SheetIN.RowHeader.Cells.Get(16, 0).CellType = TextCellType14
        Me.FpSpread_SheetIN.RowHeader.Cells.Get(16, 0).RowSpan = 4
        Me.FpSpread_SheetIN.RowHeader.Cells.Get(16, 1).Value = "1"
        Me.FpSpread_SheetIN.RowHeader.Cells.Get(17, 1).Value = "2"
        Me.FpSpread_SheetIN.RowHeader.Cells.Get(18, 0).BackColor = System.Drawing.Color.Cyan
        Me.FpSpread_SheetIN.RowHeader.Cells.Get(18, 1).Value = "3"
        Me.FpSpread_SheetIN.RowHeader.Cells.Get(19, 1).Value = "4"
        Me.FpSpread_SheetIN.RowHeader.Cells.Get(20, 0).BackColor = System.Drawing.Color.Cyan
        Dim TextCellType15 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        TextCellType15.TextOrientation = FarPoint.Win.TextOrientation.TextTopDown
        Me.FpSpread_SheetIN.RowHeader.Cells.Get(20, 0).CellType = TextCellType15
        Me.FpSpread_SheetIN.RowHeader.Cells.Get(20, 0).RowSpan = 16
        Me.FpSpread_SheetIN.RowHeader.Cells.Get(20, 1).Value = "1"
        Me.FpSpread_SheetIN.RowHeader.Cells.Get(21, 1).Value = "2"
        Me.FpSpread_SheetIN.RowHeader.Cells.Get(22, 1).Value = "3"
        Me.FpSpread_SheetIN.RowHeader.Cells.Get(23, 1).Value = "4"
        Me.FpSpread_SheetIN.RowHeader.Cells.Get(24, 1).Value = "5"
        Me.FpSpread_SheetIN.RowHeader.Cells.Get(25, 1).Value = "6"
        Me.FpSpread_SheetIN.RowHeader.Cells.Get(26, 1).Value = "7"
        Me.FpSpread_SheetIN.RowHeader.Cells.Get(27, 1).Value = "8"
        Me.FpSpread_SheetIN.RowHeader.Cells.Get(28, 1).Value = "9"
        Me.FpSpread_SheetIN.RowHeader.Cells.Get(29, 1).Value = "10"
        Me.FpSpread_SheetIN.RowHeader.Cells.Get(30, 1).Value = "11"
        Me.FpSpread_SheetIN.RowHeader.Cells.Get(31, 1).Value = "12"
        Me.FpSpread_SheetIN.RowHeader.Cells.Get(32, 1).Value = "13"
        Me.FpSpread_SheetIN.RowHeader.Cells.Get(33, 1).Value = "14"
        Me.FpSpread_SheetIN.RowHeader.Cells.Get(34, 1).Value = "15"
        Me.FpSpread_SheetIN.RowHeader.Cells.Get(35, 1).Value = "16"
        Me.FpSpread_SheetIN.RowHeader.Cells.Get(36, 0).BackColor = System.Drawing.Color.Cyan
        Dim TextCellType16 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        TextCellType16.TextOrientation = FarPoint.Win.TextOrientation.TextTopDown
        Me.FpSpread_SheetIN.RowHeader.Cells.Get(36, 0).CellType = TextCellType16
        Me.FpSpread_SheetIN.RowHeader.Cells.Get(36, 0).RowSpan = 6
        Me.FpSpread_SheetIN.RowHeader.Cells.Get(36, 1).Value = "1"
        Me.FpSpread_SheetIN.RowHeader.Cells.Get(37, 1).Value = "2"
        Me.FpSpread_SheetIN.RowHeader.Cells.Get(38, 1).Value = "3"
        Me.FpSpread_SheetIN.RowHeader.Cells.Get(39, 1).Value = "4"
        Me.FpSpread_SheetIN.RowHeader.Cells.Get(40, 1).Value = "5"
        Me.FpSpread_SheetIN.RowHeader.Cells.Get(41, 1).Value = "6"
        Me.FpSpread_SheetIN.RowHeader.Cells.Get(42, 0).BackColor = System.Drawing.Color.Cyan
        Dim TextCellType17 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        TextCellType17.TextOrientation = FarPoint.Win.TextOrientation.TextTopDown
        Me.FpSpread_SheetIN.RowHeader.Cells.Get(42, 0).CellType = TextCellType17
        Me.FpSpread_SheetIN.RowHeader.Cells.Get(42, 0).RowSpan = 24
        Me.FpSpread_SheetIN.RowHeader.Cells.Get(42, 1).Value = "1"
        Me.FpSpread_SheetIN.RowHeader.Cells.Get(43, 1).Value = "2"
        Me.FpSpread_SheetIN.RowHeader.Cells.Get(44, 1).Value = "3"
        Me.FpSpread_SheetIN.RowHeader.Cells.Get(45, 1).Value = "4"
        Me.FpSpread_SheetIN.RowHeader.Cells.Get(46, 1).Value = "5"
        Me.FpSpread_SheetIN.RowHeader.Cells.Get(47, 1).Value = "6"
        Me.FpSpread_SheetIN.RowHeader.Cells.Get(48, 1).Value = "7"
        Me.FpSpread_SheetIN.RowHeader.Cells.Get(49, 1).Value = "8"
        Me.FpSpread_SheetIN.RowHeader.Cells.Get(50, 1).Value = "9"
        Me.FpSpread_SheetIN.RowHeader.Cells.Get(51, 1).Value = "10"
        Me.FpSpread_SheetIN.RowHeader.Cells.Get(52, 1).Value = "11"
        Me.FpSpread_SheetIN.RowHeader.Cells.Get(53, 1).Value = "12"
        Me.FpSpread_SheetIN.RowHeader.Cells.Get(54, 1).Value = "13"
        Me.FpSpread_SheetIN.RowHeader.Cells.Get(55, 1).Value = "14"
        Me.FpSpread_SheetIN.RowHeader.Cells.Get(56, 1).Value = "15"
        Me.FpSpread_SheetIN.RowHeader.Cells.Get(57, 1).Value = "16"
        Me.FpSpread_SheetIN.RowHeader.Cells.Get(58, 1).Value = "17"
        Me.FpSpread_SheetIN.RowHeader.Cells.Get(59, 1).Value = "18"
        Me.FpSpread_SheetIN.RowHeader.Cells.Get(60, 1).Value = "19"
        Me.FpSpread_SheetIN.RowHeader.Cells.Get(61, 1).Value = "20"
        Me.FpSpread_SheetIN.RowHeader.Cells.Get(62, 1).Value = "21"
        Me.FpSpread_SheetIN.RowHeader.Cells.Get(63, 1).Value = "22"
        Me.FpSpread_SheetIN.RowHeader.Cells.Get(64, 1).Value = "23"
        Me.FpSpread_SheetIN.RowHeader.Cells.Get(65, 1).Value = "24"
        Me.FpSpread_SheetIN.RowHeader.Cells.Get(66, 0).BackColor = System.Drawing.Color.Cyan
        Dim TextCellType18 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        TextCellType18.TextOrientation = FarPoint.Win.TextOrientation.TextTopDown
        Me.FpSpread_SheetIN.RowHeader.Cells.Get(66, 0).CellType = TextCellType18
        Me.FpSpread_SheetIN.RowHeader.Cells.Get(66, 0).RowSpan = 3
        Me.FpSpread_SheetIN.RowHeader.Cells.Get(66, 1).Value = "1"
        Me.FpSpread_SheetIN.RowHeader.Cells.Get(67, 1).Value = "2"
        Me.FpSpread_SheetIN.RowHeader.Cells.Get(68, 1).Value = "3"
        Me.FpSpread_SheetIN.RowHeader.Columns.Default.CanFocus = False
        Me.FpSpread_SheetIN.RowHeader.Columns.Default.Resizable = False
        Me.FpSpread_SheetIN.RowHeader.Columns.Default.VisualStyles = FarPoint.Win.VisualStyles.Off
        Me.FpSpread_SheetIN.RowHeader.Columns.Get(0).Width = 32.0!
        Me.FpSpread_SheetIN.RowHeader.Columns.Get(1).Width = 20.0!
        Me.FpSpread_SheetIN.RowHeader.DefaultStyle.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.FpSpread_SheetIN.RowHeader.DefaultStyle.Border = New FarPoint.Win.LineBorder(System.Drawing.SystemColors.WindowFrame)
        Me.FpSpread_SheetIN.RowHeader.DefaultStyle.CanFocus = False
        Me.FpSpread_SheetIN.RowHeader.DefaultStyle.Locked = False
        Me.FpSpread_SheetIN.RowHeader.DefaultStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.FpSpread_SheetIN.RowHeader.DefaultStyle.Parent = "RowHeaderEnhanced"
        Me.FpSpread_SheetIN.RowHeader.Rows.Default.CanFocus = False
        Me.FpSpread_SheetIN.RowHeader.Rows.Default.Resizable = False
        Me.FpSpread_SheetIN.RowHeader.Rows.Default.VisualStyles = FarPoint.Win.VisualStyles.Off
        Me.FpSpread_SheetIN.Rows.Default.Height = 18.0!
        Me.FpSpread_SheetIN.Rows.Default.Resizable = False
        Me.FpSpread_SheetIN.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.A1
        '
        'Button_Load
        '
        Me.Button_Load.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button_Load.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.Button_Load.Location = New System.Drawing.Point(347, 434)
        Me.Button_Load.Name = "Button_Load"
        Me.Button_Load.Size = New System.Drawing.Size(69, 58)
        Me.Button_Load.TabIndex = 17
        Me.Button_Load.Text = "ﾌｧｲﾙ読込"
        Me.Button_Load.UseVisualStyleBackColor = True
        '
        'Button_Save
        '
        Me.Button_Save.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button_Save.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.Button_Save.Location = New System.Drawing.Point(422, 434)
        Me.Button_Save.Name = "Button_Save"
        Me.Button_Save.Size = New System.Drawing.Size(69, 58)
        Me.Button_Save.TabIndex = 18
        Me.Button_Save.Text = "ﾌｧｲﾙ書出"
        Me.Button_Save.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(346, 14)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(214, 12)
        Me.Label1.TabIndex = 16
        Me.Label1.Text = "割当元 外部I/O"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'ButtonDown1
        '
        Me.ButtonDown1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.ButtonDown1.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ButtonDown1.Location = New System.Drawing.Point(111, 434)
        Me.ButtonDown1.Name = "ButtonDown1"
        Me.ButtonDown1.Size = New System.Drawing.Size(69, 58)
        Me.ButtonDown1.TabIndex = 5
        Me.ButtonDown1.Text = "下入替"
        Me.ButtonDown1.UseVisualStyleBackColor = True
        '
        'ButtonUp1
        '
        Me.ButtonUp1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.ButtonUp1.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ButtonUp1.Location = New System.Drawing.Point(36, 434)
        Me.ButtonUp1.Name = "ButtonUp1"
        Me.ButtonUp1.Size = New System.Drawing.Size(69, 58)
        Me.ButtonUp1.TabIndex = 4
        Me.ButtonUp1.Text = "上入替"
        Me.ButtonUp1.UseVisualStyleBackColor = True
        '
        'ButtonToOut1
        '
        Me.ButtonToOut1.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ButtonToOut1.Location = New System.Drawing.Point(258, 173)
        Me.ButtonToOut1.Name = "ButtonToOut1"
        Me.ButtonToOut1.Size = New System.Drawing.Size(82, 58)
        Me.ButtonToOut1.TabIndex = 2
        Me.ButtonToOut1.Text = "解除 >>"
        Me.ButtonToOut1.UseVisualStyleBackColor = True
        '
        'ButtonToIn1
        '
        Me.ButtonToIn1.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ButtonToIn1.Location = New System.Drawing.Point(258, 98)
        Me.ButtonToIn1.Name = "ButtonToIn1"
        Me.ButtonToIn1.Size = New System.Drawing.Size(82, 58)
        Me.ButtonToIn1.TabIndex = 1
        Me.ButtonToIn1.Text = "<< 割当"
        Me.ButtonToIn1.UseVisualStyleBackColor = True
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(8, 14)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(214, 12)
        Me.Label5.TabIndex = 10
        Me.Label5.Text = "割当先　内部I/O"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'TabPage11
        '
        Me.TabPage11.Controls.Add(Me.btnFileLoad_OutPut)
        Me.TabPage11.Controls.Add(Me.btnFileSave_OutPut)
        Me.TabPage11.Controls.Add(Me.FpSpreadSheetOUTIO)
        Me.TabPage11.Controls.Add(Me.FpSpreadSheetOUT)
        Me.TabPage11.Controls.Add(Me.Label2)
        Me.TabPage11.Controls.Add(Me.ButtonDown2)
        Me.TabPage11.Controls.Add(Me.ButtonUp2)
        Me.TabPage11.Controls.Add(Me.ButtonToOut2)
        Me.TabPage11.Controls.Add(Me.ButtonToIn2)
        Me.TabPage11.Controls.Add(Me.Label3)
        Me.TabPage11.Location = New System.Drawing.Point(4, 22)
        Me.TabPage11.Name = "TabPage11"
        Me.TabPage11.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage11.Size = New System.Drawing.Size(753, 507)
        Me.TabPage11.TabIndex = 1
        Me.TabPage11.Text = "出力"
        Me.TabPage11.UseVisualStyleBackColor = True
        '
        'btnFileLoad_OutPut
        '
        Me.btnFileLoad_OutPut.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnFileLoad_OutPut.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnFileLoad_OutPut.Location = New System.Drawing.Point(347, 434)
        Me.btnFileLoad_OutPut.Name = "btnFileLoad_OutPut"
        Me.btnFileLoad_OutPut.Size = New System.Drawing.Size(69, 58)
        Me.btnFileLoad_OutPut.TabIndex = 27
        Me.btnFileLoad_OutPut.Text = "FileLoad"
        Me.btnFileLoad_OutPut.UseVisualStyleBackColor = True
        '
        'btnFileSave_OutPut
        '
        Me.btnFileSave_OutPut.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnFileSave_OutPut.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnFileSave_OutPut.Location = New System.Drawing.Point(422, 434)
        Me.btnFileSave_OutPut.Name = "btnFileSave_OutPut"
        Me.btnFileSave_OutPut.Size = New System.Drawing.Size(69, 58)
        Me.btnFileSave_OutPut.TabIndex = 28
        Me.btnFileSave_OutPut.Text = "FileSave"
        Me.btnFileSave_OutPut.UseVisualStyleBackColor = True
        '
        'FpSpreadSheetOUTIO
        '
        Me.FpSpreadSheetOUTIO.AccessibleDescription = "FpSpreadSheetOUTIO, Sheet1, Row 0, Column 0, "
        Me.FpSpreadSheetOUTIO.AllowUserZoom = False
        Me.FpSpreadSheetOUTIO.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.FpSpreadSheetOUTIO.AutoClipboard = False
        Me.FpSpreadSheetOUTIO.BorderCollapse = FarPoint.Win.Spread.BorderCollapse.Collapse
        Me.FpSpreadSheetOUTIO.ColumnSplitBoxPolicy = FarPoint.Win.Spread.SplitBoxPolicy.Never
        Me.FpSpreadSheetOUTIO.EditModeReplace = True
        Me.FpSpreadSheetOUTIO.FocusRenderer = New FarPoint.Win.Spread.EnhancedFocusIndicatorRenderer(1)
        Me.FpSpreadSheetOUTIO.HorizontalScrollBar.Buttons = New FarPoint.Win.Spread.FpScrollBarButtonCollection("BackwardLineButton,ThumbTrack,ForwardLineButton")
        Me.FpSpreadSheetOUTIO.HorizontalScrollBar.Name = ""
        Me.FpSpreadSheetOUTIO.HorizontalScrollBar.Renderer = New FarPoint.Win.Spread.DefaultScrollBarRenderer()
        Me.FpSpreadSheetOUTIO.HorizontalScrollBar.TabIndex = 2
        Me.FpSpreadSheetOUTIO.HorizontalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.AsNeeded
        Me.FpSpreadSheetOUTIO.Location = New System.Drawing.Point(346, 29)
        Me.FpSpreadSheetOUTIO.Name = "FpSpreadSheetOUTIO"
        Me.FpSpreadSheetOUTIO.RowSplitBoxPolicy = FarPoint.Win.Spread.SplitBoxPolicy.Never
        Me.FpSpreadSheetOUTIO.ScrollBarTrackPolicy = FarPoint.Win.Spread.ScrollBarTrackPolicy.Both
        Me.FpSpreadSheetOUTIO.SelectionBlockOptions = FarPoint.Win.Spread.SelectionBlockOptions.Cells
        Me.FpSpreadSheetOUTIO.Sheets.AddRange(New FarPoint.Win.Spread.SheetView() {Me.FpSpread_SheetOUTIO})
        Me.FpSpreadSheetOUTIO.Size = New System.Drawing.Size(214, 399)
        Me.FpSpreadSheetOUTIO.TabIndex = 26
        Me.FpSpreadSheetOUTIO.VerticalScrollBar.Buttons = New FarPoint.Win.Spread.FpScrollBarButtonCollection("BackwardLineButton,ThumbTrack,ForwardLineButton")
        Me.FpSpreadSheetOUTIO.VerticalScrollBar.Name = ""
        Me.FpSpreadSheetOUTIO.VerticalScrollBar.Renderer = New FarPoint.Win.Spread.DefaultScrollBarRenderer()
        Me.FpSpreadSheetOUTIO.VerticalScrollBar.TabIndex = 3
        Me.FpSpreadSheetOUTIO.SetViewportLeftColumn(0, 0, 1)
        Me.FpSpreadSheetOUTIO.SetActiveViewport(0, 0, -1)
        '
        'FpSpread_SheetOUTIO
        '
        Me.FpSpread_SheetOUTIO.Reset()
        Me.FpSpread_SheetOUTIO.SheetName = "Sheet1"
        Me.FpSpread_SheetOUTIO.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.R1C1
        '  Formulas and custom names must be loaded with R1C1 reference style
        Me.FpSpread_SheetOUTIO.ColumnCount = 2
        Me.FpSpread_SheetOUTIO.RowCount = SHEET_LADDER_MAX_STEP
        Me.FpSpread_SheetOUTIO.AutoCalculation = False
        Me.FpSpread_SheetOUTIO.ColumnFooter.Columns.Default.Resizable = False
        Me.FpSpread_SheetOUTIO.ColumnHeader.Cells.Get(0, 0).BackColor = System.Drawing.Color.Cyan
        Me.FpSpread_SheetOUTIO.ColumnHeader.Cells.Get(0, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.FpSpread_SheetOUTIO.ColumnHeader.Cells.Get(0, 0).Value = "信号名"
        Me.FpSpread_SheetOUTIO.ColumnHeader.Cells.Get(0, 0).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.FpSpread_SheetOUTIO.ColumnHeader.Cells.Get(0, 1).BackColor = System.Drawing.Color.Cyan
        Me.FpSpread_SheetOUTIO.ColumnHeader.Cells.Get(0, 1).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.FpSpread_SheetOUTIO.ColumnHeader.Cells.Get(0, 1).Value = "コメント"
        Me.FpSpread_SheetOUTIO.ColumnHeader.Cells.Get(0, 1).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.FpSpread_SheetOUTIO.ColumnHeader.Columns.Default.Resizable = False
        Me.FpSpread_SheetOUTIO.ColumnHeader.Rows.Get(0).Height = 18.0!
        Me.FpSpread_SheetOUTIO.ColumnHeader.Visible = False
        Me.FpSpread_SheetOUTIO.Columns.Default.Resizable = False
        Dim TextCellType3 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        TextCellType3.Static = True
        Me.FpSpread_SheetOUTIO.Columns.Get(0).CellType = TextCellType3
        Me.FpSpread_SheetOUTIO.Columns.Get(0).Font = New System.Drawing.Font("MS UI Gothic", 9.0!)
        Me.FpSpread_SheetOUTIO.Columns.Get(0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
        Me.FpSpread_SheetOUTIO.Columns.Get(0).Label = "信号名"
        Me.FpSpread_SheetOUTIO.Columns.Get(0).Locked = False
        Me.FpSpread_SheetOUTIO.Columns.Get(0).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.FpSpread_SheetOUTIO.Columns.Get(0).Width = 234.0!
        Me.FpSpread_SheetOUTIO.Columns.Get(1).CanFocus = False
        Dim TextCellType4 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        Me.FpSpread_SheetOUTIO.Columns.Get(1).CellType = TextCellType4
        Me.FpSpread_SheetOUTIO.Columns.Get(1).Font = New System.Drawing.Font("MS UI Gothic", 9.0!)
        Me.FpSpread_SheetOUTIO.Columns.Get(1).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
        Me.FpSpread_SheetOUTIO.Columns.Get(1).Label = "コメント"
        Me.FpSpread_SheetOUTIO.Columns.Get(1).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.FpSpread_SheetOUTIO.Columns.Get(1).Width = 234.0!
        Me.FpSpread_SheetOUTIO.DefaultStyle.Font = New System.Drawing.Font("MS UI Gothic", 9.0!)
        Me.FpSpread_SheetOUTIO.DefaultStyle.HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
        Me.FpSpread_SheetOUTIO.DefaultStyle.Locked = False
        Me.FpSpread_SheetOUTIO.DefaultStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.FpSpread_SheetOUTIO.DefaultStyle.Parent = "DataAreaDefault"
        Me.FpSpread_SheetOUTIO.DefaultStyle.VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.FpSpread_SheetOUTIO.FrozenColumnCount = 1
        Me.FpSpread_SheetOUTIO.GrayAreaBackColor = System.Drawing.Color.DarkGray
        Me.FpSpread_SheetOUTIO.HorizontalGridLine = New FarPoint.Win.Spread.GridLine(FarPoint.Win.Spread.GridLineType.Flat, System.Drawing.Color.Black, System.Drawing.SystemColors.ControlLightLight, System.Drawing.SystemColors.ControlDark, 1)
        Me.FpSpread_SheetOUTIO.LockBackColor = System.Drawing.Color.Silver
        Me.FpSpread_SheetOUTIO.RestrictColumns = True
        Me.FpSpread_SheetOUTIO.RestrictRows = True
        Me.FpSpread_SheetOUTIO.RowHeader.Columns.Default.Resizable = False
        Me.FpSpread_SheetOUTIO.RowHeader.Columns.Get(0).Width = 24.0!
        Me.FpSpread_SheetOUTIO.RowHeader.DefaultStyle.BackColor = System.Drawing.Color.Cyan
        Me.FpSpread_SheetOUTIO.RowHeader.DefaultStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.FpSpread_SheetOUTIO.RowHeader.DefaultStyle.Parent = "RowHeaderEnhanced"
        Me.FpSpread_SheetOUTIO.RowHeader.Rows.Default.Resizable = False
        Me.FpSpread_SheetOUTIO.Rows.Default.Height = 18.0!
        Me.FpSpread_SheetOUTIO.Rows.Default.Resizable = False
        Me.FpSpread_SheetOUTIO.SelectionPolicy = FarPoint.Win.Spread.Model.SelectionPolicy.MultiRange
        Me.FpSpread_SheetOUTIO.SelectionUnit = FarPoint.Win.Spread.Model.SelectionUnit.Cell
        Me.FpSpread_SheetOUTIO.VerticalGridLine = New FarPoint.Win.Spread.GridLine(FarPoint.Win.Spread.GridLineType.Flat, System.Drawing.Color.Black, System.Drawing.SystemColors.ControlLightLight, System.Drawing.SystemColors.ControlDark, 1)
        Me.FpSpread_SheetOUTIO.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.A1
        '
        'FpSpreadSheetOUT
        '
        Me.FpSpreadSheetOUT.AccessibleDescription = "FpSpreadSheetOUT, Sheet1, Row 0, Column 0, "
        Me.FpSpreadSheetOUT.AllowUserZoom = False
        Me.FpSpreadSheetOUT.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.FpSpreadSheetOUT.AutoClipboard = False
        Me.FpSpreadSheetOUT.BorderCollapse = FarPoint.Win.Spread.BorderCollapse.Collapse
        Me.FpSpreadSheetOUT.ColumnSplitBoxPolicy = FarPoint.Win.Spread.SplitBoxPolicy.Never
        Me.FpSpreadSheetOUT.EditModeReplace = True
        Me.FpSpreadSheetOUT.FocusRenderer = New FarPoint.Win.Spread.EnhancedFocusIndicatorRenderer(1)
        Me.FpSpreadSheetOUT.HorizontalScrollBar.Buttons = New FarPoint.Win.Spread.FpScrollBarButtonCollection("BackwardLineButton,ThumbTrack,ForwardLineButton")
        Me.FpSpreadSheetOUT.HorizontalScrollBar.Name = ""
        Me.FpSpreadSheetOUT.HorizontalScrollBar.Renderer = New FarPoint.Win.Spread.DefaultScrollBarRenderer()
        Me.FpSpreadSheetOUT.HorizontalScrollBar.TabIndex = 2
        Me.FpSpreadSheetOUT.HorizontalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.AsNeeded
        Me.FpSpreadSheetOUT.Location = New System.Drawing.Point(8, 29)
        Me.FpSpreadSheetOUT.Name = "FpSpreadSheetOUT"
        Me.FpSpreadSheetOUT.RowSplitBoxPolicy = FarPoint.Win.Spread.SplitBoxPolicy.Never
        Me.FpSpreadSheetOUT.ScrollBarTrackPolicy = FarPoint.Win.Spread.ScrollBarTrackPolicy.Both
        Me.FpSpreadSheetOUT.SelectionBlockOptions = FarPoint.Win.Spread.SelectionBlockOptions.Cells
        Me.FpSpreadSheetOUT.Sheets.AddRange(New FarPoint.Win.Spread.SheetView() {Me.FpSpread_SheetOUT})
        Me.FpSpreadSheetOUT.Size = New System.Drawing.Size(244, 399)
        Me.FpSpreadSheetOUT.TabIndex = 25
        Me.FpSpreadSheetOUT.VerticalScrollBar.Buttons = New FarPoint.Win.Spread.FpScrollBarButtonCollection("BackwardLineButton,ThumbTrack,ForwardLineButton")
        Me.FpSpreadSheetOUT.VerticalScrollBar.Name = ""
        Me.FpSpreadSheetOUT.VerticalScrollBar.Renderer = New FarPoint.Win.Spread.DefaultScrollBarRenderer()
        Me.FpSpreadSheetOUT.VerticalScrollBar.TabIndex = 1
        Me.FpSpreadSheetOUT.SetViewportLeftColumn(0, 0, 1)
        Me.FpSpreadSheetOUT.SetActiveViewport(0, 0, -1)
        '
        'FpSpread_SheetOUT
        '
        Me.FpSpread_SheetOUT.Reset()
        Me.FpSpread_SheetOUT.SheetName = "Sheet1"
        Me.FpSpread_SheetOUT.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.R1C1
        '  Formulas and custom names must be loaded with R1C1 reference style
        Me.FpSpread_SheetOUT.ColumnCount = 2
        Me.FpSpread_SheetOUT.RowCount = 67
        Me.FpSpread_SheetOUT.RowHeader.ColumnCount = 2
        Me.FpSpread_SheetOUT.AutoCalculation = False
        Me.FpSpread_SheetOUT.ColumnFooter.Columns.Default.Resizable = False
        Me.FpSpread_SheetOUT.ColumnFooter.Columns.Default.VisualStyles = FarPoint.Win.VisualStyles.Off
        Me.FpSpread_SheetOUT.ColumnFooter.DefaultStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.FpSpread_SheetOUT.ColumnFooter.DefaultStyle.Parent = "ColumnFooterEnhanced"
        Me.FpSpread_SheetOUT.ColumnFooter.Rows.Default.VisualStyles = FarPoint.Win.VisualStyles.Off
        Me.FpSpread_SheetOUT.ColumnHeader.Cells.Get(0, 0).BackColor = System.Drawing.Color.Cyan
        Me.FpSpread_SheetOUT.ColumnHeader.Cells.Get(0, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.FpSpread_SheetOUT.ColumnHeader.Cells.Get(0, 0).Value = "割付信号名"
        Me.FpSpread_SheetOUT.ColumnHeader.Cells.Get(0, 0).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.FpSpread_SheetOUT.ColumnHeader.Cells.Get(0, 1).BackColor = System.Drawing.Color.Cyan
        Me.FpSpread_SheetOUT.ColumnHeader.Cells.Get(0, 1).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.FpSpread_SheetOUT.ColumnHeader.Cells.Get(0, 1).Value = "コメント"
        Me.FpSpread_SheetOUT.ColumnHeader.Cells.Get(0, 1).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.FpSpread_SheetOUT.ColumnHeader.Columns.Default.Resizable = False
        Me.FpSpread_SheetOUT.ColumnHeader.Columns.Default.VisualStyles = FarPoint.Win.VisualStyles.Off
        Me.FpSpread_SheetOUT.ColumnHeader.DefaultStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.FpSpread_SheetOUT.ColumnHeader.DefaultStyle.Parent = "ColumnHeaderEnhanced"
        Me.FpSpread_SheetOUT.ColumnHeader.Rows.Default.VisualStyles = FarPoint.Win.VisualStyles.Off
        Me.FpSpread_SheetOUT.ColumnHeader.Visible = False
        Me.FpSpread_SheetOUT.Columns.Default.Resizable = False
        Dim TextCellType1 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        TextCellType1.Static = True
        Me.FpSpread_SheetOUT.Columns.Get(0).CellType = TextCellType1
        Me.FpSpread_SheetOUT.Columns.Get(0).Label = "割付信号名"
        Me.FpSpread_SheetOUT.Columns.Get(0).Locked = False
        Me.FpSpread_SheetOUT.Columns.Get(0).Width = 170.0!
        Me.FpSpread_SheetOUT.Columns.Get(1).CanFocus = False
        Dim TextCellType2 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        Me.FpSpread_SheetOUT.Columns.Get(1).CellType = TextCellType2
        Me.FpSpread_SheetOUT.Columns.Get(1).Label = "コメント"
        Me.FpSpread_SheetOUT.Columns.Get(1).Width = 170.0!
        Me.FpSpread_SheetOUT.DefaultStyle.Border = New FarPoint.Win.LineBorder(System.Drawing.SystemColors.WindowFrame)
        Me.FpSpread_SheetOUT.DefaultStyle.HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
        Me.FpSpread_SheetOUT.DefaultStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.FpSpread_SheetOUT.DefaultStyle.Parent = "DataAreaDefault"
        Me.FpSpread_SheetOUT.DefaultStyle.VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.FpSpread_SheetOUT.FrozenColumnCount = 1
        Me.FpSpread_SheetOUT.GrayAreaBackColor = System.Drawing.Color.DarkGray
        Me.FpSpread_SheetOUT.LockBackColor = System.Drawing.Color.Silver
        Me.FpSpread_SheetOUT.RowHeader.AutoText = FarPoint.Win.Spread.HeaderAutoText.Blank
        Me.FpSpread_SheetOUT.RowHeader.Cells.Get(0, 0).BackColor = System.Drawing.Color.Cyan
        Dim TextCellType5 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        TextCellType5.TextOrientation = FarPoint.Win.TextOrientation.TextTopDown
        Me.FpSpread_SheetOUT.RowHeader.Cells.Get(0, 0).CellType = TextCellType5
        Me.FpSpread_SheetOUT.RowHeader.Cells.Get(0, 0).RowSpan = 16
        Me.FpSpread_SheetOUT.RowHeader.Cells.Get(0, 1).Value = "1"
        Me.FpSpread_SheetOUT.RowHeader.Cells.Get(1, 1).Value = "2"
        Me.FpSpread_SheetOUT.RowHeader.Cells.Get(2, 1).Value = "3"
        Me.FpSpread_SheetOUT.RowHeader.Cells.Get(3, 1).Value = "4"
        Me.FpSpread_SheetOUT.RowHeader.Cells.Get(4, 1).Value = "5"
        Me.FpSpread_SheetOUT.RowHeader.Cells.Get(5, 1).Value = "6"
        Me.FpSpread_SheetOUT.RowHeader.Cells.Get(6, 1).Value = "7"
        Me.FpSpread_SheetOUT.RowHeader.Cells.Get(7, 1).Value = "8"
        Me.FpSpread_SheetOUT.RowHeader.Cells.Get(8, 1).Value = "9"
        Me.FpSpread_SheetOUT.RowHeader.Cells.Get(9, 1).Value = "10"
        Me.FpSpread_SheetOUT.RowHeader.Cells.Get(10, 1).Value = "11"
        Me.FpSpread_SheetOUT.RowHeader.Cells.Get(11, 1).Value = "12"
        Me.FpSpread_SheetOUT.RowHeader.Cells.Get(12, 1).Value = "13"
        Me.FpSpread_SheetOUT.RowHeader.Cells.Get(13, 1).Value = "14"
        Me.FpSpread_SheetOUT.RowHeader.Cells.Get(14, 1).Value = "15"
        Me.FpSpread_SheetOUT.RowHeader.Cells.Get(15, 1).Value = "16"
        Me.FpSpread_SheetOUT.RowHeader.Cells.Get(16, 0).BackColor = System.Drawing.Color.Cyan
        Dim TextCellType6 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        TextCellType6.TextOrientation = FarPoint.Win.TextOrientation.TextTopDown
        Me.FpSpread_SheetOUT.RowHeader.Cells.Get(16, 0).CellType = TextCellType6
        Me.FpSpread_SheetOUT.RowHeader.Cells.Get(16, 0).RowSpan = 2
        Me.FpSpread_SheetOUT.RowHeader.Cells.Get(16, 1).Value = "1"
        Me.FpSpread_SheetOUT.RowHeader.Cells.Get(17, 1).Value = "2"
        Me.FpSpread_SheetOUT.RowHeader.Cells.Get(18, 0).BackColor = System.Drawing.Color.Cyan
        Dim TextCellType7 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        TextCellType7.TextOrientation = FarPoint.Win.TextOrientation.TextTopDown
        Me.FpSpread_SheetOUT.RowHeader.Cells.Get(18, 0).CellType = TextCellType7
        Me.FpSpread_SheetOUT.RowHeader.Cells.Get(18, 0).RowSpan = 16
        Me.FpSpread_SheetOUT.RowHeader.Cells.Get(18, 1).Value = "1"
        Me.FpSpread_SheetOUT.RowHeader.Cells.Get(19, 1).Value = "2"
        Me.FpSpread_SheetOUT.RowHeader.Cells.Get(20, 1).Value = "3"
        Me.FpSpread_SheetOUT.RowHeader.Cells.Get(21, 1).Value = "4"
        Me.FpSpread_SheetOUT.RowHeader.Cells.Get(22, 1).Value = "5"
        Me.FpSpread_SheetOUT.RowHeader.Cells.Get(23, 1).Value = "6"
        Me.FpSpread_SheetOUT.RowHeader.Cells.Get(24, 1).Value = "7"
        Me.FpSpread_SheetOUT.RowHeader.Cells.Get(25, 1).Value = "8"
        Me.FpSpread_SheetOUT.RowHeader.Cells.Get(26, 1).Value = "9"
        Me.FpSpread_SheetOUT.RowHeader.Cells.Get(27, 1).Value = "10"
        Me.FpSpread_SheetOUT.RowHeader.Cells.Get(28, 1).Value = "11"
        Me.FpSpread_SheetOUT.RowHeader.Cells.Get(29, 1).Value = "12"
        Me.FpSpread_SheetOUT.RowHeader.Cells.Get(30, 1).Value = "13"
        Me.FpSpread_SheetOUT.RowHeader.Cells.Get(31, 1).Value = "14"
        Me.FpSpread_SheetOUT.RowHeader.Cells.Get(32, 1).Value = "15"
        Me.FpSpread_SheetOUT.RowHeader.Cells.Get(33, 1).Value = "16"
        Me.FpSpread_SheetOUT.RowHeader.Cells.Get(34, 0).BackColor = System.Drawing.Color.Cyan
        Dim TextCellType8 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        TextCellType8.TextOrientation = FarPoint.Win.TextOrientation.TextTopDown
        Me.FpSpread_SheetOUT.RowHeader.Cells.Get(34, 0).CellType = TextCellType8
        Me.FpSpread_SheetOUT.RowHeader.Cells.Get(34, 0).RowSpan = 6

    End Sub

End Class
