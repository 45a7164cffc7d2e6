Partial Class frmTorqueCurveHistory
    Inherits System.Windows.Forms.Form

    'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーを使用して変更できます。  
    'コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmTorqueCurveHistory))
        Dim DefaultScrollBarRenderer1 As FarPoint.Win.Spread.DefaultScrollBarRenderer = New FarPoint.Win.Spread.DefaultScrollBarRenderer()
        Dim NamedStyle1 As FarPoint.Win.Spread.NamedStyle = New FarPoint.Win.Spread.NamedStyle("StyleHeader")
        Dim LineBorder1 As FarPoint.Win.LineBorder = New FarPoint.Win.LineBorder(System.Drawing.SystemColors.WindowFrame, 1, False, False, True, True)
        Dim TextCellType1 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        Dim NamedStyle2 As FarPoint.Win.Spread.NamedStyle = New FarPoint.Win.Spread.NamedStyle("StyleText")
        Dim LineBorder2 As FarPoint.Win.LineBorder = New FarPoint.Win.LineBorder(System.Drawing.SystemColors.WindowFrame, 1, False, False, True, True)
        Dim TextCellType2 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        Dim NamedStyle3 As FarPoint.Win.Spread.NamedStyle = New FarPoint.Win.Spread.NamedStyle("StyleCheckBox")
        Dim LineBorder3 As FarPoint.Win.LineBorder = New FarPoint.Win.LineBorder(System.Drawing.SystemColors.WindowFrame, 1, False, False, True, True)
        Dim CheckBoxCellType1 As FarPoint.Win.Spread.CellType.CheckBoxCellType = New FarPoint.Win.Spread.CellType.CheckBoxCellType()
        Dim DefaultScrollBarRenderer2 As FarPoint.Win.Spread.DefaultScrollBarRenderer = New FarPoint.Win.Spread.DefaultScrollBarRenderer()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.C1Chart2 = New C1.Win.C1Chart.C1Chart
        Me.C1Chart1 = New C1.Win.C1Chart.C1Chart
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel
        Me.TableLayoutPanel3 = New System.Windows.Forms.TableLayoutPanel
        Me.TableLayoutPanel6 = New System.Windows.Forms.TableLayoutPanel
        Me.CheckBoxImport = New System.Windows.Forms.CheckBox
        Me.ButtonCurveAllOn = New System.Windows.Forms.Button
        Me.ButtonCurveRead = New System.Windows.Forms.Button
        Me.Panel2 = New System.Windows.Forms.Panel
        Me.LabelMoniCol = New ZenvaLia.ctlBlinkLabel
        Me.ButtonCurveAllOff = New System.Windows.Forms.Button
        Me.ButtonStop = New System.Windows.Forms.Button
        Me.TableLayoutPanel5 = New System.Windows.Forms.TableLayoutPanel
        Me.ButtonFW = New System.Windows.Forms.Button
        Me.ButtonFR = New System.Windows.Forms.Button
        Me.ButtonCtlRead = New System.Windows.Forms.Button
        Me.ButtonPri = New System.Windows.Forms.Button
        Me.GroupBoxSearch = New System.Windows.Forms.GroupBox
        Me.RadioButtonNG = New System.Windows.Forms.RadioButton
        Me.RadioButtonALL = New System.Windows.Forms.RadioButton
        Me.TableLayoutPanel4 = New System.Windows.Forms.TableLayoutPanel
        Me.ButtonAssign = New System.Windows.Forms.Button
        Me.Cancel_Button = New System.Windows.Forms.Button
        Me.Button1 = New System.Windows.Forms.Button
        Me.Button32 = New System.Windows.Forms.Button
        Me.Button31 = New System.Windows.Forms.Button
        Me.Button30 = New System.Windows.Forms.Button
        Me.Button29 = New System.Windows.Forms.Button
        Me.Button28 = New System.Windows.Forms.Button
        Me.Button27 = New System.Windows.Forms.Button
        Me.Button26 = New System.Windows.Forms.Button
        Me.Button25 = New System.Windows.Forms.Button
        Me.Button24 = New System.Windows.Forms.Button
        Me.Button23 = New System.Windows.Forms.Button
        Me.Button22 = New System.Windows.Forms.Button
        Me.Button21 = New System.Windows.Forms.Button
        Me.Button20 = New System.Windows.Forms.Button
        Me.Button19 = New System.Windows.Forms.Button
        Me.Button18 = New System.Windows.Forms.Button
        Me.Button17 = New System.Windows.Forms.Button
        Me.Button16 = New System.Windows.Forms.Button
        Me.Button15 = New System.Windows.Forms.Button
        Me.Button14 = New System.Windows.Forms.Button
        Me.Button13 = New System.Windows.Forms.Button
        Me.Button12 = New System.Windows.Forms.Button
        Me.Button11 = New System.Windows.Forms.Button
        Me.Button10 = New System.Windows.Forms.Button
        Me.Button9 = New System.Windows.Forms.Button
        Me.Button8 = New System.Windows.Forms.Button
        Me.Button7 = New System.Windows.Forms.Button
        Me.Button4 = New System.Windows.Forms.Button
        Me.Button6 = New System.Windows.Forms.Button
        Me.Button3 = New System.Windows.Forms.Button
        Me.Button5 = New System.Windows.Forms.Button
        Me.Button2 = New System.Windows.Forms.Button
        Me.FlowLayoutPanel1 = New System.Windows.Forms.FlowLayoutPanel
        Me.GroupBoxA = New System.Windows.Forms.GroupBox
        Me.LabelA = New System.Windows.Forms.Label
        Me.LabelGrSw1 = New System.Windows.Forms.Label
        Me.LabelTRQA = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.Panel3 = New System.Windows.Forms.Panel
        Me.Label9 = New System.Windows.Forms.Label
        Me.ButtonBB_A = New System.Windows.Forms.Button
        Me.ButtonB_A = New System.Windows.Forms.Button
        Me.ButtonF_A = New System.Windows.Forms.Button
        Me.ButtonFF_A = New System.Windows.Forms.Button
        Me.GroupBoxB = New System.Windows.Forms.GroupBox
        Me.LabelB = New System.Windows.Forms.Label
        Me.LabelGrSw2 = New System.Windows.Forms.Label
        Me.LabelTRQB = New System.Windows.Forms.Label
        Me.Label8 = New System.Windows.Forms.Label
        Me.Panel4 = New System.Windows.Forms.Panel
        Me.ButtonFF_B = New System.Windows.Forms.Button
        Me.ButtonBB_B = New System.Windows.Forms.Button
        Me.ButtonF_B = New System.Windows.Forms.Button
        Me.Label10 = New System.Windows.Forms.Label
        Me.ButtonB_B = New System.Windows.Forms.Button
        Me.GroupBoxAB = New System.Windows.Forms.GroupBox
        Me.LabelAB = New System.Windows.Forms.Label
        Me.LabelGrSw3 = New System.Windows.Forms.Label
        Me.LabelTRQAB = New System.Windows.Forms.Label
        Me.Label14 = New System.Windows.Forms.Label
        Me.GroupBoxCurve = New System.Windows.Forms.GroupBox
        Me.RadioButtonANG = New System.Windows.Forms.RadioButton
        Me.RadioButtonTIME = New System.Windows.Forms.RadioButton
        Me.GroupBoxBai = New System.Windows.Forms.GroupBox
        Me.TrackBarZoomX = New System.Windows.Forms.TrackBar
        Me.TrackBarZoomY = New System.Windows.Forms.TrackBar
        Me.ComboBoxANG = New System.Windows.Forms.ComboBox
        Me.LabelGrSw4 = New System.Windows.Forms.Label
        Me.ComboBoxTRQ = New System.Windows.Forms.ComboBox
        Me.Label15 = New System.Windows.Forms.Label
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.DockManager1 = New ActiproSoftware.UIStudio.Dock.DockManager(Me.components)
        Me.ToolWindow1 = New ActiproSoftware.UIStudio.Dock.ToolWindow
        Me.ToolWindow2 = New ActiproSoftware.UIStudio.Dock.ToolWindow
        Me.FpSpreadResult = New FarPoint.Win.Spread.FpSpread
        Me.FpSpread_SheetResult = New FarPoint.Win.Spread.SheetView
        Me.AutoHideTabStripPanel1 = New ActiproSoftware.UIStudio.Dock.AutoHideTabStripPanel
        Me.AutoHideContainer1 = New ActiproSoftware.UIStudio.Dock.AutoHideContainer
        Me.ToolWindow3 = New ActiproSoftware.UIStudio.Dock.ToolWindow
        Me.AutoHideTabStripPanel2 = New ActiproSoftware.UIStudio.Dock.AutoHideTabStripPanel
        Me.AutoHideContainer2 = New ActiproSoftware.UIStudio.Dock.AutoHideContainer
        Me.TableLayoutPanel1.SuspendLayout()
        Me.Panel1.SuspendLayout()
        CType(Me.C1Chart2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.C1Chart1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TableLayoutPanel2.SuspendLayout()
        Me.TableLayoutPanel3.SuspendLayout()
        Me.TableLayoutPanel6.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.TableLayoutPanel5.SuspendLayout()
        Me.GroupBoxSearch.SuspendLayout()
        Me.TableLayoutPanel4.SuspendLayout()
        Me.FlowLayoutPanel1.SuspendLayout()
        Me.GroupBoxA.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.GroupBoxB.SuspendLayout()
        Me.Panel4.SuspendLayout()
        Me.GroupBoxAB.SuspendLayout()
        Me.GroupBoxCurve.SuspendLayout()
        Me.GroupBoxBai.SuspendLayout()
        CType(Me.TrackBarZoomX, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TrackBarZoomY, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DockManager1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ToolWindow1.SuspendLayout()
        Me.ToolWindow2.SuspendLayout()
        CType(Me.FpSpreadResult, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.FpSpread_SheetResult, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.AutoHideContainer1.SuspendLayout()
        Me.ToolWindow3.SuspendLayout()
        Me.AutoHideContainer2.SuspendLayout()
        Me.SuspendLayout()
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 1
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.Panel1, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.TableLayoutPanel2, 0, 1)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 2
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 80.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(820, 473)
        Me.TableLayoutPanel1.TabIndex = 0
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.C1Chart2)
        Me.Panel1.Controls.Add(Me.C1Chart1)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(3, 3)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(814, 387)
        Me.Panel1.TabIndex = 0
        '
        'C1Chart2
        '
        Me.C1Chart2.Location = New System.Drawing.Point(175, 9)
        Me.C1Chart2.Name = "C1Chart2"
        Me.C1Chart2.PropBag = resources.GetString("C1Chart2.PropBag")
        Me.C1Chart2.Size = New System.Drawing.Size(GRLINEMAX, 163)
        Me.C1Chart2.TabIndex = 2
        Me.C1Chart2.Tag = "1"
        '
        'C1Chart1
        '
        Me.C1Chart1.Location = New System.Drawing.Point(9, 9)
        Me.C1Chart1.Name = "C1Chart1"
        Me.C1Chart1.PropBag = resources.GetString("C1Chart1.PropBag")
        Me.C1Chart1.Size = New System.Drawing.Size(GRLINEMAX, 163)
        Me.C1Chart1.TabIndex = 1
        Me.C1Chart1.Tag = "0"
        '
        'TableLayoutPanel2
        '
        Me.TableLayoutPanel2.ColumnCount = 3
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 675.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 139.0!))
        Me.TableLayoutPanel2.Controls.Add(Me.TableLayoutPanel3, 0, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.TableLayoutPanel4, 2, 0)
        Me.TableLayoutPanel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel2.Location = New System.Drawing.Point(0, 393)
        Me.TableLayoutPanel2.Margin = New System.Windows.Forms.Padding(0)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        Me.TableLayoutPanel2.RowCount = 1
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel2.Size = New System.Drawing.Size(820, 80)
        Me.TableLayoutPanel2.TabIndex = 0
        '
        'TableLayoutPanel3
        '
        Me.TableLayoutPanel3.ColumnCount = 3
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 211.0!))
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 85.0!))
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 373.0!))
        Me.TableLayoutPanel3.Controls.Add(Me.TableLayoutPanel6, 2, 0)
        Me.TableLayoutPanel3.Controls.Add(Me.TableLayoutPanel5, 0, 0)
        Me.TableLayoutPanel3.Controls.Add(Me.GroupBoxSearch, 1, 0)
        Me.TableLayoutPanel3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel3.Location = New System.Drawing.Point(3, 3)
        Me.TableLayoutPanel3.Name = "TableLayoutPanel3"
        Me.TableLayoutPanel3.RowCount = 1
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel3.Size = New System.Drawing.Size(669, 74)
        Me.TableLayoutPanel3.TabIndex = 0
        '
        'TableLayoutPanel6
        '
        Me.TableLayoutPanel6.ColumnCount = 3
        Me.TableLayoutPanel6.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 110.0!))
        Me.TableLayoutPanel6.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 104.0!))
        Me.TableLayoutPanel6.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 163.0!))
        Me.TableLayoutPanel6.Controls.Add(Me.CheckBoxImport, 2, 1)
        Me.TableLayoutPanel6.Controls.Add(Me.ButtonCurveAllOn, 0, 0)
        Me.TableLayoutPanel6.Controls.Add(Me.ButtonCurveRead, 1, 0)
        Me.TableLayoutPanel6.Controls.Add(Me.Panel2, 2, 0)
        Me.TableLayoutPanel6.Controls.Add(Me.ButtonCurveAllOff, 0, 1)
        Me.TableLayoutPanel6.Controls.Add(Me.ButtonStop, 1, 1)
        Me.TableLayoutPanel6.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel6.Location = New System.Drawing.Point(296, 0)
        Me.TableLayoutPanel6.Margin = New System.Windows.Forms.Padding(0)
        Me.TableLayoutPanel6.Name = "TableLayoutPanel6"
        Me.TableLayoutPanel6.RowCount = 2
        Me.TableLayoutPanel6.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel6.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel6.Size = New System.Drawing.Size(373, 74)
        Me.TableLayoutPanel6.TabIndex = 1
        '
        'CheckBoxImport
        '
        Me.CheckBoxImport.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.CheckBoxImport.AutoSize = True
        Me.CheckBoxImport.Location = New System.Drawing.Point(232, 47)
        Me.CheckBoxImport.Name = "CheckBoxImport"
        Me.CheckBoxImport.Size = New System.Drawing.Size(126, 16)
        Me.CheckBoxImport.TabIndex = 10
        Me.CheckBoxImport.Text = "Importデータから読込"
        Me.CheckBoxImport.UseVisualStyleBackColor = True
        '
        'ButtonCurveAllOn
        '
        Me.ButtonCurveAllOn.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ButtonCurveAllOn.Location = New System.Drawing.Point(3, 3)
        Me.ButtonCurveAllOn.Name = "ButtonCurveAllOn"
        Me.ButtonCurveAllOn.Size = New System.Drawing.Size(104, 31)
        Me.ButtonCurveAllOn.TabIndex = 0
        Me.ButtonCurveAllOn.Text = "全て選択"
        '
        'ButtonCurveRead
        '
        Me.ButtonCurveRead.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ButtonCurveRead.Location = New System.Drawing.Point(113, 3)
        Me.ButtonCurveRead.Name = "ButtonCurveRead"
        Me.ButtonCurveRead.Size = New System.Drawing.Size(98, 31)
        Me.ButtonCurveRead.TabIndex = 2
        Me.ButtonCurveRead.Text = "波形データ読込"
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.LabelMoniCol)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel2.Location = New System.Drawing.Point(217, 3)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(157, 31)
        Me.Panel2.TabIndex = 5
        '
        'LabelMoniCol
        '
        Me.LabelMoniCol.BackColor = System.Drawing.SystemColors.Control
        Me.LabelMoniCol.Location = New System.Drawing.Point(8, 6)
        Me.LabelMoniCol.Name = "LabelMoniCol"
        Me.LabelMoniCol.Size = New System.Drawing.Size(20, 18)
        Me.LabelMoniCol.TabIndex = 0
        Me.LabelMoniCol.Text = "CtlBlinkLabel1"
        '
        'ButtonCurveAllOff
        '
        Me.ButtonCurveAllOff.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ButtonCurveAllOff.Location = New System.Drawing.Point(3, 40)
        Me.ButtonCurveAllOff.Name = "ButtonCurveAllOff"
        Me.ButtonCurveAllOff.Size = New System.Drawing.Size(104, 31)
        Me.ButtonCurveAllOff.TabIndex = 1
        Me.ButtonCurveAllOff.Text = "全て選択解除"
        '
        'ButtonStop
        '
        Me.ButtonStop.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ButtonStop.Location = New System.Drawing.Point(113, 40)
        Me.ButtonStop.Name = "ButtonStop"
        Me.ButtonStop.Size = New System.Drawing.Size(98, 31)
        Me.ButtonStop.TabIndex = 3
        Me.ButtonStop.Text = "読込中止"
        '
        'TableLayoutPanel5
        '
        Me.TableLayoutPanel5.ColumnCount = 2
        Me.TableLayoutPanel5.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 49.2891!))
        Me.TableLayoutPanel5.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.7109!))
        Me.TableLayoutPanel5.Controls.Add(Me.ButtonFW, 0, 0)
        Me.TableLayoutPanel5.Controls.Add(Me.ButtonFR, 0, 1)
        Me.TableLayoutPanel5.Controls.Add(Me.ButtonCtlRead, 1, 0)
        Me.TableLayoutPanel5.Controls.Add(Me.ButtonPri, 1, 1)
        Me.TableLayoutPanel5.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel5.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel5.Margin = New System.Windows.Forms.Padding(0)
        Me.TableLayoutPanel5.Name = "TableLayoutPanel5"
        Me.TableLayoutPanel5.RowCount = 2
        Me.TableLayoutPanel5.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel5.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel5.Size = New System.Drawing.Size(211, 74)
        Me.TableLayoutPanel5.TabIndex = 0
        '
        'ButtonFW
        '
        Me.ButtonFW.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ButtonFW.Location = New System.Drawing.Point(3, 3)
        Me.ButtonFW.Name = "ButtonFW"
        Me.ButtonFW.Size = New System.Drawing.Size(98, 31)
        Me.ButtonFW.TabIndex = 0
        Me.ButtonFW.Text = "ファイル保存"
        '
        'ButtonFR
        '
        Me.ButtonFR.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ButtonFR.Location = New System.Drawing.Point(3, 40)
        Me.ButtonFR.Name = "ButtonFR"
        Me.ButtonFR.Size = New System.Drawing.Size(98, 31)
        Me.ButtonFR.TabIndex = 1
        Me.ButtonFR.Text = "ファイル読込"
        '
        'ButtonCtlRead
        '
        Me.ButtonCtlRead.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ButtonCtlRead.Location = New System.Drawing.Point(107, 3)
        Me.ButtonCtlRead.Name = "ButtonCtlRead"
        Me.ButtonCtlRead.Size = New System.Drawing.Size(101, 31)
        Me.ButtonCtlRead.TabIndex = 2
        Me.ButtonCtlRead.Text = "履歴一覧読込"
        '
        'ButtonPri
        '
        Me.ButtonPri.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ButtonPri.Location = New System.Drawing.Point(107, 40)
        Me.ButtonPri.Name = "ButtonPri"
        Me.ButtonPri.Size = New System.Drawing.Size(101, 31)
        Me.ButtonPri.TabIndex = 3
        Me.ButtonPri.Text = "印刷"
        '
        'GroupBoxSearch
        '
        Me.GroupBoxSearch.Controls.Add(Me.RadioButtonNG)
        Me.GroupBoxSearch.Controls.Add(Me.RadioButtonALL)
        Me.GroupBoxSearch.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GroupBoxSearch.ForeColor = System.Drawing.Color.Black
        Me.GroupBoxSearch.Location = New System.Drawing.Point(214, 3)
        Me.GroupBoxSearch.Name = "GroupBoxSearch"
        Me.GroupBoxSearch.Size = New System.Drawing.Size(79, 68)
        Me.GroupBoxSearch.TabIndex = 0
        Me.GroupBoxSearch.TabStop = False
        Me.GroupBoxSearch.Text = "読込条件"
        '
        'RadioButtonNG
        '
        Me.RadioButtonNG.AutoSize = True
        Me.RadioButtonNG.Location = New System.Drawing.Point(6, 48)
        Me.RadioButtonNG.Name = "RadioButtonNG"
        Me.RadioButtonNG.Size = New System.Drawing.Size(60, 16)
        Me.RadioButtonNG.TabIndex = 1
        Me.RadioButtonNG.Text = "NGのみ"
        Me.RadioButtonNG.UseVisualStyleBackColor = True
        '
        'RadioButtonALL
        '
        Me.RadioButtonALL.AutoSize = True
        Me.RadioButtonALL.Checked = True
        Me.RadioButtonALL.Location = New System.Drawing.Point(6, 31)
        Me.RadioButtonALL.Name = "RadioButtonALL"
        Me.RadioButtonALL.Size = New System.Drawing.Size(44, 16)
        Me.RadioButtonALL.TabIndex = 0
        Me.RadioButtonALL.TabStop = True
        Me.RadioButtonALL.Text = "全て"
        Me.RadioButtonALL.UseVisualStyleBackColor = True
        '
        'TableLayoutPanel4
        '
        Me.TableLayoutPanel4.ColumnCount = 1
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 135.0!))
        Me.TableLayoutPanel4.Controls.Add(Me.ButtonAssign, 0, 0)
        Me.TableLayoutPanel4.Controls.Add(Me.Cancel_Button, 0, 1)
        Me.TableLayoutPanel4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel4.Location = New System.Drawing.Point(684, 3)
        Me.TableLayoutPanel4.Name = "TableLayoutPanel4"
        Me.TableLayoutPanel4.RowCount = 2
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel4.Size = New System.Drawing.Size(133, 74)
        Me.TableLayoutPanel4.TabIndex = 0
        '
        'ButtonAssign
        '
        Me.ButtonAssign.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ButtonAssign.Location = New System.Drawing.Point(3, 3)
        Me.ButtonAssign.Name = "ButtonAssign"
        Me.ButtonAssign.Size = New System.Drawing.Size(129, 31)
        Me.ButtonAssign.TabIndex = 0
        Me.ButtonAssign.Text = "締付結果項目選択"
        '
        'Cancel_Button
        '
        Me.Cancel_Button.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cancel_Button.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Cancel_Button.Location = New System.Drawing.Point(3, 40)
        Me.Cancel_Button.Name = "Cancel_Button"
        Me.Cancel_Button.Size = New System.Drawing.Size(129, 31)
        Me.Cancel_Button.TabIndex = 1
        Me.Cancel_Button.Text = "閉じる"
        '
        'Button1
        '
        Me.Button1.BackColor = System.Drawing.SystemColors.Control
        Me.Button1.Location = New System.Drawing.Point(3, 3)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(31, 23)
        Me.Button1.TabIndex = 61
        Me.Button1.Tag = "1"
        Me.Button1.UseVisualStyleBackColor = False
        '
        'Button32
        '
        Me.Button32.BackColor = System.Drawing.SystemColors.Control
        Me.Button32.Location = New System.Drawing.Point(114, 32)
        Me.Button32.Name = "Button32"
        Me.Button32.Size = New System.Drawing.Size(31, 23)
        Me.Button32.TabIndex = 60
        Me.Button32.Tag = "32"
        Me.Button32.UseVisualStyleBackColor = False
        '
        'Button31
        '
        Me.Button31.BackColor = System.Drawing.SystemColors.Control
        Me.Button31.Location = New System.Drawing.Point(114, 3)
        Me.Button31.Name = "Button31"
        Me.Button31.Size = New System.Drawing.Size(31, 23)
        Me.Button31.TabIndex = 59
        Me.Button31.Tag = "31"
        Me.Button31.UseVisualStyleBackColor = False
        '
        'Button30
        '
        Me.Button30.BackColor = System.Drawing.SystemColors.Control
        Me.Button30.Location = New System.Drawing.Point(77, 264)
        Me.Button30.Name = "Button30"
        Me.Button30.Size = New System.Drawing.Size(31, 23)
        Me.Button30.TabIndex = 58
        Me.Button30.Tag = "30"
        Me.Button30.UseVisualStyleBackColor = False
        '
        'Button29
        '
        Me.Button29.BackColor = System.Drawing.SystemColors.Control
        Me.Button29.Location = New System.Drawing.Point(77, 235)
        Me.Button29.Name = "Button29"
        Me.Button29.Size = New System.Drawing.Size(31, 23)
        Me.Button29.TabIndex = 57
        Me.Button29.Tag = "29"
        Me.Button29.UseVisualStyleBackColor = False
        '
        'Button28
        '
        Me.Button28.BackColor = System.Drawing.SystemColors.Control
        Me.Button28.Location = New System.Drawing.Point(77, 206)
        Me.Button28.Name = "Button28"
        Me.Button28.Size = New System.Drawing.Size(31, 23)
        Me.Button28.TabIndex = 56
        Me.Button28.Tag = "28"
        Me.Button28.UseVisualStyleBackColor = False
        '
        'Button27
        '
        Me.Button27.BackColor = System.Drawing.SystemColors.Control
        Me.Button27.Location = New System.Drawing.Point(77, 177)
        Me.Button27.Name = "Button27"
        Me.Button27.Size = New System.Drawing.Size(31, 23)
        Me.Button27.TabIndex = 55
        Me.Button27.Tag = "27"
        Me.Button27.UseVisualStyleBackColor = False
        '
        'Button26
        '
        Me.Button26.BackColor = System.Drawing.SystemColors.Control
        Me.Button26.Location = New System.Drawing.Point(77, 148)
        Me.Button26.Name = "Button26"
        Me.Button26.Size = New System.Drawing.Size(31, 23)
        Me.Button26.TabIndex = 54
        Me.Button26.Tag = "26"
        Me.Button26.UseVisualStyleBackColor = False
        '
        'Button25
        '
        Me.Button25.BackColor = System.Drawing.SystemColors.Control
        Me.Button25.Location = New System.Drawing.Point(77, 119)
        Me.Button25.Name = "Button25"
        Me.Button25.Size = New System.Drawing.Size(31, 23)
        Me.Button25.TabIndex = 53
        Me.Button25.Tag = "25"
        Me.Button25.UseVisualStyleBackColor = False
        '
        'Button24
        '
        Me.Button24.BackColor = System.Drawing.SystemColors.Control
        Me.Button24.Location = New System.Drawing.Point(77, 90)
        Me.Button24.Name = "Button24"
        Me.Button24.Size = New System.Drawing.Size(31, 23)
        Me.Button24.TabIndex = 52
        Me.Button24.Tag = "24"
        Me.Button24.UseVisualStyleBackColor = False
        '
        'Button23
        '
        Me.Button23.BackColor = System.Drawing.SystemColors.Control
        Me.Button23.Location = New System.Drawing.Point(77, 61)
        Me.Button23.Name = "Button23"
        Me.Button23.Size = New System.Drawing.Size(31, 23)
        Me.Button23.TabIndex = 51
        Me.Button23.Tag = "23"
        Me.Button23.UseVisualStyleBackColor = False
        '
        'Button22
        '
        Me.Button22.BackColor = System.Drawing.SystemColors.Control
        Me.Button22.Location = New System.Drawing.Point(77, 32)
        Me.Button22.Name = "Button22"
        Me.Button22.Size = New System.Drawing.Size(31, 23)
        Me.Button22.TabIndex = 50
        Me.Button22.Tag = "22"
        Me.Button22.UseVisualStyleBackColor = False
        '
        'Button21
        '
        Me.Button21.BackColor = System.Drawing.SystemColors.Control
        Me.Button21.Location = New System.Drawing.Point(77, 3)
        Me.Button21.Name = "Button21"
        Me.Button21.Size = New System.Drawing.Size(31, 23)
        Me.Button21.TabIndex = 49
        Me.Button21.Tag = "21"
        Me.Button21.UseVisualStyleBackColor = False
        '
        'Button20
        '
        Me.Button20.BackColor = System.Drawing.SystemColors.Control
        Me.Button20.Location = New System.Drawing.Point(40, 264)
        Me.Button20.Name = "Button20"
        Me.Button20.Size = New System.Drawing.Size(31, 23)
        Me.Button20.TabIndex = 48
        Me.Button20.Tag = "20"
        Me.Button20.UseVisualStyleBackColor = False
        '
        'Button19
        '
        Me.Button19.BackColor = System.Drawing.SystemColors.Control
        Me.Button19.Location = New System.Drawing.Point(40, 235)
        Me.Button19.Name = "Button19"
        Me.Button19.Size = New System.Drawing.Size(31, 23)
        Me.Button19.TabIndex = 47
        Me.Button19.Tag = "19"
        Me.Button19.UseVisualStyleBackColor = False
        '
        'Button18
        '
        Me.Button18.BackColor = System.Drawing.SystemColors.Control
        Me.Button18.Location = New System.Drawing.Point(40, 206)
        Me.Button18.Name = "Button18"
        Me.Button18.Size = New System.Drawing.Size(31, 23)
        Me.Button18.TabIndex = 46
        Me.Button18.Tag = "18"
        Me.Button18.UseVisualStyleBackColor = False
        '
        'Button17
        '
        Me.Button17.BackColor = System.Drawing.SystemColors.Control
        Me.Button17.Location = New System.Drawing.Point(40, 177)
        Me.Button17.Name = "Button17"
        Me.Button17.Size = New System.Drawing.Size(31, 23)
        Me.Button17.TabIndex = 45
        Me.Button17.Tag = "17"
        Me.Button17.UseVisualStyleBackColor = False
        '
        'Button16
        '
        Me.Button16.BackColor = System.Drawing.SystemColors.Control
        Me.Button16.Location = New System.Drawing.Point(40, 148)
        Me.Button16.Name = "Button16"
        Me.Button16.Size = New System.Drawing.Size(31, 23)
        Me.Button16.TabIndex = 44
        Me.Button16.Tag = "16"
        Me.Button16.UseVisualStyleBackColor = False
        '
        'Button15
        '
        Me.Button15.BackColor = System.Drawing.SystemColors.Control
        Me.Button15.Location = New System.Drawing.Point(40, 119)
        Me.Button15.Name = "Button15"
        Me.Button15.Size = New System.Drawing.Size(31, 23)
        Me.Button15.TabIndex = 43
        Me.Button15.Tag = "15"
        Me.Button15.UseVisualStyleBackColor = False
        '
        'Button14
        '
        Me.Button14.BackColor = System.Drawing.SystemColors.Control
        Me.Button14.Location = New System.Drawing.Point(40, 90)
        Me.Button14.Name = "Button14"
        Me.Button14.Size = New System.Drawing.Size(31, 23)
        Me.Button14.TabIndex = 42
        Me.Button14.Tag = "14"
        Me.Button14.UseVisualStyleBackColor = False
        '
        'Button13
        '
        Me.Button13.BackColor = System.Drawing.SystemColors.Control
        Me.Button13.Location = New System.Drawing.Point(40, 61)
        Me.Button13.Name = "Button13"
        Me.Button13.Size = New System.Drawing.Size(31, 23)
        Me.Button13.TabIndex = 41
        Me.Button13.Tag = "13"
        Me.Button13.UseVisualStyleBackColor = False
        '
        'Button12
        '
        Me.Button12.BackColor = System.Drawing.SystemColors.Control
        Me.Button12.Location = New System.Drawing.Point(40, 32)
        Me.Button12.Name = "Button12"
        Me.Button12.Size = New System.Drawing.Size(31, 23)
        Me.Button12.TabIndex = 40
        Me.Button12.Tag = "12"
        Me.Button12.UseVisualStyleBackColor = False
        '
        'Button11
        '
        Me.Button11.BackColor = System.Drawing.SystemColors.Control
        Me.Button11.Location = New System.Drawing.Point(40, 3)
        Me.Button11.Name = "Button11"
        Me.Button11.Size = New System.Drawing.Size(31, 23)
        Me.Button11.TabIndex = 39
        Me.Button11.Tag = "11"
        Me.Button11.UseVisualStyleBackColor = False
        '
        'Button10
        '
        Me.Button10.BackColor = System.Drawing.SystemColors.Control
        Me.Button10.Location = New System.Drawing.Point(3, 264)
        Me.Button10.Name = "Button10"
        Me.Button10.Size = New System.Drawing.Size(31, 23)
        Me.Button10.TabIndex = 38
        Me.Button10.Tag = "10"
        Me.Button10.UseVisualStyleBackColor = False
        '
        'Button9
        '
        Me.Button9.BackColor = System.Drawing.SystemColors.Control
        Me.Button9.Location = New System.Drawing.Point(3, 235)
        Me.Button9.Name = "Button9"
        Me.Button9.Size = New System.Drawing.Size(31, 23)
        Me.Button9.TabIndex = 37
        Me.Button9.Tag = "9"
        Me.Button9.UseVisualStyleBackColor = False
        '
        'Button8
        '
        Me.Button8.BackColor = System.Drawing.SystemColors.Control
        Me.Button8.Location = New System.Drawing.Point(3, 206)
        Me.Button8.Name = "Button8"
        Me.Button8.Size = New System.Drawing.Size(31, 23)
        Me.Button8.TabIndex = 36
        Me.Button8.Tag = "8"
        Me.Button8.UseVisualStyleBackColor = False
        '
        'Button7
        '
        Me.Button7.BackColor = System.Drawing.SystemColors.Control
        Me.Button7.Location = New System.Drawing.Point(3, 177)
        Me.Button7.Name = "Button7"
        Me.Button7.Size = New System.Drawing.Size(31, 23)
        Me.Button7.TabIndex = 35
        Me.Button7.Tag = "7"
        Me.Button7.UseVisualStyleBackColor = False
        '
        'Button4
        '
        Me.Button4.BackColor = System.Drawing.SystemColors.Control
        Me.Button4.Location = New System.Drawing.Point(3, 90)
        Me.Button4.Name = "Button4"
        Me.Button4.Size = New System.Drawing.Size(31, 23)
        Me.Button4.TabIndex = 32
        Me.Button4.Tag = "4"
        Me.Button4.UseVisualStyleBackColor = False
        '
        'Button6
        '
        Me.Button6.BackColor = System.Drawing.SystemColors.Control
        Me.Button6.Location = New System.Drawing.Point(3, 148)
        Me.Button6.Name = "Button6"
        Me.Button6.Size = New System.Drawing.Size(31, 23)
        Me.Button6.TabIndex = 34
        Me.Button6.Tag = "6"
        Me.Button6.UseVisualStyleBackColor = False
        '
        'Button3
        '
        Me.Button3.BackColor = System.Drawing.SystemColors.Control
        Me.Button3.Location = New System.Drawing.Point(3, 61)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(31, 23)
        Me.Button3.TabIndex = 31
        Me.Button3.Tag = "3"
        Me.Button3.UseVisualStyleBackColor = False
        '
        'Button5
        '
        Me.Button5.BackColor = System.Drawing.SystemColors.Control
        Me.Button5.Location = New System.Drawing.Point(3, 119)
        Me.Button5.Name = "Button5"
        Me.Button5.Size = New System.Drawing.Size(31, 23)
        Me.Button5.TabIndex = 33
        Me.Button5.Tag = "5"
        Me.Button5.UseVisualStyleBackColor = False
        '
        'Button2
        '
        Me.Button2.BackColor = System.Drawing.SystemColors.Control
        Me.Button2.Location = New System.Drawing.Point(3, 32)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(31, 23)
        Me.Button2.TabIndex = MARKSTEPMAXX
        Me.Button2.Tag = "2"
        Me.Button2.UseVisualStyleBackColor = False
        '
        'FlowLayoutPanel1
        '
        Me.FlowLayoutPanel1.Controls.Add(Me.GroupBoxA)
        Me.FlowLayoutPanel1.Controls.Add(Me.Panel3)
        Me.FlowLayoutPanel1.Controls.Add(Me.GroupBoxB)
        Me.FlowLayoutPanel1.Controls.Add(Me.Panel4)
        Me.FlowLayoutPanel1.Controls.Add(Me.GroupBoxAB)
        Me.FlowLayoutPanel1.Controls.Add(Me.GroupBoxCurve)
        Me.FlowLayoutPanel1.Controls.Add(Me.GroupBoxBai)
        Me.FlowLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.FlowLayoutPanel1.Location = New System.Drawing.Point(0, 0)
        Me.FlowLayoutPanel1.Name = "FlowLayoutPanel1"
        Me.FlowLayoutPanel1.Size = New System.Drawing.Size(66, 473)
        Me.FlowLayoutPanel1.TabIndex = 0
        '
        'GroupBoxA
        '
        Me.GroupBoxA.Controls.Add(Me.LabelA)
        Me.GroupBoxA.Controls.Add(Me.LabelGrSw1)
        Me.GroupBoxA.Controls.Add(Me.LabelTRQA)
        Me.GroupBoxA.Controls.Add(Me.Label1)
        Me.GroupBoxA.ForeColor = System.Drawing.Color.MediumVioletRed
        Me.GroupBoxA.Location = New System.Drawing.Point(3, 3)
        Me.GroupBoxA.Name = "GroupBoxA"
        Me.GroupBoxA.Size = New System.Drawing.Size(148, 44)
        Me.GroupBoxA.TabIndex = 0
        Me.GroupBoxA.TabStop = False
        Me.GroupBoxA.Text = "[A]"
        '
        'LabelA
        '
        Me.LabelA.Location = New System.Drawing.Point(57, 27)
        Me.LabelA.Name = "LabelA"
        Me.LabelA.Size = New System.Drawing.Size(43, 12)
        Me.LabelA.TabIndex = 3
        '
        'LabelGrSw1
        '
        Me.LabelGrSw1.Location = New System.Drawing.Point(6, 27)
        Me.LabelGrSw1.Name = "LabelGrSw1"
        Me.LabelGrSw1.Size = New System.Drawing.Size(46, 12)
        Me.LabelGrSw1.TabIndex = 2
        Me.LabelGrSw1.Text = "TIME="
        Me.LabelGrSw1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'LabelTRQA
        '
        Me.LabelTRQA.Location = New System.Drawing.Point(57, 15)
        Me.LabelTRQA.Name = "LabelTRQA"
        Me.LabelTRQA.Size = New System.Drawing.Size(43, 12)
        Me.LabelTRQA.TabIndex = 1
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(8, 15)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(43, 12)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "TRQ="
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Panel3
        '
        Me.Panel3.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Panel3.Controls.Add(Me.Label9)
        Me.Panel3.Controls.Add(Me.ButtonBB_A)
        Me.Panel3.Controls.Add(Me.ButtonB_A)
        Me.Panel3.Controls.Add(Me.ButtonF_A)
        Me.Panel3.Controls.Add(Me.ButtonFF_A)
        Me.FlowLayoutPanel1.SetFlowBreak(Me.Panel3, True)
        Me.Panel3.Location = New System.Drawing.Point(3, 53)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(148, 44)
        Me.Panel3.TabIndex = 43
        '
        'Label9
        '
        Me.Label9.ForeColor = System.Drawing.Color.MediumVioletRed
        Me.Label9.Location = New System.Drawing.Point(3, 3)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(142, 12)
        Me.Label9.TabIndex = 31
        Me.Label9.Text = "[Aカーソル]：左クリック"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'ButtonBB_A
        '
        Me.ButtonBB_A.BackColor = System.Drawing.Color.MediumVioletRed
        Me.ButtonBB_A.ForeColor = System.Drawing.Color.White
        Me.ButtonBB_A.Location = New System.Drawing.Point(3, 18)
        Me.ButtonBB_A.Name = "ButtonBB_A"
        Me.ButtonBB_A.Size = New System.Drawing.Size(31, 23)
        Me.ButtonBB_A.TabIndex = MARKSTEPMAXX
        Me.ButtonBB_A.Tag = "0"
        Me.ButtonBB_A.Text = "<<"
        Me.ButtonBB_A.UseVisualStyleBackColor = False
        '
        'ButtonB_A
        '
        Me.ButtonB_A.BackColor = System.Drawing.Color.MediumVioletRed
        Me.ButtonB_A.ForeColor = System.Drawing.Color.White
        Me.ButtonB_A.Location = New System.Drawing.Point(40, 18)
        Me.ButtonB_A.Name = "ButtonB_A"
        Me.ButtonB_A.Size = New System.Drawing.Size(31, 23)
        Me.ButtonB_A.TabIndex = 32
        Me.ButtonB_A.Tag = "1"
        Me.ButtonB_A.Text = "<"
        Me.ButtonB_A.UseVisualStyleBackColor = False
        '
        'ButtonF_A
        '
        Me.ButtonF_A.BackColor = System.Drawing.Color.MediumVioletRed
        Me.ButtonF_A.ForeColor = System.Drawing.Color.White
        Me.ButtonF_A.Location = New System.Drawing.Point(77, 18)
        Me.ButtonF_A.Name = "ButtonF_A"
        Me.ButtonF_A.Size = New System.Drawing.Size(31, 23)
        Me.ButtonF_A.TabIndex = 33
        Me.ButtonF_A.Tag = "2"
        Me.ButtonF_A.Text = ">"
        Me.ButtonF_A.UseVisualStyleBackColor = False
        '
        'ButtonFF_A
        '
        Me.ButtonFF_A.BackColor = System.Drawing.Color.MediumVioletRed
        Me.ButtonFF_A.ForeColor = System.Drawing.Color.White
        Me.ButtonFF_A.Location = New System.Drawing.Point(114, 18)
        Me.ButtonFF_A.Name = "ButtonFF_A"
        Me.ButtonFF_A.Size = New System.Drawing.Size(31, 23)
        Me.ButtonFF_A.TabIndex = 34
        Me.ButtonFF_A.Tag = "3"
        Me.ButtonFF_A.Text = ">>"
        Me.ButtonFF_A.UseVisualStyleBackColor = False
        '
        'GroupBoxB
        '
        Me.GroupBoxB.Controls.Add(Me.LabelB)
        Me.GroupBoxB.Controls.Add(Me.LabelGrSw2)
        Me.GroupBoxB.Controls.Add(Me.LabelTRQB)
        Me.GroupBoxB.Controls.Add(Me.Label8)
        Me.GroupBoxB.ForeColor = System.Drawing.Color.Blue
        Me.GroupBoxB.Location = New System.Drawing.Point(3, 103)
        Me.GroupBoxB.Name = "GroupBoxB"
        Me.GroupBoxB.Size = New System.Drawing.Size(148, 44)
        Me.GroupBoxB.TabIndex = 1
        Me.GroupBoxB.TabStop = False
        Me.GroupBoxB.Text = "[B]"
        '
        'LabelB
        '
        Me.LabelB.Location = New System.Drawing.Point(57, 27)
        Me.LabelB.Name = "LabelB"
        Me.LabelB.Size = New System.Drawing.Size(43, 12)
        Me.LabelB.TabIndex = 3
        '
        'LabelGrSw2
        '
        Me.LabelGrSw2.Location = New System.Drawing.Point(6, 27)
        Me.LabelGrSw2.Name = "LabelGrSw2"
        Me.LabelGrSw2.Size = New System.Drawing.Size(46, 12)
        Me.LabelGrSw2.TabIndex = 2
        Me.LabelGrSw2.Text = "TIME="
        Me.LabelGrSw2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'LabelTRQB
        '
        Me.LabelTRQB.Location = New System.Drawing.Point(57, 15)
        Me.LabelTRQB.Name = "LabelTRQB"
        Me.LabelTRQB.Size = New System.Drawing.Size(43, 12)
        Me.LabelTRQB.TabIndex = 1
        '
        'Label8
        '
        Me.Label8.Location = New System.Drawing.Point(6, 15)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(45, 12)
        Me.Label8.TabIndex = 0
        Me.Label8.Text = "TRQ="
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Panel4
        '
        Me.Panel4.Controls.Add(Me.ButtonFF_B)
        Me.Panel4.Controls.Add(Me.ButtonBB_B)
        Me.Panel4.Controls.Add(Me.ButtonF_B)
        Me.Panel4.Controls.Add(Me.Label10)
        Me.Panel4.Controls.Add(Me.ButtonB_B)
        Me.FlowLayoutPanel1.SetFlowBreak(Me.Panel4, True)
        Me.Panel4.Location = New System.Drawing.Point(3, 153)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(148, 44)
        Me.Panel4.TabIndex = 44
        '
        'ButtonFF_B
        '
        Me.ButtonFF_B.BackColor = System.Drawing.Color.Blue
        Me.ButtonFF_B.ForeColor = System.Drawing.Color.White
        Me.ButtonFF_B.Location = New System.Drawing.Point(113, 18)
        Me.ButtonFF_B.Name = "ButtonFF_B"
        Me.ButtonFF_B.Size = New System.Drawing.Size(31, 23)
        Me.ButtonFF_B.TabIndex = 39
        Me.ButtonFF_B.Tag = "7"
        Me.ButtonFF_B.Text = ">>"
        Me.ButtonFF_B.UseVisualStyleBackColor = False
        '
        'ButtonBB_B
        '
        Me.ButtonBB_B.BackColor = System.Drawing.Color.Blue
        Me.ButtonBB_B.ForeColor = System.Drawing.Color.White
        Me.ButtonBB_B.Location = New System.Drawing.Point(2, 18)
        Me.ButtonBB_B.Name = "ButtonBB_B"
        Me.ButtonBB_B.Size = New System.Drawing.Size(31, 23)
        Me.ButtonBB_B.TabIndex = 35
        Me.ButtonBB_B.Tag = "4"
        Me.ButtonBB_B.Text = "<<"
        Me.ButtonBB_B.UseVisualStyleBackColor = False
        '
        'ButtonF_B
        '
        Me.ButtonF_B.BackColor = System.Drawing.Color.Blue
        Me.ButtonF_B.ForeColor = System.Drawing.Color.White
        Me.ButtonF_B.Location = New System.Drawing.Point(76, 18)
        Me.ButtonF_B.Name = "ButtonF_B"
        Me.ButtonF_B.Size = New System.Drawing.Size(31, 23)
        Me.ButtonF_B.TabIndex = 38
        Me.ButtonF_B.Tag = "6"
        Me.ButtonF_B.Text = ">"
        Me.ButtonF_B.UseVisualStyleBackColor = False
        '
        'Label10
        '
        Me.Label10.ForeColor = System.Drawing.Color.Blue
        Me.Label10.Location = New System.Drawing.Point(2, 3)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(142, 12)
        Me.Label10.TabIndex = 36
        Me.Label10.Text = "[Bカーソル]：右クリック"
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'ButtonB_B
        '
        Me.ButtonB_B.BackColor = System.Drawing.Color.Blue
        Me.ButtonB_B.ForeColor = System.Drawing.Color.White
        Me.ButtonB_B.Location = New System.Drawing.Point(39, 18)
        Me.ButtonB_B.Name = "ButtonB_B"
        Me.ButtonB_B.Size = New System.Drawing.Size(31, 23)
        Me.ButtonB_B.TabIndex = 37
        Me.ButtonB_B.Tag = "5"
        Me.ButtonB_B.Text = "<"
        Me.ButtonB_B.UseVisualStyleBackColor = False
        '
        'GroupBoxAB
        '
        Me.GroupBoxAB.Controls.Add(Me.LabelAB)
        Me.GroupBoxAB.Controls.Add(Me.LabelGrSw3)
        Me.GroupBoxAB.Controls.Add(Me.LabelTRQAB)
        Me.GroupBoxAB.Controls.Add(Me.Label14)
        Me.GroupBoxAB.ForeColor = System.Drawing.Color.Black
        Me.GroupBoxAB.Location = New System.Drawing.Point(3, 203)
        Me.GroupBoxAB.Name = "GroupBoxAB"
        Me.GroupBoxAB.Size = New System.Drawing.Size(148, 44)
        Me.GroupBoxAB.TabIndex = 40
        Me.GroupBoxAB.TabStop = False
        Me.GroupBoxAB.Text = "[A-Bデータ]"
        '
        'LabelAB
        '
        Me.LabelAB.Location = New System.Drawing.Point(56, 27)
        Me.LabelAB.Name = "LabelAB"
        Me.LabelAB.Size = New System.Drawing.Size(43, 12)
        Me.LabelAB.TabIndex = 3
        '
        'LabelGrSw3
        '
        Me.LabelGrSw3.Location = New System.Drawing.Point(11, 27)
        Me.LabelGrSw3.Name = "LabelGrSw3"
        Me.LabelGrSw3.Size = New System.Drawing.Size(40, 12)
        Me.LabelGrSw3.TabIndex = 2
        Me.LabelGrSw3.Text = "TIME="
        Me.LabelGrSw3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'LabelTRQAB
        '
        Me.LabelTRQAB.Location = New System.Drawing.Point(56, 15)
        Me.LabelTRQAB.Name = "LabelTRQAB"
        Me.LabelTRQAB.Size = New System.Drawing.Size(43, 12)
        Me.LabelTRQAB.TabIndex = 1
        '
        'Label14
        '
        Me.Label14.Location = New System.Drawing.Point(11, 15)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(39, 12)
        Me.Label14.TabIndex = 0
        Me.Label14.Text = "TRQ="
        Me.Label14.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'GroupBoxCurve
        '
        Me.GroupBoxCurve.Controls.Add(Me.RadioButtonANG)
        Me.GroupBoxCurve.Controls.Add(Me.RadioButtonTIME)
        Me.GroupBoxCurve.ForeColor = System.Drawing.Color.Black
        Me.GroupBoxCurve.Location = New System.Drawing.Point(3, 253)
        Me.GroupBoxCurve.Name = "GroupBoxCurve"
        Me.GroupBoxCurve.Size = New System.Drawing.Size(148, 80)
        Me.GroupBoxCurve.TabIndex = 42
        Me.GroupBoxCurve.TabStop = False
        Me.GroupBoxCurve.Text = "波形表示"
        '
        'RadioButtonANG
        '
        Me.RadioButtonANG.AutoSize = True
        Me.RadioButtonANG.Location = New System.Drawing.Point(6, 55)
        Me.RadioButtonANG.Name = "RadioButtonANG"
        Me.RadioButtonANG.Size = New System.Drawing.Size(76, 16)
        Me.RadioButtonANG.TabIndex = 1
        Me.RadioButtonANG.Tag = "2"
        Me.RadioButtonANG.Text = "TRQ-ANG"
        Me.RadioButtonANG.UseVisualStyleBackColor = True
        '
        'RadioButtonTIME
        '
        Me.RadioButtonTIME.AutoSize = True
        Me.RadioButtonTIME.Checked = True
        Me.RadioButtonTIME.Location = New System.Drawing.Point(6, 27)
        Me.RadioButtonTIME.Name = "RadioButtonTIME"
        Me.RadioButtonTIME.Size = New System.Drawing.Size(78, 16)
        Me.RadioButtonTIME.TabIndex = 0
        Me.RadioButtonTIME.TabStop = True
        Me.RadioButtonTIME.Tag = "1"
        Me.RadioButtonTIME.Text = "TRQ-TIME"
        Me.RadioButtonTIME.UseVisualStyleBackColor = True
        '
        'GroupBoxBai
        '
        Me.GroupBoxBai.Controls.Add(Me.TrackBarZoomX)
        Me.GroupBoxBai.Controls.Add(Me.TrackBarZoomY)
        Me.GroupBoxBai.Controls.Add(Me.ComboBoxANG)
        Me.GroupBoxBai.Controls.Add(Me.LabelGrSw4)
        Me.GroupBoxBai.Controls.Add(Me.ComboBoxTRQ)
        Me.GroupBoxBai.Controls.Add(Me.Label15)
        Me.GroupBoxBai.ForeColor = System.Drawing.Color.Black
        Me.GroupBoxBai.Location = New System.Drawing.Point(3, 339)
        Me.GroupBoxBai.Name = "GroupBoxBai"
        Me.GroupBoxBai.Size = New System.Drawing.Size(148, 101)
        Me.GroupBoxBai.TabIndex = 41
        Me.GroupBoxBai.TabStop = False
        Me.GroupBoxBai.Text = "倍率"
        '
        'TrackBarZoomX
        '
        Me.TrackBarZoomX.Location = New System.Drawing.Point(40, 51)
        Me.TrackBarZoomX.Name = "TrackBarZoomX"
        Me.TrackBarZoomX.Size = New System.Drawing.Size(106, 45)
        Me.TrackBarZoomX.TabIndex = 22
        Me.TrackBarZoomX.Tag = "1"
        '
        'TrackBarZoomY
        '
        Me.TrackBarZoomY.Location = New System.Drawing.Point(40, 14)
        Me.TrackBarZoomY.Name = "TrackBarZoomY"
        Me.TrackBarZoomY.Size = New System.Drawing.Size(106, 45)
        Me.TrackBarZoomY.TabIndex = 19
        Me.TrackBarZoomY.Tag = "2"
        '
        'ComboBoxANG
        '
        Me.ComboBoxANG.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBoxANG.FormattingEnabled = True
        Me.ComboBoxANG.Items.AddRange(New Object() {"×1", "×2", "×3", "×4", "×5"})
        Me.ComboBoxANG.Location = New System.Drawing.Point(51, 65)
        Me.ComboBoxANG.MaxLength = 3
        Me.ComboBoxANG.Name = "ComboBoxANG"
        Me.ComboBoxANG.Size = New System.Drawing.Size(56, 20)
        Me.ComboBoxANG.TabIndex = 4
        Me.ComboBoxANG.Visible = False
        '
        'LabelGrSw4
        '
        Me.LabelGrSw4.Location = New System.Drawing.Point(10, 58)
        Me.LabelGrSw4.Name = "LabelGrSw4"
        Me.LabelGrSw4.Size = New System.Drawing.Size(34, 12)
        Me.LabelGrSw4.TabIndex = 3
        Me.LabelGrSw4.Text = "TIME"
        Me.LabelGrSw4.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'ComboBoxTRQ
        '
        Me.ComboBoxTRQ.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBoxTRQ.FormattingEnabled = True
        Me.ComboBoxTRQ.Items.AddRange(New Object() {"×1", "×2", "×3", "×4", "×5"})
        Me.ComboBoxTRQ.Location = New System.Drawing.Point(46, 25)
        Me.ComboBoxTRQ.MaxLength = 3
        Me.ComboBoxTRQ.Name = "ComboBoxTRQ"
        Me.ComboBoxTRQ.Size = New System.Drawing.Size(56, 20)
        Me.ComboBoxTRQ.TabIndex = 2
        Me.ComboBoxTRQ.Visible = False
        '
        'Label15
        '
        Me.Label15.Location = New System.Drawing.Point(8, 25)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(34, 12)
        Me.Label15.TabIndex = 1
        Me.Label15.Text = "TRQ"
        Me.Label15.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Timer1
        '
        Me.Timer1.Enabled = True
        '
        'DockManager1
        '
        Me.DockManager1.HostContainerControl = Me
        Me.DockManager1.ToolWindowsCanClose = False
        '
        'ToolWindow1
        '
        Me.ToolWindow1.AutoHideSize = New System.Drawing.Size(171, 200)
        Me.ToolWindow1.Controls.Add(Me.FlowLayoutPanel1)
        Me.ToolWindow1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ToolWindow1.DockManager = Me.DockManager1
        Me.ToolWindow1.Key = "ToolWindow1"
        Me.ToolWindow1.Location = New System.Drawing.Point(105, 23)
        Me.ToolWindow1.Name = "ToolWindow1"
        Me.ToolWindow1.Size = New System.Drawing.Size(66, 473)
        Me.ToolWindow1.State = CType(4, ActiproSoftware.UIStudio.Dock.ToolWindowState)
        Me.ToolWindow1.TabIndex = 0
        Me.ToolWindow1.Text = "操作・表示"
        '
        'ToolWindow2
        '
        Me.ToolWindow2.AutoHideSize = New System.Drawing.Size(200, 158)
        Me.ToolWindow2.Controls.Add(Me.FpSpreadResult)
        Me.ToolWindow2.Dock = System.Windows.Forms.DockStyle.Top
        Me.ToolWindow2.DockedSize = New System.Drawing.Size(200, 194)
        Me.ToolWindow2.DockManager = Me.DockManager1
        Me.ToolWindow2.Key = "ToolWindow2"
        Me.ToolWindow2.Location = New System.Drawing.Point(0, 27)
        Me.ToolWindow2.Name = "ToolWindow2"
        Me.ToolWindow2.Size = New System.Drawing.Size(820, 158)
        Me.ToolWindow2.State = CType(4, ActiproSoftware.UIStudio.Dock.ToolWindowState)
        Me.ToolWindow2.TabIndex = 0
        Me.ToolWindow2.Text = "締付結果"
        '
        'FpSpreadResult
        '
        Me.FpSpreadResult.AccessibleDescription = "FpSpreadResult, Sheet1, Row 0, Column 0, "
        Me.FpSpreadResult.AllowUserZoom = False
        Me.FpSpreadResult.AutoClipboard = False
        Me.FpSpreadResult.ColumnSplitBoxPolicy = FarPoint.Win.Spread.SplitBoxPolicy.Never
        Me.FpSpreadResult.Dock = System.Windows.Forms.DockStyle.Fill
        Me.FpSpreadResult.FocusRenderer = New FarPoint.Win.Spread.EnhancedFocusIndicatorRenderer(1)
        Me.FpSpreadResult.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.FpSpreadResult.HorizontalScrollBar.Buttons = New FarPoint.Win.Spread.FpScrollBarButtonCollection("BackwardLineButton,ThumbTrack,ForwardLineButton")
        Me.FpSpreadResult.HorizontalScrollBar.Name = ""
        Me.FpSpreadResult.HorizontalScrollBar.Renderer = DefaultScrollBarRenderer1
        Me.FpSpreadResult.HorizontalScrollBar.TabIndex = 6
        Me.FpSpreadResult.HorizontalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.AsNeeded
        Me.FpSpreadResult.Location = New System.Drawing.Point(0, 0)
        Me.FpSpreadResult.Name = "FpSpreadResult"
        NamedStyle1.BackColor = System.Drawing.Color.Cyan
        NamedStyle1.Border = LineBorder1
        TextCellType1.ReadOnly = True
        TextCellType1.Static = True
        NamedStyle1.CellType = TextCellType1
        NamedStyle1.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        NamedStyle1.HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        NamedStyle1.NoteIndicatorColor = System.Drawing.Color.Red
        NamedStyle1.Renderer = TextCellType1
        NamedStyle1.VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        NamedStyle2.Border = LineBorder2
        TextCellType2.ReadOnly = True
        TextCellType2.Static = True
        NamedStyle2.CellType = TextCellType2
        NamedStyle2.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        NamedStyle2.NoteIndicatorColor = System.Drawing.Color.Red
        NamedStyle2.Renderer = TextCellType2
        NamedStyle2.VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        NamedStyle3.Border = LineBorder3
        NamedStyle3.CellType = CheckBoxCellType1
        NamedStyle3.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        NamedStyle3.HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        NamedStyle3.NoteIndicatorColor = System.Drawing.Color.Red
        NamedStyle3.Renderer = CheckBoxCellType1
        NamedStyle3.VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.FpSpreadResult.NamedStyles.AddRange(New FarPoint.Win.Spread.NamedStyle() {NamedStyle1, NamedStyle2, NamedStyle3})
        Me.FpSpreadResult.RowSplitBoxPolicy = FarPoint.Win.Spread.SplitBoxPolicy.Never
        Me.FpSpreadResult.ScrollBarTrackPolicy = FarPoint.Win.Spread.ScrollBarTrackPolicy.Both
        Me.FpSpreadResult.Sheets.AddRange(New FarPoint.Win.Spread.SheetView() {Me.FpSpread_SheetResult})
        Me.FpSpreadResult.Size = New System.Drawing.Size(820, 158)
        Me.FpSpreadResult.TabIndex = 6
        Me.FpSpreadResult.VerticalScrollBar.Buttons = New FarPoint.Win.Spread.FpScrollBarButtonCollection("BackwardLineButton,ThumbTrack,ForwardLineButton")
        Me.FpSpreadResult.VerticalScrollBar.Name = ""
        Me.FpSpreadResult.VerticalScrollBar.Renderer = DefaultScrollBarRenderer2
        Me.FpSpreadResult.VerticalScrollBar.TabIndex = 7
        Me.FpSpreadResult.VerticalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.AsNeeded
        Me.FpSpreadResult.SetViewportLeftColumn(0, 0, 2)
        Me.FpSpreadResult.SetActiveViewport(0, 0, -1)
        '
        'FpSpread_SheetResult
        '
        Me.FpSpread_SheetResult.Reset()
        Me.FpSpread_SheetResult.SheetName = "Sheet1"
        Me.FpSpread_SheetResult.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.R1C1
        Me.FpSpread_SheetResult.ColumnCount = 10
        Me.FpSpread_SheetResult.RowCount = 1
        Me.FpSpread_SheetResult.AutoCalculation = False
        Me.FpSpread_SheetResult.Cells.Get(0, 0).StyleName = "StyleCheckBox"
        Me.FpSpread_SheetResult.Cells.Get(0, 1).StyleName = "StyleCheckBox"
        Me.FpSpread_SheetResult.ColumnFooter.Columns.Default.Resizable = False
        Me.FpSpread_SheetResult.ColumnHeader.Cells.Get(0, 0).StyleName = "StyleHeader"
        Me.FpSpread_SheetResult.ColumnHeader.Cells.Get(0, 1).StyleName = "StyleHeader"
        Me.FpSpread_SheetResult.ColumnHeader.Cells.Get(0, 2).StyleName = "StyleHeader"
        Me.FpSpread_SheetResult.ColumnHeader.Cells.Get(0, 3).StyleName = "StyleHeader"
        Me.FpSpread_SheetResult.ColumnHeader.Cells.Get(0, 4).StyleName = "StyleHeader"
        Me.FpSpread_SheetResult.ColumnHeader.Cells.Get(0, 5).StyleName = "StyleHeader"
        Me.FpSpread_SheetResult.ColumnHeader.Cells.Get(0, 6).StyleName = "StyleHeader"
        Me.FpSpread_SheetResult.ColumnHeader.Cells.Get(0, 7).StyleName = "StyleHeader"
        Me.FpSpread_SheetResult.ColumnHeader.Columns.Default.Resizable = False
        Me.FpSpread_SheetResult.ColumnHeader.DefaultStyleName = "StyleHeader"
        Me.FpSpread_SheetResult.Columns.Default.Resizable = False
        Me.FpSpread_SheetResult.Columns.Get(0).StyleName = "StyleCheckBox"
        Me.FpSpread_SheetResult.Columns.Get(0).Width = 45.0!
        Me.FpSpread_SheetResult.Columns.Get(1).StyleName = "StyleCheckBox"
        Me.FpSpread_SheetResult.Columns.Get(1).Width = 45.0!
        Me.FpSpread_SheetResult.Columns.Get(2).StyleName = "StyleText"
        Me.FpSpread_SheetResult.Columns.Get(2).Width = 120.0!
        Me.FpSpread_SheetResult.Columns.Get(3).StyleName = "StyleText"
        Me.FpSpread_SheetResult.Columns.Get(3).Width = 160.0!
        Me.FpSpread_SheetResult.Columns.Get(4).StyleName = "StyleText"
        Me.FpSpread_SheetResult.Columns.Get(4).Width = 30.0!
        Me.FpSpread_SheetResult.Columns.Get(5).StyleName = "StyleText"
        Me.FpSpread_SheetResult.Columns.Get(5).Width = 30.0!
        Me.FpSpread_SheetResult.Columns.Get(6).StyleName = "StyleText"
        Me.FpSpread_SheetResult.Columns.Get(6).Width = 30.0!
        Me.FpSpread_SheetResult.Columns.Get(7).StyleName = "StyleText"
        Me.FpSpread_SheetResult.Columns.Get(7).Width = 70.0!
        Me.FpSpread_SheetResult.Columns.Get(8).StyleName = "StyleText"
        Me.FpSpread_SheetResult.Columns.Get(8).Width = 70.0!
        Me.FpSpread_SheetResult.Columns.Get(9).StyleName = "StyleText"
        Me.FpSpread_SheetResult.Columns.Get(9).Width = 70.0!
        Me.FpSpread_SheetResult.DefaultStyleName = "StyleText"
        Me.FpSpread_SheetResult.FrozenColumnCount = 2
        Me.FpSpread_SheetResult.GrayAreaBackColor = System.Drawing.Color.DarkGray
        Me.FpSpread_SheetResult.RowHeader.Columns.Default.Resizable = False
        Me.FpSpread_SheetResult.RowHeader.DefaultStyleName = "StyleHeader"
        Me.FpSpread_SheetResult.RowHeader.Rows.Default.Resizable = False
        Me.FpSpread_SheetResult.Rows.Default.Height = 18.0!
        Me.FpSpread_SheetResult.Rows.Default.Resizable = False
        Me.FpSpread_SheetResult.SelectionStyle = FarPoint.Win.Spread.SelectionStyles.None
        Me.FpSpread_SheetResult.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.A1
        '
        'AutoHideTabStripPanel1
        '
        Me.AutoHideTabStripPanel1.AllowDrop = True
        Me.AutoHideTabStripPanel1.Dock = System.Windows.Forms.DockStyle.Right
        Me.AutoHideTabStripPanel1.DockManager = Me.DockManager1
        Me.AutoHideTabStripPanel1.Location = New System.Drawing.Point(820, 0)
        Me.AutoHideTabStripPanel1.Name = "AutoHideTabStripPanel1"
        Me.AutoHideTabStripPanel1.Size = New System.Drawing.Size(23, 496)
        Me.AutoHideTabStripPanel1.TabIndex = 3
        '
        'AutoHideContainer1
        '
        Me.AutoHideContainer1.AutoHideTabStripPanel = Me.AutoHideTabStripPanel1
        Me.AutoHideContainer1.Controls.Add(Me.ToolWindow1)
        Me.AutoHideContainer1.Controls.Add(Me.ToolWindow3)
        Me.AutoHideContainer1.DockManager = Me.DockManager1
        Me.AutoHideContainer1.Location = New System.Drawing.Point(649, 0)
        Me.AutoHideContainer1.Name = "AutoHideContainer1"
        Me.AutoHideContainer1.Size = New System.Drawing.Size(171, 496)
        Me.AutoHideContainer1.TabIndex = 4
        '
        'ToolWindow3
        '
        Me.ToolWindow3.AutoHideSize = New System.Drawing.Size(101, 200)
        Me.ToolWindow3.Controls.Add(Me.Button1)
        Me.ToolWindow3.Controls.Add(Me.Button32)
        Me.ToolWindow3.Controls.Add(Me.Button2)
        Me.ToolWindow3.Controls.Add(Me.Button31)
        Me.ToolWindow3.Controls.Add(Me.Button5)
        Me.ToolWindow3.Controls.Add(Me.Button30)
        Me.ToolWindow3.Controls.Add(Me.Button3)
        Me.ToolWindow3.Controls.Add(Me.Button29)
        Me.ToolWindow3.Controls.Add(Me.Button6)
        Me.ToolWindow3.Controls.Add(Me.Button28)
        Me.ToolWindow3.Controls.Add(Me.Button4)
        Me.ToolWindow3.Controls.Add(Me.Button27)
        Me.ToolWindow3.Controls.Add(Me.Button7)
        Me.ToolWindow3.Controls.Add(Me.Button26)
        Me.ToolWindow3.Controls.Add(Me.Button8)
        Me.ToolWindow3.Controls.Add(Me.Button25)
        Me.ToolWindow3.Controls.Add(Me.Button9)
        Me.ToolWindow3.Controls.Add(Me.Button24)
        Me.ToolWindow3.Controls.Add(Me.Button10)
        Me.ToolWindow3.Controls.Add(Me.Button23)
        Me.ToolWindow3.Controls.Add(Me.Button11)
        Me.ToolWindow3.Controls.Add(Me.Button22)
        Me.ToolWindow3.Controls.Add(Me.Button12)
        Me.ToolWindow3.Controls.Add(Me.Button21)
        Me.ToolWindow3.Controls.Add(Me.Button13)
        Me.ToolWindow3.Controls.Add(Me.Button20)
        Me.ToolWindow3.Controls.Add(Me.Button14)
        Me.ToolWindow3.Controls.Add(Me.Button19)
        Me.ToolWindow3.Controls.Add(Me.Button15)
        Me.ToolWindow3.Controls.Add(Me.Button18)
        Me.ToolWindow3.Controls.Add(Me.Button16)
        Me.ToolWindow3.Controls.Add(Me.Button17)
        Me.ToolWindow3.Dock = System.Windows.Forms.DockStyle.Left
        Me.ToolWindow3.DockedSize = New System.Drawing.Size(124, 200)
        Me.ToolWindow3.DockManager = Me.DockManager1
        Me.ToolWindow3.Key = "ToolWindow3"
        Me.ToolWindow3.Location = New System.Drawing.Point(4, 23)
        Me.ToolWindow3.Name = "ToolWindow3"
        Me.ToolWindow3.Size = New System.Drawing.Size(101, 473)
        Me.ToolWindow3.State = CType(4, ActiproSoftware.UIStudio.Dock.ToolWindowState)
        Me.ToolWindow3.TabIndex = 0
        Me.ToolWindow3.Text = "軸選択"
        '
        'AutoHideTabStripPanel2
        '
        Me.AutoHideTabStripPanel2.AllowDrop = True
        Me.AutoHideTabStripPanel2.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.AutoHideTabStripPanel2.DockManager = Me.DockManager1
        Me.AutoHideTabStripPanel2.Location = New System.Drawing.Point(0, 473)
        Me.AutoHideTabStripPanel2.Name = "AutoHideTabStripPanel2"
        Me.AutoHideTabStripPanel2.Size = New System.Drawing.Size(820, 23)
        Me.AutoHideTabStripPanel2.TabIndex = 5
        '
        'AutoHideContainer2
        '
        Me.AutoHideContainer2.AutoHideTabStripPanel = Me.AutoHideTabStripPanel2
        Me.AutoHideContainer2.Controls.Add(Me.ToolWindow2)
        Me.AutoHideContainer2.DockManager = Me.DockManager1
        Me.AutoHideContainer2.Location = New System.Drawing.Point(0, 315)
        Me.AutoHideContainer2.Name = "AutoHideContainer2"
        Me.AutoHideContainer2.Size = New System.Drawing.Size(820, 158)
        Me.AutoHideContainer2.TabIndex = 6
        '
        'frmTorqueCurveHistory
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(843, 496)
        Me.Controls.Add(Me.AutoHideContainer1)
        Me.Controls.Add(Me.AutoHideContainer2)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Controls.Add(Me.AutoHideTabStripPanel2)
        Me.Controls.Add(Me.AutoHideTabStripPanel1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.Name = "frmTorqueCurveHistory"
        Me.Text = "トルクカーブ履歴"
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        CType(Me.C1Chart2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.C1Chart1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.TableLayoutPanel3.ResumeLayout(False)
        Me.TableLayoutPanel6.ResumeLayout(False)
        Me.TableLayoutPanel6.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.TableLayoutPanel5.ResumeLayout(False)
        Me.GroupBoxSearch.ResumeLayout(False)
        Me.GroupBoxSearch.PerformLayout()
        Me.TableLayoutPanel4.ResumeLayout(False)
        Me.FlowLayoutPanel1.ResumeLayout(False)
        Me.GroupBoxA.ResumeLayout(False)
        Me.Panel3.ResumeLayout(False)
        Me.GroupBoxB.ResumeLayout(False)
        Me.Panel4.ResumeLayout(False)
        Me.GroupBoxAB.ResumeLayout(False)
        Me.GroupBoxCurve.ResumeLayout(False)
        Me.GroupBoxCurve.PerformLayout()
        Me.GroupBoxBai.ResumeLayout(False)
        Me.GroupBoxBai.PerformLayout()
        CType(Me.TrackBarZoomX, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TrackBarZoomY, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DockManager1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ToolWindow1.ResumeLayout(False)
        Me.ToolWindow2.ResumeLayout(False)
        CType(Me.FpSpreadResult, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.FpSpread_SheetResult, System.ComponentModel.ISupportInitialize).EndInit()
        Me.AutoHideContainer1.ResumeLayout(False)
        Me.ToolWindow3.ResumeLayout(False)
        Me.AutoHideContainer2.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
End Class
