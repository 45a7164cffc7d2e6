Partial Class frmPlcLadder
    Inherits System.Windows.Forms.Form

    'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーを使用して変更できます。  
    'コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim FpSpreadLadder_horizontalScrollBar1 As FarPoint.Win.Spread.DefaultScrollBarRenderer = New FarPoint.Win.Spread.DefaultScrollBarRenderer()
        Dim FixedStyle As FarPoint.Win.Spread.NamedStyle = New FarPoint.Win.Spread.NamedStyle("FixedStyle")
        Dim FpSpreadLadder_CellType_TextCellType2 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        Dim StartEndStyle As FarPoint.Win.Spread.NamedStyle = New FarPoint.Win.Spread.NamedStyle("StartEndStyle")
        Dim ImageStyle As FarPoint.Win.Spread.NamedStyle = New FarPoint.Win.Spread.NamedStyle("ImageStyle")
        Dim FpSpreadLadder_CellType_ImageCellType1 As FarPoint.Win.Spread.CellType.ImageCellType = New FarPoint.Win.Spread.CellType.ImageCellType()
        Dim StringStyle As FarPoint.Win.Spread.NamedStyle = New FarPoint.Win.Spread.NamedStyle("StringStyle")
        Dim FpSpreadLadder_CellType_TextCellType3 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        Dim NumberStyle As FarPoint.Win.Spread.NamedStyle = New FarPoint.Win.Spread.NamedStyle("NumberStyle")
        Dim FpSpreadLadder_CellType_NumberCellType1 As FarPoint.Win.Spread.CellType.NumberCellType = New FarPoint.Win.Spread.CellType.NumberCellType()
        Dim FpSpreadLadder_verticalScrollBar2 As FarPoint.Win.Spread.DefaultScrollBarRenderer = New FarPoint.Win.Spread.DefaultScrollBarRenderer()
        Dim FpSpreadLadder_Sheet1_ColumnHeader_Default_DefaultStyle_NamedStyleBorder As FarPoint.Win.EmptyBorder = New FarPoint.Win.EmptyBorder()
        Dim FpSpreadLadder_Sheet1_ColumnHeader_Default_Style_NamedStyleBorder As FarPoint.Win.EmptyBorder = New FarPoint.Win.EmptyBorder()
        Dim FpSpreadLadder_Sheet1_Default_Style_NamedStyleBorder As FarPoint.Win.EmptyBorder = New FarPoint.Win.EmptyBorder()
        Dim FpSpreadLadder_Sheet1_Default_StyleBorder As FarPoint.Win.EmptyBorder = New FarPoint.Win.EmptyBorder()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPlcLadder))
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.TabControlTop1 = New System.Windows.Forms.TabControl()
        Me.LadderTab = New System.Windows.Forms.TabPage()
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer()
        Me.FpSpreadLadder = New FarPoint.Win.Spread.FpSpread()
        Me.FpSpread_SheetLadder = New FarPoint.Win.Spread.SheetView()
        Me.TableLayoutPanel4 = New System.Windows.Forms.TableLayoutPanel()
        Me.btnLine4 = New System.Windows.Forms.Button()
        Me.btnCut = New System.Windows.Forms.Button()
        Me.btnAcontact = New System.Windows.Forms.Button()
        Me.btnBcontact = New System.Windows.Forms.Button()
        Me.btnCoil = New System.Windows.Forms.Button()
        Me.btnMonStart = New System.Windows.Forms.Button()
        Me.btnPaste = New System.Windows.Forms.Button()
        Me.btnCopy = New System.Windows.Forms.Button()
        Me.btnDelete = New System.Windows.Forms.Button()
        Me.btnInsCol = New System.Windows.Forms.Button()
        Me.btnDelRow = New System.Windows.Forms.Button()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.LabelMoni = New System.Windows.Forms.Label()
        Me.LabelMoniCol = New ZenvaLia.ctlBlinkLabel()
        Me.TabControlTop2 = New System.Windows.Forms.TabControl()
        Me.TabPage4 = New System.Windows.Forms.TabPage()
        Me.FpSpreadAssignedInp = New FarPoint.Win.Spread.FpSpread()
        Me.FpSpread_AssignedInp = New FarPoint.Win.Spread.SheetView()
        Me.TabPage5 = New System.Windows.Forms.TabPage()
        Me.FpSpreadExtIoInp = New FarPoint.Win.Spread.FpSpread()
        Me.FpSpread_ExtIoInp = New FarPoint.Win.Spread.SheetView()
        Me.TabPage6 = New System.Windows.Forms.TabPage()
        Me.FpSpreadIntIoInp = New FarPoint.Win.Spread.FpSpread()
        Me.FpSpread_IntIoInp = New FarPoint.Win.Spread.SheetView()
        Me.TabPage7 = New System.Windows.Forms.TabPage()
        Me.FpSpreadAssignedOut = New FarPoint.Win.Spread.FpSpread()
        Me.FpSpread_AssignedOut = New FarPoint.Win.Spread.SheetView()
        Me.TabPage8 = New System.Windows.Forms.TabPage()
        Me.FpSpreadExtIoOut = New FarPoint.Win.Spread.FpSpread()
        Me.FpSpread_ExtIoOut = New FarPoint.Win.Spread.SheetView()
        Me.TabPage9 = New System.Windows.Forms.TabPage()
        Me.FpSpreadIntIoOut = New FarPoint.Win.Spread.FpSpread()
        Me.FpSpread_IntIoOut = New FarPoint.Win.Spread.SheetView()
        Me.btnLine1 = New System.Windows.Forms.Button()
        Me.btnTimer = New System.Windows.Forms.Button()
        Me.btnLine3 = New System.Windows.Forms.Button()
        Me.btnLine2 = New System.Windows.Forms.Button()
        Me.btnDelCol = New System.Windows.Forms.Button()
        Me.btnInsRow = New System.Windows.Forms.Button()
        Me.btnMonStop = New System.Windows.Forms.Button()
        Me.btnPlcStart = New System.Windows.Forms.Button()
        Me.btnPlcStop = New System.Windows.Forms.Button()
        Me.btnAssign = New System.Windows.Forms.Button()
        Me.btnFileWrite = New System.Windows.Forms.Button()
        Me.btnFileRead = New System.Windows.Forms.Button()
        Me.btnOnOff = New System.Windows.Forms.Button()
        Me.btnWrite = New System.Windows.Forms.Button()
        Me.btnRead = New System.Windows.Forms.Button()
        Me.btnConvert = New System.Windows.Forms.Button()
        Me.btnPrint = New System.Windows.Forms.Button()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.LabelPlcStatCol = New System.Windows.Forms.Label()
        Me.LabelPlcStat = New System.Windows.Forms.Label()
        Me.btnVerify = New System.Windows.Forms.Button()
        Me.chkIoAssignOff = New System.Windows.Forms.CheckBox()
        Me.CommentTab = New System.Windows.Forms.TabPage()
        Me.TableLayoutPanel6 = New System.Windows.Forms.TableLayoutPanel()
        Me.TabControlComment = New System.Windows.Forms.TabControl()
        Me.TabPage12 = New System.Windows.Forms.TabPage()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.FpSpreadCmtExtInp = New FarPoint.Win.Spread.FpSpread()
        Me.FpSpread_CmtExtInp = New FarPoint.Win.Spread.SheetView()
        Me.TabPage13 = New System.Windows.Forms.TabPage()
        Me.FpSpreadCmtExtOut = New FarPoint.Win.Spread.FpSpread()
        Me.FpSpread_CmtExtOut = New FarPoint.Win.Spread.SheetView()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.FpSpreadCmtIntInp = New FarPoint.Win.Spread.FpSpread()
        Me.FpSpread_CmtIntInp = New FarPoint.Win.Spread.SheetView()
        Me.FpSpreadCmtIntOut = New FarPoint.Win.Spread.FpSpread()
        Me.FpSpread_CmtIntOut = New FarPoint.Win.Spread.SheetView()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.IoAssignTab = New System.Windows.Forms.TabPage()
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel()
        Me.TabControlAssign = New System.Windows.Forms.TabControl()
        Me.TabPage10 = New System.Windows.Forms.TabPage()
        Me.FpSpreadSheetINIO = New FarPoint.Win.Spread.FpSpread()
        Me.FpSpread_SheetINIO = New FarPoint.Win.Spread.SheetView()
        Me.FpSpreadSheetIN = New FarPoint.Win.Spread.FpSpread()
        Me.FpSpread_SheetIN = New FarPoint.Win.Spread.SheetView()
        Me.Button_Load = New System.Windows.Forms.Button()
        Me.Button_Save = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.ButtonDown1 = New System.Windows.Forms.Button()
        Me.ButtonUp1 = New System.Windows.Forms.Button()
        Me.ButtonToOut1 = New System.Windows.Forms.Button()
        Me.ButtonToIn1 = New System.Windows.Forms.Button()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.TabPage11 = New System.Windows.Forms.TabPage()
        Me.btnFileLoad_OutPut = New System.Windows.Forms.Button()
        Me.btnFileSave_OutPut = New System.Windows.Forms.Button()
        Me.FpSpreadSheetOUTIO = New FarPoint.Win.Spread.FpSpread()
        Me.FpSpread_SheetOUTIO = New FarPoint.Win.Spread.SheetView()
        Me.FpSpreadSheetOUT = New FarPoint.Win.Spread.FpSpread()
        Me.FpSpread_SheetOUT = New FarPoint.Win.Spread.SheetView()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.ButtonDown2 = New System.Windows.Forms.Button()
        Me.ButtonUp2 = New System.Windows.Forms.Button()
        Me.ButtonToOut2 = New System.Windows.Forms.Button()
        Me.ButtonToIn2 = New System.Windows.Forms.Button()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.OK_Button = New System.Windows.Forms.Button()
        Me.TableLayoutPanel3 = New System.Windows.Forms.TableLayoutPanel()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.lblProgressMsg2 = New System.Windows.Forms.Label()
        Me.lblProgressMsg1 = New System.Windows.Forms.Label()
        Me.ProgressBar1 = New System.Windows.Forms.ProgressBar()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.btnOK = New System.Windows.Forms.Button()
        Me.TimerMoni = New System.Windows.Forms.Timer(Me.components)
        Me.LadderImageList = New System.Windows.Forms.ImageList(Me.components)
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.TabPage3 = New System.Windows.Forms.TabPage()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.TabControlTop1.SuspendLayout()
        Me.LadderTab.SuspendLayout()
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        CType(Me.FpSpreadLadder, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.FpSpread_SheetLadder, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TableLayoutPanel4.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.TabControlTop2.SuspendLayout()
        Me.TabPage4.SuspendLayout()
        CType(Me.FpSpreadAssignedInp, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.FpSpread_AssignedInp, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage5.SuspendLayout()
        CType(Me.FpSpreadExtIoInp, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.FpSpread_ExtIoInp, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage6.SuspendLayout()
        CType(Me.FpSpreadIntIoInp, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.FpSpread_IntIoInp, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage7.SuspendLayout()
        CType(Me.FpSpreadAssignedOut, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.FpSpread_AssignedOut, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage8.SuspendLayout()
        CType(Me.FpSpreadExtIoOut, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.FpSpread_ExtIoOut, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage9.SuspendLayout()
        CType(Me.FpSpreadIntIoOut, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.FpSpread_IntIoOut, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel3.SuspendLayout()
        Me.CommentTab.SuspendLayout()
        Me.TableLayoutPanel6.SuspendLayout()
        Me.TabControlComment.SuspendLayout()
        Me.TabPage12.SuspendLayout()
        CType(Me.FpSpreadCmtExtInp, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.FpSpread_CmtExtInp, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage13.SuspendLayout()
        CType(Me.FpSpreadCmtExtOut, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.FpSpread_CmtExtOut, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage1.SuspendLayout()
        CType(Me.FpSpreadCmtIntInp, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.FpSpread_CmtIntInp, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.FpSpreadCmtIntOut, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.FpSpread_CmtIntOut, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.IoAssignTab.SuspendLayout()
        Me.TableLayoutPanel2.SuspendLayout()
        Me.TabControlAssign.SuspendLayout()
        Me.TabPage10.SuspendLayout()
        CType(Me.FpSpreadSheetINIO, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.FpSpread_SheetINIO, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.FpSpreadSheetIN, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.FpSpread_SheetIN, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage11.SuspendLayout()
        CType(Me.FpSpreadSheetOUTIO, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.FpSpread_SheetOUTIO, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.FpSpreadSheetOUT, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.FpSpread_SheetOUT, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TableLayoutPanel3.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.TabControl1.SuspendLayout()
        Me.SuspendLayout()
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 1
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.TabControlTop1, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.TableLayoutPanel3, 0, 1)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 2
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 27.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(781, 598)
        Me.TableLayoutPanel1.TabIndex = 0
        '
        'TabControlTop1
        '
        Me.TabControlTop1.Controls.Add(Me.LadderTab)
        Me.TabControlTop1.Controls.Add(Me.CommentTab)
        Me.TabControlTop1.Controls.Add(Me.IoAssignTab)
        Me.TabControlTop1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControlTop1.Location = New System.Drawing.Point(3, 3)
        Me.TabControlTop1.Multiline = True
        Me.TabControlTop1.Name = "TabControlTop1"
        Me.TabControlTop1.SelectedIndex = 0
        Me.TabControlTop1.Size = New System.Drawing.Size(775, 565)
        Me.TabControlTop1.TabIndex = 0
        Me.TabControlTop1.TabStop = False
        '
        'LadderTab
        '
        Me.LadderTab.Controls.Add(Me.SplitContainer1)
        Me.LadderTab.Location = New System.Drawing.Point(4, 22)
        Me.LadderTab.Name = "LadderTab"
        Me.LadderTab.Padding = New System.Windows.Forms.Padding(3)
        Me.LadderTab.Size = New System.Drawing.Size(767, 539)
        Me.LadderTab.TabIndex = 0
        Me.LadderTab.Text = "PLCラダー"
        Me.LadderTab.UseVisualStyleBackColor = True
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
        Me.SplitContainer1.Panel1.Controls.Add(Me.FpSpreadLadder)
        '
        'SplitContainer1.Panel2
        '
        Me.SplitContainer1.Panel2.Controls.Add(Me.TableLayoutPanel4)
        Me.SplitContainer1.Panel2MinSize = 229
        Me.SplitContainer1.Size = New System.Drawing.Size(761, 533)
        Me.SplitContainer1.SplitterDistance = 300
        Me.SplitContainer1.TabIndex = 0
        '
        'FpSpreadLadder
        '
        Me.FpSpreadLadder.AccessibleDescription = "FpSpreadLadder, SheetLadder, Row 0, Column 0, "
        Me.FpSpreadLadder.AllowUserZoom = False
        Me.FpSpreadLadder.AutoClipboard = False
        Me.FpSpreadLadder.BorderCollapse = FarPoint.Win.Spread.BorderCollapse.Collapse
        Me.FpSpreadLadder.CellNoteIndicatorVisible = False
        Me.FpSpreadLadder.ClipboardOptions = FarPoint.Win.Spread.ClipboardOptions.NoHeaders
        Me.FpSpreadLadder.ColumnSplitBoxPolicy = FarPoint.Win.Spread.SplitBoxPolicy.[Overlap]
        Me.FpSpreadLadder.Dock = System.Windows.Forms.DockStyle.Fill
        Me.FpSpreadLadder.EditModeReplace = True
        Me.FpSpreadLadder.FocusRenderer = New FarPoint.Win.Spread.EnhancedFocusIndicatorRenderer(1)
        Me.FpSpreadLadder.Font = New System.Drawing.Font("MS UI Gothic", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.FpSpreadLadder.HorizontalScrollBar.Buttons = New FarPoint.Win.Spread.FpScrollBarButtonCollection("BackwardLineButton,ThumbTrack,ForwardLineButton")
        Me.FpSpreadLadder.HorizontalScrollBar.Name = ""
        Me.FpSpreadLadder.HorizontalScrollBar.Renderer = FpSpreadLadder_horizontalScrollBar1
        Me.FpSpreadLadder.HorizontalScrollBar.TabIndex = 6
        Me.FpSpreadLadder.HorizontalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.AsNeeded
        Me.FpSpreadLadder.Location = New System.Drawing.Point(0, 0)
        Me.FpSpreadLadder.Name = "FpSpreadLadder"
        FixedStyle.CellType = FpSpreadLadder_CellType_TextCellType2
        FixedStyle.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        FixedStyle.HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        FixedStyle.Locked = True
        FixedStyle.NoteIndicatorColor = System.Drawing.Color.Red
        FixedStyle.Renderer = FpSpreadLadder_CellType_TextCellType2
        FixedStyle.VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        StartEndStyle.BackColor = System.Drawing.Color.Black
        StartEndStyle.ForeColor = System.Drawing.Color.Black
        StartEndStyle.Locked = True
        StartEndStyle.NoteIndicatorColor = System.Drawing.Color.Red
        FpSpreadLadder_CellType_ImageCellType1.Style = FarPoint.Win.RenderStyle.Stretch
        FpSpreadLadder_CellType_ImageCellType1.TransparencyColor = System.Drawing.Color.Empty
        FpSpreadLadder_CellType_ImageCellType1.TransparencyTolerance = 0
        ImageStyle.CellType = FpSpreadLadder_CellType_ImageCellType1
        ImageStyle.Font = New System.Drawing.Font("MS UI Gothic", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        ImageStyle.HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        ImageStyle.Locked = True
        ImageStyle.NoteIndicatorColor = System.Drawing.Color.Red
        ImageStyle.Renderer = FpSpreadLadder_CellType_ImageCellType1
        ImageStyle.VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        FpSpreadLadder_CellType_TextCellType3.ShrinkToFit = True
        FpSpreadLadder_CellType_TextCellType3.WordWrap = True
        StringStyle.CellType = FpSpreadLadder_CellType_TextCellType3
        StringStyle.Font = New System.Drawing.Font("MS UI Gothic", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        StringStyle.HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
        StringStyle.Locked = True
        StringStyle.NoteIndicatorColor = System.Drawing.Color.Red
        StringStyle.Renderer = FpSpreadLadder_CellType_TextCellType3
        StringStyle.VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        NumberStyle.BackColor = System.Drawing.Color.Yellow
        FpSpreadLadder_CellType_NumberCellType1.AcceptsArrowKeys = FarPoint.Win.SuperEdit.AcceptsArrowKeys.WhenEditing
        FpSpreadLadder_CellType_NumberCellType1.DecimalPlaces = 0
        FpSpreadLadder_CellType_NumberCellType1.EnableSubEditor = False
        FpSpreadLadder_CellType_NumberCellType1.MaximumValue = 9999.0R
        FpSpreadLadder_CellType_NumberCellType1.MinimumValue = 0.0R
        FpSpreadLadder_CellType_NumberCellType1.SpinButton = True
        FpSpreadLadder_CellType_NumberCellType1.SpinDecimalIncrement = 1.0!
        NumberStyle.CellType = FpSpreadLadder_CellType_NumberCellType1
        NumberStyle.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        NumberStyle.HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Right
        NumberStyle.NoteIndicatorColor = System.Drawing.Color.Red
        NumberStyle.Renderer = FpSpreadLadder_CellType_NumberCellType1
        NumberStyle.VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.FpSpreadLadder.NamedStyles.AddRange(New FarPoint.Win.Spread.NamedStyle() {FixedStyle, StartEndStyle, ImageStyle, StringStyle, NumberStyle})
        Me.FpSpreadLadder.RowSplitBoxPolicy = FarPoint.Win.Spread.SplitBoxPolicy.[Overlap]
        Me.FpSpreadLadder.ScrollBarTrackPolicy = FarPoint.Win.Spread.ScrollBarTrackPolicy.Both
        Me.FpSpreadLadder.SelectionBlockOptions = FarPoint.Win.Spread.SelectionBlockOptions.None
        Me.FpSpreadLadder.Sheets.AddRange(New FarPoint.Win.Spread.SheetView() {Me.FpSpread_SheetLadder})
        Me.FpSpreadLadder.Size = New System.Drawing.Size(761, 300)
        Me.FpSpreadLadder.TabIndex = 3
        Me.FpSpreadLadder.TabStripPolicy = FarPoint.Win.Spread.TabStripPolicy.Never
        Me.FpSpreadLadder.VerticalScrollBar.Buttons = New FarPoint.Win.Spread.FpScrollBarButtonCollection("BackwardLineButton,ThumbTrack,ForwardLineButton")
        Me.FpSpreadLadder.VerticalScrollBar.Name = ""
        Me.FpSpreadLadder.VerticalScrollBar.Renderer = FpSpreadLadder_verticalScrollBar2
        Me.FpSpreadLadder.VerticalScrollBar.TabIndex = 7
        Me.FpSpreadLadder.VerticalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.AsNeeded
        '
        'FpSpread_SheetLadder
        '
        Me.FpSpread_SheetLadder.Reset()
        Me.FpSpread_SheetLadder.SheetName = "SheetLadder"
        Me.FpSpread_SheetLadder.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.R1C1
        Me.FpSpread_SheetLadder.ColumnCount = IMG_IDX_TIMER_OFF
        Me.FpSpread_SheetLadder.RowCount = 3
        Me.FpSpread_SheetLadder.AutoCalculation = False
        Me.FpSpread_SheetLadder.ColumnFooter.Columns.Default.Resizable = False
        Me.FpSpread_SheetLadder.ColumnFooter.Columns.Default.VisualStyles = FarPoint.Win.VisualStyles.Auto
        Me.FpSpread_SheetLadder.ColumnFooter.Columns.Default.Width = 81.0!
        Me.FpSpread_SheetLadder.ColumnFooter.DefaultStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.FpSpread_SheetLadder.ColumnFooter.DefaultStyle.Parent = "ColumnFooterEnhanced"
        Me.FpSpread_SheetLadder.ColumnFooter.Rows.Default.VisualStyles = FarPoint.Win.VisualStyles.Auto
        Me.FpSpread_SheetLadder.ColumnHeader.AutoText = FarPoint.Win.Spread.HeaderAutoText.Blank
        Me.FpSpread_SheetLadder.ColumnHeader.Cells.Get(0, 0).BackColor = System.Drawing.Color.Cyan
        Me.FpSpread_SheetLadder.ColumnHeader.Cells.Get(0, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.FpSpread_SheetLadder.ColumnHeader.Cells.Get(0, 0).Locked = False
        Me.FpSpread_SheetLadder.ColumnHeader.Cells.Get(0, 0).Value = "No."
        Me.FpSpread_SheetLadder.ColumnHeader.Cells.Get(0, 0).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.FpSpread_SheetLadder.ColumnHeader.Cells.Get(0, 1).BackColor = System.Drawing.Color.Cyan
        Me.FpSpread_SheetLadder.ColumnHeader.Cells.Get(0, 1).Border = FpSpreadLadder_Sheet1_ColumnHeader_Default_DefaultStyle_NamedStyleBorder
        Me.FpSpread_SheetLadder.ColumnHeader.Cells.Get(0, 1).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.FpSpread_SheetLadder.ColumnHeader.Cells.Get(0, 1).Locked = False
        Me.FpSpread_SheetLadder.ColumnHeader.Cells.Get(0, 1).Value = "STEP"
        Me.FpSpread_SheetLadder.ColumnHeader.Cells.Get(0, 1).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.FpSpread_SheetLadder.ColumnHeader.Cells.Get(0, 2).BackColor = System.Drawing.Color.White
        Me.FpSpread_SheetLadder.ColumnHeader.Cells.Get(0, 2).Font = New System.Drawing.Font("MS UI Gothic", 9.0!)
        Me.FpSpread_SheetLadder.ColumnHeader.Cells.Get(0, 2).ForeColor = System.Drawing.Color.White
        Me.FpSpread_SheetLadder.ColumnHeader.Cells.Get(0, 2).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.FpSpread_SheetLadder.ColumnHeader.Cells.Get(0, 2).Locked = True
        Me.FpSpread_SheetLadder.ColumnHeader.Cells.Get(0, 2).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.FpSpread_SheetLadder.ColumnHeader.Cells.Get(0, 2).VisualStyles = FarPoint.Win.VisualStyles.Auto
        Me.FpSpread_SheetLadder.ColumnHeader.Cells.Get(0, 3).BackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.FpSpread_SheetLadder.ColumnHeader.Cells.Get(0, 3).Border = FpSpreadLadder_Sheet1_ColumnHeader_Default_Style_NamedStyleBorder
        Me.FpSpread_SheetLadder.ColumnHeader.Cells.Get(0, 3).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.FpSpread_SheetLadder.ColumnHeader.Cells.Get(0, 3).Locked = False
        Me.FpSpread_SheetLadder.ColumnHeader.Cells.Get(0, 3).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.FpSpread_SheetLadder.ColumnHeader.Cells.Get(0, 4).BackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.FpSpread_SheetLadder.ColumnHeader.Cells.Get(0, 4).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.FpSpread_SheetLadder.ColumnHeader.Cells.Get(0, 4).Locked = False
        Me.FpSpread_SheetLadder.ColumnHeader.Cells.Get(0, 4).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.FpSpread_SheetLadder.ColumnHeader.Cells.Get(0, 5).BackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.FpSpread_SheetLadder.ColumnHeader.Cells.Get(0, 5).Font = New System.Drawing.Font("MS UI Gothic", 9.0!)
        Me.FpSpread_SheetLadder.ColumnHeader.Cells.Get(0, 5).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.FpSpread_SheetLadder.ColumnHeader.Cells.Get(0, 5).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.FpSpread_SheetLadder.ColumnHeader.Cells.Get(0, 6).BackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.FpSpread_SheetLadder.ColumnHeader.Cells.Get(0, 6).Font = New System.Drawing.Font("MS UI Gothic", 9.0!)
        Me.FpSpread_SheetLadder.ColumnHeader.Cells.Get(0, 6).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.FpSpread_SheetLadder.ColumnHeader.Cells.Get(0, 6).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.FpSpread_SheetLadder.ColumnHeader.Cells.Get(0, 7).BackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.FpSpread_SheetLadder.ColumnHeader.Cells.Get(0, 7).Font = New System.Drawing.Font("MS UI Gothic", 9.0!)
        Me.FpSpread_SheetLadder.ColumnHeader.Cells.Get(0, 7).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.FpSpread_SheetLadder.ColumnHeader.Cells.Get(0, 7).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.FpSpread_SheetLadder.ColumnHeader.Cells.Get(0, 8).BackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.FpSpread_SheetLadder.ColumnHeader.Cells.Get(0, 8).Font = New System.Drawing.Font("MS UI Gothic", 9.0!)
        Me.FpSpread_SheetLadder.ColumnHeader.Cells.Get(0, 8).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.FpSpread_SheetLadder.ColumnHeader.Cells.Get(0, 8).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.FpSpread_SheetLadder.ColumnHeader.Cells.Get(0, 9).BackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.FpSpread_SheetLadder.ColumnHeader.Cells.Get(0, 9).Font = New System.Drawing.Font("MS UI Gothic", 9.0!)
        Me.FpSpread_SheetLadder.ColumnHeader.Cells.Get(0, 9).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.FpSpread_SheetLadder.ColumnHeader.Cells.Get(0, 9).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.FpSpread_SheetLadder.ColumnHeader.Cells.Get(0, IMG_IDX_B_CNT_OFF).BackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.FpSpread_SheetLadder.ColumnHeader.Cells.Get(0, IMG_IDX_B_CNT_OFF).Font = New System.Drawing.Font("MS UI Gothic", 9.0!)
        Me.FpSpread_SheetLadder.ColumnHeader.Cells.Get(0, IMG_IDX_B_CNT_OFF).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.FpSpread_SheetLadder.ColumnHeader.Cells.Get(0, IMG_IDX_B_CNT_OFF).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.FpSpread_SheetLadder.ColumnHeader.Cells.Get(0, IMG_IDX_B_CNT_ON).BackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.FpSpread_SheetLadder.ColumnHeader.Cells.Get(0, IMG_IDX_B_CNT_ON).Font = New System.Drawing.Font("MS UI Gothic", 9.0!)
        Me.FpSpread_SheetLadder.ColumnHeader.Cells.Get(0, IMG_IDX_B_CNT_ON).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.FpSpread_SheetLadder.ColumnHeader.Cells.Get(0, IMG_IDX_B_CNT_ON).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.FpSpread_SheetLadder.ColumnHeader.Cells.Get(0, IMG_IDX_COIL_OFF).BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.FpSpread_SheetLadder.ColumnHeader.Cells.Get(0, IMG_IDX_COIL_OFF).Font = New System.Drawing.Font("MS UI Gothic", 9.0!)
        Me.FpSpread_SheetLadder.ColumnHeader.Cells.Get(0, IMG_IDX_COIL_OFF).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.FpSpread_SheetLadder.ColumnHeader.Cells.Get(0, IMG_IDX_COIL_OFF).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.FpSpread_SheetLadder.ColumnHeader.Cells.Get(0, 13).BackColor = System.Drawing.Color.White
        Me.FpSpread_SheetLadder.ColumnHeader.Cells.Get(0, 13).ForeColor = System.Drawing.Color.White
        Me.FpSpread_SheetLadder.ColumnHeader.Columns.Default.CanFocus = False
        Me.FpSpread_SheetLadder.ColumnHeader.Columns.Default.Resizable = False
        Me.FpSpread_SheetLadder.ColumnHeader.DefaultStyle.Border = FpSpreadLadder_Sheet1_Default_Style_NamedStyleBorder
        Me.FpSpread_SheetLadder.ColumnHeader.DefaultStyle.CanFocus = False
        Me.FpSpread_SheetLadder.ColumnHeader.DefaultStyle.HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.FpSpread_SheetLadder.ColumnHeader.DefaultStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.FpSpread_SheetLadder.ColumnHeader.DefaultStyle.Parent = "ColumnHeaderEnhanced"
        Me.FpSpread_SheetLadder.ColumnHeader.DefaultStyle.VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.FpSpread_SheetLadder.ColumnHeader.Rows.Default.CanFocus = False
        Me.FpSpread_SheetLadder.Columns.Default.Resizable = False
        Me.FpSpread_SheetLadder.Columns.Default.Width = 81.0!
        Me.FpSpread_SheetLadder.Columns.Get(0).Label = "No."
        Me.FpSpread_SheetLadder.Columns.Get(0).StyleName = "FixedStyle"
        Me.FpSpread_SheetLadder.Columns.Get(0).Width = 36.0!
        Me.FpSpread_SheetLadder.Columns.Get(1).Label = "STEP"
        Me.FpSpread_SheetLadder.Columns.Get(1).StyleName = "FixedStyle"
        Me.FpSpread_SheetLadder.Columns.Get(1).Width = 40.0!
        Me.FpSpread_SheetLadder.Columns.Get(2).StyleName = "StartEndStyle"
        Me.FpSpread_SheetLadder.Columns.Get(2).Width = 2.0!
        Me.FpSpread_SheetLadder.Columns.Get(3).Width = 60.0!
        Me.FpSpread_SheetLadder.Columns.Get(4).Width = 60.0!
        Me.FpSpread_SheetLadder.Columns.Get(5).Width = 60.0!
        Me.FpSpread_SheetLadder.Columns.Get(6).Width = 60.0!
        Me.FpSpread_SheetLadder.Columns.Get(7).Width = 60.0!
        Me.FpSpread_SheetLadder.Columns.Get(8).Width = 60.0!
        Me.FpSpread_SheetLadder.Columns.Get(9).Width = 60.0!
        Me.FpSpread_SheetLadder.Columns.Get(IMG_IDX_B_CNT_OFF).Width = 60.0!
        Me.FpSpread_SheetLadder.Columns.Get(IMG_IDX_B_CNT_ON).Width = 60.0!
        Me.FpSpread_SheetLadder.Columns.Get(IMG_IDX_COIL_OFF).Width = 60.0!
        Me.FpSpread_SheetLadder.Columns.Get(13).BackColor = System.Drawing.Color.Black
        Me.FpSpread_SheetLadder.Columns.Get(13).CanFocus = False
        Me.FpSpread_SheetLadder.Columns.Get(13).ForeColor = System.Drawing.Color.Black
        Me.FpSpread_SheetLadder.Columns.Get(13).Locked = True
        Me.FpSpread_SheetLadder.Columns.Get(13).Width = 2.0!
        Me.FpSpread_SheetLadder.DefaultStyle.BackColor = System.Drawing.Color.White
        Me.FpSpread_SheetLadder.DefaultStyle.Border = FpSpreadLadder_Sheet1_Default_StyleBorder
        Me.FpSpread_SheetLadder.DefaultStyle.Font = New System.Drawing.Font("MS UI Gothic", 8.25!)
        Me.FpSpread_SheetLadder.DefaultStyle.ForeColor = System.Drawing.Color.Black
        Me.FpSpread_SheetLadder.DefaultStyle.HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
        Me.FpSpread_SheetLadder.DefaultStyle.Locked = True
        Me.FpSpread_SheetLadder.DefaultStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.FpSpread_SheetLadder.DefaultStyle.Parent = "DataAreaDefault"
        Me.FpSpread_SheetLadder.DefaultStyle.VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.FpSpread_SheetLadder.GrayAreaBackColor = System.Drawing.Color.DarkGray
        Me.FpSpread_SheetLadder.HorizontalGridLine = New FarPoint.Win.Spread.GridLine(FarPoint.Win.Spread.GridLineType.None)
        Me.FpSpread_SheetLadder.RowHeader.Columns.Default.Resizable = False
        Me.FpSpread_SheetLadder.RowHeader.Columns.Default.VisualStyles = FarPoint.Win.VisualStyles.Auto
        Me.FpSpread_SheetLadder.RowHeader.DefaultStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.FpSpread_SheetLadder.RowHeader.DefaultStyle.Parent = "RowHeaderEnhanced"
        Me.FpSpread_SheetLadder.RowHeader.Rows.Default.Resizable = False
        Me.FpSpread_SheetLadder.RowHeader.Rows.Default.VisualStyles = FarPoint.Win.VisualStyles.Auto
        Me.FpSpread_SheetLadder.RowHeader.Visible = False
        Me.FpSpread_SheetLadder.Rows.Default.Height = 30.0!
        Me.FpSpread_SheetLadder.Rows.Default.Resizable = False
        Me.FpSpread_SheetLadder.Rows.Get(0).Locked = True
        Me.FpSpread_SheetLadder.SelectionPolicy = FarPoint.Win.Spread.Model.SelectionPolicy.Single
        Me.FpSpread_SheetLadder.VerticalGridLine = New FarPoint.Win.Spread.GridLine(FarPoint.Win.Spread.GridLineType.None)
        Me.FpSpread_SheetLadder.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.A1
        '
        'TableLayoutPanel4
        '
        Me.TableLayoutPanel4.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel4.ColumnCount = 8
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 112.0!))
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 84.0!))
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 84.0!))
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 84.0!))
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 84.0!))
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 16.0!))
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 290.0!))
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel4.Controls.Add(Me.btnLine4, 0, 7)
        Me.TableLayoutPanel4.Controls.Add(Me.btnCut, 1, 0)
        Me.TableLayoutPanel4.Controls.Add(Me.btnAcontact, 0, 0)
        Me.TableLayoutPanel4.Controls.Add(Me.btnBcontact, 0, 1)
        Me.TableLayoutPanel4.Controls.Add(Me.btnCoil, 0, 2)
        Me.TableLayoutPanel4.Controls.Add(Me.btnMonStart, 2, 1)
        Me.TableLayoutPanel4.Controls.Add(Me.btnPaste, 1, 1)
        Me.TableLayoutPanel4.Controls.Add(Me.btnCopy, 1, 2)
        Me.TableLayoutPanel4.Controls.Add(Me.btnDelete, 1, 3)
        Me.TableLayoutPanel4.Controls.Add(Me.btnInsCol, 1, 4)
        Me.TableLayoutPanel4.Controls.Add(Me.btnDelRow, 1, 7)
        Me.TableLayoutPanel4.Controls.Add(Me.Panel1, 2, 0)
        Me.TableLayoutPanel4.Controls.Add(Me.TabControlTop2, 6, 0)
        Me.TableLayoutPanel4.Controls.Add(Me.btnLine1, 0, 4)
        Me.TableLayoutPanel4.Controls.Add(Me.btnTimer, 0, 3)
        Me.TableLayoutPanel4.Controls.Add(Me.btnLine3, 0, 6)
        Me.TableLayoutPanel4.Controls.Add(Me.btnLine2, 0, 5)
        Me.TableLayoutPanel4.Controls.Add(Me.btnDelCol, 1, 5)
        Me.TableLayoutPanel4.Controls.Add(Me.btnInsRow, 1, 6)
        Me.TableLayoutPanel4.Controls.Add(Me.btnMonStop, 2, 2)
        Me.TableLayoutPanel4.Controls.Add(Me.btnPlcStart, 3, 1)
        Me.TableLayoutPanel4.Controls.Add(Me.btnPlcStop, 3, 2)
        Me.TableLayoutPanel4.Controls.Add(Me.btnAssign, 4, 1)
        Me.TableLayoutPanel4.Controls.Add(Me.btnFileWrite, 4, 6)
        Me.TableLayoutPanel4.Controls.Add(Me.btnFileRead, 4, 5)
        Me.TableLayoutPanel4.Controls.Add(Me.btnOnOff, 4, 2)
        Me.TableLayoutPanel4.Controls.Add(Me.btnWrite, 3, 6)
        Me.TableLayoutPanel4.Controls.Add(Me.btnRead, 3, 5)
        Me.TableLayoutPanel4.Controls.Add(Me.btnConvert, 2, 6)
        Me.TableLayoutPanel4.Controls.Add(Me.btnPrint, 4, 7)
        Me.TableLayoutPanel4.Controls.Add(Me.Panel3, 3, 0)
        Me.TableLayoutPanel4.Controls.Add(Me.btnVerify, 2, 5)
        Me.TableLayoutPanel4.Controls.Add(Me.chkIoAssignOff, 2, 7)
        Me.TableLayoutPanel4.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel4.Margin = New System.Windows.Forms.Padding(0)
        Me.TableLayoutPanel4.Name = "TableLayoutPanel4"
        Me.TableLayoutPanel4.RowCount = 8
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 26.0!))
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 26.0!))
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 26.0!))
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 26.0!))
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 26.0!))
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 26.0!))
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 26.0!))
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 26.0!))
        Me.TableLayoutPanel4.Size = New System.Drawing.Size(761, 229)
        Me.TableLayoutPanel4.TabIndex = 0
        '
        'btnLine4
        '
        Me.btnLine4.Image = CType(resources.GetObject("btnLine4.Image"), System.Drawing.Image)
        Me.btnLine4.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnLine4.Location = New System.Drawing.Point(1, 183)
        Me.btnLine4.Margin = New System.Windows.Forms.Padding(1)
        Me.btnLine4.Name = "btnLine4"
        Me.btnLine4.Size = New System.Drawing.Size(108, 24)
        Me.btnLine4.TabIndex = 0
        Me.btnLine4.TabStop = False
        Me.btnLine4.Text = "配線4"
        Me.btnLine4.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'btnCut
        '
        Me.btnCut.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.btnCut.Location = New System.Drawing.Point(113, 1)
        Me.btnCut.Margin = New System.Windows.Forms.Padding(1)
        Me.btnCut.Name = "btnCut"
        Me.btnCut.Size = New System.Drawing.Size(80, 24)
        Me.btnCut.TabIndex = 0
        Me.btnCut.TabStop = False
        Me.btnCut.Text = "切り取り"
        '
        'btnAcontact
        '
        Me.btnAcontact.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.btnAcontact.Image = CType(resources.GetObject("btnAcontact.Image"), System.Drawing.Image)
        Me.btnAcontact.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnAcontact.Location = New System.Drawing.Point(1, 1)
        Me.btnAcontact.Margin = New System.Windows.Forms.Padding(1)
        Me.btnAcontact.Name = "btnAcontact"
        Me.btnAcontact.Size = New System.Drawing.Size(108, 24)
        Me.btnAcontact.TabIndex = 0
        Me.btnAcontact.TabStop = False
        Me.btnAcontact.Text = "A接点"
        Me.btnAcontact.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'btnBcontact
        '
        Me.btnBcontact.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.btnBcontact.Image = CType(resources.GetObject("btnBcontact.Image"), System.Drawing.Image)
        Me.btnBcontact.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnBcontact.Location = New System.Drawing.Point(1, SHEET_LADDER_CELL_HEIGHT)
        Me.btnBcontact.Margin = New System.Windows.Forms.Padding(1)
        Me.btnBcontact.Name = "btnBcontact"
        Me.btnBcontact.Size = New System.Drawing.Size(108, 24)
        Me.btnBcontact.TabIndex = 0
        Me.btnBcontact.TabStop = False
        Me.btnBcontact.Text = "B接点"
        Me.btnBcontact.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'btnCoil
        '
        Me.btnCoil.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.btnCoil.Image = CType(resources.GetObject("btnCoil.Image"), System.Drawing.Image)
        Me.btnCoil.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnCoil.Location = New System.Drawing.Point(1, 53)
        Me.btnCoil.Margin = New System.Windows.Forms.Padding(1)
        Me.btnCoil.Name = "btnCoil"
        Me.btnCoil.Size = New System.Drawing.Size(108, 24)
        Me.btnCoil.TabIndex = 0
        Me.btnCoil.TabStop = False
        Me.btnCoil.Text = "コイル"
        Me.btnCoil.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'btnMonStart
        '
        Me.btnMonStart.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.btnMonStart.Location = New System.Drawing.Point(197, SHEET_LADDER_CELL_HEIGHT)
        Me.btnMonStart.Margin = New System.Windows.Forms.Padding(1)
        Me.btnMonStart.Name = "btnMonStart"
        Me.btnMonStart.Size = New System.Drawing.Size(80, 24)
        Me.btnMonStart.TabIndex = 0
        Me.btnMonStart.TabStop = False
        Me.btnMonStart.Text = "モニタ開始"
        '
        'btnPaste
        '
        Me.btnPaste.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.btnPaste.Location = New System.Drawing.Point(113, SHEET_LADDER_CELL_HEIGHT)
        Me.btnPaste.Margin = New System.Windows.Forms.Padding(1)
        Me.btnPaste.Name = "btnPaste"
        Me.btnPaste.Size = New System.Drawing.Size(80, 24)
        Me.btnPaste.TabIndex = 0
        Me.btnPaste.TabStop = False
        Me.btnPaste.Text = "貼り付け"
        '
        'btnCopy
        '
        Me.btnCopy.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.btnCopy.Location = New System.Drawing.Point(113, 53)
        Me.btnCopy.Margin = New System.Windows.Forms.Padding(1)
        Me.btnCopy.Name = "btnCopy"
        Me.btnCopy.Size = New System.Drawing.Size(80, 24)
        Me.btnCopy.TabIndex = 0
        Me.btnCopy.TabStop = False
        Me.btnCopy.Text = "コピー"
        '
        'btnDelete
        '
        Me.btnDelete.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.btnDelete.Location = New System.Drawing.Point(113, 79)
        Me.btnDelete.Margin = New System.Windows.Forms.Padding(1)
        Me.btnDelete.Name = "btnDelete"
        Me.btnDelete.Size = New System.Drawing.Size(80, 24)
        Me.btnDelete.TabIndex = 0
        Me.btnDelete.TabStop = False
        Me.btnDelete.Text = "削除"
        '
        'btnInsCol
        '
        Me.btnInsCol.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.btnInsCol.Location = New System.Drawing.Point(113, 105)
        Me.btnInsCol.Margin = New System.Windows.Forms.Padding(1)
        Me.btnInsCol.Name = "btnInsCol"
        Me.btnInsCol.Size = New System.Drawing.Size(80, 24)
        Me.btnInsCol.TabIndex = 0
        Me.btnInsCol.TabStop = False
        Me.btnInsCol.Text = "1行挿入"
        '
        'btnDelRow
        '
        Me.btnDelRow.Location = New System.Drawing.Point(113, 183)
        Me.btnDelRow.Margin = New System.Windows.Forms.Padding(1)
        Me.btnDelRow.Name = "btnDelRow"
        Me.btnDelRow.Size = New System.Drawing.Size(80, 24)
        Me.btnDelRow.TabIndex = 0
        Me.btnDelRow.TabStop = False
        Me.btnDelRow.Text = "1列削除"
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.LabelMoni)
        Me.Panel1.Controls.Add(Me.LabelMoniCol)
        Me.Panel1.Location = New System.Drawing.Point(199, 3)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(78, 20)
        Me.Panel1.TabIndex = 0
        '
        'LabelMoni
        '
        Me.LabelMoni.Location = New System.Drawing.Point(20, 6)
        Me.LabelMoni.Name = "LabelMoni"
        Me.LabelMoni.Size = New System.Drawing.Size(60, IMG_IDX_TIMER_OFF)
        Me.LabelMoni.TabIndex = 0
        Me.LabelMoni.Text = "ﾓﾆﾀｰ中…"
        Me.LabelMoni.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'LabelMoniCol
        '
        Me.LabelMoniCol.BackColor = System.Drawing.SystemColors.Control
        Me.LabelMoniCol.Location = New System.Drawing.Point(0, 2)
        Me.LabelMoniCol.Name = "LabelMoniCol"
        Me.LabelMoniCol.Size = New System.Drawing.Size(20, IMG_IDX_V_LINE_OFF)
        Me.LabelMoniCol.TabIndex = 51
        Me.LabelMoniCol.Text = "CtlBlinkLabel1"
        '
        'TabControlTop2
        '
        Me.TabControlTop2.Controls.Add(Me.TabPage4)
        Me.TabControlTop2.Controls.Add(Me.TabPage5)
        Me.TabControlTop2.Controls.Add(Me.TabPage6)
        Me.TabControlTop2.Controls.Add(Me.TabPage7)
        Me.TabControlTop2.Controls.Add(Me.TabPage8)
        Me.TabControlTop2.Controls.Add(Me.TabPage9)
        Me.TabControlTop2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControlTop2.ItemSize = New System.Drawing.Size(90, IMG_IDX_V_LINE_OFF)
        Me.TabControlTop2.Location = New System.Drawing.Point(464, 0)
        Me.TabControlTop2.Margin = New System.Windows.Forms.Padding(0)
        Me.TabControlTop2.Multiline = True
        Me.TabControlTop2.Name = "TabControlTop2"
        Me.TabControlTop2.Padding = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel4.SetRowSpan(Me.TabControlTop2, 8)
        Me.TabControlTop2.SelectedIndex = 0
        Me.TabControlTop2.Size = New System.Drawing.Size(290, 229)
        Me.TabControlTop2.SizeMode = System.Windows.Forms.TabSizeMode.Fixed
        Me.TabControlTop2.TabIndex = 0
        Me.TabControlTop2.TabStop = False
        '
        'TabPage4
        '
        Me.TabPage4.BackColor = System.Drawing.Color.Red
        Me.TabPage4.Controls.Add(Me.FpSpreadAssignedInp)
        Me.TabPage4.ForeColor = System.Drawing.Color.White
        Me.TabPage4.Location = New System.Drawing.Point(4, 40)
        Me.TabPage4.Margin = New System.Windows.Forms.Padding(0)
        Me.TabPage4.Name = "TabPage4"
        '
        Call InitializeComponentPart2()
        Call InitializeComponentPart3()
        Call InitializeComponentPart4()
        Call InitializeComponentPart5()
        Call InitializeComponentPart6()
    End Sub

End Class
