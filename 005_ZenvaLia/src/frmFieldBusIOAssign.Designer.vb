Partial Class frmFieldBusIOAssign
    Inherits System.Windows.Forms.Form

    'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーを使用して変更できます。  
    'コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim DefaultFocusIndicatorRenderer1 As FarPoint.Win.Spread.DefaultFocusIndicatorRenderer = New FarPoint.Win.Spread.DefaultFocusIndicatorRenderer
        Dim DefaultScrollBarRenderer25 As FarPoint.Win.Spread.DefaultScrollBarRenderer = New FarPoint.Win.Spread.DefaultScrollBarRenderer
        Dim NamedStyle27 As FarPoint.Win.Spread.NamedStyle = New FarPoint.Win.Spread.NamedStyle("HeadStyleHi")
        Dim NamedStyle28 As FarPoint.Win.Spread.NamedStyle = New FarPoint.Win.Spread.NamedStyle("HeadStyleLo")
        Dim DefaultScrollBarRenderer26 As FarPoint.Win.Spread.DefaultScrollBarRenderer = New FarPoint.Win.Spread.DefaultScrollBarRenderer
        Dim TextCellType1 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim DefaultScrollBarRenderer27 As FarPoint.Win.Spread.DefaultScrollBarRenderer = New FarPoint.Win.Spread.DefaultScrollBarRenderer
        Dim NamedStyle1 As FarPoint.Win.Spread.NamedStyle = New FarPoint.Win.Spread.NamedStyle("HeadStyleHi")
        Dim NamedStyle2 As FarPoint.Win.Spread.NamedStyle = New FarPoint.Win.Spread.NamedStyle("HeadStyleLo")
        Dim DefaultScrollBarRenderer28 As FarPoint.Win.Spread.DefaultScrollBarRenderer = New FarPoint.Win.Spread.DefaultScrollBarRenderer
        Dim TextCellType2 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim DefaultScrollBarRenderer29 As FarPoint.Win.Spread.DefaultScrollBarRenderer = New FarPoint.Win.Spread.DefaultScrollBarRenderer
        Dim DefaultScrollBarRenderer30 As FarPoint.Win.Spread.DefaultScrollBarRenderer = New FarPoint.Win.Spread.DefaultScrollBarRenderer
        Dim CultureInfo1 As System.Globalization.CultureInfo = New System.Globalization.CultureInfo("ja-JP", False)
        Dim LineBorder1 As FarPoint.Win.LineBorder = New FarPoint.Win.LineBorder(System.Drawing.SystemColors.WindowFrame)
        Dim DefaultScrollBarRenderer31 As FarPoint.Win.Spread.DefaultScrollBarRenderer = New FarPoint.Win.Spread.DefaultScrollBarRenderer
        Dim DefaultScrollBarRenderer32 As FarPoint.Win.Spread.DefaultScrollBarRenderer = New FarPoint.Win.Spread.DefaultScrollBarRenderer
        Dim LineBorder2 As FarPoint.Win.LineBorder = New FarPoint.Win.LineBorder(System.Drawing.SystemColors.WindowFrame)
        Dim DefaultScrollBarRenderer33 As FarPoint.Win.Spread.DefaultScrollBarRenderer = New FarPoint.Win.Spread.DefaultScrollBarRenderer
        Dim DefaultScrollBarRenderer34 As FarPoint.Win.Spread.DefaultScrollBarRenderer = New FarPoint.Win.Spread.DefaultScrollBarRenderer
        Dim TextCellType3 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType4 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim DefaultScrollBarRenderer4 As FarPoint.Win.Spread.DefaultScrollBarRenderer = New FarPoint.Win.Spread.DefaultScrollBarRenderer
        Dim DefaultScrollBarRenderer5 As FarPoint.Win.Spread.DefaultScrollBarRenderer = New FarPoint.Win.Spread.DefaultScrollBarRenderer
        Dim TextCellType5 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType6 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim LineBorder5 As FarPoint.Win.LineBorder = New FarPoint.Win.LineBorder(System.Drawing.SystemColors.WindowFrame)
        Dim CellType15 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim CellType16 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim CellType17 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim CellType18 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim CellType19 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim CellType20 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim LineBorder6 As FarPoint.Win.LineBorder = New FarPoint.Win.LineBorder(System.Drawing.SystemColors.WindowFrame)
        Dim DefaultScrollBarRenderer1 As FarPoint.Win.Spread.DefaultScrollBarRenderer = New FarPoint.Win.Spread.DefaultScrollBarRenderer
        Dim DefaultScrollBarRenderer6 As FarPoint.Win.Spread.DefaultScrollBarRenderer = New FarPoint.Win.Spread.DefaultScrollBarRenderer
        Dim TextCellType7 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType8 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim LineBorder3 As FarPoint.Win.LineBorder = New FarPoint.Win.LineBorder(System.Drawing.SystemColors.WindowFrame)
        Dim CellType21 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim CellType22 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim CellType23 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim CellType24 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim CellType25 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim CellType26 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim LineBorder4 As FarPoint.Win.LineBorder = New FarPoint.Win.LineBorder(System.Drawing.SystemColors.WindowFrame)
        Dim DefaultScrollBarRenderer7 As FarPoint.Win.Spread.DefaultScrollBarRenderer = New FarPoint.Win.Spread.DefaultScrollBarRenderer
        Dim DefaultScrollBarRenderer8 As FarPoint.Win.Spread.DefaultScrollBarRenderer = New FarPoint.Win.Spread.DefaultScrollBarRenderer
        Dim TextCellType9 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType10 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim DefaultScrollBarRenderer9 As FarPoint.Win.Spread.DefaultScrollBarRenderer = New FarPoint.Win.Spread.DefaultScrollBarRenderer
        Dim DefaultScrollBarRenderer10 As FarPoint.Win.Spread.DefaultScrollBarRenderer = New FarPoint.Win.Spread.DefaultScrollBarRenderer
        Dim TextCellType11 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType12 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim DefaultScrollBarRenderer11 As FarPoint.Win.Spread.DefaultScrollBarRenderer = New FarPoint.Win.Spread.DefaultScrollBarRenderer
        Dim DefaultScrollBarRenderer12 As FarPoint.Win.Spread.DefaultScrollBarRenderer = New FarPoint.Win.Spread.DefaultScrollBarRenderer
        Dim TextCellType13 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType14 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Me.Cancel_Button = New System.Windows.Forms.Button
        Me.TabControl1 = New System.Windows.Forms.TabControl
        Me.TabPage1 = New System.Windows.Forms.TabPage
        Me.FpSpreadFieldbusIN = New FarPoint.Win.Spread.FpSpread
        Me.FpSpread_FieldbusIN = New FarPoint.Win.Spread.SheetView
        Me.TabPage2 = New System.Windows.Forms.TabPage
        Me.FpSpreadFieldbusOUT = New FarPoint.Win.Spread.FpSpread
        Me.FpSpread_FieldbusOUT = New FarPoint.Win.Spread.SheetView
        Me.TabPage3 = New System.Windows.Forms.TabPage
        Me.GroupBox_ProfiNet = New System.Windows.Forms.GroupBox
        Me.TextBox_ProfiNet_Address = New System.Windows.Forms.TextBox
        Me.Label_ProfiNet_Address = New System.Windows.Forms.Label
        Me.GroupBox_CCLink = New System.Windows.Forms.GroupBox
        Me.ComboBox_CCLink_BaudRate = New System.Windows.Forms.ComboBox
        Me.TextBox_CCLink_StationNum = New System.Windows.Forms.TextBox
        Me.Label_CCLink_BaudRate = New System.Windows.Forms.Label
        Me.Label_CCLink_StationNum = New System.Windows.Forms.Label
        Me.GroupBox_Devicenet = New System.Windows.Forms.GroupBox
        Me.ComboBox_Devicenet_BaudRate = New System.Windows.Forms.ComboBox
        Me.TextBox_Devicenet_MacID = New System.Windows.Forms.TextBox
        Me.Label_Devicenet_BaudRate = New System.Windows.Forms.Label
        Me.Label_Devicenet_MacID = New System.Windows.Forms.Label
        Me.GroupBox_EthernetIP = New System.Windows.Forms.GroupBox
        Me.TextBox_EthernerIP_Address = New System.Windows.Forms.TextBox
        Me.Label_EthernerIP_Address = New System.Windows.Forms.Label
        Me.GroupBox_Profibus = New System.Windows.Forms.GroupBox
        Me.TextBox_Profibus_NodeAdr = New System.Windows.Forms.TextBox
        Me.Label_Profibus_NodeAdr = New System.Windows.Forms.Label
        Me.ButtonSetSave = New System.Windows.Forms.Button
        Me.ComboBoxType = New System.Windows.Forms.ComboBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.TextBoxOutByteLen = New System.Windows.Forms.TextBox
        Me.TextBoxInByteLen = New System.Windows.Forms.TextBox
        Me.gbxByteOrder = New System.Windows.Forms.GroupBox
        Me.FpSpreadBigEndian = New FarPoint.Win.Spread.FpSpread
        Me.FpSpread_BigEndian = New FarPoint.Win.Spread.SheetView
        Me.FpSpreadLittleEndian = New FarPoint.Win.Spread.FpSpread
        Me.FpSpread_LittleEndian = New FarPoint.Win.Spread.SheetView
        Me.RadioButtonBigEndian = New System.Windows.Forms.RadioButton
        Me.RadioButtonLittleEndian = New System.Windows.Forms.RadioButton
        Me.lblOutByteLen = New System.Windows.Forms.Label
        Me.lblInByteLen = New System.Windows.Forms.Label
        Me.lblFieldBusType = New System.Windows.Forms.Label
        Me.RadioButtonOutsideIN = New System.Windows.Forms.RadioButton
        Me.RadioButtonInsideOUTIO = New System.Windows.Forms.RadioButton
        Me.RadioButtonInsideINDATA = New System.Windows.Forms.RadioButton
        Me.RadioButtonOutsideOUT = New System.Windows.Forms.RadioButton
        Me.RadioButtonInsideINIO = New System.Windows.Forms.RadioButton
        Me.RadioButtonInsideOUTDATA = New System.Windows.Forms.RadioButton
        Me.Label6 = New System.Windows.Forms.Label
        Me.LabelCntIN = New System.Windows.Forms.Label
        Me.Label8 = New System.Windows.Forms.Label
        Me.LabelCntOUT = New System.Windows.Forms.Label
        Me.OK_Button = New System.Windows.Forms.Button
        Me.ButtonToOut1 = New System.Windows.Forms.Button
        Me.ButtonToIn1 = New System.Windows.Forms.Button
        Me.Button_Paste = New System.Windows.Forms.Button
        Me.Button_Cut = New System.Windows.Forms.Button
        Me.LabelCntINMax = New System.Windows.Forms.Label
        Me.LabelCntOUTMax = New System.Windows.Forms.Label
        Me.LabelPushName = New System.Windows.Forms.Label
        Me.Button_Copy = New System.Windows.Forms.Button
        Me.Button_Load = New System.Windows.Forms.Button
        Me.Button_Save = New System.Windows.Forms.Button
        Me.TableIntINIO = New System.Windows.Forms.TableLayoutPanel
        Me.FpSpreadInsideINIO = New FarPoint.Win.Spread.FpSpread
        Me.FpSpread_InsideINIO = New FarPoint.Win.Spread.SheetView
        Me.TableExtIN = New System.Windows.Forms.TableLayoutPanel
        Me.FpSpreadOutsideIN = New FarPoint.Win.Spread.FpSpread
        Me.FpSpread_OutsideIN = New FarPoint.Win.Spread.SheetView
        Me.TableExtOUT = New System.Windows.Forms.TableLayoutPanel
        Me.FpSpreadOutsideOUT = New FarPoint.Win.Spread.FpSpread
        Me.FpSpread_OutsideOUT = New FarPoint.Win.Spread.SheetView
        Me.TableIntOUTIO = New System.Windows.Forms.TableLayoutPanel
        Me.FpSpreadInsideOUTIO = New FarPoint.Win.Spread.FpSpread
        Me.FpSpread_InsideOUTIO = New FarPoint.Win.Spread.SheetView
        Me.TableIntOUTData = New System.Windows.Forms.TableLayoutPanel
        Me.FpSpreadInsideOUTData = New FarPoint.Win.Spread.FpSpread
        Me.FpSpread_InsideOUTData = New FarPoint.Win.Spread.SheetView
        Me.TableIntINData = New System.Windows.Forms.TableLayoutPanel
        Me.FpSpreadInsideINData = New FarPoint.Win.Spread.FpSpread
        Me.FpSpread_InsideINData = New FarPoint.Win.Spread.SheetView
        Me.Label122 = New System.Windows.Forms.Label
        Me.Label222 = New System.Windows.Forms.Label
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        CType(Me.FpSpreadFieldbusIN, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.FpSpread_FieldbusIN, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage2.SuspendLayout()
        CType(Me.FpSpreadFieldbusOUT, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.FpSpread_FieldbusOUT, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage3.SuspendLayout()
        Me.GroupBox_ProfiNet.SuspendLayout()
        Me.GroupBox_CCLink.SuspendLayout()
        Me.GroupBox_Devicenet.SuspendLayout()
        Me.GroupBox_EthernetIP.SuspendLayout()
        Me.GroupBox_Profibus.SuspendLayout()
        Me.gbxByteOrder.SuspendLayout()
        CType(Me.FpSpreadBigEndian, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.FpSpread_BigEndian, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.FpSpreadLittleEndian, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.FpSpread_LittleEndian, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TableIntINIO.SuspendLayout()
        CType(Me.FpSpreadInsideINIO, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.FpSpread_InsideINIO, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TableExtIN.SuspendLayout()
        CType(Me.FpSpreadOutsideIN, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.FpSpread_OutsideIN, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TableExtOUT.SuspendLayout()
        CType(Me.FpSpreadOutsideOUT, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.FpSpread_OutsideOUT, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TableIntOUTIO.SuspendLayout()
        CType(Me.FpSpreadInsideOUTIO, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.FpSpread_InsideOUTIO, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TableIntOUTData.SuspendLayout()
        CType(Me.FpSpreadInsideOUTData, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.FpSpread_InsideOUTData, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TableIntINData.SuspendLayout()
        CType(Me.FpSpreadInsideINData, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.FpSpread_InsideINData, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Cancel_Button
        '
        Me.Cancel_Button.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Cancel_Button.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cancel_Button.Location = New System.Drawing.Point(899, 481)
        Me.Cancel_Button.Name = "Cancel_Button"
        Me.Cancel_Button.Size = New System.Drawing.Size(78, 31)
        Me.Cancel_Button.TabIndex = 1
        Me.Cancel_Button.Text = "nCancel"
        '
        'TabControl1
        '
        Me.TabControl1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Controls.Add(Me.TabPage3)
        Me.TabControl1.Location = New System.Drawing.Point(3, 2)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(767, 432)
        Me.TabControl1.TabIndex = 2
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.FpSpreadFieldbusIN)
        Me.TabPage1.Location = New System.Drawing.Point(4, 22)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(759, 406)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "割当先I/O入力"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'FpSpreadFieldbusIN
        '
        Me.FpSpreadFieldbusIN.AccessibleDescription = "FpSpreadFieldbusIN, Sheet1, Row 0, Column 0, a"
        Me.FpSpreadFieldbusIN.AllowUserZoom = False
        Me.FpSpreadFieldbusIN.BorderCollapse = FarPoint.Win.Spread.BorderCollapse.Collapse
        Me.FpSpreadFieldbusIN.ColumnSplitBoxPolicy = FarPoint.Win.Spread.SplitBoxPolicy.Always
        Me.FpSpreadFieldbusIN.Dock = System.Windows.Forms.DockStyle.Fill
        Me.FpSpreadFieldbusIN.FocusRenderer = DefaultFocusIndicatorRenderer1
        Me.FpSpreadFieldbusIN.HorizontalScrollBar.Buttons = New FarPoint.Win.Spread.FpScrollBarButtonCollection("BackwardLineButton,ThumbTrack,ForwardLineButton")
        Me.FpSpreadFieldbusIN.HorizontalScrollBar.Name = ""
        Me.FpSpreadFieldbusIN.HorizontalScrollBar.Renderer = DefaultScrollBarRenderer25
        Me.FpSpreadFieldbusIN.HorizontalScrollBar.TabIndex = 2
        Me.FpSpreadFieldbusIN.HorizontalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.AsNeeded
        Me.FpSpreadFieldbusIN.Location = New System.Drawing.Point(3, 3)
        Me.FpSpreadFieldbusIN.Name = "FpSpreadFieldbusIN"
        NamedStyle27.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        NamedStyle27.CanFocus = False
        NamedStyle27.HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        NamedStyle27.NoteIndicatorColor = System.Drawing.Color.Red
        NamedStyle27.VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        NamedStyle28.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        NamedStyle28.CanFocus = False
        NamedStyle28.HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        NamedStyle28.NoteIndicatorColor = System.Drawing.Color.Red
        NamedStyle28.VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.FpSpreadFieldbusIN.NamedStyles.AddRange(New FarPoint.Win.Spread.NamedStyle() {NamedStyle27, NamedStyle28})
        Me.FpSpreadFieldbusIN.RowSplitBoxPolicy = FarPoint.Win.Spread.SplitBoxPolicy.Always
        Me.FpSpreadFieldbusIN.ScrollBarTrackPolicy = FarPoint.Win.Spread.ScrollBarTrackPolicy.Both
        Me.FpSpreadFieldbusIN.Sheets.AddRange(New FarPoint.Win.Spread.SheetView() {Me.FpSpread_FieldbusIN})
        Me.FpSpreadFieldbusIN.Size = New System.Drawing.Size(753, 400)
        Me.FpSpreadFieldbusIN.Skin = FarPoint.Win.Spread.DefaultSpreadSkins.Classic
        Me.FpSpreadFieldbusIN.TabIndex = 0
        Me.FpSpreadFieldbusIN.VerticalScrollBar.Buttons = New FarPoint.Win.Spread.FpScrollBarButtonCollection("BackwardLineButton,ThumbTrack,ForwardLineButton")
        Me.FpSpreadFieldbusIN.VerticalScrollBar.Name = ""
        Me.FpSpreadFieldbusIN.VerticalScrollBar.Renderer = DefaultScrollBarRenderer26
        Me.FpSpreadFieldbusIN.VerticalScrollBar.TabIndex = 1
        Me.FpSpreadFieldbusIN.VerticalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.AsNeeded
        Me.FpSpreadFieldbusIN.VisualStyles = FarPoint.Win.VisualStyles.On
        '
        'FpSpread_FieldbusIN
        '
        Me.FpSpread_FieldbusIN.Reset()
        Me.FpSpread_FieldbusIN.SheetName = "Sheet1"
        Me.FpSpread_FieldbusIN.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.R1C1
        Me.FpSpread_FieldbusIN.ColumnCount = 16
        Me.FpSpread_FieldbusIN.ColumnHeader.RowCount = 2
        Me.FpSpread_FieldbusIN.RowCount = 1
        Me.FpSpread_FieldbusIN.AutoCalculation = False
        Me.FpSpread_FieldbusIN.ColumnFooter.Columns.Default.MergePolicy = FarPoint.Win.Spread.Model.MergePolicy.Always
        Me.FpSpread_FieldbusIN.ColumnFooter.Columns.Default.Resizable = False
        Me.FpSpread_FieldbusIN.ColumnFooter.DefaultStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.FpSpread_FieldbusIN.ColumnFooter.DefaultStyle.Parent = "HeaderDefault"
        Me.FpSpread_FieldbusIN.ColumnFooterSheetCornerStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.FpSpread_FieldbusIN.ColumnFooterSheetCornerStyle.Parent = "RowHeaderDefault"
        Me.FpSpread_FieldbusIN.ColumnHeader.AutoText = FarPoint.Win.Spread.HeaderAutoText.Blank
        Me.FpSpread_FieldbusIN.ColumnHeader.Cells.Get(0, 0).ColumnSpan = 8
        Me.FpSpread_FieldbusIN.ColumnHeader.Cells.Get(0, 0).StyleName = "HeadStyleHi"
        Me.FpSpread_FieldbusIN.ColumnHeader.Cells.Get(0, 8).ColumnSpan = 8
        Me.FpSpread_FieldbusIN.ColumnHeader.Cells.Get(0, 8).StyleName = "HeadStyleLo"
        Me.FpSpread_FieldbusIN.ColumnHeader.Cells.Get(1, 0).StyleName = "HeadStyleHi"
        Me.FpSpread_FieldbusIN.ColumnHeader.Cells.Get(1, 0).Value = "7"
        Me.FpSpread_FieldbusIN.ColumnHeader.Cells.Get(1, 1).StyleName = "HeadStyleHi"
        Me.FpSpread_FieldbusIN.ColumnHeader.Cells.Get(1, 1).Value = "6"
        Me.FpSpread_FieldbusIN.ColumnHeader.Cells.Get(1, 2).StyleName = "HeadStyleHi"
        Me.FpSpread_FieldbusIN.ColumnHeader.Cells.Get(1, 2).Value = "5"
        Me.FpSpread_FieldbusIN.ColumnHeader.Cells.Get(1, 3).StyleName = "HeadStyleHi"
        Me.FpSpread_FieldbusIN.ColumnHeader.Cells.Get(1, 3).Value = "4"
        Me.FpSpread_FieldbusIN.ColumnHeader.Cells.Get(1, 4).StyleName = "HeadStyleHi"
        Me.FpSpread_FieldbusIN.ColumnHeader.Cells.Get(1, 4).Value = "3"
        Me.FpSpread_FieldbusIN.ColumnHeader.Cells.Get(1, 5).StyleName = "HeadStyleHi"
        Me.FpSpread_FieldbusIN.ColumnHeader.Cells.Get(1, 5).Value = "2"
        Me.FpSpread_FieldbusIN.ColumnHeader.Cells.Get(1, 6).StyleName = "HeadStyleHi"
        Me.FpSpread_FieldbusIN.ColumnHeader.Cells.Get(1, 6).Value = "1"
        Me.FpSpread_FieldbusIN.ColumnHeader.Cells.Get(1, 7).StyleName = "HeadStyleHi"
        Me.FpSpread_FieldbusIN.ColumnHeader.Cells.Get(1, 7).Value = "0"
        Me.FpSpread_FieldbusIN.ColumnHeader.Cells.Get(1, 8).StyleName = "HeadStyleLo"
        Me.FpSpread_FieldbusIN.ColumnHeader.Cells.Get(1, 8).Value = "7"
        Me.FpSpread_FieldbusIN.ColumnHeader.Cells.Get(1, 9).StyleName = "HeadStyleLo"
        Me.FpSpread_FieldbusIN.ColumnHeader.Cells.Get(1, 9).Value = "6"
        Me.FpSpread_FieldbusIN.ColumnHeader.Cells.Get(1, 10).StyleName = "HeadStyleLo"
        Me.FpSpread_FieldbusIN.ColumnHeader.Cells.Get(1, 10).Value = "5"
        Me.FpSpread_FieldbusIN.ColumnHeader.Cells.Get(1, 11).StyleName = "HeadStyleLo"
        Me.FpSpread_FieldbusIN.ColumnHeader.Cells.Get(1, 11).Value = "4"
        Me.FpSpread_FieldbusIN.ColumnHeader.Cells.Get(1, 12).StyleName = "HeadStyleLo"
        Me.FpSpread_FieldbusIN.ColumnHeader.Cells.Get(1, 12).Value = "3"
        Me.FpSpread_FieldbusIN.ColumnHeader.Cells.Get(1, 13).StyleName = "HeadStyleLo"
        Me.FpSpread_FieldbusIN.ColumnHeader.Cells.Get(1, 13).Value = "2"
        Me.FpSpread_FieldbusIN.ColumnHeader.Cells.Get(1, 14).StyleName = "HeadStyleLo"
        Me.FpSpread_FieldbusIN.ColumnHeader.Cells.Get(1, 14).Value = "1"
        Me.FpSpread_FieldbusIN.ColumnHeader.Cells.Get(1, 15).StyleName = "HeadStyleLo"
        Me.FpSpread_FieldbusIN.ColumnHeader.Cells.Get(1, 15).Value = "0"
        Me.FpSpread_FieldbusIN.ColumnHeader.Columns.Default.CanFocus = False
        Me.FpSpread_FieldbusIN.ColumnHeader.Columns.Default.MergePolicy = FarPoint.Win.Spread.Model.MergePolicy.Always
        Me.FpSpread_FieldbusIN.ColumnHeader.Columns.Default.Resizable = False
        Me.FpSpread_FieldbusIN.ColumnHeader.DefaultStyle.CanFocus = False
        Me.FpSpread_FieldbusIN.ColumnHeader.DefaultStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.FpSpread_FieldbusIN.ColumnHeader.DefaultStyle.Parent = "HeaderDefault"
        Me.FpSpread_FieldbusIN.ColumnHeader.Rows.Default.CanFocus = False
        Me.FpSpread_FieldbusIN.ColumnHeader.Rows.Get(0).Height = 18.0!
        Me.FpSpread_FieldbusIN.ColumnHeader.Rows.Get(1).Height = 18.0!
        Me.FpSpread_FieldbusIN.Columns.Default.MergePolicy = FarPoint.Win.Spread.Model.MergePolicy.Always
        Me.FpSpread_FieldbusIN.Columns.Default.Resizable = False
        Me.FpSpread_FieldbusIN.Columns.Get(0).Label = "7"
        Me.FpSpread_FieldbusIN.Columns.Get(0).Width = 30.0!
        Me.FpSpread_FieldbusIN.Columns.Get(1).Label = "6"
        Me.FpSpread_FieldbusIN.Columns.Get(1).Width = 30.0!
        Me.FpSpread_FieldbusIN.Columns.Get(2).Label = "5"
        Me.FpSpread_FieldbusIN.Columns.Get(2).Width = 30.0!
        Me.FpSpread_FieldbusIN.Columns.Get(3).Label = "4"
        Me.FpSpread_FieldbusIN.Columns.Get(3).Width = 30.0!
        Me.FpSpread_FieldbusIN.Columns.Get(4).Label = "3"
        Me.FpSpread_FieldbusIN.Columns.Get(4).Width = 30.0!
        Me.FpSpread_FieldbusIN.Columns.Get(5).Label = "2"
        Me.FpSpread_FieldbusIN.Columns.Get(5).Width = 30.0!
        Me.FpSpread_FieldbusIN.Columns.Get(6).Label = "1"
        Me.FpSpread_FieldbusIN.Columns.Get(6).Width = 30.0!
        Me.FpSpread_FieldbusIN.Columns.Get(7).Label = "0"
        Me.FpSpread_FieldbusIN.Columns.Get(7).Width = 30.0!
        Me.FpSpread_FieldbusIN.Columns.Get(8).Label = "7"
        Me.FpSpread_FieldbusIN.Columns.Get(8).Width = 30.0!
        Me.FpSpread_FieldbusIN.Columns.Get(9).Label = "6"
        Me.FpSpread_FieldbusIN.Columns.Get(9).Width = 30.0!
        Me.FpSpread_FieldbusIN.Columns.Get(10).Label = "5"
        Me.FpSpread_FieldbusIN.Columns.Get(10).Width = 30.0!
        Me.FpSpread_FieldbusIN.Columns.Get(11).Label = "4"
        Me.FpSpread_FieldbusIN.Columns.Get(11).Width = 30.0!
        Me.FpSpread_FieldbusIN.Columns.Get(12).Label = "3"
        Me.FpSpread_FieldbusIN.Columns.Get(12).Width = 30.0!
        Me.FpSpread_FieldbusIN.Columns.Get(13).Label = "2"
        Me.FpSpread_FieldbusIN.Columns.Get(13).Width = 30.0!
        Me.FpSpread_FieldbusIN.Columns.Get(14).Label = "1"
        Me.FpSpread_FieldbusIN.Columns.Get(14).Width = 30.0!
        Me.FpSpread_FieldbusIN.Columns.Get(15).Label = "0"
        Me.FpSpread_FieldbusIN.Columns.Get(15).Width = 30.0!
        TextCellType1.Multiline = True
        TextCellType1.Static = True
        TextCellType1.TextOrientation = FarPoint.Win.TextOrientation.TextTopDown
        TextCellType1.WordWrap = True
        Me.FpSpread_FieldbusIN.DefaultStyle.CellType = TextCellType1
        Me.FpSpread_FieldbusIN.DefaultStyle.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(BYTE_NUM_HI_BIT, Byte))
        Me.FpSpread_FieldbusIN.DefaultStyle.HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
        Me.FpSpread_FieldbusIN.DefaultStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.FpSpread_FieldbusIN.DefaultStyle.Parent = "DataAreaDefault"
        Me.FpSpread_FieldbusIN.DefaultStyle.Renderer = TextCellType1
        Me.FpSpread_FieldbusIN.DefaultStyle.VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.FpSpread_FieldbusIN.FilterBar.DefaultStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.FpSpread_FieldbusIN.FilterBar.DefaultStyle.Parent = "FilterBarDefault"
        Me.FpSpread_FieldbusIN.FilterBarHeaderStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.FpSpread_FieldbusIN.FilterBarHeaderStyle.Parent = "RowHeaderDefault"
        Me.FpSpread_FieldbusIN.GrayAreaBackColor = System.Drawing.Color.DarkGray
        Me.FpSpread_FieldbusIN.HorizontalGridLine = New FarPoint.Win.Spread.GridLine(FarPoint.Win.Spread.GridLineType.Flat, System.Drawing.Color.LightGray, System.Drawing.SystemColors.ControlLightLight, System.Drawing.SystemColors.ControlDark, 1)
        Me.FpSpread_FieldbusIN.RowHeader.Columns.Default.CanFocus = False
        Me.FpSpread_FieldbusIN.RowHeader.Columns.Default.Resizable = False
        Me.FpSpread_FieldbusIN.RowHeader.DefaultStyle.CanFocus = False
        Me.FpSpread_FieldbusIN.RowHeader.DefaultStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.FpSpread_FieldbusIN.RowHeader.DefaultStyle.Parent = "RowHeaderDefault"
        Me.FpSpread_FieldbusIN.RowHeader.Rows.Default.CanFocus = False
        Me.FpSpread_FieldbusIN.RowHeader.Rows.Default.MergePolicy = FarPoint.Win.Spread.Model.MergePolicy.Always
        Me.FpSpread_FieldbusIN.RowHeader.Rows.Default.Resizable = False
        Me.FpSpread_FieldbusIN.Rows.Default.Height = 18.0!
        Me.FpSpread_FieldbusIN.Rows.Default.MergePolicy = FarPoint.Win.Spread.Model.MergePolicy.Always
        Me.FpSpread_FieldbusIN.Rows.Default.Resizable = False
        Me.FpSpread_FieldbusIN.SheetCornerStyle.CanFocus = False
        Me.FpSpread_FieldbusIN.SheetCornerStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.FpSpread_FieldbusIN.SheetCornerStyle.Parent = "RowHeaderDefault"
        Me.FpSpread_FieldbusIN.VerticalGridLine = New FarPoint.Win.Spread.GridLine(FarPoint.Win.Spread.GridLineType.Flat, System.Drawing.Color.LightGray, System.Drawing.SystemColors.ControlLightLight, System.Drawing.SystemColors.ControlDark, 1)
        Me.FpSpread_FieldbusIN.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.A1
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.FpSpreadFieldbusOUT)
        Me.TabPage2.Location = New System.Drawing.Point(4, 22)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage2.Size = New System.Drawing.Size(759, 406)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "割当先I/O出力"
        Me.TabPage2.UseVisualStyleBackColor = True
        '
        'FpSpreadFieldbusOUT
        '
        Me.FpSpreadFieldbusOUT.AccessibleDescription = ""
        Me.FpSpreadFieldbusOUT.AllowUserZoom = False
        Me.FpSpreadFieldbusOUT.BorderCollapse = FarPoint.Win.Spread.BorderCollapse.Collapse
        Me.FpSpreadFieldbusOUT.ColumnSplitBoxPolicy = FarPoint.Win.Spread.SplitBoxPolicy.Always
        Me.FpSpreadFieldbusOUT.Dock = System.Windows.Forms.DockStyle.Fill
        Me.FpSpreadFieldbusOUT.FocusRenderer = DefaultFocusIndicatorRenderer1
        Me.FpSpreadFieldbusOUT.HorizontalScrollBar.Buttons = New FarPoint.Win.Spread.FpScrollBarButtonCollection("BackwardLineButton,ThumbTrack,ForwardLineButton")
        Me.FpSpreadFieldbusOUT.HorizontalScrollBar.Name = ""
        Me.FpSpreadFieldbusOUT.HorizontalScrollBar.Renderer = DefaultScrollBarRenderer27
        Me.FpSpreadFieldbusOUT.HorizontalScrollBar.TabIndex = 2
        Me.FpSpreadFieldbusOUT.HorizontalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.AsNeeded
        Me.FpSpreadFieldbusOUT.Location = New System.Drawing.Point(3, 3)
        Me.FpSpreadFieldbusOUT.Name = "FpSpreadFieldbusOUT"
        NamedStyle1.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        NamedStyle1.CanFocus = False
        NamedStyle1.HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        NamedStyle1.NoteIndicatorColor = System.Drawing.Color.Red
        NamedStyle1.VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        NamedStyle2.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        NamedStyle2.CanFocus = False
        NamedStyle2.HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        NamedStyle2.NoteIndicatorColor = System.Drawing.Color.Red
        NamedStyle2.VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.FpSpreadFieldbusOUT.NamedStyles.AddRange(New FarPoint.Win.Spread.NamedStyle() {NamedStyle1, NamedStyle2})
        Me.FpSpreadFieldbusOUT.RowSplitBoxPolicy = FarPoint.Win.Spread.SplitBoxPolicy.Always
        Me.FpSpreadFieldbusOUT.ScrollBarTrackPolicy = FarPoint.Win.Spread.ScrollBarTrackPolicy.Both
        Me.FpSpreadFieldbusOUT.Sheets.AddRange(New FarPoint.Win.Spread.SheetView() {Me.FpSpread_FieldbusOUT})
        Me.FpSpreadFieldbusOUT.Size = New System.Drawing.Size(753, 400)
        Me.FpSpreadFieldbusOUT.Skin = FarPoint.Win.Spread.DefaultSpreadSkins.Classic
        Me.FpSpreadFieldbusOUT.TabIndex = 0
        Me.FpSpreadFieldbusOUT.VerticalScrollBar.Buttons = New FarPoint.Win.Spread.FpScrollBarButtonCollection("BackwardLineButton,ThumbTrack,ForwardLineButton")
        Me.FpSpreadFieldbusOUT.VerticalScrollBar.Name = ""
        Me.FpSpreadFieldbusOUT.VerticalScrollBar.Renderer = DefaultScrollBarRenderer28
        Me.FpSpreadFieldbusOUT.VerticalScrollBar.TabIndex = 1
        Me.FpSpreadFieldbusOUT.VerticalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.AsNeeded
        Me.FpSpreadFieldbusOUT.VisualStyles = FarPoint.Win.VisualStyles.On
        '
        'FpSpread_FieldbusOUT
        '
        Me.FpSpread_FieldbusOUT.Reset()
        Me.FpSpread_FieldbusOUT.SheetName = "Sheet1"
        Me.FpSpread_FieldbusOUT.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.R1C1
        Me.FpSpread_FieldbusOUT.ColumnCount = 16
        Me.FpSpread_FieldbusOUT.ColumnHeader.RowCount = 2
        Me.FpSpread_FieldbusOUT.RowCount = 1
        Me.FpSpread_FieldbusOUT.AutoCalculation = False
        Me.FpSpread_FieldbusOUT.ColumnFooter.Columns.Default.MergePolicy = FarPoint.Win.Spread.Model.MergePolicy.Always
        Me.FpSpread_FieldbusOUT.ColumnFooter.Columns.Default.Resizable = False
        Me.FpSpread_FieldbusOUT.ColumnFooter.DefaultStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.FpSpread_FieldbusOUT.ColumnFooter.DefaultStyle.Parent = "HeaderDefault"
        Me.FpSpread_FieldbusOUT.ColumnFooterSheetCornerStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.FpSpread_FieldbusOUT.ColumnFooterSheetCornerStyle.Parent = "RowHeaderDefault"
        Me.FpSpread_FieldbusOUT.ColumnHeader.AutoText = FarPoint.Win.Spread.HeaderAutoText.Blank
        Me.FpSpread_FieldbusOUT.ColumnHeader.Cells.Get(0, 0).ColumnSpan = 8
        Me.FpSpread_FieldbusOUT.ColumnHeader.Cells.Get(0, 0).StyleName = "HeadStyleHi"
        Me.FpSpread_FieldbusOUT.ColumnHeader.Cells.Get(0, 8).ColumnSpan = 8
        Me.FpSpread_FieldbusOUT.ColumnHeader.Cells.Get(0, 8).StyleName = "HeadStyleLo"
        Me.FpSpread_FieldbusOUT.ColumnHeader.Cells.Get(1, 0).StyleName = "HeadStyleHi"
        Me.FpSpread_FieldbusOUT.ColumnHeader.Cells.Get(1, 0).Value = "7"
        Me.FpSpread_FieldbusOUT.ColumnHeader.Cells.Get(1, 1).StyleName = "HeadStyleHi"
        Me.FpSpread_FieldbusOUT.ColumnHeader.Cells.Get(1, 1).Value = "6"
        Me.FpSpread_FieldbusOUT.ColumnHeader.Cells.Get(1, 2).StyleName = "HeadStyleHi"
        Me.FpSpread_FieldbusOUT.ColumnHeader.Cells.Get(1, 2).Value = "5"
        Me.FpSpread_FieldbusOUT.ColumnHeader.Cells.Get(1, 3).StyleName = "HeadStyleHi"
        Me.FpSpread_FieldbusOUT.ColumnHeader.Cells.Get(1, 3).Value = "4"
        Me.FpSpread_FieldbusOUT.ColumnHeader.Cells.Get(1, 4).StyleName = "HeadStyleHi"
        Me.FpSpread_FieldbusOUT.ColumnHeader.Cells.Get(1, 4).Value = "3"
        Me.FpSpread_FieldbusOUT.ColumnHeader.Cells.Get(1, 5).StyleName = "HeadStyleHi"
        Me.FpSpread_FieldbusOUT.ColumnHeader.Cells.Get(1, 5).Value = "2"
        Me.FpSpread_FieldbusOUT.ColumnHeader.Cells.Get(1, 6).StyleName = "HeadStyleHi"
        Me.FpSpread_FieldbusOUT.ColumnHeader.Cells.Get(1, 6).Value = "1"
        Me.FpSpread_FieldbusOUT.ColumnHeader.Cells.Get(1, 7).StyleName = "HeadStyleHi"
        Me.FpSpread_FieldbusOUT.ColumnHeader.Cells.Get(1, 7).Value = "0"
        Me.FpSpread_FieldbusOUT.ColumnHeader.Cells.Get(1, 8).StyleName = "HeadStyleLo"
        Me.FpSpread_FieldbusOUT.ColumnHeader.Cells.Get(1, 8).Value = "7"
        Me.FpSpread_FieldbusOUT.ColumnHeader.Cells.Get(1, 9).StyleName = "HeadStyleLo"
        Me.FpSpread_FieldbusOUT.ColumnHeader.Cells.Get(1, 9).Value = "6"
        Me.FpSpread_FieldbusOUT.ColumnHeader.Cells.Get(1, 10).StyleName = "HeadStyleLo"
        Me.FpSpread_FieldbusOUT.ColumnHeader.Cells.Get(1, 10).Value = "5"
        Me.FpSpread_FieldbusOUT.ColumnHeader.Cells.Get(1, 11).StyleName = "HeadStyleLo"
        Me.FpSpread_FieldbusOUT.ColumnHeader.Cells.Get(1, 11).Value = "4"
        Me.FpSpread_FieldbusOUT.ColumnHeader.Cells.Get(1, 12).StyleName = "HeadStyleLo"
        Me.FpSpread_FieldbusOUT.ColumnHeader.Cells.Get(1, 12).Value = "3"
        Me.FpSpread_FieldbusOUT.ColumnHeader.Cells.Get(1, 13).StyleName = "HeadStyleLo"
        Me.FpSpread_FieldbusOUT.ColumnHeader.Cells.Get(1, 13).Value = "2"
        Me.FpSpread_FieldbusOUT.ColumnHeader.Cells.Get(1, 14).StyleName = "HeadStyleLo"
        Me.FpSpread_FieldbusOUT.ColumnHeader.Cells.Get(1, 14).Value = "1"
        Me.FpSpread_FieldbusOUT.ColumnHeader.Cells.Get(1, 15).StyleName = "HeadStyleLo"
        Me.FpSpread_FieldbusOUT.ColumnHeader.Cells.Get(1, 15).Value = "0"
        Me.FpSpread_FieldbusOUT.ColumnHeader.Columns.Default.CanFocus = False
        Me.FpSpread_FieldbusOUT.ColumnHeader.Columns.Default.MergePolicy = FarPoint.Win.Spread.Model.MergePolicy.Always
        Me.FpSpread_FieldbusOUT.ColumnHeader.Columns.Default.Resizable = False
        Me.FpSpread_FieldbusOUT.ColumnHeader.DefaultStyle.CanFocus = False
        Me.FpSpread_FieldbusOUT.ColumnHeader.DefaultStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.FpSpread_FieldbusOUT.ColumnHeader.DefaultStyle.Parent = "HeaderDefault"
        Me.FpSpread_FieldbusOUT.ColumnHeader.Rows.Default.CanFocus = False
        Me.FpSpread_FieldbusOUT.ColumnHeader.Rows.Get(0).Height = 18.0!
        Me.FpSpread_FieldbusOUT.ColumnHeader.Rows.Get(1).Height = 18.0!
        Me.FpSpread_FieldbusOUT.Columns.Default.MergePolicy = FarPoint.Win.Spread.Model.MergePolicy.Always
        Me.FpSpread_FieldbusOUT.Columns.Default.Resizable = False
        Me.FpSpread_FieldbusOUT.Columns.Get(0).Label = "7"
        Me.FpSpread_FieldbusOUT.Columns.Get(0).Width = 30.0!
        Me.FpSpread_FieldbusOUT.Columns.Get(1).Label = "6"
        Me.FpSpread_FieldbusOUT.Columns.Get(1).Width = 30.0!
        Me.FpSpread_FieldbusOUT.Columns.Get(2).Label = "5"
        Me.FpSpread_FieldbusOUT.Columns.Get(2).Width = 30.0!
        Me.FpSpread_FieldbusOUT.Columns.Get(3).Label = "4"
        Me.FpSpread_FieldbusOUT.Columns.Get(3).Width = 30.0!
        Me.FpSpread_FieldbusOUT.Columns.Get(4).Label = "3"
        Me.FpSpread_FieldbusOUT.Columns.Get(4).Width = 30.0!
        Me.FpSpread_FieldbusOUT.Columns.Get(5).Label = "2"
        Me.FpSpread_FieldbusOUT.Columns.Get(5).Width = 30.0!
        Me.FpSpread_FieldbusOUT.Columns.Get(6).Label = "1"
        Me.FpSpread_FieldbusOUT.Columns.Get(6).Width = 30.0!
        Me.FpSpread_FieldbusOUT.Columns.Get(7).Label = "0"
        Me.FpSpread_FieldbusOUT.Columns.Get(7).Width = 30.0!
        Me.FpSpread_FieldbusOUT.Columns.Get(8).Label = "7"
        Me.FpSpread_FieldbusOUT.Columns.Get(8).Width = 30.0!
        Me.FpSpread_FieldbusOUT.Columns.Get(9).Label = "6"
        Me.FpSpread_FieldbusOUT.Columns.Get(9).Width = 30.0!
        Me.FpSpread_FieldbusOUT.Columns.Get(10).Label = "5"
        Me.FpSpread_FieldbusOUT.Columns.Get(10).Width = 30.0!
        Me.FpSpread_FieldbusOUT.Columns.Get(11).Label = "4"
        Me.FpSpread_FieldbusOUT.Columns.Get(11).Width = 30.0!
        Me.FpSpread_FieldbusOUT.Columns.Get(12).Label = "3"
        Me.FpSpread_FieldbusOUT.Columns.Get(12).Width = 30.0!
        Me.FpSpread_FieldbusOUT.Columns.Get(13).Label = "2"
        Me.FpSpread_FieldbusOUT.Columns.Get(13).Width = 30.0!
        Me.FpSpread_FieldbusOUT.Columns.Get(14).Label = "1"
        Me.FpSpread_FieldbusOUT.Columns.Get(14).Width = 30.0!
        Me.FpSpread_FieldbusOUT.Columns.Get(15).Label = "0"
        Me.FpSpread_FieldbusOUT.Columns.Get(15).Width = 30.0!
        TextCellType2.Multiline = True
        TextCellType2.Static = True
        TextCellType2.TextOrientation = FarPoint.Win.TextOrientation.TextTopDown
        TextCellType2.WordWrap = True
        Me.FpSpread_FieldbusOUT.DefaultStyle.CellType = TextCellType2
        Me.FpSpread_FieldbusOUT.DefaultStyle.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(BYTE_NUM_HI_BIT, Byte))
        Me.FpSpread_FieldbusOUT.DefaultStyle.HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
        Me.FpSpread_FieldbusOUT.DefaultStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.FpSpread_FieldbusOUT.DefaultStyle.Parent = "DataAreaDefault"
        Me.FpSpread_FieldbusOUT.DefaultStyle.Renderer = TextCellType2
        Me.FpSpread_FieldbusOUT.DefaultStyle.VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.FpSpread_FieldbusOUT.FilterBar.DefaultStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.FpSpread_FieldbusOUT.FilterBar.DefaultStyle.Parent = "FilterBarDefault"
        Me.FpSpread_FieldbusOUT.FilterBarHeaderStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.FpSpread_FieldbusOUT.FilterBarHeaderStyle.Parent = "RowHeaderDefault"
        Me.FpSpread_FieldbusOUT.GrayAreaBackColor = System.Drawing.Color.DarkGray
        Me.FpSpread_FieldbusOUT.HorizontalGridLine = New FarPoint.Win.Spread.GridLine(FarPoint.Win.Spread.GridLineType.Flat, System.Drawing.Color.LightGray, System.Drawing.SystemColors.ControlLightLight, System.Drawing.SystemColors.ControlDark, 1)
        Me.FpSpread_FieldbusOUT.RowHeader.Columns.Default.CanFocus = False
        Me.FpSpread_FieldbusOUT.RowHeader.Columns.Default.Resizable = False
        Me.FpSpread_FieldbusOUT.RowHeader.DefaultStyle.CanFocus = False
        Me.FpSpread_FieldbusOUT.RowHeader.DefaultStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.FpSpread_FieldbusOUT.RowHeader.DefaultStyle.Parent = "RowHeaderDefault"
        Me.FpSpread_FieldbusOUT.RowHeader.Rows.Default.CanFocus = False
        Me.FpSpread_FieldbusOUT.RowHeader.Rows.Default.MergePolicy = FarPoint.Win.Spread.Model.MergePolicy.Always
        Me.FpSpread_FieldbusOUT.RowHeader.Rows.Default.Resizable = False
        Me.FpSpread_FieldbusOUT.Rows.Default.Height = 18.0!
        Me.FpSpread_FieldbusOUT.Rows.Default.MergePolicy = FarPoint.Win.Spread.Model.MergePolicy.Always
        Me.FpSpread_FieldbusOUT.Rows.Default.Resizable = False
        Me.FpSpread_FieldbusOUT.SheetCornerStyle.CanFocus = False
        Me.FpSpread_FieldbusOUT.SheetCornerStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.FpSpread_FieldbusOUT.SheetCornerStyle.Parent = "RowHeaderDefault"
        Me.FpSpread_FieldbusOUT.VerticalGridLine = New FarPoint.Win.Spread.GridLine(FarPoint.Win.Spread.GridLineType.Flat, System.Drawing.Color.LightGray, System.Drawing.SystemColors.ControlLightLight, System.Drawing.SystemColors.ControlDark, 1)
        Me.FpSpread_FieldbusOUT.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.A1
        '
        'TabPage3
        '
        Me.TabPage3.Controls.Add(Me.GroupBox_ProfiNet)
        Me.TabPage3.Controls.Add(Me.GroupBox_CCLink)
        Me.TabPage3.Controls.Add(Me.GroupBox_Devicenet)
        Me.TabPage3.Controls.Add(Me.GroupBox_EthernetIP)
        Me.TabPage3.Controls.Add(Me.GroupBox_Profibus)
        Me.TabPage3.Controls.Add(Me.ButtonSetSave)
        Me.TabPage3.Controls.Add(Me.ComboBoxType)
        Me.TabPage3.Controls.Add(Me.Label5)
        Me.TabPage3.Controls.Add(Me.Label4)
        Me.TabPage3.Controls.Add(Me.TextBoxOutByteLen)
        Me.TabPage3.Controls.Add(Me.TextBoxInByteLen)
        Me.TabPage3.Controls.Add(Me.gbxByteOrder)
        Me.TabPage3.Controls.Add(Me.lblOutByteLen)
        Me.TabPage3.Controls.Add(Me.lblInByteLen)
        Me.TabPage3.Controls.Add(Me.lblFieldBusType)
        Me.TabPage3.Location = New System.Drawing.Point(4, 22)
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage3.Size = New System.Drawing.Size(759, 406)
        Me.TabPage3.TabIndex = 2
        Me.TabPage3.Text = "設定"
        Me.TabPage3.UseVisualStyleBackColor = True
        '
        'GroupBox_ProfiNet
        '
        Me.GroupBox_ProfiNet.Controls.Add(Me.TextBox_ProfiNet_Address)
        Me.GroupBox_ProfiNet.Controls.Add(Me.Label_ProfiNet_Address)
        Me.GroupBox_ProfiNet.Location = New System.Drawing.Point(496, 194)
        Me.GroupBox_ProfiNet.Name = "GroupBox_ProfiNet"
        Me.GroupBox_ProfiNet.Size = New System.Drawing.Size(209, BYTE_NUM_HI_BIT)
        Me.GroupBox_ProfiNet.TabIndex = 14
        Me.GroupBox_ProfiNet.TabStop = False
        Me.GroupBox_ProfiNet.Text = "PROFINET"
        '
        'TextBox_ProfiNet_Address
        '
        Me.TextBox_ProfiNet_Address.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.TextBox_ProfiNet_Address.Location = New System.Drawing.Point(96, 40)
        Me.TextBox_ProfiNet_Address.MaxLength = 3
        Me.TextBox_ProfiNet_Address.Name = "TextBox_ProfiNet_Address"
        Me.TextBox_ProfiNet_Address.Size = New System.Drawing.Size(57, 19)
        Me.TextBox_ProfiNet_Address.TabIndex = 7
        Me.TextBox_ProfiNet_Address.Text = "126"
        '
        'Label_ProfiNet_Address
        '
        Me.Label_ProfiNet_Address.AutoSize = True
        Me.Label_ProfiNet_Address.Location = New System.Drawing.Point(6, 43)
        Me.Label_ProfiNet_Address.Name = "Label_ProfiNet_Address"
        Me.Label_ProfiNet_Address.Size = New System.Drawing.Size(61, 12)
        Me.Label_ProfiNet_Address.TabIndex = 0
        Me.Label_ProfiNet_Address.Text = "IP Address"
        '
        'GroupBox_CCLink
        '
        Me.GroupBox_CCLink.Controls.Add(Me.ComboBox_CCLink_BaudRate)
        Me.GroupBox_CCLink.Controls.Add(Me.TextBox_CCLink_StationNum)
        Me.GroupBox_CCLink.Controls.Add(Me.Label_CCLink_BaudRate)
        Me.GroupBox_CCLink.Controls.Add(Me.Label_CCLink_StationNum)
        Me.GroupBox_CCLink.Location = New System.Drawing.Point(524, 42)
        Me.GroupBox_CCLink.Name = "GroupBox_CCLink"
        Me.GroupBox_CCLink.Size = New System.Drawing.Size(209, BYTE_NUM_HI_BIT)
        Me.GroupBox_CCLink.TabIndex = 12
        Me.GroupBox_CCLink.TabStop = False
        Me.GroupBox_CCLink.Text = "CC-Link"
        '
        'ComboBox_CCLink_BaudRate
        '
        Me.ComboBox_CCLink_BaudRate.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox_CCLink_BaudRate.FormattingEnabled = True
        Me.ComboBox_CCLink_BaudRate.Items.AddRange(New Object() {"156Kbps", "625Kbps", "2.5Mbps", "5Mbps", "10Mbps"})
        Me.ComboBox_CCLink_BaudRate.Location = New System.Drawing.Point(96, 81)
        Me.ComboBox_CCLink_BaudRate.Name = "ComboBox_CCLink_BaudRate"
        Me.ComboBox_CCLink_BaudRate.Size = New System.Drawing.Size(84, 20)
        Me.ComboBox_CCLink_BaudRate.TabIndex = 10
        '
        'TextBox_CCLink_StationNum
        '
        Me.TextBox_CCLink_StationNum.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.TextBox_CCLink_StationNum.Location = New System.Drawing.Point(96, 40)
        Me.TextBox_CCLink_StationNum.MaxLength = 3
        Me.TextBox_CCLink_StationNum.Name = "TextBox_CCLink_StationNum"
        Me.TextBox_CCLink_StationNum.Size = New System.Drawing.Size(57, 19)
        Me.TextBox_CCLink_StationNum.TabIndex = 6
        Me.TextBox_CCLink_StationNum.Text = "126"
        '
        'Label_CCLink_BaudRate
        '
        Me.Label_CCLink_BaudRate.AutoSize = True
        Me.Label_CCLink_BaudRate.Location = New System.Drawing.Point(6, 84)
        Me.Label_CCLink_BaudRate.Name = "Label_CCLink_BaudRate"
        Me.Label_CCLink_BaudRate.Size = New System.Drawing.Size(59, 12)
        Me.Label_CCLink_BaudRate.TabIndex = 1
        Me.Label_CCLink_BaudRate.Text = "Baud Rate"
        '
        'Label_CCLink_StationNum
        '
        Me.Label_CCLink_StationNum.AutoSize = True
        Me.Label_CCLink_StationNum.Location = New System.Drawing.Point(6, 43)
        Me.Label_CCLink_StationNum.Name = "Label_CCLink_StationNum"
        Me.Label_CCLink_StationNum.Size = New System.Drawing.Size(77, 12)
        Me.Label_CCLink_StationNum.TabIndex = 0
        Me.Label_CCLink_StationNum.Text = "Node Address"
        '
        'GroupBox_Devicenet
        '
        Me.GroupBox_Devicenet.Controls.Add(Me.ComboBox_Devicenet_BaudRate)
        Me.GroupBox_Devicenet.Controls.Add(Me.TextBox_Devicenet_MacID)
        Me.GroupBox_Devicenet.Controls.Add(Me.Label_Devicenet_BaudRate)
        Me.GroupBox_Devicenet.Controls.Add(Me.Label_Devicenet_MacID)
        Me.GroupBox_Devicenet.Location = New System.Drawing.Point(281, 42)
        Me.GroupBox_Devicenet.Name = "GroupBox_Devicenet"
        Me.GroupBox_Devicenet.Size = New System.Drawing.Size(209, BYTE_NUM_HI_BIT)
        Me.GroupBox_Devicenet.TabIndex = 10
        Me.GroupBox_Devicenet.TabStop = False
        Me.GroupBox_Devicenet.Text = "DEVICENET"
        '
        'ComboBox_Devicenet_BaudRate
        '
        Me.ComboBox_Devicenet_BaudRate.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox_Devicenet_BaudRate.FormattingEnabled = True
        Me.ComboBox_Devicenet_BaudRate.Items.AddRange(New Object() {"125Kbps", "250Kbps", "500Kbps", "AUTO"})
        Me.ComboBox_Devicenet_BaudRate.Location = New System.Drawing.Point(96, 81)
        Me.ComboBox_Devicenet_BaudRate.Name = "ComboBox_Devicenet_BaudRate"
        Me.ComboBox_Devicenet_BaudRate.Size = New System.Drawing.Size(84, 20)
        Me.ComboBox_Devicenet_BaudRate.TabIndex = 9
        '
        'TextBox_Devicenet_MacID
        '
        Me.TextBox_Devicenet_MacID.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.TextBox_Devicenet_MacID.Location = New System.Drawing.Point(96, 40)
        Me.TextBox_Devicenet_MacID.MaxLength = 3
        Me.TextBox_Devicenet_MacID.Name = "TextBox_Devicenet_MacID"
        Me.TextBox_Devicenet_MacID.Size = New System.Drawing.Size(57, 19)
        Me.TextBox_Devicenet_MacID.TabIndex = 5
        Me.TextBox_Devicenet_MacID.Text = "126"
        '
        'Label_Devicenet_BaudRate
        '
        Me.Label_Devicenet_BaudRate.AutoSize = True
        Me.Label_Devicenet_BaudRate.Location = New System.Drawing.Point(6, 84)
        Me.Label_Devicenet_BaudRate.Name = "Label_Devicenet_BaudRate"
        Me.Label_Devicenet_BaudRate.Size = New System.Drawing.Size(59, 12)
        Me.Label_Devicenet_BaudRate.TabIndex = 1
        Me.Label_Devicenet_BaudRate.Text = "Baud Rate"
        '
        'Label_Devicenet_MacID
        '
        Me.Label_Devicenet_MacID.AutoSize = True
        Me.Label_Devicenet_MacID.Location = New System.Drawing.Point(6, 43)
        Me.Label_Devicenet_MacID.Name = "Label_Devicenet_MacID"
        Me.Label_Devicenet_MacID.Size = New System.Drawing.Size(77, 12)
        Me.Label_Devicenet_MacID.TabIndex = 0
        Me.Label_Devicenet_MacID.Text = "Node Address"
        '
        'GroupBox_EthernetIP
        '
        Me.GroupBox_EthernetIP.Controls.Add(Me.TextBox_EthernerIP_Address)
        Me.GroupBox_EthernetIP.Controls.Add(Me.Label_EthernerIP_Address)
        Me.GroupBox_EthernetIP.Location = New System.Drawing.Point(524, 310)
        Me.GroupBox_EthernetIP.Name = "GroupBox_EthernetIP"
        Me.GroupBox_EthernetIP.Size = New System.Drawing.Size(209, BYTE_NUM_HI_BIT)
        Me.GroupBox_EthernetIP.TabIndex = 13
        Me.GroupBox_EthernetIP.TabStop = False
        Me.GroupBox_EthernetIP.Text = "ETHERNET/IP"
        '
        'TextBox_EthernerIP_Address
        '
        Me.TextBox_EthernerIP_Address.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.TextBox_EthernerIP_Address.Location = New System.Drawing.Point(96, 40)
        Me.TextBox_EthernerIP_Address.MaxLength = 3
        Me.TextBox_EthernerIP_Address.Name = "TextBox_EthernerIP_Address"
        Me.TextBox_EthernerIP_Address.Size = New System.Drawing.Size(57, 19)
        Me.TextBox_EthernerIP_Address.TabIndex = 7
        Me.TextBox_EthernerIP_Address.Text = "126"
        '
        'Label_EthernerIP_Address
        '
        Me.Label_EthernerIP_Address.AutoSize = True
        Me.Label_EthernerIP_Address.Location = New System.Drawing.Point(6, 43)
        Me.Label_EthernerIP_Address.Name = "Label_EthernerIP_Address"
        Me.Label_EthernerIP_Address.Size = New System.Drawing.Size(61, 12)
        Me.Label_EthernerIP_Address.TabIndex = 0
        Me.Label_EthernerIP_Address.Text = "IP Address"
        '
        'GroupBox_Profibus
        '
        Me.GroupBox_Profibus.Controls.Add(Me.TextBox_Profibus_NodeAdr)
        Me.GroupBox_Profibus.Controls.Add(Me.Label_Profibus_NodeAdr)
        Me.GroupBox_Profibus.Location = New System.Drawing.Point(524, 176)
        Me.GroupBox_Profibus.Name = "GroupBox_Profibus"
        Me.GroupBox_Profibus.Size = New System.Drawing.Size(209, BYTE_NUM_HI_BIT)
        Me.GroupBox_Profibus.TabIndex = 11
        Me.GroupBox_Profibus.TabStop = False
        Me.GroupBox_Profibus.Text = "PROFIBUS"
        '
        'TextBox_Profibus_NodeAdr
        '
        Me.TextBox_Profibus_NodeAdr.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.TextBox_Profibus_NodeAdr.Location = New System.Drawing.Point(96, 40)
        Me.TextBox_Profibus_NodeAdr.MaxLength = 3
        Me.TextBox_Profibus_NodeAdr.Name = "TextBox_Profibus_NodeAdr"
        Me.TextBox_Profibus_NodeAdr.Size = New System.Drawing.Size(57, 19)
        Me.TextBox_Profibus_NodeAdr.TabIndex = 6
        Me.TextBox_Profibus_NodeAdr.Text = "126"
        '
        'Label_Profibus_NodeAdr
        '
        Me.Label_Profibus_NodeAdr.AutoSize = True
        Me.Label_Profibus_NodeAdr.Location = New System.Drawing.Point(6, 43)
        Me.Label_Profibus_NodeAdr.Name = "Label_Profibus_NodeAdr"
        Me.Label_Profibus_NodeAdr.Size = New System.Drawing.Size(77, 12)
        Me.Label_Profibus_NodeAdr.TabIndex = 0
        Me.Label_Profibus_NodeAdr.Text = "Node Address"
        '
        'ButtonSetSave
        '
        Me.ButtonSetSave.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ButtonSetSave.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.ButtonSetSave.Location = New System.Drawing.Point(672, 380)
        Me.ButtonSetSave.Name = "ButtonSetSave"
        Me.ButtonSetSave.Size = New System.Drawing.Size(81, 21)
        Me.ButtonSetSave.TabIndex = 9
        Me.ButtonSetSave.Text = "設定保存"
        Me.ButtonSetSave.Visible = False
        '
        'ComboBoxType
        '
        Me.ComboBoxType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBoxType.FormattingEnabled = True
        Me.ComboBoxType.Location = New System.Drawing.Point(152, 42)
        Me.ComboBoxType.Name = "ComboBoxType"
        Me.ComboBoxType.Size = New System.Drawing.Size(114, 20)
        Me.ComboBoxType.TabIndex = 8
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(215, 126)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(35, 12)
        Me.Label5.TabIndex = 7
        Me.Label5.Text = "Bytes"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(215, 85)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(35, 12)
        Me.Label4.TabIndex = 6
        Me.Label4.Text = "Bytes"
        '
        'TextBoxOutByteLen
        '
        Me.TextBoxOutByteLen.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.TextBoxOutByteLen.Location = New System.Drawing.Point(152, 123)
        Me.TextBoxOutByteLen.MaxLength = 3
        Me.TextBoxOutByteLen.Name = "TextBoxOutByteLen"
        Me.TextBoxOutByteLen.Size = New System.Drawing.Size(57, 19)
        Me.TextBoxOutByteLen.TabIndex = 5
        Me.TextBoxOutByteLen.Text = "126"
        '
        'TextBoxInByteLen
        '
        Me.TextBoxInByteLen.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.TextBoxInByteLen.Location = New System.Drawing.Point(152, 82)
        Me.TextBoxInByteLen.MaxLength = 3
        Me.TextBoxInByteLen.Name = "TextBoxInByteLen"
        Me.TextBoxInByteLen.Size = New System.Drawing.Size(57, 19)
        Me.TextBoxInByteLen.TabIndex = 4
        Me.TextBoxInByteLen.Text = "126"
        '
        'gbxByteOrder
        '
        Me.gbxByteOrder.Controls.Add(Me.FpSpreadBigEndian)
        Me.gbxByteOrder.Controls.Add(Me.FpSpreadLittleEndian)
        Me.gbxByteOrder.Controls.Add(Me.RadioButtonBigEndian)
        Me.gbxByteOrder.Controls.Add(Me.RadioButtonLittleEndian)
        Me.gbxByteOrder.Location = New System.Drawing.Point(28, 176)
        Me.gbxByteOrder.Name = "gbxByteOrder"
        Me.gbxByteOrder.Size = New System.Drawing.Size(462, 154)
        Me.gbxByteOrder.TabIndex = 3
        Me.gbxByteOrder.TabStop = False
        Me.gbxByteOrder.Text = "Byte Order Select"
        '
        'FpSpreadBigEndian
        '
        Me.FpSpreadBigEndian.AccessibleDescription = "FpSpreadLittleEndian, Sheet1, Row 0, Column 0, 上位Byte"
        Me.FpSpreadBigEndian.AllowUserZoom = False
        Me.FpSpreadBigEndian.BorderCollapse = FarPoint.Win.Spread.BorderCollapse.Collapse
        Me.FpSpreadBigEndian.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.FpSpreadBigEndian.ColumnSplitBoxPolicy = FarPoint.Win.Spread.SplitBoxPolicy.Always
        Me.FpSpreadBigEndian.HorizontalScrollBar.Buttons = New FarPoint.Win.Spread.FpScrollBarButtonCollection("BackwardLineButton,ThumbTrack,ForwardLineButton")
        Me.FpSpreadBigEndian.HorizontalScrollBar.Name = ""
        Me.FpSpreadBigEndian.HorizontalScrollBar.Renderer = DefaultScrollBarRenderer29
        Me.FpSpreadBigEndian.HorizontalScrollBar.TabIndex = 2
        Me.FpSpreadBigEndian.HorizontalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.Never
        Me.FpSpreadBigEndian.Location = New System.Drawing.Point(162, 100)
        Me.FpSpreadBigEndian.Name = "FpSpreadBigEndian"
        Me.FpSpreadBigEndian.RowSplitBoxPolicy = FarPoint.Win.Spread.SplitBoxPolicy.Always
        Me.FpSpreadBigEndian.Sheets.AddRange(New FarPoint.Win.Spread.SheetView() {Me.FpSpread_BigEndian})
        Me.FpSpreadBigEndian.Size = New System.Drawing.Size(257, 36)
        Me.FpSpreadBigEndian.TabIndex = 15
        Me.FpSpreadBigEndian.VerticalScrollBar.Buttons = New FarPoint.Win.Spread.FpScrollBarButtonCollection("BackwardLineButton,ThumbTrack,ForwardLineButton")
        Me.FpSpreadBigEndian.VerticalScrollBar.Name = ""
        Me.FpSpreadBigEndian.VerticalScrollBar.Renderer = DefaultScrollBarRenderer30
        Me.FpSpreadBigEndian.VerticalScrollBar.TabIndex = 1
        Me.FpSpreadBigEndian.VerticalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.Never
        '
        'FpSpread_BigEndian
        '
        Me.FpSpread_BigEndian.Reset()
        Me.FpSpread_BigEndian.SheetName = "Sheet1"
        Me.FpSpread_BigEndian.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.R1C1
        Me.FpSpread_BigEndian.ColumnCount = 16
        Me.FpSpread_BigEndian.RowCount = 2
        Me.FpSpread_BigEndian.Cells.Get(0, 0).BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.FpSpread_BigEndian.Cells.Get(0, 0).ColumnSpan = 8
        Me.FpSpread_BigEndian.Cells.Get(0, 0).ParseFormatString = "G"
        Me.FpSpread_BigEndian.Cells.Get(0, 0).Value = "下位Byte"
        Me.FpSpread_BigEndian.Cells.Get(0, 8).BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.FpSpread_BigEndian.Cells.Get(0, 8).ColumnSpan = 8
        Me.FpSpread_BigEndian.Cells.Get(0, 8).ParseFormatString = "G"
        Me.FpSpread_BigEndian.Cells.Get(0, 8).Value = "上位Byte"
        Me.FpSpread_BigEndian.Cells.Get(1, 0).ParseFormatInfo = CType(CultureInfo1.NumberFormat.Clone, System.Globalization.NumberFormatInfo)
        CType(Me.FpSpread_BigEndian.Cells.Get(1, 0).ParseFormatInfo, System.Globalization.NumberFormatInfo).NumberDecimalDigits = 0
        Me.FpSpread_BigEndian.Cells.Get(1, 0).ParseFormatString = "n"
        Me.FpSpread_BigEndian.Cells.Get(1, 0).Value = 7
        Me.FpSpread_BigEndian.Cells.Get(1, 1).ParseFormatInfo = CType(CultureInfo1.NumberFormat.Clone, System.Globalization.NumberFormatInfo)
        CType(Me.FpSpread_BigEndian.Cells.Get(1, 1).ParseFormatInfo, System.Globalization.NumberFormatInfo).NumberDecimalDigits = 0
        Me.FpSpread_BigEndian.Cells.Get(1, 1).ParseFormatString = "n"
        Me.FpSpread_BigEndian.Cells.Get(1, 1).Value = 6
        Me.FpSpread_BigEndian.Cells.Get(1, 2).ParseFormatInfo = CType(CultureInfo1.NumberFormat.Clone, System.Globalization.NumberFormatInfo)
        CType(Me.FpSpread_BigEndian.Cells.Get(1, 2).ParseFormatInfo, System.Globalization.NumberFormatInfo).NumberDecimalDigits = 0
        Me.FpSpread_BigEndian.Cells.Get(1, 2).ParseFormatString = "n"
        Me.FpSpread_BigEndian.Cells.Get(1, 2).Value = 5
        Me.FpSpread_BigEndian.Cells.Get(1, 3).ParseFormatInfo = CType(CultureInfo1.NumberFormat.Clone, System.Globalization.NumberFormatInfo)
        CType(Me.FpSpread_BigEndian.Cells.Get(1, 3).ParseFormatInfo, System.Globalization.NumberFormatInfo).NumberDecimalDigits = 0
        Me.FpSpread_BigEndian.Cells.Get(1, 3).ParseFormatString = "n"
        Me.FpSpread_BigEndian.Cells.Get(1, 3).Value = 4
        Me.FpSpread_BigEndian.Cells.Get(1, 4).ParseFormatInfo = CType(CultureInfo1.NumberFormat.Clone, System.Globalization.NumberFormatInfo)
        CType(Me.FpSpread_BigEndian.Cells.Get(1, 4).ParseFormatInfo, System.Globalization.NumberFormatInfo).NumberDecimalDigits = 0
        Me.FpSpread_BigEndian.Cells.Get(1, 4).ParseFormatString = "n"
        Me.FpSpread_BigEndian.Cells.Get(1, 4).Value = 3
        Me.FpSpread_BigEndian.Cells.Get(1, 5).ParseFormatInfo = CType(CultureInfo1.NumberFormat.Clone, System.Globalization.NumberFormatInfo)
        CType(Me.FpSpread_BigEndian.Cells.Get(1, 5).ParseFormatInfo, System.Globalization.NumberFormatInfo).NumberDecimalDigits = 0
        Me.FpSpread_BigEndian.Cells.Get(1, 5).ParseFormatString = "n"
        Me.FpSpread_BigEndian.Cells.Get(1, 5).Value = 2
        Me.FpSpread_BigEndian.Cells.Get(1, 6).ParseFormatInfo = CType(CultureInfo1.NumberFormat.Clone, System.Globalization.NumberFormatInfo)
        CType(Me.FpSpread_BigEndian.Cells.Get(1, 6).ParseFormatInfo, System.Globalization.NumberFormatInfo).NumberDecimalDigits = 0
        Me.FpSpread_BigEndian.Cells.Get(1, 6).ParseFormatString = "n"
        Me.FpSpread_BigEndian.Cells.Get(1, 6).Value = 1
        Me.FpSpread_BigEndian.Cells.Get(1, 7).ParseFormatInfo = CType(CultureInfo1.NumberFormat.Clone, System.Globalization.NumberFormatInfo)
        CType(Me.FpSpread_BigEndian.Cells.Get(1, 7).ParseFormatInfo, System.Globalization.NumberFormatInfo).NumberDecimalDigits = 0
        Me.FpSpread_BigEndian.Cells.Get(1, 7).ParseFormatString = "n"
        Me.FpSpread_BigEndian.Cells.Get(1, 7).Value = 0
        Me.FpSpread_BigEndian.Cells.Get(1, 8).ParseFormatInfo = CType(CultureInfo1.NumberFormat.Clone, System.Globalization.NumberFormatInfo)
        CType(Me.FpSpread_BigEndian.Cells.Get(1, 8).ParseFormatInfo, System.Globalization.NumberFormatInfo).NumberDecimalDigits = 0
        Me.FpSpread_BigEndian.Cells.Get(1, 8).ParseFormatString = "n"
        Me.FpSpread_BigEndian.Cells.Get(1, 8).Value = 7
        Me.FpSpread_BigEndian.Cells.Get(1, 9).ParseFormatInfo = CType(CultureInfo1.NumberFormat.Clone, System.Globalization.NumberFormatInfo)
        CType(Me.FpSpread_BigEndian.Cells.Get(1, 9).ParseFormatInfo, System.Globalization.NumberFormatInfo).NumberDecimalDigits = 0
        Me.FpSpread_BigEndian.Cells.Get(1, 9).ParseFormatString = "n"
        Me.FpSpread_BigEndian.Cells.Get(1, 9).Value = 6
        Me.FpSpread_BigEndian.Cells.Get(1, 10).ParseFormatInfo = CType(CultureInfo1.NumberFormat.Clone, System.Globalization.NumberFormatInfo)
        CType(Me.FpSpread_BigEndian.Cells.Get(1, 10).ParseFormatInfo, System.Globalization.NumberFormatInfo).NumberDecimalDigits = 0
        Me.FpSpread_BigEndian.Cells.Get(1, 10).ParseFormatString = "n"
        Me.FpSpread_BigEndian.Cells.Get(1, 10).Value = 5
        Me.FpSpread_BigEndian.Cells.Get(1, 11).ParseFormatInfo = CType(CultureInfo1.NumberFormat.Clone, System.Globalization.NumberFormatInfo)
        CType(Me.FpSpread_BigEndian.Cells.Get(1, 11).ParseFormatInfo, System.Globalization.NumberFormatInfo).NumberDecimalDigits = 0
        Me.FpSpread_BigEndian.Cells.Get(1, 11).ParseFormatString = "n"
        Me.FpSpread_BigEndian.Cells.Get(1, 11).Value = 4
        Me.FpSpread_BigEndian.Cells.Get(1, 12).ParseFormatInfo = CType(CultureInfo1.NumberFormat.Clone, System.Globalization.NumberFormatInfo)
        CType(Me.FpSpread_BigEndian.Cells.Get(1, 12).ParseFormatInfo, System.Globalization.NumberFormatInfo).NumberDecimalDigits = 0
        Me.FpSpread_BigEndian.Cells.Get(1, 12).ParseFormatString = "n"
        Me.FpSpread_BigEndian.Cells.Get(1, 12).Value = 3
        Me.FpSpread_BigEndian.Cells.Get(1, 13).ParseFormatInfo = CType(CultureInfo1.NumberFormat.Clone, System.Globalization.NumberFormatInfo)
        CType(Me.FpSpread_BigEndian.Cells.Get(1, 13).ParseFormatInfo, System.Globalization.NumberFormatInfo).NumberDecimalDigits = 0
        Me.FpSpread_BigEndian.Cells.Get(1, 13).ParseFormatString = "n"
        Me.FpSpread_BigEndian.Cells.Get(1, 13).Value = 2
        Me.FpSpread_BigEndian.Cells.Get(1, 14).ParseFormatInfo = CType(CultureInfo1.NumberFormat.Clone, System.Globalization.NumberFormatInfo)
        CType(Me.FpSpread_BigEndian.Cells.Get(1, 14).ParseFormatInfo, System.Globalization.NumberFormatInfo).NumberDecimalDigits = 0
        Me.FpSpread_BigEndian.Cells.Get(1, 14).ParseFormatString = "n"
        Me.FpSpread_BigEndian.Cells.Get(1, 14).Value = 1
        Me.FpSpread_BigEndian.Cells.Get(1, 15).ParseFormatInfo = CType(CultureInfo1.NumberFormat.Clone, System.Globalization.NumberFormatInfo)
        CType(Me.FpSpread_BigEndian.Cells.Get(1, 15).ParseFormatInfo, System.Globalization.NumberFormatInfo).NumberDecimalDigits = 0
        Me.FpSpread_BigEndian.Cells.Get(1, 15).ParseFormatString = "n"
        Me.FpSpread_BigEndian.Cells.Get(1, 15).Value = 0
        Me.FpSpread_BigEndian.ColumnHeader.Visible = False
        Me.FpSpread_BigEndian.Columns.Default.CanFocus = False
        Me.FpSpread_BigEndian.Columns.Get(0).Width = 16.0!
        Me.FpSpread_BigEndian.Columns.Get(1).Width = 16.0!
        Me.FpSpread_BigEndian.Columns.Get(2).Width = 16.0!
        Me.FpSpread_BigEndian.Columns.Get(3).Width = 16.0!
        Me.FpSpread_BigEndian.Columns.Get(4).Width = 16.0!
        Me.FpSpread_BigEndian.Columns.Get(5).Width = 16.0!
        Me.FpSpread_BigEndian.Columns.Get(6).Width = 16.0!
        Me.FpSpread_BigEndian.Columns.Get(7).Width = 16.0!
        Me.FpSpread_BigEndian.Columns.Get(8).Width = 16.0!
        Me.FpSpread_BigEndian.Columns.Get(9).Width = 16.0!
        Me.FpSpread_BigEndian.Columns.Get(10).Width = 16.0!
        Me.FpSpread_BigEndian.Columns.Get(11).Width = 16.0!
        Me.FpSpread_BigEndian.Columns.Get(12).Width = 16.0!
        Me.FpSpread_BigEndian.Columns.Get(13).Width = 16.0!
        Me.FpSpread_BigEndian.Columns.Get(14).Width = 16.0!
        Me.FpSpread_BigEndian.Columns.Get(15).Width = 16.0!
        Me.FpSpread_BigEndian.DefaultStyle.Border = LineBorder1
        Me.FpSpread_BigEndian.DefaultStyle.CanFocus = False
        Me.FpSpread_BigEndian.DefaultStyle.HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.FpSpread_BigEndian.DefaultStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.FpSpread_BigEndian.DefaultStyle.Parent = "DataAreaDefault"
        Me.FpSpread_BigEndian.DefaultStyle.VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.FpSpread_BigEndian.GrayAreaBackColor = System.Drawing.Color.DarkGray
        Me.FpSpread_BigEndian.HorizontalGridLine = New FarPoint.Win.Spread.GridLine(FarPoint.Win.Spread.GridLineType.Flat, System.Drawing.Color.LightGray, System.Drawing.SystemColors.ControlLightLight, System.Drawing.SystemColors.ControlDark, 1)
        Me.FpSpread_BigEndian.RowHeader.Columns.Default.Resizable = False
        Me.FpSpread_BigEndian.RowHeader.Visible = False
        Me.FpSpread_BigEndian.Rows.Default.CanFocus = False
        Me.FpSpread_BigEndian.Rows.Get(0).Height = 18.0!
        Me.FpSpread_BigEndian.Rows.Get(1).Height = 18.0!
        Me.FpSpread_BigEndian.SelectionStyle = FarPoint.Win.Spread.SelectionStyles.None
        Me.FpSpread_BigEndian.VerticalGridLine = New FarPoint.Win.Spread.GridLine(FarPoint.Win.Spread.GridLineType.Flat, System.Drawing.Color.LightGray, System.Drawing.SystemColors.ControlLightLight, System.Drawing.SystemColors.ControlDark, 1)
        Me.FpSpread_BigEndian.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.A1
        '
        'FpSpreadLittleEndian
        '
        Me.FpSpreadLittleEndian.AccessibleDescription = "FpSpreadLittleEndian, Sheet1, Row 0, Column 0, 上位Byte"
        Me.FpSpreadLittleEndian.AllowUserZoom = False
        Me.FpSpreadLittleEndian.BorderCollapse = FarPoint.Win.Spread.BorderCollapse.Collapse
        Me.FpSpreadLittleEndian.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.FpSpreadLittleEndian.ColumnSplitBoxPolicy = FarPoint.Win.Spread.SplitBoxPolicy.Always
        Me.FpSpreadLittleEndian.HorizontalScrollBar.Buttons = New FarPoint.Win.Spread.FpScrollBarButtonCollection("BackwardLineButton,ThumbTrack,ForwardLineButton")
        Me.FpSpreadLittleEndian.HorizontalScrollBar.Name = ""
        Me.FpSpreadLittleEndian.HorizontalScrollBar.Renderer = DefaultScrollBarRenderer31
        Me.FpSpreadLittleEndian.HorizontalScrollBar.TabIndex = 2
        Me.FpSpreadLittleEndian.HorizontalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.Never
        Me.FpSpreadLittleEndian.Location = New System.Drawing.Point(162, 37)
        Me.FpSpreadLittleEndian.Name = "FpSpreadLittleEndian"
        Me.FpSpreadLittleEndian.RowSplitBoxPolicy = FarPoint.Win.Spread.SplitBoxPolicy.Always
        Me.FpSpreadLittleEndian.Sheets.AddRange(New FarPoint.Win.Spread.SheetView() {Me.FpSpread_LittleEndian})
        Me.FpSpreadLittleEndian.Size = New System.Drawing.Size(257, 36)
        Me.FpSpreadLittleEndian.TabIndex = 14
        Me.FpSpreadLittleEndian.VerticalScrollBar.Buttons = New FarPoint.Win.Spread.FpScrollBarButtonCollection("BackwardLineButton,ThumbTrack,ForwardLineButton")
        Me.FpSpreadLittleEndian.VerticalScrollBar.Name = ""
        Me.FpSpreadLittleEndian.VerticalScrollBar.Renderer = DefaultScrollBarRenderer32
        Me.FpSpreadLittleEndian.VerticalScrollBar.TabIndex = 3
        Me.FpSpreadLittleEndian.VerticalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.Never
        '
        'FpSpread_LittleEndian
        '
        Me.FpSpread_LittleEndian.Reset()
        Me.FpSpread_LittleEndian.SheetName = "Sheet1"
        Me.FpSpread_LittleEndian.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.R1C1
        Me.FpSpread_LittleEndian.ColumnCount = 16
        Me.FpSpread_LittleEndian.RowCount = 2
        Me.FpSpread_LittleEndian.Cells.Get(0, 0).BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.FpSpread_LittleEndian.Cells.Get(0, 0).ColumnSpan = 8
        Me.FpSpread_LittleEndian.Cells.Get(0, 0).ParseFormatString = "G"
        Me.FpSpread_LittleEndian.Cells.Get(0, 0).Value = "上位Byte"
        Me.FpSpread_LittleEndian.Cells.Get(0, 8).BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.FpSpread_LittleEndian.Cells.Get(0, 8).ColumnSpan = 8
        Me.FpSpread_LittleEndian.Cells.Get(0, 8).ParseFormatString = "G"
        Me.FpSpread_LittleEndian.Cells.Get(0, 8).Value = "下位Byte"
        Me.FpSpread_LittleEndian.Cells.Get(1, 0).ParseFormatInfo = CType(CultureInfo1.NumberFormat.Clone, System.Globalization.NumberFormatInfo)
        CType(Me.FpSpread_LittleEndian.Cells.Get(1, 0).ParseFormatInfo, System.Globalization.NumberFormatInfo).NumberDecimalDigits = 0
        Me.FpSpread_LittleEndian.Cells.Get(1, 0).ParseFormatString = "n"
        Me.FpSpread_LittleEndian.Cells.Get(1, 0).Value = 7
        Me.FpSpread_LittleEndian.Cells.Get(1, 1).ParseFormatInfo = CType(CultureInfo1.NumberFormat.Clone, System.Globalization.NumberFormatInfo)
        CType(Me.FpSpread_LittleEndian.Cells.Get(1, 1).ParseFormatInfo, System.Globalization.NumberFormatInfo).NumberDecimalDigits = 0
        Me.FpSpread_LittleEndian.Cells.Get(1, 1).ParseFormatString = "n"
        Me.FpSpread_LittleEndian.Cells.Get(1, 1).Value = 6
        Me.FpSpread_LittleEndian.Cells.Get(1, 2).ParseFormatInfo = CType(CultureInfo1.NumberFormat.Clone, System.Globalization.NumberFormatInfo)
        CType(Me.FpSpread_LittleEndian.Cells.Get(1, 2).ParseFormatInfo, System.Globalization.NumberFormatInfo).NumberDecimalDigits = 0
        Me.FpSpread_LittleEndian.Cells.Get(1, 2).ParseFormatString = "n"
        Me.FpSpread_LittleEndian.Cells.Get(1, 2).Value = 5
        Me.FpSpread_LittleEndian.Cells.Get(1, 3).ParseFormatInfo = CType(CultureInfo1.NumberFormat.Clone, System.Globalization.NumberFormatInfo)
        CType(Me.FpSpread_LittleEndian.Cells.Get(1, 3).ParseFormatInfo, System.Globalization.NumberFormatInfo).NumberDecimalDigits = 0
        Me.FpSpread_LittleEndian.Cells.Get(1, 3).ParseFormatString = "n"
        Me.FpSpread_LittleEndian.Cells.Get(1, 3).Value = 4
        Me.FpSpread_LittleEndian.Cells.Get(1, 4).ParseFormatInfo = CType(CultureInfo1.NumberFormat.Clone, System.Globalization.NumberFormatInfo)
        CType(Me.FpSpread_LittleEndian.Cells.Get(1, 4).ParseFormatInfo, System.Globalization.NumberFormatInfo).NumberDecimalDigits = 0
        Me.FpSpread_LittleEndian.Cells.Get(1, 4).ParseFormatString = "n"
        Me.FpSpread_LittleEndian.Cells.Get(1, 4).Value = 3
        Me.FpSpread_LittleEndian.Cells.Get(1, 5).ParseFormatInfo = CType(CultureInfo1.NumberFormat.Clone, System.Globalization.NumberFormatInfo)
        CType(Me.FpSpread_LittleEndian.Cells.Get(1, 5).ParseFormatInfo, System.Globalization.NumberFormatInfo).NumberDecimalDigits = 0
        Me.FpSpread_LittleEndian.Cells.Get(1, 5).ParseFormatString = "n"
        Me.FpSpread_LittleEndian.Cells.Get(1, 5).Value = 2
        Me.FpSpread_LittleEndian.Cells.Get(1, 6).ParseFormatInfo = CType(CultureInfo1.NumberFormat.Clone, System.Globalization.NumberFormatInfo)
        CType(Me.FpSpread_LittleEndian.Cells.Get(1, 6).ParseFormatInfo, System.Globalization.NumberFormatInfo).NumberDecimalDigits = 0
        Me.FpSpread_LittleEndian.Cells.Get(1, 6).ParseFormatString = "n"
        Me.FpSpread_LittleEndian.Cells.Get(1, 6).Value = 1
        Me.FpSpread_LittleEndian.Cells.Get(1, 7).ParseFormatInfo = CType(CultureInfo1.NumberFormat.Clone, System.Globalization.NumberFormatInfo)
        CType(Me.FpSpread_LittleEndian.Cells.Get(1, 7).ParseFormatInfo, System.Globalization.NumberFormatInfo).NumberDecimalDigits = 0
        Me.FpSpread_LittleEndian.Cells.Get(1, 7).ParseFormatString = "n"
        Me.FpSpread_LittleEndian.Cells.Get(1, 7).Value = 0
        Me.FpSpread_LittleEndian.Cells.Get(1, 8).ParseFormatInfo = CType(CultureInfo1.NumberFormat.Clone, System.Globalization.NumberFormatInfo)
        CType(Me.FpSpread_LittleEndian.Cells.Get(1, 8).ParseFormatInfo, System.Globalization.NumberFormatInfo).NumberDecimalDigits = 0
        Me.FpSpread_LittleEndian.Cells.Get(1, 8).ParseFormatString = "n"
        Me.FpSpread_LittleEndian.Cells.Get(1, 8).Value = 7
        Me.FpSpread_LittleEndian.Cells.Get(1, 9).ParseFormatInfo = CType(CultureInfo1.NumberFormat.Clone, System.Globalization.NumberFormatInfo)
        CType(Me.FpSpread_LittleEndian.Cells.Get(1, 9).ParseFormatInfo, System.Globalization.NumberFormatInfo).NumberDecimalDigits = 0
        Me.FpSpread_LittleEndian.Cells.Get(1, 9).ParseFormatString = "n"
        Me.FpSpread_LittleEndian.Cells.Get(1, 9).Value = 6
        Me.FpSpread_LittleEndian.Cells.Get(1, 10).ParseFormatInfo = CType(CultureInfo1.NumberFormat.Clone, System.Globalization.NumberFormatInfo)
        CType(Me.FpSpread_LittleEndian.Cells.Get(1, 10).ParseFormatInfo, System.Globalization.NumberFormatInfo).NumberDecimalDigits = 0
        Me.FpSpread_LittleEndian.Cells.Get(1, 10).ParseFormatString = "n"
        Me.FpSpread_LittleEndian.Cells.Get(1, 10).Value = 5
        Me.FpSpread_LittleEndian.Cells.Get(1, 11).ParseFormatInfo = CType(CultureInfo1.NumberFormat.Clone, System.Globalization.NumberFormatInfo)
        CType(Me.FpSpread_LittleEndian.Cells.Get(1, 11).ParseFormatInfo, System.Globalization.NumberFormatInfo).NumberDecimalDigits = 0
        Me.FpSpread_LittleEndian.Cells.Get(1, 11).ParseFormatString = "n"
        Me.FpSpread_LittleEndian.Cells.Get(1, 11).Value = 4
        Me.FpSpread_LittleEndian.Cells.Get(1, 12).ParseFormatInfo = CType(CultureInfo1.NumberFormat.Clone, System.Globalization.NumberFormatInfo)
        CType(Me.FpSpread_LittleEndian.Cells.Get(1, 12).ParseFormatInfo, System.Globalization.NumberFormatInfo).NumberDecimalDigits = 0
        Me.FpSpread_LittleEndian.Cells.Get(1, 12).ParseFormatString = "n"
        Me.FpSpread_LittleEndian.Cells.Get(1, 12).Value = 3
        Me.FpSpread_LittleEndian.Cells.Get(1, 13).ParseFormatInfo = CType(CultureInfo1.NumberFormat.Clone, System.Globalization.NumberFormatInfo)
        CType(Me.FpSpread_LittleEndian.Cells.Get(1, 13).ParseFormatInfo, System.Globalization.NumberFormatInfo).NumberDecimalDigits = 0
        Me.FpSpread_LittleEndian.Cells.Get(1, 13).ParseFormatString = "n"
        Me.FpSpread_LittleEndian.Cells.Get(1, 13).Value = 2
        Me.FpSpread_LittleEndian.Cells.Get(1, 14).ParseFormatInfo = CType(CultureInfo1.NumberFormat.Clone, System.Globalization.NumberFormatInfo)
        CType(Me.FpSpread_LittleEndian.Cells.Get(1, 14).ParseFormatInfo, System.Globalization.NumberFormatInfo).NumberDecimalDigits = 0
        Me.FpSpread_LittleEndian.Cells.Get(1, 14).ParseFormatString = "n"
        Me.FpSpread_LittleEndian.Cells.Get(1, 14).Value = 1
        Me.FpSpread_LittleEndian.Cells.Get(1, 15).ParseFormatInfo = CType(CultureInfo1.NumberFormat.Clone, System.Globalization.NumberFormatInfo)
        CType(Me.FpSpread_LittleEndian.Cells.Get(1, 15).ParseFormatInfo, System.Globalization.NumberFormatInfo).NumberDecimalDigits = 0
        Me.FpSpread_LittleEndian.Cells.Get(1, 15).ParseFormatString = "n"
        Me.FpSpread_LittleEndian.Cells.Get(1, 15).Value = 0
        Me.FpSpread_LittleEndian.ColumnHeader.Visible = False
        Me.FpSpread_LittleEndian.Columns.Default.CanFocus = False
        Me.FpSpread_LittleEndian.Columns.Get(0).Width = 16.0!
        Me.FpSpread_LittleEndian.Columns.Get(1).Width = 16.0!
        Me.FpSpread_LittleEndian.Columns.Get(2).Width = 16.0!
        Me.FpSpread_LittleEndian.Columns.Get(3).Width = 16.0!
        Me.FpSpread_LittleEndian.Columns.Get(4).Width = 16.0!
        Me.FpSpread_LittleEndian.Columns.Get(5).Width = 16.0!
        Me.FpSpread_LittleEndian.Columns.Get(6).Width = 16.0!
        Me.FpSpread_LittleEndian.Columns.Get(7).Width = 16.0!
        Me.FpSpread_LittleEndian.Columns.Get(8).Width = 16.0!
        Me.FpSpread_LittleEndian.Columns.Get(9).Width = 16.0!
        Me.FpSpread_LittleEndian.Columns.Get(10).Width = 16.0!
        Me.FpSpread_LittleEndian.Columns.Get(11).Width = 16.0!
        Me.FpSpread_LittleEndian.Columns.Get(12).Width = 16.0!
        Me.FpSpread_LittleEndian.Columns.Get(13).Width = 16.0!
        Me.FpSpread_LittleEndian.Columns.Get(14).Width = 16.0!
        Me.FpSpread_LittleEndian.Columns.Get(15).Width = 16.0!
        Me.FpSpread_LittleEndian.DefaultStyle.Border = LineBorder2
        Me.FpSpread_LittleEndian.DefaultStyle.CanFocus = False
        Me.FpSpread_LittleEndian.DefaultStyle.HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.FpSpread_LittleEndian.DefaultStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.FpSpread_LittleEndian.DefaultStyle.Parent = "DataAreaDefault"
        Me.FpSpread_LittleEndian.DefaultStyle.VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.FpSpread_LittleEndian.GrayAreaBackColor = System.Drawing.Color.DarkGray
        Me.FpSpread_LittleEndian.HorizontalGridLine = New FarPoint.Win.Spread.GridLine(FarPoint.Win.Spread.GridLineType.Flat, System.Drawing.Color.LightGray, System.Drawing.SystemColors.ControlLightLight, System.Drawing.SystemColors.ControlDark, 1)
        Me.FpSpread_LittleEndian.RowHeader.Columns.Default.Resizable = False
        Me.FpSpread_LittleEndian.RowHeader.Visible = False
        Me.FpSpread_LittleEndian.Rows.Default.CanFocus = False
        Me.FpSpread_LittleEndian.Rows.Get(0).Height = 18.0!
        Me.FpSpread_LittleEndian.Rows.Get(1).Height = 18.0!
        Me.FpSpread_LittleEndian.SelectionStyle = FarPoint.Win.Spread.SelectionStyles.None
        Me.FpSpread_LittleEndian.VerticalGridLine = New FarPoint.Win.Spread.GridLine(FarPoint.Win.Spread.GridLineType.Flat, System.Drawing.Color.LightGray, System.Drawing.SystemColors.ControlLightLight, System.Drawing.SystemColors.ControlDark, 1)
        Me.FpSpread_LittleEndian.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.A1
        '
        'RadioButtonBigEndian
        '
        Me.RadioButtonBigEndian.AutoSize = True
        Me.RadioButtonBigEndian.Location = New System.Drawing.Point(18, 100)
        Me.RadioButtonBigEndian.Name = "RadioButtonBigEndian"
        Me.RadioButtonBigEndian.Size = New System.Drawing.Size(78, 16)
        Me.RadioButtonBigEndian.TabIndex = 1
        Me.RadioButtonBigEndian.Text = "Big Endian"
        Me.RadioButtonBigEndian.UseVisualStyleBackColor = True
        '
        'RadioButtonLittleEndian
        '
        Me.RadioButtonLittleEndian.AutoSize = True
        Me.RadioButtonLittleEndian.Checked = True
        Me.RadioButtonLittleEndian.Location = New System.Drawing.Point(18, 37)
        Me.RadioButtonLittleEndian.Name = "RadioButtonLittleEndian"
        Me.RadioButtonLittleEndian.Size = New System.Drawing.Size(87, 16)
        Me.RadioButtonLittleEndian.TabIndex = 0
        Me.RadioButtonLittleEndian.TabStop = True
        Me.RadioButtonLittleEndian.Text = "Little Endian"
        Me.RadioButtonLittleEndian.UseVisualStyleBackColor = True
        '
        'lblOutByteLen
        '
        Me.lblOutByteLen.AutoSize = True
        Me.lblOutByteLen.Location = New System.Drawing.Point(44, 126)
        Me.lblOutByteLen.Name = "lblOutByteLen"
        Me.lblOutByteLen.Size = New System.Drawing.Size(94, 12)
        Me.lblOutByteLen.TabIndex = 2
        Me.lblOutByteLen.Text = "OUT Byte Length"
        '
        'lblInByteLen
        '
        Me.lblInByteLen.AutoSize = True
        Me.lblInByteLen.Location = New System.Drawing.Point(44, 87)
        Me.lblInByteLen.Name = "lblInByteLen"
        Me.lblInByteLen.Size = New System.Drawing.Size(82, 12)
        Me.lblInByteLen.TabIndex = 1
        Me.lblInByteLen.Text = "IN Byte Length"
        '
        'lblFieldBusType
        '
        Me.lblFieldBusType.AutoSize = True
        Me.lblFieldBusType.Location = New System.Drawing.Point(44, 45)
        Me.lblFieldBusType.Name = "lblFieldBusType"
        Me.lblFieldBusType.Size = New System.Drawing.Size(79, 12)
        Me.lblFieldBusType.TabIndex = 0
        Me.lblFieldBusType.Text = "FieldBus Type"
        '
        'RadioButtonOutsideIN
        '
        Me.RadioButtonOutsideIN.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.RadioButtonOutsideIN.Appearance = System.Windows.Forms.Appearance.Button
        Me.RadioButtonOutsideIN.BackColor = System.Drawing.Color.Blue
        Me.RadioButtonOutsideIN.ForeColor = System.Drawing.Color.White
        Me.RadioButtonOutsideIN.Location = New System.Drawing.Point(903, 2)
        Me.RadioButtonOutsideIN.Name = "RadioButtonOutsideIN"
        Me.RadioButtonOutsideIN.Size = New System.Drawing.Size(93, 22)
        Me.RadioButtonOutsideIN.TabIndex = 6
        Me.RadioButtonOutsideIN.Text = "外部I/O入力"
        Me.RadioButtonOutsideIN.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.RadioButtonOutsideIN.UseVisualStyleBackColor = False
        Me.RadioButtonOutsideIN.Visible = False
        '
        'RadioButtonInsideOUTIO
        '
        Me.RadioButtonInsideOUTIO.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.RadioButtonInsideOUTIO.Appearance = System.Windows.Forms.Appearance.Button
        Me.RadioButtonInsideOUTIO.BackColor = System.Drawing.Color.Blue
        Me.RadioButtonInsideOUTIO.ForeColor = System.Drawing.Color.White
        Me.RadioButtonInsideOUTIO.Location = New System.Drawing.Point(903, 30)
        Me.RadioButtonInsideOUTIO.Name = "RadioButtonInsideOUTIO"
        Me.RadioButtonInsideOUTIO.Size = New System.Drawing.Size(93, 22)
        Me.RadioButtonInsideOUTIO.TabIndex = 7
        Me.RadioButtonInsideOUTIO.Text = "内部BIT出力"
        Me.RadioButtonInsideOUTIO.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.RadioButtonInsideOUTIO.UseVisualStyleBackColor = False
        '
        'RadioButtonInsideINDATA
        '
        Me.RadioButtonInsideINDATA.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.RadioButtonInsideINDATA.Appearance = System.Windows.Forms.Appearance.Button
        Me.RadioButtonInsideINDATA.BackColor = System.Drawing.Color.Red
        Me.RadioButtonInsideINDATA.ForeColor = System.Drawing.Color.White
        Me.RadioButtonInsideINDATA.Location = New System.Drawing.Point(788, 58)
        Me.RadioButtonInsideINDATA.Name = "RadioButtonInsideINDATA"
        Me.RadioButtonInsideINDATA.Size = New System.Drawing.Size(93, 22)
        Me.RadioButtonInsideINDATA.TabIndex = 5
        Me.RadioButtonInsideINDATA.Text = "内部DATA入力"
        Me.RadioButtonInsideINDATA.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.RadioButtonInsideINDATA.UseVisualStyleBackColor = False
        '
        'RadioButtonOutsideOUT
        '
        Me.RadioButtonOutsideOUT.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.RadioButtonOutsideOUT.Appearance = System.Windows.Forms.Appearance.Button
        Me.RadioButtonOutsideOUT.BackColor = System.Drawing.Color.Red
        Me.RadioButtonOutsideOUT.Checked = True
        Me.RadioButtonOutsideOUT.ForeColor = System.Drawing.Color.White
        Me.RadioButtonOutsideOUT.Location = New System.Drawing.Point(788, 2)
        Me.RadioButtonOutsideOUT.Name = "RadioButtonOutsideOUT"
        Me.RadioButtonOutsideOUT.Size = New System.Drawing.Size(93, 22)
        Me.RadioButtonOutsideOUT.TabIndex = 3
        Me.RadioButtonOutsideOUT.TabStop = True
        Me.RadioButtonOutsideOUT.Text = "外部I/O出力"
        Me.RadioButtonOutsideOUT.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.RadioButtonOutsideOUT.UseVisualStyleBackColor = False
        Me.RadioButtonOutsideOUT.Visible = False
        '
        'RadioButtonInsideINIO
        '
        Me.RadioButtonInsideINIO.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.RadioButtonInsideINIO.Appearance = System.Windows.Forms.Appearance.Button
        Me.RadioButtonInsideINIO.BackColor = System.Drawing.Color.Red
        Me.RadioButtonInsideINIO.ForeColor = System.Drawing.Color.White
        Me.RadioButtonInsideINIO.Location = New System.Drawing.Point(788, 30)
        Me.RadioButtonInsideINIO.Name = "RadioButtonInsideINIO"
        Me.RadioButtonInsideINIO.Size = New System.Drawing.Size(93, 22)
        Me.RadioButtonInsideINIO.TabIndex = 4
        Me.RadioButtonInsideINIO.Text = "内部BIT入力"
        Me.RadioButtonInsideINIO.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.RadioButtonInsideINIO.UseVisualStyleBackColor = False
        '
        'RadioButtonInsideOUTDATA
        '
        Me.RadioButtonInsideOUTDATA.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.RadioButtonInsideOUTDATA.Appearance = System.Windows.Forms.Appearance.Button
        Me.RadioButtonInsideOUTDATA.BackColor = System.Drawing.Color.Blue
        Me.RadioButtonInsideOUTDATA.ForeColor = System.Drawing.Color.White
        Me.RadioButtonInsideOUTDATA.Location = New System.Drawing.Point(903, 58)
        Me.RadioButtonInsideOUTDATA.Name = "RadioButtonInsideOUTDATA"
        Me.RadioButtonInsideOUTDATA.Size = New System.Drawing.Size(93, 22)
        Me.RadioButtonInsideOUTDATA.TabIndex = 8
        Me.RadioButtonInsideOUTDATA.Text = "内部DATA出力"
        Me.RadioButtonInsideOUTDATA.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.RadioButtonInsideOUTDATA.UseVisualStyleBackColor = False
        '
        'Label6
        '
        Me.Label6.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(804, 442)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(52, 12)
        Me.Label6.TabIndex = 20
        Me.Label6.Text = "IN割付数"
        '
        'LabelCntIN
        '
        Me.LabelCntIN.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LabelCntIN.Location = New System.Drawing.Point(804, 464)
        Me.LabelCntIN.Name = "LabelCntIN"
        Me.LabelCntIN.Size = New System.Drawing.Size(23, 12)
        Me.LabelCntIN.TabIndex = 22
        Me.LabelCntIN.Text = "100"
        Me.LabelCntIN.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Label8
        '
        Me.Label8.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(905, 442)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(ASSIGN_IN_OUT_MAX, 12)
        Me.Label8.TabIndex = 21
        Me.Label8.Text = "OUT割付数"
        '
        'LabelCntOUT
        '
        Me.LabelCntOUT.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LabelCntOUT.Location = New System.Drawing.Point(905, 464)
        Me.LabelCntOUT.Name = "LabelCntOUT"
        Me.LabelCntOUT.Size = New System.Drawing.Size(23, 12)
        Me.LabelCntOUT.TabIndex = 25
        Me.LabelCntOUT.Text = "100"
        Me.LabelCntOUT.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'OK_Button
        '
        Me.OK_Button.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.OK_Button.Location = New System.Drawing.Point(797, 481)
        Me.OK_Button.Name = "OK_Button"
        Me.OK_Button.Size = New System.Drawing.Size(78, 31)
        Me.OK_Button.TabIndex = 0
        Me.OK_Button.Text = "nOK"
        '
        'ButtonToOut1
        '
        Me.ButtonToOut1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ButtonToOut1.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ButtonToOut1.Location = New System.Drawing.Point(700, 454)
        Me.ButtonToOut1.Name = "ButtonToOut1"
        Me.ButtonToOut1.Size = New System.Drawing.Size(69, 58)
        Me.ButtonToOut1.TabIndex = 19
        Me.ButtonToOut1.Text = "解除"
        Me.ButtonToOut1.UseVisualStyleBackColor = True
        '
        'ButtonToIn1
        '
        Me.ButtonToIn1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ButtonToIn1.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ButtonToIn1.Location = New System.Drawing.Point(625, 454)
        Me.ButtonToIn1.Name = "ButtonToIn1"
        Me.ButtonToIn1.Size = New System.Drawing.Size(69, 58)
        Me.ButtonToIn1.TabIndex = 18
        Me.ButtonToIn1.Text = "割当"
        Me.ButtonToIn1.UseVisualStyleBackColor = True
        '
        'Button_Paste
        '
        Me.Button_Paste.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button_Paste.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.Button_Paste.Location = New System.Drawing.Point(536, 454)
        Me.Button_Paste.Name = "Button_Paste"
        Me.Button_Paste.Size = New System.Drawing.Size(69, 58)
        Me.Button_Paste.TabIndex = 17
        Me.Button_Paste.Text = "貼付け"
        Me.Button_Paste.UseVisualStyleBackColor = True
        '
        'Button_Cut
        '
        Me.Button_Cut.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button_Cut.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.Button_Cut.Location = New System.Drawing.Point(461, 454)
        Me.Button_Cut.Name = "Button_Cut"
        Me.Button_Cut.Size = New System.Drawing.Size(69, 58)
        Me.Button_Cut.TabIndex = 16
        Me.Button_Cut.Text = "切取り"
        Me.Button_Cut.UseVisualStyleBackColor = True
        '
        'LabelCntINMax
        '
        Me.LabelCntINMax.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LabelCntINMax.Location = New System.Drawing.Point(850, 464)
        Me.LabelCntINMax.Name = "LabelCntINMax"
        Me.LabelCntINMax.Size = New System.Drawing.Size(23, 12)
        Me.LabelCntINMax.TabIndex = 24
        Me.LabelCntINMax.Text = "100"
        Me.LabelCntINMax.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'LabelCntOUTMax
        '
        Me.LabelCntOUTMax.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LabelCntOUTMax.Location = New System.Drawing.Point(951, 464)
        Me.LabelCntOUTMax.Name = "LabelCntOUTMax"
        Me.LabelCntOUTMax.Size = New System.Drawing.Size(23, 12)
        Me.LabelCntOUTMax.TabIndex = 27
        Me.LabelCntOUTMax.Text = "100"
        Me.LabelCntOUTMax.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'LabelPushName
        '
        Me.LabelPushName.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LabelPushName.BackColor = System.Drawing.Color.Red
        Me.LabelPushName.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LabelPushName.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(BYTE_NUM_HI_BIT, Byte))
        Me.LabelPushName.ForeColor = System.Drawing.Color.White
        Me.LabelPushName.Location = New System.Drawing.Point(788, 85)
        Me.LabelPushName.Name = "LabelPushName"
        Me.LabelPushName.Size = New System.Drawing.Size(208, 18)
        Me.LabelPushName.TabIndex = 9
        Me.LabelPushName.Text = "内部ＢＩＴ入力"
        Me.LabelPushName.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Button_Copy
        '
        Me.Button_Copy.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button_Copy.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.Button_Copy.Location = New System.Drawing.Point(386, 454)
        Me.Button_Copy.Name = "Button_Copy"
        Me.Button_Copy.Size = New System.Drawing.Size(69, 58)
        Me.Button_Copy.TabIndex = 15
        Me.Button_Copy.Text = "複写"
        Me.Button_Copy.UseVisualStyleBackColor = True
        '
        'Button_Load
        '
        Me.Button_Load.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button_Load.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.Button_Load.Location = New System.Drawing.Point(226, 454)
        Me.Button_Load.Name = "Button_Load"
        Me.Button_Load.Size = New System.Drawing.Size(69, 58)
        Me.Button_Load.TabIndex = 13
        Me.Button_Load.Text = "ﾌｧｲﾙ読込"
        Me.Button_Load.UseVisualStyleBackColor = True
        '
        'Button_Save
        '
        Me.Button_Save.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button_Save.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.Button_Save.Location = New System.Drawing.Point(301, 454)
        Me.Button_Save.Name = "Button_Save"
        Me.Button_Save.Size = New System.Drawing.Size(69, 58)
        Me.Button_Save.TabIndex = 14
        Me.Button_Save.Text = "ﾌｧｲﾙ書出"
        Me.Button_Save.UseVisualStyleBackColor = True
        '
        'TableIntINIO
        '
        Me.TableIntINIO.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableIntINIO.ColumnCount = 1
        Me.TableIntINIO.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableIntINIO.Controls.Add(Me.FpSpreadInsideINIO, 0, 0)
        Me.TableIntINIO.Location = New System.Drawing.Point(774, 106)
        Me.TableIntINIO.Name = "TableIntINIO"
        Me.TableIntINIO.RowCount = 1
        Me.TableIntINIO.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableIntINIO.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 328.0!))
        Me.TableIntINIO.Size = New System.Drawing.Size(236, 328)
        Me.TableIntINIO.TabIndex = 28
        '
        'FpSpreadInsideINIO
        '
        Me.FpSpreadInsideINIO.AccessibleDescription = ""
        Me.FpSpreadInsideINIO.AllowUserZoom = False
        Me.FpSpreadInsideINIO.AutoClipboard = False
        Me.FpSpreadInsideINIO.BorderCollapse = FarPoint.Win.Spread.BorderCollapse.Collapse
        Me.FpSpreadInsideINIO.ColumnSplitBoxPolicy = FarPoint.Win.Spread.SplitBoxPolicy.Always
        Me.FpSpreadInsideINIO.Dock = System.Windows.Forms.DockStyle.Fill
        Me.FpSpreadInsideINIO.EditModeReplace = True
        Me.FpSpreadInsideINIO.FocusRenderer = New FarPoint.Win.Spread.EnhancedFocusIndicatorRenderer(1)
        Me.FpSpreadInsideINIO.HorizontalScrollBar.Buttons = New FarPoint.Win.Spread.FpScrollBarButtonCollection("BackwardLineButton,ThumbTrack,ForwardLineButton")
        Me.FpSpreadInsideINIO.HorizontalScrollBar.Name = ""
        Me.FpSpreadInsideINIO.HorizontalScrollBar.Renderer = DefaultScrollBarRenderer33
        Me.FpSpreadInsideINIO.HorizontalScrollBar.TabIndex = 2
        Me.FpSpreadInsideINIO.HorizontalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.Never
        Me.FpSpreadInsideINIO.Location = New System.Drawing.Point(3, 3)
        Me.FpSpreadInsideINIO.Name = "FpSpreadInsideINIO"
        Me.FpSpreadInsideINIO.RowSplitBoxPolicy = FarPoint.Win.Spread.SplitBoxPolicy.Always
        Me.FpSpreadInsideINIO.ScrollBarTrackPolicy = FarPoint.Win.Spread.ScrollBarTrackPolicy.Vertical
        Me.FpSpreadInsideINIO.SelectionBlockOptions = FarPoint.Win.Spread.SelectionBlockOptions.Cells
        Me.FpSpreadInsideINIO.Sheets.AddRange(New FarPoint.Win.Spread.SheetView() {Me.FpSpread_InsideINIO})
        Me.FpSpreadInsideINIO.Size = New System.Drawing.Size(230, 322)
        Me.FpSpreadInsideINIO.TabIndex = 23
        Me.FpSpreadInsideINIO.VerticalScrollBar.Buttons = New FarPoint.Win.Spread.FpScrollBarButtonCollection("BackwardLineButton,ThumbTrack,ForwardLineButton")
        Me.FpSpreadInsideINIO.VerticalScrollBar.Name = ""
        Me.FpSpreadInsideINIO.VerticalScrollBar.Renderer = DefaultScrollBarRenderer34
        Me.FpSpreadInsideINIO.VerticalScrollBar.TabIndex = 1
        Me.FpSpreadInsideINIO.SetViewportLeftColumn(0, 0, 1)
        Me.FpSpreadInsideINIO.SetActiveViewport(0, 0, -1)
        '
        'FpSpread_InsideINIO
        '
        Me.FpSpread_InsideINIO.Reset()
        Me.FpSpread_InsideINIO.SheetName = "Sheet1"
        Me.FpSpread_InsideINIO.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.R1C1
        Me.FpSpread_InsideINIO.ColumnCount = 2
        Me.FpSpread_InsideINIO.RowCount = 200
        Me.FpSpread_InsideINIO.AutoCalculation = False
        Me.FpSpread_InsideINIO.ColumnFooter.Columns.Default.Resizable = False
        Me.FpSpread_InsideINIO.ColumnHeader.Cells.Get(0, 0).BackColor = System.Drawing.Color.Cyan
        Me.FpSpread_InsideINIO.ColumnHeader.Cells.Get(0, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.FpSpread_InsideINIO.ColumnHeader.Cells.Get(0, 0).Value = "信号名"
        Me.FpSpread_InsideINIO.ColumnHeader.Cells.Get(0, 0).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.FpSpread_InsideINIO.ColumnHeader.Cells.Get(0, 1).BackColor = System.Drawing.Color.Cyan
        Me.FpSpread_InsideINIO.ColumnHeader.Cells.Get(0, 1).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.FpSpread_InsideINIO.ColumnHeader.Cells.Get(0, 1).Value = "コメント"
        Me.FpSpread_InsideINIO.ColumnHeader.Cells.Get(0, 1).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.FpSpread_InsideINIO.ColumnHeader.Columns.Default.Resizable = False
        Me.FpSpread_InsideINIO.ColumnHeader.Rows.Get(0).Height = 18.0!
        Me.FpSpread_InsideINIO.ColumnHeader.Visible = False
        Me.FpSpread_InsideINIO.Columns.Default.Resizable = False
        TextCellType3.Static = True
        Me.FpSpread_InsideINIO.Columns.Get(0).CellType = TextCellType3
        Me.FpSpread_InsideINIO.Columns.Get(0).Font = New System.Drawing.Font("MS UI Gothic", 9.0!)
        Me.FpSpread_InsideINIO.Columns.Get(0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
        Me.FpSpread_InsideINIO.Columns.Get(0).Label = "信号名"
        Me.FpSpread_InsideINIO.Columns.Get(0).Locked = False
        Me.FpSpread_InsideINIO.Columns.Get(0).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.FpSpread_InsideINIO.Columns.Get(0).Width = 234.0!
        Me.FpSpread_InsideINIO.Columns.Get(1).CanFocus = False
        Me.FpSpread_InsideINIO.Columns.Get(1).CellType = TextCellType4
        Me.FpSpread_InsideINIO.Columns.Get(1).Font = New System.Drawing.Font("MS UI Gothic", 9.0!)
        Me.FpSpread_InsideINIO.Columns.Get(1).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
        Me.FpSpread_InsideINIO.Columns.Get(1).Label = "コメント"
        Me.FpSpread_InsideINIO.Columns.Get(1).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.FpSpread_InsideINIO.Columns.Get(1).Width = 234.0!
        Me.FpSpread_InsideINIO.DefaultStyle.Font = New System.Drawing.Font("MS UI Gothic", 9.0!)
        Me.FpSpread_InsideINIO.DefaultStyle.HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
        Me.FpSpread_InsideINIO.DefaultStyle.Locked = False
        Me.FpSpread_InsideINIO.DefaultStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.FpSpread_InsideINIO.DefaultStyle.Parent = "DataAreaDefault"
        Me.FpSpread_InsideINIO.DefaultStyle.VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.FpSpread_InsideINIO.FrozenColumnCount = 1
        Me.FpSpread_InsideINIO.GrayAreaBackColor = System.Drawing.Color.DarkGray
        Me.FpSpread_InsideINIO.HorizontalGridLine = New FarPoint.Win.Spread.GridLine(FarPoint.Win.Spread.GridLineType.Flat, System.Drawing.Color.Black, System.Drawing.SystemColors.ControlLightLight, System.Drawing.SystemColors.ControlDark, 1)
        Me.FpSpread_InsideINIO.LockBackColor = System.Drawing.Color.Silver
        Me.FpSpread_InsideINIO.RestrictColumns = True
        Me.FpSpread_InsideINIO.RestrictRows = True
        Me.FpSpread_InsideINIO.RowHeader.Columns.Default.Resizable = False
        Me.FpSpread_InsideINIO.RowHeader.Columns.Get(0).Width = 24.0!
        Me.FpSpread_InsideINIO.RowHeader.DefaultStyle.BackColor = System.Drawing.Color.Cyan
        Me.FpSpread_InsideINIO.RowHeader.DefaultStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.FpSpread_InsideINIO.RowHeader.DefaultStyle.Parent = "RowHeaderEnhanced"
        Me.FpSpread_InsideINIO.RowHeader.Rows.Default.Resizable = False
        Me.FpSpread_InsideINIO.Rows.Default.Height = 18.0!
        Me.FpSpread_InsideINIO.Rows.Default.Resizable = False
        Me.FpSpread_InsideINIO.SelectionPolicy = FarPoint.Win.Spread.Model.SelectionPolicy.MultiRange
        Me.FpSpread_InsideINIO.SelectionUnit = FarPoint.Win.Spread.Model.SelectionUnit.Row
        Me.FpSpread_InsideINIO.VerticalGridLine = New FarPoint.Win.Spread.GridLine(FarPoint.Win.Spread.GridLineType.Flat, System.Drawing.Color.Black, System.Drawing.SystemColors.ControlLightLight, System.Drawing.SystemColors.ControlDark, 1)
        Me.FpSpread_InsideINIO.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.A1
        '
        'TableExtIN
        '
        Me.TableExtIN.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableExtIN.ColumnCount = 1
        Me.TableExtIN.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableExtIN.Controls.Add(Me.FpSpreadOutsideIN, 0, 0)
        Me.TableExtIN.Location = New System.Drawing.Point(774, 106)
        Me.TableExtIN.Name = "TableExtIN"
        Me.TableExtIN.RowCount = 1
        Me.TableExtIN.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableExtIN.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 328.0!))
        Me.TableExtIN.Size = New System.Drawing.Size(236, 328)
        Me.TableExtIN.TabIndex = 29
        '
        'FpSpreadOutsideIN
        '
        Me.FpSpreadOutsideIN.AccessibleDescription = ""
        Me.FpSpreadOutsideIN.AllowUserZoom = False
        Me.FpSpreadOutsideIN.AutoClipboard = False
        Me.FpSpreadOutsideIN.BorderCollapse = FarPoint.Win.Spread.BorderCollapse.Collapse
        Me.FpSpreadOutsideIN.ColumnSplitBoxPolicy = FarPoint.Win.Spread.SplitBoxPolicy.Always
        Me.FpSpreadOutsideIN.Dock = System.Windows.Forms.DockStyle.Fill
        Me.FpSpreadOutsideIN.EditModeReplace = True
        Me.FpSpreadOutsideIN.FocusRenderer = New FarPoint.Win.Spread.EnhancedFocusIndicatorRenderer(1)
        Me.FpSpreadOutsideIN.HorizontalScrollBar.Buttons = New FarPoint.Win.Spread.FpScrollBarButtonCollection("BackwardLineButton,ThumbTrack,ForwardLineButton")
        Me.FpSpreadOutsideIN.HorizontalScrollBar.Name = ""
        Me.FpSpreadOutsideIN.HorizontalScrollBar.Renderer = DefaultScrollBarRenderer4
        Me.FpSpreadOutsideIN.HorizontalScrollBar.TabIndex = 2
        Me.FpSpreadOutsideIN.HorizontalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.Never
        Me.FpSpreadOutsideIN.Location = New System.Drawing.Point(3, 3)
        Me.FpSpreadOutsideIN.Name = "FpSpreadOutsideIN"
        Me.FpSpreadOutsideIN.RowSplitBoxPolicy = FarPoint.Win.Spread.SplitBoxPolicy.Always
        Me.FpSpreadOutsideIN.ScrollBarTrackPolicy = FarPoint.Win.Spread.ScrollBarTrackPolicy.Vertical
        Me.FpSpreadOutsideIN.SelectionBlockOptions = FarPoint.Win.Spread.SelectionBlockOptions.Cells
        Me.FpSpreadOutsideIN.Sheets.AddRange(New FarPoint.Win.Spread.SheetView() {Me.FpSpread_OutsideIN})
        Me.FpSpreadOutsideIN.Size = New System.Drawing.Size(230, 322)
        Me.FpSpreadOutsideIN.TabIndex = 23
        Me.FpSpreadOutsideIN.VerticalScrollBar.Buttons = New FarPoint.Win.Spread.FpScrollBarButtonCollection("BackwardLineButton,ThumbTrack,ForwardLineButton")
        Me.FpSpreadOutsideIN.VerticalScrollBar.Name = ""
        Me.FpSpreadOutsideIN.VerticalScrollBar.Renderer = DefaultScrollBarRenderer5
        Me.FpSpreadOutsideIN.VerticalScrollBar.TabIndex = 1
        Me.FpSpreadOutsideIN.SetViewportLeftColumn(0, 0, 1)
        Me.FpSpreadOutsideIN.SetActiveViewport(0, 0, -1)
        '
        'FpSpread_OutsideIN
        '
        Me.FpSpread_OutsideIN.Reset()
        Me.FpSpread_OutsideIN.SheetName = "Sheet1"
        Me.FpSpread_OutsideIN.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.R1C1
        Me.FpSpread_OutsideIN.ColumnCount = 2
        Me.FpSpread_OutsideIN.RowCount = 69
        Me.FpSpread_OutsideIN.RowHeader.ColumnCount = 2
        Me.FpSpread_OutsideIN.AutoCalculation = False
        Me.FpSpread_OutsideIN.ColumnFooter.Columns.Default.Resizable = False
        Me.FpSpread_OutsideIN.ColumnFooter.Columns.Default.VisualStyles = FarPoint.Win.VisualStyles.[Auto]
        Me.FpSpread_OutsideIN.ColumnFooter.DefaultStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.FpSpread_OutsideIN.ColumnFooter.DefaultStyle.Parent = "ColumnFooterEnhanced"
        Me.FpSpread_OutsideIN.ColumnFooter.Rows.Default.VisualStyles = FarPoint.Win.VisualStyles.[Auto]
        Me.FpSpread_OutsideIN.ColumnHeader.Cells.Get(0, 0).BackColor = System.Drawing.Color.Cyan
        Me.FpSpread_OutsideIN.ColumnHeader.Cells.Get(0, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.FpSpread_OutsideIN.ColumnHeader.Cells.Get(0, 0).Value = "割付信号名"
        Me.FpSpread_OutsideIN.ColumnHeader.Cells.Get(0, 0).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.FpSpread_OutsideIN.ColumnHeader.Cells.Get(0, 1).BackColor = System.Drawing.Color.Cyan
        Me.FpSpread_OutsideIN.ColumnHeader.Cells.Get(0, 1).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.FpSpread_OutsideIN.ColumnHeader.Cells.Get(0, 1).Value = "コメント"
        Me.FpSpread_OutsideIN.ColumnHeader.Cells.Get(0, 1).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.FpSpread_OutsideIN.ColumnHeader.Columns.Default.Resizable = False
        Me.FpSpread_OutsideIN.ColumnHeader.Columns.Default.VisualStyles = FarPoint.Win.VisualStyles.[Auto]
        Me.FpSpread_OutsideIN.ColumnHeader.DefaultStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.FpSpread_OutsideIN.ColumnHeader.DefaultStyle.Parent = "ColumnHeaderEnhanced"
        Me.FpSpread_OutsideIN.ColumnHeader.Rows.Default.VisualStyles = FarPoint.Win.VisualStyles.[Auto]
        Me.FpSpread_OutsideIN.ColumnHeader.Visible = False
        Me.FpSpread_OutsideIN.Columns.Default.Resizable = False
        TextCellType5.Static = True
        Me.FpSpread_OutsideIN.Columns.Get(0).CellType = TextCellType5
        Me.FpSpread_OutsideIN.Columns.Get(0).Label = "割付信号名"
        Me.FpSpread_OutsideIN.Columns.Get(0).Locked = False
        Me.FpSpread_OutsideIN.Columns.Get(0).Width = 170.0!
        Me.FpSpread_OutsideIN.Columns.Get(1).CanFocus = False
        Me.FpSpread_OutsideIN.Columns.Get(1).CellType = TextCellType6
        Me.FpSpread_OutsideIN.Columns.Get(1).Label = "コメント"
        Me.FpSpread_OutsideIN.Columns.Get(1).Width = 170.0!
        Me.FpSpread_OutsideIN.DefaultStyle.Border = LineBorder5
        Me.FpSpread_OutsideIN.DefaultStyle.HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
        Me.FpSpread_OutsideIN.DefaultStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.FpSpread_OutsideIN.DefaultStyle.Parent = "DataAreaDefault"
        Me.FpSpread_OutsideIN.DefaultStyle.VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.FpSpread_OutsideIN.FrozenColumnCount = 1
        Me.FpSpread_OutsideIN.GrayAreaBackColor = System.Drawing.Color.DarkGray
        Me.FpSpread_OutsideIN.LockBackColor = System.Drawing.Color.Silver
        Me.FpSpread_OutsideIN.RowHeader.AutoText = FarPoint.Win.Spread.HeaderAutoText.Blank
        Me.FpSpread_OutsideIN.RowHeader.Cells.Get(0, 0).BackColor = System.Drawing.Color.Cyan
        CellType15.TextOrientation = FarPoint.Win.TextOrientation.TextRotateLeft
        Me.FpSpread_OutsideIN.RowHeader.Cells.Get(0, 0).CellType = CellType15
        Me.FpSpread_OutsideIN.RowHeader.Cells.Get(0, 0).RowSpan = 16
        Me.FpSpread_OutsideIN.RowHeader.Cells.Get(0, 1).Value = "1"
        Me.FpSpread_OutsideIN.RowHeader.Cells.Get(1, 1).Value = "2"
        Me.FpSpread_OutsideIN.RowHeader.Cells.Get(2, 1).Value = "3"
        Me.FpSpread_OutsideIN.RowHeader.Cells.Get(3, 1).Value = "4"
        Me.FpSpread_OutsideIN.RowHeader.Cells.Get(4, 1).Value = "5"
        Me.FpSpread_OutsideIN.RowHeader.Cells.Get(5, 1).Value = "6"
        Me.FpSpread_OutsideIN.RowHeader.Cells.Get(6, 1).Value = "7"
        Me.FpSpread_OutsideIN.RowHeader.Cells.Get(7, 1).Value = "8"
        Me.FpSpread_OutsideIN.RowHeader.Cells.Get(8, 1).Value = "9"
        Me.FpSpread_OutsideIN.RowHeader.Cells.Get(9, 1).Value = "10"
        Me.FpSpread_OutsideIN.RowHeader.Cells.Get(10, 1).Value = "11"
        Me.FpSpread_OutsideIN.RowHeader.Cells.Get(11, 1).Value = "12"
        Me.FpSpread_OutsideIN.RowHeader.Cells.Get(12, 1).Value = "13"
        Me.FpSpread_OutsideIN.RowHeader.Cells.Get(13, 1).Value = "14"
        Me.FpSpread_OutsideIN.RowHeader.Cells.Get(14, 1).Value = "15"
        Me.FpSpread_OutsideIN.RowHeader.Cells.Get(15, 1).Value = "16"
        Me.FpSpread_OutsideIN.RowHeader.Cells.Get(16, 0).BackColor = System.Drawing.Color.Cyan
        CellType16.TextOrientation = FarPoint.Win.TextOrientation.TextRotateLeft
        Me.FpSpread_OutsideIN.RowHeader.Cells.Get(16, 0).CellType = CellType16
        Me.FpSpread_OutsideIN.RowHeader.Cells.Get(16, 0).RowSpan = 4
        Me.FpSpread_OutsideIN.RowHeader.Cells.Get(16, 1).Value = "1"
        Me.FpSpread_OutsideIN.RowHeader.Cells.Get(17, 1).Value = "2"
        Me.FpSpread_OutsideIN.RowHeader.Cells.Get(18, 0).BackColor = System.Drawing.Color.Cyan
        Me.FpSpread_OutsideIN.RowHeader.Cells.Get(18, 1).Value = "3"
        Me.FpSpread_OutsideIN.RowHeader.Cells.Get(19, 1).Value = "4"
        Me.FpSpread_OutsideIN.RowHeader.Cells.Get(20, 0).BackColor = System.Drawing.Color.Cyan
        CellType17.TextOrientation = FarPoint.Win.TextOrientation.TextRotateLeft
        Me.FpSpread_OutsideIN.RowHeader.Cells.Get(20, 0).CellType = CellType17
        Me.FpSpread_OutsideIN.RowHeader.Cells.Get(20, 0).RowSpan = 16
        Me.FpSpread_OutsideIN.RowHeader.Cells.Get(20, 1).Value = "1"
        Me.FpSpread_OutsideIN.RowHeader.Cells.Get(21, 1).Value = "2"
        Me.FpSpread_OutsideIN.RowHeader.Cells.Get(22, 1).Value = "3"
        Me.FpSpread_OutsideIN.RowHeader.Cells.Get(23, 1).Value = "4"
        Me.FpSpread_OutsideIN.RowHeader.Cells.Get(24, 1).Value = "5"
        Me.FpSpread_OutsideIN.RowHeader.Cells.Get(25, 1).Value = "6"
        Me.FpSpread_OutsideIN.RowHeader.Cells.Get(26, 1).Value = "7"
        Me.FpSpread_OutsideIN.RowHeader.Cells.Get(27, 1).Value = "8"
        Me.FpSpread_OutsideIN.RowHeader.Cells.Get(28, 1).Value = "9"
        Me.FpSpread_OutsideIN.RowHeader.Cells.Get(29, 1).Value = "10"
        Me.FpSpread_OutsideIN.RowHeader.Cells.Get(30, 1).Value = "11"
        Me.FpSpread_OutsideIN.RowHeader.Cells.Get(31, 1).Value = "12"
        Me.FpSpread_OutsideIN.RowHeader.Cells.Get(32, 1).Value = "13"
        Me.FpSpread_OutsideIN.RowHeader.Cells.Get(33, 1).Value = "14"
        Me.FpSpread_OutsideIN.RowHeader.Cells.Get(34, 1).Value = "15"
        Me.FpSpread_OutsideIN.RowHeader.Cells.Get(35, 1).Value = "16"
        Me.FpSpread_OutsideIN.RowHeader.Cells.Get(36, 0).BackColor = System.Drawing.Color.Cyan
        CellType18.TextOrientation = FarPoint.Win.TextOrientation.TextRotateLeft
        Me.FpSpread_OutsideIN.RowHeader.Cells.Get(36, 0).CellType = CellType18
        Me.FpSpread_OutsideIN.RowHeader.Cells.Get(36, 0).RowSpan = 6
        Me.FpSpread_OutsideIN.RowHeader.Cells.Get(36, 1).Value = "1"
        Me.FpSpread_OutsideIN.RowHeader.Cells.Get(37, 1).Value = "2"
        Me.FpSpread_OutsideIN.RowHeader.Cells.Get(38, 1).Value = "3"
        Me.FpSpread_OutsideIN.RowHeader.Cells.Get(39, 1).Value = "4"
        Me.FpSpread_OutsideIN.RowHeader.Cells.Get(40, 1).Value = "5"
        Me.FpSpread_OutsideIN.RowHeader.Cells.Get(41, 1).Value = "6"
        Me.FpSpread_OutsideIN.RowHeader.Cells.Get(42, 0).BackColor = System.Drawing.Color.Cyan
        CellType19.TextOrientation = FarPoint.Win.TextOrientation.TextRotateLeft
        Me.FpSpread_OutsideIN.RowHeader.Cells.Get(42, 0).CellType = CellType19
        Me.FpSpread_OutsideIN.RowHeader.Cells.Get(42, 0).RowSpan = 24
        Me.FpSpread_OutsideIN.RowHeader.Cells.Get(42, 1).Value = "1"
        Me.FpSpread_OutsideIN.RowHeader.Cells.Get(43, 1).Value = "2"
        Me.FpSpread_OutsideIN.RowHeader.Cells.Get(44, 1).Value = "3"
        Me.FpSpread_OutsideIN.RowHeader.Cells.Get(45, 1).Value = "4"
        Me.FpSpread_OutsideIN.RowHeader.Cells.Get(46, 1).Value = "5"
        Me.FpSpread_OutsideIN.RowHeader.Cells.Get(47, 1).Value = "6"
        Me.FpSpread_OutsideIN.RowHeader.Cells.Get(48, 1).Value = "7"
        Me.FpSpread_OutsideIN.RowHeader.Cells.Get(49, 1).Value = "8"
        Me.FpSpread_OutsideIN.RowHeader.Cells.Get(50, 1).Value = "9"
        Me.FpSpread_OutsideIN.RowHeader.Cells.Get(51, 1).Value = "10"
        Me.FpSpread_OutsideIN.RowHeader.Cells.Get(52, 1).Value = "11"
        Me.FpSpread_OutsideIN.RowHeader.Cells.Get(53, 1).Value = "12"
        Me.FpSpread_OutsideIN.RowHeader.Cells.Get(54, 1).Value = "13"
        Me.FpSpread_OutsideIN.RowHeader.Cells.Get(55, 1).Value = "14"
        Me.FpSpread_OutsideIN.RowHeader.Cells.Get(56, 1).Value = "15"
        Me.FpSpread_OutsideIN.RowHeader.Cells.Get(57, 1).Value = "16"
        Me.FpSpread_OutsideIN.RowHeader.Cells.Get(58, 1).Value = "17"
        Me.FpSpread_OutsideIN.RowHeader.Cells.Get(59, 1).Value = "18"
        Me.FpSpread_OutsideIN.RowHeader.Cells.Get(60, 1).Value = "19"
        Me.FpSpread_OutsideIN.RowHeader.Cells.Get(61, 1).Value = "20"
        Me.FpSpread_OutsideIN.RowHeader.Cells.Get(62, 1).Value = "21"
        Me.FpSpread_OutsideIN.RowHeader.Cells.Get(63, 1).Value = "22"
        Me.FpSpread_OutsideIN.RowHeader.Cells.Get(ASSIGN_IN_OUT_MAX, 1).Value = "23"
        Me.FpSpread_OutsideIN.RowHeader.Cells.Get(65, 1).Value = "24"
        Me.FpSpread_OutsideIN.RowHeader.Cells.Get(66, 0).BackColor = System.Drawing.Color.Cyan
        CellType20.TextOrientation = FarPoint.Win.TextOrientation.TextRotateLeft
        Me.FpSpread_OutsideIN.RowHeader.Cells.Get(66, 0).CellType = CellType20
        Me.FpSpread_OutsideIN.RowHeader.Cells.Get(66, 0).RowSpan = 3
        Me.FpSpread_OutsideIN.RowHeader.Cells.Get(66, 1).Value = "1"
        Me.FpSpread_OutsideIN.RowHeader.Cells.Get(67, 1).Value = "2"
        Me.FpSpread_OutsideIN.RowHeader.Cells.Get(68, 1).Value = "3"
        Me.FpSpread_OutsideIN.RowHeader.Columns.Default.CanFocus = False
        Me.FpSpread_OutsideIN.RowHeader.Columns.Default.Resizable = False
        Me.FpSpread_OutsideIN.RowHeader.Columns.Default.VisualStyles = FarPoint.Win.VisualStyles.[Auto]
        Me.FpSpread_OutsideIN.RowHeader.Columns.Get(0).Width = 32.0!
        Me.FpSpread_OutsideIN.RowHeader.Columns.Get(1).Width = 20.0!
        Me.FpSpread_OutsideIN.RowHeader.DefaultStyle.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.FpSpread_OutsideIN.RowHeader.DefaultStyle.Border = LineBorder6
        Me.FpSpread_OutsideIN.RowHeader.DefaultStyle.CanFocus = False
        Me.FpSpread_OutsideIN.RowHeader.DefaultStyle.Locked = False
        Me.FpSpread_OutsideIN.RowHeader.DefaultStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.FpSpread_OutsideIN.RowHeader.DefaultStyle.Parent = "RowHeaderEnhanced"
        Me.FpSpread_OutsideIN.RowHeader.Rows.Default.CanFocus = False
        Me.FpSpread_OutsideIN.RowHeader.Rows.Default.Resizable = False
        Me.FpSpread_OutsideIN.RowHeader.Rows.Default.VisualStyles = FarPoint.Win.VisualStyles.[Auto]
        Me.FpSpread_OutsideIN.Rows.Default.Height = 18.0!
        Me.FpSpread_OutsideIN.Rows.Default.Resizable = False
        Me.FpSpread_OutsideIN.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.A1
        '
        'TableExtOUT
        '
        Me.TableExtOUT.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableExtOUT.ColumnCount = 1
        Me.TableExtOUT.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableExtOUT.Controls.Add(Me.FpSpreadOutsideOUT, 0, 0)
        Me.TableExtOUT.Location = New System.Drawing.Point(774, 106)
        Me.TableExtOUT.Name = "TableExtOUT"
        Me.TableExtOUT.RowCount = 1
        Me.TableExtOUT.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableExtOUT.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 328.0!))
        Me.TableExtOUT.Size = New System.Drawing.Size(236, 328)
        Me.TableExtOUT.TabIndex = 30
        '
        'FpSpreadOutsideOUT
        '
        Me.FpSpreadOutsideOUT.AccessibleDescription = ""
        Me.FpSpreadOutsideOUT.AllowUserZoom = False
        Me.FpSpreadOutsideOUT.AutoClipboard = False
        Me.FpSpreadOutsideOUT.BorderCollapse = FarPoint.Win.Spread.BorderCollapse.Collapse
        Me.FpSpreadOutsideOUT.ColumnSplitBoxPolicy = FarPoint.Win.Spread.SplitBoxPolicy.Always
        Me.FpSpreadOutsideOUT.Dock = System.Windows.Forms.DockStyle.Fill
        Me.FpSpreadOutsideOUT.EditModeReplace = True
        Me.FpSpreadOutsideOUT.FocusRenderer = New FarPoint.Win.Spread.EnhancedFocusIndicatorRenderer(1)
        Me.FpSpreadOutsideOUT.HorizontalScrollBar.Buttons = New FarPoint.Win.Spread.FpScrollBarButtonCollection("BackwardLineButton,ThumbTrack,ForwardLineButton")
        Me.FpSpreadOutsideOUT.HorizontalScrollBar.Name = ""
        Me.FpSpreadOutsideOUT.HorizontalScrollBar.Renderer = DefaultScrollBarRenderer1
        Me.FpSpreadOutsideOUT.HorizontalScrollBar.TabIndex = 2
        Me.FpSpreadOutsideOUT.HorizontalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.Never
        Me.FpSpreadOutsideOUT.Location = New System.Drawing.Point(3, 3)
        Me.FpSpreadOutsideOUT.Name = "FpSpreadOutsideOUT"
        Me.FpSpreadOutsideOUT.RowSplitBoxPolicy = FarPoint.Win.Spread.SplitBoxPolicy.Always
        Me.FpSpreadOutsideOUT.ScrollBarTrackPolicy = FarPoint.Win.Spread.ScrollBarTrackPolicy.Vertical
        Me.FpSpreadOutsideOUT.SelectionBlockOptions = FarPoint.Win.Spread.SelectionBlockOptions.Cells
        Me.FpSpreadOutsideOUT.Sheets.AddRange(New FarPoint.Win.Spread.SheetView() {Me.FpSpread_OutsideOUT})
        Me.FpSpreadOutsideOUT.Size = New System.Drawing.Size(230, 322)
        Me.FpSpreadOutsideOUT.TabIndex = 22
        Me.FpSpreadOutsideOUT.VerticalScrollBar.Buttons = New FarPoint.Win.Spread.FpScrollBarButtonCollection("BackwardLineButton,ThumbTrack,ForwardLineButton")
        Me.FpSpreadOutsideOUT.VerticalScrollBar.Name = ""
        Me.FpSpreadOutsideOUT.VerticalScrollBar.Renderer = DefaultScrollBarRenderer6
        Me.FpSpreadOutsideOUT.VerticalScrollBar.TabIndex = 3
        Me.FpSpreadOutsideOUT.SetViewportLeftColumn(0, 0, 1)
        Me.FpSpreadOutsideOUT.SetActiveViewport(0, 0, -1)
        '
        'FpSpread_OutsideOUT
        '
        Me.FpSpread_OutsideOUT.Reset()
        Me.FpSpread_OutsideOUT.SheetName = "Sheet1"
        Me.FpSpread_OutsideOUT.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.R1C1
        Me.FpSpread_OutsideOUT.ColumnCount = 2
        Me.FpSpread_OutsideOUT.RowCount = 67
        Me.FpSpread_OutsideOUT.RowHeader.ColumnCount = 2
        Me.FpSpread_OutsideOUT.AutoCalculation = False
        Me.FpSpread_OutsideOUT.ColumnFooter.Columns.Default.Resizable = False
        Me.FpSpread_OutsideOUT.ColumnFooter.Columns.Default.VisualStyles = FarPoint.Win.VisualStyles.[Auto]
        Me.FpSpread_OutsideOUT.ColumnFooter.DefaultStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.FpSpread_OutsideOUT.ColumnFooter.DefaultStyle.Parent = "ColumnFooterEnhanced"
        Me.FpSpread_OutsideOUT.ColumnFooter.Rows.Default.VisualStyles = FarPoint.Win.VisualStyles.[Auto]
        Me.FpSpread_OutsideOUT.ColumnHeader.Cells.Get(0, 0).BackColor = System.Drawing.Color.Cyan
        Me.FpSpread_OutsideOUT.ColumnHeader.Cells.Get(0, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.FpSpread_OutsideOUT.ColumnHeader.Cells.Get(0, 0).Value = "割付信号名"
        Me.FpSpread_OutsideOUT.ColumnHeader.Cells.Get(0, 0).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.FpSpread_OutsideOUT.ColumnHeader.Cells.Get(0, 1).BackColor = System.Drawing.Color.Cyan
        Me.FpSpread_OutsideOUT.ColumnHeader.Cells.Get(0, 1).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.FpSpread_OutsideOUT.ColumnHeader.Cells.Get(0, 1).Value = "コメント"
        Me.FpSpread_OutsideOUT.ColumnHeader.Cells.Get(0, 1).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.FpSpread_OutsideOUT.ColumnHeader.Columns.Default.Resizable = False
        Me.FpSpread_OutsideOUT.ColumnHeader.Columns.Default.VisualStyles = FarPoint.Win.VisualStyles.[Auto]
        Me.FpSpread_OutsideOUT.ColumnHeader.DefaultStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.FpSpread_OutsideOUT.ColumnHeader.DefaultStyle.Parent = "ColumnHeaderEnhanced"
        Me.FpSpread_OutsideOUT.ColumnHeader.Rows.Default.VisualStyles = FarPoint.Win.VisualStyles.[Auto]
        Me.FpSpread_OutsideOUT.ColumnHeader.Visible = False
        Me.FpSpread_OutsideOUT.Columns.Default.Resizable = False
        TextCellType7.Static = True
        Me.FpSpread_OutsideOUT.Columns.Get(0).CellType = TextCellType7
        Me.FpSpread_OutsideOUT.Columns.Get(0).Label = "割付信号名"
        Me.FpSpread_OutsideOUT.Columns.Get(0).Locked = False
        Me.FpSpread_OutsideOUT.Columns.Get(0).Width = 170.0!
        Me.FpSpread_OutsideOUT.Columns.Get(1).CanFocus = False
        Me.FpSpread_OutsideOUT.Columns.Get(1).CellType = TextCellType8
        Me.FpSpread_OutsideOUT.Columns.Get(1).Label = "コメント"
        Me.FpSpread_OutsideOUT.Columns.Get(1).Width = 170.0!
        Me.FpSpread_OutsideOUT.DefaultStyle.Border = LineBorder3
        Me.FpSpread_OutsideOUT.DefaultStyle.HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
        Me.FpSpread_OutsideOUT.DefaultStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.FpSpread_OutsideOUT.DefaultStyle.Parent = "DataAreaDefault"
        Me.FpSpread_OutsideOUT.DefaultStyle.VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.FpSpread_OutsideOUT.FrozenColumnCount = 1
        Me.FpSpread_OutsideOUT.GrayAreaBackColor = System.Drawing.Color.DarkGray
        Me.FpSpread_OutsideOUT.LockBackColor = System.Drawing.Color.Silver
        Me.FpSpread_OutsideOUT.RowHeader.AutoText = FarPoint.Win.Spread.HeaderAutoText.Blank
        Me.FpSpread_OutsideOUT.RowHeader.Cells.Get(0, 0).BackColor = System.Drawing.Color.Cyan
        CellType21.TextOrientation = FarPoint.Win.TextOrientation.TextRotateLeft
        Me.FpSpread_OutsideOUT.RowHeader.Cells.Get(0, 0).CellType = CellType21
        Me.FpSpread_OutsideOUT.RowHeader.Cells.Get(0, 0).RowSpan = 16
        Me.FpSpread_OutsideOUT.RowHeader.Cells.Get(0, 1).Value = "1"
        Me.FpSpread_OutsideOUT.RowHeader.Cells.Get(1, 1).Value = "2"
        Me.FpSpread_OutsideOUT.RowHeader.Cells.Get(2, 1).Value = "3"
        Me.FpSpread_OutsideOUT.RowHeader.Cells.Get(3, 1).Value = "4"
        Me.FpSpread_OutsideOUT.RowHeader.Cells.Get(4, 1).Value = "5"
        Me.FpSpread_OutsideOUT.RowHeader.Cells.Get(5, 1).Value = "6"
        Me.FpSpread_OutsideOUT.RowHeader.Cells.Get(6, 1).Value = "7"
        Me.FpSpread_OutsideOUT.RowHeader.Cells.Get(7, 1).Value = "8"
        Me.FpSpread_OutsideOUT.RowHeader.Cells.Get(8, 1).Value = "9"
        Me.FpSpread_OutsideOUT.RowHeader.Cells.Get(9, 1).Value = "10"
        Me.FpSpread_OutsideOUT.RowHeader.Cells.Get(10, 1).Value = "11"
        Me.FpSpread_OutsideOUT.RowHeader.Cells.Get(11, 1).Value = "12"
        Me.FpSpread_OutsideOUT.RowHeader.Cells.Get(12, 1).Value = "13"
        Me.FpSpread_OutsideOUT.RowHeader.Cells.Get(13, 1).Value = "14"
        Me.FpSpread_OutsideOUT.RowHeader.Cells.Get(14, 1).Value = "15"
        Me.FpSpread_OutsideOUT.RowHeader.Cells.Get(15, 1).Value = "16"
        Me.FpSpread_OutsideOUT.RowHeader.Cells.Get(16, 0).BackColor = System.Drawing.Color.Cyan
        CellType22.TextOrientation = FarPoint.Win.TextOrientation.TextRotateLeft
        Me.FpSpread_OutsideOUT.RowHeader.Cells.Get(16, 0).CellType = CellType22
        Me.FpSpread_OutsideOUT.RowHeader.Cells.Get(16, 0).RowSpan = 2
        Me.FpSpread_OutsideOUT.RowHeader.Cells.Get(16, 1).Value = "1"
        Me.FpSpread_OutsideOUT.RowHeader.Cells.Get(17, 1).Value = "2"
        Me.FpSpread_OutsideOUT.RowHeader.Cells.Get(18, 0).BackColor = System.Drawing.Color.Cyan
        CellType23.TextOrientation = FarPoint.Win.TextOrientation.TextRotateLeft
        Me.FpSpread_OutsideOUT.RowHeader.Cells.Get(18, 0).CellType = CellType23
        Me.FpSpread_OutsideOUT.RowHeader.Cells.Get(18, 0).RowSpan = 16
        Me.FpSpread_OutsideOUT.RowHeader.Cells.Get(18, 1).Value = "1"
        Me.FpSpread_OutsideOUT.RowHeader.Cells.Get(19, 1).Value = "2"
        Me.FpSpread_OutsideOUT.RowHeader.Cells.Get(20, 1).Value = "3"
        Me.FpSpread_OutsideOUT.RowHeader.Cells.Get(21, 1).Value = "4"
        Me.FpSpread_OutsideOUT.RowHeader.Cells.Get(22, 1).Value = "5"
        Me.FpSpread_OutsideOUT.RowHeader.Cells.Get(23, 1).Value = "6"
        Me.FpSpread_OutsideOUT.RowHeader.Cells.Get(24, 1).Value = "7"
        Me.FpSpread_OutsideOUT.RowHeader.Cells.Get(25, 1).Value = "8"
        Me.FpSpread_OutsideOUT.RowHeader.Cells.Get(26, 1).Value = "9"
        Me.FpSpread_OutsideOUT.RowHeader.Cells.Get(27, 1).Value = "10"
        Me.FpSpread_OutsideOUT.RowHeader.Cells.Get(28, 1).Value = "11"
        Me.FpSpread_OutsideOUT.RowHeader.Cells.Get(29, 1).Value = "12"
        Me.FpSpread_OutsideOUT.RowHeader.Cells.Get(30, 1).Value = "13"
        Me.FpSpread_OutsideOUT.RowHeader.Cells.Get(31, 1).Value = "14"
        Me.FpSpread_OutsideOUT.RowHeader.Cells.Get(32, 1).Value = "15"
        Me.FpSpread_OutsideOUT.RowHeader.Cells.Get(33, 1).Value = "16"
        Me.FpSpread_OutsideOUT.RowHeader.Cells.Get(34, 0).BackColor = System.Drawing.Color.Cyan
        CellType24.TextOrientation = FarPoint.Win.TextOrientation.TextRotateLeft
        Me.FpSpread_OutsideOUT.RowHeader.Cells.Get(34, 0).CellType = CellType24
        Me.FpSpread_OutsideOUT.RowHeader.Cells.Get(34, 0).RowSpan = 6
        Me.FpSpread_OutsideOUT.RowHeader.Cells.Get(34, 1).Value = "1"
        Me.FpSpread_OutsideOUT.RowHeader.Cells.Get(35, 1).Value = "2"
        Me.FpSpread_OutsideOUT.RowHeader.Cells.Get(36, 1).Value = "3"
        Me.FpSpread_OutsideOUT.RowHeader.Cells.Get(37, 1).Value = "4"
        Me.FpSpread_OutsideOUT.RowHeader.Cells.Get(38, 1).Value = "5"
        Me.FpSpread_OutsideOUT.RowHeader.Cells.Get(39, 1).Value = "6"
        Me.FpSpread_OutsideOUT.RowHeader.Cells.Get(40, 0).BackColor = System.Drawing.Color.Cyan
        CellType25.TextOrientation = FarPoint.Win.TextOrientation.TextRotateLeft
        Me.FpSpread_OutsideOUT.RowHeader.Cells.Get(40, 0).CellType = CellType25
        Me.FpSpread_OutsideOUT.RowHeader.Cells.Get(40, 0).RowSpan = 24
        Me.FpSpread_OutsideOUT.RowHeader.Cells.Get(40, 1).Value = "1"
        Me.FpSpread_OutsideOUT.RowHeader.Cells.Get(41, 1).Value = "2"
        Me.FpSpread_OutsideOUT.RowHeader.Cells.Get(42, 1).Value = "3"
        Me.FpSpread_OutsideOUT.RowHeader.Cells.Get(43, 1).Value = "4"
        Me.FpSpread_OutsideOUT.RowHeader.Cells.Get(44, 1).Value = "5"
        Me.FpSpread_OutsideOUT.RowHeader.Cells.Get(45, 1).Value = "6"
        Me.FpSpread_OutsideOUT.RowHeader.Cells.Get(46, 1).Value = "7"
        Me.FpSpread_OutsideOUT.RowHeader.Cells.Get(47, 1).Value = "8"
        Me.FpSpread_OutsideOUT.RowHeader.Cells.Get(48, 1).Value = "9"
        Me.FpSpread_OutsideOUT.RowHeader.Cells.Get(49, 1).Value = "10"
        Me.FpSpread_OutsideOUT.RowHeader.Cells.Get(50, 1).Value = "11"
        Me.FpSpread_OutsideOUT.RowHeader.Cells.Get(51, 1).Value = "12"
        Me.FpSpread_OutsideOUT.RowHeader.Cells.Get(52, 1).Value = "13"
        Me.FpSpread_OutsideOUT.RowHeader.Cells.Get(53, 1).Value = "14"
        Me.FpSpread_OutsideOUT.RowHeader.Cells.Get(54, 1).Value = "15"
        Me.FpSpread_OutsideOUT.RowHeader.Cells.Get(55, 1).Value = "16"
        Me.FpSpread_OutsideOUT.RowHeader.Cells.Get(56, 1).Value = "17"
        Me.FpSpread_OutsideOUT.RowHeader.Cells.Get(57, 1).Value = "18"
        Me.FpSpread_OutsideOUT.RowHeader.Cells.Get(58, 1).Value = "19"
        Me.FpSpread_OutsideOUT.RowHeader.Cells.Get(59, 1).Value = "20"
        Me.FpSpread_OutsideOUT.RowHeader.Cells.Get(60, 1).Value = "21"
        Me.FpSpread_OutsideOUT.RowHeader.Cells.Get(61, 1).Value = "22"
        Me.FpSpread_OutsideOUT.RowHeader.Cells.Get(62, 1).Value = "23"
        Me.FpSpread_OutsideOUT.RowHeader.Cells.Get(63, 1).Value = "24"
        Me.FpSpread_OutsideOUT.RowHeader.Cells.Get(ASSIGN_IN_OUT_MAX, 0).BackColor = System.Drawing.Color.Cyan
        CellType26.TextOrientation = FarPoint.Win.TextOrientation.TextRotateLeft
        Me.FpSpread_OutsideOUT.RowHeader.Cells.Get(ASSIGN_IN_OUT_MAX, 0).CellType = CellType26
        Me.FpSpread_OutsideOUT.RowHeader.Cells.Get(ASSIGN_IN_OUT_MAX, 0).RowSpan = 3
        Me.FpSpread_OutsideOUT.RowHeader.Cells.Get(ASSIGN_IN_OUT_MAX, 1).Value = "1"
        Me.FpSpread_OutsideOUT.RowHeader.Cells.Get(65, 1).Value = "2"
        Me.FpSpread_OutsideOUT.RowHeader.Cells.Get(66, 1).Value = "3"
        Me.FpSpread_OutsideOUT.RowHeader.Columns.Default.CanFocus = False
        Me.FpSpread_OutsideOUT.RowHeader.Columns.Default.Resizable = False
        Me.FpSpread_OutsideOUT.RowHeader.Columns.Default.VisualStyles = FarPoint.Win.VisualStyles.[Auto]
        Me.FpSpread_OutsideOUT.RowHeader.Columns.Get(0).Width = 32.0!
        Me.FpSpread_OutsideOUT.RowHeader.Columns.Get(1).Width = 20.0!
        Me.FpSpread_OutsideOUT.RowHeader.DefaultStyle.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.FpSpread_OutsideOUT.RowHeader.DefaultStyle.Border = LineBorder4
        Me.FpSpread_OutsideOUT.RowHeader.DefaultStyle.CanFocus = False
        Me.FpSpread_OutsideOUT.RowHeader.DefaultStyle.Locked = False
        Me.FpSpread_OutsideOUT.RowHeader.DefaultStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.FpSpread_OutsideOUT.RowHeader.DefaultStyle.Parent = "RowHeaderEnhanced"
        Me.FpSpread_OutsideOUT.RowHeader.Rows.Default.CanFocus = False
        Me.FpSpread_OutsideOUT.RowHeader.Rows.Default.Resizable = False
        Me.FpSpread_OutsideOUT.RowHeader.Rows.Default.VisualStyles = FarPoint.Win.VisualStyles.[Auto]
        Me.FpSpread_OutsideOUT.Rows.Default.Height = 18.0!
        Me.FpSpread_OutsideOUT.Rows.Default.Resizable = False
        Me.FpSpread_OutsideOUT.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.A1
        '
        'TableIntOUTIO
        '
        Me.TableIntOUTIO.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableIntOUTIO.ColumnCount = 1
        Me.TableIntOUTIO.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableIntOUTIO.Controls.Add(Me.FpSpreadInsideOUTIO, 0, 0)
        Me.TableIntOUTIO.Location = New System.Drawing.Point(774, 106)
        Me.TableIntOUTIO.Name = "TableIntOUTIO"
        Me.TableIntOUTIO.RowCount = 1
        Me.TableIntOUTIO.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableIntOUTIO.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 328.0!))
        Me.TableIntOUTIO.Size = New System.Drawing.Size(236, 328)
        Me.TableIntOUTIO.TabIndex = 29
        '
        'FpSpreadInsideOUTIO
        '
        Me.FpSpreadInsideOUTIO.AccessibleDescription = ""
        Me.FpSpreadInsideOUTIO.AllowUserZoom = False
        Me.FpSpreadInsideOUTIO.AutoClipboard = False
        Me.FpSpreadInsideOUTIO.BorderCollapse = FarPoint.Win.Spread.BorderCollapse.Collapse
        Me.FpSpreadInsideOUTIO.ColumnSplitBoxPolicy = FarPoint.Win.Spread.SplitBoxPolicy.Always
        Me.FpSpreadInsideOUTIO.Dock = System.Windows.Forms.DockStyle.Fill
        Me.FpSpreadInsideOUTIO.EditModeReplace = True
        Me.FpSpreadInsideOUTIO.FocusRenderer = New FarPoint.Win.Spread.EnhancedFocusIndicatorRenderer(1)
        Me.FpSpreadInsideOUTIO.HorizontalScrollBar.Buttons = New FarPoint.Win.Spread.FpScrollBarButtonCollection("BackwardLineButton,ThumbTrack,ForwardLineButton")
        Me.FpSpreadInsideOUTIO.HorizontalScrollBar.Name = ""
        Me.FpSpreadInsideOUTIO.HorizontalScrollBar.Renderer = DefaultScrollBarRenderer7
        Me.FpSpreadInsideOUTIO.HorizontalScrollBar.TabIndex = 2
        Me.FpSpreadInsideOUTIO.HorizontalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.Never
        Me.FpSpreadInsideOUTIO.Location = New System.Drawing.Point(3, 3)
        Me.FpSpreadInsideOUTIO.Name = "FpSpreadInsideOUTIO"
        Me.FpSpreadInsideOUTIO.RowSplitBoxPolicy = FarPoint.Win.Spread.SplitBoxPolicy.Always
        Me.FpSpreadInsideOUTIO.ScrollBarTrackPolicy = FarPoint.Win.Spread.ScrollBarTrackPolicy.Vertical
        Me.FpSpreadInsideOUTIO.SelectionBlockOptions = FarPoint.Win.Spread.SelectionBlockOptions.Cells
        Me.FpSpreadInsideOUTIO.Sheets.AddRange(New FarPoint.Win.Spread.SheetView() {Me.FpSpread_InsideOUTIO})
        Me.FpSpreadInsideOUTIO.Size = New System.Drawing.Size(230, 322)
        Me.FpSpreadInsideOUTIO.TabIndex = 23
        Me.FpSpreadInsideOUTIO.VerticalScrollBar.Buttons = New FarPoint.Win.Spread.FpScrollBarButtonCollection("BackwardLineButton,ThumbTrack,ForwardLineButton")
        Me.FpSpreadInsideOUTIO.VerticalScrollBar.Name = ""
        Me.FpSpreadInsideOUTIO.VerticalScrollBar.Renderer = DefaultScrollBarRenderer8
        Me.FpSpreadInsideOUTIO.VerticalScrollBar.TabIndex = 1
        Me.FpSpreadInsideOUTIO.SetViewportLeftColumn(0, 0, 1)
        Me.FpSpreadInsideOUTIO.SetActiveViewport(0, 0, -1)
        '
        'FpSpread_InsideOUTIO
        '
        Me.FpSpread_InsideOUTIO.Reset()
        Me.FpSpread_InsideOUTIO.SheetName = "Sheet1"
        Me.FpSpread_InsideOUTIO.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.R1C1
        Me.FpSpread_InsideOUTIO.ColumnCount = 2
        Me.FpSpread_InsideOUTIO.RowCount = 200
        Me.FpSpread_InsideOUTIO.AutoCalculation = False
        Me.FpSpread_InsideOUTIO.ColumnFooter.Columns.Default.Resizable = False
        Me.FpSpread_InsideOUTIO.ColumnHeader.Cells.Get(0, 0).BackColor = System.Drawing.Color.Cyan
        Me.FpSpread_InsideOUTIO.ColumnHeader.Cells.Get(0, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.FpSpread_InsideOUTIO.ColumnHeader.Cells.Get(0, 0).Value = "信号名"
        Me.FpSpread_InsideOUTIO.ColumnHeader.Cells.Get(0, 0).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.FpSpread_InsideOUTIO.ColumnHeader.Cells.Get(0, 1).BackColor = System.Drawing.Color.Cyan
        Me.FpSpread_InsideOUTIO.ColumnHeader.Cells.Get(0, 1).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.FpSpread_InsideOUTIO.ColumnHeader.Cells.Get(0, 1).Value = "コメント"
        Me.FpSpread_InsideOUTIO.ColumnHeader.Cells.Get(0, 1).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.FpSpread_InsideOUTIO.ColumnHeader.Columns.Default.Resizable = False
        Me.FpSpread_InsideOUTIO.ColumnHeader.Rows.Get(0).Height = 18.0!
        Me.FpSpread_InsideOUTIO.ColumnHeader.Visible = False
        Me.FpSpread_InsideOUTIO.Columns.Default.Resizable = False
        TextCellType9.Static = True
        Me.FpSpread_InsideOUTIO.Columns.Get(0).CellType = TextCellType9
        Me.FpSpread_InsideOUTIO.Columns.Get(0).Font = New System.Drawing.Font("MS UI Gothic", 9.0!)
        Me.FpSpread_InsideOUTIO.Columns.Get(0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
        Me.FpSpread_InsideOUTIO.Columns.Get(0).Label = "信号名"
        Me.FpSpread_InsideOUTIO.Columns.Get(0).Locked = False
        Me.FpSpread_InsideOUTIO.Columns.Get(0).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.FpSpread_InsideOUTIO.Columns.Get(0).Width = 234.0!
        Me.FpSpread_InsideOUTIO.Columns.Get(1).CanFocus = False
        Me.FpSpread_InsideOUTIO.Columns.Get(1).CellType = TextCellType10
        Me.FpSpread_InsideOUTIO.Columns.Get(1).Font = New System.Drawing.Font("MS UI Gothic", 9.0!)
        Me.FpSpread_InsideOUTIO.Columns.Get(1).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
        Me.FpSpread_InsideOUTIO.Columns.Get(1).Label = "コメント"
        Me.FpSpread_InsideOUTIO.Columns.Get(1).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.FpSpread_InsideOUTIO.Columns.Get(1).Width = 234.0!
        Me.FpSpread_InsideOUTIO.DefaultStyle.Font = New System.Drawing.Font("MS UI Gothic", 9.0!)
        Me.FpSpread_InsideOUTIO.DefaultStyle.HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
        Me.FpSpread_InsideOUTIO.DefaultStyle.Locked = False
        Me.FpSpread_InsideOUTIO.DefaultStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.FpSpread_InsideOUTIO.DefaultStyle.Parent = "DataAreaDefault"
        Me.FpSpread_InsideOUTIO.DefaultStyle.VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.FpSpread_InsideOUTIO.FrozenColumnCount = 1
        Me.FpSpread_InsideOUTIO.GrayAreaBackColor = System.Drawing.Color.DarkGray
        Me.FpSpread_InsideOUTIO.HorizontalGridLine = New FarPoint.Win.Spread.GridLine(FarPoint.Win.Spread.GridLineType.Flat, System.Drawing.Color.Black, System.Drawing.SystemColors.ControlLightLight, System.Drawing.SystemColors.ControlDark, 1)
        Me.FpSpread_InsideOUTIO.LockBackColor = System.Drawing.Color.Silver
        Me.FpSpread_InsideOUTIO.RestrictColumns = True
        Me.FpSpread_InsideOUTIO.RestrictRows = True
        Me.FpSpread_InsideOUTIO.RowHeader.Columns.Default.Resizable = False
        Me.FpSpread_InsideOUTIO.RowHeader.Columns.Get(0).Width = 24.0!
        Me.FpSpread_InsideOUTIO.RowHeader.DefaultStyle.BackColor = System.Drawing.Color.Cyan
        Me.FpSpread_InsideOUTIO.RowHeader.DefaultStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.FpSpread_InsideOUTIO.RowHeader.DefaultStyle.Parent = "RowHeaderEnhanced"
        Me.FpSpread_InsideOUTIO.RowHeader.Rows.Default.Resizable = False
        Me.FpSpread_InsideOUTIO.Rows.Default.Height = 18.0!
        Me.FpSpread_InsideOUTIO.Rows.Default.Resizable = False
        Me.FpSpread_InsideOUTIO.SelectionPolicy = FarPoint.Win.Spread.Model.SelectionPolicy.MultiRange
        Me.FpSpread_InsideOUTIO.SelectionUnit = FarPoint.Win.Spread.Model.SelectionUnit.Row
        Me.FpSpread_InsideOUTIO.VerticalGridLine = New FarPoint.Win.Spread.GridLine(FarPoint.Win.Spread.GridLineType.Flat, System.Drawing.Color.Black, System.Drawing.SystemColors.ControlLightLight, System.Drawing.SystemColors.ControlDark, 1)
        Me.FpSpread_InsideOUTIO.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.A1
        '
        'TableIntOUTData
        '
        Me.TableIntOUTData.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableIntOUTData.ColumnCount = 1
        Me.TableIntOUTData.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableIntOUTData.Controls.Add(Me.FpSpreadInsideOUTData, 0, 0)
        Me.TableIntOUTData.Location = New System.Drawing.Point(774, 106)
        Me.TableIntOUTData.Name = "TableIntOUTData"
        Me.TableIntOUTData.RowCount = 1
        Me.TableIntOUTData.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableIntOUTData.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 328.0!))
        Me.TableIntOUTData.Size = New System.Drawing.Size(236, 328)
        Me.TableIntOUTData.TabIndex = 30
        '
        'FpSpreadInsideOUTData
        '
        Me.FpSpreadInsideOUTData.AccessibleDescription = ""
        Me.FpSpreadInsideOUTData.AllowUserZoom = False
        Me.FpSpreadInsideOUTData.AutoClipboard = False
        Me.FpSpreadInsideOUTData.BorderCollapse = FarPoint.Win.Spread.BorderCollapse.Collapse
        Me.FpSpreadInsideOUTData.ColumnSplitBoxPolicy = FarPoint.Win.Spread.SplitBoxPolicy.Always
        Me.FpSpreadInsideOUTData.Dock = System.Windows.Forms.DockStyle.Fill
        Me.FpSpreadInsideOUTData.EditModeReplace = True
        Me.FpSpreadInsideOUTData.FocusRenderer = New FarPoint.Win.Spread.EnhancedFocusIndicatorRenderer(1)
        Me.FpSpreadInsideOUTData.HorizontalScrollBar.Buttons = New FarPoint.Win.Spread.FpScrollBarButtonCollection("BackwardLineButton,ThumbTrack,ForwardLineButton")
        Me.FpSpreadInsideOUTData.HorizontalScrollBar.Name = ""
        Me.FpSpreadInsideOUTData.HorizontalScrollBar.Renderer = DefaultScrollBarRenderer9
        Me.FpSpreadInsideOUTData.HorizontalScrollBar.TabIndex = 2
        Me.FpSpreadInsideOUTData.HorizontalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.Never
        Me.FpSpreadInsideOUTData.Location = New System.Drawing.Point(3, 3)
        Me.FpSpreadInsideOUTData.Name = "FpSpreadInsideOUTData"
        Me.FpSpreadInsideOUTData.RowSplitBoxPolicy = FarPoint.Win.Spread.SplitBoxPolicy.Always
        Me.FpSpreadInsideOUTData.ScrollBarTrackPolicy = FarPoint.Win.Spread.ScrollBarTrackPolicy.Vertical
        Me.FpSpreadInsideOUTData.SelectionBlockOptions = FarPoint.Win.Spread.SelectionBlockOptions.Cells
        Me.FpSpreadInsideOUTData.Sheets.AddRange(New FarPoint.Win.Spread.SheetView() {Me.FpSpread_InsideOUTData})
        Me.FpSpreadInsideOUTData.Size = New System.Drawing.Size(230, 322)
        Me.FpSpreadInsideOUTData.TabIndex = 23
        Me.FpSpreadInsideOUTData.VerticalScrollBar.Buttons = New FarPoint.Win.Spread.FpScrollBarButtonCollection("BackwardLineButton,ThumbTrack,ForwardLineButton")
        Me.FpSpreadInsideOUTData.VerticalScrollBar.Name = ""
        Me.FpSpreadInsideOUTData.VerticalScrollBar.Renderer = DefaultScrollBarRenderer10
        Me.FpSpreadInsideOUTData.VerticalScrollBar.TabIndex = 1
        Me.FpSpreadInsideOUTData.SetViewportLeftColumn(0, 0, 1)
        Me.FpSpreadInsideOUTData.SetActiveViewport(0, 0, -1)
        '
        'FpSpread_InsideOUTData
        '
        Me.FpSpread_InsideOUTData.Reset()
        Me.FpSpread_InsideOUTData.SheetName = "Sheet1"
        Me.FpSpread_InsideOUTData.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.R1C1
        Me.FpSpread_InsideOUTData.ColumnCount = 2
        Me.FpSpread_InsideOUTData.RowCount = 200
        Me.FpSpread_InsideOUTData.AutoCalculation = False
        Me.FpSpread_InsideOUTData.ColumnFooter.Columns.Default.Resizable = False
        Me.FpSpread_InsideOUTData.ColumnHeader.Cells.Get(0, 0).BackColor = System.Drawing.Color.Cyan
        Me.FpSpread_InsideOUTData.ColumnHeader.Cells.Get(0, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.FpSpread_InsideOUTData.ColumnHeader.Cells.Get(0, 0).Value = "信号名"
        Me.FpSpread_InsideOUTData.ColumnHeader.Cells.Get(0, 0).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.FpSpread_InsideOUTData.ColumnHeader.Cells.Get(0, 1).BackColor = System.Drawing.Color.Cyan
        Me.FpSpread_InsideOUTData.ColumnHeader.Cells.Get(0, 1).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.FpSpread_InsideOUTData.ColumnHeader.Cells.Get(0, 1).Value = "コメント"
        Me.FpSpread_InsideOUTData.ColumnHeader.Cells.Get(0, 1).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.FpSpread_InsideOUTData.ColumnHeader.Columns.Default.Resizable = False
        Me.FpSpread_InsideOUTData.ColumnHeader.Rows.Get(0).Height = 18.0!
        Me.FpSpread_InsideOUTData.ColumnHeader.Visible = False
        Me.FpSpread_InsideOUTData.Columns.Default.Resizable = False
        TextCellType11.Static = True
        Me.FpSpread_InsideOUTData.Columns.Get(0).CellType = TextCellType11
        Me.FpSpread_InsideOUTData.Columns.Get(0).Font = New System.Drawing.Font("MS UI Gothic", 9.0!)
        Me.FpSpread_InsideOUTData.Columns.Get(0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
        Me.FpSpread_InsideOUTData.Columns.Get(0).Label = "信号名"
        Me.FpSpread_InsideOUTData.Columns.Get(0).Locked = False
        Me.FpSpread_InsideOUTData.Columns.Get(0).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.FpSpread_InsideOUTData.Columns.Get(0).Width = 234.0!
        Me.FpSpread_InsideOUTData.Columns.Get(1).CanFocus = False
        Me.FpSpread_InsideOUTData.Columns.Get(1).CellType = TextCellType12
        Me.FpSpread_InsideOUTData.Columns.Get(1).Font = New System.Drawing.Font("MS UI Gothic", 9.0!)
        Me.FpSpread_InsideOUTData.Columns.Get(1).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
        Me.FpSpread_InsideOUTData.Columns.Get(1).Label = "コメント"
        Me.FpSpread_InsideOUTData.Columns.Get(1).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.FpSpread_InsideOUTData.Columns.Get(1).Width = 234.0!
        Me.FpSpread_InsideOUTData.DefaultStyle.Font = New System.Drawing.Font("MS UI Gothic", 9.0!)
        Me.FpSpread_InsideOUTData.DefaultStyle.HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
        Me.FpSpread_InsideOUTData.DefaultStyle.Locked = False
        Me.FpSpread_InsideOUTData.DefaultStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.FpSpread_InsideOUTData.DefaultStyle.Parent = "DataAreaDefault"
        Me.FpSpread_InsideOUTData.DefaultStyle.VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.FpSpread_InsideOUTData.FrozenColumnCount = 1
        Me.FpSpread_InsideOUTData.GrayAreaBackColor = System.Drawing.Color.DarkGray
        Me.FpSpread_InsideOUTData.HorizontalGridLine = New FarPoint.Win.Spread.GridLine(FarPoint.Win.Spread.GridLineType.Flat, System.Drawing.Color.Black, System.Drawing.SystemColors.ControlLightLight, System.Drawing.SystemColors.ControlDark, 1)
        Me.FpSpread_InsideOUTData.LockBackColor = System.Drawing.Color.Silver
        Me.FpSpread_InsideOUTData.RestrictColumns = True
        Me.FpSpread_InsideOUTData.RestrictRows = True
        Me.FpSpread_InsideOUTData.RowHeader.Columns.Default.Resizable = False
        Me.FpSpread_InsideOUTData.RowHeader.Columns.Get(0).Width = 24.0!
        Me.FpSpread_InsideOUTData.RowHeader.DefaultStyle.BackColor = System.Drawing.Color.Cyan
        Me.FpSpread_InsideOUTData.RowHeader.DefaultStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.FpSpread_InsideOUTData.RowHeader.DefaultStyle.Parent = "RowHeaderEnhanced"
        Me.FpSpread_InsideOUTData.RowHeader.Rows.Default.Resizable = False
        Me.FpSpread_InsideOUTData.Rows.Default.Height = 18.0!
        Me.FpSpread_InsideOUTData.Rows.Default.Resizable = False
        Me.FpSpread_InsideOUTData.SelectionPolicy = FarPoint.Win.Spread.Model.SelectionPolicy.MultiRange
        Me.FpSpread_InsideOUTData.SelectionUnit = FarPoint.Win.Spread.Model.SelectionUnit.Row
        Me.FpSpread_InsideOUTData.VerticalGridLine = New FarPoint.Win.Spread.GridLine(FarPoint.Win.Spread.GridLineType.Flat, System.Drawing.Color.Black, System.Drawing.SystemColors.ControlLightLight, System.Drawing.SystemColors.ControlDark, 1)
        Me.FpSpread_InsideOUTData.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.A1
        '
        'TableIntINData
        '
        Me.TableIntINData.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableIntINData.ColumnCount = 1
        Me.TableIntINData.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableIntINData.Controls.Add(Me.FpSpreadInsideINData, 0, 0)
        Me.TableIntINData.Location = New System.Drawing.Point(774, 106)
        Me.TableIntINData.Name = "TableIntINData"
        Me.TableIntINData.RowCount = 1
        Me.TableIntINData.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableIntINData.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 328.0!))
        Me.TableIntINData.Size = New System.Drawing.Size(236, 328)
        Me.TableIntINData.TabIndex = 31
        '
        'FpSpreadInsideINData
        '
        Me.FpSpreadInsideINData.AccessibleDescription = ""
        Me.FpSpreadInsideINData.AllowUserZoom = False
        Me.FpSpreadInsideINData.AutoClipboard = False
        Me.FpSpreadInsideINData.BorderCollapse = FarPoint.Win.Spread.BorderCollapse.Collapse
        Me.FpSpreadInsideINData.ColumnSplitBoxPolicy = FarPoint.Win.Spread.SplitBoxPolicy.Always
        Me.FpSpreadInsideINData.Dock = System.Windows.Forms.DockStyle.Fill
        Me.FpSpreadInsideINData.EditModeReplace = True
        Me.FpSpreadInsideINData.FocusRenderer = New FarPoint.Win.Spread.EnhancedFocusIndicatorRenderer(1)
        Me.FpSpreadInsideINData.HorizontalScrollBar.Buttons = New FarPoint.Win.Spread.FpScrollBarButtonCollection("BackwardLineButton,ThumbTrack,ForwardLineButton")
        Me.FpSpreadInsideINData.HorizontalScrollBar.Name = ""
        Me.FpSpreadInsideINData.HorizontalScrollBar.Renderer = DefaultScrollBarRenderer11
        Me.FpSpreadInsideINData.HorizontalScrollBar.TabIndex = 2
        Me.FpSpreadInsideINData.HorizontalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.Never
        Me.FpSpreadInsideINData.Location = New System.Drawing.Point(3, 3)
        Me.FpSpreadInsideINData.Name = "FpSpreadInsideINData"
        Me.FpSpreadInsideINData.RowSplitBoxPolicy = FarPoint.Win.Spread.SplitBoxPolicy.Always
        Me.FpSpreadInsideINData.ScrollBarTrackPolicy = FarPoint.Win.Spread.ScrollBarTrackPolicy.Vertical
        Me.FpSpreadInsideINData.SelectionBlockOptions = FarPoint.Win.Spread.SelectionBlockOptions.Cells
        Me.FpSpreadInsideINData.Sheets.AddRange(New FarPoint.Win.Spread.SheetView() {Me.FpSpread_InsideINData})
        Me.FpSpreadInsideINData.Size = New System.Drawing.Size(230, 322)
        Me.FpSpreadInsideINData.TabIndex = 27
        Me.FpSpreadInsideINData.VerticalScrollBar.Buttons = New FarPoint.Win.Spread.FpScrollBarButtonCollection("BackwardLineButton,ThumbTrack,ForwardLineButton")
        Me.FpSpreadInsideINData.VerticalScrollBar.Name = ""
        Me.FpSpreadInsideINData.VerticalScrollBar.Renderer = DefaultScrollBarRenderer12
        Me.FpSpreadInsideINData.VerticalScrollBar.TabIndex = 3
        Me.FpSpreadInsideINData.SetViewportLeftColumn(0, 0, 1)
        Me.FpSpreadInsideINData.SetActiveViewport(0, 0, -1)
        '
        'FpSpread_InsideINData
        '
        Me.FpSpread_InsideINData.Reset()
        Me.FpSpread_InsideINData.SheetName = "Sheet1"
        Me.FpSpread_InsideINData.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.R1C1
        Me.FpSpread_InsideINData.ColumnCount = 2
        Me.FpSpread_InsideINData.RowCount = 200
        Me.FpSpread_InsideINData.AutoCalculation = False
        Me.FpSpread_InsideINData.ColumnFooter.Columns.Default.Resizable = False
        Me.FpSpread_InsideINData.ColumnHeader.Cells.Get(0, 0).BackColor = System.Drawing.Color.Cyan
        Me.FpSpread_InsideINData.ColumnHeader.Cells.Get(0, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.FpSpread_InsideINData.ColumnHeader.Cells.Get(0, 0).Value = "信号名"
        Me.FpSpread_InsideINData.ColumnHeader.Cells.Get(0, 0).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.FpSpread_InsideINData.ColumnHeader.Cells.Get(0, 1).BackColor = System.Drawing.Color.Cyan
        Me.FpSpread_InsideINData.ColumnHeader.Cells.Get(0, 1).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.FpSpread_InsideINData.ColumnHeader.Cells.Get(0, 1).Value = "コメント"
        Me.FpSpread_InsideINData.ColumnHeader.Cells.Get(0, 1).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.FpSpread_InsideINData.ColumnHeader.Columns.Default.Resizable = False
        Me.FpSpread_InsideINData.ColumnHeader.Rows.Get(0).Height = 18.0!
        Me.FpSpread_InsideINData.ColumnHeader.Visible = False
        Me.FpSpread_InsideINData.Columns.Default.Resizable = False
        TextCellType13.Static = True
        Me.FpSpread_InsideINData.Columns.Get(0).CellType = TextCellType13
        Me.FpSpread_InsideINData.Columns.Get(0).Font = New System.Drawing.Font("MS UI Gothic", 9.0!)
        Me.FpSpread_InsideINData.Columns.Get(0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
        Me.FpSpread_InsideINData.Columns.Get(0).Label = "信号名"
        Me.FpSpread_InsideINData.Columns.Get(0).Locked = False
        Me.FpSpread_InsideINData.Columns.Get(0).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.FpSpread_InsideINData.Columns.Get(0).Width = 234.0!
        Me.FpSpread_InsideINData.Columns.Get(1).CanFocus = False
        Me.FpSpread_InsideINData.Columns.Get(1).CellType = TextCellType14
        Me.FpSpread_InsideINData.Columns.Get(1).Font = New System.Drawing.Font("MS UI Gothic", 9.0!)
        Me.FpSpread_InsideINData.Columns.Get(1).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
        Me.FpSpread_InsideINData.Columns.Get(1).Label = "コメント"
        Me.FpSpread_InsideINData.Columns.Get(1).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.FpSpread_InsideINData.Columns.Get(1).Width = 234.0!
        Me.FpSpread_InsideINData.DefaultStyle.Font = New System.Drawing.Font("MS UI Gothic", 9.0!)
        Me.FpSpread_InsideINData.DefaultStyle.HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
        Me.FpSpread_InsideINData.DefaultStyle.Locked = False
        Me.FpSpread_InsideINData.DefaultStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.FpSpread_InsideINData.DefaultStyle.Parent = "DataAreaDefault"
        Me.FpSpread_InsideINData.DefaultStyle.VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.FpSpread_InsideINData.FrozenColumnCount = 1
        Me.FpSpread_InsideINData.GrayAreaBackColor = System.Drawing.Color.DarkGray
        Me.FpSpread_InsideINData.HorizontalGridLine = New FarPoint.Win.Spread.GridLine(FarPoint.Win.Spread.GridLineType.Flat, System.Drawing.Color.Black, System.Drawing.SystemColors.ControlLightLight, System.Drawing.SystemColors.ControlDark, 1)
        Me.FpSpread_InsideINData.LockBackColor = System.Drawing.Color.Silver
        Me.FpSpread_InsideINData.RestrictColumns = True
        Me.FpSpread_InsideINData.RestrictRows = True
        Me.FpSpread_InsideINData.RowHeader.Columns.Default.Resizable = False
        Me.FpSpread_InsideINData.RowHeader.Columns.Get(0).Width = 24.0!
        Me.FpSpread_InsideINData.RowHeader.DefaultStyle.BackColor = System.Drawing.Color.Cyan
        Me.FpSpread_InsideINData.RowHeader.DefaultStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.FpSpread_InsideINData.RowHeader.DefaultStyle.Parent = "RowHeaderEnhanced"
        Me.FpSpread_InsideINData.RowHeader.Rows.Default.Resizable = False
        Me.FpSpread_InsideINData.Rows.Default.Height = 18.0!
        Me.FpSpread_InsideINData.Rows.Default.Resizable = False
        Me.FpSpread_InsideINData.SelectionPolicy = FarPoint.Win.Spread.Model.SelectionPolicy.MultiRange
        Me.FpSpread_InsideINData.SelectionUnit = FarPoint.Win.Spread.Model.SelectionUnit.Row
        Me.FpSpread_InsideINData.VerticalGridLine = New FarPoint.Win.Spread.GridLine(FarPoint.Win.Spread.GridLineType.Flat, System.Drawing.Color.Black, System.Drawing.SystemColors.ControlLightLight, System.Drawing.SystemColors.ControlDark, 1)
        Me.FpSpread_InsideINData.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.A1
        '
        'Label122
        '
        Me.Label122.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label122.AutoSize = True
        Me.Label122.Location = New System.Drawing.Point(833, 464)
        Me.Label122.Name = "Label122"
        Me.Label122.Size = New System.Drawing.Size(11, 12)
        Me.Label122.TabIndex = 32
        Me.Label122.Text = "/"
        '
        'Label222
        '
        Me.Label222.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label222.AutoSize = True
        Me.Label222.Location = New System.Drawing.Point(934, 464)
        Me.Label222.Name = "Label222"
        Me.Label222.Size = New System.Drawing.Size(11, 12)
        Me.Label222.TabIndex = 33
        Me.Label222.Text = "/"
        '
        'frmFieldBusIOAssign
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1021, 529)
        Me.Controls.Add(Me.Label222)
        Me.Controls.Add(Me.Label122)
        Me.Controls.Add(Me.Button_Load)
        Me.Controls.Add(Me.Button_Save)
        Me.Controls.Add(Me.Button_Copy)
        Me.Controls.Add(Me.LabelPushName)
        Me.Controls.Add(Me.LabelCntOUTMax)
        Me.Controls.Add(Me.LabelCntINMax)
        Me.Controls.Add(Me.Button_Paste)
        Me.Controls.Add(Me.Button_Cut)
        Me.Controls.Add(Me.ButtonToOut1)
        Me.Controls.Add(Me.ButtonToIn1)
        Me.Controls.Add(Me.OK_Button)
        Me.Controls.Add(Me.LabelCntOUT)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.LabelCntIN)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.RadioButtonInsideOUTDATA)
        Me.Controls.Add(Me.RadioButtonInsideINIO)
        Me.Controls.Add(Me.RadioButtonOutsideOUT)
        Me.Controls.Add(Me.RadioButtonInsideINDATA)
        Me.Controls.Add(Me.RadioButtonInsideOUTIO)
        Me.Controls.Add(Me.RadioButtonOutsideIN)
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.Cancel_Button)
        Me.Controls.Add(Me.TableIntOUTData)
        Me.Controls.Add(Me.TableIntOUTIO)
        Me.Controls.Add(Me.TableIntINData)
        Me.Controls.Add(Me.TableIntINIO)
        Me.Controls.Add(Me.TableExtOUT)
        Me.Controls.Add(Me.TableExtIN)
        Me.Name = "frmFieldBusIOAssign"
        Me.Text = "フィールドバスＩ／Ｏ割付"
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        CType(Me.FpSpreadFieldbusIN, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.FpSpread_FieldbusIN, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage2.ResumeLayout(False)
        CType(Me.FpSpreadFieldbusOUT, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.FpSpread_FieldbusOUT, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage3.ResumeLayout(False)
        Me.TabPage3.PerformLayout()
        Me.GroupBox_ProfiNet.ResumeLayout(False)
        Me.GroupBox_ProfiNet.PerformLayout()
        Me.GroupBox_CCLink.ResumeLayout(False)
        Me.GroupBox_CCLink.PerformLayout()
        Me.GroupBox_Devicenet.ResumeLayout(False)
        Me.GroupBox_Devicenet.PerformLayout()
        Me.GroupBox_EthernetIP.ResumeLayout(False)
        Me.GroupBox_EthernetIP.PerformLayout()
        Me.GroupBox_Profibus.ResumeLayout(False)
        Me.GroupBox_Profibus.PerformLayout()
        Me.gbxByteOrder.ResumeLayout(False)
        Me.gbxByteOrder.PerformLayout()
        CType(Me.FpSpreadBigEndian, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.FpSpread_BigEndian, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.FpSpreadLittleEndian, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.FpSpread_LittleEndian, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TableIntINIO.ResumeLayout(False)
        CType(Me.FpSpreadInsideINIO, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.FpSpread_InsideINIO, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TableExtIN.ResumeLayout(False)
        CType(Me.FpSpreadOutsideIN, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.FpSpread_OutsideIN, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TableExtOUT.ResumeLayout(False)
        CType(Me.FpSpreadOutsideOUT, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.FpSpread_OutsideOUT, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TableIntOUTIO.ResumeLayout(False)
        CType(Me.FpSpreadInsideOUTIO, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.FpSpread_InsideOUTIO, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TableIntOUTData.ResumeLayout(False)
        CType(Me.FpSpreadInsideOUTData, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.FpSpread_InsideOUTData, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TableIntINData.ResumeLayout(False)
        CType(Me.FpSpreadInsideINData, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.FpSpread_InsideINData, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
