Partial Public Class frmPlcLadder
    Inherits System.Windows.Forms.Form

    'メモ: 以下のプロシージャは Windows フォーム デザイナで必要です。
    'Windows フォーム デザイナを使用して変更できます。  
    'コード エディタを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart3()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPlcLadder))
        Dim TextCellType9 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        Dim TextCellType10 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        Dim LineBorder13 As FarPoint.Win.LineBorder = New FarPoint.Win.LineBorder(System.Drawing.SystemColors.WindowFrame)
        Dim TextCellType11 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        Dim TextCellType12 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        Dim TextCellType13 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        Dim TextCellType14 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        Dim TextCellType15 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        Dim TextCellType16 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        Dim LineBorder14 As FarPoint.Win.LineBorder = New FarPoint.Win.LineBorder(System.Drawing.SystemColors.WindowFrame)
        Dim DefaultScrollBarRenderer1 As FarPoint.Win.Spread.DefaultScrollBarRenderer = New FarPoint.Win.Spread.DefaultScrollBarRenderer()
        Dim DefaultScrollBarRenderer2 As FarPoint.Win.Spread.DefaultScrollBarRenderer = New FarPoint.Win.Spread.DefaultScrollBarRenderer()
        Dim TextCellType17 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        Dim TextCellType18 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        Dim DefaultScrollBarRenderer3 As FarPoint.Win.Spread.DefaultScrollBarRenderer = New FarPoint.Win.Spread.DefaultScrollBarRenderer()
        Dim NamedStyle3 As FarPoint.Win.Spread.NamedStyle = New FarPoint.Win.Spread.NamedStyle("StyleHeader1")
        Dim LineBorder12 As FarPoint.Win.LineBorder = New FarPoint.Win.LineBorder(System.Drawing.SystemColors.WindowFrame, 1, False, False, True, True)
        Dim TextCellType19 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        Dim NamedStyle4 As FarPoint.Win.Spread.NamedStyle = New FarPoint.Win.Spread.NamedStyle("StyleHeader2")
        Dim LineBorder13_2 As FarPoint.Win.LineBorder = New FarPoint.Win.LineBorder(System.Drawing.SystemColors.WindowFrame, 1, False, False, True, True)
        Dim TextCellType20 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        Dim DefaultScrollBarRenderer4 As FarPoint.Win.Spread.DefaultScrollBarRenderer = New FarPoint.Win.Spread.DefaultScrollBarRenderer()
        Dim LineBorder15 As FarPoint.Win.LineBorder = New FarPoint.Win.LineBorder(System.Drawing.SystemColors.WindowFrame, 1, False, False, True, True)
        Dim TextCellType23 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        Dim LineBorder16 As FarPoint.Win.LineBorder = New FarPoint.Win.LineBorder(System.Drawing.SystemColors.WindowFrame, 1, False, False, True, True)
        Dim TextCellType24 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        Dim LineBorder17 As FarPoint.Win.LineBorder = New FarPoint.Win.LineBorder(System.Drawing.SystemColors.WindowFrame, 1, False, False, True, True)
        '
        'FpSpread_ExtIoOut_Sheet1
        '
        Me.FpSpread_ExtIoOut.ColumnHeader.Rows.Default.VisualStyles = FarPoint.Win.VisualStyles.Off
        Me.FpSpread_ExtIoOut.ColumnHeader.Visible = False
        Me.FpSpread_ExtIoOut.Columns.Default.Resizable = False
        TextCellType9.Static = True
        Me.FpSpread_ExtIoOut.Columns.Get(0).CellType = TextCellType9
        Me.FpSpread_ExtIoOut.Columns.Get(0).Label = "割付信号名"
        Me.FpSpread_ExtIoOut.Columns.Get(0).Locked = False
        Me.FpSpread_ExtIoOut.Columns.Get(0).Width = 170.0!
        Me.FpSpread_ExtIoOut.Columns.Get(1).CanFocus = False
        Me.FpSpread_ExtIoOut.Columns.Get(1).CellType = TextCellType10
        Me.FpSpread_ExtIoOut.Columns.Get(1).Label = "コメント"
        Me.FpSpread_ExtIoOut.Columns.Get(1).Width = 170.0!
        Me.FpSpread_ExtIoOut.DefaultStyle.Border = LineBorder13
        Me.FpSpread_ExtIoOut.DefaultStyle.HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
        Me.FpSpread_ExtIoOut.DefaultStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.FpSpread_ExtIoOut.DefaultStyle.Parent = "DataAreaDefault"
        Me.FpSpread_ExtIoOut.DefaultStyle.VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.FpSpread_ExtIoOut.FrozenColumnCount = 1
        Me.FpSpread_ExtIoOut.GrayAreaBackColor = System.Drawing.Color.DarkGray
        Me.FpSpread_ExtIoOut.LockBackColor = System.Drawing.Color.Silver
        Me.FpSpread_ExtIoOut.RowHeader.AutoText = FarPoint.Win.Spread.HeaderAutoText.Blank
        Me.FpSpread_ExtIoOut.RowHeader.Cells.Get(0, 0).BackColor = System.Drawing.Color.Cyan
        TextCellType11.TextOrientation = FarPoint.Win.TextOrientation.TextVertical
        Me.FpSpread_ExtIoOut.RowHeader.Cells.Get(0, 0).CellType = TextCellType11
        Me.FpSpread_ExtIoOut.RowHeader.Cells.Get(0, 0).RowSpan = 16
        Me.FpSpread_ExtIoOut.RowHeader.Cells.Get(0, 1).Value = "1"
        Me.FpSpread_ExtIoOut.RowHeader.Cells.Get(1, 1).Value = "2"
        Me.FpSpread_ExtIoOut.RowHeader.Cells.Get(2, 1).Value = "3"
        Me.FpSpread_ExtIoOut.RowHeader.Cells.Get(3, 1).Value = "4"
        Me.FpSpread_ExtIoOut.RowHeader.Cells.Get(4, 1).Value = "5"
        Me.FpSpread_ExtIoOut.RowHeader.Cells.Get(5, 1).Value = "6"
        Me.FpSpread_ExtIoOut.RowHeader.Cells.Get(6, 1).Value = "7"
        Me.FpSpread_ExtIoOut.RowHeader.Cells.Get(7, 1).Value = "8"
        Me.FpSpread_ExtIoOut.RowHeader.Cells.Get(8, 1).Value = "9"
        Me.FpSpread_ExtIoOut.RowHeader.Cells.Get(9, 1).Value = "10"
        Me.FpSpread_ExtIoOut.RowHeader.Cells.Get(10, 1).Value = "11"
        Me.FpSpread_ExtIoOut.RowHeader.Cells.Get(11, 1).Value = "12"
        Me.FpSpread_ExtIoOut.RowHeader.Cells.Get(12, 1).Value = "13"
        Me.FpSpread_ExtIoOut.RowHeader.Cells.Get(13, 1).Value = "14"
        Me.FpSpread_ExtIoOut.RowHeader.Cells.Get(14, 1).Value = "15"
        Me.FpSpread_ExtIoOut.RowHeader.Cells.Get(15, 1).Value = "16"
        Me.FpSpread_ExtIoOut.RowHeader.Cells.Get(16, 0).BackColor = System.Drawing.Color.Cyan
        TextCellType12.TextOrientation = FarPoint.Win.TextOrientation.TextVertical
        Me.FpSpread_ExtIoOut.RowHeader.Cells.Get(16, 0).CellType = TextCellType12
        Me.FpSpread_ExtIoOut.RowHeader.Cells.Get(16, 0).RowSpan = 2
        Me.FpSpread_ExtIoOut.RowHeader.Cells.Get(16, 1).Value = "1"
        Me.FpSpread_ExtIoOut.RowHeader.Cells.Get(17, 1).Value = "2"
        Me.FpSpread_ExtIoOut.RowHeader.Cells.Get(18, 0).BackColor = System.Drawing.Color.Cyan
        TextCellType13.TextOrientation = FarPoint.Win.TextOrientation.TextVertical
        Me.FpSpread_ExtIoOut.RowHeader.Cells.Get(18, 0).CellType = TextCellType13
        Me.FpSpread_ExtIoOut.RowHeader.Cells.Get(18, 0).RowSpan = 16
        Me.FpSpread_ExtIoOut.RowHeader.Cells.Get(18, 1).Value = "1"
        Me.FpSpread_ExtIoOut.RowHeader.Cells.Get(19, 1).Value = "2"
        Me.FpSpread_ExtIoOut.RowHeader.Cells.Get(20, 1).Value = "3"
        Me.FpSpread_ExtIoOut.RowHeader.Cells.Get(21, 1).Value = "4"
        Me.FpSpread_ExtIoOut.RowHeader.Cells.Get(22, 1).Value = "5"
        Me.FpSpread_ExtIoOut.RowHeader.Cells.Get(23, 1).Value = "6"
        Me.FpSpread_ExtIoOut.RowHeader.Cells.Get(24, 1).Value = "7"
        Me.FpSpread_ExtIoOut.RowHeader.Cells.Get(25, 1).Value = "8"
        Me.FpSpread_ExtIoOut.RowHeader.Cells.Get(26, 1).Value = "9"
        Me.FpSpread_ExtIoOut.RowHeader.Cells.Get(27, 1).Value = "10"
        Me.FpSpread_ExtIoOut.RowHeader.Cells.Get(28, 1).Value = "11"
        Me.FpSpread_ExtIoOut.RowHeader.Cells.Get(29, 1).Value = "12"
        Me.FpSpread_ExtIoOut.RowHeader.Cells.Get(30, 1).Value = "13"
        Me.FpSpread_ExtIoOut.RowHeader.Cells.Get(31, 1).Value = "14"
        Me.FpSpread_ExtIoOut.RowHeader.Cells.Get(32, 1).Value = "15"
        Me.FpSpread_ExtIoOut.RowHeader.Cells.Get(33, 1).Value = "16"
        Me.FpSpread_ExtIoOut.RowHeader.Cells.Get(34, 0).BackColor = System.Drawing.Color.Cyan
        TextCellType14.TextOrientation = FarPoint.Win.TextOrientation.TextVertical
        Me.FpSpread_ExtIoOut.RowHeader.Cells.Get(34, 0).CellType = TextCellType14
        Me.FpSpread_ExtIoOut.RowHeader.Cells.Get(34, 0).RowSpan = 6
        Me.FpSpread_ExtIoOut.RowHeader.Cells.Get(34, 1).Value = "1"
        Me.FpSpread_ExtIoOut.RowHeader.Cells.Get(35, 1).Value = "2"
        Me.FpSpread_ExtIoOut.RowHeader.Cells.Get(36, 1).Value = "3"
        Me.FpSpread_ExtIoOut.RowHeader.Cells.Get(37, 1).Value = "4"
        Me.FpSpread_ExtIoOut.RowHeader.Cells.Get(38, 1).Value = "5"
        Me.FpSpread_ExtIoOut.RowHeader.Cells.Get(39, 1).Value = "6"
        Me.FpSpread_ExtIoOut.RowHeader.Cells.Get(40, 0).BackColor = System.Drawing.Color.Cyan
        TextCellType15.TextOrientation = FarPoint.Win.TextOrientation.TextVertical
        Me.FpSpread_ExtIoOut.RowHeader.Cells.Get(40, 0).CellType = TextCellType15
        Me.FpSpread_ExtIoOut.RowHeader.Cells.Get(40, 0).RowSpan = 24
        Me.FpSpread_ExtIoOut.RowHeader.Cells.Get(40, 1).Value = "1"
        Me.FpSpread_ExtIoOut.RowHeader.Cells.Get(41, 1).Value = "2"
        Me.FpSpread_ExtIoOut.RowHeader.Cells.Get(42, 1).Value = "3"
        Me.FpSpread_ExtIoOut.RowHeader.Cells.Get(43, 1).Value = "4"
        Me.FpSpread_ExtIoOut.RowHeader.Cells.Get(44, 1).Value = "5"
        Me.FpSpread_ExtIoOut.RowHeader.Cells.Get(45, 1).Value = "6"
        Me.FpSpread_ExtIoOut.RowHeader.Cells.Get(46, 1).Value = "7"
        Me.FpSpread_ExtIoOut.RowHeader.Cells.Get(47, 1).Value = "8"
        Me.FpSpread_ExtIoOut.RowHeader.Cells.Get(48, 1).Value = "9"
        Me.FpSpread_ExtIoOut.RowHeader.Cells.Get(49, 1).Value = "10"
        Me.FpSpread_ExtIoOut.RowHeader.Cells.Get(50, 1).Value = "11"
        Me.FpSpread_ExtIoOut.RowHeader.Cells.Get(51, 1).Value = "12"
        Me.FpSpread_ExtIoOut.RowHeader.Cells.Get(52, 1).Value = "13"
        Me.FpSpread_ExtIoOut.RowHeader.Cells.Get(53, 1).Value = "14"
        Me.FpSpread_ExtIoOut.RowHeader.Cells.Get(54, 1).Value = "15"
        Me.FpSpread_ExtIoOut.RowHeader.Cells.Get(55, 1).Value = "16"
        Me.FpSpread_ExtIoOut.RowHeader.Cells.Get(56, 1).Value = "17"
        Me.FpSpread_ExtIoOut.RowHeader.Cells.Get(57, 1).Value = "18"
        Me.FpSpread_ExtIoOut.RowHeader.Cells.Get(58, 1).Value = "19"
        Me.FpSpread_ExtIoOut.RowHeader.Cells.Get(59, 1).Value = "20"
        Me.FpSpread_ExtIoOut.RowHeader.Cells.Get(60, 1).Value = "21"
        Me.FpSpread_ExtIoOut.RowHeader.Cells.Get(61, 1).Value = "22"
        Me.FpSpread_ExtIoOut.RowHeader.Cells.Get(62, 1).Value = "23"
        Me.FpSpread_ExtIoOut.RowHeader.Cells.Get(63, 1).Value = "24"
        Me.FpSpread_ExtIoOut.RowHeader.Cells.Get(64, 0).BackColor = System.Drawing.Color.Cyan
        TextCellType16.TextOrientation = FarPoint.Win.TextOrientation.TextVertical
        Me.FpSpread_ExtIoOut.RowHeader.Cells.Get(64, 0).CellType = TextCellType16
        Me.FpSpread_ExtIoOut.RowHeader.Cells.Get(64, 0).RowSpan = 3
        Me.FpSpread_ExtIoOut.RowHeader.Cells.Get(64, 1).Value = "1"
        Me.FpSpread_ExtIoOut.RowHeader.Cells.Get(65, 1).Value = "2"
        Me.FpSpread_ExtIoOut.RowHeader.Cells.Get(66, 1).Value = "3"
        Me.FpSpread_ExtIoOut.RowHeader.Columns.Default.CanFocus = False
        Me.FpSpread_ExtIoOut.RowHeader.Columns.Default.Resizable = False
        Me.FpSpread_ExtIoOut.RowHeader.Columns.Default.VisualStyles = FarPoint.Win.VisualStyles.Off
        Me.FpSpread_ExtIoOut.RowHeader.Columns.Get(0).Width = 32.0!
        Me.FpSpread_ExtIoOut.RowHeader.Columns.Get(1).Width = 20.0!
        Me.FpSpread_ExtIoOut.RowHeader.DefaultStyle.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.FpSpread_ExtIoOut.RowHeader.DefaultStyle.Border = LineBorder14
        Me.FpSpread_ExtIoOut.RowHeader.DefaultStyle.CanFocus = False
        Me.FpSpread_ExtIoOut.RowHeader.DefaultStyle.Locked = False
        Me.FpSpread_ExtIoOut.RowHeader.DefaultStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.FpSpread_ExtIoOut.RowHeader.DefaultStyle.Parent = "RowHeaderEnhanced"
        Me.FpSpread_ExtIoOut.RowHeader.Rows.Default.CanFocus = False
        Me.FpSpread_ExtIoOut.RowHeader.Rows.Default.Resizable = False
        Me.FpSpread_ExtIoOut.RowHeader.Rows.Default.VisualStyles = FarPoint.Win.VisualStyles.Off
        Me.FpSpread_ExtIoOut.Rows.Default.Height = 18.0!
        Me.FpSpread_ExtIoOut.Rows.Default.Resizable = False
        Me.FpSpread_ExtIoOut.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.A1
        '
        'TabPage9
        '
        Me.TabPage9.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.TabPage9.Controls.Add(Me.FpSpreadIntIoOut)
        Me.TabPage9.Location = New System.Drawing.Point(4, 40)
        Me.TabPage9.Margin = New System.Windows.Forms.Padding(0)
        Me.TabPage9.Name = "TabPage9"
        Me.TabPage9.Padding = New System.Windows.Forms.Padding(2)
        Me.TabPage9.Size = New System.Drawing.Size(282, 185)
        Me.TabPage9.TabIndex = 5
        Me.TabPage9.Text = "内部I/O出力"
        '
        'FpSpreadIntIoOut
        '
        Me.FpSpreadIntIoOut.AccessibleDescription = "FpSpreadIntIoOut, Sheet1, Row 0, Column 0, "
        Me.FpSpreadIntIoOut.AllowUserZoom = False
        Me.FpSpreadIntIoOut.AutoClipboard = False
        Me.FpSpreadIntIoOut.BorderCollapse = FarPoint.Win.Spread.BorderCollapse.Separate
        Me.FpSpreadIntIoOut.ColumnSplitBoxPolicy = FarPoint.Win.Spread.SplitBoxPolicy.Never
        Me.FpSpreadIntIoOut.Dock = System.Windows.Forms.DockStyle.Fill
        Me.FpSpreadIntIoOut.EditModeReplace = True
        Me.FpSpreadIntIoOut.FocusRenderer = New FarPoint.Win.Spread.EnhancedFocusIndicatorRenderer(1)
        Me.FpSpreadIntIoOut.HorizontalScrollBar.Buttons = New FarPoint.Win.Spread.FpScrollBarButtonCollection("BackwardLineButton,ThumbTrack,ForwardLineButton")
        Me.FpSpreadIntIoOut.HorizontalScrollBar.Name = ""
        Me.FpSpreadIntIoOut.HorizontalScrollBar.Renderer = DefaultScrollBarRenderer1
        Me.FpSpreadIntIoOut.HorizontalScrollBar.TabIndex = 2
        Me.FpSpreadIntIoOut.HorizontalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.Never
        Me.FpSpreadIntIoOut.Location = New System.Drawing.Point(2, 2)
        Me.FpSpreadIntIoOut.Name = "FpSpreadIntIoOut"
        Me.FpSpreadIntIoOut.RowSplitBoxPolicy = FarPoint.Win.Spread.SplitBoxPolicy.Never
        Me.FpSpreadIntIoOut.ScrollBarTrackPolicy = FarPoint.Win.Spread.ScrollBarTrackPolicy.Both
        Me.FpSpreadIntIoOut.SelectionBlockOptions = FarPoint.Win.Spread.SelectionBlockOptions.Cells
        Me.FpSpreadIntIoOut.Sheets.AddRange(New FarPoint.Win.Spread.SheetView() {Me.FpSpread_IntIoOut})
        Me.FpSpreadIntIoOut.Size = New System.Drawing.Size(278, 181)
        Me.FpSpreadIntIoOut.TabIndex = 3
        Me.FpSpreadIntIoOut.VerticalScrollBar.Buttons = New FarPoint.Win.Spread.FpScrollBarButtonCollection("BackwardLineButton,ThumbTrack,ForwardLineButton")
        Me.FpSpreadIntIoOut.VerticalScrollBar.Name = ""
        Me.FpSpreadIntIoOut.VerticalScrollBar.Renderer = DefaultScrollBarRenderer2
        Me.FpSpreadIntIoOut.VerticalScrollBar.TabIndex = 3
        Me.FpSpreadIntIoOut.SetViewportLeftColumn(0, 0, 1)
        Me.FpSpreadIntIoOut.SetActiveViewport(0, 0, -1)
        '
        'FpSpread_IntIoOut_Sheet1
        '
        Me.FpSpread_IntIoOut.Reset()
        Me.FpSpread_IntIoOut.SheetName = "Sheet1"
        Me.FpSpread_IntIoOut.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.R1C1
        Me.FpSpread_IntIoOut.ColumnCount = 2
        Me.FpSpread_IntIoOut.RowCount = SHEET_LADDER_MAX_STEP
        Me.FpSpread_IntIoOut.AutoCalculation = False
        Me.FpSpread_IntIoOut.ColumnFooter.Columns.Default.Resizable = False
        Me.FpSpread_IntIoOut.ColumnHeader.Cells.Get(0, 0).BackColor = System.Drawing.Color.Cyan
        Me.FpSpread_IntIoOut.ColumnHeader.Cells.Get(0, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.FpSpread_IntIoOut.ColumnHeader.Cells.Get(0, 0).Value = "信号名"
        Me.FpSpread_IntIoOut.ColumnHeader.Cells.Get(0, 0).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.FpSpread_IntIoOut.ColumnHeader.Cells.Get(0, 1).BackColor = System.Drawing.Color.Cyan
        Me.FpSpread_IntIoOut.ColumnHeader.Cells.Get(0, 1).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.FpSpread_IntIoOut.ColumnHeader.Cells.Get(0, 1).Value = "コメント"
        Me.FpSpread_IntIoOut.ColumnHeader.Cells.Get(0, 1).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.FpSpread_IntIoOut.ColumnHeader.Columns.Default.Resizable = False
        Me.FpSpread_IntIoOut.ColumnHeader.Rows.Get(0).Height = 18.0!
        Me.FpSpread_IntIoOut.ColumnHeader.Visible = False
        Me.FpSpread_IntIoOut.Columns.Default.Resizable = False
        TextCellType17.Static = True
        Me.FpSpread_IntIoOut.Columns.Get(0).CellType = TextCellType17
        Me.FpSpread_IntIoOut.Columns.Get(0).Font = New System.Drawing.Font("MS UI Gothic", 9.0!)
        Me.FpSpread_IntIoOut.Columns.Get(0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
        Me.FpSpread_IntIoOut.Columns.Get(0).Label = "信号名"
        Me.FpSpread_IntIoOut.Columns.Get(0).Locked = False
        Me.FpSpread_IntIoOut.Columns.Get(0).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.FpSpread_IntIoOut.Columns.Get(0).Width = 234.0!
        Me.FpSpread_IntIoOut.Columns.Get(1).CanFocus = False
        Me.FpSpread_IntIoOut.Columns.Get(1).CellType = TextCellType18
        Me.FpSpread_IntIoOut.Columns.Get(1).Font = New System.Drawing.Font("MS UI Gothic", 9.0!)
        Me.FpSpread_IntIoOut.Columns.Get(1).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
        Me.FpSpread_IntIoOut.Columns.Get(1).Label = "コメント"
        Me.FpSpread_IntIoOut.Columns.Get(1).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.FpSpread_IntIoOut.Columns.Get(1).Width = 234.0!
        Me.FpSpread_IntIoOut.DefaultStyle.Font = New System.Drawing.Font("MS UI Gothic", 9.0!)
        Me.FpSpread_IntIoOut.DefaultStyle.HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
        Me.FpSpread_IntIoOut.DefaultStyle.Locked = False
        Me.FpSpread_IntIoOut.DefaultStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.FpSpread_IntIoOut.DefaultStyle.Parent = "DataAreaDefault"
        Me.FpSpread_IntIoOut.DefaultStyle.VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.FpSpread_IntIoOut.FrozenColumnCount = 1
        Me.FpSpread_IntIoOut.GrayAreaBackColor = System.Drawing.Color.DarkGray
        Me.FpSpread_IntIoOut.HorizontalGridLine = New FarPoint.Win.Spread.GridLine(FarPoint.Win.Spread.GridLineType.Flat, System.Drawing.Color.Black, System.Drawing.SystemColors.ControlLightLight, System.Drawing.SystemColors.ControlDark, 1)
        Me.FpSpread_IntIoOut.LockBackColor = System.Drawing.Color.Silver
        Me.FpSpread_IntIoOut.RestrictColumns = True
        Me.FpSpread_IntIoOut.RestrictRows = True
        Me.FpSpread_IntIoOut.RowHeader.Columns.Default.Resizable = False
        Me.FpSpread_IntIoOut.RowHeader.Columns.Get(0).Width = 24.0!
        Me.FpSpread_IntIoOut.RowHeader.DefaultStyle.BackColor = System.Drawing.Color.Cyan
        Me.FpSpread_IntIoOut.RowHeader.DefaultStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.FpSpread_IntIoOut.RowHeader.DefaultStyle.Parent = "RowHeaderEnhanced"
        Me.FpSpread_IntIoOut.RowHeader.Rows.Default.Resizable = False
        Me.FpSpread_IntIoOut.Rows.Default.Height = 18.0!
        Me.FpSpread_IntIoOut.Rows.Default.Resizable = False
        Me.FpSpread_IntIoOut.SelectionPolicy = FarPoint.Win.Spread.Model.SelectionPolicy.MultiRange
        Me.FpSpread_IntIoOut.SelectionUnit = FarPoint.Win.Spread.Model.SelectionUnit.Row
        Me.FpSpread_IntIoOut.VerticalGridLine = New FarPoint.Win.Spread.GridLine(FarPoint.Win.Spread.GridLineType.Flat, System.Drawing.Color.Black, System.Drawing.SystemColors.ControlLightLight, System.Drawing.SystemColors.ControlDark, 1)
        Me.FpSpread_IntIoOut.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.A1
        '
        'btnLine1
        '
        Me.btnLine1.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.btnLine1.Image = CType(resources.GetObject("btnLine1.Image"), System.Drawing.Image)
        Me.btnLine1.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnLine1.Location = New System.Drawing.Point(1, 105)
        Me.btnLine1.Margin = New System.Windows.Forms.Padding(1)
        Me.btnLine1.Name = "btnLine1"
        Me.btnLine1.Size = New System.Drawing.Size(108, 24)
        Me.btnLine1.TabIndex = 0
        Me.btnLine1.TabStop = False
        Me.btnLine1.Text = "配線1"
        Me.btnLine1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'btnTimer
        '
        Me.btnTimer.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.btnTimer.Image = CType(resources.GetObject("btnTimer.Image"), System.Drawing.Image)
        Me.btnTimer.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnTimer.Location = New System.Drawing.Point(1, 79)
        Me.btnTimer.Margin = New System.Windows.Forms.Padding(1)
        Me.btnTimer.Name = "btnTimer"
        Me.btnTimer.Size = New System.Drawing.Size(108, 24)
        Me.btnTimer.TabIndex = 0
        Me.btnTimer.TabStop = False
        Me.btnTimer.Text = "タイマー"
        Me.btnTimer.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'btnLine3
        '
        Me.btnLine3.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.btnLine3.Image = CType(resources.GetObject("btnLine3.Image"), System.Drawing.Image)
        Me.btnLine3.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnLine3.Location = New System.Drawing.Point(1, 157)
        Me.btnLine3.Margin = New System.Windows.Forms.Padding(1)
        Me.btnLine3.Name = "btnLine3"
        Me.btnLine3.Size = New System.Drawing.Size(108, 24)
        Me.btnLine3.TabIndex = 0
        Me.btnLine3.TabStop = False
        Me.btnLine3.Text = "配線3"
        Me.btnLine3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'btnLine2
        '
        Me.btnLine2.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.btnLine2.Image = CType(resources.GetObject("btnLine2.Image"), System.Drawing.Image)
        Me.btnLine2.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnLine2.Location = New System.Drawing.Point(1, 131)
        Me.btnLine2.Margin = New System.Windows.Forms.Padding(1)
        Me.btnLine2.Name = "btnLine2"
        Me.btnLine2.Size = New System.Drawing.Size(108, 24)
        Me.btnLine2.TabIndex = 0
        Me.btnLine2.TabStop = False
        Me.btnLine2.Text = "配線2"
        Me.btnLine2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'btnDelCol
        '
        Me.btnDelCol.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.btnDelCol.Location = New System.Drawing.Point(113, 131)
        Me.btnDelCol.Margin = New System.Windows.Forms.Padding(1)
        Me.btnDelCol.Name = "btnDelCol"
        Me.btnDelCol.Size = New System.Drawing.Size(80, 24)
        Me.btnDelCol.TabIndex = 0
        Me.btnDelCol.TabStop = False
        Me.btnDelCol.Text = "1行削除"
        '
        'btnInsRow
        '
        Me.btnInsRow.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.btnInsRow.Location = New System.Drawing.Point(113, 157)
        Me.btnInsRow.Margin = New System.Windows.Forms.Padding(1)
        Me.btnInsRow.Name = "btnInsRow"
        Me.btnInsRow.Size = New System.Drawing.Size(80, 24)
        Me.btnInsRow.TabIndex = 0
        Me.btnInsRow.TabStop = False
        Me.btnInsRow.Text = "1列挿入"
        '
        'btnMonStop
        '
        Me.btnMonStop.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.btnMonStop.Location = New System.Drawing.Point(197, 53)
        Me.btnMonStop.Margin = New System.Windows.Forms.Padding(1)
        Me.btnMonStop.Name = "btnMonStop"
        Me.btnMonStop.Size = New System.Drawing.Size(80, 24)
        Me.btnMonStop.TabIndex = 0
        Me.btnMonStop.TabStop = False
        Me.btnMonStop.Text = "モニタ終了"
        '
        'btnPlcStart
        '
        Me.btnPlcStart.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.btnPlcStart.Location = New System.Drawing.Point(281, 27)
        Me.btnPlcStart.Margin = New System.Windows.Forms.Padding(1)
        Me.btnPlcStart.Name = "btnPlcStart"
        Me.btnPlcStart.Size = New System.Drawing.Size(80, 24)
        Me.btnPlcStart.TabIndex = 0
        Me.btnPlcStart.TabStop = False
        Me.btnPlcStart.Text = "PLC START"
        '
        'btnPlcStop
        '
        Me.btnPlcStop.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.btnPlcStop.Location = New System.Drawing.Point(281, 53)
        Me.btnPlcStop.Margin = New System.Windows.Forms.Padding(1)
        Me.btnPlcStop.Name = "btnPlcStop"
        Me.btnPlcStop.Size = New System.Drawing.Size(80, 24)
        Me.btnPlcStop.TabIndex = 0
        Me.btnPlcStop.TabStop = False
        Me.btnPlcStop.Text = "PLC STOP"
        '
        'btnAssign
        '
        Me.btnAssign.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.btnAssign.Location = New System.Drawing.Point(365, 27)
        Me.btnAssign.Margin = New System.Windows.Forms.Padding(1)
        Me.btnAssign.Name = "btnAssign"
        Me.btnAssign.Size = New System.Drawing.Size(80, 24)
        Me.btnAssign.TabIndex = 0
        Me.btnAssign.TabStop = False
        Me.btnAssign.Text = "割当"
        '
        'btnFileWrite
        '
        Me.btnFileWrite.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.btnFileWrite.Location = New System.Drawing.Point(365, 157)
        Me.btnFileWrite.Margin = New System.Windows.Forms.Padding(1)
        Me.btnFileWrite.Name = "btnFileWrite"
        Me.btnFileWrite.Size = New System.Drawing.Size(80, 24)
        Me.btnFileWrite.TabIndex = 0
        Me.btnFileWrite.TabStop = False
        Me.btnFileWrite.Text = "ファイル書込"
        '
        'btnFileRead
        '
        Me.btnFileRead.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.btnFileRead.Location = New System.Drawing.Point(365, 131)
        Me.btnFileRead.Margin = New System.Windows.Forms.Padding(1)
        Me.btnFileRead.Name = "btnFileRead"
        Me.btnFileRead.Size = New System.Drawing.Size(80, 24)
        Me.btnFileRead.TabIndex = 0
        Me.btnFileRead.TabStop = False
        Me.btnFileRead.Text = "ファイル読込"
        '
        'btnOnOff
        '
        Me.btnOnOff.Location = New System.Drawing.Point(365, 53)
        Me.btnOnOff.Margin = New System.Windows.Forms.Padding(1)
        Me.btnOnOff.Name = "btnOnOff"
        Me.TableLayoutPanel4.SetRowSpan(Me.btnOnOff, 2)
        Me.btnOnOff.Size = New System.Drawing.Size(80, 32)
        Me.btnOnOff.TabIndex = 0
        Me.btnOnOff.TabStop = False
        Me.btnOnOff.Text = "強制ON/OFF"
        '
        'btnWrite
        '
        Me.btnWrite.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.btnWrite.Location = New System.Drawing.Point(281, 157)
        Me.btnWrite.Margin = New System.Windows.Forms.Padding(1)
        Me.btnWrite.Name = "btnWrite"
        Me.btnWrite.Size = New System.Drawing.Size(80, 24)
        Me.btnWrite.TabIndex = 0
        Me.btnWrite.TabStop = False
        Me.btnWrite.Text = "書込み"
        '
        'btnRead
        '
        Me.btnRead.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.btnRead.Location = New System.Drawing.Point(281, 131)
        Me.btnRead.Margin = New System.Windows.Forms.Padding(1)
        Me.btnRead.Name = "btnRead"
        Me.btnRead.Size = New System.Drawing.Size(80, 24)
        Me.btnRead.TabIndex = 0
        Me.btnRead.TabStop = False
        Me.btnRead.Text = "読出し"
        '
        'btnConvert
        '
        Me.btnConvert.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.btnConvert.Location = New System.Drawing.Point(197, 157)
        Me.btnConvert.Margin = New System.Windows.Forms.Padding(1)
        Me.btnConvert.Name = "btnConvert"
        Me.btnConvert.Size = New System.Drawing.Size(80, 24)
        Me.btnConvert.TabIndex = 0
        Me.btnConvert.TabStop = False
        Me.btnConvert.Text = "変換"
        '
        'btnPrint
        '
        Me.btnPrint.Location = New System.Drawing.Point(365, 183)
        Me.btnPrint.Margin = New System.Windows.Forms.Padding(1)
        Me.btnPrint.Name = "btnPrint"
        Me.btnPrint.Size = New System.Drawing.Size(80, 24)
        Me.btnPrint.TabIndex = 0
        Me.btnPrint.TabStop = False
        Me.btnPrint.Text = "印刷"
        '
        'Panel3
        '
        Me.TableLayoutPanel4.SetColumnSpan(Me.Panel3, 2)
        Me.Panel3.Controls.Add(Me.LabelPlcStatCol)
        Me.Panel3.Controls.Add(Me.LabelPlcStat)
        Me.Panel3.Location = New System.Drawing.Point(283, 3)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(162, 20)
        Me.Panel3.TabIndex = 0
        '
        'LabelPlcStatCol
        '
        Me.LabelPlcStatCol.BackColor = System.Drawing.SystemColors.Control
        Me.LabelPlcStatCol.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LabelPlcStatCol.Location = New System.Drawing.Point(0, 2)
        Me.LabelPlcStatCol.Name = "LabelPlcStatCol"
        Me.LabelPlcStatCol.Size = New System.Drawing.Size(20, 18)
        Me.LabelPlcStatCol.TabIndex = 0
        Me.LabelPlcStatCol.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LabelPlcStat
        '
        Me.LabelPlcStat.Location = New System.Drawing.Point(20, 6)
        Me.LabelPlcStat.Name = "LabelPlcStat"
        Me.LabelPlcStat.Size = New System.Drawing.Size(140, 14)
        Me.LabelPlcStat.TabIndex = 0
        Me.LabelPlcStat.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'btnVerify
        '
        Me.btnVerify.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.btnVerify.Location = New System.Drawing.Point(197, 131)
        Me.btnVerify.Margin = New System.Windows.Forms.Padding(1)
        Me.btnVerify.Name = "btnVerify"
        Me.btnVerify.Size = New System.Drawing.Size(80, 24)
        Me.btnVerify.TabIndex = 50
        Me.btnVerify.TabStop = False
        Me.btnVerify.Text = "照合"
        '
        'chkIoAssignOff
        '
        Me.chkIoAssignOff.AutoSize = True
        Me.TableLayoutPanel4.SetColumnSpan(Me.chkIoAssignOff, 2)
        Me.chkIoAssignOff.Location = New System.Drawing.Point(199, 185)
        Me.chkIoAssignOff.Name = "chkIoAssignOff"
        Me.chkIoAssignOff.Size = New System.Drawing.Size(111, 16)
        Me.chkIoAssignOff.TabIndex = 0
        Me.chkIoAssignOff.Text = "I/O割付表示OFF"
        Me.chkIoAssignOff.UseVisualStyleBackColor = True
        Me.chkIoAssignOff.Visible = False
        '
        'CommentTab
        '
        Me.CommentTab.Controls.Add(Me.TableLayoutPanel6)
        Me.CommentTab.Location = New System.Drawing.Point(4, 22)
        Me.CommentTab.Name = "CommentTab"
        Me.CommentTab.Padding = New System.Windows.Forms.Padding(3)
        Me.CommentTab.Size = New System.Drawing.Size(767, 539)
        Me.CommentTab.TabIndex = 3
        Me.CommentTab.Text = "コメント"
        Me.CommentTab.UseVisualStyleBackColor = True
        '
        'TableLayoutPanel6
        '
        Me.TableLayoutPanel6.ColumnCount = 3
        Me.TableLayoutPanel6.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel6.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 100.0!))
        Me.TableLayoutPanel6.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 100.0!))
        Me.TableLayoutPanel6.Controls.Add(Me.TabControlComment, 0, 0)
        Me.TableLayoutPanel6.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel6.Location = New System.Drawing.Point(3, 3)
        Me.TableLayoutPanel6.Name = "TableLayoutPanel6"
        Me.TableLayoutPanel6.RowCount = 2
        Me.TableLayoutPanel6.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel6.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 1.0!))
        Me.TableLayoutPanel6.Size = New System.Drawing.Size(761, 533)
        Me.TableLayoutPanel6.TabIndex = 0
        '
        'TabControlComment
        '
        Me.TableLayoutPanel6.SetColumnSpan(Me.TabControlComment, 3)
        Me.TabControlComment.Controls.Add(Me.TabPage12)
        Me.TabControlComment.Controls.Add(Me.TabPage13)
        Me.TabControlComment.Controls.Add(Me.TabPage1)
        Me.TabControlComment.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControlComment.Location = New System.Drawing.Point(3, 3)
        Me.TabControlComment.Name = "TabControlComment"
        Me.TabControlComment.SelectedIndex = 0
        Me.TabControlComment.Size = New System.Drawing.Size(755, 526)
        Me.TabControlComment.TabIndex = 4
        '
        'TabPage12
        '
        Me.TabPage12.Controls.Add(Me.Label6)
        Me.TabPage12.Controls.Add(Me.FpSpreadCmtExtInp)
        Me.TabPage12.Location = New System.Drawing.Point(4, 22)
        Me.TabPage12.Name = "TabPage12"
        Me.TabPage12.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage12.Size = New System.Drawing.Size(747, 500)
        Me.TabPage12.TabIndex = 0
        Me.TabPage12.Text = "入力"
        Me.TabPage12.UseVisualStyleBackColor = True
        '
        'Label6
        '
        Me.Label6.Location = New System.Drawing.Point(8, 14)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(371, 12)
        Me.Label6.TabIndex = 24
        Me.Label6.Text = "外部I/O入力"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'FpSpreadCmtExtInp
        '
        Me.FpSpreadCmtExtInp.AccessibleDescription = "FpSpreadCmtExtInp, Sheet1, Row 0, Column 0, "
        Me.FpSpreadCmtExtInp.AllowUserZoom = False
        Me.FpSpreadCmtExtInp.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.FpSpreadCmtExtInp.AutoClipboard = False
        Me.FpSpreadCmtExtInp.BorderCollapse = FarPoint.Win.Spread.BorderCollapse.Separate
        Me.FpSpreadCmtExtInp.ColumnSplitBoxPolicy = FarPoint.Win.Spread.SplitBoxPolicy.Never
        Me.FpSpreadCmtExtInp.EditModeReplace = True
        Me.FpSpreadCmtExtInp.FocusRenderer = New FarPoint.Win.Spread.EnhancedFocusIndicatorRenderer(1)
        Me.FpSpreadCmtExtInp.HorizontalScrollBar.Buttons = New FarPoint.Win.Spread.FpScrollBarButtonCollection("BackwardLineButton,ThumbTrack,ForwardLineButton")
        Me.FpSpreadCmtExtInp.HorizontalScrollBar.Name = ""
        Me.FpSpreadCmtExtInp.HorizontalScrollBar.Renderer = DefaultScrollBarRenderer3
        Me.FpSpreadCmtExtInp.HorizontalScrollBar.TabIndex = 4
        Me.FpSpreadCmtExtInp.HorizontalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.Never
        Me.FpSpreadCmtExtInp.Location = New System.Drawing.Point(6, 29)
        Me.FpSpreadCmtExtInp.Name = "FpSpreadCmtExtInp"
        NamedStyle3.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        NamedStyle3.Border = LineBorder12
        TextCellType19.ReadOnly = True
        NamedStyle3.CellType = TextCellType19
        NamedStyle3.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        NamedStyle3.HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        NamedStyle3.NoteIndicatorColor = System.Drawing.Color.Red
        NamedStyle3.Renderer = TextCellType19
        NamedStyle3.VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        NamedStyle4.BackColor = System.Drawing.Color.Cyan
        NamedStyle4.Border = LineBorder13_2
        TextCellType20.ReadOnly = True
        TextCellType20.TextOrientation = FarPoint.Win.TextOrientation.TextVertical
        NamedStyle4.CellType = TextCellType20
        NamedStyle4.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        NamedStyle4.HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        NamedStyle4.NoteIndicatorColor = System.Drawing.Color.Red
        NamedStyle4.Renderer = TextCellType20
        NamedStyle4.VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.FpSpreadCmtExtInp.NamedStyles.AddRange(New FarPoint.Win.Spread.NamedStyle() {NamedStyle3, NamedStyle4})
        Me.FpSpreadCmtExtInp.RowSplitBoxPolicy = FarPoint.Win.Spread.SplitBoxPolicy.Never
        Me.FpSpreadCmtExtInp.ScrollBarTrackPolicy = FarPoint.Win.Spread.ScrollBarTrackPolicy.Both
        Me.FpSpreadCmtExtInp.SelectionBlockOptions = FarPoint.Win.Spread.SelectionBlockOptions.Cells
        Me.FpSpreadCmtExtInp.Sheets.AddRange(New FarPoint.Win.Spread.SheetView() {Me.FpSpread_CmtExtInp})
        Me.FpSpreadCmtExtInp.Size = New System.Drawing.Size(358, 465)
        Me.FpSpreadCmtExtInp.TabIndex = 2
        Me.FpSpreadCmtExtInp.VerticalScrollBar.Buttons = New FarPoint.Win.Spread.FpScrollBarButtonCollection("BackwardLineButton,ThumbTrack,ForwardLineButton")
        Me.FpSpreadCmtExtInp.VerticalScrollBar.Name = ""
        Me.FpSpreadCmtExtInp.VerticalScrollBar.Renderer = DefaultScrollBarRenderer4
        Me.FpSpreadCmtExtInp.VerticalScrollBar.TabIndex = 5
        Me.FpSpreadCmtExtInp.SetViewportLeftColumn(0, 0, 1)
        Me.FpSpreadCmtExtInp.SetActiveViewport(0, 0, -1)
        '
        'FpSpread_CmtExtInp_Sheet1
        '
        Me.FpSpread_CmtExtInp.Reset()
        Me.FpSpread_CmtExtInp.SheetName = "Sheet1"
        Me.FpSpread_CmtExtInp.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.R1C1
        Me.FpSpread_CmtExtInp.ColumnCount = 2
        Me.FpSpread_CmtExtInp.RowCount = 69
        Me.FpSpread_CmtExtInp.RowHeader.ColumnCount = 2
        Me.FpSpread_CmtExtInp.AutoCalculation = False
        Me.FpSpread_CmtExtInp.ColumnFooter.Columns.Default.Resizable = False
        Me.FpSpread_CmtExtInp.ColumnFooter.Columns.Default.VisualStyles = FarPoint.Win.VisualStyles.Off
        Me.FpSpread_CmtExtInp.ColumnFooter.DefaultStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.FpSpread_CmtExtInp.ColumnFooter.DefaultStyle.Parent = "ColumnFooterEnhanced"
        Me.FpSpread_CmtExtInp.ColumnFooter.Rows.Default.VisualStyles = FarPoint.Win.VisualStyles.Off
        Me.FpSpread_CmtExtInp.ColumnHeader.Cells.Get(0, 0).BackColor = System.Drawing.Color.Cyan
        Me.FpSpread_CmtExtInp.ColumnHeader.Cells.Get(0, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.FpSpread_CmtExtInp.ColumnHeader.Cells.Get(0, 0).Value = "割付信号名"
        Me.FpSpread_CmtExtInp.ColumnHeader.Cells.Get(0, 0).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.FpSpread_CmtExtInp.ColumnHeader.Cells.Get(0, 1).BackColor = System.Drawing.Color.Cyan
        Me.FpSpread_CmtExtInp.ColumnHeader.Cells.Get(0, 1).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.FpSpread_CmtExtInp.ColumnHeader.Cells.Get(0, 1).Value = "コメント"
        Me.FpSpread_CmtExtInp.ColumnHeader.Cells.Get(0, 1).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.FpSpread_CmtExtInp.ColumnHeader.Columns.Default.Resizable = False
        Me.FpSpread_CmtExtInp.ColumnHeader.Columns.Default.VisualStyles = FarPoint.Win.VisualStyles.Off
        Me.FpSpread_CmtExtInp.ColumnHeader.DefaultStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.FpSpread_CmtExtInp.ColumnHeader.DefaultStyle.Parent = "ColumnHeaderEnhanced"
        Me.FpSpread_CmtExtInp.ColumnHeader.Rows.Default.VisualStyles = FarPoint.Win.VisualStyles.Off
        Me.FpSpread_CmtExtInp.ColumnHeader.Visible = False
        Me.FpSpread_CmtExtInp.Columns.Default.Resizable = False
        Me.FpSpread_CmtExtInp.Columns.Get(0).Border = LineBorder15
        TextCellType23.Static = True
        Me.FpSpread_CmtExtInp.Columns.Get(0).CellType = TextCellType23
        Me.FpSpread_CmtExtInp.Columns.Get(0).Label = "割付信号名"
        Me.FpSpread_CmtExtInp.Columns.Get(0).Locked = False
        Me.FpSpread_CmtExtInp.Columns.Get(0).Width = 170.0!
        Me.FpSpread_CmtExtInp.Columns.Get(1).Border = LineBorder16
        Me.FpSpread_CmtExtInp.Columns.Get(1).CanFocus = False
        TextCellType24.EnableSubEditor = False
        TextCellType24.FocusPosition = FarPoint.Win.Spread.CellType.EditorFocusCursorPosition.End
        Me.FpSpread_CmtExtInp.Columns.Get(1).CellType = TextCellType24
        Me.FpSpread_CmtExtInp.Columns.Get(1).Label = "コメント"
        Me.FpSpread_CmtExtInp.Columns.Get(1).Width = 170.0!
        Me.FpSpread_CmtExtInp.DefaultStyle.Border = LineBorder17
        Me.FpSpread_CmtExtInp.DefaultStyle.HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
        Me.FpSpread_CmtExtInp.DefaultStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.FpSpread_CmtExtInp.DefaultStyle.Parent = "DataAreaDefault"
        Me.FpSpread_CmtExtInp.DefaultStyle.VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.FpSpread_CmtExtInp.FrozenColumnCount = 1
        Me.FpSpread_CmtExtInp.GrayAreaBackColor = System.Drawing.Color.DarkGray
        Me.FpSpread_CmtExtInp.LockBackColor = System.Drawing.Color.Silver
        Me.FpSpread_CmtExtInp.RowHeader.AutoText = FarPoint.Win.Spread.HeaderAutoText.Blank
        Me.FpSpread_CmtExtInp.RowHeader.Cells.Get(0, 0).RowSpan = 16
        Me.FpSpread_CmtExtInp.RowHeader.Cells.Get(0, 0).StyleName = "StyleHeader2"
        Me.FpSpread_CmtExtInp.RowHeader.Cells.Get(0, 1).StyleName = "StyleHeader1"
        Me.FpSpread_CmtExtInp.RowHeader.Cells.Get(0, 1).Value = "1"
        Me.FpSpread_CmtExtInp.RowHeader.Cells.Get(1, 1).StyleName = "StyleHeader1"
        Me.FpSpread_CmtExtInp.RowHeader.Cells.Get(1, 1).Value = "2"
        Me.FpSpread_CmtExtInp.RowHeader.Cells.Get(2, 1).StyleName = "StyleHeader1"
        Me.FpSpread_CmtExtInp.RowHeader.Cells.Get(2, 1).Value = "3"
        Me.FpSpread_CmtExtInp.RowHeader.Cells.Get(3, 1).StyleName = "StyleHeader1"
        Me.FpSpread_CmtExtInp.RowHeader.Cells.Get(3, 1).Value = "4"
        Me.FpSpread_CmtExtInp.RowHeader.Cells.Get(4, 1).StyleName = "StyleHeader1"
        Me.FpSpread_CmtExtInp.RowHeader.Cells.Get(4, 1).Value = "5"
        Me.FpSpread_CmtExtInp.RowHeader.Cells.Get(5, 1).StyleName = "StyleHeader1"
        Me.FpSpread_CmtExtInp.RowHeader.Cells.Get(5, 1).Value = "6"
        Me.FpSpread_CmtExtInp.RowHeader.Cells.Get(6, 1).StyleName = "StyleHeader1"
        Me.FpSpread_CmtExtInp.RowHeader.Cells.Get(6, 1).Value = "7"
        Me.FpSpread_CmtExtInp.RowHeader.Cells.Get(7, 1).StyleName = "StyleHeader1"
        Me.FpSpread_CmtExtInp.RowHeader.Cells.Get(7, 1).Value = "8"
        Me.FpSpread_CmtExtInp.RowHeader.Cells.Get(8, 1).StyleName = "StyleHeader1"
        Me.FpSpread_CmtExtInp.RowHeader.Cells.Get(8, 1).Value = "9"
        Me.FpSpread_CmtExtInp.RowHeader.Cells.Get(9, 1).StyleName = "StyleHeader1"
        Me.FpSpread_CmtExtInp.RowHeader.Cells.Get(9, 1).Value = "10"
        Me.FpSpread_CmtExtInp.RowHeader.Cells.Get(10, 1).StyleName = "StyleHeader1"
        Me.FpSpread_CmtExtInp.RowHeader.Cells.Get(10, 1).Value = "11"
        Me.FpSpread_CmtExtInp.RowHeader.Cells.Get(11, 1).StyleName = "StyleHeader1"
        Me.FpSpread_CmtExtInp.RowHeader.Cells.Get(11, 1).Value = "12"
        Me.FpSpread_CmtExtInp.RowHeader.Cells.Get(12, 1).StyleName = "StyleHeader1"
        Me.FpSpread_CmtExtInp.RowHeader.Cells.Get(12, 1).Value = "13"
        Me.FpSpread_CmtExtInp.RowHeader.Cells.Get(13, 1).StyleName = "StyleHeader1"
        Me.FpSpread_CmtExtInp.RowHeader.Cells.Get(13, 1).Value = "14"
        Me.FpSpread_CmtExtInp.RowHeader.Cells.Get(14, 1).StyleName = "StyleHeader1"
        Me.FpSpread_CmtExtInp.RowHeader.Cells.Get(14, 1).Value = "15"
        Me.FpSpread_CmtExtInp.RowHeader.Cells.Get(15, 1).StyleName = "StyleHeader1"
        Me.FpSpread_CmtExtInp.RowHeader.Cells.Get(15, 1).Value = "16"
        Me.FpSpread_CmtExtInp.RowHeader.Cells.Get(16, 0).RowSpan = 4
        Me.FpSpread_CmtExtInp.RowHeader.Cells.Get(16, 0).StyleName = "StyleHeader2"
        Me.FpSpread_CmtExtInp.RowHeader.Cells.Get(16, 1).StyleName = "StyleHeader1"
        Me.FpSpread_CmtExtInp.RowHeader.Cells.Get(16, 1).Value = "1"
        Me.FpSpread_CmtExtInp.RowHeader.Cells.Get(17, 1).StyleName = "StyleHeader1"
        Me.FpSpread_CmtExtInp.RowHeader.Cells.Get(17, 1).Value = "2"
        Me.FpSpread_CmtExtInp.RowHeader.Cells.Get(18, 0).BackColor = System.Drawing.Color.Cyan
    End Sub
End Class
