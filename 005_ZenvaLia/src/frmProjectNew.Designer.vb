<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmProjectNew
    Inherits System.Windows.Forms.Form

    'Form はコンポーネント一覧をクリーンアップするために dispose をオーバーライドします。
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
        Dim DefaultScrollBarRenderer2 As FarPoint.Win.Spread.DefaultScrollBarRenderer = New FarPoint.Win.Spread.DefaultScrollBarRenderer()
        Dim NamedStyle1 As FarPoint.Win.Spread.NamedStyle = New FarPoint.Win.Spread.NamedStyle("DisabledText")
        Dim LineBorder6 As FarPoint.Win.LineBorder = New FarPoint.Win.LineBorder(System.Drawing.SystemColors.WindowFrame, 1, False, False, True, True)
        Dim Panel_PName As System.Windows.Forms.Panel
        Dim Resources As System.ComponentModel.ComponentResourceManager
        Dim TextCellType3 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        Dim NamedStyle4 As FarPoint.Win.Spread.NamedStyle = New FarPoint.Win.Spread.NamedStyle("EnabledText")
        Dim LineBorder2 As FarPoint.Win.LineBorder = New FarPoint.Win.LineBorder(System.Drawing.SystemColors.WindowFrame, 1, False, False, True, True)
        Dim TextCellType4 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        Dim NamedStyle3 As FarPoint.Win.Spread.NamedStyle = New FarPoint.Win.Spread.NamedStyle("HeaderText")
        Dim LineBorder1 As FarPoint.Win.LineBorder = New FarPoint.Win.LineBorder(System.Drawing.SystemColors.WindowFrame, 1, False, False, True, True)
        Dim TextCellType2 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        Dim DefaultScrollBarRenderer1 As FarPoint.Win.Spread.DefaultScrollBarRenderer = New FarPoint.Win.Spread.DefaultScrollBarRenderer()
        Resources = New System.ComponentModel.ComponentResourceManager(GetType(frmProjectNew))
        Me.Label5 = New System.Windows.Forms.Label()
        Me.TextBoxProName = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.FpSpread = New FarPoint.Win.Spread.FpSpread()
        Me.FpSpread_Sheet1 = New FarPoint.Win.Spread.SheetView()
        Me.ComboBoxNumber = New System.Windows.Forms.ComboBox()
        Me.RadioButtonType02 = New System.Windows.Forms.RadioButton()
        Me.RadioButtonType01 = New System.Windows.Forms.RadioButton()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.ComboBoxTool = New System.Windows.Forms.ComboBox()
        Me.ComboBoxUnit = New System.Windows.Forms.ComboBox()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.Cancel_Button = New System.Windows.Forms.Button()
        Me.OK_Button = New System.Windows.Forms.Button()
        Me.CheckBoxTraceArm = New System.Windows.Forms.CheckBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.FlowLayoutPanel1 = New System.Windows.Forms.FlowLayoutPanel()
        Me.Panel_TYPE = New System.Windows.Forms.Panel()
        Me.cmbController = New System.Windows.Forms.ComboBox()
        Me.Panel_ToolModel = New System.Windows.Forms.Panel()
        Me.Panel_Unit = New System.Windows.Forms.Panel()
        Me.Panel_TraceArm = New System.Windows.Forms.Panel()
        Me.Panel_SocketTray = New System.Windows.Forms.Panel()
        Me.lblSocketTray = New System.Windows.Forms.Label()
        Me.ChkBoxSocketTray = New System.Windows.Forms.CheckBox()
        Me.Panel_MSpd = New System.Windows.Forms.Panel()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Panel_PName = New System.Windows.Forms.Panel()
        Panel_PName.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        CType(Me.FpSpread, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.FpSpread_Sheet1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.FlowLayoutPanel1.SuspendLayout()
        Me.Panel_TYPE.SuspendLayout()
        Me.Panel_ToolModel.SuspendLayout()
        Me.Panel_Unit.SuspendLayout()
        Me.Panel_TraceArm.SuspendLayout()
        Me.Panel_SocketTray.SuspendLayout()
        Me.Panel_MSpd.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.SuspendLayout()
        '
        'Panel_PName
        '
        Panel_PName.Controls.Add(Me.Label5)
        Panel_PName.Controls.Add(Me.TextBoxProName)
        Panel_PName.Location = New System.Drawing.Point(3, 3)
        Panel_PName.Name = "Panel_PName"
        Panel_PName.Size = New System.Drawing.Size(372, 23)
        Panel_PName.TabIndex = 14
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(3, 5)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(93, 12)
        Me.Label5.TabIndex = 0
        Me.Label5.Text = "PROJECT NAME"
        '
        'TextBoxProName
        '
        Me.TextBoxProName.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.TextBoxProName.Location = New System.Drawing.Point(146, 2)
        Me.TextBoxProName.MaxLength = 25
        Me.TextBoxProName.Name = "TextBoxProName"
        Me.TextBoxProName.Size = New System.Drawing.Size(154, 19)
        Me.TextBoxProName.TabIndex = 0
        Me.TextBoxProName.Text = "NEW PROJECT"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(3, 5)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(76, 12)
        Me.Label1.TabIndex = 2
        Me.Label1.Text = "TOOL MODEL"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(3, 5)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(100, 12)
        Me.Label2.TabIndex = 4
        Me.Label2.Text = "S01 UNIT SELECT"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.FpSpread)
        Me.GroupBox1.Controls.Add(Me.ComboBoxNumber)
        Me.GroupBox1.Controls.Add(Me.RadioButtonType02)
        Me.GroupBox1.Controls.Add(Me.RadioButtonType01)
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.GroupBox1.Location = New System.Drawing.Point(5, 3)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(359, 201)
        Me.GroupBox1.TabIndex = 6
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "SPINDLE SETUP"
        '
        'FpSpread
        '
        Me.FpSpread.AccessibleDescription = "FpSpread, Sheet1, Row 0, Column 0, "
        Me.FpSpread.AllowUserZoom = False
        Me.FpSpread.AutoClipboard = False
        Me.FpSpread.BackColor = System.Drawing.Color.Transparent
        Me.FpSpread.BorderCollapse = FarPoint.Win.Spread.BorderCollapse.Collapse
        Me.FpSpread.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.FpSpread.ColumnSplitBoxPolicy = FarPoint.Win.Spread.SplitBoxPolicy.Never
        '
        '
        '
        Me.FpSpread.HorizontalScrollBar.Buttons = New FarPoint.Win.Spread.FpScrollBarButtonCollection("BackwardLineButton,ThumbTrack,ForwardLineButton")
        Me.FpSpread.HorizontalScrollBar.Name = ""
        Me.FpSpread.HorizontalScrollBar.Renderer = DefaultScrollBarRenderer2
        Me.FpSpread.HorizontalScrollBar.TabIndex = 2
        Me.FpSpread.HorizontalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.Never
        Me.FpSpread.Location = New System.Drawing.Point(8, 70)
        Me.FpSpread.Name = "FpSpread"
        NamedStyle1.BackColor = System.Drawing.Color.LightGray
        NamedStyle1.Border = LineBorder6
        NamedStyle1.CanFocus = False
        TextCellType3.ReadOnly = True
        TextCellType3.Static = True
        NamedStyle1.CellType = TextCellType3
        NamedStyle1.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        NamedStyle1.HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        NamedStyle1.ImeMode = System.Windows.Forms.ImeMode.Disable
        NamedStyle1.NoteIndicatorColor = System.Drawing.Color.Red
        NamedStyle1.Renderer = TextCellType3
        NamedStyle1.VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        NamedStyle4.BackColor = System.Drawing.Color.White
        NamedStyle4.Border = LineBorder2
        TextCellType4.FocusPosition = FarPoint.Win.Spread.CellType.EditorFocusCursorPosition.Inherit
        TextCellType4.MaxLength = 25
        NamedStyle4.CellType = TextCellType4
        NamedStyle4.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        NamedStyle4.HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
        NamedStyle4.ImeMode = System.Windows.Forms.ImeMode.Disable
        NamedStyle4.NoteIndicatorColor = System.Drawing.Color.Red
        NamedStyle4.NoteIndicatorPosition = FarPoint.Win.Spread.NoteIndicatorPosition.TopRight
        NamedStyle4.Renderer = TextCellType4
        NamedStyle4.VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        NamedStyle3.BackColor = System.Drawing.Color.Silver
        NamedStyle3.Border = LineBorder1
        NamedStyle3.CanFocus = False
        TextCellType2.ReadOnly = True
        TextCellType2.Static = True
        NamedStyle3.CellType = TextCellType2
        NamedStyle3.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        NamedStyle3.NoteIndicatorColor = System.Drawing.Color.Red
        NamedStyle3.Renderer = TextCellType2
        Me.FpSpread.NamedStyles.AddRange(New FarPoint.Win.Spread.NamedStyle() {NamedStyle1, NamedStyle4, NamedStyle3})
        Me.FpSpread.RowSplitBoxPolicy = FarPoint.Win.Spread.SplitBoxPolicy.Never
        Me.FpSpread.SelectionBlockOptions = CType((FarPoint.Win.Spread.SelectionBlockOptions.Rows Or FarPoint.Win.Spread.SelectionBlockOptions.Sheet), FarPoint.Win.Spread.SelectionBlockOptions)
        Me.FpSpread.Sheets.AddRange(New FarPoint.Win.Spread.SheetView() {Me.FpSpread_Sheet1})
        Me.FpSpread.Size = New System.Drawing.Size(329, 123)
        Me.FpSpread.TabIndex = 21
        '
        '
        '
        Me.FpSpread.VerticalScrollBar.Buttons = New FarPoint.Win.Spread.FpScrollBarButtonCollection("BackwardLineButton,ThumbTrack,ForwardLineButton")
        Me.FpSpread.VerticalScrollBar.Name = ""
        Me.FpSpread.VerticalScrollBar.Renderer = DefaultScrollBarRenderer1
        Me.FpSpread.VerticalScrollBar.TabIndex = 1
        Me.FpSpread.SetViewportLeftColumn(0, 0, 1)
        Me.FpSpread.SetActiveViewport(0, 0, -1)
        '
        'FpSpread_Sheet1
        '
        Me.FpSpread_Sheet1.Reset()
        Me.FpSpread_Sheet1.SheetName = "Sheet1"
        Me.FpSpread_Sheet1.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.R1C1
        Me.FpSpread_Sheet1.ColumnCount = 2
        Me.FpSpread_Sheet1.RowCount = 10
        Me.FpSpread_Sheet1.ColumnFooter.Columns.Default.Resizable = False
        Me.FpSpread_Sheet1.ColumnHeader.Cells.Get(0, 0).StyleName = "HeaderText"
        Me.FpSpread_Sheet1.ColumnHeader.Cells.Get(0, 0).Value = "Spindle"
        Me.FpSpread_Sheet1.ColumnHeader.Cells.Get(0, 1).StyleName = "HeaderText"
        Me.FpSpread_Sheet1.ColumnHeader.Cells.Get(0, 1).Value = "Controller Name"
        Me.FpSpread_Sheet1.ColumnHeader.Columns.Default.Resizable = False
        Me.FpSpread_Sheet1.Columns.Default.Resizable = False
        Me.FpSpread_Sheet1.Columns.Get(0).Label = "Spindle"
        Me.FpSpread_Sheet1.Columns.Get(0).StyleName = "DisabledText"
        Me.FpSpread_Sheet1.Columns.Get(0).Width = 130.0!
        Me.FpSpread_Sheet1.Columns.Get(1).Label = "Controller Name"
        Me.FpSpread_Sheet1.Columns.Get(1).StyleName = "EnabledText"
        Me.FpSpread_Sheet1.Columns.Get(1).Width = 180.0!
        Me.FpSpread_Sheet1.FrozenColumnCount = 1
        Me.FpSpread_Sheet1.GrayAreaBackColor = System.Drawing.Color.DarkGray
        Me.FpSpread_Sheet1.RowHeader.Columns.Default.Resizable = False
        Me.FpSpread_Sheet1.RowHeader.Visible = False
        Me.FpSpread_Sheet1.SelectionPolicy = FarPoint.Win.Spread.Model.SelectionPolicy.Single
        Me.FpSpread_Sheet1.SelectionStyle = FarPoint.Win.Spread.SelectionStyles.None
        Me.FpSpread_Sheet1.SelectionUnit = FarPoint.Win.Spread.Model.SelectionUnit.Row
        Me.FpSpread_Sheet1.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.A1
        '
        'ComboBoxNumber
        '
        Me.ComboBoxNumber.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Append
        Me.ComboBoxNumber.FormattingEnabled = True
        Me.ComboBoxNumber.Location = New System.Drawing.Point(141, 44)
        Me.ComboBoxNumber.Name = "ComboBoxNumber"
        Me.ComboBoxNumber.Size = New System.Drawing.Size(78, 20)
        Me.ComboBoxNumber.TabIndex = 2
        '
        'RadioButtonType02
        '
        Me.RadioButtonType02.AutoSize = True
        Me.RadioButtonType02.Location = New System.Drawing.Point(232, 23)
        Me.RadioButtonType02.Name = "RadioButtonType02"
        Me.RadioButtonType02.Size = New System.Drawing.Size(84, 16)
        Me.RadioButtonType02.TabIndex = 1
        Me.RadioButtonType02.TabStop = True
        Me.RadioButtonType02.Text = "M-SPINDLE"
        Me.RadioButtonType02.UseVisualStyleBackColor = True
        '
        'RadioButtonType01
        '
        Me.RadioButtonType01.AutoSize = True
        Me.RadioButtonType01.Checked = True
        Me.RadioButtonType01.Location = New System.Drawing.Point(122, 21)
        Me.RadioButtonType01.Name = "RadioButtonType01"
        Me.RadioButtonType01.Size = New System.Drawing.Size(47, 16)
        Me.RadioButtonType01.TabIndex = 0
        Me.RadioButtonType01.TabStop = True
        Me.RadioButtonType01.Text = "単軸"
        Me.RadioButtonType01.UseVisualStyleBackColor = True
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(6, 47)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(111, 12)
        Me.Label4.TabIndex = 3
        Me.Label4.Text = "2.SPINDLE NUMBER"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(6, 25)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(91, 12)
        Me.Label3.TabIndex = 0
        Me.Label3.Text = "1.SPINDLE TYPE"
        '
        'ComboBoxTool
        '
        Me.ComboBoxTool.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBoxTool.FormattingEnabled = True
        Me.ComboBoxTool.Location = New System.Drawing.Point(145, 2)
        Me.ComboBoxTool.Name = "ComboBoxTool"
        Me.ComboBoxTool.Size = New System.Drawing.Size(155, 20)
        Me.ComboBoxTool.TabIndex = 0
        '
        'ComboBoxUnit
        '
        Me.ComboBoxUnit.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBoxUnit.FormattingEnabled = True
        Me.ComboBoxUnit.Items.AddRange(New Object() {"N.m", "kgf.m", "ft.lbs", "in.lbs"})
        Me.ComboBoxUnit.Location = New System.Drawing.Point(145, 2)
        Me.ComboBoxUnit.Name = "ComboBoxUnit"
        Me.ComboBoxUnit.Size = New System.Drawing.Size(155, 20)
        Me.ComboBoxUnit.TabIndex = 0
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 2
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.Cancel_Button, 1, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.OK_Button, 0, 0)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(172, 1)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(200, 35)
        Me.TableLayoutPanel1.TabIndex = 4
        '
        'Cancel_Button
        '
        Me.Cancel_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Cancel_Button.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cancel_Button.Location = New System.Drawing.Point(110, 5)
        Me.Cancel_Button.Name = "Cancel_Button"
        Me.Cancel_Button.Size = New System.Drawing.Size(80, 25)
        Me.Cancel_Button.TabIndex = 1
        Me.Cancel_Button.Text = "nCancel"
        '
        'OK_Button
        '
        Me.OK_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.OK_Button.Location = New System.Drawing.Point(10, 5)
        Me.OK_Button.Name = "OK_Button"
        Me.OK_Button.Size = New System.Drawing.Size(80, 25)
        Me.OK_Button.TabIndex = 0
        Me.OK_Button.Text = "nOK"
        '
        'CheckBoxTraceArm
        '
        Me.CheckBoxTraceArm.AutoSize = True
        Me.CheckBoxTraceArm.Location = New System.Drawing.Point(146, 5)
        Me.CheckBoxTraceArm.Name = "CheckBoxTraceArm"
        Me.CheckBoxTraceArm.Size = New System.Drawing.Size(64, 16)
        Me.CheckBoxTraceArm.TabIndex = 0
        Me.CheckBoxTraceArm.Text = "ON:USE"
        Me.CheckBoxTraceArm.UseVisualStyleBackColor = True
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(3, 5)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(72, 12)
        Me.Label6.TabIndex = 8
        Me.Label6.Text = "TRACE ARM"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(3, 5)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(111, 12)
        Me.Label7.TabIndex = 9
        Me.Label7.Text = "CONTROLLER TYPE"
        '
        'FlowLayoutPanel1
        '
        Me.FlowLayoutPanel1.Controls.Add(Panel_PName)
        Me.FlowLayoutPanel1.Controls.Add(Me.Panel_TYPE)
        Me.FlowLayoutPanel1.Controls.Add(Me.Panel_ToolModel)
        Me.FlowLayoutPanel1.Controls.Add(Me.Panel_Unit)
        Me.FlowLayoutPanel1.Controls.Add(Me.Panel_TraceArm)
        Me.FlowLayoutPanel1.Controls.Add(Me.Panel_SocketTray)
        Me.FlowLayoutPanel1.Controls.Add(Me.Panel_MSpd)
        Me.FlowLayoutPanel1.Controls.Add(Me.Panel2)
        Me.FlowLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.FlowLayoutPanel1.FlowDirection = System.Windows.Forms.FlowDirection.TopDown
        Me.FlowLayoutPanel1.Location = New System.Drawing.Point(0, 0)
        Me.FlowLayoutPanel1.Name = "FlowLayoutPanel1"
        Me.FlowLayoutPanel1.Size = New System.Drawing.Size(380, 446)
        Me.FlowLayoutPanel1.TabIndex = 13
        '
        'Panel_TYPE
        '
        Me.Panel_TYPE.Controls.Add(Me.cmbController)
        Me.Panel_TYPE.Controls.Add(Me.Label7)
        Me.Panel_TYPE.Location = New System.Drawing.Point(3, 32)
        Me.Panel_TYPE.Name = "Panel_TYPE"
        Me.Panel_TYPE.Size = New System.Drawing.Size(372, 27)
        Me.Panel_TYPE.TabIndex = 14
        '
        'cmbController
        '
        Me.cmbController.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbController.FormattingEnabled = True
        Me.cmbController.Location = New System.Drawing.Point(145, 2)
        Me.cmbController.Name = "cmbController"
        Me.cmbController.Size = New System.Drawing.Size(155, 20)
        Me.cmbController.TabIndex = 3
        '
        'Panel_ToolModel
        '
        Me.Panel_ToolModel.Controls.Add(Me.Label1)
        Me.Panel_ToolModel.Controls.Add(Me.ComboBoxTool)
        Me.Panel_ToolModel.Location = New System.Drawing.Point(3, 65)
        Me.Panel_ToolModel.Name = "Panel_ToolModel"
        Me.Panel_ToolModel.Size = New System.Drawing.Size(372, 23)
        Me.Panel_ToolModel.TabIndex = 15
        '
        'Panel_Unit
        '
        Me.Panel_Unit.Controls.Add(Me.Label2)
        Me.Panel_Unit.Controls.Add(Me.ComboBoxUnit)
        Me.Panel_Unit.Location = New System.Drawing.Point(3, 94)
        Me.Panel_Unit.Name = "Panel_Unit"
        Me.Panel_Unit.Size = New System.Drawing.Size(372, 23)
        Me.Panel_Unit.TabIndex = 16
        '
        'Panel_TraceArm
        '
        Me.Panel_TraceArm.Controls.Add(Me.Label6)
        Me.Panel_TraceArm.Controls.Add(Me.CheckBoxTraceArm)
        Me.Panel_TraceArm.Location = New System.Drawing.Point(3, 123)
        Me.Panel_TraceArm.Name = "Panel_TraceArm"
        Me.Panel_TraceArm.Size = New System.Drawing.Size(372, 23)
        Me.Panel_TraceArm.TabIndex = 17
        '
        'Panel_SocketTray
        '
        Me.Panel_SocketTray.Controls.Add(Me.lblSocketTray)
        Me.Panel_SocketTray.Controls.Add(Me.ChkBoxSocketTray)
        Me.Panel_SocketTray.Location = New System.Drawing.Point(3, 152)
        Me.Panel_SocketTray.Name = "Panel_SocketTray"
        Me.Panel_SocketTray.Size = New System.Drawing.Size(372, 23)
        Me.Panel_SocketTray.TabIndex = 18
        '
        'lblSocketTray
        '
        Me.lblSocketTray.AutoSize = True
        Me.lblSocketTray.Location = New System.Drawing.Point(3, 5)
        Me.lblSocketTray.Name = "lblSocketTray"
        Me.lblSocketTray.Size = New System.Drawing.Size(83, 12)
        Me.lblSocketTray.TabIndex = 8
        Me.lblSocketTray.Text = "SOCKET TRAY"
        '
        'ChkBoxSocketTray
        '
        Me.ChkBoxSocketTray.AutoSize = True
        Me.ChkBoxSocketTray.Location = New System.Drawing.Point(146, 5)
        Me.ChkBoxSocketTray.Name = "ChkBoxSocketTray"
        Me.ChkBoxSocketTray.Size = New System.Drawing.Size(64, 16)
        Me.ChkBoxSocketTray.TabIndex = 0
        Me.ChkBoxSocketTray.Text = "ON:USE"
        Me.ChkBoxSocketTray.UseVisualStyleBackColor = True
        '
        'Panel_MSpd
        '
        Me.Panel_MSpd.Controls.Add(Me.GroupBox1)
        Me.Panel_MSpd.Location = New System.Drawing.Point(3, 181)
        Me.Panel_MSpd.Name = "Panel_MSpd"
        Me.Panel_MSpd.Size = New System.Drawing.Size(372, 215)
        Me.Panel_MSpd.TabIndex = 18
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.TableLayoutPanel1)
        Me.Panel2.Location = New System.Drawing.Point(3, 402)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(372, 38)
        Me.Panel2.TabIndex = 19
        '
        'frmProjectNew
        '
        Me.AcceptButton = Me.OK_Button
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.Cancel_Button
        Me.ClientSize = New System.Drawing.Size(380, 446)
        Me.Controls.Add(Me.FlowLayoutPanel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(Resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmProjectNew"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "新規作成"
        Panel_PName.ResumeLayout(False)
        Panel_PName.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        CType(Me.FpSpread, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.FpSpread_Sheet1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.FlowLayoutPanel1.ResumeLayout(False)
        Me.Panel_TYPE.ResumeLayout(False)
        Me.Panel_TYPE.PerformLayout()
        Me.Panel_ToolModel.ResumeLayout(False)
        Me.Panel_ToolModel.PerformLayout()
        Me.Panel_Unit.ResumeLayout(False)
        Me.Panel_Unit.PerformLayout()
        Me.Panel_TraceArm.ResumeLayout(False)
        Me.Panel_TraceArm.PerformLayout()
        Me.Panel_SocketTray.ResumeLayout(False)
        Me.Panel_SocketTray.PerformLayout()
        Me.Panel_MSpd.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents ComboBoxTool As System.Windows.Forms.ComboBox
    Friend WithEvents RadioButtonType02 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButtonType01 As System.Windows.Forms.RadioButton
    Friend WithEvents ComboBoxUnit As System.Windows.Forms.ComboBox
    Friend WithEvents ComboBoxNumber As System.Windows.Forms.ComboBox
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents TextBoxProName As System.Windows.Forms.TextBox
    Friend WithEvents CheckBoxTraceArm As System.Windows.Forms.CheckBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents FlowLayoutPanel1 As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents Panel_TYPE As System.Windows.Forms.Panel
    Friend WithEvents Panel_ToolModel As System.Windows.Forms.Panel
    Friend WithEvents Panel_Unit As System.Windows.Forms.Panel
    Friend WithEvents Panel_TraceArm As System.Windows.Forms.Panel
    Friend WithEvents Panel_MSpd As System.Windows.Forms.Panel
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents FpSpread As FarPoint.Win.Spread.FpSpread
    Friend WithEvents FpSpread_Sheet1 As FarPoint.Win.Spread.SheetView
    Friend WithEvents cmbController As System.Windows.Forms.ComboBox
    Friend WithEvents Panel_SocketTray As System.Windows.Forms.Panel
    Friend WithEvents lblSocketTray As System.Windows.Forms.Label
    Friend WithEvents ChkBoxSocketTray As System.Windows.Forms.CheckBox

End Class
