Imports Microsoft.VisualBasic.PowerPacks
Imports FarPoint.Win.Spread
Imports FarPoint.Win
Imports FarPoint.Win.Spread.CellType
Partial Class frmPlcLadder
    Inherits System.Windows.Forms.Form

    'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーを使用して変更できます。  
    'コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart4()
        Dim LineBorder40 As FarPoint.Win.LineBorder = New FarPoint.Win.LineBorder(System.Drawing.SystemColors.WindowFrame)
        Dim DefaultScrollBarRenderer27 As FarPoint.Win.Spread.DefaultScrollBarRenderer = New FarPoint.Win.Spread.DefaultScrollBarRenderer
        Dim DefaultScrollBarRenderer28 As FarPoint.Win.Spread.DefaultScrollBarRenderer = New FarPoint.Win.Spread.DefaultScrollBarRenderer
        Dim TextCellType15 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType16 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim LineBorder41 As FarPoint.Win.LineBorder = New FarPoint.Win.LineBorder(System.Drawing.SystemColors.WindowFrame)
        Dim TextCellType17 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType18 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType19 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType20 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType21 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType22 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim LineBorder42 As FarPoint.Win.LineBorder = New FarPoint.Win.LineBorder(System.Drawing.SystemColors.WindowFrame)
        Dim DefaultScrollBarRenderer29 As FarPoint.Win.Spread.DefaultScrollBarRenderer = New FarPoint.Win.Spread.DefaultScrollBarRenderer
        Dim DefaultScrollBarRenderer30 As FarPoint.Win.Spread.DefaultScrollBarRenderer = New FarPoint.Win.Spread.DefaultScrollBarRenderer
        Dim TextCellType23 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType24 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim DefaultScrollBarRenderer31 As FarPoint.Win.Spread.DefaultScrollBarRenderer = New FarPoint.Win.Spread.DefaultScrollBarRenderer
        Dim DefaultScrollBarRenderer32 As FarPoint.Win.Spread.DefaultScrollBarRenderer = New FarPoint.Win.Spread.DefaultScrollBarRenderer
        Dim TextCellType25 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType26 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        ''
        ''FpSpread_CmtExtInp
        ''
        Me.FpSpread_CmtExtInp.RowHeader.Cells.Get(IMG_IDX_V_LINE_OFF, 1).StyleName = "StyleHeader1"
        Me.FpSpread_CmtExtInp.RowHeader.Cells.Get(IMG_IDX_V_LINE_OFF, 1).Value = "3"
        Me.FpSpread_CmtExtInp.RowHeader.Cells.Get(IMG_IDX_V_LINE_ON, 1).StyleName = "StyleHeader1"
        Me.FpSpread_CmtExtInp.RowHeader.Cells.Get(IMG_IDX_V_LINE_ON, 1).Value = "4"
        Me.FpSpread_CmtExtInp.RowHeader.Cells.Get(20, 0).RowSpan = 16
        Me.FpSpread_CmtExtInp.RowHeader.Cells.Get(20, 0).StyleName = "StyleHeader2"
        Me.FpSpread_CmtExtInp.RowHeader.Cells.Get(20, 1).StyleName = "StyleHeader1"
        Me.FpSpread_CmtExtInp.RowHeader.Cells.Get(20, 1).Value = "1"
        Me.FpSpread_CmtExtInp.RowHeader.Cells.Get(21, 1).StyleName = "StyleHeader1"
        Me.FpSpread_CmtExtInp.RowHeader.Cells.Get(21, 1).Value = "2"
        Me.FpSpread_CmtExtInp.RowHeader.Cells.Get(22, 1).StyleName = "StyleHeader1"
        Me.FpSpread_CmtExtInp.RowHeader.Cells.Get(22, 1).Value = "3"
        Me.FpSpread_CmtExtInp.RowHeader.Cells.Get(23, 1).StyleName = "StyleHeader1"
        Me.FpSpread_CmtExtInp.RowHeader.Cells.Get(23, 1).Value = "4"
        Me.FpSpread_CmtExtInp.RowHeader.Cells.Get(24, 1).StyleName = "StyleHeader1"
        Me.FpSpread_CmtExtInp.RowHeader.Cells.Get(24, 1).Value = "5"
        Me.FpSpread_CmtExtInp.RowHeader.Cells.Get(25, 1).StyleName = "StyleHeader1"
        Me.FpSpread_CmtExtInp.RowHeader.Cells.Get(25, 1).Value = "6"
        Me.FpSpread_CmtExtInp.RowHeader.Cells.Get(26, 1).StyleName = "StyleHeader1"
        Me.FpSpread_CmtExtInp.RowHeader.Cells.Get(26, 1).Value = "7"
        Me.FpSpread_CmtExtInp.RowHeader.Cells.Get(SHEET_LADDER_CELL_HEIGHT, 1).StyleName = "StyleHeader1"
        Me.FpSpread_CmtExtInp.RowHeader.Cells.Get(SHEET_LADDER_CELL_HEIGHT, 1).Value = "8"
        Me.FpSpread_CmtExtInp.RowHeader.Cells.Get(28, 1).StyleName = "StyleHeader1"
        Me.FpSpread_CmtExtInp.RowHeader.Cells.Get(28, 1).Value = "9"
        Me.FpSpread_CmtExtInp.RowHeader.Cells.Get(29, 1).StyleName = "StyleHeader1"
        Me.FpSpread_CmtExtInp.RowHeader.Cells.Get(29, 1).Value = "10"
        Me.FpSpread_CmtExtInp.RowHeader.Cells.Get(30, 1).StyleName = "StyleHeader1"
        Me.FpSpread_CmtExtInp.RowHeader.Cells.Get(30, 1).Value = "11"
        Me.FpSpread_CmtExtInp.RowHeader.Cells.Get(31, 1).StyleName = "StyleHeader1"
        Me.FpSpread_CmtExtInp.RowHeader.Cells.Get(31, 1).Value = "12"
        Me.FpSpread_CmtExtInp.RowHeader.Cells.Get(32, 1).StyleName = "StyleHeader1"
        Me.FpSpread_CmtExtInp.RowHeader.Cells.Get(32, 1).Value = "13"
        Me.FpSpread_CmtExtInp.RowHeader.Cells.Get(33, 1).StyleName = "StyleHeader1"
        Me.FpSpread_CmtExtInp.RowHeader.Cells.Get(33, 1).Value = "14"
        Me.FpSpread_CmtExtInp.RowHeader.Cells.Get(34, 1).StyleName = "StyleHeader1"
        Me.FpSpread_CmtExtInp.RowHeader.Cells.Get(34, 1).Value = "15"
        Me.FpSpread_CmtExtInp.RowHeader.Cells.Get(35, 1).StyleName = "StyleHeader1"
        Me.FpSpread_CmtExtInp.RowHeader.Cells.Get(35, 1).Value = "16"
        Me.FpSpread_CmtExtInp.RowHeader.Cells.Get(36, 0).RowSpan = 6
        Me.FpSpread_CmtExtInp.RowHeader.Cells.Get(36, 0).StyleName = "StyleHeader2"
        Me.FpSpread_CmtExtInp.RowHeader.Cells.Get(36, 1).StyleName = "StyleHeader1"
        Me.FpSpread_CmtExtInp.RowHeader.Cells.Get(36, 1).Value = "1"
        Me.FpSpread_CmtExtInp.RowHeader.Cells.Get(37, 1).StyleName = "StyleHeader1"
        Me.FpSpread_CmtExtInp.RowHeader.Cells.Get(37, 1).Value = "2"
        Me.FpSpread_CmtExtInp.RowHeader.Cells.Get(38, 1).StyleName = "StyleHeader1"
        Me.FpSpread_CmtExtInp.RowHeader.Cells.Get(38, 1).Value = "3"
        Me.FpSpread_CmtExtInp.RowHeader.Cells.Get(39, 1).StyleName = "StyleHeader1"
        Me.FpSpread_CmtExtInp.RowHeader.Cells.Get(39, 1).Value = "4"
        Me.FpSpread_CmtExtInp.RowHeader.Cells.Get(40, 1).StyleName = "StyleHeader1"
        Me.FpSpread_CmtExtInp.RowHeader.Cells.Get(40, 1).Value = "5"
        Me.FpSpread_CmtExtInp.RowHeader.Cells.Get(41, 1).StyleName = "StyleHeader1"
        Me.FpSpread_CmtExtInp.RowHeader.Cells.Get(41, 1).Value = "6"
        Me.FpSpread_CmtExtInp.RowHeader.Cells.Get(42, 0).RowSpan = 24
        Me.FpSpread_CmtExtInp.RowHeader.Cells.Get(42, 0).StyleName = "StyleHeader2"
        Me.FpSpread_CmtExtInp.RowHeader.Cells.Get(42, 1).StyleName = "StyleHeader1"
        Me.FpSpread_CmtExtInp.RowHeader.Cells.Get(42, 1).Value = "1"
        Me.FpSpread_CmtExtInp.RowHeader.Cells.Get(43, 1).StyleName = "StyleHeader1"
        Me.FpSpread_CmtExtInp.RowHeader.Cells.Get(43, 1).Value = "2"
        Me.FpSpread_CmtExtInp.RowHeader.Cells.Get(44, 1).StyleName = "StyleHeader1"
        Me.FpSpread_CmtExtInp.RowHeader.Cells.Get(44, 1).Value = "3"
        Me.FpSpread_CmtExtInp.RowHeader.Cells.Get(45, 1).StyleName = "StyleHeader1"
        Me.FpSpread_CmtExtInp.RowHeader.Cells.Get(45, 1).Value = "4"
        Me.FpSpread_CmtExtInp.RowHeader.Cells.Get(46, 1).StyleName = "StyleHeader1"
        Me.FpSpread_CmtExtInp.RowHeader.Cells.Get(46, 1).Value = "5"
        Me.FpSpread_CmtExtInp.RowHeader.Cells.Get(47, 1).StyleName = "StyleHeader1"
        Me.FpSpread_CmtExtInp.RowHeader.Cells.Get(47, 1).Value = "6"
        Me.FpSpread_CmtExtInp.RowHeader.Cells.Get(48, 1).StyleName = "StyleHeader1"
        Me.FpSpread_CmtExtInp.RowHeader.Cells.Get(48, 1).Value = "7"
        Me.FpSpread_CmtExtInp.RowHeader.Cells.Get(49, 1).StyleName = "StyleHeader1"
        Me.FpSpread_CmtExtInp.RowHeader.Cells.Get(49, 1).Value = "8"
        Me.FpSpread_CmtExtInp.RowHeader.Cells.Get(50, 1).StyleName = "StyleHeader1"
        Me.FpSpread_CmtExtInp.RowHeader.Cells.Get(50, 1).Value = "9"
        Me.FpSpread_CmtExtInp.RowHeader.Cells.Get(51, 1).StyleName = "StyleHeader1"
        Me.FpSpread_CmtExtInp.RowHeader.Cells.Get(51, 1).Value = "10"
        Me.FpSpread_CmtExtInp.RowHeader.Cells.Get(52, 1).StyleName = "StyleHeader1"
        Me.FpSpread_CmtExtInp.RowHeader.Cells.Get(52, 1).Value = "11"
        Me.FpSpread_CmtExtInp.RowHeader.Cells.Get(53, 1).StyleName = "StyleHeader1"
        Me.FpSpread_CmtExtInp.RowHeader.Cells.Get(53, 1).Value = "12"
        Me.FpSpread_CmtExtInp.RowHeader.Cells.Get(54, 1).StyleName = "StyleHeader1"
        Me.FpSpread_CmtExtInp.RowHeader.Cells.Get(54, 1).Value = "13"
        Me.FpSpread_CmtExtInp.RowHeader.Cells.Get(55, 1).StyleName = "StyleHeader1"
        Me.FpSpread_CmtExtInp.RowHeader.Cells.Get(55, 1).Value = "14"
        Me.FpSpread_CmtExtInp.RowHeader.Cells.Get(56, 1).StyleName = "StyleHeader1"
        Me.FpSpread_CmtExtInp.RowHeader.Cells.Get(56, 1).Value = "15"
        Me.FpSpread_CmtExtInp.RowHeader.Cells.Get(57, 1).StyleName = "StyleHeader1"
        Me.FpSpread_CmtExtInp.RowHeader.Cells.Get(57, 1).Value = "16"
        Me.FpSpread_CmtExtInp.RowHeader.Cells.Get(58, 1).StyleName = "StyleHeader1"
        Me.FpSpread_CmtExtInp.RowHeader.Cells.Get(58, 1).Value = "17"
        Me.FpSpread_CmtExtInp.RowHeader.Cells.Get(59, 1).StyleName = "StyleHeader1"
        Me.FpSpread_CmtExtInp.RowHeader.Cells.Get(59, 1).Value = "18"
        Me.FpSpread_CmtExtInp.RowHeader.Cells.Get(60, 1).StyleName = "StyleHeader1"
        Me.FpSpread_CmtExtInp.RowHeader.Cells.Get(60, 1).Value = "19"
        Me.FpSpread_CmtExtInp.RowHeader.Cells.Get(61, 1).StyleName = "StyleHeader1"
        Me.FpSpread_CmtExtInp.RowHeader.Cells.Get(61, 1).Value = "20"
        Me.FpSpread_CmtExtInp.RowHeader.Cells.Get(62, 1).StyleName = "StyleHeader1"
        Me.FpSpread_CmtExtInp.RowHeader.Cells.Get(62, 1).Value = "21"
        Me.FpSpread_CmtExtInp.RowHeader.Cells.Get(63, 1).StyleName = "StyleHeader1"
        Me.FpSpread_CmtExtInp.RowHeader.Cells.Get(63, 1).Value = "22"
        Me.FpSpread_CmtExtInp.RowHeader.Cells.Get(64, 1).StyleName = "StyleHeader1"
        Me.FpSpread_CmtExtInp.RowHeader.Cells.Get(64, 1).Value = "23"
        Me.FpSpread_CmtExtInp.RowHeader.Cells.Get(65, 1).StyleName = "StyleHeader1"
        Me.FpSpread_CmtExtInp.RowHeader.Cells.Get(65, 1).Value = "24"
        Me.FpSpread_CmtExtInp.RowHeader.Cells.Get(66, 0).RowSpan = 3
        Me.FpSpread_CmtExtInp.RowHeader.Cells.Get(66, 0).StyleName = "StyleHeader2"
        Me.FpSpread_CmtExtInp.RowHeader.Cells.Get(66, 1).StyleName = "StyleHeader1"
        Me.FpSpread_CmtExtInp.RowHeader.Cells.Get(66, 1).Value = "1"
        Me.FpSpread_CmtExtInp.RowHeader.Cells.Get(67, 1).StyleName = "StyleHeader1"
        Me.FpSpread_CmtExtInp.RowHeader.Cells.Get(67, 1).Value = "2"
        Me.FpSpread_CmtExtInp.RowHeader.Cells.Get(68, 1).StyleName = "StyleHeader1"
        Me.FpSpread_CmtExtInp.RowHeader.Cells.Get(68, 1).Value = "3"
        Me.FpSpread_CmtExtInp.RowHeader.Columns.Default.CanFocus = False
        Me.FpSpread_CmtExtInp.RowHeader.Columns.Default.Resizable = False
        Me.FpSpread_CmtExtInp.RowHeader.Columns.Default.VisualStyles = FarPoint.Win.VisualStyles.Off
        Me.FpSpread_CmtExtInp.RowHeader.Columns.Get(0).Width = 32.0!
        Me.FpSpread_CmtExtInp.RowHeader.Columns.Get(1).Width = 20.0!
        Me.FpSpread_CmtExtInp.RowHeader.DefaultStyle.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.FpSpread_CmtExtInp.RowHeader.DefaultStyle.Border = LineBorder40
        Me.FpSpread_CmtExtInp.RowHeader.DefaultStyle.CanFocus = False
        Me.FpSpread_CmtExtInp.RowHeader.DefaultStyle.Locked = False
        Me.FpSpread_CmtExtInp.RowHeader.DefaultStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.FpSpread_CmtExtInp.RowHeader.DefaultStyle.Parent = "RowHeaderEnhanced"
        Me.FpSpread_CmtExtInp.RowHeader.Rows.Default.CanFocus = False
        Me.FpSpread_CmtExtInp.RowHeader.Rows.Default.Resizable = False
        Me.FpSpread_CmtExtInp.RowHeader.Rows.Default.VisualStyles = FarPoint.Win.VisualStyles.Off
        Me.FpSpread_CmtExtInp.Rows.Default.Height = 18.0!
        Me.FpSpread_CmtExtInp.Rows.Default.Resizable = False
        Me.FpSpread_CmtExtInp.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.A1
        '
        'TabPage13
        '
        Me.TabPage13.Controls.Add(Me.FpSpreadCmtExtOut)
        Me.TabPage13.Controls.Add(Me.Label8)
        Me.TabPage13.Location = New System.Drawing.Point(4, 22)
        Me.TabPage13.Name = "TabPage13"
        Me.TabPage13.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage13.Size = New System.Drawing.Size(747, 500)
        Me.TabPage13.TabIndex = 1
        Me.TabPage13.Text = "出力"
        Me.TabPage13.UseVisualStyleBackColor = True
        '
        'FpSpreadCmtExtOut
        '
        Me.FpSpreadCmtExtOut.AccessibleDescription = "FpSpreadCmtExtOut, Sheet1, Row 0, Column 0, "
        Me.FpSpreadCmtExtOut.AllowUserZoom = False
        Me.FpSpreadCmtExtOut.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.FpSpreadCmtExtOut.AutoClipboard = False
        Me.FpSpreadCmtExtOut.BorderCollapse = FarPoint.Win.Spread.BorderCollapse.Collapse
        Me.FpSpreadCmtExtOut.ColumnSplitBoxPolicy = FarPoint.Win.Spread.SplitBoxPolicy.Never
        Me.FpSpreadCmtExtOut.EditModeReplace = True
        Me.FpSpreadCmtExtOut.FocusRenderer = New FarPoint.Win.Spread.EnhancedFocusIndicatorRenderer(1)
        Me.FpSpreadCmtExtOut.HorizontalScrollBar.Buttons = New FarPoint.Win.Spread.FpScrollBarButtonCollection("BackwardLineButton,ThumbTrack,ForwardLineButton")
        Me.FpSpreadCmtExtOut.HorizontalScrollBar.Name = ""
        Me.FpSpreadCmtExtOut.HorizontalScrollBar.Renderer = DefaultScrollBarRenderer27
        Me.FpSpreadCmtExtOut.HorizontalScrollBar.TabIndex = 2
        Me.FpSpreadCmtExtOut.HorizontalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.Never
        Me.FpSpreadCmtExtOut.Location = New System.Drawing.Point(6, 29)
        Me.FpSpreadCmtExtOut.Name = "FpSpreadCmtExtOut"
        Me.FpSpreadCmtExtOut.RowSplitBoxPolicy = FarPoint.Win.Spread.SplitBoxPolicy.Never
        Me.FpSpreadCmtExtOut.ScrollBarTrackPolicy = FarPoint.Win.Spread.ScrollBarTrackPolicy.Vertical
        Me.FpSpreadCmtExtOut.SelectionBlockOptions = FarPoint.Win.Spread.SelectionBlockOptions.Cells
        Me.FpSpreadCmtExtOut.Sheets.AddRange(New FarPoint.Win.Spread.SheetView() {Me.FpSpread_CmtExtOut})
        Me.FpSpreadCmtExtOut.Size = New System.Drawing.Size(358, 465)
        Me.FpSpreadCmtExtOut.TabIndex = 24
        Me.FpSpreadCmtExtOut.VerticalScrollBar.Buttons = New FarPoint.Win.Spread.FpScrollBarButtonCollection("BackwardLineButton,ThumbTrack,ForwardLineButton")
        Me.FpSpreadCmtExtOut.VerticalScrollBar.Name = ""
        Me.FpSpreadCmtExtOut.VerticalScrollBar.Renderer = DefaultScrollBarRenderer28
        Me.FpSpreadCmtExtOut.VerticalScrollBar.TabIndex = 3
        Me.FpSpreadCmtExtOut.SetViewportLeftColumn(0, 0, 1)
        Me.FpSpreadCmtExtOut.SetActiveViewport(0, 0, -1)
        '
        'FpSpread_CmtExtOut
        '
        Me.FpSpread_CmtExtOut.Reset()
        Me.FpSpread_CmtExtOut.SheetName = "Sheet1"
        Me.FpSpread_CmtExtOut.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.R1C1
        '  Formulas and custom names must be loaded with R1C1 reference style
        Me.FpSpread_CmtExtOut.ColumnCount = 2
        Me.FpSpread_CmtExtOut.RowCount = 67
        Me.FpSpread_CmtExtOut.RowHeader.ColumnCount = 2
        Me.FpSpread_CmtExtOut.AutoCalculation = False
        Me.FpSpread_CmtExtOut.ColumnFooter.Columns.Default.Resizable = False
        Me.FpSpread_CmtExtOut.ColumnFooter.Columns.Default.VisualStyles = FarPoint.Win.VisualStyles.Off
        Me.FpSpread_CmtExtOut.ColumnFooter.DefaultStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.FpSpread_CmtExtOut.ColumnFooter.DefaultStyle.Parent = "ColumnFooterEnhanced"
        Me.FpSpread_CmtExtOut.ColumnFooter.Rows.Default.VisualStyles = FarPoint.Win.VisualStyles.Off
        Me.FpSpread_CmtExtOut.ColumnHeader.Cells.Get(0, 0).BackColor = System.Drawing.Color.Cyan
        Me.FpSpread_CmtExtOut.ColumnHeader.Cells.Get(0, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
        Me.FpSpread_CmtExtOut.ColumnHeader.Cells.Get(0, 0).Value = "割付信号名"
        Me.FpSpread_CmtExtOut.ColumnHeader.Cells.Get(0, 0).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.FpSpread_CmtExtOut.ColumnHeader.Cells.Get(0, 1).BackColor = System.Drawing.Color.Cyan
        Me.FpSpread_CmtExtOut.ColumnHeader.Cells.Get(0, 1).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
        Me.FpSpread_CmtExtOut.ColumnHeader.Cells.Get(0, 1).Value = "コメント"
        Me.FpSpread_CmtExtOut.ColumnHeader.Cells.Get(0, 1).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.FpSpread_CmtExtOut.ColumnHeader.Columns.Default.Resizable = False
        Me.FpSpread_CmtExtOut.ColumnHeader.Columns.Default.VisualStyles = FarPoint.Win.VisualStyles.Off
        Me.FpSpread_CmtExtOut.ColumnHeader.DefaultStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.FpSpread_CmtExtOut.ColumnHeader.DefaultStyle.Parent = "ColumnHeaderEnhanced"
        Me.FpSpread_CmtExtOut.ColumnHeader.Rows.Default.VisualStyles = FarPoint.Win.VisualStyles.Off
        Me.FpSpread_CmtExtOut.ColumnHeader.Visible = False
        Me.FpSpread_CmtExtOut.Columns.Default.Resizable = False
        TextCellType15.Static = True
        Me.FpSpread_CmtExtOut.Columns.Get(0).CellType = TextCellType15
        Me.FpSpread_CmtExtOut.Columns.Get(0).Label = "割付信号名"
        Me.FpSpread_CmtExtOut.Columns.Get(0).Locked = False
        Me.FpSpread_CmtExtOut.Columns.Get(0).Width = 170.0!
        Me.FpSpread_CmtExtOut.Columns.Get(1).CanFocus = False
        TextCellType16.EnableSubEditor = False
        TextCellType16.FocusPosition = FarPoint.Win.Spread.CellType.EditorFocusCursorPosition.End
        Me.FpSpread_CmtExtOut.Columns.Get(1).CellType = TextCellType16
        Me.FpSpread_CmtExtOut.Columns.Get(1).Label = "コメント"
        Me.FpSpread_CmtExtOut.Columns.Get(1).Width = 170.0!
        Me.FpSpread_CmtExtOut.DefaultStyle.Border = LineBorder41
        Me.FpSpread_CmtExtOut.DefaultStyle.HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.General
        Me.FpSpread_CmtExtOut.DefaultStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.FpSpread_CmtExtOut.DefaultStyle.Parent = "DataAreaDefault"
        Me.FpSpread_CmtExtOut.DefaultStyle.VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.FpSpread_CmtExtOut.FrozenColumnCount = 1
        Me.FpSpread_CmtExtOut.GrayAreaBackColor = System.Drawing.Color.DarkGray
        Me.FpSpread_CmtExtOut.LockBackColor = System.Drawing.Color.Silver
        Me.FpSpread_CmtExtOut.RowHeader.AutoText = FarPoint.Win.Spread.HeaderAutoText.Blank
        Me.FpSpread_CmtExtOut.RowHeader.Cells.Get(0, 0).BackColor = System.Drawing.Color.Cyan
        TextCellType17.TextOrientation = FarPoint.Win.TextOrientation.TextVerticalFlipped
        Me.FpSpread_CmtExtOut.RowHeader.Cells.Get(0, 0).CellType = TextCellType17
        Me.FpSpread_CmtExtOut.RowHeader.Cells.Get(0, 0).RowSpan = 16
        Me.FpSpread_CmtExtOut.RowHeader.Cells.Get(0, 1).Value = "1"
        Me.FpSpread_CmtExtOut.RowHeader.Cells.Get(1, 1).Value = "2"
        Me.FpSpread_CmtExtOut.RowHeader.Cells.Get(2, 1).Value = "3"
        Me.FpSpread_CmtExtOut.RowHeader.Cells.Get(3, 1).Value = "4"
        Me.FpSpread_CmtExtOut.RowHeader.Cells.Get(4, 1).Value = "5"
        Me.FpSpread_CmtExtOut.RowHeader.Cells.Get(5, 1).Value = "6"
        Me.FpSpread_CmtExtOut.RowHeader.Cells.Get(6, 1).Value = "7"
        Me.FpSpread_CmtExtOut.RowHeader.Cells.Get(7, 1).Value = "8"
        Me.FpSpread_CmtExtOut.RowHeader.Cells.Get(8, 1).Value = "9"
        Me.FpSpread_CmtExtOut.RowHeader.Cells.Get(9, 1).Value = "10"
        Me.FpSpread_CmtExtOut.RowHeader.Cells.Get(IMG_IDX_B_CNT_OFF, 1).Value = "11"
        Me.FpSpread_CmtExtOut.RowHeader.Cells.Get(IMG_IDX_B_CNT_ON, 1).Value = "12"
        Me.FpSpread_CmtExtOut.RowHeader.Cells.Get(IMG_IDX_COIL_OFF, 1).Value = "13"
        Me.FpSpread_CmtExtOut.RowHeader.Cells.Get(13, 1).Value = "14"
        Me.FpSpread_CmtExtOut.RowHeader.Cells.Get(IMG_IDX_TIMER_OFF, 1).Value = "15"
        Me.FpSpread_CmtExtOut.RowHeader.Cells.Get(IMG_IDX_TIMER_ON, 1).Value = "16"
        Me.FpSpread_CmtExtOut.RowHeader.Cells.Get(16, 0).BackColor = System.Drawing.Color.Cyan
        TextCellType18.TextOrientation = FarPoint.Win.TextOrientation.TextVerticalFlipped
        Me.FpSpread_CmtExtOut.RowHeader.Cells.Get(16, 0).CellType = TextCellType18
        Me.FpSpread_CmtExtOut.RowHeader.Cells.Get(16, 0).RowSpan = 2
        Me.FpSpread_CmtExtOut.RowHeader.Cells.Get(16, 1).Value = "1"
        Me.FpSpread_CmtExtOut.RowHeader.Cells.Get(IMG_IDX_END, 1).Value = "2"
        Me.FpSpread_CmtExtOut.RowHeader.Cells.Get(IMG_IDX_V_LINE_OFF, 0).BackColor = System.Drawing.Color.Cyan
        TextCellType19.TextOrientation = FarPoint.Win.TextOrientation.TextVerticalFlipped
        Me.FpSpread_CmtExtOut.RowHeader.Cells.Get(IMG_IDX_V_LINE_OFF, 0).CellType = TextCellType19
        Me.FpSpread_CmtExtOut.RowHeader.Cells.Get(IMG_IDX_V_LINE_OFF, 0).RowSpan = 16
        Me.FpSpread_CmtExtOut.RowHeader.Cells.Get(IMG_IDX_V_LINE_OFF, 1).Value = "1"
        Me.FpSpread_CmtExtOut.RowHeader.Cells.Get(IMG_IDX_V_LINE_ON, 1).Value = "2"
        Me.FpSpread_CmtExtOut.RowHeader.Cells.Get(20, 1).Value = "3"
        Me.FpSpread_CmtExtOut.RowHeader.Cells.Get(21, 1).Value = "4"
        Me.FpSpread_CmtExtOut.RowHeader.Cells.Get(22, 1).Value = "5"
        Me.FpSpread_CmtExtOut.RowHeader.Cells.Get(23, 1).Value = "6"
        Me.FpSpread_CmtExtOut.RowHeader.Cells.Get(24, 1).Value = "7"
        Me.FpSpread_CmtExtOut.RowHeader.Cells.Get(25, 1).Value = "8"
        Me.FpSpread_CmtExtOut.RowHeader.Cells.Get(26, 1).Value = "9"
        Me.FpSpread_CmtExtOut.RowHeader.Cells.Get(SHEET_LADDER_CELL_HEIGHT, 1).Value = "10"
        Me.FpSpread_CmtExtOut.RowHeader.Cells.Get(28, 1).Value = "11"
        Me.FpSpread_CmtExtOut.RowHeader.Cells.Get(29, 1).Value = "12"
        Me.FpSpread_CmtExtOut.RowHeader.Cells.Get(30, 1).Value = "13"
        Me.FpSpread_CmtExtOut.RowHeader.Cells.Get(31, 1).Value = "14"
        Me.FpSpread_CmtExtOut.RowHeader.Cells.Get(32, 1).Value = "15"
        Me.FpSpread_CmtExtOut.RowHeader.Cells.Get(33, 1).Value = "16"
        Me.FpSpread_CmtExtOut.RowHeader.Cells.Get(34, 0).BackColor = System.Drawing.Color.Cyan
        TextCellType20.TextOrientation = FarPoint.Win.TextOrientation.TextVerticalFlipped
        Me.FpSpread_CmtExtOut.RowHeader.Cells.Get(34, 0).CellType = TextCellType20
        Me.FpSpread_CmtExtOut.RowHeader.Cells.Get(34, 0).RowSpan = 6
        Me.FpSpread_CmtExtOut.RowHeader.Cells.Get(34, 1).Value = "1"
        Me.FpSpread_CmtExtOut.RowHeader.Cells.Get(35, 1).Value = "2"
        Me.FpSpread_CmtExtOut.RowHeader.Cells.Get(36, 1).Value = "3"
        Me.FpSpread_CmtExtOut.RowHeader.Cells.Get(37, 1).Value = "4"
        Me.FpSpread_CmtExtOut.RowHeader.Cells.Get(38, 1).Value = "5"
        Me.FpSpread_CmtExtOut.RowHeader.Cells.Get(39, 1).Value = "6"
        Me.FpSpread_CmtExtOut.RowHeader.Cells.Get(40, 0).BackColor = System.Drawing.Color.Cyan
        TextCellType21.TextOrientation = FarPoint.Win.TextOrientation.TextVerticalFlipped
        Me.FpSpread_CmtExtOut.RowHeader.Cells.Get(40, 0).CellType = TextCellType21
        Me.FpSpread_CmtExtOut.RowHeader.Cells.Get(40, 0).RowSpan = 24
        Me.FpSpread_CmtExtOut.RowHeader.Cells.Get(40, 1).Value = "1"
        Me.FpSpread_CmtExtOut.RowHeader.Cells.Get(41, 1).Value = "2"
        Me.FpSpread_CmtExtOut.RowHeader.Cells.Get(42, 1).Value = "3"
        Me.FpSpread_CmtExtOut.RowHeader.Cells.Get(43, 1).Value = "4"
        Me.FpSpread_CmtExtOut.RowHeader.Cells.Get(44, 1).Value = "5"
        Me.FpSpread_CmtExtOut.RowHeader.Cells.Get(45, 1).Value = "6"
        Me.FpSpread_CmtExtOut.RowHeader.Cells.Get(46, 1).Value = "7"
        Me.FpSpread_CmtExtOut.RowHeader.Cells.Get(47, 1).Value = "8"
        Me.FpSpread_CmtExtOut.RowHeader.Cells.Get(48, 1).Value = "9"
        Me.FpSpread_CmtExtOut.RowHeader.Cells.Get(49, 1).Value = "10"
        Me.FpSpread_CmtExtOut.RowHeader.Cells.Get(50, 1).Value = "11"
        Me.FpSpread_CmtExtOut.RowHeader.Cells.Get(51, 1).Value = "12"
        Me.FpSpread_CmtExtOut.RowHeader.Cells.Get(52, 1).Value = "13"
        Me.FpSpread_CmtExtOut.RowHeader.Cells.Get(53, 1).Value = "14"
        Me.FpSpread_CmtExtOut.RowHeader.Cells.Get(54, 1).Value = "15"
        Me.FpSpread_CmtExtOut.RowHeader.Cells.Get(55, 1).Value = "16"
        Me.FpSpread_CmtExtOut.RowHeader.Cells.Get(56, 1).Value = "17"
        Me.FpSpread_CmtExtOut.RowHeader.Cells.Get(57, 1).Value = "18"
        Me.FpSpread_CmtExtOut.RowHeader.Cells.Get(58, 1).Value = "19"
        Me.FpSpread_CmtExtOut.RowHeader.Cells.Get(59, 1).Value = "20"
        Me.FpSpread_CmtExtOut.RowHeader.Cells.Get(60, 1).Value = "21"
        Me.FpSpread_CmtExtOut.RowHeader.Cells.Get(61, 1).Value = "22"
        Me.FpSpread_CmtExtOut.RowHeader.Cells.Get(62, 1).Value = "23"
        Me.FpSpread_CmtExtOut.RowHeader.Cells.Get(63, 1).Value = "24"
        Me.FpSpread_CmtExtOut.RowHeader.Cells.Get(64, 0).BackColor = System.Drawing.Color.Cyan
        TextCellType22.TextOrientation = FarPoint.Win.TextOrientation.TextVerticalFlipped
        Me.FpSpread_CmtExtOut.RowHeader.Cells.Get(64, 0).CellType = TextCellType22
        Me.FpSpread_CmtExtOut.RowHeader.Cells.Get(64, 0).RowSpan = 3
        Me.FpSpread_CmtExtOut.RowHeader.Cells.Get(64, 1).Value = "1"
        Me.FpSpread_CmtExtOut.RowHeader.Cells.Get(65, 1).Value = "2"
        Me.FpSpread_CmtExtOut.RowHeader.Cells.Get(66, 1).Value = "3"
        Me.FpSpread_CmtExtOut.RowHeader.Columns.Default.CanFocus = False
        Me.FpSpread_CmtExtOut.RowHeader.Columns.Default.Resizable = False
        Me.FpSpread_CmtExtOut.RowHeader.Columns.Default.VisualStyles = FarPoint.Win.VisualStyles.Off
        Me.FpSpread_CmtExtOut.RowHeader.Columns.Get(0).Width = 32.0!
        Me.FpSpread_CmtExtOut.RowHeader.Columns.Get(1).Width = 20.0!
        Me.FpSpread_CmtExtOut.RowHeader.DefaultStyle.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.FpSpread_CmtExtOut.RowHeader.DefaultStyle.Border = LineBorder42
        Me.FpSpread_CmtExtOut.RowHeader.DefaultStyle.CanFocus = False
        Me.FpSpread_CmtExtOut.RowHeader.DefaultStyle.Locked = False
        Me.FpSpread_CmtExtOut.RowHeader.DefaultStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.FpSpread_CmtExtOut.RowHeader.DefaultStyle.Parent = "RowHeaderEnhanced"
        Me.FpSpread_CmtExtOut.RowHeader.Rows.Default.CanFocus = False
        Me.FpSpread_CmtExtOut.RowHeader.Rows.Default.Resizable = False
        Me.FpSpread_CmtExtOut.RowHeader.Rows.Default.VisualStyles = FarPoint.Win.VisualStyles.Off
        Me.FpSpread_CmtExtOut.Rows.Default.Height = 18.0!
        Me.FpSpread_CmtExtOut.Rows.Default.Resizable = False
        Me.FpSpread_CmtExtOut.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.A1
        '
        'Label8
        '
        Me.Label8.Location = New System.Drawing.Point(8, IMG_IDX_TIMER_OFF)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(371, IMG_IDX_COIL_OFF)
        Me.Label8.TabIndex = 23
        Me.Label8.Text = "外部I/O出力"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.FpSpreadCmtIntInp)
        Me.TabPage1.Controls.Add(Me.FpSpreadCmtIntOut)
        Me.TabPage1.Controls.Add(Me.Label7)
        Me.TabPage1.Controls.Add(Me.Label4)
        Me.TabPage1.Location = New System.Drawing.Point(4, 22)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Size = New System.Drawing.Size(747, 500)
        Me.TabPage1.TabIndex = 2
        Me.TabPage1.Text = "タイマ"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'FpSpreadCmtIntInp
        '
        Me.FpSpreadCmtIntInp.AccessibleDescription = "FpSpreadCmtIntInp, Sheet1, Row 0, Column 0, "
        Me.FpSpreadCmtIntInp.AllowUserZoom = False
        Me.FpSpreadCmtIntInp.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.FpSpreadCmtIntInp.AutoClipboard = False
        Me.FpSpreadCmtIntInp.BorderCollapse = FarPoint.Win.Spread.BorderCollapse.Collapse
        Me.FpSpreadCmtIntInp.ColumnSplitBoxPolicy = FarPoint.Win.Spread.SplitBoxPolicy.Never
        Me.FpSpreadCmtIntInp.EditModeReplace = True
        Me.FpSpreadCmtIntInp.FocusRenderer = New FarPoint.Win.Spread.EnhancedFocusIndicatorRenderer(1)
        Me.FpSpreadCmtIntInp.HorizontalScrollBar.Buttons = New FarPoint.Win.Spread.FpScrollBarButtonCollection("BackwardLineButton,ThumbTrack,ForwardLineButton")
        Me.FpSpreadCmtIntInp.HorizontalScrollBar.Name = ""
        Me.FpSpreadCmtIntInp.HorizontalScrollBar.Renderer = DefaultScrollBarRenderer29
        Me.FpSpreadCmtIntInp.HorizontalScrollBar.TabIndex = 2
        Me.FpSpreadCmtIntInp.HorizontalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.Never
        Me.FpSpreadCmtIntInp.Location = New System.Drawing.Point(350, 32)
        Me.FpSpreadCmtIntInp.Name = "FpSpreadCmtIntInp"
        Me.FpSpreadCmtIntInp.RowSplitBoxPolicy = FarPoint.Win.Spread.SplitBoxPolicy.Never
        Me.FpSpreadCmtIntInp.ScrollBarTrackPolicy = FarPoint.Win.Spread.ScrollBarTrackPolicy.Vertical
        Me.FpSpreadCmtIntInp.SelectionBlockOptions = FarPoint.Win.Spread.SelectionBlockOptions.Cells
        Me.FpSpreadCmtIntInp.Sheets.AddRange(New FarPoint.Win.Spread.SheetView() {Me.FpSpread_CmtIntInp})
        Me.FpSpreadCmtIntInp.Size = New System.Drawing.Size(341, 465)
        Me.FpSpreadCmtIntInp.TabIndex = 28
        Me.FpSpreadCmtIntInp.VerticalScrollBar.Buttons = New FarPoint.Win.Spread.FpScrollBarButtonCollection("BackwardLineButton,ThumbTrack,ForwardLineButton")
        Me.FpSpreadCmtIntInp.VerticalScrollBar.Name = ""
        Me.FpSpreadCmtIntInp.VerticalScrollBar.Renderer = DefaultScrollBarRenderer30
        Me.FpSpreadCmtIntInp.VerticalScrollBar.TabIndex = 3
        Me.FpSpreadCmtIntInp.SetViewportLeftColumn(0, 0, 1)
        Me.FpSpreadCmtIntInp.SetActiveViewport(0, 0, -1)
        '
        'FpSpread_CmtIntInp
        '
        Me.FpSpread_CmtIntInp.Reset()
        Me.FpSpread_CmtIntInp.SheetName = "Sheet1"
        Me.FpSpread_CmtIntInp.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.R1C1
        '  Formulas and custom names must be loaded with R1C1 reference style
        Me.FpSpread_CmtIntInp.ColumnCount = 2
        Me.FpSpread_CmtIntInp.RowCount = SHEET_LADDER_MAX_STEP
        Me.FpSpread_CmtIntInp.AutoCalculation = False
        Me.FpSpread_CmtIntInp.ColumnFooter.Columns.Default.Resizable = False
        Me.FpSpread_CmtIntInp.ColumnHeader.Cells.Get(0, 0).BackColor = System.Drawing.Color.Cyan
        Me.FpSpread_CmtIntInp.ColumnHeader.Cells.Get(0, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
        Me.FpSpread_CmtIntInp.ColumnHeader.Cells.Get(0, 0).Value = "信号名"
        Me.FpSpread_CmtIntInp.ColumnHeader.Cells.Get(0, 0).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.FpSpread_CmtIntInp.ColumnHeader.Cells.Get(0, 1).BackColor = System.Drawing.Color.Cyan
        Me.FpSpread_CmtIntInp.ColumnHeader.Cells.Get(0, 1).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
        Me.FpSpread_CmtIntInp.ColumnHeader.Cells.Get(0, 1).Value = "コメント"
        Me.FpSpread_CmtIntInp.ColumnHeader.Cells.Get(0, 1).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.FpSpread_CmtIntInp.ColumnHeader.Columns.Default.Resizable = False
        Me.FpSpread_CmtIntInp.ColumnHeader.Rows.Get(0).Height = 18.0!
        Me.FpSpread_CmtIntInp.ColumnHeader.Visible = False
        Me.FpSpread_CmtIntInp.Columns.Default.Resizable = False
        TextCellType23.Static = True
        Me.FpSpread_CmtIntInp.Columns.Get(0).CellType = TextCellType23
        Me.FpSpread_CmtIntInp.Columns.Get(0).Font = New System.Drawing.Font("MS UI Gothic", 9.0!)
        Me.FpSpread_CmtIntInp.Columns.Get(0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.General
        Me.FpSpread_CmtIntInp.Columns.Get(0).Label = "信号名"
        Me.FpSpread_CmtIntInp.Columns.Get(0).Locked = False
        Me.FpSpread_CmtIntInp.Columns.Get(0).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.FpSpread_CmtIntInp.Columns.Get(0).Width = 234.0!
        Me.FpSpread_CmtIntInp.Columns.Get(1).CanFocus = False
        TextCellType24.EnableSubEditor = False
        TextCellType24.FocusPosition = FarPoint.Win.Spread.CellType.EditorFocusCursorPosition.End
        Me.FpSpread_CmtIntInp.Columns.Get(1).CellType = TextCellType24
        Me.FpSpread_CmtIntInp.Columns.Get(1).Font = New System.Drawing.Font("MS UI Gothic", 9.0!)
        Me.FpSpread_CmtIntInp.Columns.Get(1).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.General
        Me.FpSpread_CmtIntInp.Columns.Get(1).Label = "コメント"
        Me.FpSpread_CmtIntInp.Columns.Get(1).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.FpSpread_CmtIntInp.Columns.Get(1).Width = 234.0!
        Me.FpSpread_CmtIntInp.DefaultStyle.Font = New System.Drawing.Font("MS UI Gothic", 9.0!)
        Me.FpSpread_CmtIntInp.DefaultStyle.HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.General
        Me.FpSpread_CmtIntInp.DefaultStyle.Locked = False
        Me.FpSpread_CmtIntInp.DefaultStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.FpSpread_CmtIntInp.DefaultStyle.Parent = "DataAreaDefault"
        Me.FpSpread_CmtIntInp.DefaultStyle.VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.FpSpread_CmtIntInp.FrozenColumnCount = 1
        Me.FpSpread_CmtIntInp.GrayAreaBackColor = System.Drawing.Color.DarkGray
        Me.FpSpread_CmtIntInp.HorizontalGridLine = New FarPoint.Win.Spread.GridLine(FarPoint.Win.Spread.GridLineType.Flat, System.Drawing.Color.Black, System.Drawing.SystemColors.ControlLightLight, System.Drawing.SystemColors.ControlDark, 1)
        Me.FpSpread_CmtIntInp.LockBackColor = System.Drawing.Color.Silver
        Me.FpSpread_CmtIntInp.RestrictColumns = True
        Me.FpSpread_CmtIntInp.RestrictRows = True
        Me.FpSpread_CmtIntInp.RowHeader.Columns.Default.Resizable = False
        Me.FpSpread_CmtIntInp.RowHeader.Columns.Get(0).Width = 24.0!
        Me.FpSpread_CmtIntInp.RowHeader.DefaultStyle.BackColor = System.Drawing.Color.Cyan
        Me.FpSpread_CmtIntInp.RowHeader.DefaultStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.FpSpread_CmtIntInp.RowHeader.DefaultStyle.Parent = "RowHeaderEnhanced"
        Me.FpSpread_CmtIntInp.RowHeader.Rows.Default.Resizable = False
        Me.FpSpread_CmtIntInp.Rows.Default.Height = 18.0!
        Me.FpSpread_CmtIntInp.Rows.Default.Resizable = False
        Me.FpSpread_CmtIntInp.SelectionPolicy = FarPoint.Win.Spread.Model.SelectionPolicy.MultiRange
        Me.FpSpread_CmtIntInp.SelectionUnit = FarPoint.Win.Spread.Model.SelectionUnit.Row
        Me.FpSpread_CmtIntInp.VerticalGridLine = New FarPoint.Win.Spread.GridLine(FarPoint.Win.Spread.GridLineType.Flat, System.Drawing.Color.Black, System.Drawing.SystemColors.ControlLightLight, System.Drawing.SystemColors.ControlDark, 1)
        Me.FpSpread_CmtIntInp.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.A1
        '
        'FpSpreadCmtIntOut
        '
        Me.FpSpreadCmtIntOut.AccessibleDescription = "FpSpreadCmtIntOut, Sheet1, Row 0, Column 0, "
        Me.FpSpreadCmtIntOut.AllowUserZoom = False
        Me.FpSpreadCmtIntOut.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.FpSpreadCmtIntOut.AutoClipboard = False
        Me.FpSpreadCmtIntOut.BorderCollapse = FarPoint.Win.Spread.BorderCollapse.Collapse
        Me.FpSpreadCmtIntOut.ColumnSplitBoxPolicy = FarPoint.Win.Spread.SplitBoxPolicy.Never
        Me.FpSpreadCmtIntOut.EditModeReplace = True
        Me.FpSpreadCmtIntOut.FocusRenderer = New FarPoint.Win.Spread.EnhancedFocusIndicatorRenderer(1)
        Me.FpSpreadCmtIntOut.HorizontalScrollBar.Buttons = New FarPoint.Win.Spread.FpScrollBarButtonCollection("BackwardLineButton,ThumbTrack,ForwardLineButton")
        Me.FpSpreadCmtIntOut.HorizontalScrollBar.Name = ""
        Me.FpSpreadCmtIntOut.HorizontalScrollBar.Renderer = DefaultScrollBarRenderer31
        Me.FpSpreadCmtIntOut.HorizontalScrollBar.TabIndex = 4
        Me.FpSpreadCmtIntOut.HorizontalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.Never
        Me.FpSpreadCmtIntOut.Location = New System.Drawing.Point(3, 32)
        Me.FpSpreadCmtIntOut.Name = "FpSpreadCmtIntOut"
        Me.FpSpreadCmtIntOut.RowSplitBoxPolicy = FarPoint.Win.Spread.SplitBoxPolicy.Never
        Me.FpSpreadCmtIntOut.ScrollBarTrackPolicy = FarPoint.Win.Spread.ScrollBarTrackPolicy.Vertical
        Me.FpSpreadCmtIntOut.SelectionBlockOptions = FarPoint.Win.Spread.SelectionBlockOptions.Cells
        Me.FpSpreadCmtIntOut.Sheets.AddRange(New FarPoint.Win.Spread.SheetView() {Me.FpSpread_CmtIntOut})
        Me.FpSpreadCmtIntOut.Size = New System.Drawing.Size(341, 465)
        Me.FpSpreadCmtIntOut.TabIndex = 27
        Me.FpSpreadCmtIntOut.VerticalScrollBar.Buttons = New FarPoint.Win.Spread.FpScrollBarButtonCollection("BackwardLineButton,ThumbTrack,ForwardLineButton")
        Me.FpSpreadCmtIntOut.VerticalScrollBar.Name = ""
        Me.FpSpreadCmtIntOut.VerticalScrollBar.Renderer = DefaultScrollBarRenderer32
        Me.FpSpreadCmtIntOut.VerticalScrollBar.TabIndex = 5
        Me.FpSpreadCmtIntOut.SetViewportLeftColumn(0, 0, 1)
        Me.FpSpreadCmtIntOut.SetActiveViewport(0, 0, -1)
        '
        'FpSpread_CmtIntOut
        '
        Me.FpSpread_CmtIntOut.Reset()
        Me.FpSpread_CmtIntOut.SheetName = "Sheet1"
        Me.FpSpread_CmtIntOut.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.R1C1
        '  Formulas and custom names must be loaded with R1C1 reference style
        Me.FpSpread_CmtIntOut.ColumnCount = 2
        Me.FpSpread_CmtIntOut.RowCount = SHEET_LADDER_MAX_STEP
        Me.FpSpread_CmtIntOut.AutoCalculation = False
        Me.FpSpread_CmtIntOut.ColumnFooter.Columns.Default.Resizable = False
        Me.FpSpread_CmtIntOut.ColumnHeader.Cells.Get(0, 0).BackColor = System.Drawing.Color.Cyan
        Me.FpSpread_CmtIntOut.ColumnHeader.Cells.Get(0, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
        Me.FpSpread_CmtIntOut.ColumnHeader.Cells.Get(0, 0).Value = "信号名"
        Me.FpSpread_CmtIntOut.ColumnHeader.Cells.Get(0, 0).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.FpSpread_CmtIntOut.ColumnHeader.Cells.Get(0, 1).BackColor = System.Drawing.Color.Cyan
        Me.FpSpread_CmtIntOut.ColumnHeader.Cells.Get(0, 1).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
        Me.FpSpread_CmtIntOut.ColumnHeader.Cells.Get(0, 1).Value = "コメント"
        Me.FpSpread_CmtIntOut.ColumnHeader.Cells.Get(0, 1).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.FpSpread_CmtIntOut.ColumnHeader.Columns.Default.Resizable = False
        Me.FpSpread_CmtIntOut.ColumnHeader.Rows.Get(0).Height = 18.0!
        Me.FpSpread_CmtIntOut.ColumnHeader.Visible = False
        Me.FpSpread_CmtIntOut.Columns.Default.Resizable = False
        TextCellType25.Static = True
        Me.FpSpread_CmtIntOut.Columns.Get(0).CellType = TextCellType25
        Me.FpSpread_CmtIntOut.Columns.Get(0).Font = New System.Drawing.Font("MS UI Gothic", 9.0!)
        Me.FpSpread_CmtIntOut.Columns.Get(0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.General
        Me.FpSpread_CmtIntOut.Columns.Get(0).Label = "信号名"
        Me.FpSpread_CmtIntOut.Columns.Get(0).Locked = False
        Me.FpSpread_CmtIntOut.Columns.Get(0).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.FpSpread_CmtIntOut.Columns.Get(0).Width = 234.0!
        Me.FpSpread_CmtIntOut.Columns.Get(1).CanFocus = False
        TextCellType26.EnableSubEditor = False
        TextCellType26.FocusPosition = FarPoint.Win.Spread.CellType.EditorFocusCursorPosition.End
        Me.FpSpread_CmtIntOut.Columns.Get(1).CellType = TextCellType26
        Me.FpSpread_CmtIntOut.Columns.Get(1).Font = New System.Drawing.Font("MS UI Gothic", 9.0!)
        Me.FpSpread_CmtIntOut.Columns.Get(1).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.General
        Me.FpSpread_CmtIntOut.Columns.Get(1).Label = "コメント"
        Me.FpSpread_CmtIntOut.Columns.Get(1).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.FpSpread_CmtIntOut.Columns.Get(1).Width = 234.0!
        Me.FpSpread_CmtIntOut.DefaultStyle.Font = New System.Drawing.Font("MS UI Gothic", 9.0!)
        Me.FpSpread_CmtIntOut.DefaultStyle.HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.General
        Me.FpSpread_CmtIntOut.DefaultStyle.Locked = False
        Me.FpSpread_CmtIntOut.DefaultStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.FpSpread_CmtIntOut.DefaultStyle.Parent = "DataAreaDefault"
        Me.FpSpread_CmtIntOut.DefaultStyle.VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.FpSpread_CmtIntOut.FrozenColumnCount = 1
        Me.FpSpread_CmtIntOut.GrayAreaBackColor = System.Drawing.Color.DarkGray
        Me.FpSpread_CmtIntOut.HorizontalGridLine = New FarPoint.Win.Spread.GridLine(FarPoint.Win.Spread.GridLineType.Flat, System.Drawing.Color.Black, System.Drawing.SystemColors.ControlLightLight, System.Drawing.SystemColors.ControlDark, 1)
        Me.FpSpread_CmtIntOut.LockBackColor = System.Drawing.Color.Silver
        Me.FpSpread_CmtIntOut.RestrictColumns = True
        Me.FpSpread_CmtIntOut.RestrictRows = True
        Me.FpSpread_CmtIntOut.RowHeader.Columns.Default.Resizable = False
        Me.FpSpread_CmtIntOut.RowHeader.Columns.Get(0).Width = 24.0!
        Me.FpSpread_CmtIntOut.RowHeader.DefaultStyle.BackColor = System.Drawing.Color.Cyan
        Me.FpSpread_CmtIntOut.RowHeader.DefaultStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.FpSpread_CmtIntOut.RowHeader.DefaultStyle.Parent = "RowHeaderEnhanced"
        Me.FpSpread_CmtIntOut.RowHeader.Rows.Default.Resizable = False
        Me.FpSpread_CmtIntOut.Rows.Default.Height = 18.0!
        Me.FpSpread_CmtIntOut.Rows.Default.Resizable = False
        Me.FpSpread_CmtIntOut.SelectionPolicy = FarPoint.Win.Spread.Model.SelectionPolicy.MultiRange
        Me.FpSpread_CmtIntOut.SelectionUnit = FarPoint.Win.Spread.Model.SelectionUnit.Row
        Me.FpSpread_CmtIntOut.VerticalGridLine = New FarPoint.Win.Spread.GridLine(FarPoint.Win.Spread.GridLineType.Flat, System.Drawing.Color.Black, System.Drawing.SystemColors.ControlLightLight, System.Drawing.SystemColors.ControlDark, 1)
        Me.FpSpread_CmtIntOut.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.A1
        '
        'Label7
        '
        Me.Label7.Location = New System.Drawing.Point(6, IMG_IDX_END)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(342, IMG_IDX_COIL_OFF)
        Me.Label7.TabIndex = 26
        Me.Label7.Text = "ユーザコイル入出力"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(352, IMG_IDX_END)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(321, IMG_IDX_COIL_OFF)
        Me.Label4.TabIndex = IMG_IDX_V_LINE_OFF
        Me.Label4.Text = "タイマ出力"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'IoAssignTab
        '
        Me.IoAssignTab.Controls.Add(Me.TableLayoutPanel2)
        Me.IoAssignTab.Location = New System.Drawing.Point(4, 22)
        Me.IoAssignTab.Name = "IoAssignTab"
        Me.IoAssignTab.Size = New System.Drawing.Size(767, 539)
        Me.IoAssignTab.TabIndex = 2
        Me.IoAssignTab.Text = "I/O割付"
        Me.IoAssignTab.UseVisualStyleBackColor = True
        '
        'TableLayoutPanel2
        '
        Me.TableLayoutPanel2.ColumnCount = 3
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 100.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 100.0!))
        Me.TableLayoutPanel2.Controls.Add(Me.TabControlAssign, 0, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.OK_Button, 2, 1)
        Me.TableLayoutPanel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel2.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        Me.TableLayoutPanel2.RowCount = 2
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 0.0!))
        Me.TableLayoutPanel2.Size = New System.Drawing.Size(767, 539)
        Me.TableLayoutPanel2.TabIndex = 0
        '
        'TabControlAssign
        '
        Me.TableLayoutPanel2.SetColumnSpan(Me.TabControlAssign, 3)
        Me.TabControlAssign.Controls.Add(Me.TabPage10)
        Me.TabControlAssign.Controls.Add(Me.TabPage11)
        Me.TabControlAssign.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControlAssign.Location = New System.Drawing.Point(3, 3)
        Me.TabControlAssign.Name = "TabControlAssign"
        Me.TabControlAssign.SelectedIndex = 0
        Me.TabControlAssign.Size = New System.Drawing.Size(761, 533)
        Me.TabControlAssign.TabIndex = 0
        '
        'TabPage10
        '
        Me.TabPage10.Controls.Add(Me.FpSpreadSheetINIO)
        Me.TabPage10.Controls.Add(Me.FpSpreadSheetIN)
        Me.TabPage10.Controls.Add(Me.Button_Load)
        Me.TabPage10.Controls.Add(Me.Button_Save)
        Me.TabPage10.Controls.Add(Me.Label1)
        Me.TabPage10.Controls.Add(Me.ButtonDown1)
        Me.TabPage10.Controls.Add(Me.ButtonUp1)
        Me.TabPage10.Controls.Add(Me.ButtonToOut1)
        Me.TabPage10.Controls.Add(Me.ButtonToIn1)
        Me.TabPage10.Controls.Add(Me.Label5)
        Me.TabPage10.Location = New System.Drawing.Point(4, 22)
        Me.TabPage10.Name = "TabPage10"
        Me.TabPage10.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage10.Size = New System.Drawing.Size(753, 507)
        Me.TabPage10.TabIndex = 0
        Me.TabPage10.Text = "入力"
        Me.TabPage10.UseVisualStyleBackColor = True
        '
        'FpSpreadSheetINIO
        '
        Me.FpSpreadSheetINIO.AccessibleDescription = "FpSpreadSheetINIO, Sheet1, Row 0, Column 0, "
        Me.FpSpreadSheetINIO.AllowUserZoom = False
        Me.FpSpreadSheetINIO.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.FpSpreadSheetINIO.AutoClipboard = False
        Me.FpSpreadSheetINIO.BorderCollapse = FarPoint.Win.Spread.BorderCollapse.Collapse
        Me.FpSpreadSheetINIO.ColumnSplitBoxPolicy = FarPoint.Win.Spread.SplitBoxPolicy.Never

    End Sub

End Class
