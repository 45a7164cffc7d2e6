Partial Class frmPlcLadder
    Inherits System.Windows.Forms.Form

    'メモ: 以下のプロシージャは Windows フォーム デザイナで必要です。
    'Windows フォーム デザイナを使用して変更できます。  
    'コード エディタを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart2()
        Dim DefaultScrollBarRenderer5 As FarPoint.Win.Spread.DefaultScrollBarRenderer = New FarPoint.Win.Spread.DefaultScrollBarRenderer()
        Dim NamedStyle221 As FarPoint.Win.Spread.NamedStyle = New FarPoint.Win.Spread.NamedStyle("StyleText")
        Dim LineBorder9 As FarPoint.Win.LineBorder = New FarPoint.Win.LineBorder(System.Drawing.SystemColors.WindowFrame, 1, False, False, True, True)
        Dim TextCellType26 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        Dim DefaultScrollBarRenderer6 As FarPoint.Win.Spread.DefaultScrollBarRenderer = New FarPoint.Win.Spread.DefaultScrollBarRenderer()
        Dim LineBorder10 As FarPoint.Win.LineBorder = New FarPoint.Win.LineBorder(System.Drawing.SystemColors.WindowFrame, 1, False, False, True, True)
        Dim TextCellType31 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        Dim LineBorder11 As FarPoint.Win.LineBorder = New FarPoint.Win.LineBorder(System.Drawing.SystemColors.WindowFrame, 1, False, False, True, True)
        Dim TextCellType32 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        Dim DefaultScrollBarRenderer7 As FarPoint.Win.Spread.DefaultScrollBarRenderer = New FarPoint.Win.Spread.DefaultScrollBarRenderer()
        Dim DefaultScrollBarRenderer8 As FarPoint.Win.Spread.DefaultScrollBarRenderer = New FarPoint.Win.Spread.DefaultScrollBarRenderer()
        Dim TextCellType34 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        Dim TextCellType35 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        Dim LineBorder12 As FarPoint.Win.LineBorder = New FarPoint.Win.LineBorder(System.Drawing.SystemColors.WindowFrame)
        Dim TextCellType36 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        Dim TextCellType37 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        Dim TextCellType38 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        Dim TextCellType39 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        Dim TextCellType40 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        Dim TextCellType41 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        Dim LineBorder13 As FarPoint.Win.LineBorder = New FarPoint.Win.LineBorder(System.Drawing.SystemColors.WindowFrame)
        Dim DefaultScrollBarRenderer9 As FarPoint.Win.Spread.DefaultScrollBarRenderer = New FarPoint.Win.Spread.DefaultScrollBarRenderer()
        Dim DefaultScrollBarRenderer10 As FarPoint.Win.Spread.DefaultScrollBarRenderer = New FarPoint.Win.Spread.DefaultScrollBarRenderer()
        Dim TextCellType42 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        Dim TextCellType43 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        Dim DefaultScrollBarRenderer11 As FarPoint.Win.Spread.DefaultScrollBarRenderer = New FarPoint.Win.Spread.DefaultScrollBarRenderer()
        Dim DefaultScrollBarRenderer12 As FarPoint.Win.Spread.DefaultScrollBarRenderer = New FarPoint.Win.Spread.DefaultScrollBarRenderer()
        Dim TextCellType44 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        Dim TextCellType45 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        Dim DefaultScrollBarRenderer13 As FarPoint.Win.Spread.DefaultScrollBarRenderer = New FarPoint.Win.Spread.DefaultScrollBarRenderer()
        Dim DefaultScrollBarRenderer14 As FarPoint.Win.Spread.DefaultScrollBarRenderer = New FarPoint.Win.Spread.DefaultScrollBarRenderer()
        Me.TabPage4.Padding = New System.Windows.Forms.Padding(2)
        Me.TabPage4.Size = New System.Drawing.Size(282, 185)
        Me.TabPage4.TabIndex = 0
        Me.TabPage4.Text = "割付済入力"
        Me.FpSpreadAssignedInp.AccessibleDescription = "FpSpreadAssignedInp, Sheet1, Row 0, Column 1, "
        Me.FpSpreadAssignedInp.AllowUserZoom = False
        Me.FpSpreadAssignedInp.AutoClipboard = False
        Me.FpSpreadAssignedInp.BorderCollapse = FarPoint.Win.Spread.BorderCollapse.Collapse
        Me.FpSpreadAssignedInp.ColumnSplitBoxPolicy = FarPoint.Win.Spread.SplitBoxPolicy.Never
        Me.FpSpreadAssignedInp.Dock = System.Windows.Forms.DockStyle.Fill
        Me.FpSpreadAssignedInp.EditModeReplace = True
        Me.FpSpreadAssignedInp.FocusRenderer = New FarPoint.Win.Spread.EnhancedFocusIndicatorRenderer(1)
        Me.FpSpreadAssignedInp.HorizontalScrollBar.Buttons = New FarPoint.Win.Spread.FpScrollBarButtonCollection("BackwardLineButton,ThumbTrack,ForwardLineButton")
        Me.FpSpreadAssignedInp.HorizontalScrollBar.Name = ""
        Me.FpSpreadAssignedInp.HorizontalScrollBar.Renderer = DefaultScrollBarRenderer5
        Me.FpSpreadAssignedInp.HorizontalScrollBar.TabIndex = 2
        Me.FpSpreadAssignedInp.HorizontalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.AsNeeded
        Me.FpSpreadAssignedInp.Location = New System.Drawing.Point(2, 2)
        Me.FpSpreadAssignedInp.Name = "FpSpreadAssignedInp"
        NamedStyle221.Border = LineBorder9
        NamedStyle221.CellType = TextCellType26
        NamedStyle221.NoteIndicatorColor = System.Drawing.Color.Red
        NamedStyle221.Renderer = TextCellType26
        Me.FpSpreadAssignedInp.NamedStyles.AddRange(New FarPoint.Win.Spread.NamedStyle() {NamedStyle221})
        Me.FpSpreadAssignedInp.RowSplitBoxPolicy = FarPoint.Win.Spread.SplitBoxPolicy.Never
        Me.FpSpreadAssignedInp.ScrollBarTrackPolicy = FarPoint.Win.Spread.ScrollBarTrackPolicy.Horizontal
        Me.FpSpreadAssignedInp.SelectionBlockOptions = FarPoint.Win.Spread.SelectionBlockOptions.Rows
        Me.FpSpreadAssignedInp.Sheets.AddRange(New FarPoint.Win.Spread.SheetView() {Me.FpSpread_AssignedInp})
        Me.FpSpreadAssignedInp.Size = New System.Drawing.Size(278, 181)
        Me.FpSpreadAssignedInp.TabIndex = 1
        Me.FpSpreadAssignedInp.VerticalScrollBar.Buttons = New FarPoint.Win.Spread.FpScrollBarButtonCollection("BackwardLineButton,ThumbTrack,ForwardLineButton")
        Me.FpSpreadAssignedInp.VerticalScrollBar.Name = ""
        Me.FpSpreadAssignedInp.VerticalScrollBar.Renderer = DefaultScrollBarRenderer6
        Me.FpSpreadAssignedInp.VerticalScrollBar.TabIndex = 1
        Me.FpSpreadAssignedInp.SetViewportLeftColumn(0, 0, 1)
        '
        'FpSpread_AssignedInp
        '
        Me.FpSpread_AssignedInp.Reset()
        Me.FpSpread_AssignedInp.SheetName = "Sheet1"
        '診断を維持するために必要です。変更または移動しないでください。
        Me.FpSpread_AssignedInp.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.R1C1
        Me.FpSpread_AssignedInp.ColumnCount = 2
        Me.FpSpread_AssignedInp.RowCount = SHEET_LADDER_MAX_STEP
        Me.FpSpread_AssignedInp.ActiveColumnIndex = 1
        Me.FpSpread_AssignedInp.AutoCalculation = False
        Me.FpSpread_AssignedInp.ColumnFooter.Columns.Default.Resizable = False
        Me.FpSpread_AssignedInp.ColumnHeader.Cells.Get(0, 0).BackColor = System.Drawing.Color.Cyan
        Me.FpSpread_AssignedInp.ColumnHeader.Cells.Get(0, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.FpSpread_AssignedInp.ColumnHeader.Cells.Get(0, 0).Value = "信号名"
        Me.FpSpread_AssignedInp.ColumnHeader.Cells.Get(0, 0).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.FpSpread_AssignedInp.ColumnHeader.Cells.Get(0, 1).BackColor = System.Drawing.Color.Cyan
        Me.FpSpread_AssignedInp.ColumnHeader.Cells.Get(0, 1).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.FpSpread_AssignedInp.ColumnHeader.Cells.Get(0, 1).Value = "コメント"
        Me.FpSpread_AssignedInp.ColumnHeader.Cells.Get(0, 1).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.FpSpread_AssignedInp.ColumnHeader.Columns.Default.Resizable = False
        Me.FpSpread_AssignedInp.ColumnHeader.Rows.Get(0).Height = 18.0!
        Me.FpSpread_AssignedInp.ColumnHeader.Visible = False
        Me.FpSpread_AssignedInp.Columns.Default.Resizable = False
        Me.FpSpread_AssignedInp.Columns.Get(0).Border = LineBorder10
        TextCellType31.Static = True
        Me.FpSpread_AssignedInp.Columns.Get(0).CellType = TextCellType31
        Me.FpSpread_AssignedInp.Columns.Get(0).Font = New System.Drawing.Font("MS UI Gothic", 9.0!)
        Me.FpSpread_AssignedInp.Columns.Get(0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
        Me.FpSpread_AssignedInp.Columns.Get(0).Label = "信号名"
        Me.FpSpread_AssignedInp.Columns.Get(0).Locked = False
        Me.FpSpread_AssignedInp.Columns.Get(0).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.FpSpread_AssignedInp.Columns.Get(0).Width = 234.0!
        Me.FpSpread_AssignedInp.Columns.Get(1).Border = LineBorder11
        Me.FpSpread_AssignedInp.Columns.Get(1).CanFocus = False
        Me.FpSpread_AssignedInp.Columns.Get(1).CellType = TextCellType32
        Me.FpSpread_AssignedInp.Columns.Get(1).Font = New System.Drawing.Font("MS UI Gothic", 9.0!)
        Me.FpSpread_AssignedInp.Columns.Get(1).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
        Me.FpSpread_AssignedInp.Columns.Get(1).Label = "コメント"
        Me.FpSpread_AssignedInp.Columns.Get(1).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.FpSpread_AssignedInp.Columns.Get(1).Width = 234.0!
        Me.FpSpread_AssignedInp.DefaultStyle.Font = New System.Drawing.Font("MS UI Gothic", 9.0!)
        Me.FpSpread_AssignedInp.DefaultStyle.HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
        Me.FpSpread_AssignedInp.DefaultStyle.Locked = False
        Me.FpSpread_AssignedInp.DefaultStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.FpSpread_AssignedInp.DefaultStyle.Parent = "DataAreaDefault"
        Me.FpSpread_AssignedInp.DefaultStyle.VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.FpSpread_AssignedInp.FrozenColumnCount = 1
        Me.FpSpread_AssignedInp.GrayAreaBackColor = System.Drawing.Color.DarkGray
        Me.FpSpread_AssignedInp.HorizontalGridLine = New FarPoint.Win.Spread.GridLine(FarPoint.Win.Spread.GridLineType.Flat, System.Drawing.Color.Black, System.Drawing.SystemColors.ControlLightLight, System.Drawing.SystemColors.ControlDark, 1)
        Me.FpSpread_AssignedInp.LockBackColor = System.Drawing.Color.Silver
        Me.FpSpread_AssignedInp.RestrictColumns = True
        Me.FpSpread_AssignedInp.RestrictRows = True
        Me.FpSpread_AssignedInp.RowHeader.Columns.Default.Resizable = False
        Me.FpSpread_AssignedInp.RowHeader.Columns.Get(0).Width = 24.0!
        Me.FpSpread_AssignedInp.RowHeader.DefaultStyle.BackColor = System.Drawing.Color.Cyan
        Me.FpSpread_AssignedInp.RowHeader.DefaultStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.FpSpread_AssignedInp.RowHeader.DefaultStyle.Parent = "RowHeaderEnhanced"
        Me.FpSpread_AssignedInp.RowHeader.Rows.Default.Resizable = False
        Me.FpSpread_AssignedInp.Rows.Default.Height = 18.0!
        Me.FpSpread_AssignedInp.Rows.Default.Resizable = False
        Me.FpSpread_AssignedInp.SelectionPolicy = FarPoint.Win.Spread.Model.SelectionPolicy.MultiRange
        Me.FpSpread_AssignedInp.SelectionUnit = FarPoint.Win.Spread.Model.SelectionUnit.Row
        Me.FpSpread_AssignedInp.VerticalGridLine = New FarPoint.Win.Spread.GridLine(FarPoint.Win.Spread.GridLineType.Flat, System.Drawing.Color.Black, System.Drawing.SystemColors.ControlLightLight, System.Drawing.SystemColors.ControlDark, 1)
        '診断を維持するために必要です。変更または移動しないでください。
        Me.FpSpread_AssignedInp.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.A1
        '
        'TabPage5
        '
        Me.TabPage5.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.TabPage5.Controls.Add(Me.FpSpreadExtIoInp)
        Me.TabPage5.Location = New System.Drawing.Point(4, 40)
        Me.TabPage5.Margin = New System.Windows.Forms.Padding(0)
        Me.TabPage5.Name = "TabPage5"
        Me.TabPage5.Padding = New System.Windows.Forms.Padding(2)
        Me.TabPage5.Size = New System.Drawing.Size(282, 185)
        Me.TabPage5.TabIndex = 1
        Me.TabPage5.Text = "外部I/O入力"
        Me.FpSpreadExtIoInp.AccessibleDescription = "FpSpreadExtIoInp, Sheet1, Row 0, Column 0, "
        Me.FpSpreadExtIoInp.AllowUserZoom = False
        Me.FpSpreadExtIoInp.AutoClipboard = False
        Me.FpSpreadExtIoInp.BorderCollapse = FarPoint.Win.Spread.BorderCollapse.Collapse
        Me.FpSpreadExtIoInp.ColumnSplitBoxPolicy = FarPoint.Win.Spread.SplitBoxPolicy.Never
        Me.FpSpreadExtIoInp.Dock = System.Windows.Forms.DockStyle.Fill
        Me.FpSpreadExtIoInp.EditModeReplace = True
        Me.FpSpreadExtIoInp.FocusRenderer = New FarPoint.Win.Spread.EnhancedFocusIndicatorRenderer(1)
        Me.FpSpreadExtIoInp.HorizontalScrollBar.Buttons = New FarPoint.Win.Spread.FpScrollBarButtonCollection("BackwardLineButton,ThumbTrack,ForwardLineButton")
        Me.FpSpreadExtIoInp.HorizontalScrollBar.Name = ""
        Me.FpSpreadExtIoInp.HorizontalScrollBar.Renderer = DefaultScrollBarRenderer7
        Me.FpSpreadExtIoInp.HorizontalScrollBar.TabIndex = 2
        Me.FpSpreadExtIoInp.HorizontalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.AsNeeded
        Me.FpSpreadExtIoInp.Location = New System.Drawing.Point(2, 2)
        Me.FpSpreadExtIoInp.Name = "FpSpreadExtIoInp"
        Me.FpSpreadExtIoInp.RowSplitBoxPolicy = FarPoint.Win.Spread.SplitBoxPolicy.Never
        Me.FpSpreadExtIoInp.ScrollBarTrackPolicy = FarPoint.Win.Spread.ScrollBarTrackPolicy.Horizontal
        Me.FpSpreadExtIoInp.SelectionBlockOptions = FarPoint.Win.Spread.SelectionBlockOptions.Rows
        Me.FpSpreadExtIoInp.Sheets.AddRange(New FarPoint.Win.Spread.SheetView() {Me.FpSpread_ExtIoInp})
        Me.FpSpreadExtIoInp.Size = New System.Drawing.Size(278, 181)
        Me.FpSpreadExtIoInp.TabIndex = 1
        Me.FpSpreadExtIoInp.VerticalScrollBar.Buttons = New FarPoint.Win.Spread.FpScrollBarButtonCollection("BackwardLineButton,ThumbTrack,ForwardLineButton")
        Me.FpSpreadExtIoInp.VerticalScrollBar.Name = ""
        Me.FpSpreadExtIoInp.VerticalScrollBar.Renderer = DefaultScrollBarRenderer8
        Me.FpSpreadExtIoInp.VerticalScrollBar.TabIndex = 1
        Me.FpSpreadExtIoInp.SetViewportLeftColumn(0, 0, 1)
        Me.FpSpreadExtIoInp.SetActiveViewport(0, 0, -1)
        '
        'FpSpread_ExtIoInp
        '
        Me.FpSpread_ExtIoInp.Reset()
        Me.FpSpread_ExtIoInp.SheetName = "Sheet1"
        '診断を維持するために必要です。変更または移動しないでください。
        Me.FpSpread_ExtIoInp.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.R1C1
        Me.FpSpread_ExtIoInp.ColumnCount = 2
        Me.FpSpread_ExtIoInp.RowCount = 69
        Me.FpSpread_ExtIoInp.RowHeader.ColumnCount = 2
        Me.FpSpread_ExtIoInp.AutoCalculation = False
        Me.FpSpread_ExtIoInp.ColumnFooter.Columns.Default.Resizable = False
        Me.FpSpread_ExtIoInp.ColumnFooter.Columns.Default.VisualStyles = FarPoint.Win.VisualStyles.Off
        Me.FpSpread_ExtIoInp.ColumnFooter.DefaultStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.FpSpread_ExtIoInp.ColumnFooter.DefaultStyle.Parent = "ColumnFooterEnhanced"
        Me.FpSpread_ExtIoInp.ColumnFooter.Rows.Default.VisualStyles = FarPoint.Win.VisualStyles.Off
        Me.FpSpread_ExtIoInp.ColumnHeader.Cells.Get(0, 0).BackColor = System.Drawing.Color.Cyan
        Me.FpSpread_ExtIoInp.ColumnHeader.Cells.Get(0, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.FpSpread_ExtIoInp.ColumnHeader.Cells.Get(0, 0).Value = "割付信号名"
        Me.FpSpread_ExtIoInp.ColumnHeader.Cells.Get(0, 0).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.FpSpread_ExtIoInp.ColumnHeader.Cells.Get(0, 1).BackColor = System.Drawing.Color.Cyan
        Me.FpSpread_ExtIoInp.ColumnHeader.Cells.Get(0, 1).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.FpSpread_ExtIoInp.ColumnHeader.Cells.Get(0, 1).Value = "コメント"
        Me.FpSpread_ExtIoInp.ColumnHeader.Cells.Get(0, 1).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.FpSpread_ExtIoInp.ColumnHeader.Columns.Default.Resizable = False
        Me.FpSpread_ExtIoInp.ColumnHeader.Columns.Default.VisualStyles = FarPoint.Win.VisualStyles.Off
        Me.FpSpread_ExtIoInp.ColumnHeader.DefaultStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.FpSpread_ExtIoInp.ColumnHeader.DefaultStyle.Parent = "ColumnHeaderEnhanced"
        Me.FpSpread_ExtIoInp.ColumnHeader.Rows.Default.VisualStyles = FarPoint.Win.VisualStyles.Off
        Me.FpSpread_ExtIoInp.ColumnHeader.Visible = False
        Me.FpSpread_ExtIoInp.Columns.Default.Resizable = False
        TextCellType34.Static = True
        Me.FpSpread_ExtIoInp.Columns.Get(0).CellType = TextCellType34
        Me.FpSpread_ExtIoInp.Columns.Get(0).Label = "割付信号名"
        Me.FpSpread_ExtIoInp.Columns.Get(0).Locked = False
        Me.FpSpread_ExtIoInp.Columns.Get(0).Width = 170.0!
        Me.FpSpread_ExtIoInp.Columns.Get(1).CanFocus = False
        Me.FpSpread_ExtIoInp.Columns.Get(1).CellType = TextCellType35
        Me.FpSpread_ExtIoInp.Columns.Get(1).Label = "コメント"
        Me.FpSpread_ExtIoInp.Columns.Get(1).Width = 170.0!
        Me.FpSpread_ExtIoInp.DefaultStyle.Border = LineBorder12
        Me.FpSpread_ExtIoInp.DefaultStyle.HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
        Me.FpSpread_ExtIoInp.DefaultStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.FpSpread_ExtIoInp.DefaultStyle.Parent = "DataAreaDefault"
        Me.FpSpread_ExtIoInp.DefaultStyle.VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.FpSpread_ExtIoInp.FrozenColumnCount = 1
        Me.FpSpread_ExtIoInp.GrayAreaBackColor = System.Drawing.Color.DarkGray
        Me.FpSpread_ExtIoInp.LockBackColor = System.Drawing.Color.Silver
        Me.FpSpread_ExtIoInp.RowHeader.AutoText = FarPoint.Win.Spread.HeaderAutoText.Blank
        Me.FpSpread_ExtIoInp.RowHeader.Cells.Get(0, 0).BackColor = System.Drawing.Color.Cyan
        TextCellType36.TextOrientation = FarPoint.Win.TextOrientation.Up
        Me.FpSpread_ExtIoInp.RowHeader.Cells.Get(0, 0).CellType = TextCellType36
        Me.FpSpread_ExtIoInp.RowHeader.Cells.Get(0, 0).RowSpan = 16
        Me.FpSpread_ExtIoInp.RowHeader.Cells.Get(0, 1).Value = "1"
        Me.FpSpread_ExtIoInp.RowHeader.Cells.Get(1, 1).Value = "2"
        Me.FpSpread_ExtIoInp.RowHeader.Cells.Get(2, 1).Value = "3"
        Me.FpSpread_ExtIoInp.RowHeader.Cells.Get(3, 1).Value = "4"
        Me.FpSpread_ExtIoInp.RowHeader.Cells.Get(4, 1).Value = "5"
        Me.FpSpread_ExtIoInp.RowHeader.Cells.Get(5, 1).Value = "6"
        Me.FpSpread_ExtIoInp.RowHeader.Cells.Get(6, 1).Value = "7"
        Me.FpSpread_ExtIoInp.RowHeader.Cells.Get(7, 1).Value = "8"
        Me.FpSpread_ExtIoInp.RowHeader.Cells.Get(8, 1).Value = "9"
        Me.FpSpread_ExtIoInp.RowHeader.Cells.Get(9, 1).Value = "10"
        Me.FpSpread_ExtIoInp.RowHeader.Cells.Get(10, 1).Value = "11"
        Me.FpSpread_ExtIoInp.RowHeader.Cells.Get(11, 1).Value = "12"
        Me.FpSpread_ExtIoInp.RowHeader.Cells.Get(12, 1).Value = "13"
        Me.FpSpread_ExtIoInp.RowHeader.Cells.Get(13, 1).Value = "14"
        Me.FpSpread_ExtIoInp.RowHeader.Cells.Get(14, 1).Value = "15"
        Me.FpSpread_ExtIoInp.RowHeader.Cells.Get(15, 1).Value = "16"
        Me.FpSpread_ExtIoInp.RowHeader.Cells.Get(16, 0).BackColor = System.Drawing.Color.Cyan
        TextCellType37.TextOrientation = FarPoint.Win.TextOrientation.Up
        Me.FpSpread_ExtIoInp.RowHeader.Cells.Get(16, 0).CellType = TextCellType37
        Me.FpSpread_ExtIoInp.RowHeader.Cells.Get(16, 0).RowSpan = 4
        Me.FpSpread_ExtIoInp.RowHeader.Cells.Get(16, 1).Value = "1"
        Me.FpSpread_ExtIoInp.RowHeader.Cells.Get(17, 1).Value = "2"
        Me.FpSpread_ExtIoInp.RowHeader.Cells.Get(18, 0).BackColor = System.Drawing.Color.Cyan
        Me.FpSpread_ExtIoInp.RowHeader.Cells.Get(18, 1).Value = "3"
        Me.FpSpread_ExtIoInp.RowHeader.Cells.Get(19, 1).Value = "4"
        Me.FpSpread_ExtIoInp.RowHeader.Cells.Get(20, 0).BackColor = System.Drawing.Color.Cyan
        TextCellType38.TextOrientation = FarPoint.Win.TextOrientation.Up
        Me.FpSpread_ExtIoInp.RowHeader.Cells.Get(20, 0).CellType = TextCellType38
        Me.FpSpread_ExtIoInp.RowHeader.Cells.Get(20, 0).RowSpan = 16
        Me.FpSpread_ExtIoInp.RowHeader.Cells.Get(20, 1).Value = "1"
        Me.FpSpread_ExtIoInp.RowHeader.Cells.Get(21, 1).Value = "2"
        Me.FpSpread_ExtIoInp.RowHeader.Cells.Get(22, 1).Value = "3"
        Me.FpSpread_ExtIoInp.RowHeader.Cells.Get(23, 1).Value = "4"
        Me.FpSpread_ExtIoInp.RowHeader.Cells.Get(24, 1).Value = "5"
        Me.FpSpread_ExtIoInp.RowHeader.Cells.Get(25, 1).Value = "6"
        Me.FpSpread_ExtIoInp.RowHeader.Cells.Get(26, 1).Value = "7"
        Me.FpSpread_ExtIoInp.RowHeader.Cells.Get(27, 1).Value = "8"
        Me.FpSpread_ExtIoInp.RowHeader.Cells.Get(28, 1).Value = "9"
        Me.FpSpread_ExtIoInp.RowHeader.Cells.Get(29, 1).Value = "10"
        Me.FpSpread_ExtIoInp.RowHeader.Cells.Get(30, 1).Value = "11"
        Me.FpSpread_ExtIoInp.RowHeader.Cells.Get(31, 1).Value = "12"
        Me.FpSpread_ExtIoInp.RowHeader.Cells.Get(32, 1).Value = "13"
        Me.FpSpread_ExtIoInp.RowHeader.Cells.Get(33, 1).Value = "14"
        Me.FpSpread_ExtIoInp.RowHeader.Cells.Get(34, 1).Value = "15"
        Me.FpSpread_ExtIoInp.RowHeader.Cells.Get(35, 1).Value = "16"
        Me.FpSpread_ExtIoInp.RowHeader.Cells.Get(36, 0).BackColor = System.Drawing.Color.Cyan
        TextCellType39.TextOrientation = FarPoint.Win.TextOrientation.Up
        Me.FpSpread_ExtIoInp.RowHeader.Cells.Get(36, 0).CellType = TextCellType39
        Me.FpSpread_ExtIoInp.RowHeader.Cells.Get(36, 0).RowSpan = 6
        Me.FpSpread_ExtIoInp.RowHeader.Cells.Get(36, 1).Value = "1"
        Me.FpSpread_ExtIoInp.RowHeader.Cells.Get(37, 1).Value = "2"
        Me.FpSpread_ExtIoInp.RowHeader.Cells.Get(38, 1).Value = "3"
        Me.FpSpread_ExtIoInp.RowHeader.Cells.Get(39, 1).Value = "4"
        Me.FpSpread_ExtIoInp.RowHeader.Cells.Get(40, 1).Value = "5"
        Me.FpSpread_ExtIoInp.RowHeader.Cells.Get(41, 1).Value = "6"
        Me.FpSpread_ExtIoInp.RowHeader.Cells.Get(42, 0).BackColor = System.Drawing.Color.Cyan
        TextCellType40.TextOrientation = FarPoint.Win.TextOrientation.Up
        Me.FpSpread_ExtIoInp.RowHeader.Cells.Get(42, 0).CellType = TextCellType40
        Me.FpSpread_ExtIoInp.RowHeader.Cells.Get(42, 0).RowSpan = 24
        Me.FpSpread_ExtIoInp.RowHeader.Cells.Get(42, 1).Value = "1"
        Me.FpSpread_ExtIoInp.RowHeader.Cells.Get(43, 1).Value = "2"
        Me.FpSpread_ExtIoInp.RowHeader.Cells.Get(44, 1).Value = "3"
        Me.FpSpread_ExtIoInp.RowHeader.Cells.Get(45, 1).Value = "4"
        Me.FpSpread_ExtIoInp.RowHeader.Cells.Get(46, 1).Value = "5"
        Me.FpSpread_ExtIoInp.RowHeader.Cells.Get(47, 1).Value = "6"
        Me.FpSpread_ExtIoInp.RowHeader.Cells.Get(48, 1).Value = "7"
        Me.FpSpread_ExtIoInp.RowHeader.Cells.Get(49, 1).Value = "8"
        Me.FpSpread_ExtIoInp.RowHeader.Cells.Get(50, 1).Value = "9"
        Me.FpSpread_ExtIoInp.RowHeader.Cells.Get(51, 1).Value = "10"
        Me.FpSpread_ExtIoInp.RowHeader.Cells.Get(52, 1).Value = "11"
        Me.FpSpread_ExtIoInp.RowHeader.Cells.Get(53, 1).Value = "12"
        Me.FpSpread_ExtIoInp.RowHeader.Cells.Get(54, 1).Value = "13"
        Me.FpSpread_ExtIoInp.RowHeader.Cells.Get(55, 1).Value = "14"
        Me.FpSpread_ExtIoInp.RowHeader.Cells.Get(56, 1).Value = "15"
        Me.FpSpread_ExtIoInp.RowHeader.Cells.Get(57, 1).Value = "16"
        Me.FpSpread_ExtIoInp.RowHeader.Cells.Get(58, 1).Value = "17"
        Me.FpSpread_ExtIoInp.RowHeader.Cells.Get(59, 1).Value = "18"
        Me.FpSpread_ExtIoInp.RowHeader.Cells.Get(60, 1).Value = "19"
        Me.FpSpread_ExtIoInp.RowHeader.Cells.Get(61, 1).Value = "20"
        Me.FpSpread_ExtIoInp.RowHeader.Cells.Get(62, 1).Value = "21"
        Me.FpSpread_ExtIoInp.RowHeader.Cells.Get(63, 1).Value = "22"
        Me.FpSpread_ExtIoInp.RowHeader.Cells.Get(64, 1).Value = "23"
        Me.FpSpread_ExtIoInp.RowHeader.Cells.Get(65, 1).Value = "24"
        Me.FpSpread_ExtIoInp.RowHeader.Cells.Get(66, 0).BackColor = System.Drawing.Color.Cyan
        TextCellType41.TextOrientation = FarPoint.Win.TextOrientation.Up
        Me.FpSpread_ExtIoInp.RowHeader.Cells.Get(66, 0).CellType = TextCellType41
        Me.FpSpread_ExtIoInp.RowHeader.Cells.Get(66, 0).RowSpan = 3
        Me.FpSpread_ExtIoInp.RowHeader.Cells.Get(66, 1).Value = "1"
        Me.FpSpread_ExtIoInp.RowHeader.Cells.Get(67, 1).Value = "2"
        Me.FpSpread_ExtIoInp.RowHeader.Cells.Get(68, 1).Value = "3"
        Me.FpSpread_ExtIoInp.RowHeader.Columns.Default.CanFocus = False
        Me.FpSpread_ExtIoInp.RowHeader.Columns.Default.Resizable = False
        Me.FpSpread_ExtIoInp.RowHeader.Columns.Default.VisualStyles = FarPoint.Win.VisualStyles.Off
        Me.FpSpread_ExtIoInp.RowHeader.Columns.Get(0).Width = 32.0!
        Me.FpSpread_ExtIoInp.RowHeader.Columns.Get(1).Width = 20.0!
        Me.FpSpread_ExtIoInp.RowHeader.DefaultStyle.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.FpSpread_ExtIoInp.RowHeader.DefaultStyle.Border = LineBorder13
        Me.FpSpread_ExtIoInp.RowHeader.DefaultStyle.CanFocus = False
        Me.FpSpread_ExtIoInp.RowHeader.DefaultStyle.Locked = False
        Me.FpSpread_ExtIoInp.RowHeader.DefaultStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.FpSpread_ExtIoInp.RowHeader.DefaultStyle.Parent = "RowHeaderEnhanced"
        Me.FpSpread_ExtIoInp.RowHeader.Rows.Default.CanFocus = False
        Me.FpSpread_ExtIoInp.RowHeader.Rows.Default.Resizable = False
        Me.FpSpread_ExtIoInp.RowHeader.Rows.Default.VisualStyles = FarPoint.Win.VisualStyles.Off
        Me.FpSpread_ExtIoInp.Rows.Default.Height = 18.0!
        Me.FpSpread_ExtIoInp.Rows.Default.Resizable = False
        '診断を維持するために必要です。変更または移動しないでください。
        Me.FpSpread_ExtIoInp.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.A1
        '
        'TabPage6
        '
        Me.TabPage6.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.TabPage6.Controls.Add(Me.FpSpreadIntIoInp)
        Me.TabPage6.Location = New System.Drawing.Point(4, 40)
        Me.TabPage6.Margin = New System.Windows.Forms.Padding(0)
        Me.TabPage6.Name = "TabPage6"
        Me.TabPage6.Padding = New System.Windows.Forms.Padding(2)
        Me.TabPage6.Size = New System.Drawing.Size(282, 185)
        Me.TabPage6.TabIndex = 2
        Me.TabPage6.Text = "内部I/O入力"
        Me.FpSpreadIntIoInp.AccessibleDescription = "FpSpreadIntIoInp, Sheet1, Row 0, Column 0, "
        Me.FpSpreadIntIoInp.AllowUserZoom = False
        Me.FpSpreadIntIoInp.AutoClipboard = False
        Me.FpSpreadIntIoInp.BorderCollapse = FarPoint.Win.Spread.BorderCollapse.Collapse
        Me.FpSpreadIntIoInp.ColumnSplitBoxPolicy = FarPoint.Win.Spread.SplitBoxPolicy.Never
        Me.FpSpreadIntIoInp.Dock = System.Windows.Forms.DockStyle.Fill
        Me.FpSpreadIntIoInp.EditModeReplace = True
        Me.FpSpreadIntIoInp.FocusRenderer = New FarPoint.Win.Spread.EnhancedFocusIndicatorRenderer(1)
        Me.FpSpreadIntIoInp.HorizontalScrollBar.Buttons = New FarPoint.Win.Spread.FpScrollBarButtonCollection("BackwardLineButton,ThumbTrack,ForwardLineButton")
        Me.FpSpreadIntIoInp.HorizontalScrollBar.Name = ""
        Me.FpSpreadIntIoInp.HorizontalScrollBar.Renderer = DefaultScrollBarRenderer9
        Me.FpSpreadIntIoInp.HorizontalScrollBar.TabIndex = 2
        Me.FpSpreadIntIoInp.HorizontalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.AsNeeded
        Me.FpSpreadIntIoInp.Location = New System.Drawing.Point(2, 2)
        Me.FpSpreadIntIoInp.Name = "FpSpreadIntIoInp"
        Me.FpSpreadIntIoInp.RowSplitBoxPolicy = FarPoint.Win.Spread.SplitBoxPolicy.Never
        Me.FpSpreadIntIoInp.ScrollBarTrackPolicy = FarPoint.Win.Spread.ScrollBarTrackPolicy.Horizontal
        Me.FpSpreadIntIoInp.SelectionBlockOptions = FarPoint.Win.Spread.SelectionBlockOptions.Rows
        Me.FpSpreadIntIoInp.Sheets.AddRange(New FarPoint.Win.Spread.SheetView() {Me.FpSpread_IntIoInp})
        Me.FpSpreadIntIoInp.Size = New System.Drawing.Size(278, 181)
        Me.FpSpreadIntIoInp.TabIndex = 4
        Me.FpSpreadIntIoInp.VerticalScrollBar.Buttons = New FarPoint.Win.Spread.FpScrollBarButtonCollection("BackwardLineButton,ThumbTrack,ForwardLineButton")
        Me.FpSpreadIntIoInp.VerticalScrollBar.Name = ""
        Me.FpSpreadIntIoInp.VerticalScrollBar.Renderer = DefaultScrollBarRenderer10
        Me.FpSpreadIntIoInp.VerticalScrollBar.TabIndex = 1
        Me.FpSpreadIntIoInp.SetViewportLeftColumn(0, 0, 1)
        Me.FpSpreadIntIoInp.SetActiveViewport(0, 0, -1)
        '
        'FpSpread_IntIoInp
        '
        Me.FpSpread_IntIoInp.Reset()
        Me.FpSpread_IntIoInp.SheetName = "Sheet1"
        '診断を維持するために必要です。変更または移動しないでください。
        Me.FpSpread_IntIoInp.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.R1C1
        Me.FpSpread_IntIoInp.ColumnCount = 2
        Me.FpSpread_IntIoInp.RowCount = SHEET_LADDER_MAX_STEP
        Me.FpSpread_IntIoInp.AutoCalculation = False
        Me.FpSpread_IntIoInp.ColumnFooter.Columns.Default.Resizable = False
        Me.FpSpread_IntIoInp.ColumnHeader.Cells.Get(0, 0).BackColor = System.Drawing.Color.Cyan
        Me.FpSpread_IntIoInp.ColumnHeader.Cells.Get(0, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.FpSpread_IntIoInp.ColumnHeader.Cells.Get(0, 0).Value = "信号名"
        Me.FpSpread_IntIoInp.ColumnHeader.Cells.Get(0, 0).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.FpSpread_IntIoInp.ColumnHeader.Cells.Get(0, 1).BackColor = System.Drawing.Color.Cyan
        Me.FpSpread_IntIoInp.ColumnHeader.Cells.Get(0, 1).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.FpSpread_IntIoInp.ColumnHeader.Cells.Get(0, 1).Value = "コメント"
        Me.FpSpread_IntIoInp.ColumnHeader.Cells.Get(0, 1).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.FpSpread_IntIoInp.ColumnHeader.Columns.Default.Resizable = False
        Me.FpSpread_IntIoInp.ColumnHeader.Rows.Get(0).Height = 18.0!
        Me.FpSpread_IntIoInp.ColumnHeader.Visible = False
        Me.FpSpread_IntIoInp.Columns.Default.Resizable = False
        TextCellType42.Static = True
        Me.FpSpread_IntIoInp.Columns.Get(0).CellType = TextCellType42
        Me.FpSpread_IntIoInp.Columns.Get(0).Font = New System.Drawing.Font("MS UI Gothic", 9.0!)
        Me.FpSpread_IntIoInp.Columns.Get(0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
        Me.FpSpread_IntIoInp.Columns.Get(0).Label = "信号名"
        Me.FpSpread_IntIoInp.Columns.Get(0).Locked = False
        Me.FpSpread_IntIoInp.Columns.Get(0).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.FpSpread_IntIoInp.Columns.Get(0).Width = 234.0!
        Me.FpSpread_IntIoInp.Columns.Get(1).CanFocus = False
        Me.FpSpread_IntIoInp.Columns.Get(1).CellType = TextCellType43
        Me.FpSpread_IntIoInp.Columns.Get(1).Font = New System.Drawing.Font("MS UI Gothic", 9.0!)
        Me.FpSpread_IntIoInp.Columns.Get(1).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
        Me.FpSpread_IntIoInp.Columns.Get(1).Label = "コメント"
        Me.FpSpread_IntIoInp.Columns.Get(1).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.FpSpread_IntIoInp.Columns.Get(1).Width = 234.0!
        Me.FpSpread_IntIoInp.DefaultStyle.Font = New System.Drawing.Font("MS UI Gothic", 9.0!)
        Me.FpSpread_IntIoInp.DefaultStyle.HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
        Me.FpSpread_IntIoInp.DefaultStyle.Locked = False
        Me.FpSpread_IntIoInp.DefaultStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.FpSpread_IntIoInp.DefaultStyle.Parent = "DataAreaDefault"
        Me.FpSpread_IntIoInp.DefaultStyle.VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.FpSpread_IntIoInp.FrozenColumnCount = 1
        Me.FpSpread_IntIoInp.GrayAreaBackColor = System.Drawing.Color.DarkGray
        Me.FpSpread_IntIoInp.HorizontalGridLine = New FarPoint.Win.Spread.GridLine(FarPoint.Win.Spread.GridLineType.Flat, System.Drawing.Color.Black, System.Drawing.SystemColors.ControlLightLight, System.Drawing.SystemColors.ControlDark, 1)
        Me.FpSpread_IntIoInp.LockBackColor = System.Drawing.Color.Silver
        Me.FpSpread_IntIoInp.RestrictColumns = True
        Me.FpSpread_IntIoInp.RestrictRows = True
        Me.FpSpread_IntIoInp.RowHeader.Columns.Default.Resizable = False
        Me.FpSpread_IntIoInp.RowHeader.Columns.Get(0).Width = 24.0!
        Me.FpSpread_IntIoInp.RowHeader.DefaultStyle.BackColor = System.Drawing.Color.Cyan
        Me.FpSpread_IntIoInp.RowHeader.DefaultStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.FpSpread_IntIoInp.RowHeader.DefaultStyle.Parent = "RowHeaderEnhanced"
        Me.FpSpread_IntIoInp.RowHeader.Rows.Default.Resizable = False
        Me.FpSpread_IntIoInp.Rows.Default.Height = 18.0!
        Me.FpSpread_IntIoInp.Rows.Default.Resizable = False
        Me.FpSpread_IntIoInp.SelectionPolicy = FarPoint.Win.Spread.Model.SelectionPolicy.MultiRange
        Me.FpSpread_IntIoInp.SelectionUnit = FarPoint.Win.Spread.Model.SelectionUnit.Row
        Me.FpSpread_IntIoInp.VerticalGridLine = New FarPoint.Win.Spread.GridLine(FarPoint.Win.Spread.GridLineType.Flat, System.Drawing.Color.Black, System.Drawing.SystemColors.ControlLightLight, System.Drawing.SystemColors.ControlDark, 1)
        '診断を維持するために必要です。変更または移動しないでください。
        Me.FpSpread_IntIoInp.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.A1
        '
        'TabPage7
        '
        Me.TabPage7.BackColor = System.Drawing.Color.Blue
        Me.TabPage7.Controls.Add(Me.FpSpreadAssignedOut)
        Me.TabPage7.ForeColor = System.Drawing.Color.White
        Me.TabPage7.Location = New System.Drawing.Point(4, 40)
        Me.TabPage7.Margin = New System.Windows.Forms.Padding(0)
        Me.TabPage7.Name = "TabPage7"
        Me.TabPage7.Padding = New System.Windows.Forms.Padding(2)
        Me.TabPage7.Size = New System.Drawing.Size(282, 185)
        Me.TabPage7.TabIndex = 3
        Me.TabPage7.Text = "割付済出力"
        Me.FpSpreadAssignedOut.AccessibleDescription = "FpSpreadAssignedOut, Sheet1, Row 0, Column 0, "
        Me.FpSpreadAssignedOut.AllowUserZoom = False
        Me.FpSpreadAssignedOut.AutoClipboard = False
        Me.FpSpreadAssignedOut.BorderCollapse = FarPoint.Win.Spread.BorderCollapse.Collapse
        Me.FpSpreadAssignedOut.ColumnSplitBoxPolicy = FarPoint.Win.Spread.SplitBoxPolicy.Never
        Me.FpSpreadAssignedOut.Dock = System.Windows.Forms.DockStyle.Fill
        Me.FpSpreadAssignedOut.EditModeReplace = True
        Me.FpSpreadAssignedOut.FocusRenderer = New FarPoint.Win.Spread.EnhancedFocusIndicatorRenderer(1)
        Me.FpSpreadAssignedOut.HorizontalScrollBar.Buttons = New FarPoint.Win.Spread.FpScrollBarButtonCollection("BackwardLineButton,ThumbTrack,ForwardLineButton")
        Me.FpSpreadAssignedOut.HorizontalScrollBar.Name = ""
        Me.FpSpreadAssignedOut.HorizontalScrollBar.Renderer = DefaultScrollBarRenderer11
        Me.FpSpreadAssignedOut.HorizontalScrollBar.TabIndex = 2
        Me.FpSpreadAssignedOut.HorizontalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.AsNeeded
        Me.FpSpreadAssignedOut.Location = New System.Drawing.Point(2, 2)
        Me.FpSpreadAssignedOut.Name = "FpSpreadAssignedOut"
        Me.FpSpreadAssignedOut.RowSplitBoxPolicy = FarPoint.Win.Spread.SplitBoxPolicy.Never
        Me.FpSpreadAssignedOut.ScrollBarTrackPolicy = FarPoint.Win.Spread.ScrollBarTrackPolicy.Horizontal
        Me.FpSpreadAssignedOut.SelectionBlockOptions = FarPoint.Win.Spread.SelectionBlockOptions.Rows
        Me.FpSpreadAssignedOut.Sheets.AddRange(New FarPoint.Win.Spread.SheetView() {Me.FpSpread_AssignedOut})
        Me.FpSpreadAssignedOut.Size = New System.Drawing.Size(278, 181)
        Me.FpSpreadAssignedOut.TabIndex = 2
        Me.FpSpreadAssignedOut.VerticalScrollBar.Buttons = New FarPoint.Win.Spread.FpScrollBarButtonCollection("BackwardLineButton,ThumbTrack,ForwardLineButton")
        Me.FpSpreadAssignedOut.VerticalScrollBar.Name = ""
        Me.FpSpreadAssignedOut.VerticalScrollBar.Renderer = DefaultScrollBarRenderer12
        Me.FpSpreadAssignedOut.VerticalScrollBar.TabIndex = 1
        Me.FpSpreadAssignedOut.SetViewportLeftColumn(0, 0, 1)
        Me.FpSpreadAssignedOut.SetActiveViewport(0, 0, -1)
        '
        'FpSpread_AssignedOut
        '
        Me.FpSpread_AssignedOut.Reset()
        Me.FpSpread_AssignedOut.SheetName = "Sheet1"
        '診断を維持するために必要です。変更または移動しないでください。
        Me.FpSpread_AssignedOut.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.R1C1
        Me.FpSpread_AssignedOut.ColumnCount = 2
        Me.FpSpread_AssignedOut.RowCount = SHEET_LADDER_MAX_STEP
        Me.FpSpread_AssignedOut.AutoCalculation = False
        Me.FpSpread_AssignedOut.ColumnFooter.Columns.Default.Resizable = False
        Me.FpSpread_AssignedOut.ColumnHeader.Cells.Get(0, 0).BackColor = System.Drawing.Color.Cyan
        Me.FpSpread_AssignedOut.ColumnHeader.Cells.Get(0, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.FpSpread_AssignedOut.ColumnHeader.Cells.Get(0, 0).Value = "信号名"
        Me.FpSpread_AssignedOut.ColumnHeader.Cells.Get(0, 0).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.FpSpread_AssignedOut.ColumnHeader.Cells.Get(0, 1).BackColor = System.Drawing.Color.Cyan
        Me.FpSpread_AssignedOut.ColumnHeader.Cells.Get(0, 1).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.FpSpread_AssignedOut.ColumnHeader.Cells.Get(0, 1).Value = "コメント"
        Me.FpSpread_AssignedOut.ColumnHeader.Cells.Get(0, 1).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.FpSpread_AssignedOut.ColumnHeader.Columns.Default.Resizable = False
        Me.FpSpread_AssignedOut.ColumnHeader.Rows.Get(0).Height = 18.0!
        Me.FpSpread_AssignedOut.ColumnHeader.Visible = False
        Me.FpSpread_AssignedOut.Columns.Default.Resizable = False
        TextCellType44.Static = True
        Me.FpSpread_AssignedOut.Columns.Get(0).CellType = TextCellType44
        Me.FpSpread_AssignedOut.Columns.Get(0).Font = New System.Drawing.Font("MS UI Gothic", 9.0!)
        Me.FpSpread_AssignedOut.Columns.Get(0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
        Me.FpSpread_AssignedOut.Columns.Get(0).Label = "信号名"
        Me.FpSpread_AssignedOut.Columns.Get(0).Locked = False
        Me.FpSpread_AssignedOut.Columns.Get(0).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.FpSpread_AssignedOut.Columns.Get(0).Width = 234.0!
        Me.FpSpread_AssignedOut.Columns.Get(1).CanFocus = False
        Me.FpSpread_AssignedOut.Columns.Get(1).CellType = TextCellType45
        Me.FpSpread_AssignedOut.Columns.Get(1).Font = New System.Drawing.Font("MS UI Gothic", 9.0!)
        Me.FpSpread_AssignedOut.Columns.Get(1).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
        Me.FpSpread_AssignedOut.Columns.Get(1).Label = "コメント"
        Me.FpSpread_AssignedOut.Columns.Get(1).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.FpSpread_AssignedOut.Columns.Get(1).Width = 234.0!
        Me.FpSpread_AssignedOut.DefaultStyle.Font = New System.Drawing.Font("MS UI Gothic", 9.0!)
        Me.FpSpread_AssignedOut.DefaultStyle.HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
        Me.FpSpread_AssignedOut.DefaultStyle.Locked = False
        Me.FpSpread_AssignedOut.DefaultStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.FpSpread_AssignedOut.DefaultStyle.Parent = "DataAreaDefault"
        Me.FpSpread_AssignedOut.DefaultStyle.VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.FpSpread_AssignedOut.FrozenColumnCount = 1
        Me.FpSpread_AssignedOut.GrayAreaBackColor = System.Drawing.Color.DarkGray
        Me.FpSpread_AssignedOut.HorizontalGridLine = New FarPoint.Win.Spread.GridLine(FarPoint.Win.Spread.GridLineType.Flat, System.Drawing.Color.Black, System.Drawing.SystemColors.ControlLightLight, System.Drawing.SystemColors.ControlDark, 1)
        Me.FpSpread_AssignedOut.LockBackColor = System.Drawing.Color.Silver
        Me.FpSpread_AssignedOut.RestrictColumns = True
        Me.FpSpread_AssignedOut.RestrictRows = True
        Me.FpSpread_AssignedOut.RowHeader.Columns.Default.Resizable = False
        Me.FpSpread_AssignedOut.RowHeader.Columns.Get(0).Width = 24.0!
        Me.FpSpread_AssignedOut.RowHeader.DefaultStyle.BackColor = System.Drawing.Color.Cyan
        Me.FpSpread_AssignedOut.RowHeader.DefaultStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.FpSpread_AssignedOut.RowHeader.DefaultStyle.Parent = "RowHeaderEnhanced"
        Me.FpSpread_AssignedOut.RowHeader.Rows.Default.Resizable = False
        Me.FpSpread_AssignedOut.Rows.Default.Height = 18.0!
        Me.FpSpread_AssignedOut.Rows.Default.Resizable = False
        Me.FpSpread_AssignedOut.SelectionPolicy = FarPoint.Win.Spread.Model.SelectionPolicy.MultiRange
        Me.FpSpread_AssignedOut.SelectionUnit = FarPoint.Win.Spread.Model.SelectionUnit.Row
        Me.FpSpread_AssignedOut.VerticalGridLine = New FarPoint.Win.Spread.GridLine(FarPoint.Win.Spread.GridLineType.Flat, System.Drawing.Color.Black, System.Drawing.SystemColors.ControlLightLight, System.Drawing.SystemColors.ControlDark, 1)
        '診断を維持するために必要です。変更または移動しないでください。
        Me.FpSpread_AssignedOut.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.A1
        '
        'TabPage8
        '
        Me.TabPage8.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.TabPage8.Controls.Add(Me.FpSpreadExtIoOut)
        Me.TabPage8.Location = New System.Drawing.Point(4, 40)
        Me.TabPage8.Margin = New System.Windows.Forms.Padding(0)
        Me.TabPage8.Name = "TabPage8"
        Me.TabPage8.Padding = New System.Windows.Forms.Padding(2)
        Me.TabPage8.Size = New System.Drawing.Size(282, 185)
        Me.TabPage8.TabIndex = 4
        Me.TabPage8.Text = "外部I/O出力"
        Me.FpSpreadExtIoOut.AccessibleDescription = "FpSpreadExtIoOut, Sheet1, Row 0, Column 0, "
        Me.FpSpreadExtIoOut.AllowUserZoom = False
        Me.FpSpreadExtIoOut.AutoClipboard = False
        Me.FpSpreadExtIoOut.BorderCollapse = FarPoint.Win.Spread.BorderCollapse.Collapse
        Me.FpSpreadExtIoOut.ColumnSplitBoxPolicy = FarPoint.Win.Spread.SplitBoxPolicy.Never
        Me.FpSpreadExtIoOut.Dock = System.Windows.Forms.DockStyle.Fill
        Me.FpSpreadExtIoOut.EditModeReplace = True
        Me.FpSpreadExtIoOut.FocusRenderer = New FarPoint.Win.Spread.EnhancedFocusIndicatorRenderer(1)
        Me.FpSpreadExtIoOut.HorizontalScrollBar.Buttons = New FarPoint.Win.Spread.FpScrollBarButtonCollection("BackwardLineButton,ThumbTrack,ForwardLineButton")
        Me.FpSpreadExtIoOut.HorizontalScrollBar.Name = ""
        Me.FpSpreadExtIoOut.HorizontalScrollBar.Renderer = DefaultScrollBarRenderer13
        Me.FpSpreadExtIoOut.HorizontalScrollBar.TabIndex = 2
        Me.FpSpreadExtIoOut.HorizontalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.AsNeeded
        Me.FpSpreadExtIoOut.Location = New System.Drawing.Point(2, 2)
        Me.FpSpreadExtIoOut.Name = "FpSpreadExtIoOut"
        Me.FpSpreadExtIoOut.RowSplitBoxPolicy = FarPoint.Win.Spread.SplitBoxPolicy.Never
        Me.FpSpreadExtIoOut.ScrollBarTrackPolicy = FarPoint.Win.Spread.ScrollBarTrackPolicy.Horizontal
        Me.FpSpreadExtIoOut.SelectionBlockOptions = FarPoint.Win.Spread.SelectionBlockOptions.Rows
        Me.FpSpreadExtIoOut.Sheets.AddRange(New FarPoint.Win.Spread.SheetView() {Me.FpSpread_ExtIoOut})
        Me.FpSpreadExtIoOut.Size = New System.Drawing.Size(278, 181)
        Me.FpSpreadExtIoOut.TabIndex = 2
        Me.FpSpreadExtIoOut.VerticalScrollBar.Buttons = New FarPoint.Win.Spread.FpScrollBarButtonCollection("BackwardLineButton,ThumbTrack,ForwardLineButton")
        Me.FpSpreadExtIoOut.VerticalScrollBar.Name = ""
        Me.FpSpreadExtIoOut.VerticalScrollBar.Renderer = DefaultScrollBarRenderer14
        Me.FpSpreadExtIoOut.VerticalScrollBar.TabIndex = 3
        Me.FpSpreadExtIoOut.SetViewportLeftColumn(0, 0, 1)
        Me.FpSpreadExtIoOut.SetActiveViewport(0, 0, -1)
        '
        'FpSpread_ExtIoOut
        '
        Me.FpSpread_ExtIoOut.Reset()
        Me.FpSpread_ExtIoOut.SheetName = "Sheet1"
        '診断を維持するために必要です。変更または移動しないでください。
        Me.FpSpread_ExtIoOut.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.R1C1
        Me.FpSpread_ExtIoOut.ColumnCount = 2
        Me.FpSpread_ExtIoOut.RowCount = 67
        Me.FpSpread_ExtIoOut.RowHeader.ColumnCount = 2
        Me.FpSpread_ExtIoOut.AutoCalculation = False
        Me.FpSpread_ExtIoOut.ColumnFooter.Columns.Default.Resizable = False
        Me.FpSpread_ExtIoOut.ColumnFooter.Columns.Default.VisualStyles = FarPoint.Win.VisualStyles.Off
        Me.FpSpread_ExtIoOut.ColumnFooter.DefaultStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.FpSpread_ExtIoOut.ColumnFooter.DefaultStyle.Parent = "ColumnFooterEnhanced"
        Me.FpSpread_ExtIoOut.ColumnFooter.Rows.Default.VisualStyles = FarPoint.Win.VisualStyles.Off
        Me.FpSpread_ExtIoOut.ColumnHeader.Cells.Get(0, 0).BackColor = System.Drawing.Color.Cyan
        Me.FpSpread_ExtIoOut.ColumnHeader.Cells.Get(0, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.FpSpread_ExtIoOut.ColumnHeader.Cells.Get(0, 0).Value = "割付信号名"
        Me.FpSpread_ExtIoOut.ColumnHeader.Cells.Get(0, 0).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.FpSpread_ExtIoOut.ColumnHeader.Cells.Get(0, 1).BackColor = System.Drawing.Color.Cyan
        Me.FpSpread_ExtIoOut.ColumnHeader.Cells.Get(0, 1).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.FpSpread_ExtIoOut.ColumnHeader.Cells.Get(0, 1).Value = "コメント"
        Me.FpSpread_ExtIoOut.ColumnHeader.Cells.Get(0, 1).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.FpSpread_ExtIoOut.ColumnHeader.Columns.Default.Resizable = False
        Me.FpSpread_ExtIoOut.ColumnHeader.Columns.Default.VisualStyles = FarPoint.Win.VisualStyles.Off
        Me.FpSpread_ExtIoOut.ColumnHeader.DefaultStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.FpSpread_ExtIoOut.ColumnHeader.DefaultStyle.Parent = "ColumnHeaderEnhanced"
    End Sub

End Class
