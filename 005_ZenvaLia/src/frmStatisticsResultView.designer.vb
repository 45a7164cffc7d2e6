Partial Class frmStatisticsResultView
    Inherits System.Windows.Forms.Form

    'メモ: 以下のプロシージャは Windows フォーム デザイナで必要です。
    'Windows フォーム デザイナを使用して変更できます。  
    'コード エディタを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim DefaultScrollBarRenderer1 As FarPoint.Win.Spread.DefaultScrollBarRenderer = New FarPoint.Win.Spread.DefaultScrollBarRenderer
        Dim DefaultScrollBarRenderer2 As FarPoint.Win.Spread.DefaultScrollBarRenderer = New FarPoint.Win.Spread.DefaultScrollBarRenderer
        Dim CultureInfo1 As System.Globalization.CultureInfo = New System.Globalization.CultureInfo("ja-JP", False)
        Dim GeneralCellType1 As FarPoint.Win.Spread.CellType.GeneralCellType = New FarPoint.Win.Spread.CellType.GeneralCellType
        Dim GeneralCellType2 As FarPoint.Win.Spread.CellType.GeneralCellType = New FarPoint.Win.Spread.CellType.GeneralCellType
        Dim GeneralCellType3 As FarPoint.Win.Spread.CellType.GeneralCellType = New FarPoint.Win.Spread.CellType.GeneralCellType
        Dim GeneralCellType4 As FarPoint.Win.Spread.CellType.GeneralCellType = New FarPoint.Win.Spread.CellType.GeneralCellType
        Dim GeneralCellType5 As FarPoint.Win.Spread.CellType.GeneralCellType = New FarPoint.Win.Spread.CellType.GeneralCellType
        Dim GeneralCellType6 As FarPoint.Win.Spread.CellType.GeneralCellType = New FarPoint.Win.Spread.CellType.GeneralCellType
        Dim GeneralCellType7 As FarPoint.Win.Spread.CellType.GeneralCellType = New FarPoint.Win.Spread.CellType.GeneralCellType
        Dim GeneralCellType8 As FarPoint.Win.Spread.CellType.GeneralCellType = New FarPoint.Win.Spread.CellType.GeneralCellType
        Dim GeneralCellType9 As FarPoint.Win.Spread.CellType.GeneralCellType = New FarPoint.Win.Spread.CellType.GeneralCellType
        Dim GeneralCellType10 As FarPoint.Win.Spread.CellType.GeneralCellType = New FarPoint.Win.Spread.CellType.GeneralCellType
        Dim GeneralCellType11 As FarPoint.Win.Spread.CellType.GeneralCellType = New FarPoint.Win.Spread.CellType.GeneralCellType
        Dim GeneralCellType12 As FarPoint.Win.Spread.CellType.GeneralCellType = New FarPoint.Win.Spread.CellType.GeneralCellType
        Dim GeneralCellType13 As FarPoint.Win.Spread.CellType.GeneralCellType = New FarPoint.Win.Spread.CellType.GeneralCellType
        Dim GeneralCellType14 As FarPoint.Win.Spread.CellType.GeneralCellType = New FarPoint.Win.Spread.CellType.GeneralCellType
        Dim GeneralCellType15 As FarPoint.Win.Spread.CellType.GeneralCellType = New FarPoint.Win.Spread.CellType.GeneralCellType
        Dim GeneralCellType16 As FarPoint.Win.Spread.CellType.GeneralCellType = New FarPoint.Win.Spread.CellType.GeneralCellType
        Dim GeneralCellType17 As FarPoint.Win.Spread.CellType.GeneralCellType = New FarPoint.Win.Spread.CellType.GeneralCellType
        Dim GeneralCellType18 As FarPoint.Win.Spread.CellType.GeneralCellType = New FarPoint.Win.Spread.CellType.GeneralCellType
        Dim GeneralCellType19 As FarPoint.Win.Spread.CellType.GeneralCellType = New FarPoint.Win.Spread.CellType.GeneralCellType
        Dim GeneralCellType20 As FarPoint.Win.Spread.CellType.GeneralCellType = New FarPoint.Win.Spread.CellType.GeneralCellType
        Dim GeneralCellType21 As FarPoint.Win.Spread.CellType.GeneralCellType = New FarPoint.Win.Spread.CellType.GeneralCellType
        Dim GeneralCellType22 As FarPoint.Win.Spread.CellType.GeneralCellType = New FarPoint.Win.Spread.CellType.GeneralCellType
        Dim GeneralCellType23 As FarPoint.Win.Spread.CellType.GeneralCellType = New FarPoint.Win.Spread.CellType.GeneralCellType
        Dim GeneralCellType24 As FarPoint.Win.Spread.CellType.GeneralCellType = New FarPoint.Win.Spread.CellType.GeneralCellType
        Dim GeneralCellType25 As FarPoint.Win.Spread.CellType.GeneralCellType = New FarPoint.Win.Spread.CellType.GeneralCellType
        Dim GeneralCellType26 As FarPoint.Win.Spread.CellType.GeneralCellType = New FarPoint.Win.Spread.CellType.GeneralCellType
        Dim GeneralCellType27 As FarPoint.Win.Spread.CellType.GeneralCellType = New FarPoint.Win.Spread.CellType.GeneralCellType
        Dim GeneralCellType28 As FarPoint.Win.Spread.CellType.GeneralCellType = New FarPoint.Win.Spread.CellType.GeneralCellType
        Dim GeneralCellType29 As FarPoint.Win.Spread.CellType.GeneralCellType = New FarPoint.Win.Spread.CellType.GeneralCellType
        Dim GeneralCellType30 As FarPoint.Win.Spread.CellType.GeneralCellType = New FarPoint.Win.Spread.CellType.GeneralCellType
        Dim GeneralCellType31 As FarPoint.Win.Spread.CellType.GeneralCellType = New FarPoint.Win.Spread.CellType.GeneralCellType
        Dim LineBorder1 As FarPoint.Win.LineBorder = New FarPoint.Win.LineBorder(System.Drawing.SystemColors.WindowFrame)
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmStatisticsResultView))
        Dim DefaultScrollBarRenderer3 As FarPoint.Win.Spread.DefaultScrollBarRenderer = New FarPoint.Win.Spread.DefaultScrollBarRenderer
        Dim DefaultScrollBarRenderer4 As FarPoint.Win.Spread.DefaultScrollBarRenderer = New FarPoint.Win.Spread.DefaultScrollBarRenderer
        Dim LineBorder2 As FarPoint.Win.LineBorder = New FarPoint.Win.LineBorder(System.Drawing.SystemColors.WindowFrame)
        Dim BevelBorder1 As FarPoint.Win.BevelBorder = New FarPoint.Win.BevelBorder(FarPoint.Win.BevelBorderType.Lowered)
        Me.TableLayoutPanel03 = New System.Windows.Forms.TableLayoutPanel
        Me.TableLayoutPanel06 = New System.Windows.Forms.TableLayoutPanel
        Me.ButtonStop = New System.Windows.Forms.Button
        Me.ButtonPri = New System.Windows.Forms.Button
        Me.ButtonFR = New System.Windows.Forms.Button
        Me.ButtonCtlRead = New System.Windows.Forms.Button
        Me.ButtonFW = New System.Windows.Forms.Button
        Me.Panel4 = New System.Windows.Forms.Panel
        Me.LabelMoniCol = New ZenvaLia.ctlBlinkLabel
        Me.TableLayoutPanel07 = New System.Windows.Forms.TableLayoutPanel
        Me.Cancel_Button = New System.Windows.Forms.Button
        Me.Panel3 = New System.Windows.Forms.Panel
        Me.TableLayoutPanel01 = New System.Windows.Forms.TableLayoutPanel
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel
        Me.FpSpreadJudge = New FarPoint.Win.Spread.FpSpread
        Me.FpSpread_Judge = New FarPoint.Win.Spread.SheetView
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.GroupBoxDataSelect = New System.Windows.Forms.GroupBox
        Me.RadioButtonTRQANG = New System.Windows.Forms.RadioButton
        Me.RadioButtonANG = New System.Windows.Forms.RadioButton
        Me.RadioButtonTRQ = New System.Windows.Forms.RadioButton
        Me.ComboBoxCH = New System.Windows.Forms.ComboBox
        Me.ComboBoxID = New System.Windows.Forms.ComboBox
        Me.lblCH = New System.Windows.Forms.Label
        Me.lblID = New System.Windows.Forms.Label
        Me.Panel2 = New System.Windows.Forms.Panel
        Me.Label1 = New System.Windows.Forms.Label
        Me.ButtonFF = New System.Windows.Forms.Button
        Me.ButtonF = New System.Windows.Forms.Button
        Me.ButtonB = New System.Windows.Forms.Button
        Me.ButtonBB = New System.Windows.Forms.Button
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer
        Me.SplitContainer2 = New System.Windows.Forms.SplitContainer
        Me.C1Chart1 = New C1.Win.C1Chart.C1Chart
        Me.C1Chart2 = New C1.Win.C1Chart.C1Chart
        Me.FpSpreadResult = New FarPoint.Win.Spread.FpSpread
        Me.FpSpread_Result = New FarPoint.Win.Spread.SheetView
        Me.TableLayoutPanel03.SuspendLayout()
        Me.TableLayoutPanel06.SuspendLayout()
        Me.Panel4.SuspendLayout()
        Me.TableLayoutPanel07.SuspendLayout()
        Me.TableLayoutPanel01.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.TableLayoutPanel2.SuspendLayout()
        CType(Me.FpSpreadJudge, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.FpSpread_Judge, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        Me.GroupBoxDataSelect.SuspendLayout()
        Me.Panel2.SuspendLayout()
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        CType(Me.SplitContainer2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer2.Panel1.SuspendLayout()
        Me.SplitContainer2.Panel2.SuspendLayout()
        Me.SplitContainer2.SuspendLayout()
        CType(Me.C1Chart1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.C1Chart2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.FpSpreadResult, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.FpSpread_Result, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'TableLayoutPanel03
        '
        Me.TableLayoutPanel03.ColumnCount = 2
        Me.TableLayoutPanel03.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 600.0!))
        Me.TableLayoutPanel03.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel03.Controls.Add(Me.TableLayoutPanel06, 0, 0)
        Me.TableLayoutPanel03.Controls.Add(Me.TableLayoutPanel07, 1, 0)
        Me.TableLayoutPanel03.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel03.Location = New System.Drawing.Point(3, 623)
        Me.TableLayoutPanel03.Name = "TableLayoutPanel03"
        Me.TableLayoutPanel03.RowCount = 1
        Me.TableLayoutPanel03.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel03.Size = New System.Drawing.Size(880, 31)
        Me.TableLayoutPanel03.TabIndex = 0
        '
        'TableLayoutPanel06
        '
        Me.TableLayoutPanel06.ColumnCount = 6
        Me.TableLayoutPanel06.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 19.0!))
        Me.TableLayoutPanel06.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 18.66667!))
        Me.TableLayoutPanel06.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 19.0!))
        Me.TableLayoutPanel06.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 5.166667!))
        Me.TableLayoutPanel06.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 19.0!))
        Me.TableLayoutPanel06.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 19.0!))
        Me.TableLayoutPanel06.Controls.Add(Me.ButtonStop, 5, 0)
        Me.TableLayoutPanel06.Controls.Add(Me.ButtonPri, 2, 0)
        Me.TableLayoutPanel06.Controls.Add(Me.ButtonFR, 1, 0)
        Me.TableLayoutPanel06.Controls.Add(Me.ButtonCtlRead, 4, 0)
        Me.TableLayoutPanel06.Controls.Add(Me.ButtonFW, 0, 0)
        Me.TableLayoutPanel06.Controls.Add(Me.Panel4, 3, 0)
        Me.TableLayoutPanel06.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel06.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel06.Margin = New System.Windows.Forms.Padding(0)
        Me.TableLayoutPanel06.Name = "TableLayoutPanel06"
        Me.TableLayoutPanel06.RowCount = 1
        Me.TableLayoutPanel06.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel06.Size = New System.Drawing.Size(600, 31)
        Me.TableLayoutPanel06.TabIndex = 0
        '
        'ButtonStop
        '
        Me.ButtonStop.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.ButtonStop.Location = New System.Drawing.Point(489, 3)
        Me.ButtonStop.Name = "ButtonStop"
        Me.ButtonStop.Size = New System.Drawing.Size(107, 25)
        Me.ButtonStop.TabIndex = 4
        Me.ButtonStop.Text = "読込中止"
        '
        'ButtonPri
        '
        Me.ButtonPri.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.ButtonPri.Location = New System.Drawing.Point(232, 3)
        Me.ButtonPri.Name = "ButtonPri"
        Me.ButtonPri.Size = New System.Drawing.Size(102, 25)
        Me.ButtonPri.TabIndex = 2
        Me.ButtonPri.Text = "印刷"
        '
        'ButtonFR
        '
        Me.ButtonFR.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.ButtonFR.Location = New System.Drawing.Point(120, 3)
        Me.ButtonFR.Name = "ButtonFR"
        Me.ButtonFR.Size = New System.Drawing.Size(100, 25)
        Me.ButtonFR.TabIndex = 1
        Me.ButtonFR.Text = "ファイル読込"
        '
        'ButtonCtlRead
        '
        Me.ButtonCtlRead.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.ButtonCtlRead.Location = New System.Drawing.Point(377, 3)
        Me.ButtonCtlRead.Name = "ButtonCtlRead"
        Me.ButtonCtlRead.Size = New System.Drawing.Size(102, 25)
        Me.ButtonCtlRead.TabIndex = 3
        Me.ButtonCtlRead.Text = "ｺﾝﾄﾛｰﾗから読込"
        '
        'ButtonFW
        '
        Me.ButtonFW.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.ButtonFW.Location = New System.Drawing.Point(6, 3)
        Me.ButtonFW.Name = "ButtonFW"
        Me.ButtonFW.Size = New System.Drawing.Size(102, 25)
        Me.ButtonFW.TabIndex = 0
        Me.ButtonFW.Text = "ファイル保存"
        '
        'Panel4
        '
        Me.Panel4.Controls.Add(Me.LabelMoniCol)
        Me.Panel4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel4.Location = New System.Drawing.Point(343, 3)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(25, 25)
        Me.Panel4.TabIndex = 5
        '
        'LabelMoniCol
        '
        Me.LabelMoniCol.BackColor = System.Drawing.SystemColors.Control
        Me.LabelMoniCol.Location = New System.Drawing.Point(3, 4)
        Me.LabelMoniCol.Name = "LabelMoniCol"
        Me.LabelMoniCol.Size = New System.Drawing.Size(20, 18)
        Me.LabelMoniCol.TabIndex = 29
        Me.LabelMoniCol.Text = "CtlBlinkLabel1"
        '
        'TableLayoutPanel07
        '
        Me.TableLayoutPanel07.ColumnCount = 3
        Me.TableLayoutPanel07.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 597.0!))
        Me.TableLayoutPanel07.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel07.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 123.0!))
        Me.TableLayoutPanel07.Controls.Add(Me.Cancel_Button, 2, 0)
        Me.TableLayoutPanel07.Controls.Add(Me.Panel3, 0, 0)
        Me.TableLayoutPanel07.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel07.Location = New System.Drawing.Point(600, 0)
        Me.TableLayoutPanel07.Margin = New System.Windows.Forms.Padding(0)
        Me.TableLayoutPanel07.Name = "TableLayoutPanel07"
        Me.TableLayoutPanel07.RowCount = 1
        Me.TableLayoutPanel07.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel07.Size = New System.Drawing.Size(280, 31)
        Me.TableLayoutPanel07.TabIndex = 1
        '
        'Cancel_Button
        '
        Me.Cancel_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Cancel_Button.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cancel_Button.Location = New System.Drawing.Point(163, 3)
        Me.Cancel_Button.Name = "Cancel_Button"
        Me.Cancel_Button.Size = New System.Drawing.Size(110, 25)
        Me.Cancel_Button.TabIndex = 0
        Me.Cancel_Button.Text = "n閉じる"
        '
        'Panel3
        '
        Me.Panel3.Location = New System.Drawing.Point(3, 3)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(211, 25)
        Me.Panel3.TabIndex = 1
        '
        'TableLayoutPanel01
        '
        Me.TableLayoutPanel01.ColumnCount = 1
        Me.TableLayoutPanel01.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel01.Controls.Add(Me.TableLayoutPanel03, 0, 1)
        Me.TableLayoutPanel01.Controls.Add(Me.TableLayoutPanel1, 0, 0)
        Me.TableLayoutPanel01.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel01.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel01.Name = "TableLayoutPanel01"
        Me.TableLayoutPanel01.RowCount = 2
        Me.TableLayoutPanel01.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel01.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 37.0!))
        Me.TableLayoutPanel01.Size = New System.Drawing.Size(886, 657)
        Me.TableLayoutPanel01.TabIndex = 0
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 2
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 220.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.TableLayoutPanel2, 1, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.SplitContainer1, 0, 0)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(3, 3)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(880, 614)
        Me.TableLayoutPanel1.TabIndex = 1
        '
        'TableLayoutPanel2
        '
        Me.TableLayoutPanel2.ColumnCount = 1
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel2.Controls.Add(Me.FpSpreadJudge, 0, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.Panel1, 0, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.Panel2, 0, 2)
        Me.TableLayoutPanel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel2.Location = New System.Drawing.Point(663, 3)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        Me.TableLayoutPanel2.RowCount = 3
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 140.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 58.0!))
        Me.TableLayoutPanel2.Size = New System.Drawing.Size(214, 608)
        Me.TableLayoutPanel2.TabIndex = 0
        '
        'FpSpreadJudge
        '
        Me.FpSpreadJudge.AccessibleDescription = "FpSpreadJudge, SheetJudge, Row 0, Column 0, 統計量"
        Me.FpSpreadJudge.AllowCellOverflow = True
        Me.FpSpreadJudge.AllowSheetMove = True
        Me.FpSpreadJudge.BorderCollapse = FarPoint.Win.Spread.BorderCollapse.Collapse
        Me.FpSpreadJudge.ButtonDrawMode = FarPoint.Win.Spread.ButtonDrawModes.CurrentCell
        Me.FpSpreadJudge.ColumnSplitBoxPolicy = FarPoint.Win.Spread.SplitBoxPolicy.Never
        Me.FpSpreadJudge.Dock = System.Windows.Forms.DockStyle.Fill
        Me.FpSpreadJudge.FocusRenderer = New FarPoint.Win.Spread.EnhancedFocusIndicatorRenderer(1)
        Me.FpSpreadJudge.Font = New System.Drawing.Font("MS UI Gothic", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.FpSpreadJudge.HorizontalScrollBar.Buttons = New FarPoint.Win.Spread.FpScrollBarButtonCollection("BackwardLineButton,ThumbTrack,ForwardLineButton")
        Me.FpSpreadJudge.HorizontalScrollBar.Name = ""
        Me.FpSpreadJudge.HorizontalScrollBar.Renderer = DefaultScrollBarRenderer1
        Me.FpSpreadJudge.HorizontalScrollBar.TabIndex = 2
        Me.FpSpreadJudge.HorizontalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.AsNeeded
        Me.FpSpreadJudge.Location = New System.Drawing.Point(3, 143)
        Me.FpSpreadJudge.Name = "FpSpreadJudge"
        Me.FpSpreadJudge.RowSplitBoxPolicy = FarPoint.Win.Spread.SplitBoxPolicy.Never
        Me.FpSpreadJudge.ScrollBarTrackPolicy = FarPoint.Win.Spread.ScrollBarTrackPolicy.Both
        Me.FpSpreadJudge.Sheets.AddRange(New FarPoint.Win.Spread.SheetView() {Me.FpSpread_Judge})
        Me.FpSpreadJudge.Size = New System.Drawing.Size(208, 404)
        Me.FpSpreadJudge.TabIndex = 4
        Me.FpSpreadJudge.TabStripPolicy = FarPoint.Win.Spread.TabStripPolicy.Never
        Me.FpSpreadJudge.VerticalScrollBar.Buttons = New FarPoint.Win.Spread.FpScrollBarButtonCollection("BackwardLineButton,ThumbTrack,ForwardLineButton")
        Me.FpSpreadJudge.VerticalScrollBar.Name = ""
        Me.FpSpreadJudge.VerticalScrollBar.Renderer = DefaultScrollBarRenderer2
        Me.FpSpreadJudge.VerticalScrollBar.TabIndex = 1
        Me.FpSpreadJudge.VerticalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.AsNeeded
        '
        'FpSpread_Judge
        '
        Me.FpSpread_Judge.Reset()
        Me.FpSpread_Judge.SheetName = "SheetJudge"
        '正規表現によるマッチなど、大きなデータモデルのシートを
        '使用する場合、RowCount 属性と ColumnCount 属性をあらかじめ
        '設定しておくとパフォーマンスが向上します。
        Me.FpSpread_Judge.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.R1C1
        Me.FpSpread_Judge.ColumnCount = 4
        Me.FpSpread_Judge.RowCount = 45
        Me.FpSpread_Judge.AutoCalculation = False
        Me.FpSpread_Judge.Cells.Get(0, 0).BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.FpSpread_Judge.Cells.Get(0, 0).CellType = GeneralCellType1
        Me.FpSpread_Judge.Cells.Get(0, 0).ColumnSpan = 4
        Me.FpSpread_Judge.Cells.Get(0, 0).Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.FpSpread_Judge.Cells.Get(0, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.FpSpread_Judge.Cells.Get(0, 0).Locked = True
        Me.FpSpread_Judge.Cells.Get(0, 0).Value = "統計量"
        Me.FpSpread_Judge.Cells.Get(0, 0).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.FpSpread_Judge.Cells.Get(0, 1).StyleName = "x-1-23"
        Me.FpSpread_Judge.Cells.Get(0, 2).StyleName = "x-1-23"
        Me.FpSpread_Judge.Cells.Get(0, 3).StyleName = "x-1-24"
        Me.FpSpread_Judge.Cells.Get(1, 0).BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.FpSpread_Judge.Cells.Get(1, 0).CellType = GeneralCellType2
        Me.FpSpread_Judge.Cells.Get(1, 0).Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.FpSpread_Judge.Cells.Get(1, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
        Me.FpSpread_Judge.Cells.Get(1, 0).Locked = True
        Me.FpSpread_Judge.Cells.Get(1, 0).RowSpan = 11
        Me.FpSpread_Judge.Cells.Get(1, 0).Value = "TRQ"
        Me.FpSpread_Judge.Cells.Get(1, 0).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.FpSpread_Judge.Cells.Get(1, 1).Value = "/X"
        Me.FpSpread_Judge.Cells.Get(1, 3).Value = "N.m"
        Me.FpSpread_Judge.Cells.Get(2, 1).Value = "/R"
        Me.FpSpread_Judge.Cells.Get(2, 3).Value = "N.m"
        Me.FpSpread_Judge.Cells.Get(3, 1).Value = "X-UCL"
        Me.FpSpread_Judge.Cells.Get(3, 3).Value = "N.m"
        Me.FpSpread_Judge.Cells.Get(4, 1).Value = "X-LCL"
        Me.FpSpread_Judge.Cells.Get(4, 3).Value = "N.m"
        Me.FpSpread_Judge.Cells.Get(5, 1).Value = "R-UCL"
        Me.FpSpread_Judge.Cells.Get(5, 3).Value = "N.m"
        Me.FpSpread_Judge.Cells.Get(6, 1).Value = "R-LCL"
        Me.FpSpread_Judge.Cells.Get(6, 3).Value = "N.m"
        Me.FpSpread_Judge.Cells.Get(7, 1).Value = "SIGMA"
        Me.FpSpread_Judge.Cells.Get(7, 3).Value = "%"
        Me.FpSpread_Judge.Cells.Get(8, 1).Value = "Cp"
        Me.FpSpread_Judge.Cells.Get(9, 1).Value = "Cpk"
        Me.FpSpread_Judge.Cells.Get(10, 1).Value = "USL"
        Me.FpSpread_Judge.Cells.Get(10, 3).Value = "N.m"
        Me.FpSpread_Judge.Cells.Get(11, 1).Value = "LSL"
        Me.FpSpread_Judge.Cells.Get(11, 3).Value = "N.m"
        Me.FpSpread_Judge.Cells.Get(12, 0).BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.FpSpread_Judge.Cells.Get(12, 0).CellType = GeneralCellType3
        Me.FpSpread_Judge.Cells.Get(12, 0).Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.FpSpread_Judge.Cells.Get(12, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
        Me.FpSpread_Judge.Cells.Get(12, 0).Locked = True
        Me.FpSpread_Judge.Cells.Get(12, 0).RowSpan = 11
        Me.FpSpread_Judge.Cells.Get(12, 0).Value = "ANG"
        Me.FpSpread_Judge.Cells.Get(12, 0).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.FpSpread_Judge.Cells.Get(12, 1).Value = "/X"
        Me.FpSpread_Judge.Cells.Get(12, 3).Value = "deg"
        Me.FpSpread_Judge.Cells.Get(13, 1).Value = "/R"
        Me.FpSpread_Judge.Cells.Get(13, 3).Value = "deg"
        Me.FpSpread_Judge.Cells.Get(14, 1).Value = "X-UCL"
        Me.FpSpread_Judge.Cells.Get(14, 3).Value = "deg"
        Me.FpSpread_Judge.Cells.Get(15, 1).Value = "X-LCL"
        Me.FpSpread_Judge.Cells.Get(15, 3).Value = "deg"
        Me.FpSpread_Judge.Cells.Get(16, 1).Value = "R-UCL"
        Me.FpSpread_Judge.Cells.Get(16, 3).Value = "deg"
        Me.FpSpread_Judge.Cells.Get(17, 1).Value = "R-LCL"
        Me.FpSpread_Judge.Cells.Get(17, 3).Value = "deg"
        Me.FpSpread_Judge.Cells.Get(18, 1).Value = "SIGMA"
        Me.FpSpread_Judge.Cells.Get(18, 3).Value = "%"
        Me.FpSpread_Judge.Cells.Get(19, 1).Value = "Cp"
        Me.FpSpread_Judge.Cells.Get(20, 1).Value = "Cpk"
        Me.FpSpread_Judge.Cells.Get(21, 1).Value = "USL"
        Me.FpSpread_Judge.Cells.Get(21, 3).Value = "deg"
        Me.FpSpread_Judge.Cells.Get(22, 1).Value = "LSL"
        Me.FpSpread_Judge.Cells.Get(22, 3).Value = "deg"
        Me.FpSpread_Judge.Cells.Get(23, 0).BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.FpSpread_Judge.Cells.Get(23, 0).CellType = GeneralCellType4
        Me.FpSpread_Judge.Cells.Get(23, 0).ColumnSpan = 4
        Me.FpSpread_Judge.Cells.Get(23, 0).Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.FpSpread_Judge.Cells.Get(23, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.FpSpread_Judge.Cells.Get(23, 0).Locked = True
        Me.FpSpread_Judge.Cells.Get(23, 0).Value = "統計設定"
        Me.FpSpread_Judge.Cells.Get(23, 0).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.FpSpread_Judge.Cells.Get(24, 0).CellType = GeneralCellType5
        Me.FpSpread_Judge.Cells.Get(24, 0).ColumnSpan = 2
        Me.FpSpread_Judge.Cells.Get(24, 0).Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.FpSpread_Judge.Cells.Get(24, 0).Locked = True
        Me.FpSpread_Judge.Cells.Get(24, 0).Value = "STAT SELECT"
        Me.FpSpread_Judge.Cells.Get(24, 0).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.FpSpread_Judge.Cells.Get(24, 2).CellType = GeneralCellType6
        Me.FpSpread_Judge.Cells.Get(24, 2).ColumnSpan = 2
        Me.FpSpread_Judge.Cells.Get(24, 2).Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.FpSpread_Judge.Cells.Get(24, 2).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.FpSpread_Judge.Cells.Get(24, 2).Locked = True
        Me.FpSpread_Judge.Cells.Get(24, 2).ParseFormatInfo = CType(CultureInfo1.NumberFormat.Clone, System.Globalization.NumberFormatInfo)
        CType(Me.FpSpread_Judge.Cells.Get(24, 2).ParseFormatInfo, System.Globalization.NumberFormatInfo).NumberDecimalDigits = 0
        Me.FpSpread_Judge.Cells.Get(24, 2).ParseFormatString = "n"
        Me.FpSpread_Judge.Cells.Get(24, 2).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.FpSpread_Judge.Cells.Get(25, 0).CellType = GeneralCellType7
        Me.FpSpread_Judge.Cells.Get(25, 0).ColumnSpan = 2
        Me.FpSpread_Judge.Cells.Get(25, 0).Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.FpSpread_Judge.Cells.Get(25, 0).Locked = True
        Me.FpSpread_Judge.Cells.Get(25, 0).Value = "TREND MON"
        Me.FpSpread_Judge.Cells.Get(25, 0).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.FpSpread_Judge.Cells.Get(25, 2).CellType = GeneralCellType8
        Me.FpSpread_Judge.Cells.Get(25, 2).ColumnSpan = 2
        Me.FpSpread_Judge.Cells.Get(25, 2).Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.FpSpread_Judge.Cells.Get(25, 2).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.FpSpread_Judge.Cells.Get(25, 2).Locked = True
        Me.FpSpread_Judge.Cells.Get(25, 2).ParseFormatInfo = CType(CultureInfo1.NumberFormat.Clone, System.Globalization.NumberFormatInfo)
        CType(Me.FpSpread_Judge.Cells.Get(25, 2).ParseFormatInfo, System.Globalization.NumberFormatInfo).NumberDecimalDigits = 0
        Me.FpSpread_Judge.Cells.Get(25, 2).ParseFormatString = "n"
        Me.FpSpread_Judge.Cells.Get(25, 2).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.FpSpread_Judge.Cells.Get(26, 0).CellType = GeneralCellType9
        Me.FpSpread_Judge.Cells.Get(26, 0).ColumnSpan = 2
        Me.FpSpread_Judge.Cells.Get(26, 0).Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.FpSpread_Judge.Cells.Get(26, 0).Locked = True
        Me.FpSpread_Judge.Cells.Get(26, 0).Value = "SUB G.SIZE"
        Me.FpSpread_Judge.Cells.Get(26, 0).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.FpSpread_Judge.Cells.Get(26, 2).CellType = GeneralCellType10
        Me.FpSpread_Judge.Cells.Get(26, 2).ColumnSpan = 2
        Me.FpSpread_Judge.Cells.Get(26, 2).Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.FpSpread_Judge.Cells.Get(26, 2).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.FpSpread_Judge.Cells.Get(26, 2).Locked = True
        Me.FpSpread_Judge.Cells.Get(26, 2).ParseFormatInfo = CType(CultureInfo1.NumberFormat.Clone, System.Globalization.NumberFormatInfo)
        CType(Me.FpSpread_Judge.Cells.Get(26, 2).ParseFormatInfo, System.Globalization.NumberFormatInfo).NumberDecimalDigits = 0
        Me.FpSpread_Judge.Cells.Get(26, 2).ParseFormatString = "n"
        Me.FpSpread_Judge.Cells.Get(26, 2).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.FpSpread_Judge.Cells.Get(27, 0).CellType = GeneralCellType11
        Me.FpSpread_Judge.Cells.Get(27, 0).ColumnSpan = 2
        Me.FpSpread_Judge.Cells.Get(27, 0).Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.FpSpread_Judge.Cells.Get(27, 0).Locked = True
        Me.FpSpread_Judge.Cells.Get(27, 0).Value = "SAMPLE SIZE"
        Me.FpSpread_Judge.Cells.Get(27, 0).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.FpSpread_Judge.Cells.Get(27, 2).CellType = GeneralCellType12
        Me.FpSpread_Judge.Cells.Get(27, 2).ColumnSpan = 2
        Me.FpSpread_Judge.Cells.Get(27, 2).Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.FpSpread_Judge.Cells.Get(27, 2).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.FpSpread_Judge.Cells.Get(27, 2).Locked = True
        Me.FpSpread_Judge.Cells.Get(27, 2).ParseFormatInfo = CType(CultureInfo1.NumberFormat.Clone, System.Globalization.NumberFormatInfo)
        CType(Me.FpSpread_Judge.Cells.Get(27, 2).ParseFormatInfo, System.Globalization.NumberFormatInfo).NumberDecimalDigits = 0
        Me.FpSpread_Judge.Cells.Get(27, 2).ParseFormatString = "n"
        Me.FpSpread_Judge.Cells.Get(27, 2).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.FpSpread_Judge.Cells.Get(28, 0).BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.FpSpread_Judge.Cells.Get(28, 0).CellType = GeneralCellType13
        Me.FpSpread_Judge.Cells.Get(28, 0).ColumnSpan = 4
        Me.FpSpread_Judge.Cells.Get(28, 0).Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.FpSpread_Judge.Cells.Get(28, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.FpSpread_Judge.Cells.Get(28, 0).Locked = True
        Me.FpSpread_Judge.Cells.Get(28, 0).Value = "判定結果"
        Me.FpSpread_Judge.Cells.Get(28, 0).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.FpSpread_Judge.Cells.Get(29, 0).BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.FpSpread_Judge.Cells.Get(29, 0).CellType = GeneralCellType14
        Me.FpSpread_Judge.Cells.Get(29, 0).Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.FpSpread_Judge.Cells.Get(29, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
        Me.FpSpread_Judge.Cells.Get(29, 0).Locked = True
        Me.FpSpread_Judge.Cells.Get(29, 0).RowSpan = 8
        Me.FpSpread_Judge.Cells.Get(29, 0).Value = "TRQ"
        Me.FpSpread_Judge.Cells.Get(29, 0).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.FpSpread_Judge.Cells.Get(29, 1).Value = "/X"
        Me.FpSpread_Judge.Cells.Get(29, 2).CellType = GeneralCellType15
        Me.FpSpread_Judge.Cells.Get(29, 2).ColumnSpan = 2
        Me.FpSpread_Judge.Cells.Get(29, 2).Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.FpSpread_Judge.Cells.Get(29, 2).ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.FpSpread_Judge.Cells.Get(29, 2).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.FpSpread_Judge.Cells.Get(29, 2).Locked = True
        Me.FpSpread_Judge.Cells.Get(29, 2).ParseFormatInfo = CType(CultureInfo1.NumberFormat.Clone, System.Globalization.NumberFormatInfo)
        CType(Me.FpSpread_Judge.Cells.Get(29, 2).ParseFormatInfo, System.Globalization.NumberFormatInfo).NumberDecimalDigits = 0
        Me.FpSpread_Judge.Cells.Get(29, 2).ParseFormatString = "n"
        Me.FpSpread_Judge.Cells.Get(29, 2).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.FpSpread_Judge.Cells.Get(30, 1).Value = "R"
        Me.FpSpread_Judge.Cells.Get(30, 2).CellType = GeneralCellType16
        Me.FpSpread_Judge.Cells.Get(30, 2).ColumnSpan = 2
        Me.FpSpread_Judge.Cells.Get(30, 2).Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.FpSpread_Judge.Cells.Get(30, 2).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.FpSpread_Judge.Cells.Get(30, 2).Locked = True
        Me.FpSpread_Judge.Cells.Get(30, 2).ParseFormatInfo = CType(CultureInfo1.NumberFormat.Clone, System.Globalization.NumberFormatInfo)
        CType(Me.FpSpread_Judge.Cells.Get(30, 2).ParseFormatInfo, System.Globalization.NumberFormatInfo).NumberDecimalDigits = 0
        Me.FpSpread_Judge.Cells.Get(30, 2).ParseFormatString = "n"
        Me.FpSpread_Judge.Cells.Get(30, 2).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.FpSpread_Judge.Cells.Get(31, 1).Value = "Cp"
        Me.FpSpread_Judge.Cells.Get(31, 2).CellType = GeneralCellType17
        Me.FpSpread_Judge.Cells.Get(31, 2).ColumnSpan = 2
        Me.FpSpread_Judge.Cells.Get(31, 2).Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.FpSpread_Judge.Cells.Get(31, 2).ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.FpSpread_Judge.Cells.Get(31, 2).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.FpSpread_Judge.Cells.Get(31, 2).Locked = True
        Me.FpSpread_Judge.Cells.Get(31, 2).ParseFormatInfo = CType(CultureInfo1.NumberFormat.Clone, System.Globalization.NumberFormatInfo)
        CType(Me.FpSpread_Judge.Cells.Get(31, 2).ParseFormatInfo, System.Globalization.NumberFormatInfo).NumberDecimalDigits = 0
        Me.FpSpread_Judge.Cells.Get(31, 2).ParseFormatString = "n"
        Me.FpSpread_Judge.Cells.Get(31, 2).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.FpSpread_Judge.Cells.Get(32, 1).Value = "Cpk"
        Me.FpSpread_Judge.Cells.Get(32, 2).CellType = GeneralCellType18
        Me.FpSpread_Judge.Cells.Get(32, 2).ColumnSpan = 2
        Me.FpSpread_Judge.Cells.Get(32, 2).Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.FpSpread_Judge.Cells.Get(32, 2).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.FpSpread_Judge.Cells.Get(32, 2).Locked = True
        Me.FpSpread_Judge.Cells.Get(32, 2).ParseFormatInfo = CType(CultureInfo1.NumberFormat.Clone, System.Globalization.NumberFormatInfo)
        CType(Me.FpSpread_Judge.Cells.Get(32, 2).ParseFormatInfo, System.Globalization.NumberFormatInfo).NumberDecimalDigits = 0
        Me.FpSpread_Judge.Cells.Get(32, 2).ParseFormatString = "n"
        Me.FpSpread_Judge.Cells.Get(32, 2).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.FpSpread_Judge.Cells.Get(33, 1).Value = "TR /X"
        Me.FpSpread_Judge.Cells.Get(33, 2).CellType = GeneralCellType19
        Me.FpSpread_Judge.Cells.Get(33, 2).ColumnSpan = 2
        Me.FpSpread_Judge.Cells.Get(33, 2).Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.FpSpread_Judge.Cells.Get(33, 2).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.FpSpread_Judge.Cells.Get(33, 2).Locked = True
        Me.FpSpread_Judge.Cells.Get(33, 2).ParseFormatInfo = CType(CultureInfo1.NumberFormat.Clone, System.Globalization.NumberFormatInfo)
        CType(Me.FpSpread_Judge.Cells.Get(33, 2).ParseFormatInfo, System.Globalization.NumberFormatInfo).NumberDecimalDigits = 0
        Me.FpSpread_Judge.Cells.Get(33, 2).ParseFormatString = "n"
        Me.FpSpread_Judge.Cells.Get(33, 2).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.FpSpread_Judge.Cells.Get(34, 1).Value = "TR R"
        Me.FpSpread_Judge.Cells.Get(34, 2).CellType = GeneralCellType20
        Me.FpSpread_Judge.Cells.Get(34, 2).ColumnSpan = 2
        Me.FpSpread_Judge.Cells.Get(34, 2).Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.FpSpread_Judge.Cells.Get(34, 2).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.FpSpread_Judge.Cells.Get(34, 2).Locked = True
        Me.FpSpread_Judge.Cells.Get(34, 2).ParseFormatInfo = CType(CultureInfo1.NumberFormat.Clone, System.Globalization.NumberFormatInfo)
        CType(Me.FpSpread_Judge.Cells.Get(34, 2).ParseFormatInfo, System.Globalization.NumberFormatInfo).NumberDecimalDigits = 0
        Me.FpSpread_Judge.Cells.Get(34, 2).ParseFormatString = "n"
        Me.FpSpread_Judge.Cells.Get(34, 2).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.FpSpread_Judge.Cells.Get(35, 1).Value = "TR //X"
        Me.FpSpread_Judge.Cells.Get(35, 2).CellType = GeneralCellType21
        Me.FpSpread_Judge.Cells.Get(35, 2).ColumnSpan = 2
        Me.FpSpread_Judge.Cells.Get(35, 2).Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.FpSpread_Judge.Cells.Get(35, 2).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.FpSpread_Judge.Cells.Get(35, 2).Locked = True
        Me.FpSpread_Judge.Cells.Get(35, 2).ParseFormatInfo = CType(CultureInfo1.NumberFormat.Clone, System.Globalization.NumberFormatInfo)
        CType(Me.FpSpread_Judge.Cells.Get(35, 2).ParseFormatInfo, System.Globalization.NumberFormatInfo).NumberDecimalDigits = 0
        Me.FpSpread_Judge.Cells.Get(35, 2).ParseFormatString = "n"
        Me.FpSpread_Judge.Cells.Get(35, 2).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.FpSpread_Judge.Cells.Get(36, 1).Value = "TR /R"
        Me.FpSpread_Judge.Cells.Get(36, 2).CellType = GeneralCellType22
        Me.FpSpread_Judge.Cells.Get(36, 2).ColumnSpan = 2
        Me.FpSpread_Judge.Cells.Get(36, 2).Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.FpSpread_Judge.Cells.Get(36, 2).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.FpSpread_Judge.Cells.Get(36, 2).Locked = True
        Me.FpSpread_Judge.Cells.Get(36, 2).ParseFormatInfo = CType(CultureInfo1.NumberFormat.Clone, System.Globalization.NumberFormatInfo)
        CType(Me.FpSpread_Judge.Cells.Get(36, 2).ParseFormatInfo, System.Globalization.NumberFormatInfo).NumberDecimalDigits = 0
        Me.FpSpread_Judge.Cells.Get(36, 2).ParseFormatString = "n"
        Me.FpSpread_Judge.Cells.Get(36, 2).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.FpSpread_Judge.Cells.Get(37, 0).BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.FpSpread_Judge.Cells.Get(37, 0).CellType = GeneralCellType23
        Me.FpSpread_Judge.Cells.Get(37, 0).Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.FpSpread_Judge.Cells.Get(37, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
        Me.FpSpread_Judge.Cells.Get(37, 0).Locked = True
        Me.FpSpread_Judge.Cells.Get(37, 0).RowSpan = 8
        Me.FpSpread_Judge.Cells.Get(37, 0).Value = "ANG"
        Me.FpSpread_Judge.Cells.Get(37, 0).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.FpSpread_Judge.Cells.Get(37, 1).Value = "/X"
        Me.FpSpread_Judge.Cells.Get(37, 2).CellType = GeneralCellType24
        Me.FpSpread_Judge.Cells.Get(37, 2).ColumnSpan = 2
        Me.FpSpread_Judge.Cells.Get(37, 2).Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.FpSpread_Judge.Cells.Get(37, 2).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.FpSpread_Judge.Cells.Get(37, 2).Locked = True
        Me.FpSpread_Judge.Cells.Get(37, 2).ParseFormatInfo = CType(CultureInfo1.NumberFormat.Clone, System.Globalization.NumberFormatInfo)
        CType(Me.FpSpread_Judge.Cells.Get(37, 2).ParseFormatInfo, System.Globalization.NumberFormatInfo).NumberDecimalDigits = 0
        Me.FpSpread_Judge.Cells.Get(37, 2).ParseFormatString = "n"
        Me.FpSpread_Judge.Cells.Get(37, 2).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.FpSpread_Judge.Cells.Get(38, 1).Value = "R"
        Me.FpSpread_Judge.Cells.Get(38, 2).CellType = GeneralCellType25
        Me.FpSpread_Judge.Cells.Get(38, 2).ColumnSpan = 2
        Me.FpSpread_Judge.Cells.Get(38, 2).Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.FpSpread_Judge.Cells.Get(38, 2).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.FpSpread_Judge.Cells.Get(38, 2).Locked = True
        Me.FpSpread_Judge.Cells.Get(38, 2).ParseFormatInfo = CType(CultureInfo1.NumberFormat.Clone, System.Globalization.NumberFormatInfo)
        CType(Me.FpSpread_Judge.Cells.Get(38, 2).ParseFormatInfo, System.Globalization.NumberFormatInfo).NumberDecimalDigits = 0
        Me.FpSpread_Judge.Cells.Get(38, 2).ParseFormatString = "n"
        Me.FpSpread_Judge.Cells.Get(38, 2).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.FpSpread_Judge.Cells.Get(39, 1).Value = "Cp"
        Me.FpSpread_Judge.Cells.Get(39, 2).CellType = GeneralCellType26
        Me.FpSpread_Judge.Cells.Get(39, 2).ColumnSpan = 2
        Me.FpSpread_Judge.Cells.Get(39, 2).Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.FpSpread_Judge.Cells.Get(39, 2).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.FpSpread_Judge.Cells.Get(39, 2).Locked = True
        Me.FpSpread_Judge.Cells.Get(39, 2).ParseFormatInfo = CType(CultureInfo1.NumberFormat.Clone, System.Globalization.NumberFormatInfo)
        CType(Me.FpSpread_Judge.Cells.Get(39, 2).ParseFormatInfo, System.Globalization.NumberFormatInfo).NumberDecimalDigits = 0
        Me.FpSpread_Judge.Cells.Get(39, 2).ParseFormatString = "n"
        Me.FpSpread_Judge.Cells.Get(39, 2).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.FpSpread_Judge.Cells.Get(40, 1).Value = "Cpk"
        Me.FpSpread_Judge.Cells.Get(40, 2).CellType = GeneralCellType27
        Me.FpSpread_Judge.Cells.Get(40, 2).ColumnSpan = 2
        Me.FpSpread_Judge.Cells.Get(40, 2).Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.FpSpread_Judge.Cells.Get(40, 2).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.FpSpread_Judge.Cells.Get(40, 2).Locked = True
        Me.FpSpread_Judge.Cells.Get(40, 2).ParseFormatInfo = CType(CultureInfo1.NumberFormat.Clone, System.Globalization.NumberFormatInfo)
        CType(Me.FpSpread_Judge.Cells.Get(40, 2).ParseFormatInfo, System.Globalization.NumberFormatInfo).NumberDecimalDigits = 0
        Me.FpSpread_Judge.Cells.Get(40, 2).ParseFormatString = "n"
        Me.FpSpread_Judge.Cells.Get(40, 2).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.FpSpread_Judge.Cells.Get(41, 1).Value = "TR /X"
        Me.FpSpread_Judge.Cells.Get(41, 2).CellType = GeneralCellType28
        Me.FpSpread_Judge.Cells.Get(41, 2).ColumnSpan = 2
        Me.FpSpread_Judge.Cells.Get(41, 2).Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.FpSpread_Judge.Cells.Get(41, 2).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.FpSpread_Judge.Cells.Get(41, 2).Locked = True
        Me.FpSpread_Judge.Cells.Get(41, 2).ParseFormatInfo = CType(CultureInfo1.NumberFormat.Clone, System.Globalization.NumberFormatInfo)
        CType(Me.FpSpread_Judge.Cells.Get(41, 2).ParseFormatInfo, System.Globalization.NumberFormatInfo).NumberDecimalDigits = 0
        Me.FpSpread_Judge.Cells.Get(41, 2).ParseFormatString = "n"
        Me.FpSpread_Judge.Cells.Get(41, 2).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.FpSpread_Judge.Cells.Get(42, 1).Value = "TR R"
        Me.FpSpread_Judge.Cells.Get(42, 2).CellType = GeneralCellType29
        Me.FpSpread_Judge.Cells.Get(42, 2).ColumnSpan = 2
        Me.FpSpread_Judge.Cells.Get(42, 2).Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.FpSpread_Judge.Cells.Get(42, 2).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.FpSpread_Judge.Cells.Get(42, 2).Locked = True
        Me.FpSpread_Judge.Cells.Get(42, 2).ParseFormatInfo = CType(CultureInfo1.NumberFormat.Clone, System.Globalization.NumberFormatInfo)
        CType(Me.FpSpread_Judge.Cells.Get(42, 2).ParseFormatInfo, System.Globalization.NumberFormatInfo).NumberDecimalDigits = 0
        Me.FpSpread_Judge.Cells.Get(42, 2).ParseFormatString = "n"
        Me.FpSpread_Judge.Cells.Get(42, 2).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.FpSpread_Judge.Cells.Get(43, 1).Value = "TR //X"
        Me.FpSpread_Judge.Cells.Get(43, 2).CellType = GeneralCellType30
        Me.FpSpread_Judge.Cells.Get(43, 2).ColumnSpan = 2
        Me.FpSpread_Judge.Cells.Get(43, 2).Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.FpSpread_Judge.Cells.Get(43, 2).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.FpSpread_Judge.Cells.Get(43, 2).Locked = True
        Me.FpSpread_Judge.Cells.Get(43, 2).ParseFormatInfo = CType(CultureInfo1.NumberFormat.Clone, System.Globalization.NumberFormatInfo)
        CType(Me.FpSpread_Judge.Cells.Get(43, 2).ParseFormatInfo, System.Globalization.NumberFormatInfo).NumberDecimalDigits = 0
        Me.FpSpread_Judge.Cells.Get(43, 2).ParseFormatString = "n"
        Me.FpSpread_Judge.Cells.Get(43, 2).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.FpSpread_Judge.Cells.Get(44, 1).Value = "TR /R"
        Me.FpSpread_Judge.Cells.Get(44, 2).CellType = GeneralCellType31
        Me.FpSpread_Judge.Cells.Get(44, 2).ColumnSpan = 2
        Me.FpSpread_Judge.Cells.Get(44, 2).Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.FpSpread_Judge.Cells.Get(44, 2).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.FpSpread_Judge.Cells.Get(44, 2).Locked = True
        Me.FpSpread_Judge.Cells.Get(44, 2).ParseFormatInfo = CType(CultureInfo1.NumberFormat.Clone, System.Globalization.NumberFormatInfo)
        CType(Me.FpSpread_Judge.Cells.Get(44, 2).ParseFormatInfo, System.Globalization.NumberFormatInfo).NumberDecimalDigits = 0
        Me.FpSpread_Judge.Cells.Get(44, 2).ParseFormatString = "n"
        Me.FpSpread_Judge.Cells.Get(44, 2).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.FpSpread_Judge.ColumnFooter.Columns.Default.Width = 81.0!
        Me.FpSpread_Judge.ColumnHeader.Visible = False
        Me.FpSpread_Judge.Columns.Default.Width = 81.0!
        Me.FpSpread_Judge.Columns.Get(0).Width = 33.0!
        Me.FpSpread_Judge.Columns.Get(1).BackColor = System.Drawing.Color.Cyan
        Me.FpSpread_Judge.Columns.Get(1).Width = 59.0!
        Me.FpSpread_Judge.Columns.Get(2).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.FpSpread_Judge.Columns.Get(2).Width = 56.0!
        Me.FpSpread_Judge.Columns.Get(3).BackColor = System.Drawing.Color.Silver
        Me.FpSpread_Judge.Columns.Get(3).Width = 31.0!
        Me.FpSpread_Judge.DefaultStyle.Border = LineBorder1
        Me.FpSpread_Judge.DefaultStyle.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.FpSpread_Judge.DefaultStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.FpSpread_Judge.DefaultStyle.Parent = "DataAreaDefault"
        Me.FpSpread_Judge.DefaultStyle.VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.FpSpread_Judge.GrayAreaBackColor = System.Drawing.Color.DarkGray
        Me.FpSpread_Judge.OperationMode = FarPoint.Win.Spread.OperationMode.ReadOnly
        Me.FpSpread_Judge.RowHeader.Columns.Default.Resizable = False
        Me.FpSpread_Judge.RowHeader.Visible = False
        Me.FpSpread_Judge.Rows.Default.Height = 18.0!
        Me.FpSpread_Judge.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.A1
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.GroupBoxDataSelect)
        Me.Panel1.Controls.Add(Me.ComboBoxCH)
        Me.Panel1.Controls.Add(Me.ComboBoxID)
        Me.Panel1.Controls.Add(Me.lblCH)
        Me.Panel1.Controls.Add(Me.lblID)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(3, 3)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(208, 134)
        Me.Panel1.TabIndex = 0
        '
        'GroupBoxDataSelect
        '
        Me.GroupBoxDataSelect.Controls.Add(Me.RadioButtonTRQANG)
        Me.GroupBoxDataSelect.Controls.Add(Me.RadioButtonANG)
        Me.GroupBoxDataSelect.Controls.Add(Me.RadioButtonTRQ)
        Me.GroupBoxDataSelect.ForeColor = System.Drawing.Color.Black
        Me.GroupBoxDataSelect.Location = New System.Drawing.Point(11, 60)
        Me.GroupBoxDataSelect.Name = "GroupBoxDataSelect"
        Me.GroupBoxDataSelect.Size = New System.Drawing.Size(166, 64)
        Me.GroupBoxDataSelect.TabIndex = 14
        Me.GroupBoxDataSelect.TabStop = False
        Me.GroupBoxDataSelect.Text = "ﾃﾞｰﾀ選択"
        '
        'RadioButtonTRQANG
        '
        Me.RadioButtonTRQANG.AutoSize = True
        Me.RadioButtonTRQANG.Location = New System.Drawing.Point(18, 40)
        Me.RadioButtonTRQANG.Name = "RadioButtonTRQANG"
        Me.RadioButtonTRQANG.Size = New System.Drawing.Size(77, 16)
        Me.RadioButtonTRQANG.TabIndex = 2
        Me.RadioButtonTRQANG.Text = "TRQ&&ANG"
        Me.RadioButtonTRQANG.UseVisualStyleBackColor = True
        '
        'RadioButtonANG
        '
        Me.RadioButtonANG.AutoSize = True
        Me.RadioButtonANG.Location = New System.Drawing.Point(104, 18)
        Me.RadioButtonANG.Name = "RadioButtonANG"
        Me.RadioButtonANG.Size = New System.Drawing.Size(47, 16)
        Me.RadioButtonANG.TabIndex = 1
        Me.RadioButtonANG.Text = "ANG"
        Me.RadioButtonANG.UseVisualStyleBackColor = True
        '
        'RadioButtonTRQ
        '
        Me.RadioButtonTRQ.AutoSize = True
        Me.RadioButtonTRQ.Location = New System.Drawing.Point(18, 18)
        Me.RadioButtonTRQ.Name = "RadioButtonTRQ"
        Me.RadioButtonTRQ.Size = New System.Drawing.Size(46, 16)
        Me.RadioButtonTRQ.TabIndex = 0
        Me.RadioButtonTRQ.Text = "TRQ"
        Me.RadioButtonTRQ.UseVisualStyleBackColor = True
        '
        'ComboBoxCH
        '
        Me.ComboBoxCH.FormattingEnabled = True
        Me.ComboBoxCH.Location = New System.Drawing.Point(87, 34)
        Me.ComboBoxCH.Name = "ComboBoxCH"
        Me.ComboBoxCH.Size = New System.Drawing.Size(90, 20)
        Me.ComboBoxCH.TabIndex = 13
        '
        'ComboBoxID
        '
        Me.ComboBoxID.FormattingEnabled = True
        Me.ComboBoxID.Location = New System.Drawing.Point(87, 8)
        Me.ComboBoxID.Name = "ComboBoxID"
        Me.ComboBoxID.Size = New System.Drawing.Size(90, 20)
        Me.ComboBoxID.TabIndex = 11
        '
        'lblCH
        '
        Me.lblCH.AutoSize = True
        Me.lblCH.Location = New System.Drawing.Point(9, 37)
        Me.lblCH.Name = "lblCH"
        Me.lblCH.Size = New System.Drawing.Size(65, 12)
        Me.lblCH.TabIndex = 12
        Me.lblCH.Text = "ﾁｬﾝﾈﾙ番号"
        '
        'lblID
        '
        Me.lblID.AutoSize = True
        Me.lblID.Location = New System.Drawing.Point(9, 11)
        Me.lblID.Name = "lblID"
        Me.lblID.Size = New System.Drawing.Size(41, 12)
        Me.lblID.TabIndex = 10
        Me.lblID.Text = "軸番号"
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.Label1)
        Me.Panel2.Controls.Add(Me.ButtonFF)
        Me.Panel2.Controls.Add(Me.ButtonF)
        Me.Panel2.Controls.Add(Me.ButtonB)
        Me.Panel2.Controls.Add(Me.ButtonBB)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel2.Location = New System.Drawing.Point(3, 553)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(208, 52)
        Me.Panel2.TabIndex = 1
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(74, 5)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(42, 12)
        Me.Label1.TabIndex = 13
        Me.Label1.Text = "ｽｸﾛｰﾙ"
        '
        'ButtonFF
        '
        Me.ButtonFF.Location = New System.Drawing.Point(131, 21)
        Me.ButtonFF.Name = "ButtonFF"
        Me.ButtonFF.Size = New System.Drawing.Size(35, 23)
        Me.ButtonFF.TabIndex = 12
        Me.ButtonFF.Text = ">>"
        Me.ButtonFF.UseVisualStyleBackColor = True
        '
        'ButtonF
        '
        Me.ButtonF.Location = New System.Drawing.Point(94, 21)
        Me.ButtonF.Name = "ButtonF"
        Me.ButtonF.Size = New System.Drawing.Size(35, 23)
        Me.ButtonF.TabIndex = 11
        Me.ButtonF.Text = ">"
        Me.ButtonF.UseVisualStyleBackColor = True
        '
        'ButtonB
        '
        Me.ButtonB.Location = New System.Drawing.Point(57, 21)
        Me.ButtonB.Name = "ButtonB"
        Me.ButtonB.Size = New System.Drawing.Size(35, 23)
        Me.ButtonB.TabIndex = 10
        Me.ButtonB.Text = "<"
        Me.ButtonB.UseVisualStyleBackColor = True
        '
        'ButtonBB
        '
        Me.ButtonBB.Location = New System.Drawing.Point(20, 21)
        Me.ButtonBB.Name = "ButtonBB"
        Me.ButtonBB.Size = New System.Drawing.Size(35, 23)
        Me.ButtonBB.TabIndex = 9
        Me.ButtonBB.Text = "<<"
        Me.ButtonBB.UseVisualStyleBackColor = True
        '
        'SplitContainer1
        '
        Me.SplitContainer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer1.Location = New System.Drawing.Point(3, 3)
        Me.SplitContainer1.Name = "SplitContainer1"
        Me.SplitContainer1.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'SplitContainer1.Panel1
        '
        Me.SplitContainer1.Panel1.Controls.Add(Me.SplitContainer2)
        '
        'SplitContainer1.Panel2
        '
        Me.SplitContainer1.Panel2.Controls.Add(Me.FpSpreadResult)
        Me.SplitContainer1.Size = New System.Drawing.Size(654, 608)
        Me.SplitContainer1.SplitterDistance = 454
        Me.SplitContainer1.TabIndex = 1
        '
        'SplitContainer2
        '
        Me.SplitContainer2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer2.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer2.Name = "SplitContainer2"
        Me.SplitContainer2.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'SplitContainer2.Panel1
        '
        Me.SplitContainer2.Panel1.Controls.Add(Me.C1Chart1)
        '
        'SplitContainer2.Panel2
        '
        Me.SplitContainer2.Panel2.Controls.Add(Me.C1Chart2)
        Me.SplitContainer2.Size = New System.Drawing.Size(654, 454)
        Me.SplitContainer2.SplitterDistance = 221
        Me.SplitContainer2.TabIndex = 0
        '
        'C1Chart1
        '
        Me.C1Chart1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.C1Chart1.Location = New System.Drawing.Point(0, 0)
        Me.C1Chart1.Name = "C1Chart1"
        Me.C1Chart1.PropBag = resources.GetString("C1Chart1.PropBag")
        Me.C1Chart1.Size = New System.Drawing.Size(654, 221)
        Me.C1Chart1.TabIndex = 4
        '
        'C1Chart2
        '
        Me.C1Chart2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.C1Chart2.Location = New System.Drawing.Point(0, 0)
        Me.C1Chart2.Name = "C1Chart2"
        Me.C1Chart2.PropBag = resources.GetString("C1Chart2.PropBag")
        Me.C1Chart2.Size = New System.Drawing.Size(654, 229)
        Me.C1Chart2.TabIndex = 5
        '
        'FpSpreadResult
        '
        Me.FpSpreadResult.AccessibleDescription = "FpSpreadResult, Sheet1, Row 0, Column 0, "
        Me.FpSpreadResult.BorderCollapse = FarPoint.Win.Spread.BorderCollapse.Collapse
        Me.FpSpreadResult.ColumnSplitBoxPolicy = FarPoint.Win.Spread.SplitBoxPolicy.Never
        Me.FpSpreadResult.Dock = System.Windows.Forms.DockStyle.Fill
        Me.FpSpreadResult.FocusRenderer = New FarPoint.Win.Spread.EnhancedFocusIndicatorRenderer(1)
        Me.FpSpreadResult.HorizontalScrollBar.Buttons = New FarPoint.Win.Spread.FpScrollBarButtonCollection("BackwardLineButton,ThumbTrack,ForwardLineButton")
        Me.FpSpreadResult.HorizontalScrollBar.Name = ""
        Me.FpSpreadResult.HorizontalScrollBar.Renderer = DefaultScrollBarRenderer3
        Me.FpSpreadResult.HorizontalScrollBar.TabIndex = 2
        Me.FpSpreadResult.HorizontalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.AsNeeded
        Me.FpSpreadResult.Location = New System.Drawing.Point(0, 0)
        Me.FpSpreadResult.Name = "FpSpreadResult"
        Me.FpSpreadResult.RowSplitBoxPolicy = FarPoint.Win.Spread.SplitBoxPolicy.Never
        Me.FpSpreadResult.ScrollBarTrackPolicy = FarPoint.Win.Spread.ScrollBarTrackPolicy.Both
        Me.FpSpreadResult.Sheets.AddRange(New FarPoint.Win.Spread.SheetView() {Me.FpSpread_Result})
        Me.FpSpreadResult.Size = New System.Drawing.Size(654, 150)
        Me.FpSpreadResult.TabIndex = 5
        Me.FpSpreadResult.VerticalScrollBar.Buttons = New FarPoint.Win.Spread.FpScrollBarButtonCollection("BackwardLineButton,ThumbTrack,ForwardLineButton")
        Me.FpSpreadResult.VerticalScrollBar.Name = ""
        Me.FpSpreadResult.VerticalScrollBar.Renderer = DefaultScrollBarRenderer4
        Me.FpSpreadResult.VerticalScrollBar.TabIndex = 1
        Me.FpSpreadResult.VerticalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.AsNeeded
        '
        'FpSpread_Result
        '
        Me.FpSpread_Result.Reset()
        Me.FpSpread_Result.SheetName = "Sheet1"
        '正規表現によるマッチなど、大きなデータモデルのシートを
        '使用する場合、RowCount 属性と ColumnCount 属性をあらかじめ
        '設定しておくとパフォーマンスが向上します。
        Me.FpSpread_Result.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.R1C1
        Me.FpSpread_Result.ColumnCount = 12
        Me.FpSpread_Result.RowCount = 6
        Me.FpSpread_Result.RowHeader.ColumnCount = 2
        Me.FpSpread_Result.ColumnFooter.Columns.Default.Resizable = False
        Me.FpSpread_Result.ColumnFooter.Columns.Default.Width = 55.0!
        Me.FpSpread_Result.ColumnHeader.AutoText = FarPoint.Win.Spread.HeaderAutoText.Numbers
        Me.FpSpread_Result.ColumnHeader.Columns.Default.Resizable = False
        Me.FpSpread_Result.ColumnHeader.DefaultStyle.BackColor = System.Drawing.Color.Cyan
        Me.FpSpread_Result.ColumnHeader.DefaultStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.FpSpread_Result.ColumnHeader.DefaultStyle.Parent = "ColumnHeaderEnhanced"
        Me.FpSpread_Result.Columns.Default.Resizable = False
        Me.FpSpread_Result.Columns.Default.Width = 55.0!
        Me.FpSpread_Result.DefaultStyle.Border = LineBorder2
        Me.FpSpread_Result.DefaultStyle.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.FpSpread_Result.DefaultStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.FpSpread_Result.DefaultStyle.Parent = "DataAreaDefault"
        Me.FpSpread_Result.DefaultStyle.VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.FpSpread_Result.GrayAreaBackColor = System.Drawing.Color.DarkGray
        Me.FpSpread_Result.OperationMode = FarPoint.Win.Spread.OperationMode.ReadOnly
        Me.FpSpread_Result.RowHeader.AutoText = FarPoint.Win.Spread.HeaderAutoText.Blank
        Me.FpSpread_Result.RowHeader.Cells.Get(0, 0).RowSpan = 2
        Me.FpSpread_Result.RowHeader.Cells.Get(0, 1).Value = "Date"
        Me.FpSpread_Result.RowHeader.Cells.Get(1, 1).Value = "Hour"
        Me.FpSpread_Result.RowHeader.Cells.Get(2, 0).RowSpan = 2
        Me.FpSpread_Result.RowHeader.Cells.Get(2, 0).Value = "/X"
        Me.FpSpread_Result.RowHeader.Cells.Get(2, 1).Value = "TRQ"
        Me.FpSpread_Result.RowHeader.Cells.Get(3, 1).Value = "ANG"
        Me.FpSpread_Result.RowHeader.Cells.Get(4, 0).RowSpan = 2
        Me.FpSpread_Result.RowHeader.Cells.Get(4, 0).Value = "R"
        Me.FpSpread_Result.RowHeader.Cells.Get(4, 1).Value = "TRQ"
        Me.FpSpread_Result.RowHeader.Cells.Get(5, 1).Value = "ANG"
        Me.FpSpread_Result.RowHeader.Columns.Default.Resizable = False
        Me.FpSpread_Result.RowHeader.DefaultStyle.BackColor = System.Drawing.Color.Silver
        Me.FpSpread_Result.RowHeader.DefaultStyle.Border = BevelBorder1
        Me.FpSpread_Result.RowHeader.DefaultStyle.HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.FpSpread_Result.RowHeader.DefaultStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.FpSpread_Result.RowHeader.DefaultStyle.Parent = "RowHeaderEnhanced"
        Me.FpSpread_Result.RowHeader.DefaultStyle.VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.FpSpread_Result.RowHeader.Rows.Default.Resizable = False
        Me.FpSpread_Result.Rows.Default.Height = 18.0!
        Me.FpSpread_Result.Rows.Default.Resizable = False
        Me.FpSpread_Result.SheetCornerStyle.BackColor = System.Drawing.Color.Silver
        Me.FpSpread_Result.SheetCornerStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.FpSpread_Result.SheetCornerStyle.Parent = "CornerEnhanced"
        Me.FpSpread_Result.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.A1
        '
        'frmStatisticsResultView
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(886, 657)
        Me.Controls.Add(Me.TableLayoutPanel01)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximumSize = New System.Drawing.Size(902, 699)
        Me.MinimumSize = New System.Drawing.Size(486, 413)
        Me.Name = "frmStatisticsResultView"
        Me.Text = "統計履歴"
        Me.TableLayoutPanel03.ResumeLayout(False)
        Me.TableLayoutPanel06.ResumeLayout(False)
        Me.Panel4.ResumeLayout(False)
        Me.TableLayoutPanel07.ResumeLayout(False)
        Me.TableLayoutPanel01.ResumeLayout(False)
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel2.ResumeLayout(False)
        CType(Me.FpSpreadJudge, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.FpSpread_Judge, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.GroupBoxDataSelect.ResumeLayout(False)
        Me.GroupBoxDataSelect.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer1.ResumeLayout(False)
        Me.SplitContainer2.Panel1.ResumeLayout(False)
        Me.SplitContainer2.Panel2.ResumeLayout(False)
        CType(Me.SplitContainer2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer2.ResumeLayout(False)
        CType(Me.C1Chart1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.C1Chart2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.FpSpreadResult, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.FpSpread_Result, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
End Class
