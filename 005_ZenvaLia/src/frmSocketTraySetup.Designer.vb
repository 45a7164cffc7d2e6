Partial Class frmSocketTraySetup
    Inherits System.Windows.Forms.Form

    'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーを使用して変更できます。  
    'コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim NamedStyle2 As FarPoint.Win.Spread.NamedStyle = New FarPoint.Win.Spread.NamedStyle("ComboSocketNo")
        Dim ComboBoxCellType4 As FarPoint.Win.Spread.CellType.ComboBoxCellType = New FarPoint.Win.Spread.CellType.ComboBoxCellType()
        Dim NamedStyle3 As FarPoint.Win.Spread.NamedStyle = New FarPoint.Win.Spread.NamedStyle("ComboSocketName")
        Dim ComboBoxCellType5 As FarPoint.Win.Spread.CellType.ComboBoxCellType = New FarPoint.Win.Spread.CellType.ComboBoxCellType()
        Dim NamedStyle4 As FarPoint.Win.Spread.NamedStyle = New FarPoint.Win.Spread.NamedStyle("ComboChannelNo")
        Dim ComboBoxCellType6 As FarPoint.Win.Spread.CellType.ComboBoxCellType = New FarPoint.Win.Spread.CellType.ComboBoxCellType()
        Dim NamedStyle5 As FarPoint.Win.Spread.NamedStyle = New FarPoint.Win.Spread.NamedStyle("ComboChannelName")
        Dim ComboBoxCellType7 As FarPoint.Win.Spread.CellType.ComboBoxCellType = New FarPoint.Win.Spread.CellType.ComboBoxCellType()
        Dim NamedStyle6 As FarPoint.Win.Spread.NamedStyle = New FarPoint.Win.Spread.NamedStyle("OptionOnOff")
        Dim MultiOptionCellType1 As FarPoint.Win.Spread.CellType.MultiOptionCellType = New FarPoint.Win.Spread.CellType.MultiOptionCellType()
        Dim NamedStyle7 As FarPoint.Win.Spread.NamedStyle = New FarPoint.Win.Spread.NamedStyle("EnabledCheck")
        Dim CheckBoxCellType1 As FarPoint.Win.Spread.CellType.CheckBoxCellType = New FarPoint.Win.Spread.CellType.CheckBoxCellType()
        Dim NamedStyle8 As FarPoint.Win.Spread.NamedStyle = New FarPoint.Win.Spread.NamedStyle("DisableText")
        Dim TextCellType2 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        Dim NamedStyle9 As FarPoint.Win.Spread.NamedStyle = New FarPoint.Win.Spread.NamedStyle("EnableText")
        Dim TextCellType3 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        Dim NamedStyle12 As FarPoint.Win.Spread.NamedStyle = New FarPoint.Win.Spread.NamedStyle("DisableNumber")
        Dim NumberCellType2 As FarPoint.Win.Spread.CellType.NumberCellType = New FarPoint.Win.Spread.CellType.NumberCellType()
        Dim defaultFocusIndicatorRenderer1 As FarPoint.Win.Spread.DefaultFocusIndicatorRenderer = New FarPoint.Win.Spread.DefaultFocusIndicatorRenderer()
        Dim defaultScrollBarRenderer1 As FarPoint.Win.Spread.DefaultScrollBarRenderer = New FarPoint.Win.Spread.DefaultScrollBarRenderer()
        Dim defaultScrollBarRenderer2 As FarPoint.Win.Spread.DefaultScrollBarRenderer = New FarPoint.Win.Spread.DefaultScrollBarRenderer()
        Dim System_Globalization_CultureInfo1 As System.Globalization.CultureInfo = New System.Globalization.CultureInfo("ja-JP", False)
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmSocketTraySetup))
        Me.btnOk = New System.Windows.Forms.Button()
        Me.btnClose = New System.Windows.Forms.Button()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel()
        Me.btnMoniStart = New System.Windows.Forms.Button()
        Me.btnMoniEnd = New System.Windows.Forms.Button()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.RadioButtonNG = New System.Windows.Forms.RadioButton()
        Me.RadioButtonOK = New System.Windows.Forms.RadioButton()
        Me.LabelMoniCol = New ZenvaLia.ctlBlinkLabel()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.FpSpread1 = New FarPoint.Win.Spread.FpSpread()
        Me.FpSpread1_shSelSocketMode = New FarPoint.Win.Spread.SheetView()
        Me.FpSpread1_shChCallMode = New FarPoint.Win.Spread.SheetView()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.cmbModeSel = New System.Windows.Forms.ComboBox()
        Me.cmbSelConnection = New System.Windows.Forms.ComboBox()
        Me.cmbSocketNum = New System.Windows.Forms.ComboBox()
        Me.lblModeSel = New System.Windows.Forms.Label()
        Me.lblSocketNum = New System.Windows.Forms.Label()
        Me.lblSelConnection = New System.Windows.Forms.Label()
        Me.UctHelpMessage1 = New ZenvaLia.uctHelpMessage()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.TableLayoutPanel1.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.TableLayoutPanel2.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        CType(Me.FpSpread1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.FpSpread1_shSelSocketMode, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.FpSpread1_shChCallMode, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel3.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnOk
        '
        Me.btnOk.Location = New System.Drawing.Point(518, 3)
        Me.btnOk.Name = "btnOk"
        Me.btnOk.Size = New System.Drawing.Size(80, 34)
        Me.btnOk.TabIndex = 0
        Me.btnOk.Text = "OK"
        Me.btnOk.UseVisualStyleBackColor = True
        '
        'btnClose
        '
        Me.btnClose.Location = New System.Drawing.Point(604, 3)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(87, 34)
        Me.btnClose.TabIndex = 1
        Me.btnClose.Text = "close"
        Me.btnClose.UseVisualStyleBackColor = True
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 1
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 700.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.Panel1, 0, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.Panel2, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.Panel3, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.UctHelpMessage1, 0, 3)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 4
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 19.85981!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 80.14019!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 46.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 24.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(700, 509)
        Me.TableLayoutPanel1.TabIndex = 2
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.TableLayoutPanel2)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(3, 441)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(694, 40)
        Me.Panel1.TabIndex = 0
        '
        'TableLayoutPanel2
        '
        Me.TableLayoutPanel2.ColumnCount = 6
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel2.Controls.Add(Me.btnMoniStart, 0, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.btnMoniEnd, 2, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.btnClose, 5, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.btnOk, 4, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.GroupBox1, 3, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.LabelMoniCol, 1, 0)
        Me.TableLayoutPanel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel2.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        Me.TableLayoutPanel2.RowCount = 1
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel2.Size = New System.Drawing.Size(694, 40)
        Me.TableLayoutPanel2.TabIndex = 4
        '
        'btnMoniStart
        '
        Me.btnMoniStart.Location = New System.Drawing.Point(3, 3)
        Me.btnMoniStart.Name = "btnMoniStart"
        Me.btnMoniStart.Size = New System.Drawing.Size(82, 34)
        Me.btnMoniStart.TabIndex = 2
        Me.btnMoniStart.Text = "moni start"
        Me.btnMoniStart.UseVisualStyleBackColor = True
        '
        'btnMoniEnd
        '
        Me.btnMoniEnd.Location = New System.Drawing.Point(117, 3)
        Me.btnMoniEnd.Name = "btnMoniEnd"
        Me.btnMoniEnd.Size = New System.Drawing.Size(87, 34)
        Me.btnMoniEnd.TabIndex = 3
        Me.btnMoniEnd.Text = "moni end"
        Me.btnMoniEnd.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.GroupBox1.Controls.Add(Me.RadioButtonNG)
        Me.GroupBox1.Controls.Add(Me.RadioButtonOK)
        Me.GroupBox1.ForeColor = System.Drawing.Color.Black
        Me.GroupBox1.Location = New System.Drawing.Point(210, 4)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(162, 32)
        Me.GroupBox1.TabIndex = 36
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Forced Output"
        '
        'RadioButtonNG
        '
        Me.RadioButtonNG.AutoSize = True
        Me.RadioButtonNG.Checked = True
        Me.RadioButtonNG.Location = New System.Drawing.Point(13, 13)
        Me.RadioButtonNG.Name = "RadioButtonNG"
        Me.RadioButtonNG.Size = New System.Drawing.Size(61, 16)
        Me.RadioButtonNG.TabIndex = 3
        Me.RadioButtonNG.TabStop = True
        Me.RadioButtonNG.Tag = "1"
        Me.RadioButtonNG.Text = "Disable"
        Me.RadioButtonNG.UseVisualStyleBackColor = True
        '
        'RadioButtonOK
        '
        Me.RadioButtonOK.AutoSize = True
        Me.RadioButtonOK.Location = New System.Drawing.Point(90, 12)
        Me.RadioButtonOK.Name = "RadioButtonOK"
        Me.RadioButtonOK.Size = New System.Drawing.Size(57, 16)
        Me.RadioButtonOK.TabIndex = 2
        Me.RadioButtonOK.Tag = "0"
        Me.RadioButtonOK.Text = "Enable"
        Me.RadioButtonOK.UseVisualStyleBackColor = True
        '
        'LabelMoniCol
        '
        Me.LabelMoniCol.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.LabelMoniCol.BackColor = System.Drawing.SystemColors.Control
        Me.LabelMoniCol.Location = New System.Drawing.Point(91, 11)
        Me.LabelMoniCol.Name = "LabelMoniCol"
        Me.LabelMoniCol.Size = New System.Drawing.Size(20, 18)
        Me.LabelMoniCol.TabIndex = 35
        Me.LabelMoniCol.Text = "CtlBlinkLabel1"
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.FpSpread1)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel2.Location = New System.Drawing.Point(3, 90)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(694, 345)
        Me.Panel2.TabIndex = 1
        '
        'FpSpread1
        '
        Me.FpSpread1.AccessibleDescription = "FpSpread1, shSelSocketMode, Row 0, Column 0, 1"
        Me.FpSpread1.AllowUndo = False
        Me.FpSpread1.AllowUserZoom = False
        Me.FpSpread1.AutoClipboard = False
        Me.FpSpread1.AutoImeMode = False
        Me.FpSpread1.BorderCollapse = FarPoint.Win.Spread.BorderCollapse.Collapse
        Me.FpSpread1.CellNoteIndicatorVisible = False
        Me.FpSpread1.ClipboardOptions = FarPoint.Win.Spread.ClipboardOptions.NoHeaders
        Me.FpSpread1.ColumnSplitBoxPolicy = FarPoint.Win.Spread.SplitBoxPolicy.Never
        Me.FpSpread1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.FpSpread1.DragFillDataOnly = False
        Me.FpSpread1.EditModePermanent = True
        Me.FpSpread1.EditModeReplace = True
        Me.FpSpread1.EnableCrossSheetReference = False
        Me.FpSpread1.FocusRenderer = defaultFocusIndicatorRenderer1
        Me.FpSpread1.HorizontalScrollBar.Buttons = New FarPoint.Win.Spread.FpScrollBarButtonCollection("BackwardLineButton,ThumbTrack,ForwardLineButton")
        Me.FpSpread1.HorizontalScrollBar.Name = ""
        Me.FpSpread1.HorizontalScrollBar.Renderer = defaultScrollBarRenderer1
        Me.FpSpread1.HorizontalScrollBar.TabIndex = 24
        Me.FpSpread1.HorizontalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.AsNeeded
        Me.FpSpread1.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.FpSpread1.Location = New System.Drawing.Point(0, 0)
        Me.FpSpread1.Name = "FpSpread1"
        ComboBoxCellType4.ButtonAlign = FarPoint.Win.ButtonAlign.Right
        NamedStyle2.CellType = ComboBoxCellType4
        NamedStyle2.NoteIndicatorColor = System.Drawing.Color.Red
        NamedStyle2.Renderer = ComboBoxCellType4
        ComboBoxCellType5.ButtonAlign = FarPoint.Win.ButtonAlign.Right
        ComboBoxCellType5.Editable = True
        NamedStyle3.CellType = ComboBoxCellType5
        NamedStyle3.NoteIndicatorColor = System.Drawing.Color.Red
        NamedStyle3.Renderer = ComboBoxCellType5
        ComboBoxCellType6.ButtonAlign = FarPoint.Win.ButtonAlign.Right
        NamedStyle4.CellType = ComboBoxCellType6
        NamedStyle4.NoteIndicatorColor = System.Drawing.Color.Red
        NamedStyle4.Renderer = ComboBoxCellType6
        NamedStyle5.CanFocus = False
        ComboBoxCellType7.ButtonAlign = FarPoint.Win.ButtonAlign.Right
        NamedStyle5.CellType = ComboBoxCellType7
        NamedStyle5.Locked = True
        NamedStyle5.NoteIndicatorColor = System.Drawing.Color.Red
        NamedStyle5.Renderer = ComboBoxCellType7
        MultiOptionCellType1.EditorValue = FarPoint.Win.Spread.CellType.EditorValue.ItemData
        MultiOptionCellType1.ItemData = New String() {"1", "0"}
        MultiOptionCellType1.Items = New String() {"ON", "OFF"}
        MultiOptionCellType1.Orientation = FarPoint.Win.RadioOrientation.Horizontal
        NamedStyle6.CellType = MultiOptionCellType1
        NamedStyle6.NoteIndicatorColor = System.Drawing.Color.Red
        NamedStyle6.Renderer = MultiOptionCellType1
        NamedStyle7.CellType = CheckBoxCellType1
        NamedStyle7.HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        NamedStyle7.NoteIndicatorColor = System.Drawing.Color.Red
        NamedStyle7.Renderer = CheckBoxCellType1
        NamedStyle8.BackColor = System.Drawing.Color.LightGray
        NamedStyle8.CanFocus = False
        NamedStyle8.CellType = TextCellType2
        NamedStyle8.HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
        NamedStyle8.Locked = True
        NamedStyle8.NoteIndicatorColor = System.Drawing.Color.Red
        NamedStyle8.Renderer = TextCellType2
        TextCellType3.MaxLength = 32
        NamedStyle9.CellType = TextCellType3
        NamedStyle9.HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
        NamedStyle9.NoteIndicatorColor = System.Drawing.Color.Red
        NamedStyle9.Renderer = TextCellType3
        NamedStyle12.BackColor = System.Drawing.Color.LightGray
        NamedStyle12.CanFocus = False
        NumberCellType2.DecimalPlaces = 0
        NamedStyle12.CellType = NumberCellType2
        NamedStyle12.Locked = True
        NamedStyle12.NoteIndicatorColor = System.Drawing.Color.Red
        NamedStyle12.Renderer = NumberCellType2
        Me.FpSpread1.NamedStyles.AddRange(New FarPoint.Win.Spread.NamedStyle() {NamedStyle2, NamedStyle3, NamedStyle4, NamedStyle5, NamedStyle6, NamedStyle7, NamedStyle8, NamedStyle9, NamedStyle12})
        Me.FpSpread1.RowSplitBoxPolicy = FarPoint.Win.Spread.SplitBoxPolicy.Never
        Me.FpSpread1.SelectionBlockOptions = FarPoint.Win.Spread.SelectionBlockOptions.Cells
        Me.FpSpread1.Sheets.AddRange(New FarPoint.Win.Spread.SheetView() {Me.FpSpread1_shSelSocketMode, Me.FpSpread1_shChCallMode})
        Me.FpSpread1.Size = New System.Drawing.Size(694, 345)
        Me.FpSpread1.Skin = FarPoint.Win.Spread.DefaultSpreadSkins.Classic
        Me.FpSpread1.TabIndex = 14
        Me.FpSpread1.TabStripPolicy = FarPoint.Win.Spread.TabStripPolicy.AsNeeded
        Me.FpSpread1.VerticalScrollBar.Buttons = New FarPoint.Win.Spread.FpScrollBarButtonCollection("BackwardLineButton,ThumbTrack,ForwardLineButton")
        Me.FpSpread1.VerticalScrollBar.Name = ""
        Me.FpSpread1.VerticalScrollBar.Renderer = defaultScrollBarRenderer2
        Me.FpSpread1.VerticalScrollBar.TabIndex = 25
        Me.FpSpread1.VerticalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.AsNeeded
        Me.FpSpread1.VisualStyles = FarPoint.Win.VisualStyles.Off
        Me.FpSpread1.SetViewportLeftColumn(0, 0, 3)
        Me.FpSpread1.SetActiveViewport(0, 0, -1)
        Me.FpSpread1.SetViewportLeftColumn(1, 0, 3)
        Me.FpSpread1.SetActiveViewport(1, 0, -1)
        '
        'FpSpread1_shSelSocketMode
        '
        Me.FpSpread1_shSelSocketMode.Reset()
        Me.FpSpread1_shSelSocketMode.SheetName = "shSelSocketMode"
        '  Formulas and custom names must be loaded with R1C1 reference style
        Me.FpSpread1_shSelSocketMode.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.R1C1
        Me.FpSpread1_shSelSocketMode.ColumnCount = 4
        Me.FpSpread1_shSelSocketMode.RowCount = 99
        Me.FpSpread1_shSelSocketMode.AutoCalculation = False
        Me.FpSpread1_shSelSocketMode.Cells.Get(0, 0).ParseFormatInfo = CType(System_Globalization_CultureInfo1.NumberFormat.Clone(), System.IFormatProvider)
        CType(Me.FpSpread1_shSelSocketMode.Cells.Get(0, 0).ParseFormatInfo, System.Globalization.NumberFormatInfo).NumberDecimalDigits = 0
        Me.FpSpread1_shSelSocketMode.Cells.Get(0, 0).ParseFormatString = "n"
        Me.FpSpread1_shSelSocketMode.Cells.Get(0, 0).Value = 1
        Me.FpSpread1_shSelSocketMode.Cells.Get(0, 2).Font = New System.Drawing.Font("MS UI Gothic", 9.0!)
        Me.FpSpread1_shSelSocketMode.Cells.Get(1, 0).ParseFormatInfo = CType(System_Globalization_CultureInfo1.NumberFormat.Clone(), System.IFormatProvider)
        CType(Me.FpSpread1_shSelSocketMode.Cells.Get(1, 0).ParseFormatInfo, System.Globalization.NumberFormatInfo).NumberDecimalDigits = 0
        Me.FpSpread1_shSelSocketMode.Cells.Get(1, 0).ParseFormatString = "n"
        Me.FpSpread1_shSelSocketMode.Cells.Get(1, 0).Value = 2
        Me.FpSpread1_shSelSocketMode.Cells.Get(2, 0).ParseFormatInfo = CType(System_Globalization_CultureInfo1.NumberFormat.Clone(), System.IFormatProvider)
        CType(Me.FpSpread1_shSelSocketMode.Cells.Get(2, 0).ParseFormatInfo, System.Globalization.NumberFormatInfo).NumberDecimalDigits = 0
        Me.FpSpread1_shSelSocketMode.Cells.Get(2, 0).ParseFormatString = "n"
        Me.FpSpread1_shSelSocketMode.Cells.Get(2, 0).Value = 3
        Me.FpSpread1_shSelSocketMode.Cells.Get(3, 0).ParseFormatInfo = CType(System_Globalization_CultureInfo1.NumberFormat.Clone(), System.IFormatProvider)
        CType(Me.FpSpread1_shSelSocketMode.Cells.Get(3, 0).ParseFormatInfo, System.Globalization.NumberFormatInfo).NumberDecimalDigits = 0
        Me.FpSpread1_shSelSocketMode.Cells.Get(3, 0).ParseFormatString = "n"
        Me.FpSpread1_shSelSocketMode.Cells.Get(3, 0).Value = 4
        Me.FpSpread1_shSelSocketMode.Cells.Get(4, 0).ParseFormatInfo = CType(System_Globalization_CultureInfo1.NumberFormat.Clone(), System.IFormatProvider)
        CType(Me.FpSpread1_shSelSocketMode.Cells.Get(4, 0).ParseFormatInfo, System.Globalization.NumberFormatInfo).NumberDecimalDigits = 0
        Me.FpSpread1_shSelSocketMode.Cells.Get(4, 0).ParseFormatString = "n"
        Me.FpSpread1_shSelSocketMode.Cells.Get(4, 0).Value = 5
        Me.FpSpread1_shSelSocketMode.Cells.Get(5, 0).ParseFormatInfo = CType(System_Globalization_CultureInfo1.NumberFormat.Clone(), System.IFormatProvider)
        CType(Me.FpSpread1_shSelSocketMode.Cells.Get(5, 0).ParseFormatInfo, System.Globalization.NumberFormatInfo).NumberDecimalDigits = 0
        Me.FpSpread1_shSelSocketMode.Cells.Get(5, 0).ParseFormatString = "n"
        Me.FpSpread1_shSelSocketMode.Cells.Get(5, 0).Value = 6
        Me.FpSpread1_shSelSocketMode.Cells.Get(6, 0).ParseFormatInfo = CType(System_Globalization_CultureInfo1.NumberFormat.Clone(), System.IFormatProvider)
        CType(Me.FpSpread1_shSelSocketMode.Cells.Get(6, 0).ParseFormatInfo, System.Globalization.NumberFormatInfo).NumberDecimalDigits = 0
        Me.FpSpread1_shSelSocketMode.Cells.Get(6, 0).ParseFormatString = "n"
        Me.FpSpread1_shSelSocketMode.Cells.Get(6, 0).Value = 7
        Me.FpSpread1_shSelSocketMode.Cells.Get(7, 0).ParseFormatInfo = CType(System_Globalization_CultureInfo1.NumberFormat.Clone(), System.IFormatProvider)
        CType(Me.FpSpread1_shSelSocketMode.Cells.Get(7, 0).ParseFormatInfo, System.Globalization.NumberFormatInfo).NumberDecimalDigits = 0
        Me.FpSpread1_shSelSocketMode.Cells.Get(7, 0).ParseFormatString = "n"
        Me.FpSpread1_shSelSocketMode.Cells.Get(7, 0).Value = 8
        Me.FpSpread1_shSelSocketMode.Cells.Get(8, 0).ParseFormatInfo = CType(System_Globalization_CultureInfo1.NumberFormat.Clone(), System.IFormatProvider)
        CType(Me.FpSpread1_shSelSocketMode.Cells.Get(8, 0).ParseFormatInfo, System.Globalization.NumberFormatInfo).NumberDecimalDigits = 0
        Me.FpSpread1_shSelSocketMode.Cells.Get(8, 0).ParseFormatString = "n"
        Me.FpSpread1_shSelSocketMode.Cells.Get(8, 0).Value = 9
        Me.FpSpread1_shSelSocketMode.Cells.Get(9, 0).ParseFormatInfo = CType(System_Globalization_CultureInfo1.NumberFormat.Clone(), System.IFormatProvider)
        CType(Me.FpSpread1_shSelSocketMode.Cells.Get(9, 0).ParseFormatInfo, System.Globalization.NumberFormatInfo).NumberDecimalDigits = 0
        Me.FpSpread1_shSelSocketMode.Cells.Get(9, 0).ParseFormatString = "n"
        Me.FpSpread1_shSelSocketMode.Cells.Get(9, 0).Value = 10
        Me.FpSpread1_shSelSocketMode.Cells.Get(10, 0).ParseFormatInfo = CType(System_Globalization_CultureInfo1.NumberFormat.Clone(), System.IFormatProvider)
        CType(Me.FpSpread1_shSelSocketMode.Cells.Get(10, 0).ParseFormatInfo, System.Globalization.NumberFormatInfo).NumberDecimalDigits = 0
        Me.FpSpread1_shSelSocketMode.Cells.Get(10, 0).ParseFormatString = "n"
        Me.FpSpread1_shSelSocketMode.Cells.Get(10, 0).Value = 11
        Me.FpSpread1_shSelSocketMode.Cells.Get(11, 0).ParseFormatInfo = CType(System_Globalization_CultureInfo1.NumberFormat.Clone(), System.IFormatProvider)
        CType(Me.FpSpread1_shSelSocketMode.Cells.Get(11, 0).ParseFormatInfo, System.Globalization.NumberFormatInfo).NumberDecimalDigits = 0
        Me.FpSpread1_shSelSocketMode.Cells.Get(11, 0).ParseFormatString = "n"
        Me.FpSpread1_shSelSocketMode.Cells.Get(11, 0).Value = 12
        Me.FpSpread1_shSelSocketMode.Cells.Get(12, 0).ParseFormatInfo = CType(System_Globalization_CultureInfo1.NumberFormat.Clone(), System.IFormatProvider)
        CType(Me.FpSpread1_shSelSocketMode.Cells.Get(12, 0).ParseFormatInfo, System.Globalization.NumberFormatInfo).NumberDecimalDigits = 0
        Me.FpSpread1_shSelSocketMode.Cells.Get(12, 0).ParseFormatString = "n"
        Me.FpSpread1_shSelSocketMode.Cells.Get(12, 0).Value = 13
        Me.FpSpread1_shSelSocketMode.Cells.Get(13, 0).ParseFormatInfo = CType(System_Globalization_CultureInfo1.NumberFormat.Clone(), System.IFormatProvider)
        CType(Me.FpSpread1_shSelSocketMode.Cells.Get(13, 0).ParseFormatInfo, System.Globalization.NumberFormatInfo).NumberDecimalDigits = 0
        Me.FpSpread1_shSelSocketMode.Cells.Get(13, 0).ParseFormatString = "n"
        Me.FpSpread1_shSelSocketMode.Cells.Get(13, 0).Value = 14
        Me.FpSpread1_shSelSocketMode.Cells.Get(14, 0).ParseFormatInfo = CType(System_Globalization_CultureInfo1.NumberFormat.Clone(), System.IFormatProvider)
        CType(Me.FpSpread1_shSelSocketMode.Cells.Get(14, 0).ParseFormatInfo, System.Globalization.NumberFormatInfo).NumberDecimalDigits = 0
        Me.FpSpread1_shSelSocketMode.Cells.Get(14, 0).ParseFormatString = "n"
        Me.FpSpread1_shSelSocketMode.Cells.Get(14, 0).Value = 15
        Me.FpSpread1_shSelSocketMode.Cells.Get(15, 0).ParseFormatInfo = CType(System_Globalization_CultureInfo1.NumberFormat.Clone(), System.IFormatProvider)
        CType(Me.FpSpread1_shSelSocketMode.Cells.Get(15, 0).ParseFormatInfo, System.Globalization.NumberFormatInfo).NumberDecimalDigits = 0
        Me.FpSpread1_shSelSocketMode.Cells.Get(15, 0).ParseFormatString = "n"
        Me.FpSpread1_shSelSocketMode.Cells.Get(15, 0).Value = 16
        Me.FpSpread1_shSelSocketMode.Cells.Get(16, 0).ParseFormatInfo = CType(System_Globalization_CultureInfo1.NumberFormat.Clone(), System.IFormatProvider)
        CType(Me.FpSpread1_shSelSocketMode.Cells.Get(16, 0).ParseFormatInfo, System.Globalization.NumberFormatInfo).NumberDecimalDigits = 0
        Me.FpSpread1_shSelSocketMode.Cells.Get(16, 0).ParseFormatString = "n"
        Me.FpSpread1_shSelSocketMode.Cells.Get(16, 0).Value = 17
        Me.FpSpread1_shSelSocketMode.Cells.Get(17, 0).ParseFormatInfo = CType(System_Globalization_CultureInfo1.NumberFormat.Clone(), System.IFormatProvider)
        CType(Me.FpSpread1_shSelSocketMode.Cells.Get(17, 0).ParseFormatInfo, System.Globalization.NumberFormatInfo).NumberDecimalDigits = 0
        Me.FpSpread1_shSelSocketMode.Cells.Get(17, 0).ParseFormatString = "n"
        Me.FpSpread1_shSelSocketMode.Cells.Get(17, 0).Value = 18
        Me.FpSpread1_shSelSocketMode.Cells.Get(18, 0).ParseFormatInfo = CType(System_Globalization_CultureInfo1.NumberFormat.Clone(), System.IFormatProvider)
        CType(Me.FpSpread1_shSelSocketMode.Cells.Get(18, 0).ParseFormatInfo, System.Globalization.NumberFormatInfo).NumberDecimalDigits = 0
        Me.FpSpread1_shSelSocketMode.Cells.Get(18, 0).ParseFormatString = "n"
        Me.FpSpread1_shSelSocketMode.Cells.Get(18, 0).Value = 19
        Me.FpSpread1_shSelSocketMode.Cells.Get(19, 0).ParseFormatInfo = CType(System_Globalization_CultureInfo1.NumberFormat.Clone(), System.IFormatProvider)
        CType(Me.FpSpread1_shSelSocketMode.Cells.Get(19, 0).ParseFormatInfo, System.Globalization.NumberFormatInfo).NumberDecimalDigits = 0
        Me.FpSpread1_shSelSocketMode.Cells.Get(19, 0).ParseFormatString = "n"
        Me.FpSpread1_shSelSocketMode.Cells.Get(19, 0).Value = 20
        Me.FpSpread1_shSelSocketMode.Cells.Get(20, 0).ParseFormatInfo = CType(System_Globalization_CultureInfo1.NumberFormat.Clone(), System.IFormatProvider)
        CType(Me.FpSpread1_shSelSocketMode.Cells.Get(20, 0).ParseFormatInfo, System.Globalization.NumberFormatInfo).NumberDecimalDigits = 0
        Me.FpSpread1_shSelSocketMode.Cells.Get(20, 0).ParseFormatString = "n"
        Me.FpSpread1_shSelSocketMode.Cells.Get(20, 0).Value = 21
        Me.FpSpread1_shSelSocketMode.Cells.Get(21, 0).ParseFormatInfo = CType(System_Globalization_CultureInfo1.NumberFormat.Clone(), System.IFormatProvider)
        CType(Me.FpSpread1_shSelSocketMode.Cells.Get(21, 0).ParseFormatInfo, System.Globalization.NumberFormatInfo).NumberDecimalDigits = 0
        Me.FpSpread1_shSelSocketMode.Cells.Get(21, 0).ParseFormatString = "n"
        Me.FpSpread1_shSelSocketMode.Cells.Get(21, 0).Value = 22
        Me.FpSpread1_shSelSocketMode.Cells.Get(22, 0).ParseFormatInfo = CType(System_Globalization_CultureInfo1.NumberFormat.Clone(), System.IFormatProvider)
        CType(Me.FpSpread1_shSelSocketMode.Cells.Get(22, 0).ParseFormatInfo, System.Globalization.NumberFormatInfo).NumberDecimalDigits = 0
        Me.FpSpread1_shSelSocketMode.Cells.Get(22, 0).ParseFormatString = "n"
        Me.FpSpread1_shSelSocketMode.Cells.Get(22, 0).Value = 23
        Me.FpSpread1_shSelSocketMode.Cells.Get(23, 0).ParseFormatInfo = CType(System_Globalization_CultureInfo1.NumberFormat.Clone(), System.IFormatProvider)
        CType(Me.FpSpread1_shSelSocketMode.Cells.Get(23, 0).ParseFormatInfo, System.Globalization.NumberFormatInfo).NumberDecimalDigits = 0
        Me.FpSpread1_shSelSocketMode.Cells.Get(23, 0).ParseFormatString = "n"
        Me.FpSpread1_shSelSocketMode.Cells.Get(23, 0).Value = 24
        Me.FpSpread1_shSelSocketMode.Cells.Get(24, 0).ParseFormatInfo = CType(System_Globalization_CultureInfo1.NumberFormat.Clone(), System.IFormatProvider)
        CType(Me.FpSpread1_shSelSocketMode.Cells.Get(24, 0).ParseFormatInfo, System.Globalization.NumberFormatInfo).NumberDecimalDigits = 0
        Me.FpSpread1_shSelSocketMode.Cells.Get(24, 0).ParseFormatString = "n"
        Me.FpSpread1_shSelSocketMode.Cells.Get(24, 0).Value = 25
        Me.FpSpread1_shSelSocketMode.Cells.Get(25, 0).ParseFormatInfo = CType(System_Globalization_CultureInfo1.NumberFormat.Clone(), System.IFormatProvider)
        CType(Me.FpSpread1_shSelSocketMode.Cells.Get(25, 0).ParseFormatInfo, System.Globalization.NumberFormatInfo).NumberDecimalDigits = 0
        Me.FpSpread1_shSelSocketMode.Cells.Get(25, 0).ParseFormatString = "n"
        Me.FpSpread1_shSelSocketMode.Cells.Get(25, 0).Value = 26
        Me.FpSpread1_shSelSocketMode.Cells.Get(26, 0).ParseFormatInfo = CType(System_Globalization_CultureInfo1.NumberFormat.Clone(), System.IFormatProvider)
        CType(Me.FpSpread1_shSelSocketMode.Cells.Get(26, 0).ParseFormatInfo, System.Globalization.NumberFormatInfo).NumberDecimalDigits = 0
        Me.FpSpread1_shSelSocketMode.Cells.Get(26, 0).ParseFormatString = "n"
        Me.FpSpread1_shSelSocketMode.Cells.Get(26, 0).Value = 27
        Me.FpSpread1_shSelSocketMode.Cells.Get(27, 0).ParseFormatInfo = CType(System_Globalization_CultureInfo1.NumberFormat.Clone(), System.IFormatProvider)
        CType(Me.FpSpread1_shSelSocketMode.Cells.Get(27, 0).ParseFormatInfo, System.Globalization.NumberFormatInfo).NumberDecimalDigits = 0
        Me.FpSpread1_shSelSocketMode.Cells.Get(27, 0).ParseFormatString = "n"
        Me.FpSpread1_shSelSocketMode.Cells.Get(27, 0).Value = 28
        Me.FpSpread1_shSelSocketMode.Cells.Get(28, 0).ParseFormatInfo = CType(System_Globalization_CultureInfo1.NumberFormat.Clone(), System.IFormatProvider)
        CType(Me.FpSpread1_shSelSocketMode.Cells.Get(28, 0).ParseFormatInfo, System.Globalization.NumberFormatInfo).NumberDecimalDigits = 0
        Me.FpSpread1_shSelSocketMode.Cells.Get(28, 0).ParseFormatString = "n"
        Me.FpSpread1_shSelSocketMode.Cells.Get(28, 0).Value = 29
        Me.FpSpread1_shSelSocketMode.Cells.Get(29, 0).ParseFormatInfo = CType(System_Globalization_CultureInfo1.NumberFormat.Clone(), System.IFormatProvider)
        CType(Me.FpSpread1_shSelSocketMode.Cells.Get(29, 0).ParseFormatInfo, System.Globalization.NumberFormatInfo).NumberDecimalDigits = 0
        Me.FpSpread1_shSelSocketMode.Cells.Get(29, 0).ParseFormatString = "n"
        Me.FpSpread1_shSelSocketMode.Cells.Get(29, 0).Value = 30
        Me.FpSpread1_shSelSocketMode.Cells.Get(30, 0).ParseFormatInfo = CType(System_Globalization_CultureInfo1.NumberFormat.Clone(), System.IFormatProvider)
        CType(Me.FpSpread1_shSelSocketMode.Cells.Get(30, 0).ParseFormatInfo, System.Globalization.NumberFormatInfo).NumberDecimalDigits = 0
        Me.FpSpread1_shSelSocketMode.Cells.Get(30, 0).ParseFormatString = "n"
        Me.FpSpread1_shSelSocketMode.Cells.Get(30, 0).Value = 31
        Me.FpSpread1_shSelSocketMode.Cells.Get(31, 0).ParseFormatInfo = CType(System_Globalization_CultureInfo1.NumberFormat.Clone(), System.IFormatProvider)
        CType(Me.FpSpread1_shSelSocketMode.Cells.Get(31, 0).ParseFormatInfo, System.Globalization.NumberFormatInfo).NumberDecimalDigits = 0
        Me.FpSpread1_shSelSocketMode.Cells.Get(31, 0).ParseFormatString = "n"
        Me.FpSpread1_shSelSocketMode.Cells.Get(31, 0).Value = 32
        Me.FpSpread1_shSelSocketMode.Cells.Get(32, 0).ParseFormatInfo = CType(System_Globalization_CultureInfo1.NumberFormat.Clone(), System.IFormatProvider)
        CType(Me.FpSpread1_shSelSocketMode.Cells.Get(32, 0).ParseFormatInfo, System.Globalization.NumberFormatInfo).NumberDecimalDigits = 0
        Me.FpSpread1_shSelSocketMode.Cells.Get(32, 0).ParseFormatString = "n"
        Me.FpSpread1_shSelSocketMode.Cells.Get(32, 0).Value = 33
        Me.FpSpread1_shSelSocketMode.Cells.Get(33, 0).ParseFormatInfo = CType(System_Globalization_CultureInfo1.NumberFormat.Clone(), System.IFormatProvider)
        CType(Me.FpSpread1_shSelSocketMode.Cells.Get(33, 0).ParseFormatInfo, System.Globalization.NumberFormatInfo).NumberDecimalDigits = 0
        Me.FpSpread1_shSelSocketMode.Cells.Get(33, 0).ParseFormatString = "n"
        Me.FpSpread1_shSelSocketMode.Cells.Get(33, 0).Value = 34
        Me.FpSpread1_shSelSocketMode.Cells.Get(34, 0).ParseFormatInfo = CType(System_Globalization_CultureInfo1.NumberFormat.Clone(), System.IFormatProvider)
        CType(Me.FpSpread1_shSelSocketMode.Cells.Get(34, 0).ParseFormatInfo, System.Globalization.NumberFormatInfo).NumberDecimalDigits = 0
        Me.FpSpread1_shSelSocketMode.Cells.Get(34, 0).ParseFormatString = "n"
        Me.FpSpread1_shSelSocketMode.Cells.Get(34, 0).Value = 35
        Me.FpSpread1_shSelSocketMode.Cells.Get(35, 0).ParseFormatInfo = CType(System_Globalization_CultureInfo1.NumberFormat.Clone(), System.IFormatProvider)
        CType(Me.FpSpread1_shSelSocketMode.Cells.Get(35, 0).ParseFormatInfo, System.Globalization.NumberFormatInfo).NumberDecimalDigits = 0
        Me.FpSpread1_shSelSocketMode.Cells.Get(35, 0).ParseFormatString = "n"
        Me.FpSpread1_shSelSocketMode.Cells.Get(35, 0).Value = 36
        Me.FpSpread1_shSelSocketMode.Cells.Get(36, 0).ParseFormatInfo = CType(System_Globalization_CultureInfo1.NumberFormat.Clone(), System.IFormatProvider)
        CType(Me.FpSpread1_shSelSocketMode.Cells.Get(36, 0).ParseFormatInfo, System.Globalization.NumberFormatInfo).NumberDecimalDigits = 0
        Me.FpSpread1_shSelSocketMode.Cells.Get(36, 0).ParseFormatString = "n"
        Me.FpSpread1_shSelSocketMode.Cells.Get(36, 0).Value = 37
        Me.FpSpread1_shSelSocketMode.Cells.Get(37, 0).ParseFormatInfo = CType(System_Globalization_CultureInfo1.NumberFormat.Clone(), System.IFormatProvider)
        CType(Me.FpSpread1_shSelSocketMode.Cells.Get(37, 0).ParseFormatInfo, System.Globalization.NumberFormatInfo).NumberDecimalDigits = 0
        Me.FpSpread1_shSelSocketMode.Cells.Get(37, 0).ParseFormatString = "n"
        Me.FpSpread1_shSelSocketMode.Cells.Get(37, 0).Value = 38
        Me.FpSpread1_shSelSocketMode.Cells.Get(38, 0).ParseFormatInfo = CType(System_Globalization_CultureInfo1.NumberFormat.Clone(), System.IFormatProvider)
        CType(Me.FpSpread1_shSelSocketMode.Cells.Get(38, 0).ParseFormatInfo, System.Globalization.NumberFormatInfo).NumberDecimalDigits = 0
        Me.FpSpread1_shSelSocketMode.Cells.Get(38, 0).ParseFormatString = "n"
        Me.FpSpread1_shSelSocketMode.Cells.Get(38, 0).Value = 39
        Me.FpSpread1_shSelSocketMode.Cells.Get(39, 0).ParseFormatInfo = CType(System_Globalization_CultureInfo1.NumberFormat.Clone(), System.IFormatProvider)
        CType(Me.FpSpread1_shSelSocketMode.Cells.Get(39, 0).ParseFormatInfo, System.Globalization.NumberFormatInfo).NumberDecimalDigits = 0
        Me.FpSpread1_shSelSocketMode.Cells.Get(39, 0).ParseFormatString = "n"
        Me.FpSpread1_shSelSocketMode.Cells.Get(39, 0).Value = 40
        Me.FpSpread1_shSelSocketMode.Cells.Get(40, 0).ParseFormatInfo = CType(System_Globalization_CultureInfo1.NumberFormat.Clone(), System.IFormatProvider)
        CType(Me.FpSpread1_shSelSocketMode.Cells.Get(40, 0).ParseFormatInfo, System.Globalization.NumberFormatInfo).NumberDecimalDigits = 0
        Me.FpSpread1_shSelSocketMode.Cells.Get(40, 0).ParseFormatString = "n"
        Me.FpSpread1_shSelSocketMode.Cells.Get(40, 0).Value = 41
        Me.FpSpread1_shSelSocketMode.Cells.Get(41, 0).ParseFormatInfo = CType(System_Globalization_CultureInfo1.NumberFormat.Clone(), System.IFormatProvider)
        CType(Me.FpSpread1_shSelSocketMode.Cells.Get(41, 0).ParseFormatInfo, System.Globalization.NumberFormatInfo).NumberDecimalDigits = 0
        Me.FpSpread1_shSelSocketMode.Cells.Get(41, 0).ParseFormatString = "n"
        Me.FpSpread1_shSelSocketMode.Cells.Get(41, 0).Value = 42
        Me.FpSpread1_shSelSocketMode.Cells.Get(42, 0).ParseFormatInfo = CType(System_Globalization_CultureInfo1.NumberFormat.Clone(), System.IFormatProvider)
        CType(Me.FpSpread1_shSelSocketMode.Cells.Get(42, 0).ParseFormatInfo, System.Globalization.NumberFormatInfo).NumberDecimalDigits = 0
        Me.FpSpread1_shSelSocketMode.Cells.Get(42, 0).ParseFormatString = "n"
        Me.FpSpread1_shSelSocketMode.Cells.Get(42, 0).Value = 43
        Me.FpSpread1_shSelSocketMode.Cells.Get(43, 0).ParseFormatInfo = CType(System_Globalization_CultureInfo1.NumberFormat.Clone(), System.IFormatProvider)
        CType(Me.FpSpread1_shSelSocketMode.Cells.Get(43, 0).ParseFormatInfo, System.Globalization.NumberFormatInfo).NumberDecimalDigits = 0
        Me.FpSpread1_shSelSocketMode.Cells.Get(43, 0).ParseFormatString = "n"
        Me.FpSpread1_shSelSocketMode.Cells.Get(43, 0).Value = 44
        Me.FpSpread1_shSelSocketMode.Cells.Get(44, 0).ParseFormatInfo = CType(System_Globalization_CultureInfo1.NumberFormat.Clone(), System.IFormatProvider)
        CType(Me.FpSpread1_shSelSocketMode.Cells.Get(44, 0).ParseFormatInfo, System.Globalization.NumberFormatInfo).NumberDecimalDigits = 0
        Me.FpSpread1_shSelSocketMode.Cells.Get(44, 0).ParseFormatString = "n"
        Me.FpSpread1_shSelSocketMode.Cells.Get(44, 0).Value = 45
        Me.FpSpread1_shSelSocketMode.Cells.Get(45, 0).ParseFormatInfo = CType(System_Globalization_CultureInfo1.NumberFormat.Clone(), System.IFormatProvider)
        CType(Me.FpSpread1_shSelSocketMode.Cells.Get(45, 0).ParseFormatInfo, System.Globalization.NumberFormatInfo).NumberDecimalDigits = 0
        Me.FpSpread1_shSelSocketMode.Cells.Get(45, 0).ParseFormatString = "n"
        Me.FpSpread1_shSelSocketMode.Cells.Get(45, 0).Value = 46
        Me.FpSpread1_shSelSocketMode.Cells.Get(46, 0).ParseFormatInfo = CType(System_Globalization_CultureInfo1.NumberFormat.Clone(), System.IFormatProvider)
        CType(Me.FpSpread1_shSelSocketMode.Cells.Get(46, 0).ParseFormatInfo, System.Globalization.NumberFormatInfo).NumberDecimalDigits = 0
        Me.FpSpread1_shSelSocketMode.Cells.Get(46, 0).ParseFormatString = "n"
        Me.FpSpread1_shSelSocketMode.Cells.Get(46, 0).Value = 47
        Me.FpSpread1_shSelSocketMode.Cells.Get(47, 0).ParseFormatInfo = CType(System_Globalization_CultureInfo1.NumberFormat.Clone(), System.IFormatProvider)
        CType(Me.FpSpread1_shSelSocketMode.Cells.Get(47, 0).ParseFormatInfo, System.Globalization.NumberFormatInfo).NumberDecimalDigits = 0
        Me.FpSpread1_shSelSocketMode.Cells.Get(47, 0).ParseFormatString = "n"
        Me.FpSpread1_shSelSocketMode.Cells.Get(47, 0).Value = 48
        Me.FpSpread1_shSelSocketMode.Cells.Get(48, 0).ParseFormatInfo = CType(System_Globalization_CultureInfo1.NumberFormat.Clone(), System.IFormatProvider)
        CType(Me.FpSpread1_shSelSocketMode.Cells.Get(48, 0).ParseFormatInfo, System.Globalization.NumberFormatInfo).NumberDecimalDigits = 0
        Me.FpSpread1_shSelSocketMode.Cells.Get(48, 0).ParseFormatString = "n"
        Me.FpSpread1_shSelSocketMode.Cells.Get(48, 0).Value = 49
        Me.FpSpread1_shSelSocketMode.Cells.Get(49, 0).ParseFormatInfo = CType(System_Globalization_CultureInfo1.NumberFormat.Clone(), System.IFormatProvider)
        CType(Me.FpSpread1_shSelSocketMode.Cells.Get(49, 0).ParseFormatInfo, System.Globalization.NumberFormatInfo).NumberDecimalDigits = 0
        Me.FpSpread1_shSelSocketMode.Cells.Get(49, 0).ParseFormatString = "n"
        Me.FpSpread1_shSelSocketMode.Cells.Get(49, 0).Value = 50
        Me.FpSpread1_shSelSocketMode.Cells.Get(50, 0).ParseFormatInfo = CType(System_Globalization_CultureInfo1.NumberFormat.Clone(), System.IFormatProvider)
        CType(Me.FpSpread1_shSelSocketMode.Cells.Get(50, 0).ParseFormatInfo, System.Globalization.NumberFormatInfo).NumberDecimalDigits = 0
        Me.FpSpread1_shSelSocketMode.Cells.Get(50, 0).ParseFormatString = "n"
        Me.FpSpread1_shSelSocketMode.Cells.Get(50, 0).Value = 51
        Me.FpSpread1_shSelSocketMode.Cells.Get(51, 0).ParseFormatInfo = CType(System_Globalization_CultureInfo1.NumberFormat.Clone(), System.IFormatProvider)
        CType(Me.FpSpread1_shSelSocketMode.Cells.Get(51, 0).ParseFormatInfo, System.Globalization.NumberFormatInfo).NumberDecimalDigits = 0
        Me.FpSpread1_shSelSocketMode.Cells.Get(51, 0).ParseFormatString = "n"
        Me.FpSpread1_shSelSocketMode.Cells.Get(51, 0).Value = 52
        Me.FpSpread1_shSelSocketMode.Cells.Get(52, 0).ParseFormatInfo = CType(System_Globalization_CultureInfo1.NumberFormat.Clone(), System.IFormatProvider)
        CType(Me.FpSpread1_shSelSocketMode.Cells.Get(52, 0).ParseFormatInfo, System.Globalization.NumberFormatInfo).NumberDecimalDigits = 0
        Me.FpSpread1_shSelSocketMode.Cells.Get(52, 0).ParseFormatString = "n"
        Me.FpSpread1_shSelSocketMode.Cells.Get(52, 0).Value = 53
        Me.FpSpread1_shSelSocketMode.Cells.Get(53, 0).ParseFormatInfo = CType(System_Globalization_CultureInfo1.NumberFormat.Clone(), System.IFormatProvider)
        CType(Me.FpSpread1_shSelSocketMode.Cells.Get(53, 0).ParseFormatInfo, System.Globalization.NumberFormatInfo).NumberDecimalDigits = 0
        Me.FpSpread1_shSelSocketMode.Cells.Get(53, 0).ParseFormatString = "n"
        Me.FpSpread1_shSelSocketMode.Cells.Get(53, 0).Value = 54
        Me.FpSpread1_shSelSocketMode.Cells.Get(54, 0).ParseFormatInfo = CType(System_Globalization_CultureInfo1.NumberFormat.Clone(), System.IFormatProvider)
        CType(Me.FpSpread1_shSelSocketMode.Cells.Get(54, 0).ParseFormatInfo, System.Globalization.NumberFormatInfo).NumberDecimalDigits = 0
        Me.FpSpread1_shSelSocketMode.Cells.Get(54, 0).ParseFormatString = "n"
        Me.FpSpread1_shSelSocketMode.Cells.Get(54, 0).Value = 55
        Me.FpSpread1_shSelSocketMode.Cells.Get(55, 0).ParseFormatInfo = CType(System_Globalization_CultureInfo1.NumberFormat.Clone(), System.IFormatProvider)
        CType(Me.FpSpread1_shSelSocketMode.Cells.Get(55, 0).ParseFormatInfo, System.Globalization.NumberFormatInfo).NumberDecimalDigits = 0
        Me.FpSpread1_shSelSocketMode.Cells.Get(55, 0).ParseFormatString = "n"
        Me.FpSpread1_shSelSocketMode.Cells.Get(55, 0).Value = 56
        Me.FpSpread1_shSelSocketMode.Cells.Get(56, 0).ParseFormatInfo = CType(System_Globalization_CultureInfo1.NumberFormat.Clone(), System.IFormatProvider)
        CType(Me.FpSpread1_shSelSocketMode.Cells.Get(56, 0).ParseFormatInfo, System.Globalization.NumberFormatInfo).NumberDecimalDigits = 0
        Me.FpSpread1_shSelSocketMode.Cells.Get(56, 0).ParseFormatString = "n"
        Me.FpSpread1_shSelSocketMode.Cells.Get(56, 0).Value = 57
        Me.FpSpread1_shSelSocketMode.Cells.Get(57, 0).ParseFormatInfo = CType(System_Globalization_CultureInfo1.NumberFormat.Clone(), System.IFormatProvider)
        CType(Me.FpSpread1_shSelSocketMode.Cells.Get(57, 0).ParseFormatInfo, System.Globalization.NumberFormatInfo).NumberDecimalDigits = 0
        Me.FpSpread1_shSelSocketMode.Cells.Get(57, 0).ParseFormatString = "n"
        Me.FpSpread1_shSelSocketMode.Cells.Get(57, 0).Value = 58
        Me.FpSpread1_shSelSocketMode.Cells.Get(58, 0).ParseFormatInfo = CType(System_Globalization_CultureInfo1.NumberFormat.Clone(), System.IFormatProvider)
        CType(Me.FpSpread1_shSelSocketMode.Cells.Get(58, 0).ParseFormatInfo, System.Globalization.NumberFormatInfo).NumberDecimalDigits = 0
        Me.FpSpread1_shSelSocketMode.Cells.Get(58, 0).ParseFormatString = "n"
        Me.FpSpread1_shSelSocketMode.Cells.Get(58, 0).Value = 59
        Me.FpSpread1_shSelSocketMode.Cells.Get(59, 0).ParseFormatInfo = CType(System_Globalization_CultureInfo1.NumberFormat.Clone(), System.IFormatProvider)
        CType(Me.FpSpread1_shSelSocketMode.Cells.Get(59, 0).ParseFormatInfo, System.Globalization.NumberFormatInfo).NumberDecimalDigits = 0
        Me.FpSpread1_shSelSocketMode.Cells.Get(59, 0).ParseFormatString = "n"
        Me.FpSpread1_shSelSocketMode.Cells.Get(59, 0).Value = 60
        Me.FpSpread1_shSelSocketMode.Cells.Get(60, 0).ParseFormatInfo = CType(System_Globalization_CultureInfo1.NumberFormat.Clone(), System.IFormatProvider)
        CType(Me.FpSpread1_shSelSocketMode.Cells.Get(60, 0).ParseFormatInfo, System.Globalization.NumberFormatInfo).NumberDecimalDigits = 0
        Me.FpSpread1_shSelSocketMode.Cells.Get(60, 0).ParseFormatString = "n"
        Me.FpSpread1_shSelSocketMode.Cells.Get(60, 0).Value = 61
        Me.FpSpread1_shSelSocketMode.Cells.Get(61, 0).ParseFormatInfo = CType(System_Globalization_CultureInfo1.NumberFormat.Clone(), System.IFormatProvider)
        CType(Me.FpSpread1_shSelSocketMode.Cells.Get(61, 0).ParseFormatInfo, System.Globalization.NumberFormatInfo).NumberDecimalDigits = 0
        Me.FpSpread1_shSelSocketMode.Cells.Get(61, 0).ParseFormatString = "n"
        Me.FpSpread1_shSelSocketMode.Cells.Get(61, 0).Value = 62
        Me.FpSpread1_shSelSocketMode.Cells.Get(62, 0).ParseFormatInfo = CType(System_Globalization_CultureInfo1.NumberFormat.Clone(), System.IFormatProvider)
        CType(Me.FpSpread1_shSelSocketMode.Cells.Get(62, 0).ParseFormatInfo, System.Globalization.NumberFormatInfo).NumberDecimalDigits = 0
        Me.FpSpread1_shSelSocketMode.Cells.Get(62, 0).ParseFormatString = "n"
        Me.FpSpread1_shSelSocketMode.Cells.Get(62, 0).Value = 63
        Me.FpSpread1_shSelSocketMode.Cells.Get(63, 0).ParseFormatInfo = CType(System_Globalization_CultureInfo1.NumberFormat.Clone(), System.IFormatProvider)
        CType(Me.FpSpread1_shSelSocketMode.Cells.Get(63, 0).ParseFormatInfo, System.Globalization.NumberFormatInfo).NumberDecimalDigits = 0
        Me.FpSpread1_shSelSocketMode.Cells.Get(63, 0).ParseFormatString = "n"
        Me.FpSpread1_shSelSocketMode.Cells.Get(63, 0).Value = 64
        Me.FpSpread1_shSelSocketMode.Cells.Get(64, 0).ParseFormatInfo = CType(System_Globalization_CultureInfo1.NumberFormat.Clone(), System.IFormatProvider)
        CType(Me.FpSpread1_shSelSocketMode.Cells.Get(64, 0).ParseFormatInfo, System.Globalization.NumberFormatInfo).NumberDecimalDigits = 0
        Me.FpSpread1_shSelSocketMode.Cells.Get(64, 0).ParseFormatString = "n"
        Me.FpSpread1_shSelSocketMode.Cells.Get(64, 0).Value = 65
        Me.FpSpread1_shSelSocketMode.Cells.Get(65, 0).ParseFormatInfo = CType(System_Globalization_CultureInfo1.NumberFormat.Clone(), System.IFormatProvider)
        CType(Me.FpSpread1_shSelSocketMode.Cells.Get(65, 0).ParseFormatInfo, System.Globalization.NumberFormatInfo).NumberDecimalDigits = 0
        Me.FpSpread1_shSelSocketMode.Cells.Get(65, 0).ParseFormatString = "n"
        Me.FpSpread1_shSelSocketMode.Cells.Get(65, 0).Value = 66
        Me.FpSpread1_shSelSocketMode.Cells.Get(66, 0).ParseFormatInfo = CType(System_Globalization_CultureInfo1.NumberFormat.Clone(), System.IFormatProvider)
        CType(Me.FpSpread1_shSelSocketMode.Cells.Get(66, 0).ParseFormatInfo, System.Globalization.NumberFormatInfo).NumberDecimalDigits = 0
        Me.FpSpread1_shSelSocketMode.Cells.Get(66, 0).ParseFormatString = "n"
        Me.FpSpread1_shSelSocketMode.Cells.Get(66, 0).Value = 67
        Me.FpSpread1_shSelSocketMode.Cells.Get(67, 0).ParseFormatInfo = CType(System_Globalization_CultureInfo1.NumberFormat.Clone(), System.IFormatProvider)
        CType(Me.FpSpread1_shSelSocketMode.Cells.Get(67, 0).ParseFormatInfo, System.Globalization.NumberFormatInfo).NumberDecimalDigits = 0
        Me.FpSpread1_shSelSocketMode.Cells.Get(67, 0).ParseFormatString = "n"
        Me.FpSpread1_shSelSocketMode.Cells.Get(67, 0).Value = 68
        Me.FpSpread1_shSelSocketMode.Cells.Get(68, 0).ParseFormatInfo = CType(System_Globalization_CultureInfo1.NumberFormat.Clone(), System.IFormatProvider)
        CType(Me.FpSpread1_shSelSocketMode.Cells.Get(68, 0).ParseFormatInfo, System.Globalization.NumberFormatInfo).NumberDecimalDigits = 0
        Me.FpSpread1_shSelSocketMode.Cells.Get(68, 0).ParseFormatString = "n"
        Me.FpSpread1_shSelSocketMode.Cells.Get(68, 0).Value = 69
        Me.FpSpread1_shSelSocketMode.Cells.Get(69, 0).ParseFormatInfo = CType(System_Globalization_CultureInfo1.NumberFormat.Clone(), System.IFormatProvider)
        CType(Me.FpSpread1_shSelSocketMode.Cells.Get(69, 0).ParseFormatInfo, System.Globalization.NumberFormatInfo).NumberDecimalDigits = 0
        Me.FpSpread1_shSelSocketMode.Cells.Get(69, 0).ParseFormatString = "n"
        Me.FpSpread1_shSelSocketMode.Cells.Get(69, 0).Value = 70
        Me.FpSpread1_shSelSocketMode.Cells.Get(70, 0).ParseFormatInfo = CType(System_Globalization_CultureInfo1.NumberFormat.Clone(), System.IFormatProvider)
        CType(Me.FpSpread1_shSelSocketMode.Cells.Get(70, 0).ParseFormatInfo, System.Globalization.NumberFormatInfo).NumberDecimalDigits = 0
        Me.FpSpread1_shSelSocketMode.Cells.Get(70, 0).ParseFormatString = "n"
        Me.FpSpread1_shSelSocketMode.Cells.Get(70, 0).Value = 71
        Me.FpSpread1_shSelSocketMode.Cells.Get(71, 0).ParseFormatInfo = CType(System_Globalization_CultureInfo1.NumberFormat.Clone(), System.IFormatProvider)
        CType(Me.FpSpread1_shSelSocketMode.Cells.Get(71, 0).ParseFormatInfo, System.Globalization.NumberFormatInfo).NumberDecimalDigits = 0
        Me.FpSpread1_shSelSocketMode.Cells.Get(71, 0).ParseFormatString = "n"
        Me.FpSpread1_shSelSocketMode.Cells.Get(71, 0).Value = 72
        Me.FpSpread1_shSelSocketMode.Cells.Get(72, 0).ParseFormatInfo = CType(System_Globalization_CultureInfo1.NumberFormat.Clone(), System.IFormatProvider)
        CType(Me.FpSpread1_shSelSocketMode.Cells.Get(72, 0).ParseFormatInfo, System.Globalization.NumberFormatInfo).NumberDecimalDigits = 0
        Me.FpSpread1_shSelSocketMode.Cells.Get(72, 0).ParseFormatString = "n"
        Me.FpSpread1_shSelSocketMode.Cells.Get(72, 0).Value = 73
        Me.FpSpread1_shSelSocketMode.Cells.Get(73, 0).ParseFormatInfo = CType(System_Globalization_CultureInfo1.NumberFormat.Clone(), System.IFormatProvider)
        CType(Me.FpSpread1_shSelSocketMode.Cells.Get(73, 0).ParseFormatInfo, System.Globalization.NumberFormatInfo).NumberDecimalDigits = 0
        Me.FpSpread1_shSelSocketMode.Cells.Get(73, 0).ParseFormatString = "n"
        Me.FpSpread1_shSelSocketMode.Cells.Get(73, 0).Value = 74
        Me.FpSpread1_shSelSocketMode.Cells.Get(74, 0).ParseFormatInfo = CType(System_Globalization_CultureInfo1.NumberFormat.Clone(), System.IFormatProvider)
        CType(Me.FpSpread1_shSelSocketMode.Cells.Get(74, 0).ParseFormatInfo, System.Globalization.NumberFormatInfo).NumberDecimalDigits = 0
        Me.FpSpread1_shSelSocketMode.Cells.Get(74, 0).ParseFormatString = "n"
        Me.FpSpread1_shSelSocketMode.Cells.Get(74, 0).Value = 75
        Me.FpSpread1_shSelSocketMode.Cells.Get(75, 0).ParseFormatInfo = CType(System_Globalization_CultureInfo1.NumberFormat.Clone(), System.IFormatProvider)
        CType(Me.FpSpread1_shSelSocketMode.Cells.Get(75, 0).ParseFormatInfo, System.Globalization.NumberFormatInfo).NumberDecimalDigits = 0
        Me.FpSpread1_shSelSocketMode.Cells.Get(75, 0).ParseFormatString = "n"
        Me.FpSpread1_shSelSocketMode.Cells.Get(75, 0).Value = 76
        Me.FpSpread1_shSelSocketMode.Cells.Get(76, 0).ParseFormatInfo = CType(System_Globalization_CultureInfo1.NumberFormat.Clone(), System.IFormatProvider)
        CType(Me.FpSpread1_shSelSocketMode.Cells.Get(76, 0).ParseFormatInfo, System.Globalization.NumberFormatInfo).NumberDecimalDigits = 0
        Me.FpSpread1_shSelSocketMode.Cells.Get(76, 0).ParseFormatString = "n"
        Me.FpSpread1_shSelSocketMode.Cells.Get(76, 0).Value = 77
        Me.FpSpread1_shSelSocketMode.Cells.Get(77, 0).ParseFormatInfo = CType(System_Globalization_CultureInfo1.NumberFormat.Clone(), System.IFormatProvider)
        CType(Me.FpSpread1_shSelSocketMode.Cells.Get(77, 0).ParseFormatInfo, System.Globalization.NumberFormatInfo).NumberDecimalDigits = 0
        Me.FpSpread1_shSelSocketMode.Cells.Get(77, 0).ParseFormatString = "n"
        Me.FpSpread1_shSelSocketMode.Cells.Get(77, 0).Value = 78
        Me.FpSpread1_shSelSocketMode.Cells.Get(78, 0).ParseFormatInfo = CType(System_Globalization_CultureInfo1.NumberFormat.Clone(), System.IFormatProvider)
        CType(Me.FpSpread1_shSelSocketMode.Cells.Get(78, 0).ParseFormatInfo, System.Globalization.NumberFormatInfo).NumberDecimalDigits = 0
        Me.FpSpread1_shSelSocketMode.Cells.Get(78, 0).ParseFormatString = "n"
        Me.FpSpread1_shSelSocketMode.Cells.Get(78, 0).Value = 79
        Me.FpSpread1_shSelSocketMode.Cells.Get(79, 0).ParseFormatInfo = CType(System_Globalization_CultureInfo1.NumberFormat.Clone(), System.IFormatProvider)
        CType(Me.FpSpread1_shSelSocketMode.Cells.Get(79, 0).ParseFormatInfo, System.Globalization.NumberFormatInfo).NumberDecimalDigits = 0
        Me.FpSpread1_shSelSocketMode.Cells.Get(79, 0).ParseFormatString = "n"
        Me.FpSpread1_shSelSocketMode.Cells.Get(79, 0).Value = 80
        Me.FpSpread1_shSelSocketMode.Cells.Get(80, 0).ParseFormatInfo = CType(System_Globalization_CultureInfo1.NumberFormat.Clone(), System.IFormatProvider)
        CType(Me.FpSpread1_shSelSocketMode.Cells.Get(80, 0).ParseFormatInfo, System.Globalization.NumberFormatInfo).NumberDecimalDigits = 0
        Me.FpSpread1_shSelSocketMode.Cells.Get(80, 0).ParseFormatString = "n"
        Me.FpSpread1_shSelSocketMode.Cells.Get(80, 0).Value = 81
        Me.FpSpread1_shSelSocketMode.Cells.Get(81, 0).ParseFormatInfo = CType(System_Globalization_CultureInfo1.NumberFormat.Clone(), System.IFormatProvider)
        CType(Me.FpSpread1_shSelSocketMode.Cells.Get(81, 0).ParseFormatInfo, System.Globalization.NumberFormatInfo).NumberDecimalDigits = 0
        Me.FpSpread1_shSelSocketMode.Cells.Get(81, 0).ParseFormatString = "n"
        Me.FpSpread1_shSelSocketMode.Cells.Get(81, 0).Value = 82
        Me.FpSpread1_shSelSocketMode.Cells.Get(82, 0).ParseFormatInfo = CType(System_Globalization_CultureInfo1.NumberFormat.Clone(), System.IFormatProvider)
        CType(Me.FpSpread1_shSelSocketMode.Cells.Get(82, 0).ParseFormatInfo, System.Globalization.NumberFormatInfo).NumberDecimalDigits = 0
        Me.FpSpread1_shSelSocketMode.Cells.Get(82, 0).ParseFormatString = "n"
        Me.FpSpread1_shSelSocketMode.Cells.Get(82, 0).Value = 83
        Me.FpSpread1_shSelSocketMode.Cells.Get(83, 0).ParseFormatInfo = CType(System_Globalization_CultureInfo1.NumberFormat.Clone(), System.IFormatProvider)
        CType(Me.FpSpread1_shSelSocketMode.Cells.Get(83, 0).ParseFormatInfo, System.Globalization.NumberFormatInfo).NumberDecimalDigits = 0
        Me.FpSpread1_shSelSocketMode.Cells.Get(83, 0).ParseFormatString = "n"
        Me.FpSpread1_shSelSocketMode.Cells.Get(83, 0).Value = 84
        Me.FpSpread1_shSelSocketMode.Cells.Get(84, 0).ParseFormatInfo = CType(System_Globalization_CultureInfo1.NumberFormat.Clone(), System.IFormatProvider)
        CType(Me.FpSpread1_shSelSocketMode.Cells.Get(84, 0).ParseFormatInfo, System.Globalization.NumberFormatInfo).NumberDecimalDigits = 0
        Me.FpSpread1_shSelSocketMode.Cells.Get(84, 0).ParseFormatString = "n"
        Me.FpSpread1_shSelSocketMode.Cells.Get(84, 0).Value = 85
        Me.FpSpread1_shSelSocketMode.Cells.Get(85, 0).ParseFormatInfo = CType(System_Globalization_CultureInfo1.NumberFormat.Clone(), System.IFormatProvider)
        CType(Me.FpSpread1_shSelSocketMode.Cells.Get(85, 0).ParseFormatInfo, System.Globalization.NumberFormatInfo).NumberDecimalDigits = 0
        Me.FpSpread1_shSelSocketMode.Cells.Get(85, 0).ParseFormatString = "n"
        Me.FpSpread1_shSelSocketMode.Cells.Get(85, 0).Value = 86
        Me.FpSpread1_shSelSocketMode.Cells.Get(86, 0).ParseFormatInfo = CType(System_Globalization_CultureInfo1.NumberFormat.Clone(), System.IFormatProvider)
        CType(Me.FpSpread1_shSelSocketMode.Cells.Get(86, 0).ParseFormatInfo, System.Globalization.NumberFormatInfo).NumberDecimalDigits = 0
        Me.FpSpread1_shSelSocketMode.Cells.Get(86, 0).ParseFormatString = "n"
        Me.FpSpread1_shSelSocketMode.Cells.Get(86, 0).Value = 87
        Me.FpSpread1_shSelSocketMode.Cells.Get(87, 0).ParseFormatInfo = CType(System_Globalization_CultureInfo1.NumberFormat.Clone(), System.IFormatProvider)
        CType(Me.FpSpread1_shSelSocketMode.Cells.Get(87, 0).ParseFormatInfo, System.Globalization.NumberFormatInfo).NumberDecimalDigits = 0
        Me.FpSpread1_shSelSocketMode.Cells.Get(87, 0).ParseFormatString = "n"
        Me.FpSpread1_shSelSocketMode.Cells.Get(87, 0).Value = 88
        Me.FpSpread1_shSelSocketMode.Cells.Get(88, 0).ParseFormatInfo = CType(System_Globalization_CultureInfo1.NumberFormat.Clone(), System.IFormatProvider)
        CType(Me.FpSpread1_shSelSocketMode.Cells.Get(88, 0).ParseFormatInfo, System.Globalization.NumberFormatInfo).NumberDecimalDigits = 0
        Me.FpSpread1_shSelSocketMode.Cells.Get(88, 0).ParseFormatString = "n"
        Me.FpSpread1_shSelSocketMode.Cells.Get(88, 0).Value = 89
        Me.FpSpread1_shSelSocketMode.Cells.Get(89, 0).ParseFormatInfo = CType(System_Globalization_CultureInfo1.NumberFormat.Clone(), System.IFormatProvider)
        CType(Me.FpSpread1_shSelSocketMode.Cells.Get(89, 0).ParseFormatInfo, System.Globalization.NumberFormatInfo).NumberDecimalDigits = 0
        Me.FpSpread1_shSelSocketMode.Cells.Get(89, 0).ParseFormatString = "n"
        Me.FpSpread1_shSelSocketMode.Cells.Get(89, 0).Value = 90
        Me.FpSpread1_shSelSocketMode.Cells.Get(90, 0).ParseFormatInfo = CType(System_Globalization_CultureInfo1.NumberFormat.Clone(), System.IFormatProvider)
        CType(Me.FpSpread1_shSelSocketMode.Cells.Get(90, 0).ParseFormatInfo, System.Globalization.NumberFormatInfo).NumberDecimalDigits = 0
        Me.FpSpread1_shSelSocketMode.Cells.Get(90, 0).ParseFormatString = "n"
        Me.FpSpread1_shSelSocketMode.Cells.Get(90, 0).Value = 91
        Me.FpSpread1_shSelSocketMode.Cells.Get(91, 0).ParseFormatInfo = CType(System_Globalization_CultureInfo1.NumberFormat.Clone(), System.IFormatProvider)
        CType(Me.FpSpread1_shSelSocketMode.Cells.Get(91, 0).ParseFormatInfo, System.Globalization.NumberFormatInfo).NumberDecimalDigits = 0
        Me.FpSpread1_shSelSocketMode.Cells.Get(91, 0).ParseFormatString = "n"
        Me.FpSpread1_shSelSocketMode.Cells.Get(91, 0).Value = 92
        Me.FpSpread1_shSelSocketMode.Cells.Get(92, 0).ParseFormatInfo = CType(System_Globalization_CultureInfo1.NumberFormat.Clone(), System.IFormatProvider)
        CType(Me.FpSpread1_shSelSocketMode.Cells.Get(92, 0).ParseFormatInfo, System.Globalization.NumberFormatInfo).NumberDecimalDigits = 0
        Me.FpSpread1_shSelSocketMode.Cells.Get(92, 0).ParseFormatString = "n"
        Me.FpSpread1_shSelSocketMode.Cells.Get(92, 0).Value = 93
        Me.FpSpread1_shSelSocketMode.Cells.Get(93, 0).ParseFormatInfo = CType(System_Globalization_CultureInfo1.NumberFormat.Clone(), System.IFormatProvider)
        CType(Me.FpSpread1_shSelSocketMode.Cells.Get(93, 0).ParseFormatInfo, System.Globalization.NumberFormatInfo).NumberDecimalDigits = 0
        Me.FpSpread1_shSelSocketMode.Cells.Get(93, 0).ParseFormatString = "n"
        Me.FpSpread1_shSelSocketMode.Cells.Get(93, 0).Value = 94
        Me.FpSpread1_shSelSocketMode.Cells.Get(94, 0).ParseFormatInfo = CType(System_Globalization_CultureInfo1.NumberFormat.Clone(), System.IFormatProvider)
        CType(Me.FpSpread1_shSelSocketMode.Cells.Get(94, 0).ParseFormatInfo, System.Globalization.NumberFormatInfo).NumberDecimalDigits = 0
        Me.FpSpread1_shSelSocketMode.Cells.Get(94, 0).ParseFormatString = "n"
        Me.FpSpread1_shSelSocketMode.Cells.Get(94, 0).Value = 95
        Me.FpSpread1_shSelSocketMode.Cells.Get(95, 0).ParseFormatInfo = CType(System_Globalization_CultureInfo1.NumberFormat.Clone(), System.IFormatProvider)
        CType(Me.FpSpread1_shSelSocketMode.Cells.Get(95, 0).ParseFormatInfo, System.Globalization.NumberFormatInfo).NumberDecimalDigits = 0
        Me.FpSpread1_shSelSocketMode.Cells.Get(95, 0).ParseFormatString = "n"
        Me.FpSpread1_shSelSocketMode.Cells.Get(95, 0).Value = 96
        Me.FpSpread1_shSelSocketMode.Cells.Get(96, 0).ParseFormatInfo = CType(System_Globalization_CultureInfo1.NumberFormat.Clone(), System.IFormatProvider)
        CType(Me.FpSpread1_shSelSocketMode.Cells.Get(96, 0).ParseFormatInfo, System.Globalization.NumberFormatInfo).NumberDecimalDigits = 0
        Me.FpSpread1_shSelSocketMode.Cells.Get(96, 0).ParseFormatString = "n"
        Me.FpSpread1_shSelSocketMode.Cells.Get(96, 0).Value = 97
        Me.FpSpread1_shSelSocketMode.Cells.Get(97, 0).ParseFormatInfo = CType(System_Globalization_CultureInfo1.NumberFormat.Clone(), System.IFormatProvider)
        CType(Me.FpSpread1_shSelSocketMode.Cells.Get(97, 0).ParseFormatInfo, System.Globalization.NumberFormatInfo).NumberDecimalDigits = 0
        Me.FpSpread1_shSelSocketMode.Cells.Get(97, 0).ParseFormatString = "n"
        Me.FpSpread1_shSelSocketMode.Cells.Get(97, 0).Value = 98
        Me.FpSpread1_shSelSocketMode.Cells.Get(98, 0).ParseFormatInfo = CType(System_Globalization_CultureInfo1.NumberFormat.Clone(), System.IFormatProvider)
        CType(Me.FpSpread1_shSelSocketMode.Cells.Get(98, 0).ParseFormatInfo, System.Globalization.NumberFormatInfo).NumberDecimalDigits = 0
        Me.FpSpread1_shSelSocketMode.Cells.Get(98, 0).ParseFormatString = "n"
        Me.FpSpread1_shSelSocketMode.Cells.Get(98, 0).Value = 99
        Me.FpSpread1_shSelSocketMode.ColumnFooter.DefaultStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.FpSpread1_shSelSocketMode.ColumnFooter.DefaultStyle.Parent = "HeaderDefault"
        Me.FpSpread1_shSelSocketMode.ColumnFooterSheetCornerStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.FpSpread1_shSelSocketMode.ColumnFooterSheetCornerStyle.Parent = "RowHeaderDefault"
        Me.FpSpread1_shSelSocketMode.ColumnHeader.Cells.Get(0, 0).Value = "Ch No"
        Me.FpSpread1_shSelSocketMode.ColumnHeader.Cells.Get(0, 1).Value = "Ch Name"
        Me.FpSpread1_shSelSocketMode.ColumnHeader.Cells.Get(0, 2).Value = "Socket No"
        Me.FpSpread1_shSelSocketMode.ColumnHeader.Cells.Get(0, 3).Value = "Socket Name"
        Me.FpSpread1_shSelSocketMode.ColumnHeader.DefaultStyle.BackColor = System.Drawing.Color.Cyan
        Me.FpSpread1_shSelSocketMode.ColumnHeader.DefaultStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.FpSpread1_shSelSocketMode.ColumnHeader.DefaultStyle.Parent = "HeaderDefault"
        Me.FpSpread1_shSelSocketMode.ColumnHeader.Rows.Get(0).Height = 36.0!
        Me.FpSpread1_shSelSocketMode.Columns.Get(0).Label = "Ch No"
        Me.FpSpread1_shSelSocketMode.Columns.Get(0).StyleName = "DisableNumber"
        Me.FpSpread1_shSelSocketMode.Columns.Get(0).Width = 63.0!
        Me.FpSpread1_shSelSocketMode.Columns.Get(1).Label = "Ch Name"
        Me.FpSpread1_shSelSocketMode.Columns.Get(1).StyleName = "DisableText"
        Me.FpSpread1_shSelSocketMode.Columns.Get(1).Width = 175.0!
        Me.FpSpread1_shSelSocketMode.Columns.Get(2).Label = "Socket No"
        Me.FpSpread1_shSelSocketMode.Columns.Get(2).StyleName = "ComboSocketNo"
        Me.FpSpread1_shSelSocketMode.Columns.Get(2).Width = 80.0!
        Me.FpSpread1_shSelSocketMode.Columns.Get(3).Label = "Socket Name"
        Me.FpSpread1_shSelSocketMode.Columns.Get(3).StyleName = "SocketNameText"
        Me.FpSpread1_shSelSocketMode.Columns.Get(3).Width = 187.0!
        Me.FpSpread1_shSelSocketMode.FilterBar.DefaultStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.FpSpread1_shSelSocketMode.FilterBar.DefaultStyle.Parent = "FilterBarDefault"
        Me.FpSpread1_shSelSocketMode.FilterBarHeaderStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.FpSpread1_shSelSocketMode.FilterBarHeaderStyle.Parent = "RowHeaderDefault"
        Me.FpSpread1_shSelSocketMode.FrozenColumnCount = 3
        Me.FpSpread1_shSelSocketMode.GrayAreaBackColor = System.Drawing.SystemColors.ControlDark
        Me.FpSpread1_shSelSocketMode.HorizontalGridLine = New FarPoint.Win.Spread.GridLine(FarPoint.Win.Spread.GridLineType.None)
        Me.FpSpread1_shSelSocketMode.RowHeader.Columns.Default.Resizable = False
        Me.FpSpread1_shSelSocketMode.RowHeader.DefaultStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.FpSpread1_shSelSocketMode.RowHeader.DefaultStyle.Parent = "RowHeaderDefault"
        Me.FpSpread1_shSelSocketMode.RowHeader.Visible = False
        Me.FpSpread1_shSelSocketMode.Rows.Get(95).Height = 22.0!
        Me.FpSpread1_shSelSocketMode.Rows.Get(96).Locked = False
        Me.FpSpread1_shSelSocketMode.SelectionPolicy = FarPoint.Win.Spread.Model.SelectionPolicy.MultiRange
        Me.FpSpread1_shSelSocketMode.SheetCornerStyleName = "HeaderBase"
        Me.FpSpread1_shSelSocketMode.VerticalGridLine = New FarPoint.Win.Spread.GridLine(FarPoint.Win.Spread.GridLineType.None)
        Me.FpSpread1_shSelSocketMode.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.A1
        '
        'FpSpread1_shChCallMode
        '
        Me.FpSpread1_shChCallMode.Reset()
        Me.FpSpread1_shChCallMode.SheetName = "shChCallMode"
        '  Formulas and custom names must be loaded with R1C1 reference style
        Me.FpSpread1_shChCallMode.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.R1C1
        Me.FpSpread1_shChCallMode.ColumnCount = 8
        Me.FpSpread1_shChCallMode.RowCount = 64
        Me.FpSpread1_shChCallMode.AutoCalculation = False
        Me.FpSpread1_shChCallMode.Cells.Get(0, 1).ParseFormatInfo = CType(System_Globalization_CultureInfo1.NumberFormat.Clone(), System.IFormatProvider)
        CType(Me.FpSpread1_shChCallMode.Cells.Get(0, 1).ParseFormatInfo, System.Globalization.NumberFormatInfo).NumberDecimalDigits = 0
        Me.FpSpread1_shChCallMode.Cells.Get(0, 1).ParseFormatString = "n"
        Me.FpSpread1_shChCallMode.Cells.Get(0, 1).Value = 1
        Me.FpSpread1_shChCallMode.Cells.Get(1, 1).ParseFormatInfo = CType(System_Globalization_CultureInfo1.NumberFormat.Clone(), System.IFormatProvider)
        CType(Me.FpSpread1_shChCallMode.Cells.Get(1, 1).ParseFormatInfo, System.Globalization.NumberFormatInfo).NumberDecimalDigits = 0
        Me.FpSpread1_shChCallMode.Cells.Get(1, 1).ParseFormatString = "n"
        Me.FpSpread1_shChCallMode.Cells.Get(1, 1).Value = 2
        Me.FpSpread1_shChCallMode.Cells.Get(2, 1).ParseFormatInfo = CType(System_Globalization_CultureInfo1.NumberFormat.Clone(), System.IFormatProvider)
        CType(Me.FpSpread1_shChCallMode.Cells.Get(2, 1).ParseFormatInfo, System.Globalization.NumberFormatInfo).NumberDecimalDigits = 0
        Me.FpSpread1_shChCallMode.Cells.Get(2, 1).ParseFormatString = "n"
        Me.FpSpread1_shChCallMode.Cells.Get(2, 1).Value = 3
        Me.FpSpread1_shChCallMode.Cells.Get(3, 1).ParseFormatInfo = CType(System_Globalization_CultureInfo1.NumberFormat.Clone(), System.IFormatProvider)
        CType(Me.FpSpread1_shChCallMode.Cells.Get(3, 1).ParseFormatInfo, System.Globalization.NumberFormatInfo).NumberDecimalDigits = 0
        Me.FpSpread1_shChCallMode.Cells.Get(3, 1).ParseFormatString = "n"
        Me.FpSpread1_shChCallMode.Cells.Get(3, 1).Value = 4
        Me.FpSpread1_shChCallMode.Cells.Get(4, 1).ParseFormatInfo = CType(System_Globalization_CultureInfo1.NumberFormat.Clone(), System.IFormatProvider)
        CType(Me.FpSpread1_shChCallMode.Cells.Get(4, 1).ParseFormatInfo, System.Globalization.NumberFormatInfo).NumberDecimalDigits = 0
        Me.FpSpread1_shChCallMode.Cells.Get(4, 1).ParseFormatString = "n"
        Me.FpSpread1_shChCallMode.Cells.Get(4, 1).Value = 5
        Me.FpSpread1_shChCallMode.Cells.Get(5, 1).ParseFormatInfo = CType(System_Globalization_CultureInfo1.NumberFormat.Clone(), System.IFormatProvider)
        CType(Me.FpSpread1_shChCallMode.Cells.Get(5, 1).ParseFormatInfo, System.Globalization.NumberFormatInfo).NumberDecimalDigits = 0
        Me.FpSpread1_shChCallMode.Cells.Get(5, 1).ParseFormatString = "n"
        Me.FpSpread1_shChCallMode.Cells.Get(5, 1).Value = 6
        Me.FpSpread1_shChCallMode.Cells.Get(6, 1).ParseFormatInfo = CType(System_Globalization_CultureInfo1.NumberFormat.Clone(), System.IFormatProvider)
        CType(Me.FpSpread1_shChCallMode.Cells.Get(6, 1).ParseFormatInfo, System.Globalization.NumberFormatInfo).NumberDecimalDigits = 0
        Me.FpSpread1_shChCallMode.Cells.Get(6, 1).ParseFormatString = "n"
        Me.FpSpread1_shChCallMode.Cells.Get(6, 1).Value = 7
        Me.FpSpread1_shChCallMode.Cells.Get(7, 1).ParseFormatInfo = CType(System_Globalization_CultureInfo1.NumberFormat.Clone(), System.IFormatProvider)
        CType(Me.FpSpread1_shChCallMode.Cells.Get(7, 1).ParseFormatInfo, System.Globalization.NumberFormatInfo).NumberDecimalDigits = 0
        Me.FpSpread1_shChCallMode.Cells.Get(7, 1).ParseFormatString = "n"
        Me.FpSpread1_shChCallMode.Cells.Get(7, 1).Value = 8
        Me.FpSpread1_shChCallMode.Cells.Get(8, 1).ParseFormatInfo = CType(System_Globalization_CultureInfo1.NumberFormat.Clone(), System.IFormatProvider)
        CType(Me.FpSpread1_shChCallMode.Cells.Get(8, 1).ParseFormatInfo, System.Globalization.NumberFormatInfo).NumberDecimalDigits = 0
        Me.FpSpread1_shChCallMode.Cells.Get(8, 1).ParseFormatString = "n"
        Me.FpSpread1_shChCallMode.Cells.Get(8, 1).Value = 9
        Me.FpSpread1_shChCallMode.Cells.Get(9, 1).ParseFormatInfo = CType(System_Globalization_CultureInfo1.NumberFormat.Clone(), System.IFormatProvider)
        CType(Me.FpSpread1_shChCallMode.Cells.Get(9, 1).ParseFormatInfo, System.Globalization.NumberFormatInfo).NumberDecimalDigits = 0
        Me.FpSpread1_shChCallMode.Cells.Get(9, 1).ParseFormatString = "n"
        Me.FpSpread1_shChCallMode.Cells.Get(9, 1).Value = 10
        Me.FpSpread1_shChCallMode.Cells.Get(10, 1).ParseFormatInfo = CType(System_Globalization_CultureInfo1.NumberFormat.Clone(), System.IFormatProvider)
        CType(Me.FpSpread1_shChCallMode.Cells.Get(10, 1).ParseFormatInfo, System.Globalization.NumberFormatInfo).NumberDecimalDigits = 0
        Me.FpSpread1_shChCallMode.Cells.Get(10, 1).ParseFormatString = "n"
        Me.FpSpread1_shChCallMode.Cells.Get(10, 1).Value = 11
        Me.FpSpread1_shChCallMode.Cells.Get(11, 1).ParseFormatInfo = CType(System_Globalization_CultureInfo1.NumberFormat.Clone(), System.IFormatProvider)
        CType(Me.FpSpread1_shChCallMode.Cells.Get(11, 1).ParseFormatInfo, System.Globalization.NumberFormatInfo).NumberDecimalDigits = 0
        Me.FpSpread1_shChCallMode.Cells.Get(11, 1).ParseFormatString = "n"
        Me.FpSpread1_shChCallMode.Cells.Get(11, 1).Value = 12
        Me.FpSpread1_shChCallMode.Cells.Get(12, 1).ParseFormatInfo = CType(System_Globalization_CultureInfo1.NumberFormat.Clone(), System.IFormatProvider)
        CType(Me.FpSpread1_shChCallMode.Cells.Get(12, 1).ParseFormatInfo, System.Globalization.NumberFormatInfo).NumberDecimalDigits = 0
        Me.FpSpread1_shChCallMode.Cells.Get(12, 1).ParseFormatString = "n"
        Me.FpSpread1_shChCallMode.Cells.Get(12, 1).Value = 13
        Me.FpSpread1_shChCallMode.Cells.Get(13, 1).ParseFormatInfo = CType(System_Globalization_CultureInfo1.NumberFormat.Clone(), System.IFormatProvider)
        CType(Me.FpSpread1_shChCallMode.Cells.Get(13, 1).ParseFormatInfo, System.Globalization.NumberFormatInfo).NumberDecimalDigits = 0
        Me.FpSpread1_shChCallMode.Cells.Get(13, 1).ParseFormatString = "n"
        Me.FpSpread1_shChCallMode.Cells.Get(13, 1).Value = 14
        Me.FpSpread1_shChCallMode.Cells.Get(14, 1).ParseFormatInfo = CType(System_Globalization_CultureInfo1.NumberFormat.Clone(), System.IFormatProvider)
        CType(Me.FpSpread1_shChCallMode.Cells.Get(14, 1).ParseFormatInfo, System.Globalization.NumberFormatInfo).NumberDecimalDigits = 0
        Me.FpSpread1_shChCallMode.Cells.Get(14, 1).ParseFormatString = "n"
        Me.FpSpread1_shChCallMode.Cells.Get(14, 1).Value = 15
        Me.FpSpread1_shChCallMode.Cells.Get(15, 1).ParseFormatInfo = CType(System_Globalization_CultureInfo1.NumberFormat.Clone(), System.IFormatProvider)
        CType(Me.FpSpread1_shChCallMode.Cells.Get(15, 1).ParseFormatInfo, System.Globalization.NumberFormatInfo).NumberDecimalDigits = 0
        Me.FpSpread1_shChCallMode.Cells.Get(15, 1).ParseFormatString = "n"
        Me.FpSpread1_shChCallMode.Cells.Get(15, 1).Value = 16
        Me.FpSpread1_shChCallMode.Cells.Get(16, 1).ParseFormatInfo = CType(System_Globalization_CultureInfo1.NumberFormat.Clone(), System.IFormatProvider)
        CType(Me.FpSpread1_shChCallMode.Cells.Get(16, 1).ParseFormatInfo, System.Globalization.NumberFormatInfo).NumberDecimalDigits = 0
        Me.FpSpread1_shChCallMode.Cells.Get(16, 1).ParseFormatString = "n"
        Me.FpSpread1_shChCallMode.Cells.Get(16, 1).Value = 17
        Me.FpSpread1_shChCallMode.Cells.Get(17, 1).ParseFormatInfo = CType(System_Globalization_CultureInfo1.NumberFormat.Clone(), System.IFormatProvider)
        CType(Me.FpSpread1_shChCallMode.Cells.Get(17, 1).ParseFormatInfo, System.Globalization.NumberFormatInfo).NumberDecimalDigits = 0
        Me.FpSpread1_shChCallMode.Cells.Get(17, 1).ParseFormatString = "n"
        Me.FpSpread1_shChCallMode.Cells.Get(17, 1).Value = 18
        Me.FpSpread1_shChCallMode.Cells.Get(18, 1).ParseFormatInfo = CType(System_Globalization_CultureInfo1.NumberFormat.Clone(), System.IFormatProvider)
        CType(Me.FpSpread1_shChCallMode.Cells.Get(18, 1).ParseFormatInfo, System.Globalization.NumberFormatInfo).NumberDecimalDigits = 0
        Me.FpSpread1_shChCallMode.Cells.Get(18, 1).ParseFormatString = "n"
        Me.FpSpread1_shChCallMode.Cells.Get(18, 1).Value = 19
        Me.FpSpread1_shChCallMode.Cells.Get(19, 1).ParseFormatInfo = CType(System_Globalization_CultureInfo1.NumberFormat.Clone(), System.IFormatProvider)
        CType(Me.FpSpread1_shChCallMode.Cells.Get(19, 1).ParseFormatInfo, System.Globalization.NumberFormatInfo).NumberDecimalDigits = 0
        Me.FpSpread1_shChCallMode.Cells.Get(19, 1).ParseFormatString = "n"
        Me.FpSpread1_shChCallMode.Cells.Get(19, 1).Value = 20
        Me.FpSpread1_shChCallMode.Cells.Get(20, 1).ParseFormatInfo = CType(System_Globalization_CultureInfo1.NumberFormat.Clone(), System.IFormatProvider)
        CType(Me.FpSpread1_shChCallMode.Cells.Get(20, 1).ParseFormatInfo, System.Globalization.NumberFormatInfo).NumberDecimalDigits = 0
        Me.FpSpread1_shChCallMode.Cells.Get(20, 1).ParseFormatString = "n"
        Me.FpSpread1_shChCallMode.Cells.Get(20, 1).Value = 21
        Me.FpSpread1_shChCallMode.Cells.Get(21, 1).ParseFormatInfo = CType(System_Globalization_CultureInfo1.NumberFormat.Clone(), System.IFormatProvider)
        CType(Me.FpSpread1_shChCallMode.Cells.Get(21, 1).ParseFormatInfo, System.Globalization.NumberFormatInfo).NumberDecimalDigits = 0
        Me.FpSpread1_shChCallMode.Cells.Get(21, 1).ParseFormatString = "n"
        Me.FpSpread1_shChCallMode.Cells.Get(21, 1).Value = 22
        Me.FpSpread1_shChCallMode.Cells.Get(22, 1).ParseFormatInfo = CType(System_Globalization_CultureInfo1.NumberFormat.Clone(), System.IFormatProvider)
        CType(Me.FpSpread1_shChCallMode.Cells.Get(22, 1).ParseFormatInfo, System.Globalization.NumberFormatInfo).NumberDecimalDigits = 0
        Me.FpSpread1_shChCallMode.Cells.Get(22, 1).ParseFormatString = "n"
        Me.FpSpread1_shChCallMode.Cells.Get(22, 1).Value = 23
        Me.FpSpread1_shChCallMode.Cells.Get(23, 1).ParseFormatInfo = CType(System_Globalization_CultureInfo1.NumberFormat.Clone(), System.IFormatProvider)
        CType(Me.FpSpread1_shChCallMode.Cells.Get(23, 1).ParseFormatInfo, System.Globalization.NumberFormatInfo).NumberDecimalDigits = 0
        Me.FpSpread1_shChCallMode.Cells.Get(23, 1).ParseFormatString = "n"
        Me.FpSpread1_shChCallMode.Cells.Get(23, 1).Value = 24
        Me.FpSpread1_shChCallMode.Cells.Get(24, 1).ParseFormatInfo = CType(System_Globalization_CultureInfo1.NumberFormat.Clone(), System.IFormatProvider)
        CType(Me.FpSpread1_shChCallMode.Cells.Get(24, 1).ParseFormatInfo, System.Globalization.NumberFormatInfo).NumberDecimalDigits = 0
        Me.FpSpread1_shChCallMode.Cells.Get(24, 1).ParseFormatString = "n"
        Me.FpSpread1_shChCallMode.Cells.Get(24, 1).Value = 25
        Me.FpSpread1_shChCallMode.Cells.Get(25, 1).ParseFormatInfo = CType(System_Globalization_CultureInfo1.NumberFormat.Clone(), System.IFormatProvider)
        CType(Me.FpSpread1_shChCallMode.Cells.Get(25, 1).ParseFormatInfo, System.Globalization.NumberFormatInfo).NumberDecimalDigits = 0
        Me.FpSpread1_shChCallMode.Cells.Get(25, 1).ParseFormatString = "n"
        Me.FpSpread1_shChCallMode.Cells.Get(25, 1).Value = 26
        Me.FpSpread1_shChCallMode.Cells.Get(26, 1).ParseFormatInfo = CType(System_Globalization_CultureInfo1.NumberFormat.Clone(), System.IFormatProvider)
        CType(Me.FpSpread1_shChCallMode.Cells.Get(26, 1).ParseFormatInfo, System.Globalization.NumberFormatInfo).NumberDecimalDigits = 0
        Me.FpSpread1_shChCallMode.Cells.Get(26, 1).ParseFormatString = "n"
        Me.FpSpread1_shChCallMode.Cells.Get(26, 1).Value = 27
        Me.FpSpread1_shChCallMode.Cells.Get(27, 1).ParseFormatInfo = CType(System_Globalization_CultureInfo1.NumberFormat.Clone(), System.IFormatProvider)
        CType(Me.FpSpread1_shChCallMode.Cells.Get(27, 1).ParseFormatInfo, System.Globalization.NumberFormatInfo).NumberDecimalDigits = 0
        Me.FpSpread1_shChCallMode.Cells.Get(27, 1).ParseFormatString = "n"
        Me.FpSpread1_shChCallMode.Cells.Get(27, 1).Value = 28
        Me.FpSpread1_shChCallMode.Cells.Get(28, 1).ParseFormatInfo = CType(System_Globalization_CultureInfo1.NumberFormat.Clone(), System.IFormatProvider)
        CType(Me.FpSpread1_shChCallMode.Cells.Get(28, 1).ParseFormatInfo, System.Globalization.NumberFormatInfo).NumberDecimalDigits = 0
        Me.FpSpread1_shChCallMode.Cells.Get(28, 1).ParseFormatString = "n"
        Me.FpSpread1_shChCallMode.Cells.Get(28, 1).Value = 29
        Me.FpSpread1_shChCallMode.Cells.Get(29, 1).ParseFormatInfo = CType(System_Globalization_CultureInfo1.NumberFormat.Clone(), System.IFormatProvider)
        CType(Me.FpSpread1_shChCallMode.Cells.Get(29, 1).ParseFormatInfo, System.Globalization.NumberFormatInfo).NumberDecimalDigits = 0
        Me.FpSpread1_shChCallMode.Cells.Get(29, 1).ParseFormatString = "n"
        Me.FpSpread1_shChCallMode.Cells.Get(29, 1).Value = 30
        Me.FpSpread1_shChCallMode.Cells.Get(30, 1).ParseFormatInfo = CType(System_Globalization_CultureInfo1.NumberFormat.Clone(), System.IFormatProvider)
        CType(Me.FpSpread1_shChCallMode.Cells.Get(30, 1).ParseFormatInfo, System.Globalization.NumberFormatInfo).NumberDecimalDigits = 0
        Me.FpSpread1_shChCallMode.Cells.Get(30, 1).ParseFormatString = "n"
        Me.FpSpread1_shChCallMode.Cells.Get(30, 1).Value = 31
        Me.FpSpread1_shChCallMode.Cells.Get(31, 1).ParseFormatInfo = CType(System_Globalization_CultureInfo1.NumberFormat.Clone(), System.IFormatProvider)
        CType(Me.FpSpread1_shChCallMode.Cells.Get(31, 1).ParseFormatInfo, System.Globalization.NumberFormatInfo).NumberDecimalDigits = 0
        Me.FpSpread1_shChCallMode.Cells.Get(31, 1).ParseFormatString = "n"
        Me.FpSpread1_shChCallMode.Cells.Get(31, 1).Value = 32
        Me.FpSpread1_shChCallMode.Cells.Get(32, 1).ParseFormatInfo = CType(System_Globalization_CultureInfo1.NumberFormat.Clone(), System.IFormatProvider)
        CType(Me.FpSpread1_shChCallMode.Cells.Get(32, 1).ParseFormatInfo, System.Globalization.NumberFormatInfo).NumberDecimalDigits = 0
        Me.FpSpread1_shChCallMode.Cells.Get(32, 1).ParseFormatString = "n"
        Me.FpSpread1_shChCallMode.Cells.Get(32, 1).Value = 33
        Me.FpSpread1_shChCallMode.Cells.Get(33, 1).ParseFormatInfo = CType(System_Globalization_CultureInfo1.NumberFormat.Clone(), System.IFormatProvider)
        CType(Me.FpSpread1_shChCallMode.Cells.Get(33, 1).ParseFormatInfo, System.Globalization.NumberFormatInfo).NumberDecimalDigits = 0
        Me.FpSpread1_shChCallMode.Cells.Get(33, 1).ParseFormatString = "n"
        Me.FpSpread1_shChCallMode.Cells.Get(33, 1).Value = 34
        Me.FpSpread1_shChCallMode.Cells.Get(34, 1).ParseFormatInfo = CType(System_Globalization_CultureInfo1.NumberFormat.Clone(), System.IFormatProvider)
        CType(Me.FpSpread1_shChCallMode.Cells.Get(34, 1).ParseFormatInfo, System.Globalization.NumberFormatInfo).NumberDecimalDigits = 0
        Me.FpSpread1_shChCallMode.Cells.Get(34, 1).ParseFormatString = "n"
        Me.FpSpread1_shChCallMode.Cells.Get(34, 1).Value = 35
        Me.FpSpread1_shChCallMode.Cells.Get(35, 1).ParseFormatInfo = CType(System_Globalization_CultureInfo1.NumberFormat.Clone(), System.IFormatProvider)
        CType(Me.FpSpread1_shChCallMode.Cells.Get(35, 1).ParseFormatInfo, System.Globalization.NumberFormatInfo).NumberDecimalDigits = 0
        Me.FpSpread1_shChCallMode.Cells.Get(35, 1).ParseFormatString = "n"
        Me.FpSpread1_shChCallMode.Cells.Get(35, 1).Value = 36
        Me.FpSpread1_shChCallMode.Cells.Get(36, 1).ParseFormatInfo = CType(System_Globalization_CultureInfo1.NumberFormat.Clone(), System.IFormatProvider)
        CType(Me.FpSpread1_shChCallMode.Cells.Get(36, 1).ParseFormatInfo, System.Globalization.NumberFormatInfo).NumberDecimalDigits = 0
        Me.FpSpread1_shChCallMode.Cells.Get(36, 1).ParseFormatString = "n"
        Me.FpSpread1_shChCallMode.Cells.Get(36, 1).Value = 37
        Me.FpSpread1_shChCallMode.Cells.Get(37, 1).ParseFormatInfo = CType(System_Globalization_CultureInfo1.NumberFormat.Clone(), System.IFormatProvider)
        CType(Me.FpSpread1_shChCallMode.Cells.Get(37, 1).ParseFormatInfo, System.Globalization.NumberFormatInfo).NumberDecimalDigits = 0
        Me.FpSpread1_shChCallMode.Cells.Get(37, 1).ParseFormatString = "n"
        Me.FpSpread1_shChCallMode.Cells.Get(37, 1).Value = 38
        Me.FpSpread1_shChCallMode.Cells.Get(38, 1).ParseFormatInfo = CType(System_Globalization_CultureInfo1.NumberFormat.Clone(), System.IFormatProvider)
        CType(Me.FpSpread1_shChCallMode.Cells.Get(38, 1).ParseFormatInfo, System.Globalization.NumberFormatInfo).NumberDecimalDigits = 0
        Me.FpSpread1_shChCallMode.Cells.Get(38, 1).ParseFormatString = "n"
        Me.FpSpread1_shChCallMode.Cells.Get(38, 1).Value = 39
        Me.FpSpread1_shChCallMode.Cells.Get(39, 1).ParseFormatInfo = CType(System_Globalization_CultureInfo1.NumberFormat.Clone(), System.IFormatProvider)
        CType(Me.FpSpread1_shChCallMode.Cells.Get(39, 1).ParseFormatInfo, System.Globalization.NumberFormatInfo).NumberDecimalDigits = 0
        Me.FpSpread1_shChCallMode.Cells.Get(39, 1).ParseFormatString = "n"
        Me.FpSpread1_shChCallMode.Cells.Get(39, 1).Value = 40
        Me.FpSpread1_shChCallMode.Cells.Get(40, 1).ParseFormatInfo = CType(System_Globalization_CultureInfo1.NumberFormat.Clone(), System.IFormatProvider)
        CType(Me.FpSpread1_shChCallMode.Cells.Get(40, 1).ParseFormatInfo, System.Globalization.NumberFormatInfo).NumberDecimalDigits = 0
        Me.FpSpread1_shChCallMode.Cells.Get(40, 1).ParseFormatString = "n"
        Me.FpSpread1_shChCallMode.Cells.Get(40, 1).Value = 41
        Me.FpSpread1_shChCallMode.Cells.Get(41, 1).ParseFormatInfo = CType(System_Globalization_CultureInfo1.NumberFormat.Clone(), System.IFormatProvider)
        CType(Me.FpSpread1_shChCallMode.Cells.Get(41, 1).ParseFormatInfo, System.Globalization.NumberFormatInfo).NumberDecimalDigits = 0
        Me.FpSpread1_shChCallMode.Cells.Get(41, 1).ParseFormatString = "n"
        Me.FpSpread1_shChCallMode.Cells.Get(41, 1).Value = 42
        Me.FpSpread1_shChCallMode.Cells.Get(42, 1).ParseFormatInfo = CType(System_Globalization_CultureInfo1.NumberFormat.Clone(), System.IFormatProvider)
        CType(Me.FpSpread1_shChCallMode.Cells.Get(42, 1).ParseFormatInfo, System.Globalization.NumberFormatInfo).NumberDecimalDigits = 0
        Me.FpSpread1_shChCallMode.Cells.Get(42, 1).ParseFormatString = "n"
        Me.FpSpread1_shChCallMode.Cells.Get(42, 1).Value = 43
        Me.FpSpread1_shChCallMode.Cells.Get(43, 1).ParseFormatInfo = CType(System_Globalization_CultureInfo1.NumberFormat.Clone(), System.IFormatProvider)
        CType(Me.FpSpread1_shChCallMode.Cells.Get(43, 1).ParseFormatInfo, System.Globalization.NumberFormatInfo).NumberDecimalDigits = 0
        Me.FpSpread1_shChCallMode.Cells.Get(43, 1).ParseFormatString = "n"
        Me.FpSpread1_shChCallMode.Cells.Get(43, 1).Value = 44
        Me.FpSpread1_shChCallMode.Cells.Get(44, 1).ParseFormatInfo = CType(System_Globalization_CultureInfo1.NumberFormat.Clone(), System.IFormatProvider)
        CType(Me.FpSpread1_shChCallMode.Cells.Get(44, 1).ParseFormatInfo, System.Globalization.NumberFormatInfo).NumberDecimalDigits = 0
        Me.FpSpread1_shChCallMode.Cells.Get(44, 1).ParseFormatString = "n"
        Me.FpSpread1_shChCallMode.Cells.Get(44, 1).Value = 45
        Me.FpSpread1_shChCallMode.Cells.Get(45, 1).ParseFormatInfo = CType(System_Globalization_CultureInfo1.NumberFormat.Clone(), System.IFormatProvider)
        CType(Me.FpSpread1_shChCallMode.Cells.Get(45, 1).ParseFormatInfo, System.Globalization.NumberFormatInfo).NumberDecimalDigits = 0
        Me.FpSpread1_shChCallMode.Cells.Get(45, 1).ParseFormatString = "n"
        Me.FpSpread1_shChCallMode.Cells.Get(45, 1).Value = 46
        Me.FpSpread1_shChCallMode.Cells.Get(46, 1).ParseFormatInfo = CType(System_Globalization_CultureInfo1.NumberFormat.Clone(), System.IFormatProvider)
        CType(Me.FpSpread1_shChCallMode.Cells.Get(46, 1).ParseFormatInfo, System.Globalization.NumberFormatInfo).NumberDecimalDigits = 0
        Me.FpSpread1_shChCallMode.Cells.Get(46, 1).ParseFormatString = "n"
        Me.FpSpread1_shChCallMode.Cells.Get(46, 1).Value = 47
        Me.FpSpread1_shChCallMode.Cells.Get(47, 1).ParseFormatInfo = CType(System_Globalization_CultureInfo1.NumberFormat.Clone(), System.IFormatProvider)
        CType(Me.FpSpread1_shChCallMode.Cells.Get(47, 1).ParseFormatInfo, System.Globalization.NumberFormatInfo).NumberDecimalDigits = 0
        Me.FpSpread1_shChCallMode.Cells.Get(47, 1).ParseFormatString = "n"
        Me.FpSpread1_shChCallMode.Cells.Get(47, 1).Value = 48
        Me.FpSpread1_shChCallMode.Cells.Get(48, 1).ParseFormatInfo = CType(System_Globalization_CultureInfo1.NumberFormat.Clone(), System.IFormatProvider)
        CType(Me.FpSpread1_shChCallMode.Cells.Get(48, 1).ParseFormatInfo, System.Globalization.NumberFormatInfo).NumberDecimalDigits = 0
        Me.FpSpread1_shChCallMode.Cells.Get(48, 1).ParseFormatString = "n"
        Me.FpSpread1_shChCallMode.Cells.Get(48, 1).Value = 49
        Me.FpSpread1_shChCallMode.Cells.Get(49, 1).ParseFormatInfo = CType(System_Globalization_CultureInfo1.NumberFormat.Clone(), System.IFormatProvider)
        CType(Me.FpSpread1_shChCallMode.Cells.Get(49, 1).ParseFormatInfo, System.Globalization.NumberFormatInfo).NumberDecimalDigits = 0
        Me.FpSpread1_shChCallMode.Cells.Get(49, 1).ParseFormatString = "n"
        Me.FpSpread1_shChCallMode.Cells.Get(49, 1).Value = 50
        Me.FpSpread1_shChCallMode.Cells.Get(50, 1).ParseFormatInfo = CType(System_Globalization_CultureInfo1.NumberFormat.Clone(), System.IFormatProvider)
        CType(Me.FpSpread1_shChCallMode.Cells.Get(50, 1).ParseFormatInfo, System.Globalization.NumberFormatInfo).NumberDecimalDigits = 0
        Me.FpSpread1_shChCallMode.Cells.Get(50, 1).ParseFormatString = "n"
        Me.FpSpread1_shChCallMode.Cells.Get(50, 1).Value = 51
        Me.FpSpread1_shChCallMode.Cells.Get(51, 1).ParseFormatInfo = CType(System_Globalization_CultureInfo1.NumberFormat.Clone(), System.IFormatProvider)
        CType(Me.FpSpread1_shChCallMode.Cells.Get(51, 1).ParseFormatInfo, System.Globalization.NumberFormatInfo).NumberDecimalDigits = 0
        Me.FpSpread1_shChCallMode.Cells.Get(51, 1).ParseFormatString = "n"
        Me.FpSpread1_shChCallMode.Cells.Get(51, 1).Value = 52
        Me.FpSpread1_shChCallMode.Cells.Get(52, 1).ParseFormatInfo = CType(System_Globalization_CultureInfo1.NumberFormat.Clone(), System.IFormatProvider)
        CType(Me.FpSpread1_shChCallMode.Cells.Get(52, 1).ParseFormatInfo, System.Globalization.NumberFormatInfo).NumberDecimalDigits = 0
        Me.FpSpread1_shChCallMode.Cells.Get(52, 1).ParseFormatString = "n"
        Me.FpSpread1_shChCallMode.Cells.Get(52, 1).Value = 53
        Me.FpSpread1_shChCallMode.Cells.Get(53, 1).ParseFormatInfo = CType(System_Globalization_CultureInfo1.NumberFormat.Clone(), System.IFormatProvider)
        CType(Me.FpSpread1_shChCallMode.Cells.Get(53, 1).ParseFormatInfo, System.Globalization.NumberFormatInfo).NumberDecimalDigits = 0
        Me.FpSpread1_shChCallMode.Cells.Get(53, 1).ParseFormatString = "n"
        Me.FpSpread1_shChCallMode.Cells.Get(53, 1).Value = 54
        Me.FpSpread1_shChCallMode.Cells.Get(54, 1).ParseFormatInfo = CType(System_Globalization_CultureInfo1.NumberFormat.Clone(), System.IFormatProvider)
        CType(Me.FpSpread1_shChCallMode.Cells.Get(54, 1).ParseFormatInfo, System.Globalization.NumberFormatInfo).NumberDecimalDigits = 0
        Me.FpSpread1_shChCallMode.Cells.Get(54, 1).ParseFormatString = "n"
        Me.FpSpread1_shChCallMode.Cells.Get(54, 1).Value = 55
        Me.FpSpread1_shChCallMode.Cells.Get(55, 1).ParseFormatInfo = CType(System_Globalization_CultureInfo1.NumberFormat.Clone(), System.IFormatProvider)
        CType(Me.FpSpread1_shChCallMode.Cells.Get(55, 1).ParseFormatInfo, System.Globalization.NumberFormatInfo).NumberDecimalDigits = 0
        Me.FpSpread1_shChCallMode.Cells.Get(55, 1).ParseFormatString = "n"
        Me.FpSpread1_shChCallMode.Cells.Get(55, 1).Value = 56
        Me.FpSpread1_shChCallMode.Cells.Get(56, 1).ParseFormatInfo = CType(System_Globalization_CultureInfo1.NumberFormat.Clone(), System.IFormatProvider)
        CType(Me.FpSpread1_shChCallMode.Cells.Get(56, 1).ParseFormatInfo, System.Globalization.NumberFormatInfo).NumberDecimalDigits = 0
        Me.FpSpread1_shChCallMode.Cells.Get(56, 1).ParseFormatString = "n"
        Me.FpSpread1_shChCallMode.Cells.Get(56, 1).Value = 57
        Me.FpSpread1_shChCallMode.Cells.Get(57, 1).ParseFormatInfo = CType(System_Globalization_CultureInfo1.NumberFormat.Clone(), System.IFormatProvider)
        CType(Me.FpSpread1_shChCallMode.Cells.Get(57, 1).ParseFormatInfo, System.Globalization.NumberFormatInfo).NumberDecimalDigits = 0
        Me.FpSpread1_shChCallMode.Cells.Get(57, 1).ParseFormatString = "n"
        Me.FpSpread1_shChCallMode.Cells.Get(57, 1).Value = 58
        Me.FpSpread1_shChCallMode.Cells.Get(58, 1).ParseFormatInfo = CType(System_Globalization_CultureInfo1.NumberFormat.Clone(), System.IFormatProvider)
        CType(Me.FpSpread1_shChCallMode.Cells.Get(58, 1).ParseFormatInfo, System.Globalization.NumberFormatInfo).NumberDecimalDigits = 0
        Me.FpSpread1_shChCallMode.Cells.Get(58, 1).ParseFormatString = "n"
        Me.FpSpread1_shChCallMode.Cells.Get(58, 1).Value = 59
        Me.FpSpread1_shChCallMode.Cells.Get(59, 1).ParseFormatInfo = CType(System_Globalization_CultureInfo1.NumberFormat.Clone(), System.IFormatProvider)
        CType(Me.FpSpread1_shChCallMode.Cells.Get(59, 1).ParseFormatInfo, System.Globalization.NumberFormatInfo).NumberDecimalDigits = 0
        Me.FpSpread1_shChCallMode.Cells.Get(59, 1).ParseFormatString = "n"
        Me.FpSpread1_shChCallMode.Cells.Get(59, 1).Value = 60
        Me.FpSpread1_shChCallMode.Cells.Get(60, 1).ParseFormatInfo = CType(System_Globalization_CultureInfo1.NumberFormat.Clone(), System.IFormatProvider)
        CType(Me.FpSpread1_shChCallMode.Cells.Get(60, 1).ParseFormatInfo, System.Globalization.NumberFormatInfo).NumberDecimalDigits = 0
        Me.FpSpread1_shChCallMode.Cells.Get(60, 1).ParseFormatString = "n"
        Me.FpSpread1_shChCallMode.Cells.Get(60, 1).Value = 61
        Me.FpSpread1_shChCallMode.Cells.Get(61, 1).ParseFormatInfo = CType(System_Globalization_CultureInfo1.NumberFormat.Clone(), System.IFormatProvider)
        CType(Me.FpSpread1_shChCallMode.Cells.Get(61, 1).ParseFormatInfo, System.Globalization.NumberFormatInfo).NumberDecimalDigits = 0
        Me.FpSpread1_shChCallMode.Cells.Get(61, 1).ParseFormatString = "n"
        Me.FpSpread1_shChCallMode.Cells.Get(61, 1).Value = 62
        Me.FpSpread1_shChCallMode.Cells.Get(62, 1).ParseFormatInfo = CType(System_Globalization_CultureInfo1.NumberFormat.Clone(), System.IFormatProvider)
        CType(Me.FpSpread1_shChCallMode.Cells.Get(62, 1).ParseFormatInfo, System.Globalization.NumberFormatInfo).NumberDecimalDigits = 0
        Me.FpSpread1_shChCallMode.Cells.Get(62, 1).ParseFormatString = "n"
        Me.FpSpread1_shChCallMode.Cells.Get(62, 1).Value = 63
        Me.FpSpread1_shChCallMode.ColumnFooter.DefaultStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.FpSpread1_shChCallMode.ColumnFooter.DefaultStyle.Parent = "HeaderDefault"
        Me.FpSpread1_shChCallMode.ColumnFooterSheetCornerStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.FpSpread1_shChCallMode.ColumnFooterSheetCornerStyle.Parent = "RowHeaderDefault"
        Me.FpSpread1_shChCallMode.ColumnHeader.Cells.Get(0, 0).Value = "Enabled"
        Me.FpSpread1_shChCallMode.ColumnHeader.Cells.Get(0, 1).Value = "Socket No"
        Me.FpSpread1_shChCallMode.ColumnHeader.Cells.Get(0, 2).Value = "Socket Name"
        Me.FpSpread1_shChCallMode.ColumnHeader.Cells.Get(0, 3).Value = "Ch No"
        Me.FpSpread1_shChCallMode.ColumnHeader.Cells.Get(0, 4).Value = "Ch Name"
        Me.FpSpread1_shChCallMode.ColumnHeader.Cells.Get(0, 5).Value = "近接センサ"
        Me.FpSpread1_shChCallMode.ColumnHeader.Cells.Get(0, 6).Value = "LED RED"
        Me.FpSpread1_shChCallMode.ColumnHeader.Cells.Get(0, 7).Value = "LED GREEN"
        Me.FpSpread1_shChCallMode.ColumnHeader.DefaultStyle.BackColor = System.Drawing.Color.Cyan
        Me.FpSpread1_shChCallMode.ColumnHeader.DefaultStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.FpSpread1_shChCallMode.ColumnHeader.DefaultStyle.Parent = "HeaderDefault"
        Me.FpSpread1_shChCallMode.ColumnHeader.Rows.Get(0).Height = 36.0!
        Me.FpSpread1_shChCallMode.Columns.Get(0).Label = "Enabled"
        Me.FpSpread1_shChCallMode.Columns.Get(0).StyleName = "EnabledCheck"
        Me.FpSpread1_shChCallMode.Columns.Get(1).Label = "Socket No"
        Me.FpSpread1_shChCallMode.Columns.Get(1).StyleName = "DisableNumber"
        Me.FpSpread1_shChCallMode.Columns.Get(1).Width = 65.0!
        Me.FpSpread1_shChCallMode.Columns.Get(2).Label = "Socket Name"
        Me.FpSpread1_shChCallMode.Columns.Get(2).StyleName = "EnableText"
        Me.FpSpread1_shChCallMode.Columns.Get(2).Width = 175.0!
        Me.FpSpread1_shChCallMode.Columns.Get(3).Label = "Ch No"
        Me.FpSpread1_shChCallMode.Columns.Get(3).StyleName = "ComboChannelNo"
        Me.FpSpread1_shChCallMode.Columns.Get(3).Width = 84.0!
        Me.FpSpread1_shChCallMode.Columns.Get(4).Label = "Ch Name"
        Me.FpSpread1_shChCallMode.Columns.Get(4).StyleName = "DisableText"
        Me.FpSpread1_shChCallMode.Columns.Get(4).Width = 175.0!
        Me.FpSpread1_shChCallMode.Columns.Get(5).Label = "近接センサ"
        Me.FpSpread1_shChCallMode.Columns.Get(5).StyleName = "OptionOnOff"
        Me.FpSpread1_shChCallMode.Columns.Get(5).Width = 104.0!
        Me.FpSpread1_shChCallMode.Columns.Get(6).Label = "LED RED"
        Me.FpSpread1_shChCallMode.Columns.Get(6).StyleName = "OptionOnOff"
        Me.FpSpread1_shChCallMode.Columns.Get(6).Width = 102.0!
        Me.FpSpread1_shChCallMode.Columns.Get(7).Label = "LED GREEN"
        Me.FpSpread1_shChCallMode.Columns.Get(7).StyleName = "OptionOnOff"
        Me.FpSpread1_shChCallMode.Columns.Get(7).Width = 113.0!
        Me.FpSpread1_shChCallMode.FilterBar.DefaultStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.FpSpread1_shChCallMode.FilterBar.DefaultStyle.Parent = "FilterBarDefault"
        Me.FpSpread1_shChCallMode.FilterBarHeaderStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.FpSpread1_shChCallMode.FilterBarHeaderStyle.Parent = "RowHeaderDefault"
        Me.FpSpread1_shChCallMode.FrozenColumnCount = 3
        Me.FpSpread1_shChCallMode.GrayAreaBackColor = System.Drawing.SystemColors.ControlDark
        Me.FpSpread1_shChCallMode.HorizontalGridLine = New FarPoint.Win.Spread.GridLine(FarPoint.Win.Spread.GridLineType.None)
        Me.FpSpread1_shChCallMode.RowHeader.Columns.Default.Resizable = False
        Me.FpSpread1_shChCallMode.RowHeader.DefaultStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.FpSpread1_shChCallMode.RowHeader.DefaultStyle.Parent = "RowHeaderDefault"
        Me.FpSpread1_shChCallMode.RowHeader.Visible = False
        Me.FpSpread1_shChCallMode.Rows.Get(63).Visible = False
        Me.FpSpread1_shChCallMode.SelectionPolicy = FarPoint.Win.Spread.Model.SelectionPolicy.MultiRange
        Me.FpSpread1_shChCallMode.SheetCornerStyleName = "HeaderBase"
        Me.FpSpread1_shChCallMode.VerticalGridLine = New FarPoint.Win.Spread.GridLine(FarPoint.Win.Spread.GridLineType.None)
        Me.FpSpread1_shChCallMode.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.A1
        '
        'Panel3
        '
        Me.Panel3.Controls.Add(Me.cmbModeSel)
        Me.Panel3.Controls.Add(Me.cmbSelConnection)
        Me.Panel3.Controls.Add(Me.cmbSocketNum)
        Me.Panel3.Controls.Add(Me.lblModeSel)
        Me.Panel3.Controls.Add(Me.lblSocketNum)
        Me.Panel3.Controls.Add(Me.lblSelConnection)
        Me.Panel3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel3.Location = New System.Drawing.Point(3, 3)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(694, 81)
        Me.Panel3.TabIndex = 2
        '
        'cmbModeSel
        '
        Me.cmbModeSel.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbModeSel.FormattingEnabled = True
        Me.cmbModeSel.Location = New System.Drawing.Point(146, 41)
        Me.cmbModeSel.Name = "cmbModeSel"
        Me.cmbModeSel.Size = New System.Drawing.Size(159, 20)
        Me.cmbModeSel.TabIndex = 6
        '
        'cmbSelConnection
        '
        Me.cmbSelConnection.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbSelConnection.FormattingEnabled = True
        Me.cmbSelConnection.Location = New System.Drawing.Point(564, 18)
        Me.cmbSelConnection.Name = "cmbSelConnection"
        Me.cmbSelConnection.Size = New System.Drawing.Size(121, 20)
        Me.cmbSelConnection.TabIndex = 5
        Me.cmbSelConnection.Visible = False
        '
        'cmbSocketNum
        '
        Me.cmbSocketNum.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbSocketNum.FormattingEnabled = True
        Me.cmbSocketNum.Location = New System.Drawing.Point(146, 15)
        Me.cmbSocketNum.Name = "cmbSocketNum"
        Me.cmbSocketNum.Size = New System.Drawing.Size(159, 20)
        Me.cmbSocketNum.TabIndex = 4
        '
        'lblModeSel
        '
        Me.lblModeSel.Location = New System.Drawing.Point(9, 44)
        Me.lblModeSel.Name = "lblModeSel"
        Me.lblModeSel.Size = New System.Drawing.Size(123, 20)
        Me.lblModeSel.TabIndex = 3
        Me.lblModeSel.Text = "ModeSelect"
        '
        'lblSocketNum
        '
        Me.lblSocketNum.Location = New System.Drawing.Point(9, 18)
        Me.lblSocketNum.Name = "lblSocketNum"
        Me.lblSocketNum.Size = New System.Drawing.Size(168, 20)
        Me.lblSocketNum.TabIndex = 1
        Me.lblSocketNum.Text = "SocketNum"
        '
        'lblSelConnection
        '
        Me.lblSelConnection.Location = New System.Drawing.Point(478, 21)
        Me.lblSelConnection.Name = "lblSelConnection"
        Me.lblSelConnection.Size = New System.Drawing.Size(80, 20)
        Me.lblSelConnection.TabIndex = 0
        Me.lblSelConnection.Text = "SelConnection"
        Me.lblSelConnection.Visible = False
        '
        'UctHelpMessage1
        '
        Me.UctHelpMessage1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.UctHelpMessage1.Location = New System.Drawing.Point(3, 487)
        Me.UctHelpMessage1.Name = "UctHelpMessage1"
        Me.UctHelpMessage1.Size = New System.Drawing.Size(694, 19)
        Me.UctHelpMessage1.TabIndex = 3
        Me.UctHelpMessage1.Visible = False
        '
        'Timer1
        '
        '
        'frmSocketTraySetup
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(700, 509)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MinimumSize = New System.Drawing.Size(350, INTERVAL_TIME)
        Me.Name = "frmSocketTraySetup"
        Me.Text = "frmSocketTraySetup"
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        CType(Me.FpSpread1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.FpSpread1_shSelSocketMode, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.FpSpread1_shChCallMode, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel3.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
