<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPrint
    Inherits System.Windows.Forms.Form

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Windows フォーム デザイナで必要です。
    Private components As System.ComponentModel.IContainer

    'メモ: 以下のプロシージャは Windows フォーム デザイナで必要です。
    'Windows フォーム デザイナを使用して変更できます。  
    'コード エディタを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim DefaultScrollBarRenderer4 As FarPoint.Win.Spread.DefaultScrollBarRenderer = New FarPoint.Win.Spread.DefaultScrollBarRenderer()
        Dim DefaultScrollBarRenderer3 As FarPoint.Win.Spread.DefaultScrollBarRenderer = New FarPoint.Win.Spread.DefaultScrollBarRenderer()
        Dim CellType2 As FarPoint.Win.Spread.CellType.CheckBoxCellType = New FarPoint.Win.Spread.CellType.CheckBoxCellType()
        Dim CellType1 As FarPoint.Win.Spread.CellType.CheckBoxCellType = New FarPoint.Win.Spread.CellType.CheckBoxCellType()
        Dim LineBorder2 As FarPoint.Win.LineBorder = New FarPoint.Win.LineBorder(System.Drawing.SystemColors.WindowFrame)
        Dim DefaultScrollBarRenderer6 As FarPoint.Win.Spread.DefaultScrollBarRenderer = New FarPoint.Win.Spread.DefaultScrollBarRenderer()
        Dim DefaultScrollBarRenderer5 As FarPoint.Win.Spread.DefaultScrollBarRenderer = New FarPoint.Win.Spread.DefaultScrollBarRenderer()
        Dim CellType7 As FarPoint.Win.Spread.CellType.CheckBoxCellType = New FarPoint.Win.Spread.CellType.CheckBoxCellType()
        Dim CellType8 As FarPoint.Win.Spread.CellType.CheckBoxCellType = New FarPoint.Win.Spread.CellType.CheckBoxCellType()
        Dim LineBorder1 As FarPoint.Win.LineBorder = New FarPoint.Win.LineBorder(System.Drawing.SystemColors.WindowFrame)
        Dim DefaultScrollBarRenderer2 As FarPoint.Win.Spread.DefaultScrollBarRenderer = New FarPoint.Win.Spread.DefaultScrollBarRenderer()
        Dim DefaultScrollBarRenderer1 As FarPoint.Win.Spread.DefaultScrollBarRenderer = New FarPoint.Win.Spread.DefaultScrollBarRenderer()
        Dim CellType4 As FarPoint.Win.Spread.CellType.CheckBoxCellType = New FarPoint.Win.Spread.CellType.CheckBoxCellType()
        Dim CellType5 As FarPoint.Win.Spread.CellType.CheckBoxCellType = New FarPoint.Win.Spread.CellType.CheckBoxCellType()
        Dim LineBorder3 As FarPoint.Win.LineBorder = New FarPoint.Win.LineBorder(System.Drawing.SystemColors.WindowFrame)
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPrint))
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.TabControlPrint = New System.Windows.Forms.TabControl()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.CheckBoxSocketTray = New System.Windows.Forms.CheckBox()
        Me.lblSocketTray = New System.Windows.Forms.Label()
        Me.FpSpreadSheetJOB = New FarPoint.Win.Spread.FpSpread()
        Me.FpSpread_SheetJOB = New FarPoint.Win.Spread.SheetView()
        Me.FpSpreadSheetMulti = New FarPoint.Win.Spread.FpSpread()
        Me.FpSpread_SheetMulti = New FarPoint.Win.Spread.SheetView()
        Me.FpSpreadSheetCH = New FarPoint.Win.Spread.FpSpread()
        Me.FpSpread_SheetCH = New FarPoint.Win.Spread.SheetView()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.RadioButtonTraceJobParameter = New System.Windows.Forms.RadioButton()
        Me.RadioButtonJobParameter = New System.Windows.Forms.RadioButton()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.CheckBoxSys = New System.Windows.Forms.CheckBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.CheckBoxTool = New System.Windows.Forms.CheckBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.CheckBoxPort = New System.Windows.Forms.CheckBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.TabPage3 = New System.Windows.Forms.TabPage()
        Me.GroupBoxFieldBus = New System.Windows.Forms.GroupBox()
        Me.RadioButtonFieldBusOct = New System.Windows.Forms.RadioButton()
        Me.RadioButtonFieldBusHex = New System.Windows.Forms.RadioButton()
        Me.CheckBoxFieldBus = New System.Windows.Forms.CheckBox()
        Me.lblFieldbus = New System.Windows.Forms.Label()
        Me.CheckBoxVIN = New System.Windows.Forms.CheckBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.CheckBoxAssign = New System.Windows.Forms.CheckBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.CheckBoxIO = New System.Windows.Forms.CheckBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.ComboBoxNumber = New System.Windows.Forms.ComboBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel()
        Me.OK_Button = New System.Windows.Forms.Button()
        Me.Cancel_Button = New System.Windows.Forms.Button()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.CheckBoxPre = New System.Windows.Forms.CheckBox()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.TabControlPrint.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        CType(Me.FpSpreadSheetJOB, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.FpSpread_SheetJOB, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.FpSpreadSheetMulti, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.FpSpread_SheetMulti, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.FpSpreadSheetCH, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.FpSpread_SheetCH, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel2.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.TabPage3.SuspendLayout()
        Me.GroupBoxFieldBus.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.TableLayoutPanel2.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.SuspendLayout()
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 1
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.TabControlPrint, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.Panel1, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.TableLayoutPanel2, 0, 2)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 3
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 37.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 37.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(812, 628)
        Me.TableLayoutPanel1.TabIndex = 3
        '
        'TabControlPrint
        '
        Me.TabControlPrint.Controls.Add(Me.TabPage1)
        Me.TabControlPrint.Controls.Add(Me.TabPage2)
        Me.TabControlPrint.Controls.Add(Me.TabPage3)
        Me.TabControlPrint.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControlPrint.Location = New System.Drawing.Point(3, 40)
        Me.TabControlPrint.Name = "TabControlPrint"
        Me.TabControlPrint.SelectedIndex = 0
        Me.TabControlPrint.Size = New System.Drawing.Size(806, 548)
        Me.TabControlPrint.TabIndex = 0
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.CheckBoxSocketTray)
        Me.TabPage1.Controls.Add(Me.lblSocketTray)
        Me.TabPage1.Controls.Add(Me.FpSpreadSheetJOB)
        Me.TabPage1.Controls.Add(Me.FpSpreadSheetMulti)
        Me.TabPage1.Controls.Add(Me.FpSpreadSheetCH)
        Me.TabPage1.Controls.Add(Me.Panel2)
        Me.TabPage1.Controls.Add(Me.Label11)
        Me.TabPage1.Controls.Add(Me.Label4)
        Me.TabPage1.Controls.Add(Me.CheckBoxSys)
        Me.TabPage1.Controls.Add(Me.Label2)
        Me.TabPage1.Location = New System.Drawing.Point(4, 22)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(798, 522)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "プログラム"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'CheckBoxSocketTray
        '
        Me.CheckBoxSocketTray.AutoSize = True
        Me.CheckBoxSocketTray.Enabled = False
        Me.CheckBoxSocketTray.Location = New System.Drawing.Point(119, 30)
        Me.CheckBoxSocketTray.Name = "CheckBoxSocketTray"
        Me.CheckBoxSocketTray.Size = New System.Drawing.Size(48, 16)
        Me.CheckBoxSocketTray.TabIndex = 26
        Me.CheckBoxSocketTray.Text = "印刷"
        Me.CheckBoxSocketTray.UseVisualStyleBackColor = True
        '
        'lblSocketTray
        '
        Me.lblSocketTray.AutoSize = True
        Me.lblSocketTray.Location = New System.Drawing.Point(117, 15)
        Me.lblSocketTray.Name = "lblSocketTray"
        Me.lblSocketTray.Size = New System.Drawing.Size(84, 12)
        Me.lblSocketTray.TabIndex = 25
        Me.lblSocketTray.Text = "Socketパラメータ"
        '
        'FpSpreadSheetJOB
        '
        Me.FpSpreadSheetJOB.AccessibleDescription = "FpSpreadSheetJOB, Sheet1, Row 0, Column 0, "
        Me.FpSpreadSheetJOB.AllowUserZoom = False
        Me.FpSpreadSheetJOB.AutoClipboard = False
        Me.FpSpreadSheetJOB.BorderCollapse = FarPoint.Win.Spread.BorderCollapse.Separate
        Me.FpSpreadSheetJOB.ColumnSplitBoxPolicy = FarPoint.Win.Spread.SplitBoxPolicy.Never
        Me.FpSpreadSheetJOB.FocusRenderer = New FarPoint.Win.Spread.EnhancedFocusIndicatorRenderer(1)
        Me.FpSpreadSheetJOB.HorizontalScrollBar.Buttons = New FarPoint.Win.Spread.FpScrollBarButtonCollection("BackwardLineButton,ThumbTrack,ForwardLineButton")
        Me.FpSpreadSheetJOB.HorizontalScrollBar.Name = ""
        Me.FpSpreadSheetJOB.HorizontalScrollBar.Renderer = DefaultScrollBarRenderer4
        Me.FpSpreadSheetJOB.HorizontalScrollBar.TabIndex = 2
        Me.FpSpreadSheetJOB.Location = New System.Drawing.Point(10, 387)
        Me.FpSpreadSheetJOB.Name = "FpSpreadSheetJOB"
        Me.FpSpreadSheetJOB.RowSplitBoxPolicy = FarPoint.Win.Spread.SplitBoxPolicy.Never
        Me.FpSpreadSheetJOB.ScrollBarTrackPolicy = FarPoint.Win.Spread.ScrollBarTrackPolicy.Horizontal
        Me.FpSpreadSheetJOB.Sheets.AddRange(New FarPoint.Win.Spread.SheetView() {Me.FpSpread_SheetJOB})
        Me.FpSpreadSheetJOB.Size = New System.Drawing.Size(782, 129)
        Me.FpSpreadSheetJOB.TabIndex = 24
        Me.FpSpreadSheetJOB.VerticalScrollBar.Buttons = New FarPoint.Win.Spread.FpScrollBarButtonCollection("BackwardLineButton,ThumbTrack,ForwardLineButton")
        Me.FpSpreadSheetJOB.VerticalScrollBar.Name = ""
        Me.FpSpreadSheetJOB.VerticalScrollBar.Renderer = DefaultScrollBarRenderer3
        Me.FpSpreadSheetJOB.VerticalScrollBar.TabIndex = 1
        Me.FpSpreadSheetJOB.VerticalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.Always
        '
        'FpSpread_SheetJOB
        '
        Me.FpSpread_SheetJOB.Reset()
        Me.FpSpread_SheetJOB.SheetName = "Sheet1"
        Me.FpSpread_SheetJOB.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.R1C1
        '必要な列数と行数を設定します。
        Me.FpSpread_SheetJOB.ColumnCount = 2
        Me.FpSpread_SheetJOB.RowCount = 2
        'セルにデータを設定します。
        Me.FpSpread_SheetJOB.Cells.Get(0, 0).BackColor = System.Drawing.Color.Cyan
        Me.FpSpread_SheetJOB.Cells.Get(0, 0).CanFocus = False
        Me.FpSpread_SheetJOB.Cells.Get(0, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.FpSpread_SheetJOB.Cells.Get(0, 0).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        CellType2.Caption = "ALL"
        Me.FpSpread_SheetJOB.Cells.Get(0, 1).CellType = CellType2
        Me.FpSpread_SheetJOB.Cells.Get(0, 1).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
        Me.FpSpread_SheetJOB.Cells.Get(0, 1).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.FpSpread_SheetJOB.Cells.Get(1, 0).BackColor = System.Drawing.Color.Cyan
        Me.FpSpread_SheetJOB.Cells.Get(1, 0).CanFocus = False
        Me.FpSpread_SheetJOB.Cells.Get(1, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.FpSpread_SheetJOB.Cells.Get(1, 0).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        CellType1.Caption = "印刷"
        Me.FpSpread_SheetJOB.Cells.Get(1, 1).CellType = CellType1
        Me.FpSpread_SheetJOB.Cells.Get(1, 1).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
        Me.FpSpread_SheetJOB.Cells.Get(1, 1).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        'シートコラム01を設定します。
        Me.FpSpread_SheetJOB.ColumnFooter.Columns.Default.Resizable = False
        Me.FpSpread_SheetJOB.ColumnFooter.Columns.Default.Width = 55.0!
        Me.FpSpread_SheetJOB.ColumnHeader.Columns.Default.Resizable = False
        Me.FpSpread_SheetJOB.ColumnHeader.Visible = False
        Me.FpSpread_SheetJOB.Columns.Default.Resizable = False
        Me.FpSpread_SheetJOB.Columns.Default.Width = 55.0!
        Me.FpSpread_SheetJOB.DefaultStyle.Border = LineBorder2
        Me.FpSpread_SheetJOB.DefaultStyle.HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.FpSpread_SheetJOB.DefaultStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.FpSpread_SheetJOB.DefaultStyle.Parent = "DataAreaDefault"
        Me.FpSpread_SheetJOB.DefaultStyle.VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.FpSpread_SheetJOB.GrayAreaBackColor = System.Drawing.Color.DarkGray
        Me.FpSpread_SheetJOB.LockForeColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        'シートロウ01を設定します。
        Me.FpSpread_SheetJOB.RowHeader.Columns.Default.Resizable = False
        Me.FpSpread_SheetJOB.RowHeader.Rows.Default.Resizable = False
        Me.FpSpread_SheetJOB.RowHeader.Visible = False
        Me.FpSpread_SheetJOB.Rows.Default.Height = 18.0!
        Me.FpSpread_SheetJOB.Rows.Default.Resizable = False
        Me.FpSpread_SheetJOB.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.A1
        '
        'FpSpreadSheetMulti
        '
        Me.FpSpreadSheetMulti.AccessibleDescription = "FpSpreadSheetMulti, Sheet1, Row 0, Column 0, "
        Me.FpSpreadSheetMulti.AllowUserZoom = False
        Me.FpSpreadSheetMulti.AutoClipboard = False
        Me.FpSpreadSheetMulti.BorderCollapse = FarPoint.Win.Spread.BorderCollapse.Separate
        Me.FpSpreadSheetMulti.ColumnSplitBoxPolicy = FarPoint.Win.Spread.SplitBoxPolicy.Never
        Me.FpSpreadSheetMulti.FocusRenderer = New FarPoint.Win.Spread.EnhancedFocusIndicatorRenderer(1)
        Me.FpSpreadSheetMulti.HorizontalScrollBar.Buttons = New FarPoint.Win.Spread.FpScrollBarButtonCollection("BackwardLineButton,ThumbTrack,ForwardLineButton")
        Me.FpSpreadSheetMulti.HorizontalScrollBar.Name = ""
        Me.FpSpreadSheetMulti.HorizontalScrollBar.Renderer = DefaultScrollBarRenderer6
        Me.FpSpreadSheetMulti.HorizontalScrollBar.TabIndex = 2
        Me.FpSpreadSheetMulti.Location = New System.Drawing.Point(10, 229)
        Me.FpSpreadSheetMulti.Name = "FpSpreadSheetMulti"
        Me.FpSpreadSheetMulti.RowSplitBoxPolicy = FarPoint.Win.Spread.SplitBoxPolicy.Never
        Me.FpSpreadSheetMulti.ScrollBarTrackPolicy = FarPoint.Win.Spread.ScrollBarTrackPolicy.Horizontal
        Me.FpSpreadSheetMulti.Sheets.AddRange(New FarPoint.Win.Spread.SheetView() {Me.FpSpread_SheetMulti})
        Me.FpSpreadSheetMulti.Size = New System.Drawing.Size(782, 129)
        Me.FpSpreadSheetMulti.TabIndex = 23
        Me.FpSpreadSheetMulti.VerticalScrollBar.Buttons = New FarPoint.Win.Spread.FpScrollBarButtonCollection("BackwardLineButton,ThumbTrack,ForwardLineButton")
        Me.FpSpreadSheetMulti.VerticalScrollBar.Name = ""
        Me.FpSpreadSheetMulti.VerticalScrollBar.Renderer = DefaultScrollBarRenderer5
        Me.FpSpreadSheetMulti.VerticalScrollBar.TabIndex = 3
        Me.FpSpreadSheetMulti.VerticalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.Always
        '
        'FpSpread_SheetMulti
        '
        Me.FpSpread_SheetMulti.Reset()
        Me.FpSpread_SheetMulti.SheetName = "Sheet1"
        Me.FpSpread_SheetMulti.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.R1C1
        '必要な列数と行数を設定します。
        Me.FpSpread_SheetMulti.ColumnCount = 2
        Me.FpSpread_SheetMulti.RowCount = 2
        'セルにデータを設定します。
        Me.FpSpread_SheetMulti.Cells.Get(0, 0).BackColor = System.Drawing.Color.Cyan
        Me.FpSpread_SheetMulti.Cells.Get(0, 0).CanFocus = False
        Me.FpSpread_SheetMulti.Cells.Get(0, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.FpSpread_SheetMulti.Cells.Get(0, 0).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        CellType7.Caption = "ALL"
        Me.FpSpread_SheetMulti.Cells.Get(0, 1).CellType = CellType7
        Me.FpSpread_SheetMulti.Cells.Get(0, 1).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
        Me.FpSpread_SheetMulti.Cells.Get(0, 1).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.FpSpread_SheetMulti.Cells.Get(1, 0).BackColor = System.Drawing.Color.Cyan
        Me.FpSpread_SheetMulti.Cells.Get(1, 0).CanFocus = False
        Me.FpSpread_SheetMulti.Cells.Get(1, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.FpSpread_SheetMulti.Cells.Get(1, 0).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        CellType8.Caption = "印刷"
        Me.FpSpread_SheetMulti.Cells.Get(1, 1).CellType = CellType8
        Me.FpSpread_SheetMulti.Cells.Get(1, 1).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
        Me.FpSpread_SheetMulti.Cells.Get(1, 1).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        'シートコラム01を設定します。
        Me.FpSpread_SheetMulti.ColumnFooter.Columns.Default.Resizable = False
        Me.FpSpread_SheetMulti.ColumnFooter.Columns.Default.Width = 55.0!
        Me.FpSpread_SheetMulti.ColumnHeader.Columns.Default.Resizable = False
        Me.FpSpread_SheetMulti.ColumnHeader.Visible = False
        Me.FpSpread_SheetMulti.Columns.Default.Resizable = False
        Me.FpSpread_SheetMulti.Columns.Default.Width = 55.0!
        Me.FpSpread_SheetMulti.DefaultStyle.Border = LineBorder1
        Me.FpSpread_SheetMulti.DefaultStyle.HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.FpSpread_SheetMulti.DefaultStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.FpSpread_SheetMulti.DefaultStyle.Parent = "DataAreaDefault"
        Me.FpSpread_SheetMulti.DefaultStyle.VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.FpSpread_SheetMulti.GrayAreaBackColor = System.Drawing.Color.DarkGray
        Me.FpSpread_SheetMulti.LockForeColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        'シートロウ01を設定します。
        Me.FpSpread_SheetMulti.RowHeader.Columns.Default.Resizable = False
        Me.FpSpread_SheetMulti.RowHeader.Rows.Default.Resizable = False
        Me.FpSpread_SheetMulti.RowHeader.Visible = False
        Me.FpSpread_SheetMulti.Rows.Default.Height = 18.0!
        Me.FpSpread_SheetMulti.Rows.Default.Resizable = False
        Me.FpSpread_SheetMulti.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.A1
        '
        'FpSpreadSheetCH
        '
        Me.FpSpreadSheetCH.AccessibleDescription = "FpSpreadSheetCH, Sheet1, Row 0, Column 0, "
        Me.FpSpreadSheetCH.AllowUserZoom = False
        Me.FpSpreadSheetCH.AutoClipboard = False
        Me.FpSpreadSheetCH.BorderCollapse = FarPoint.Win.Spread.BorderCollapse.Separate
        Me.FpSpreadSheetCH.ColumnSplitBoxPolicy = FarPoint.Win.Spread.SplitBoxPolicy.Never
        Me.FpSpreadSheetCH.FocusRenderer = New FarPoint.Win.Spread.EnhancedFocusIndicatorRenderer(1)
        Me.FpSpreadSheetCH.HorizontalScrollBar.Buttons = New FarPoint.Win.Spread.FpScrollBarButtonCollection("BackwardLineButton,ThumbTrack,ForwardLineButton")
        Me.FpSpreadSheetCH.HorizontalScrollBar.Name = ""
        Me.FpSpreadSheetCH.HorizontalScrollBar.Renderer = DefaultScrollBarRenderer2
        Me.FpSpreadSheetCH.HorizontalScrollBar.TabIndex = 2
        Me.FpSpreadSheetCH.Location = New System.Drawing.Point(10, 73)
        Me.FpSpreadSheetCH.Name = "FpSpreadSheetCH"
        Me.FpSpreadSheetCH.RowSplitBoxPolicy = FarPoint.Win.Spread.SplitBoxPolicy.Never
        Me.FpSpreadSheetCH.ScrollBarTrackPolicy = FarPoint.Win.Spread.ScrollBarTrackPolicy.Horizontal
        Me.FpSpreadSheetCH.Sheets.AddRange(New FarPoint.Win.Spread.SheetView() {Me.FpSpread_SheetCH})
        Me.FpSpreadSheetCH.Size = New System.Drawing.Size(782, 129)
        Me.FpSpreadSheetCH.TabIndex = 22
        Me.FpSpreadSheetCH.VerticalScrollBar.Buttons = New FarPoint.Win.Spread.FpScrollBarButtonCollection("BackwardLineButton,ThumbTrack,ForwardLineButton")
        Me.FpSpreadSheetCH.VerticalScrollBar.Name = ""
        Me.FpSpreadSheetCH.VerticalScrollBar.Renderer = DefaultScrollBarRenderer1
        Me.FpSpreadSheetCH.VerticalScrollBar.TabIndex = 1
        Me.FpSpreadSheetCH.VerticalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.Always
        '
        'FpSpread_SheetCH
        '
        Me.FpSpread_SheetCH.Reset()
        Me.FpSpread_SheetCH.SheetName = "Sheet1"
        Me.FpSpread_SheetCH.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.R1C1
        '必要な列数と行数を設定します。
        Me.FpSpread_SheetCH.ColumnCount = 2
        Me.FpSpread_SheetCH.RowCount = 2
        'セルにデータを設定します。
        Me.FpSpread_SheetCH.Cells.Get(0, 0).BackColor = System.Drawing.Color.Cyan
        Me.FpSpread_SheetCH.Cells.Get(0, 0).CanFocus = False
        Me.FpSpread_SheetCH.Cells.Get(0, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.FpSpread_SheetCH.Cells.Get(0, 0).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        CellType4.Caption = "ALL"
        Me.FpSpread_SheetCH.Cells.Get(0, 1).CellType = CellType4
        Me.FpSpread_SheetCH.Cells.Get(0, 1).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
        Me.FpSpread_SheetCH.Cells.Get(0, 1).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.FpSpread_SheetCH.Cells.Get(1, 0).BackColor = System.Drawing.Color.Cyan
        Me.FpSpread_SheetCH.Cells.Get(1, 0).CanFocus = False
        Me.FpSpread_SheetCH.Cells.Get(1, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.FpSpread_SheetCH.Cells.Get(1, 0).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        CellType5.Caption = "印刷"
        Me.FpSpread_SheetCH.Cells.Get(1, 1).CellType = CellType5
        Me.FpSpread_SheetCH.Cells.Get(1, 1).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
        Me.FpSpread_SheetCH.Cells.Get(1, 1).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        'シートコラム01を設定します。
        Me.FpSpread_SheetCH.ColumnFooter.Columns.Default.Resizable = False
        Me.FpSpread_SheetCH.ColumnFooter.Columns.Default.Width = 55.0!
        Me.FpSpread_SheetCH.ColumnHeader.Columns.Default.Resizable = False
        Me.FpSpread_SheetCH.ColumnHeader.Visible = False
        Me.FpSpread_SheetCH.Columns.Default.Resizable = False
        Me.FpSpread_SheetCH.Columns.Default.Width = 55.0!
        Me.FpSpread_SheetCH.DefaultStyle.Border = LineBorder3
        Me.FpSpread_SheetCH.DefaultStyle.HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.FpSpread_SheetCH.DefaultStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.FpSpread_SheetCH.DefaultStyle.Parent = "DataAreaDefault"
        Me.FpSpread_SheetCH.DefaultStyle.VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.FpSpread_SheetCH.GrayAreaBackColor = System.Drawing.Color.DarkGray
        Me.FpSpread_SheetCH.LockForeColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        'シートロウ01を設定します。
        Me.FpSpread_SheetCH.RowHeader.Columns.Default.Resizable = False
        Me.FpSpread_SheetCH.RowHeader.Rows.Default.Resizable = False
        Me.FpSpread_SheetCH.RowHeader.Visible = False
        Me.FpSpread_SheetCH.Rows.Default.Height = 18.0!
        Me.FpSpread_SheetCH.Rows.Default.Resizable = False
        Me.FpSpread_SheetCH.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.A1
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.RadioButtonTraceJobParameter)
        Me.Panel2.Controls.Add(Me.RadioButtonJobParameter)
        Me.Panel2.Location = New System.Drawing.Point(10, 364)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(283, 22)
        Me.Panel2.TabIndex = 21
        '
        'RadioButtonTraceJobParameter
        '
        Me.RadioButtonTraceJobParameter.AutoSize = True
        Me.RadioButtonTraceJobParameter.Location = New System.Drawing.Point(132, 3)
        Me.RadioButtonTraceJobParameter.Name = "RadioButtonTraceJobParameter"
        Me.RadioButtonTraceJobParameter.Size = New System.Drawing.Size(132, 16)
        Me.RadioButtonTraceJobParameter.TabIndex = 1
        Me.RadioButtonTraceJobParameter.TabStop = True
        Me.RadioButtonTraceJobParameter.Text = "TRACE JOBパラメータ"
        Me.RadioButtonTraceJobParameter.UseVisualStyleBackColor = True
        '
        'RadioButtonJobParameter
        '
        Me.RadioButtonJobParameter.AutoSize = True
        Me.RadioButtonJobParameter.Location = New System.Drawing.Point(3, 3)
        Me.RadioButtonJobParameter.Name = "RadioButtonJobParameter"
        Me.RadioButtonJobParameter.Size = New System.Drawing.Size(90, 16)
        Me.RadioButtonJobParameter.TabIndex = 0
        Me.RadioButtonJobParameter.TabStop = True
        Me.RadioButtonJobParameter.Text = "JOBパラメータ"
        Me.RadioButtonJobParameter.UseVisualStyleBackColor = True
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(6, 214)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(123, 12)
        Me.Label11.TabIndex = 20
        Me.Label11.Text = "マルチチャンネルパラメータ"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(6, 58)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(73, 12)
        Me.Label4.TabIndex = 17
        Me.Label4.Text = "締付パラメータ"
        '
        'CheckBoxSys
        '
        Me.CheckBoxSys.AutoSize = True
        Me.CheckBoxSys.Location = New System.Drawing.Point(8, 30)
        Me.CheckBoxSys.Name = "CheckBoxSys"
        Me.CheckBoxSys.Size = New System.Drawing.Size(48, 16)
        Me.CheckBoxSys.TabIndex = 14
        Me.CheckBoxSys.Text = "印刷"
        Me.CheckBoxSys.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(6, 15)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(87, 12)
        Me.Label2.TabIndex = 13
        Me.Label2.Text = "システムパラメータ"
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.CheckBoxTool)
        Me.TabPage2.Controls.Add(Me.Label6)
        Me.TabPage2.Controls.Add(Me.CheckBoxPort)
        Me.TabPage2.Controls.Add(Me.Label5)
        Me.TabPage2.Location = New System.Drawing.Point(4, 22)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Size = New System.Drawing.Size(798, 522)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "システム"
        Me.TabPage2.UseVisualStyleBackColor = True
        '
        'CheckBoxTool
        '
        Me.CheckBoxTool.AutoSize = True
        Me.CheckBoxTool.Location = New System.Drawing.Point(18, 72)
        Me.CheckBoxTool.Name = "CheckBoxTool"
        Me.CheckBoxTool.Size = New System.Drawing.Size(48, 16)
        Me.CheckBoxTool.TabIndex = 17
        Me.CheckBoxTool.Text = "印刷"
        Me.CheckBoxTool.UseVisualStyleBackColor = True
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(16, 57)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(58, 12)
        Me.Label6.TabIndex = 16
        Me.Label6.Text = "ツール情報"
        '
        'CheckBoxPort
        '
        Me.CheckBoxPort.AutoSize = True
        Me.CheckBoxPort.Location = New System.Drawing.Point(18, 28)
        Me.CheckBoxPort.Name = "CheckBoxPort"
        Me.CheckBoxPort.Size = New System.Drawing.Size(48, 16)
        Me.CheckBoxPort.TabIndex = 15
        Me.CheckBoxPort.Text = "印刷"
        Me.CheckBoxPort.UseVisualStyleBackColor = True
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(16, 13)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(57, 12)
        Me.Label5.TabIndex = 12
        Me.Label5.Text = "接続ポート"
        '
        'TabPage3
        '
        Me.TabPage3.Controls.Add(Me.GroupBoxFieldBus)
        Me.TabPage3.Controls.Add(Me.CheckBoxFieldBus)
        Me.TabPage3.Controls.Add(Me.lblFieldbus)
        Me.TabPage3.Controls.Add(Me.CheckBoxVIN)
        Me.TabPage3.Controls.Add(Me.Label9)
        Me.TabPage3.Controls.Add(Me.CheckBoxAssign)
        Me.TabPage3.Controls.Add(Me.Label8)
        Me.TabPage3.Controls.Add(Me.CheckBoxIO)
        Me.TabPage3.Controls.Add(Me.Label7)
        Me.TabPage3.Location = New System.Drawing.Point(4, 22)
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.Size = New System.Drawing.Size(798, 522)
        Me.TabPage3.TabIndex = 2
        Me.TabPage3.Text = "割付"
        Me.TabPage3.UseVisualStyleBackColor = True
        '
        'GroupBoxFieldBus
        '
        Me.GroupBoxFieldBus.Controls.Add(Me.RadioButtonFieldBusOct)
        Me.GroupBoxFieldBus.Controls.Add(Me.RadioButtonFieldBusHex)
        Me.GroupBoxFieldBus.ForeColor = System.Drawing.Color.Black
        Me.GroupBoxFieldBus.Location = New System.Drawing.Point(133, 148)
        Me.GroupBoxFieldBus.Name = "GroupBoxFieldBus"
        Me.GroupBoxFieldBus.Size = New System.Drawing.Size(146, 31)
        Me.GroupBoxFieldBus.TabIndex = 26
        Me.GroupBoxFieldBus.TabStop = False
        Me.GroupBoxFieldBus.Text = "ビットデータ表示方法"
        '
        'RadioButtonFieldBusOct
        '
        Me.RadioButtonFieldBusOct.AutoSize = True
        Me.RadioButtonFieldBusOct.Location = New System.Drawing.Point(82, 13)
        Me.RadioButtonFieldBusOct.Name = "RadioButtonFieldBusOct"
        Me.RadioButtonFieldBusOct.Size = New System.Drawing.Size(41, 16)
        Me.RadioButtonFieldBusOct.TabIndex = 2
        Me.RadioButtonFieldBusOct.Text = "8進"
        Me.RadioButtonFieldBusOct.UseVisualStyleBackColor = True
        '
        'RadioButtonFieldBusHex
        '
        Me.RadioButtonFieldBusHex.AutoSize = True
        Me.RadioButtonFieldBusHex.Checked = True
        Me.RadioButtonFieldBusHex.Location = New System.Drawing.Point(18, 13)
        Me.RadioButtonFieldBusHex.Name = "RadioButtonFieldBusHex"
        Me.RadioButtonFieldBusHex.Size = New System.Drawing.Size(47, 16)
        Me.RadioButtonFieldBusHex.TabIndex = 1
        Me.RadioButtonFieldBusHex.TabStop = True
        Me.RadioButtonFieldBusHex.Text = "16進"
        Me.RadioButtonFieldBusHex.UseVisualStyleBackColor = True
        '
        'CheckBoxFieldBus
        '
        Me.CheckBoxFieldBus.AutoSize = True
        Me.CheckBoxFieldBus.Location = New System.Drawing.Point(18, 163)
        Me.CheckBoxFieldBus.Name = "CheckBoxFieldBus"
        Me.CheckBoxFieldBus.Size = New System.Drawing.Size(48, 16)
        Me.CheckBoxFieldBus.TabIndex = 25
        Me.CheckBoxFieldBus.Text = "印刷"
        Me.CheckBoxFieldBus.UseVisualStyleBackColor = True
        '
        'lblFieldbus
        '
        Me.lblFieldbus.AutoSize = True
        Me.lblFieldbus.Location = New System.Drawing.Point(16, 148)
        Me.lblFieldbus.Name = "lblFieldbus"
        Me.lblFieldbus.Size = New System.Drawing.Size(111, 12)
        Me.lblFieldbus.TabIndex = 24
        Me.lblFieldbus.Text = "フィールドバスＩ/Ｏ割付"
        '
        'CheckBoxVIN
        '
        Me.CheckBoxVIN.AutoSize = True
        Me.CheckBoxVIN.Location = New System.Drawing.Point(18, 117)
        Me.CheckBoxVIN.Name = "CheckBoxVIN"
        Me.CheckBoxVIN.Size = New System.Drawing.Size(48, 16)
        Me.CheckBoxVIN.TabIndex = 23
        Me.CheckBoxVIN.Text = "印刷"
        Me.CheckBoxVIN.UseVisualStyleBackColor = True
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(16, 102)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(80, 12)
        Me.Label9.TabIndex = 22
        Me.Label9.Text = "VIN(車番)割付"
        '
        'CheckBoxAssign
        '
        Me.CheckBoxAssign.AutoSize = True
        Me.CheckBoxAssign.Location = New System.Drawing.Point(18, 73)
        Me.CheckBoxAssign.Name = "CheckBoxAssign"
        Me.CheckBoxAssign.Size = New System.Drawing.Size(48, 16)
        Me.CheckBoxAssign.TabIndex = 21
        Me.CheckBoxAssign.Text = "印刷"
        Me.CheckBoxAssign.UseVisualStyleBackColor = True
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(16, 58)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(101, 12)
        Me.Label8.TabIndex = 20
        Me.Label8.Text = "締付結果選択項目"
        '
        'CheckBoxIO
        '
        Me.CheckBoxIO.AutoSize = True
        Me.CheckBoxIO.Location = New System.Drawing.Point(18, 28)
        Me.CheckBoxIO.Name = "CheckBoxIO"
        Me.CheckBoxIO.Size = New System.Drawing.Size(48, 16)
        Me.CheckBoxIO.TabIndex = 19
        Me.CheckBoxIO.Text = "印刷"
        Me.CheckBoxIO.UseVisualStyleBackColor = True
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(16, 13)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(46, 12)
        Me.Label7.TabIndex = 18
        Me.Label7.Text = "I/O割付"
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.ComboBoxNumber)
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(3, 3)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(806, 31)
        Me.Panel1.TabIndex = 2
        '
        'ComboBoxNumber
        '
        Me.ComboBoxNumber.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Append
        Me.ComboBoxNumber.FormattingEnabled = True
        Me.ComboBoxNumber.Location = New System.Drawing.Point(98, 4)
        Me.ComboBoxNumber.Name = "ComboBoxNumber"
        Me.ComboBoxNumber.Size = New System.Drawing.Size(78, 20)
        Me.ComboBoxNumber.TabIndex = 12
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(9, 9)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(71, 12)
        Me.Label1.TabIndex = 11
        Me.Label1.Text = "軸(SPD)番号"
        '
        'TableLayoutPanel2
        '
        Me.TableLayoutPanel2.ColumnCount = 3
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 110.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 110.0!))
        Me.TableLayoutPanel2.Controls.Add(Me.OK_Button, 1, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.Cancel_Button, 2, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.Panel3, 0, 0)
        Me.TableLayoutPanel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel2.Location = New System.Drawing.Point(3, 594)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        Me.TableLayoutPanel2.RowCount = 1
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel2.Size = New System.Drawing.Size(806, 31)
        Me.TableLayoutPanel2.TabIndex = 1
        '
        'OK_Button
        '
        Me.OK_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.OK_Button.Location = New System.Drawing.Point(591, 3)
        Me.OK_Button.Name = "OK_Button"
        Me.OK_Button.Size = New System.Drawing.Size(100, 25)
        Me.OK_Button.TabIndex = 0
        Me.OK_Button.Text = "nOK"
        '
        'Cancel_Button
        '
        Me.Cancel_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Cancel_Button.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cancel_Button.Location = New System.Drawing.Point(701, 3)
        Me.Cancel_Button.Name = "Cancel_Button"
        Me.Cancel_Button.Size = New System.Drawing.Size(100, 25)
        Me.Cancel_Button.TabIndex = 1
        Me.Cancel_Button.Text = "nCancel"
        '
        'Panel3
        '
        Me.Panel3.Controls.Add(Me.CheckBoxPre)
        Me.Panel3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel3.Location = New System.Drawing.Point(3, 3)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(580, 25)
        Me.Panel3.TabIndex = 2
        '
        'CheckBoxPre
        '
        Me.CheckBoxPre.AutoSize = True
        Me.CheckBoxPre.Location = New System.Drawing.Point(3, 5)
        Me.CheckBoxPre.Name = "CheckBoxPre"
        Me.CheckBoxPre.Size = New System.Drawing.Size(135, 16)
        Me.CheckBoxPre.TabIndex = 15
        Me.CheckBoxPre.Text = "プレビューなし一括印刷"
        Me.CheckBoxPre.UseVisualStyleBackColor = True
        '
        'frmPrint
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(812, 628)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmPrint"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "印刷"
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TabControlPrint.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage1.PerformLayout()
        CType(Me.FpSpreadSheetJOB, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.FpSpread_SheetJOB, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.FpSpreadSheetMulti, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.FpSpread_SheetMulti, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.FpSpreadSheetCH, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.FpSpread_SheetCH, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.TabPage2.ResumeLayout(False)
        Me.TabPage2.PerformLayout()
        Me.TabPage3.ResumeLayout(False)
        Me.TabPage3.PerformLayout()
        Me.GroupBoxFieldBus.ResumeLayout(False)
        Me.GroupBoxFieldBus.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.Panel3.ResumeLayout(False)
        Me.Panel3.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents TableLayoutPanel2 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Friend WithEvents TabControlPrint As TabControl
    Friend WithEvents TabPage1 As TabPage
    Friend WithEvents TabPage2 As TabPage
    Friend WithEvents TabPage3 As TabPage
    Friend WithEvents Label1 As Label
    Friend WithEvents CheckBoxSys As CheckBox
    Friend WithEvents Label2 As Label
    Friend WithEvents ComboBoxNumber As ComboBox
    Friend WithEvents Label4 As Label
    Friend WithEvents CheckBoxPort As CheckBox
    Friend WithEvents Label5 As Label
    Friend WithEvents CheckBoxTool As CheckBox
    Friend WithEvents Label6 As Label
    Friend WithEvents CheckBoxVIN As CheckBox
    Friend WithEvents Label9 As Label
    Friend WithEvents CheckBoxAssign As CheckBox
    Friend WithEvents Label8 As Label
    Friend WithEvents CheckBoxIO As CheckBox
    Friend WithEvents Label7 As Label
    Friend WithEvents Panel1 As Panel
    Friend WithEvents CheckBoxPre As CheckBox
    Friend WithEvents CheckBoxFieldBus As CheckBox
    Friend WithEvents lblFieldbus As Label
    Friend WithEvents Label11 As Label
    Friend WithEvents GroupBoxFieldBus As GroupBox
    Friend WithEvents RadioButtonFieldBusOct As RadioButton
    Friend WithEvents RadioButtonFieldBusHex As RadioButton
    Friend WithEvents Panel2 As Panel
    Friend WithEvents RadioButtonJobParameter As RadioButton
    Friend WithEvents RadioButtonTraceJobParameter As RadioButton
    Friend WithEvents Panel3 As Panel
    Friend WithEvents FpSpreadSheetCH As FarPoint.Win.Spread.FpSpread
    Friend WithEvents FpSpread_SheetCH As FarPoint.Win.Spread.SheetView
    Friend WithEvents FpSpreadSheetJOB As FarPoint.Win.Spread.FpSpread
    Friend WithEvents FpSpread_SheetJOB As FarPoint.Win.Spread.SheetView
    Friend WithEvents FpSpreadSheetMulti As FarPoint.Win.Spread.FpSpread
    Friend WithEvents FpSpread_SheetMulti As FarPoint.Win.Spread.SheetView
    Friend WithEvents CheckBoxSocketTray As CheckBox
    Friend WithEvents lblSocketTray As Label
End Class
