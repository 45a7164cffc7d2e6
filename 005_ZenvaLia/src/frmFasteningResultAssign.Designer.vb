<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmFasteningResultAssign
    Inherits System.Windows.Forms.Form

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Windows フォーム デザイナーで必要です。
    Private components As System.ComponentModel.IContainer

    'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーを使用して変更できます。  
    'コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim DefaultScrollBarRenderer17 As FarPoint.Win.Spread.DefaultScrollBarRenderer = New FarPoint.Win.Spread.DefaultScrollBarRenderer
        Dim DefaultScrollBarRenderer18 As FarPoint.Win.Spread.DefaultScrollBarRenderer = New FarPoint.Win.Spread.DefaultScrollBarRenderer
        Dim DefaultScrollBarRenderer6 As FarPoint.Win.Spread.DefaultScrollBarRenderer = New FarPoint.Win.Spread.DefaultScrollBarRenderer
        Dim DefaultScrollBarRenderer7 As FarPoint.Win.Spread.DefaultScrollBarRenderer = New FarPoint.Win.Spread.DefaultScrollBarRenderer
        Dim TextCellType18 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim DefaultScrollBarRenderer4 As FarPoint.Win.Spread.DefaultScrollBarRenderer = New FarPoint.Win.Spread.DefaultScrollBarRenderer
        Dim DefaultScrollBarRenderer5 As FarPoint.Win.Spread.DefaultScrollBarRenderer = New FarPoint.Win.Spread.DefaultScrollBarRenderer
        Dim TextCellType17 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim DefaultScrollBarRenderer3 As FarPoint.Win.Spread.DefaultScrollBarRenderer = New FarPoint.Win.Spread.DefaultScrollBarRenderer
        Dim DefaultScrollBarRenderer2 As FarPoint.Win.Spread.DefaultScrollBarRenderer = New FarPoint.Win.Spread.DefaultScrollBarRenderer
        Dim TextCellType16 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType15 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmFasteningResultAssign))
        Me.TabPage1 = New System.Windows.Forms.TabPage
        Me.TableLayoutPanel4 = New System.Windows.Forms.TableLayoutPanel
        Me.Panel2 = New System.Windows.Forms.Panel
        Me.ButtonToOut1 = New System.Windows.Forms.Button
        Me.ButtonToIn1 = New System.Windows.Forms.Button
        Me.FpSpreadSheetIN1 = New FarPoint.Win.Spread.FpSpread
        Me.FpSpread_SheetIN1 = New FarPoint.Win.Spread.SheetView
        Me.FpSpreadSheetOUT1 = New FarPoint.Win.Spread.FpSpread
        Me.FpSpread_SheetOUT1 = New FarPoint.Win.Spread.SheetView
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.TabControlAssign = New System.Windows.Forms.TabControl
        Me.TabPage2 = New System.Windows.Forms.TabPage
        Me.TableLayoutPanel5 = New System.Windows.Forms.TableLayoutPanel
        Me.Panel3 = New System.Windows.Forms.Panel
        Me.FpSpreadSheetIN2 = New FarPoint.Win.Spread.FpSpread
        Me.FpSpread_SheetIN2 = New FarPoint.Win.Spread.SheetView
        Me.FpSpreadSheetOUT2 = New FarPoint.Win.Spread.FpSpread
        Me.FpSpread_SheetOUT2 = New FarPoint.Win.Spread.SheetView
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.OK_Button = New System.Windows.Forms.Button
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel
        Me.Cancel_Button = New System.Windows.Forms.Button
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.LabelMoniCol = New ctlBlinkLabel
        Me.TableLayoutPanel3 = New System.Windows.Forms.TableLayoutPanel
        Me.TabPage1.SuspendLayout()
        Me.TableLayoutPanel4.SuspendLayout()
        Me.Panel2.SuspendLayout()
        CType(Me.FpSpreadSheetIN1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.FpSpread_SheetIN1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.FpSpreadSheetOUT1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.FpSpread_SheetOUT1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabControlAssign.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.TableLayoutPanel5.SuspendLayout()
        CType(Me.FpSpreadSheetIN2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.FpSpread_SheetIN2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.FpSpreadSheetOUT2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.FpSpread_SheetOUT2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.TableLayoutPanel2.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.TableLayoutPanel4)
        Me.TabPage1.Controls.Add(Me.Label1)
        Me.TabPage1.Controls.Add(Me.Label5)
        Me.TabPage1.Location = New System.Drawing.Point(4, 22)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(550, 408)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "締付データ"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'TableLayoutPanel4
        '
        Me.TableLayoutPanel4.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel4.ColumnCount = 3
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 220.0!))
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 80.0!))
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 229.0!))
        Me.TableLayoutPanel4.Controls.Add(Me.Panel2, 1, 0)
        Me.TableLayoutPanel4.Controls.Add(Me.FpSpreadSheetIN1, 0, 0)
        Me.TableLayoutPanel4.Controls.Add(Me.FpSpreadSheetOUT1, 2, 0)
        Me.TableLayoutPanel4.Location = New System.Drawing.Point(8, 29)
        Me.TableLayoutPanel4.Name = "TableLayoutPanel4"
        Me.TableLayoutPanel4.RowCount = 1
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel4.Size = New System.Drawing.Size(529, 374)
        Me.TableLayoutPanel4.TabIndex = 23
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.ButtonToOut1)
        Me.Panel2.Controls.Add(Me.ButtonToIn1)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel2.Location = New System.Drawing.Point(223, 3)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(74, 368)
        Me.Panel2.TabIndex = 0
        '
        'ButtonToOut1
        '
        Me.ButtonToOut1.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ButtonToOut1.Location = New System.Drawing.Point(2, 101)
        Me.ButtonToOut1.Name = "ButtonToOut1"
        Me.ButtonToOut1.Size = New System.Drawing.Size(69, 58)
        Me.ButtonToOut1.TabIndex = 2
        Me.ButtonToOut1.Text = "解除 >>"
        Me.ButtonToOut1.UseVisualStyleBackColor = True
        '
        'ButtonToIn1
        '
        Me.ButtonToIn1.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ButtonToIn1.Location = New System.Drawing.Point(2, 37)
        Me.ButtonToIn1.Name = "ButtonToIn1"
        Me.ButtonToIn1.Size = New System.Drawing.Size(69, 58)
        Me.ButtonToIn1.TabIndex = 1
        Me.ButtonToIn1.Text = "<< 割当"
        Me.ButtonToIn1.UseVisualStyleBackColor = True
        '
        'FpSpreadSheetIN1
        '
        Me.FpSpreadSheetIN1.AccessibleDescription = "FpSpreadSheetIN1, Sheet1, Row 0, Column 0, "
        Me.FpSpreadSheetIN1.AllowUserZoom = False
        Me.FpSpreadSheetIN1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.FpSpreadSheetIN1.AutoClipboard = False
        Me.FpSpreadSheetIN1.BorderCollapse = FarPoint.Win.Spread.BorderCollapse.Collapse
        Me.FpSpreadSheetIN1.ColumnSplitBoxPolicy = FarPoint.Win.Spread.SplitBoxPolicy.Never
        Me.FpSpreadSheetIN1.EditModeReplace = True
        Me.FpSpreadSheetIN1.FocusRenderer = New FarPoint.Win.Spread.EnhancedFocusIndicatorRenderer(1)
        Me.FpSpreadSheetIN1.HorizontalScrollBar.Buttons = New FarPoint.Win.Spread.FpScrollBarButtonCollection("BackwardLineButton,ThumbTrack,ForwardLineButton")
        Me.FpSpreadSheetIN1.HorizontalScrollBar.Name = ""
        Me.FpSpreadSheetIN1.HorizontalScrollBar.Renderer = DefaultScrollBarRenderer17
        Me.FpSpreadSheetIN1.HorizontalScrollBar.TabIndex = 2
        Me.FpSpreadSheetIN1.HorizontalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.AsNeeded
        Me.FpSpreadSheetIN1.Location = New System.Drawing.Point(3, 3)
        Me.FpSpreadSheetIN1.Name = "FpSpreadSheetIN1"
        Me.FpSpreadSheetIN1.RowSplitBoxPolicy = FarPoint.Win.Spread.SplitBoxPolicy.Never
        Me.FpSpreadSheetIN1.ScrollBarTrackPolicy = FarPoint.Win.Spread.ScrollBarTrackPolicy.Vertical
        Me.FpSpreadSheetIN1.SelectionBlockOptions = FarPoint.Win.Spread.SelectionBlockOptions.Cells
        Me.FpSpreadSheetIN1.Sheets.AddRange(New FarPoint.Win.Spread.SheetView() {Me.FpSpread_SheetIN1})
        Me.FpSpreadSheetIN1.Size = New System.Drawing.Size(212, 368)
        Me.FpSpreadSheetIN1.TabIndex = 21
        Me.FpSpreadSheetIN1.VerticalScrollBar.Buttons = New FarPoint.Win.Spread.FpScrollBarButtonCollection("BackwardLineButton,ThumbTrack,ForwardLineButton")
        Me.FpSpreadSheetIN1.VerticalScrollBar.Name = ""
        Me.FpSpreadSheetIN1.VerticalScrollBar.Renderer = DefaultScrollBarRenderer18
        Me.FpSpreadSheetIN1.VerticalScrollBar.TabIndex = 3
        Me.FpSpreadSheetIN1.SetViewportLeftColumn(0, 0, 1)
        Me.FpSpreadSheetIN1.SetActiveViewport(0, 0, -1)
        '
        'FpSpread_SheetIN1
        '
        Me.FpSpread_SheetIN1.Reset()
        Me.FpSpread_SheetIN1.SheetName = "Sheet1"
        Me.FpSpread_SheetIN1.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.R1C1
        Me.FpSpread_SheetIN1.ColumnCount = 2
        Me.FpSpread_SheetIN1.RowCount = 200
        Me.FpSpread_SheetIN1.AutoCalculation = False
        Me.FpSpread_SheetIN1.ColumnFooter.Columns.Default.Resizable = False
        Me.FpSpread_SheetIN1.ColumnHeader.Cells.Get(0, 0).BackColor = System.Drawing.Color.Cyan
        Me.FpSpread_SheetIN1.ColumnHeader.Cells.Get(0, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.FpSpread_SheetIN1.ColumnHeader.Cells.Get(0, 0).Value = "信号名"
        Me.FpSpread_SheetIN1.ColumnHeader.Cells.Get(0, 0).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.FpSpread_SheetIN1.ColumnHeader.Cells.Get(0, 1).BackColor = System.Drawing.Color.Cyan
        Me.FpSpread_SheetIN1.ColumnHeader.Cells.Get(0, 1).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.FpSpread_SheetIN1.ColumnHeader.Cells.Get(0, 1).Value = "コメント"
        Me.FpSpread_SheetIN1.ColumnHeader.Cells.Get(0, 1).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.FpSpread_SheetIN1.ColumnHeader.Columns.Default.Resizable = False
        Me.FpSpread_SheetIN1.ColumnHeader.Rows.Get(0).Height = 18.0!
        Me.FpSpread_SheetIN1.ColumnHeader.Visible = False
        Me.FpSpread_SheetIN1.Columns.Default.Resizable = False
        Me.FpSpread_SheetIN1.Columns.Get(0).Font = New System.Drawing.Font("MS UI Gothic", 9.0!)
        Me.FpSpread_SheetIN1.Columns.Get(0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
        Me.FpSpread_SheetIN1.Columns.Get(0).Label = "信号名"
        Me.FpSpread_SheetIN1.Columns.Get(0).Locked = False
        Me.FpSpread_SheetIN1.Columns.Get(0).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.FpSpread_SheetIN1.Columns.Get(0).Width = 234.0!
        Me.FpSpread_SheetIN1.Columns.Get(1).CanFocus = False
        Me.FpSpread_SheetIN1.Columns.Get(1).CellType = TextCellType18
        Me.FpSpread_SheetIN1.Columns.Get(1).Font = New System.Drawing.Font("MS UI Gothic", 9.0!)
        Me.FpSpread_SheetIN1.Columns.Get(1).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
        Me.FpSpread_SheetIN1.Columns.Get(1).Label = "コメント"
        Me.FpSpread_SheetIN1.Columns.Get(1).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.FpSpread_SheetIN1.Columns.Get(1).Width = 234.0!
        Me.FpSpread_SheetIN1.DefaultStyle.Font = New System.Drawing.Font("MS UI Gothic", 9.0!)
        Me.FpSpread_SheetIN1.DefaultStyle.HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
        Me.FpSpread_SheetIN1.DefaultStyle.Locked = True
        Me.FpSpread_SheetIN1.DefaultStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.FpSpread_SheetIN1.DefaultStyle.Parent = "DataAreaDefault"
        Me.FpSpread_SheetIN1.DefaultStyle.VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.FpSpread_SheetIN1.FrozenColumnCount = 1
        Me.FpSpread_SheetIN1.GrayAreaBackColor = System.Drawing.Color.DarkGray
        Me.FpSpread_SheetIN1.HorizontalGridLine = New FarPoint.Win.Spread.GridLine(FarPoint.Win.Spread.GridLineType.Flat, System.Drawing.Color.Black, System.Drawing.SystemColors.ControlLightLight, System.Drawing.SystemColors.ControlDark, 1)
        Me.FpSpread_SheetIN1.LockBackColor = System.Drawing.Color.Silver
        Me.FpSpread_SheetIN1.RestrictColumns = True
        Me.FpSpread_SheetIN1.RestrictRows = True
        Me.FpSpread_SheetIN1.RowHeader.Columns.Default.Resizable = False
        Me.FpSpread_SheetIN1.RowHeader.Columns.Get(0).Width = 24.0!
        Me.FpSpread_SheetIN1.RowHeader.DefaultStyle.BackColor = System.Drawing.Color.Cyan
        Me.FpSpread_SheetIN1.RowHeader.DefaultStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.FpSpread_SheetIN1.RowHeader.DefaultStyle.Parent = "RowHeaderEnhanced"
        Me.FpSpread_SheetIN1.RowHeader.Rows.Default.Resizable = False
        Me.FpSpread_SheetIN1.Rows.Default.Height = 18.0!
        Me.FpSpread_SheetIN1.Rows.Default.Resizable = False
        Me.FpSpread_SheetIN1.SelectionPolicy = FarPoint.Win.Spread.Model.SelectionPolicy.MultiRange
        Me.FpSpread_SheetIN1.SelectionUnit = FarPoint.Win.Spread.Model.SelectionUnit.Row
        Me.FpSpread_SheetIN1.VerticalGridLine = New FarPoint.Win.Spread.GridLine(FarPoint.Win.Spread.GridLineType.Flat, System.Drawing.Color.Black, System.Drawing.SystemColors.ControlLightLight, System.Drawing.SystemColors.ControlDark, 1)
        Me.FpSpread_SheetIN1.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.A1
        '
        'FpSpreadSheetOUT1
        '
        Me.FpSpreadSheetOUT1.AccessibleDescription = "FpSpreadSheetOUT1, Sheet1, Row 0, Column 0, "
        Me.FpSpreadSheetOUT1.AllowUserZoom = False
        Me.FpSpreadSheetOUT1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.FpSpreadSheetOUT1.AutoClipboard = False
        Me.FpSpreadSheetOUT1.BorderCollapse = FarPoint.Win.Spread.BorderCollapse.Collapse
        Me.FpSpreadSheetOUT1.ColumnSplitBoxPolicy = FarPoint.Win.Spread.SplitBoxPolicy.Never
        Me.FpSpreadSheetOUT1.EditModeReplace = True
        Me.FpSpreadSheetOUT1.FocusRenderer = New FarPoint.Win.Spread.EnhancedFocusIndicatorRenderer(1)
        Me.FpSpreadSheetOUT1.HorizontalScrollBar.Buttons = New FarPoint.Win.Spread.FpScrollBarButtonCollection("BackwardLineButton,ThumbTrack,ForwardLineButton")
        Me.FpSpreadSheetOUT1.HorizontalScrollBar.Name = ""
        Me.FpSpreadSheetOUT1.HorizontalScrollBar.Renderer = DefaultScrollBarRenderer6
        Me.FpSpreadSheetOUT1.HorizontalScrollBar.TabIndex = 2
        Me.FpSpreadSheetOUT1.HorizontalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.AsNeeded
        Me.FpSpreadSheetOUT1.Location = New System.Drawing.Point(303, 3)
        Me.FpSpreadSheetOUT1.Name = "FpSpreadSheetOUT1"
        Me.FpSpreadSheetOUT1.RowSplitBoxPolicy = FarPoint.Win.Spread.SplitBoxPolicy.Never
        Me.FpSpreadSheetOUT1.ScrollBarTrackPolicy = FarPoint.Win.Spread.ScrollBarTrackPolicy.Vertical
        Me.FpSpreadSheetOUT1.SelectionBlockOptions = FarPoint.Win.Spread.SelectionBlockOptions.Cells
        Me.FpSpreadSheetOUT1.Sheets.AddRange(New FarPoint.Win.Spread.SheetView() {Me.FpSpread_SheetOUT1})
        Me.FpSpreadSheetOUT1.Size = New System.Drawing.Size(212, 368)
        Me.FpSpreadSheetOUT1.TabIndex = 22
        Me.FpSpreadSheetOUT1.VerticalScrollBar.Buttons = New FarPoint.Win.Spread.FpScrollBarButtonCollection("BackwardLineButton,ThumbTrack,ForwardLineButton")
        Me.FpSpreadSheetOUT1.VerticalScrollBar.Name = ""
        Me.FpSpreadSheetOUT1.VerticalScrollBar.Renderer = DefaultScrollBarRenderer7
        Me.FpSpreadSheetOUT1.VerticalScrollBar.TabIndex = 3
        Me.FpSpreadSheetOUT1.SetViewportLeftColumn(0, 0, 1)
        Me.FpSpreadSheetOUT1.SetActiveViewport(0, 0, -1)
        '
        'FpSpread_SheetOUT1
        '
        Me.FpSpread_SheetOUT1.Reset()
        Me.FpSpread_SheetOUT1.SheetName = "Sheet1"
        Me.FpSpread_SheetOUT1.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.R1C1
        Me.FpSpread_SheetOUT1.ColumnCount = 2
        Me.FpSpread_SheetOUT1.RowCount = 200
        Me.FpSpread_SheetOUT1.AutoCalculation = False
        Me.FpSpread_SheetOUT1.ColumnFooter.Columns.Default.Resizable = False
        Me.FpSpread_SheetOUT1.ColumnHeader.Cells.Get(0, 0).BackColor = System.Drawing.Color.Cyan
        Me.FpSpread_SheetOUT1.ColumnHeader.Cells.Get(0, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.FpSpread_SheetOUT1.ColumnHeader.Cells.Get(0, 0).Value = "信号名"
        Me.FpSpread_SheetOUT1.ColumnHeader.Cells.Get(0, 0).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.FpSpread_SheetOUT1.ColumnHeader.Cells.Get(0, 1).BackColor = System.Drawing.Color.Cyan
        Me.FpSpread_SheetOUT1.ColumnHeader.Cells.Get(0, 1).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.FpSpread_SheetOUT1.ColumnHeader.Cells.Get(0, 1).Value = "コメント"
        Me.FpSpread_SheetOUT1.ColumnHeader.Cells.Get(0, 1).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.FpSpread_SheetOUT1.ColumnHeader.Columns.Default.Resizable = False
        Me.FpSpread_SheetOUT1.ColumnHeader.Rows.Get(0).Height = 18.0!
        Me.FpSpread_SheetOUT1.ColumnHeader.Visible = False
        Me.FpSpread_SheetOUT1.Columns.Default.Resizable = False
        Me.FpSpread_SheetOUT1.Columns.Get(0).Font = New System.Drawing.Font("MS UI Gothic", 9.0!)
        Me.FpSpread_SheetOUT1.Columns.Get(0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
        Me.FpSpread_SheetOUT1.Columns.Get(0).Label = "信号名"
        Me.FpSpread_SheetOUT1.Columns.Get(0).Locked = False
        Me.FpSpread_SheetOUT1.Columns.Get(0).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.FpSpread_SheetOUT1.Columns.Get(0).Width = 234.0!
        Me.FpSpread_SheetOUT1.Columns.Get(1).CanFocus = False
        Me.FpSpread_SheetOUT1.Columns.Get(1).CellType = TextCellType17
        Me.FpSpread_SheetOUT1.Columns.Get(1).Font = New System.Drawing.Font("MS UI Gothic", 9.0!)
        Me.FpSpread_SheetOUT1.Columns.Get(1).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
        Me.FpSpread_SheetOUT1.Columns.Get(1).Label = "コメント"
        Me.FpSpread_SheetOUT1.Columns.Get(1).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.FpSpread_SheetOUT1.Columns.Get(1).Width = 234.0!
        Me.FpSpread_SheetOUT1.DefaultStyle.Font = New System.Drawing.Font("MS UI Gothic", 9.0!)
        Me.FpSpread_SheetOUT1.DefaultStyle.HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
        Me.FpSpread_SheetOUT1.DefaultStyle.Locked = True
        Me.FpSpread_SheetOUT1.DefaultStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.FpSpread_SheetOUT1.DefaultStyle.Parent = "DataAreaDefault"
        Me.FpSpread_SheetOUT1.DefaultStyle.VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.FpSpread_SheetOUT1.FrozenColumnCount = 1
        Me.FpSpread_SheetOUT1.GrayAreaBackColor = System.Drawing.Color.DarkGray
        Me.FpSpread_SheetOUT1.HorizontalGridLine = New FarPoint.Win.Spread.GridLine(FarPoint.Win.Spread.GridLineType.Flat, System.Drawing.Color.Black, System.Drawing.SystemColors.ControlLightLight, System.Drawing.SystemColors.ControlDark, 1)
        Me.FpSpread_SheetOUT1.LockBackColor = System.Drawing.Color.Silver
        Me.FpSpread_SheetOUT1.RestrictColumns = True
        Me.FpSpread_SheetOUT1.RestrictRows = True
        Me.FpSpread_SheetOUT1.RowHeader.Columns.Default.Resizable = False
        Me.FpSpread_SheetOUT1.RowHeader.Columns.Get(0).Width = 24.0!
        Me.FpSpread_SheetOUT1.RowHeader.DefaultStyle.BackColor = System.Drawing.Color.Cyan
        Me.FpSpread_SheetOUT1.RowHeader.DefaultStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.FpSpread_SheetOUT1.RowHeader.DefaultStyle.Parent = "RowHeaderEnhanced"
        Me.FpSpread_SheetOUT1.RowHeader.Rows.Default.Resizable = False
        Me.FpSpread_SheetOUT1.Rows.Default.Height = 18.0!
        Me.FpSpread_SheetOUT1.Rows.Default.Resizable = False
        Me.FpSpread_SheetOUT1.SelectionPolicy = FarPoint.Win.Spread.Model.SelectionPolicy.MultiRange
        Me.FpSpread_SheetOUT1.SelectionUnit = FarPoint.Win.Spread.Model.SelectionUnit.Row
        Me.FpSpread_SheetOUT1.VerticalGridLine = New FarPoint.Win.Spread.GridLine(FarPoint.Win.Spread.GridLineType.Flat, System.Drawing.Color.Black, System.Drawing.SystemColors.ControlLightLight, System.Drawing.SystemColors.ControlDark, 1)
        Me.FpSpread_SheetOUT1.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.A1
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(323, 14)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(214, 12)
        Me.Label1.TabIndex = 16
        Me.Label1.Text = "割当元"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(8, 14)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(214, 12)
        Me.Label5.TabIndex = 10
        Me.Label5.Text = "割当先"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'TabControlAssign
        '
        Me.TabControlAssign.Controls.Add(Me.TabPage1)
        Me.TabControlAssign.Controls.Add(Me.TabPage2)
        Me.TabControlAssign.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControlAssign.Location = New System.Drawing.Point(3, 3)
        Me.TabControlAssign.Name = "TabControlAssign"
        Me.TabControlAssign.SelectedIndex = 0
        Me.TabControlAssign.Size = New System.Drawing.Size(558, 434)
        Me.TabControlAssign.TabIndex = 0
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.TableLayoutPanel5)
        Me.TabPage2.Controls.Add(Me.Label2)
        Me.TabPage2.Controls.Add(Me.Label3)
        Me.TabPage2.Location = New System.Drawing.Point(4, 22)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage2.Size = New System.Drawing.Size(550, 408)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "INDEX"
        Me.TabPage2.UseVisualStyleBackColor = True
        '
        'TableLayoutPanel5
        '
        Me.TableLayoutPanel5.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel5.ColumnCount = 3
        Me.TableLayoutPanel5.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 220.0!))
        Me.TableLayoutPanel5.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 80.0!))
        Me.TableLayoutPanel5.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 229.0!))
        Me.TableLayoutPanel5.Controls.Add(Me.Panel3, 1, 0)
        Me.TableLayoutPanel5.Controls.Add(Me.FpSpreadSheetIN2, 0, 0)
        Me.TableLayoutPanel5.Controls.Add(Me.FpSpreadSheetOUT2, 2, 0)
        Me.TableLayoutPanel5.Location = New System.Drawing.Point(9, 29)
        Me.TableLayoutPanel5.Name = "TableLayoutPanel5"
        Me.TableLayoutPanel5.RowCount = 1
        Me.TableLayoutPanel5.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel5.Size = New System.Drawing.Size(529, 373)
        Me.TableLayoutPanel5.TabIndex = 27
        '
        'Panel3
        '
        Me.Panel3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel3.Location = New System.Drawing.Point(223, 3)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(74, 367)
        Me.Panel3.TabIndex = 0
        '
        'FpSpreadSheetIN2
        '
        Me.FpSpreadSheetIN2.AccessibleDescription = "FpSpreadSheetINIO, Sheet1, Row 0, Column 0, "
        Me.FpSpreadSheetIN2.AllowUserZoom = False
        Me.FpSpreadSheetIN2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.FpSpreadSheetIN2.AutoClipboard = False
        Me.FpSpreadSheetIN2.BorderCollapse = FarPoint.Win.Spread.BorderCollapse.Collapse
        Me.FpSpreadSheetIN2.ColumnSplitBoxPolicy = FarPoint.Win.Spread.SplitBoxPolicy.Never
        Me.FpSpreadSheetIN2.EditModeReplace = True
        Me.FpSpreadSheetIN2.FocusRenderer = New FarPoint.Win.Spread.EnhancedFocusIndicatorRenderer(1)
        Me.FpSpreadSheetIN2.HorizontalScrollBar.Buttons = New FarPoint.Win.Spread.FpScrollBarButtonCollection("BackwardLineButton,ThumbTrack,ForwardLineButton")
        Me.FpSpreadSheetIN2.HorizontalScrollBar.Name = ""
        Me.FpSpreadSheetIN2.HorizontalScrollBar.Renderer = DefaultScrollBarRenderer4
        Me.FpSpreadSheetIN2.HorizontalScrollBar.TabIndex = 2
        Me.FpSpreadSheetIN2.HorizontalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.AsNeeded
        Me.FpSpreadSheetIN2.Location = New System.Drawing.Point(3, 3)
        Me.FpSpreadSheetIN2.Name = "FpSpreadSheetIN2"
        Me.FpSpreadSheetIN2.RowSplitBoxPolicy = FarPoint.Win.Spread.SplitBoxPolicy.Never
        Me.FpSpreadSheetIN2.ScrollBarTrackPolicy = FarPoint.Win.Spread.ScrollBarTrackPolicy.Vertical
        Me.FpSpreadSheetIN2.SelectionBlockOptions = FarPoint.Win.Spread.SelectionBlockOptions.Cells
        Me.FpSpreadSheetIN2.Sheets.AddRange(New FarPoint.Win.Spread.SheetView() {Me.FpSpread_SheetIN2})
        Me.FpSpreadSheetIN2.Size = New System.Drawing.Size(212, 367)
        Me.FpSpreadSheetIN2.TabIndex = 25
        Me.FpSpreadSheetIN2.VerticalScrollBar.Buttons = New FarPoint.Win.Spread.FpScrollBarButtonCollection("BackwardLineButton,ThumbTrack,ForwardLineButton")
        Me.FpSpreadSheetIN2.VerticalScrollBar.Name = ""
        Me.FpSpreadSheetIN2.VerticalScrollBar.Renderer = DefaultScrollBarRenderer5
        Me.FpSpreadSheetIN2.VerticalScrollBar.TabIndex = 3
        Me.FpSpreadSheetIN2.SetViewportLeftColumn(0, 0, 1)
        Me.FpSpreadSheetIN2.SetActiveViewport(0, 0, -1)
        '
        'FpSpread_SheetIN2
        '
        Me.FpSpread_SheetIN2.Reset()
        Me.FpSpread_SheetIN2.SheetName = "Sheet1"
        Me.FpSpread_SheetIN2.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.R1C1
        Me.FpSpread_SheetIN2.ColumnCount = 2
        Me.FpSpread_SheetIN2.RowCount = 200
        Me.FpSpread_SheetIN2.AutoCalculation = False
        Me.FpSpread_SheetIN2.ColumnFooter.Columns.Default.Resizable = False
        Me.FpSpread_SheetIN2.ColumnHeader.Cells.Get(0, 0).BackColor = System.Drawing.Color.Cyan
        Me.FpSpread_SheetIN2.ColumnHeader.Cells.Get(0, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.FpSpread_SheetIN2.ColumnHeader.Cells.Get(0, 0).Value = "信号名"
        Me.FpSpread_SheetIN2.ColumnHeader.Cells.Get(0, 0).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.FpSpread_SheetIN2.ColumnHeader.Cells.Get(0, 1).BackColor = System.Drawing.Color.Cyan
        Me.FpSpread_SheetIN2.ColumnHeader.Cells.Get(0, 1).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.FpSpread_SheetIN2.ColumnHeader.Cells.Get(0, 1).Value = "コメント"
        Me.FpSpread_SheetIN2.ColumnHeader.Cells.Get(0, 1).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.FpSpread_SheetIN2.ColumnHeader.Columns.Default.Resizable = False
        Me.FpSpread_SheetIN2.ColumnHeader.Rows.Get(0).Height = 18.0!
        Me.FpSpread_SheetIN2.ColumnHeader.Visible = False
        Me.FpSpread_SheetIN2.Columns.Default.Resizable = False
        Me.FpSpread_SheetIN2.Columns.Get(0).Font = New System.Drawing.Font("MS UI Gothic", 9.0!)
        Me.FpSpread_SheetIN2.Columns.Get(0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
        Me.FpSpread_SheetIN2.Columns.Get(0).Label = "信号名"
        Me.FpSpread_SheetIN2.Columns.Get(0).Locked = True
        Me.FpSpread_SheetIN2.Columns.Get(0).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.FpSpread_SheetIN2.Columns.Get(0).Width = 234.0!
        Me.FpSpread_SheetIN2.Columns.Get(1).CanFocus = False
        Me.FpSpread_SheetIN2.Columns.Get(1).CellType = TextCellType16
        Me.FpSpread_SheetIN2.Columns.Get(1).Font = New System.Drawing.Font("MS UI Gothic", 9.0!)
        Me.FpSpread_SheetIN2.Columns.Get(1).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
        Me.FpSpread_SheetIN2.Columns.Get(1).Label = "コメント"
        Me.FpSpread_SheetIN2.Columns.Get(1).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.FpSpread_SheetIN2.Columns.Get(1).Width = 234.0!
        Me.FpSpread_SheetIN2.DefaultStyle.Font = New System.Drawing.Font("MS UI Gothic", 9.0!)
        Me.FpSpread_SheetIN2.DefaultStyle.HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
        Me.FpSpread_SheetIN2.DefaultStyle.Locked = True
        Me.FpSpread_SheetIN2.DefaultStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.FpSpread_SheetIN2.DefaultStyle.Parent = "DataAreaDefault"
        Me.FpSpread_SheetIN2.DefaultStyle.VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.FpSpread_SheetIN2.FrozenColumnCount = 1
        Me.FpSpread_SheetIN2.GrayAreaBackColor = System.Drawing.Color.DarkGray
        Me.FpSpread_SheetIN2.HorizontalGridLine = New FarPoint.Win.Spread.GridLine(FarPoint.Win.Spread.GridLineType.Flat, System.Drawing.Color.Black, System.Drawing.SystemColors.ControlLightLight, System.Drawing.SystemColors.ControlDark, 1)
        Me.FpSpread_SheetIN2.RestrictColumns = True
        Me.FpSpread_SheetIN2.RestrictRows = True
        Me.FpSpread_SheetIN2.RowHeader.Columns.Default.Resizable = False
        Me.FpSpread_SheetIN2.RowHeader.Columns.Get(0).Width = 24.0!
        Me.FpSpread_SheetIN2.RowHeader.DefaultStyle.BackColor = System.Drawing.Color.Cyan
        Me.FpSpread_SheetIN2.RowHeader.DefaultStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.FpSpread_SheetIN2.RowHeader.DefaultStyle.Parent = "RowHeaderEnhanced"
        Me.FpSpread_SheetIN2.RowHeader.Rows.Default.Resizable = False
        Me.FpSpread_SheetIN2.Rows.Default.Height = 18.0!
        Me.FpSpread_SheetIN2.Rows.Default.Resizable = False
        Me.FpSpread_SheetIN2.SelectionPolicy = FarPoint.Win.Spread.Model.SelectionPolicy.MultiRange
        Me.FpSpread_SheetIN2.SelectionUnit = FarPoint.Win.Spread.Model.SelectionUnit.Row
        Me.FpSpread_SheetIN2.VerticalGridLine = New FarPoint.Win.Spread.GridLine(FarPoint.Win.Spread.GridLineType.Flat, System.Drawing.Color.Black, System.Drawing.SystemColors.ControlLightLight, System.Drawing.SystemColors.ControlDark, 1)
        Me.FpSpread_SheetIN2.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.A1
        '
        'FpSpreadSheetOUT2
        '
        Me.FpSpreadSheetOUT2.AccessibleDescription = "FpSpreadSheetINIO, Sheet1, Row 0, Column 0, "
        Me.FpSpreadSheetOUT2.AllowUserZoom = False
        Me.FpSpreadSheetOUT2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.FpSpreadSheetOUT2.AutoClipboard = False
        Me.FpSpreadSheetOUT2.BorderCollapse = FarPoint.Win.Spread.BorderCollapse.Collapse
        Me.FpSpreadSheetOUT2.ColumnSplitBoxPolicy = FarPoint.Win.Spread.SplitBoxPolicy.Never
        Me.FpSpreadSheetOUT2.EditModeReplace = True
        Me.FpSpreadSheetOUT2.FocusRenderer = New FarPoint.Win.Spread.EnhancedFocusIndicatorRenderer(1)
        Me.FpSpreadSheetOUT2.HorizontalScrollBar.Buttons = New FarPoint.Win.Spread.FpScrollBarButtonCollection("BackwardLineButton,ThumbTrack,ForwardLineButton")
        Me.FpSpreadSheetOUT2.HorizontalScrollBar.Name = ""
        Me.FpSpreadSheetOUT2.HorizontalScrollBar.Renderer = DefaultScrollBarRenderer2
        Me.FpSpreadSheetOUT2.HorizontalScrollBar.TabIndex = 2
        Me.FpSpreadSheetOUT2.HorizontalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.AsNeeded
        Me.FpSpreadSheetOUT2.Location = New System.Drawing.Point(303, 3)
        Me.FpSpreadSheetOUT2.Name = "FpSpreadSheetOUT2"
        Me.FpSpreadSheetOUT2.RowSplitBoxPolicy = FarPoint.Win.Spread.SplitBoxPolicy.Never
        Me.FpSpreadSheetOUT2.ScrollBarTrackPolicy = FarPoint.Win.Spread.ScrollBarTrackPolicy.Vertical
        Me.FpSpreadSheetOUT2.SelectionBlockOptions = FarPoint.Win.Spread.SelectionBlockOptions.Cells
        Me.FpSpreadSheetOUT2.Sheets.AddRange(New FarPoint.Win.Spread.SheetView() {Me.FpSpread_SheetOUT2})
        Me.FpSpreadSheetOUT2.Size = New System.Drawing.Size(212, 367)
        Me.FpSpreadSheetOUT2.TabIndex = 26
        Me.FpSpreadSheetOUT2.VerticalScrollBar.Buttons = New FarPoint.Win.Spread.FpScrollBarButtonCollection("BackwardLineButton,ThumbTrack,ForwardLineButton")
        Me.FpSpreadSheetOUT2.VerticalScrollBar.Name = ""
        Me.FpSpreadSheetOUT2.VerticalScrollBar.Renderer = DefaultScrollBarRenderer3
        Me.FpSpreadSheetOUT2.VerticalScrollBar.TabIndex = 3
        Me.FpSpreadSheetOUT2.SetViewportLeftColumn(0, 0, 1)
        Me.FpSpreadSheetOUT2.SetActiveViewport(0, 0, -1)
        '
        'FpSpread_SheetOUT2
        '
        Me.FpSpread_SheetOUT2.Reset()
        Me.FpSpread_SheetOUT2.SheetName = "Sheet1"
        Me.FpSpread_SheetOUT2.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.R1C1
        Me.FpSpread_SheetOUT2.ColumnCount = 2
        Me.FpSpread_SheetOUT2.RowCount = 200
        Me.FpSpread_SheetOUT2.AutoCalculation = False
        Me.FpSpread_SheetOUT2.ColumnFooter.Columns.Default.Resizable = False
        Me.FpSpread_SheetOUT2.ColumnHeader.Cells.Get(0, 0).BackColor = System.Drawing.Color.Cyan
        Me.FpSpread_SheetOUT2.ColumnHeader.Cells.Get(0, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.FpSpread_SheetOUT2.ColumnHeader.Cells.Get(0, 0).Value = "信号名"
        Me.FpSpread_SheetOUT2.ColumnHeader.Cells.Get(0, 0).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.FpSpread_SheetOUT2.ColumnHeader.Cells.Get(0, 1).BackColor = System.Drawing.Color.Cyan
        Me.FpSpread_SheetOUT2.ColumnHeader.Cells.Get(0, 1).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.FpSpread_SheetOUT2.ColumnHeader.Cells.Get(0, 1).Value = "コメント"
        Me.FpSpread_SheetOUT2.ColumnHeader.Cells.Get(0, 1).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.FpSpread_SheetOUT2.ColumnHeader.Columns.Default.Resizable = False
        Me.FpSpread_SheetOUT2.ColumnHeader.Rows.Get(0).Height = 18.0!
        Me.FpSpread_SheetOUT2.ColumnHeader.Visible = False
        Me.FpSpread_SheetOUT2.Columns.Default.Resizable = False
        Me.FpSpread_SheetOUT2.Columns.Get(0).Font = New System.Drawing.Font("MS UI Gothic", 9.0!)
        Me.FpSpread_SheetOUT2.Columns.Get(0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
        Me.FpSpread_SheetOUT2.Columns.Get(0).Label = "信号名"
        Me.FpSpread_SheetOUT2.Columns.Get(0).Locked = True
        Me.FpSpread_SheetOUT2.Columns.Get(0).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.FpSpread_SheetOUT2.Columns.Get(0).Width = 234.0!
        Me.FpSpread_SheetOUT2.Columns.Get(1).CanFocus = False
        Me.FpSpread_SheetOUT2.Columns.Get(1).CellType = TextCellType15
        Me.FpSpread_SheetOUT2.Columns.Get(1).Font = New System.Drawing.Font("MS UI Gothic", 9.0!)
        Me.FpSpread_SheetOUT2.Columns.Get(1).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
        Me.FpSpread_SheetOUT2.Columns.Get(1).Label = "コメント"
        Me.FpSpread_SheetOUT2.Columns.Get(1).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.FpSpread_SheetOUT2.Columns.Get(1).Width = 234.0!
        Me.FpSpread_SheetOUT2.DefaultStyle.Font = New System.Drawing.Font("MS UI Gothic", 9.0!)
        Me.FpSpread_SheetOUT2.DefaultStyle.HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
        Me.FpSpread_SheetOUT2.DefaultStyle.Locked = True
        Me.FpSpread_SheetOUT2.DefaultStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.FpSpread_SheetOUT2.DefaultStyle.Parent = "DataAreaDefault"
        Me.FpSpread_SheetOUT2.DefaultStyle.VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.FpSpread_SheetOUT2.FrozenColumnCount = 1
        Me.FpSpread_SheetOUT2.GrayAreaBackColor = System.Drawing.Color.DarkGray
        Me.FpSpread_SheetOUT2.HorizontalGridLine = New FarPoint.Win.Spread.GridLine(FarPoint.Win.Spread.GridLineType.Flat, System.Drawing.Color.Black, System.Drawing.SystemColors.ControlLightLight, System.Drawing.SystemColors.ControlDark, 1)
        Me.FpSpread_SheetOUT2.RestrictColumns = True
        Me.FpSpread_SheetOUT2.RestrictRows = True
        Me.FpSpread_SheetOUT2.RowHeader.Columns.Default.Resizable = False
        Me.FpSpread_SheetOUT2.RowHeader.Columns.Get(0).Width = 24.0!
        Me.FpSpread_SheetOUT2.RowHeader.DefaultStyle.BackColor = System.Drawing.Color.Cyan
        Me.FpSpread_SheetOUT2.RowHeader.DefaultStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.FpSpread_SheetOUT2.RowHeader.DefaultStyle.Parent = "RowHeaderEnhanced"
        Me.FpSpread_SheetOUT2.RowHeader.Rows.Default.Resizable = False
        Me.FpSpread_SheetOUT2.Rows.Default.Height = 18.0!
        Me.FpSpread_SheetOUT2.Rows.Default.Resizable = False
        Me.FpSpread_SheetOUT2.SelectionPolicy = FarPoint.Win.Spread.Model.SelectionPolicy.MultiRange
        Me.FpSpread_SheetOUT2.SelectionUnit = FarPoint.Win.Spread.Model.SelectionUnit.Row
        Me.FpSpread_SheetOUT2.VerticalGridLine = New FarPoint.Win.Spread.GridLine(FarPoint.Win.Spread.GridLineType.Flat, System.Drawing.Color.Black, System.Drawing.SystemColors.ControlLightLight, System.Drawing.SystemColors.ControlDark, 1)
        Me.FpSpread_SheetOUT2.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.A1
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(323, 14)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(214, 12)
        Me.Label2.TabIndex = 24
        Me.Label2.Text = "割当元"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(8, 14)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(214, 12)
        Me.Label3.TabIndex = 23
        Me.Label3.Text = "割当先"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'OK_Button
        '
        Me.OK_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.OK_Button.Location = New System.Drawing.Point(46, 9)
        Me.OK_Button.Name = "OK_Button"
        Me.OK_Button.Size = New System.Drawing.Size(80, 25)
        Me.OK_Button.TabIndex = 0
        Me.OK_Button.Text = "nOK"
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 1
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.TabControlAssign, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.TableLayoutPanel2, 0, 1)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 2
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 89.78328!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 52.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(564, 492)
        Me.TableLayoutPanel1.TabIndex = 0
        '
        'TableLayoutPanel2
        '
        Me.TableLayoutPanel2.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel2.ColumnCount = 3
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 40.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel2.Controls.Add(Me.Cancel_Button, 2, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.OK_Button, 1, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.Panel1, 0, 0)
        Me.TableLayoutPanel2.Location = New System.Drawing.Point(335, 445)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        Me.TableLayoutPanel2.RowCount = 1
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel2.Size = New System.Drawing.Size(226, 44)
        Me.TableLayoutPanel2.TabIndex = 1
        '
        'Cancel_Button
        '
        Me.Cancel_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Cancel_Button.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cancel_Button.Location = New System.Drawing.Point(139, 9)
        Me.Cancel_Button.Name = "Cancel_Button"
        Me.Cancel_Button.Size = New System.Drawing.Size(80, 25)
        Me.Cancel_Button.TabIndex = 1
        Me.Cancel_Button.Text = "nCancel"
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.LabelMoniCol)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(3, 3)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(34, 38)
        Me.Panel1.TabIndex = 2
        '
        'LabelMoniCol
        '
        Me.LabelMoniCol.BackColor = System.Drawing.SystemColors.Control
        Me.LabelMoniCol.Location = New System.Drawing.Point(7, 9)
        Me.LabelMoniCol.Name = "LabelMoniCol"
        Me.LabelMoniCol.Size = New System.Drawing.Size(20, 18)
        Me.LabelMoniCol.TabIndex = 30
        Me.LabelMoniCol.Text = "CtlBlinkLabel1"
        '
        'TableLayoutPanel3
        '
        Me.TableLayoutPanel3.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel3.ColumnCount = 2
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel3.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel3.Name = "TableLayoutPanel3"
        Me.TableLayoutPanel3.RowCount = 1
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel3.Size = New System.Drawing.Size(200, 100)
        Me.TableLayoutPanel3.TabIndex = 0
        '
        'frmFasteningResultAssign
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(564, 492)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximumSize = New System.Drawing.Size(580, 1000)
        Me.MinimumSize = New System.Drawing.Size(580, 530)
        Me.Name = "frmFasteningResultAssign"
        Me.Text = "締付結果項目選択"
        Me.TabPage1.ResumeLayout(False)
        Me.TableLayoutPanel4.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        CType(Me.FpSpreadSheetIN1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.FpSpread_SheetIN1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.FpSpreadSheetOUT1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.FpSpread_SheetOUT1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabControlAssign.ResumeLayout(False)
        Me.TabPage2.ResumeLayout(False)
        Me.TableLayoutPanel5.ResumeLayout(False)
        CType(Me.FpSpreadSheetIN2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.FpSpread_SheetIN2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.FpSpreadSheetOUT2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.FpSpread_SheetOUT2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents TabControlAssign As System.Windows.Forms.TabControl
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents TableLayoutPanel2 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents ButtonToOut1 As System.Windows.Forms.Button
    Friend WithEvents ButtonToIn1 As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents TableLayoutPanel3 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents LabelMoniCol As ZenvaLia.ctlBlinkLabel
    Friend WithEvents FpSpreadSheetIN1 As FarPoint.Win.Spread.FpSpread
    Friend WithEvents FpSpread_SheetIN1 As FarPoint.Win.Spread.SheetView
    Friend WithEvents FpSpreadSheetOUT1 As FarPoint.Win.Spread.FpSpread
    Friend WithEvents FpSpread_SheetOUT1 As FarPoint.Win.Spread.SheetView
    Friend WithEvents FpSpreadSheetIN2 As FarPoint.Win.Spread.FpSpread
    Friend WithEvents FpSpread_SheetIN2 As FarPoint.Win.Spread.SheetView
    Friend WithEvents FpSpreadSheetOUT2 As FarPoint.Win.Spread.FpSpread
    Friend WithEvents FpSpread_SheetOUT2 As FarPoint.Win.Spread.SheetView
    Friend WithEvents TableLayoutPanel4 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents TableLayoutPanel5 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
End Class
