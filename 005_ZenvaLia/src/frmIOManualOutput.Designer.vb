Partial Class frmIOManualOutput
    Inherits System.Windows.Forms.Form

    'NOTE: 以下のプロシージャは Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーを使用して変更できます。  
    'コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim DefaultFocusIndicatorRenderer1 As FarPoint.Win.Spread.DefaultFocusIndicatorRenderer = New FarPoint.Win.Spread.DefaultFocusIndicatorRenderer
        Dim DefaultScrollBarRenderer10 As FarPoint.Win.Spread.DefaultScrollBarRenderer = New FarPoint.Win.Spread.DefaultScrollBarRenderer
        Dim DefaultScrollBarRenderer11 As FarPoint.Win.Spread.DefaultScrollBarRenderer = New FarPoint.Win.Spread.DefaultScrollBarRenderer
        Dim GroupBox2 As System.Windows.Forms.GroupBox
        Dim GroupBox4 As System.Windows.Forms.GroupBox
        Dim TextCellType24 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim CheckBoxCellType1 As FarPoint.Win.Spread.CellType.CheckBoxCellType = New FarPoint.Win.Spread.CellType.CheckBoxCellType
        Dim LineBorder1 As FarPoint.Win.LineBorder = New FarPoint.Win.LineBorder(System.Drawing.SystemColors.WindowFrame)
        Dim TextCellType17 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType18 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType19 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType20 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType21 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType22 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim LineBorder2 As FarPoint.Win.LineBorder = New FarPoint.Win.LineBorder(System.Drawing.SystemColors.WindowFrame)
        Dim DefaultScrollBarRenderer1 As FarPoint.Win.Spread.DefaultScrollBarRenderer = New FarPoint.Win.Spread.DefaultScrollBarRenderer
        Dim DefaultScrollBarRenderer2 As FarPoint.Win.Spread.DefaultScrollBarRenderer = New FarPoint.Win.Spread.DefaultScrollBarRenderer
        Dim TextCellType25 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType47 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim LineBorder3 As FarPoint.Win.LineBorder = New FarPoint.Win.LineBorder(System.Drawing.SystemColors.WindowFrame)
        Dim TextCellType23 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType26 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType27 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType28 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType29 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType45 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim LineBorder4 As FarPoint.Win.LineBorder = New FarPoint.Win.LineBorder(System.Drawing.SystemColors.WindowFrame)
        Dim DefaultScrollBarRenderer12 As FarPoint.Win.Spread.DefaultScrollBarRenderer = New FarPoint.Win.Spread.DefaultScrollBarRenderer
        Dim DefaultScrollBarRenderer13 As FarPoint.Win.Spread.DefaultScrollBarRenderer = New FarPoint.Win.Spread.DefaultScrollBarRenderer
        Dim TextCellType30 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType31 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim DefaultScrollBarRenderer14 As FarPoint.Win.Spread.DefaultScrollBarRenderer = New FarPoint.Win.Spread.DefaultScrollBarRenderer
        Dim DefaultScrollBarRenderer15 As FarPoint.Win.Spread.DefaultScrollBarRenderer = New FarPoint.Win.Spread.DefaultScrollBarRenderer
        Dim LineBorder5 As FarPoint.Win.LineBorder = New FarPoint.Win.LineBorder(System.Drawing.SystemColors.WindowFrame)
        Dim TextCellType32 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim CheckBoxCellType2 As FarPoint.Win.Spread.CellType.CheckBoxCellType = New FarPoint.Win.Spread.CellType.CheckBoxCellType
        Dim LineBorder6 As FarPoint.Win.LineBorder = New FarPoint.Win.LineBorder(System.Drawing.SystemColors.WindowFrame)
        Dim DefaultScrollBarRenderer3 As FarPoint.Win.Spread.DefaultScrollBarRenderer = New FarPoint.Win.Spread.DefaultScrollBarRenderer
        Dim DefaultScrollBarRenderer4 As FarPoint.Win.Spread.DefaultScrollBarRenderer = New FarPoint.Win.Spread.DefaultScrollBarRenderer
        Dim DefaultScrollBarRenderer5 As FarPoint.Win.Spread.DefaultScrollBarRenderer = New FarPoint.Win.Spread.DefaultScrollBarRenderer
        Dim NamedStyle7 As FarPoint.Win.Spread.NamedStyle = New FarPoint.Win.Spread.NamedStyle("HeadStyleHi")
        Dim NamedStyle8 As FarPoint.Win.Spread.NamedStyle = New FarPoint.Win.Spread.NamedStyle("HeadStyleLo")
        Dim DefaultScrollBarRenderer9 As FarPoint.Win.Spread.DefaultScrollBarRenderer = New FarPoint.Win.Spread.DefaultScrollBarRenderer
        Dim TextCellType34 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim DefaultScrollBarRenderer7 As FarPoint.Win.Spread.DefaultScrollBarRenderer = New FarPoint.Win.Spread.DefaultScrollBarRenderer
        Dim NamedStyle5 As FarPoint.Win.Spread.NamedStyle = New FarPoint.Win.Spread.NamedStyle("HeadStyleHi")
        Dim NamedStyle6 As FarPoint.Win.Spread.NamedStyle = New FarPoint.Win.Spread.NamedStyle("HeadStyleLo")
        Dim DefaultScrollBarRenderer8 As FarPoint.Win.Spread.DefaultScrollBarRenderer = New FarPoint.Win.Spread.DefaultScrollBarRenderer
        Dim TextCellType35 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmIOManualOutput))
        Me.RadioButtonBigEndianOUT = New System.Windows.Forms.RadioButton
        Me.RadioButtonLittleEndianOUT = New System.Windows.Forms.RadioButton
        Me.RadioButtonBigEndianIN = New System.Windows.Forms.RadioButton
        Me.RadioButtonLittleEndianIN = New System.Windows.Forms.RadioButton
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel
        Me.TableLayoutPanel3 = New System.Windows.Forms.TableLayoutPanel
        Me.ButtonSt = New System.Windows.Forms.Button
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.LabelMoniCol = New ZenvaLia.ctlBlinkLabel
        Me.LabelMoni = New System.Windows.Forms.Label
        Me.ButtonEn = New System.Windows.Forms.Button
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.RadioButtonNG = New System.Windows.Forms.RadioButton
        Me.RadioButtonOK = New System.Windows.Forms.RadioButton
        Me.Cancel_Button = New System.Windows.Forms.Button
        Me.TabControlIO = New System.Windows.Forms.TabControl
        Me.TabPage1 = New System.Windows.Forms.TabPage
        Me.TableLayoutPanel9 = New System.Windows.Forms.TableLayoutPanel
        Me.FpSpreadCtlOUT = New FarPoint.Win.Spread.FpSpread
        Me.FpSpread_CtlOUT = New FarPoint.Win.Spread.SheetView
        Me.FpSpreadCtlIN = New FarPoint.Win.Spread.FpSpread
        Me.FpSpread_CtlIN = New FarPoint.Win.Spread.SheetView
        Me.TabPage2 = New System.Windows.Forms.TabPage
        Me.TableLayoutPanel11 = New System.Windows.Forms.TableLayoutPanel
        Me.FpSpreadVirtualOUT = New FarPoint.Win.Spread.FpSpread
        Me.FpSpread_VirtualOUT = New FarPoint.Win.Spread.SheetView
        Me.FpSpreadVirtualIN = New FarPoint.Win.Spread.FpSpread
        Me.FpSpread_VirtualIN = New FarPoint.Win.Spread.SheetView
        Me.TabPage5 = New System.Windows.Forms.TabPage
        Me.TableLayoutPanel4 = New System.Windows.Forms.TableLayoutPanel
        Me.FpSpreadVIN = New FarPoint.Win.Spread.FpSpread
        Me.FpSpread_VIN = New FarPoint.Win.Spread.SheetView
        Me.TableLayoutPanel5 = New System.Windows.Forms.TableLayoutPanel
        Me.GroupBoxDataDisp = New System.Windows.Forms.GroupBox
        Me.RadioButtonHEX = New System.Windows.Forms.RadioButton
        Me.RadioButtonASCII = New System.Windows.Forms.RadioButton
        Me.ButtonDispClear = New System.Windows.Forms.Button
        Me.TabPage3 = New System.Windows.Forms.TabPage
        Me.TableLayoutPanel7 = New System.Windows.Forms.TableLayoutPanel
        Me.FpSpreadFieldbusIN = New FarPoint.Win.Spread.FpSpread
        Me.FpSpread_FieldbusIN = New FarPoint.Win.Spread.SheetView
        Me.GroupBoxDataFormatIn = New System.Windows.Forms.GroupBox
        Me.RadioButtonInAscii = New System.Windows.Forms.RadioButton
        Me.RadioButtonIn16 = New System.Windows.Forms.RadioButton
        Me.RadioButtonIn10 = New System.Windows.Forms.RadioButton
        Me.RadioButtonIn2 = New System.Windows.Forms.RadioButton
        Me.TabPage4 = New System.Windows.Forms.TabPage
        Me.TableLayoutPanel6 = New System.Windows.Forms.TableLayoutPanel
        Me.FpSpreadFieldbusOUT = New FarPoint.Win.Spread.FpSpread
        Me.FpSpread_FieldbusOUT = New FarPoint.Win.Spread.SheetView
        Me.GroupBoxDataFormatOut = New System.Windows.Forms.GroupBox
        Me.RadioButtonOutAscii = New System.Windows.Forms.RadioButton
        Me.RadioButtonOut16 = New System.Windows.Forms.RadioButton
        Me.RadioButtonOut10 = New System.Windows.Forms.RadioButton
        Me.RadioButtonOut2 = New System.Windows.Forms.RadioButton
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        GroupBox2 = New System.Windows.Forms.GroupBox
        GroupBox4 = New System.Windows.Forms.GroupBox
        GroupBox2.SuspendLayout()
        GroupBox4.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.TableLayoutPanel2.SuspendLayout()
        Me.TableLayoutPanel3.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.TabControlIO.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.TableLayoutPanel9.SuspendLayout()
        CType(Me.FpSpreadCtlOUT, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.FpSpread_CtlOUT, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.FpSpreadCtlIN, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.FpSpread_CtlIN, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage2.SuspendLayout()
        Me.TableLayoutPanel11.SuspendLayout()
        CType(Me.FpSpreadVirtualOUT, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.FpSpread_VirtualOUT, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.FpSpreadVirtualIN, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.FpSpread_VirtualIN, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage5.SuspendLayout()
        Me.TableLayoutPanel4.SuspendLayout()
        CType(Me.FpSpreadVIN, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.FpSpread_VIN, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TableLayoutPanel5.SuspendLayout()
        Me.GroupBoxDataDisp.SuspendLayout()
        Me.TabPage3.SuspendLayout()
        Me.TableLayoutPanel7.SuspendLayout()
        CType(Me.FpSpreadFieldbusIN, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.FpSpread_FieldbusIN, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBoxDataFormatIn.SuspendLayout()
        Me.TabPage4.SuspendLayout()
        Me.TableLayoutPanel6.SuspendLayout()
        CType(Me.FpSpreadFieldbusOUT, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.FpSpread_FieldbusOUT, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBoxDataFormatOut.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox2
        '
        GroupBox2.Controls.Add(Me.RadioButtonBigEndianOUT)
        GroupBox2.Controls.Add(Me.RadioButtonLittleEndianOUT)
        GroupBox2.ForeColor = System.Drawing.Color.Black
        GroupBox2.Location = New System.Drawing.Point(6, 116)
        GroupBox2.Name = "GroupBoxByteOrderSelectOUT"
        GroupBox2.RightToLeft = System.Windows.Forms.RightToLeft.No
        GroupBox2.Size = New System.Drawing.Size(195, 64)
        GroupBox2.TabIndex = 5
        GroupBox2.TabStop = False
        GroupBox2.Text = "Byte Order Select"
        GroupBox2.Visible = False
        '
        'RadioButtonBigEndianOUT
        '
        Me.RadioButtonBigEndianOUT.AutoSize = True
        Me.RadioButtonBigEndianOUT.Enabled = False
        Me.RadioButtonBigEndianOUT.Location = New System.Drawing.Point(6, 40)
        Me.RadioButtonBigEndianOUT.Name = "RadioButtonBigEndianOUT"
        Me.RadioButtonBigEndianOUT.Size = New System.Drawing.Size(78, 16)
        Me.RadioButtonBigEndianOUT.TabIndex = 1
        Me.RadioButtonBigEndianOUT.Text = "Big Endian"
        Me.RadioButtonBigEndianOUT.UseVisualStyleBackColor = True
        '
        'RadioButtonLittleEndianOUT
        '
        Me.RadioButtonLittleEndianOUT.AutoSize = True
        Me.RadioButtonLittleEndianOUT.Checked = True
        Me.RadioButtonLittleEndianOUT.Enabled = False
        Me.RadioButtonLittleEndianOUT.Location = New System.Drawing.Point(6, 18)
        Me.RadioButtonLittleEndianOUT.Name = "RadioButtonLittleEndianOUT"
        Me.RadioButtonLittleEndianOUT.Size = New System.Drawing.Size(87, 16)
        Me.RadioButtonLittleEndianOUT.TabIndex = 0
        Me.RadioButtonLittleEndianOUT.TabStop = True
        Me.RadioButtonLittleEndianOUT.Text = "Little Endian"
        Me.RadioButtonLittleEndianOUT.UseVisualStyleBackColor = True
        '
        'GroupBox4
        '
        GroupBox4.Controls.Add(Me.RadioButtonBigEndianIN)
        GroupBox4.Controls.Add(Me.RadioButtonLittleEndianIN)
        GroupBox4.ForeColor = System.Drawing.Color.Black
        GroupBox4.Location = New System.Drawing.Point(6, 116)
        GroupBox4.Name = "GroupBoxByteOrderSelectIN"
        GroupBox4.RightToLeft = System.Windows.Forms.RightToLeft.No
        GroupBox4.Size = New System.Drawing.Size(195, 64)
        GroupBox4.TabIndex = 6
        GroupBox4.TabStop = False
        GroupBox4.Text = "Byte Order Select"
        GroupBox4.Visible = False
        '
        'RadioButtonBigEndianIN
        '
        Me.RadioButtonBigEndianIN.AutoSize = True
        Me.RadioButtonBigEndianIN.Enabled = False
        Me.RadioButtonBigEndianIN.Location = New System.Drawing.Point(6, 40)
        Me.RadioButtonBigEndianIN.Name = "RadioButtonBigEndianIN"
        Me.RadioButtonBigEndianIN.Size = New System.Drawing.Size(78, 16)
        Me.RadioButtonBigEndianIN.TabIndex = 1
        Me.RadioButtonBigEndianIN.Text = "Big Endian"
        Me.RadioButtonBigEndianIN.UseVisualStyleBackColor = True
        '
        'RadioButtonLittleEndianIN
        '
        Me.RadioButtonLittleEndianIN.AutoSize = True
        Me.RadioButtonLittleEndianIN.Checked = True
        Me.RadioButtonLittleEndianIN.Enabled = False
        Me.RadioButtonLittleEndianIN.Location = New System.Drawing.Point(6, 18)
        Me.RadioButtonLittleEndianIN.Name = "RadioButtonLittleEndianIN"
        Me.RadioButtonLittleEndianIN.Size = New System.Drawing.Size(87, 16)
        Me.RadioButtonLittleEndianIN.TabIndex = 0
        Me.RadioButtonLittleEndianIN.TabStop = True
        Me.RadioButtonLittleEndianIN.Text = "Little Endian"
        Me.RadioButtonLittleEndianIN.UseVisualStyleBackColor = True
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 1
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.TableLayoutPanel2, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.TabControlIO, 0, 0)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 2
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 50.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(775, 596)
        Me.TableLayoutPanel1.TabIndex = 3
        '
        'TableLayoutPanel2
        '
        Me.TableLayoutPanel2.ColumnCount = 3
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 547.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 120.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 106.0!))
        Me.TableLayoutPanel2.Controls.Add(Me.TableLayoutPanel3, 0, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.Cancel_Button, 2, 0)
        Me.TableLayoutPanel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel2.Location = New System.Drawing.Point(3, 549)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        Me.TableLayoutPanel2.RowCount = 1
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel2.Size = New System.Drawing.Size(769, 44)
        Me.TableLayoutPanel2.TabIndex = 1
        '
        'TableLayoutPanel3
        '
        Me.TableLayoutPanel3.ColumnCount = 4
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 161.0!))
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 168.0!))
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel3.Controls.Add(Me.ButtonSt, 0, 0)
        Me.TableLayoutPanel3.Controls.Add(Me.Panel1, 2, 0)
        Me.TableLayoutPanel3.Controls.Add(Me.ButtonEn, 1, 0)
        Me.TableLayoutPanel3.Controls.Add(Me.GroupBox1, 3, 0)
        Me.TableLayoutPanel3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel3.Location = New System.Drawing.Point(3, 3)
        Me.TableLayoutPanel3.Name = "TableLayoutPanel3"
        Me.TableLayoutPanel3.RowCount = 1
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel3.Size = New System.Drawing.Size(541, 38)
        Me.TableLayoutPanel3.TabIndex = 27
        '
        'ButtonSt
        '
        Me.ButtonSt.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.ButtonSt.Location = New System.Drawing.Point(3, 4)
        Me.ButtonSt.Name = "ButtonSt"
        Me.ButtonSt.Size = New System.Drawing.Size(95, 30)
        Me.ButtonSt.TabIndex = 3
        Me.ButtonSt.Text = "nﾓﾆﾀ開始"
        '
        'Panel1
        '
        Me.Panel1.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Panel1.Controls.Add(Me.LabelMoniCol)
        Me.Panel1.Controls.Add(Me.LabelMoni)
        Me.Panel1.Location = New System.Drawing.Point(215, 3)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(143, 32)
        Me.Panel1.TabIndex = 5
        '
        'LabelMoniCol
        '
        Me.LabelMoniCol.BackColor = System.Drawing.SystemColors.Control
        Me.LabelMoniCol.Location = New System.Drawing.Point(20, 7)
        Me.LabelMoniCol.Name = "LabelMoniCol"
        Me.LabelMoniCol.Size = New System.Drawing.Size(20, 18)
        Me.LabelMoniCol.TabIndex = 34
        Me.LabelMoniCol.Text = "CtlBlinkLabel1"
        '
        'LabelMoni
        '
        Me.LabelMoni.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.LabelMoni.Location = New System.Drawing.Point(58, 7)
        Me.LabelMoni.Name = "LabelMoni"
        Me.LabelMoni.Size = New System.Drawing.Size(82, 19)
        Me.LabelMoni.TabIndex = 30
        Me.LabelMoni.Text = "ﾓﾆﾀｰ中…"
        Me.LabelMoni.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ButtonEn
        '
        Me.ButtonEn.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.ButtonEn.Location = New System.Drawing.Point(109, 4)
        Me.ButtonEn.Name = "ButtonEn"
        Me.ButtonEn.Size = New System.Drawing.Size(95, 30)
        Me.ButtonEn.TabIndex = 4
        Me.ButtonEn.Text = "ﾓﾆﾀ終了"
        '
        'GroupBox1
        '
        Me.GroupBox1.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.GroupBox1.Controls.Add(Me.RadioButtonNG)
        Me.GroupBox1.Controls.Add(Me.RadioButtonOK)
        Me.GroupBox1.ForeColor = System.Drawing.Color.Black
        Me.GroupBox1.Location = New System.Drawing.Point(376, 3)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(162, 32)
        Me.GroupBox1.TabIndex = 31
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "強制出力"
        '
        'RadioButtonNG
        '
        Me.RadioButtonNG.AutoSize = True
        Me.RadioButtonNG.Checked = True
        Me.RadioButtonNG.Location = New System.Drawing.Point(13, 13)
        Me.RadioButtonNG.Name = "RadioButtonNG"
        Me.RadioButtonNG.Size = New System.Drawing.Size(59, 16)
        Me.RadioButtonNG.TabIndex = 3
        Me.RadioButtonNG.TabStop = True
        Me.RadioButtonNG.Tag = "1"
        Me.RadioButtonNG.Text = "不許可"
        Me.RadioButtonNG.UseVisualStyleBackColor = True
        '
        'RadioButtonOK
        '
        Me.RadioButtonOK.AutoSize = True
        Me.RadioButtonOK.Location = New System.Drawing.Point(90, 12)
        Me.RadioButtonOK.Name = "RadioButtonOK"
        Me.RadioButtonOK.Size = New System.Drawing.Size(47, 16)
        Me.RadioButtonOK.TabIndex = 2
        Me.RadioButtonOK.Tag = "0"
        Me.RadioButtonOK.Text = "許可"
        Me.RadioButtonOK.UseVisualStyleBackColor = True
        '
        'Cancel_Button
        '
        Me.Cancel_Button.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.Cancel_Button.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cancel_Button.Location = New System.Drawing.Point(675, 7)
        Me.Cancel_Button.Name = "Cancel_Button"
        Me.Cancel_Button.Size = New System.Drawing.Size(95, 30)
        Me.Cancel_Button.TabIndex = 28
        Me.Cancel_Button.Text = "nCancel"
        '
        'TabControlIO
        '
        Me.TabControlIO.Controls.Add(Me.TabPage1)
        Me.TabControlIO.Controls.Add(Me.TabPage2)
        Me.TabControlIO.Controls.Add(Me.TabPage5)
        Me.TabControlIO.Controls.Add(Me.TabPage3)
        Me.TabControlIO.Controls.Add(Me.TabPage4)
        Me.TabControlIO.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControlIO.Location = New System.Drawing.Point(3, 3)
        Me.TabControlIO.Name = "TabControlIO"
        Me.TabControlIO.SelectedIndex = 0
        Me.TabControlIO.Size = New System.Drawing.Size(769, 540)
        Me.TabControlIO.TabIndex = 0
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.TableLayoutPanel9)
        Me.TabPage1.Location = New System.Drawing.Point(4, 22)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(761, 514)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "コントロールI/O"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'TableLayoutPanel9
        '
        Me.TableLayoutPanel9.ColumnCount = 2
        Me.TableLayoutPanel9.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel9.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel9.Controls.Add(Me.FpSpreadCtlOUT, 1, 0)
        Me.TableLayoutPanel9.Controls.Add(Me.FpSpreadCtlIN, 0, 0)
        Me.TableLayoutPanel9.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel9.Location = New System.Drawing.Point(3, 3)
        Me.TableLayoutPanel9.Name = "TableLayoutPanel9"
        Me.TableLayoutPanel9.RowCount = 1
        Me.TableLayoutPanel9.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel9.Size = New System.Drawing.Size(755, 508)
        Me.TableLayoutPanel9.TabIndex = 0
        '
        'FpSpreadCtlOUT
        '
        Me.FpSpreadCtlOUT.AccessibleDescription = "FpSpreadCtl, Sheet1, Row 0, Column 0, "
        Me.FpSpreadCtlOUT.AllowUserZoom = False
        Me.FpSpreadCtlOUT.AutoClipboard = False
        Me.FpSpreadCtlOUT.BorderCollapse = FarPoint.Win.Spread.BorderCollapse.Collapse
        Me.FpSpreadCtlOUT.ColumnSplitBoxPolicy = FarPoint.Win.Spread.SplitBoxPolicy.Never
        Me.FpSpreadCtlOUT.Dock = System.Windows.Forms.DockStyle.Fill
        Me.FpSpreadCtlOUT.EditModeReplace = True
        Me.FpSpreadCtlOUT.FocusRenderer = DefaultFocusIndicatorRenderer1
        Me.FpSpreadCtlOUT.HorizontalScrollBar.Buttons = New FarPoint.Win.Spread.FpScrollBarButtonCollection("BackwardLineButton,ThumbTrack,ForwardLineButton")
        Me.FpSpreadCtlOUT.HorizontalScrollBar.Name = ""
        Me.FpSpreadCtlOUT.HorizontalScrollBar.Renderer = DefaultScrollBarRenderer10
        Me.FpSpreadCtlOUT.HorizontalScrollBar.TabIndex = 4
        Me.FpSpreadCtlOUT.HorizontalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.Always
        Me.FpSpreadCtlOUT.Location = New System.Drawing.Point(380, 3)
        Me.FpSpreadCtlOUT.Name = "FpSpreadCtlOUT"
        Me.FpSpreadCtlOUT.RowSplitBoxPolicy = FarPoint.Win.Spread.SplitBoxPolicy.Never
        Me.FpSpreadCtlOUT.ScrollBarTrackPolicy = FarPoint.Win.Spread.ScrollBarTrackPolicy.Both
        Me.FpSpreadCtlOUT.SelectionBlockOptions = FarPoint.Win.Spread.SelectionBlockOptions.Cells
        Me.FpSpreadCtlOUT.Sheets.AddRange(New FarPoint.Win.Spread.SheetView() {Me.FpSpread_CtlOUT})
        Me.FpSpreadCtlOUT.Size = New System.Drawing.Size(372, 502)
        Me.FpSpreadCtlOUT.Skin = FarPoint.Win.Spread.DefaultSpreadSkins.Classic
        Me.FpSpreadCtlOUT.TabIndex = 3
        Me.FpSpreadCtlOUT.VerticalScrollBar.Buttons = New FarPoint.Win.Spread.FpScrollBarButtonCollection("BackwardLineButton,ThumbTrack,ForwardLineButton")
        Me.FpSpreadCtlOUT.VerticalScrollBar.Name = ""
        Me.FpSpreadCtlOUT.VerticalScrollBar.Renderer = DefaultScrollBarRenderer11
        Me.FpSpreadCtlOUT.VerticalScrollBar.TabIndex = 5
        Me.FpSpreadCtlOUT.VisualStyles = FarPoint.Win.VisualStyles.Off
        Me.FpSpreadCtlOUT.SetViewportLeftColumn(0, 0, 1)
        Me.FpSpreadCtlOUT.SetActiveViewport(0, 0, -1)
        '
        'FpSpread_CtlOUT
        '
        Me.FpSpread_CtlOUT.Reset()
        Me.FpSpread_CtlOUT.SheetName = "Sheet1"
        '  Formulas and custom names must be loaded with R1C1 reference style
        Me.FpSpread_CtlOUT.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.R1C1
        Me.FpSpread_CtlOUT.ColumnCount = 2
        Me.FpSpread_CtlOUT.RowCount = 67
        Me.FpSpread_CtlOUT.RowHeader.ColumnCount = 2
        Me.FpSpread_CtlOUT.AutoCalculation = False
        Me.FpSpread_CtlOUT.ColumnFooter.Columns.Default.Resizable = False
        Me.FpSpread_CtlOUT.ColumnFooter.Columns.Default.VisualStyles = FarPoint.Win.VisualStyles.Auto
        Me.FpSpread_CtlOUT.ColumnFooter.DefaultStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.FpSpread_CtlOUT.ColumnFooter.DefaultStyle.Parent = "HeaderDefault"
        Me.FpSpread_CtlOUT.ColumnFooter.Rows.Default.VisualStyles = FarPoint.Win.VisualStyles.Auto
        Me.FpSpread_CtlOUT.ColumnFooterSheetCornerStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.FpSpread_CtlOUT.ColumnFooterSheetCornerStyle.Parent = "RowHeaderDefault"
        Me.FpSpread_CtlOUT.ColumnHeader.Cells.Get(0, 0).BackColor = System.Drawing.Color.Cyan
        Me.FpSpread_CtlOUT.ColumnHeader.Cells.Get(0, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.FpSpread_CtlOUT.ColumnHeader.Cells.Get(0, 0).Value = "割付信号名"
        Me.FpSpread_CtlOUT.ColumnHeader.Cells.Get(0, 0).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.FpSpread_CtlOUT.ColumnHeader.Cells.Get(0, 1).BackColor = System.Drawing.Color.Cyan
        Me.FpSpread_CtlOUT.ColumnHeader.Cells.Get(0, 1).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.FpSpread_CtlOUT.ColumnHeader.Cells.Get(0, 1).Value = "コメント"
        Me.FpSpread_CtlOUT.ColumnHeader.Cells.Get(0, 1).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.FpSpread_CtlOUT.ColumnHeader.Columns.Default.Resizable = False
        Me.FpSpread_CtlOUT.ColumnHeader.Columns.Default.VisualStyles = FarPoint.Win.VisualStyles.Auto
        Me.FpSpread_CtlOUT.ColumnHeader.DefaultStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.FpSpread_CtlOUT.ColumnHeader.DefaultStyle.Parent = "HeaderDefault"
        Me.FpSpread_CtlOUT.ColumnHeader.Rows.Default.VisualStyles = FarPoint.Win.VisualStyles.Auto
        Me.FpSpread_CtlOUT.ColumnHeader.Visible = False
        Me.FpSpread_CtlOUT.Columns.Default.Resizable = False
        TextCellType24.Static = True
        Me.FpSpread_CtlOUT.Columns.Get(0).CellType = TextCellType24
        Me.FpSpread_CtlOUT.Columns.Get(0).Label = "割付信号名"
        Me.FpSpread_CtlOUT.Columns.Get(0).Locked = False
        Me.FpSpread_CtlOUT.Columns.Get(0).Width = 170.0!
        Me.FpSpread_CtlOUT.Columns.Get(1).CanFocus = False
        Me.FpSpread_CtlOUT.Columns.Get(1).CellType = CheckBoxCellType1
        Me.FpSpread_CtlOUT.Columns.Get(1).Label = "コメント"
        Me.FpSpread_CtlOUT.Columns.Get(1).Width = 170.0!
        Me.FpSpread_CtlOUT.DefaultStyle.Border = LineBorder1
        Me.FpSpread_CtlOUT.DefaultStyle.HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
        Me.FpSpread_CtlOUT.DefaultStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.FpSpread_CtlOUT.DefaultStyle.Parent = "DataAreaDefault"
        Me.FpSpread_CtlOUT.DefaultStyle.VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.FpSpread_CtlOUT.FilterBar.DefaultStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.FpSpread_CtlOUT.FilterBar.DefaultStyle.Parent = "FilterBarDefault"
        Me.FpSpread_CtlOUT.FilterBarHeaderStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.FpSpread_CtlOUT.FilterBarHeaderStyle.Parent = "RowHeaderDefault"
        Me.FpSpread_CtlOUT.FrozenColumnCount = 1
        Me.FpSpread_CtlOUT.LockBackColor = System.Drawing.Color.Silver
        Me.FpSpread_CtlOUT.RowHeader.AutoText = FarPoint.Win.Spread.HeaderAutoText.Blank
        Me.FpSpread_CtlOUT.RowHeader.Cells.Get(0, 0).BackColor = System.Drawing.Color.Cyan
        TextCellType17.TextOrientation = FarPoint.Win.TextOrientation.TextVerticalFlipped
        Me.FpSpread_CtlOUT.RowHeader.Cells.Get(0, 0).CellType = TextCellType17
        Me.FpSpread_CtlOUT.RowHeader.Cells.Get(0, 0).RowSpan = 16
        Me.FpSpread_CtlOUT.RowHeader.Cells.Get(0, 1).Value = "1"
        Me.FpSpread_CtlOUT.RowHeader.Cells.Get(1, 1).Value = "2"
        Me.FpSpread_CtlOUT.RowHeader.Cells.Get(2, 1).Value = "3"
        Me.FpSpread_CtlOUT.RowHeader.Cells.Get(3, 1).Value = "4"
        Me.FpSpread_CtlOUT.RowHeader.Cells.Get(4, 1).Value = "5"
        Me.FpSpread_CtlOUT.RowHeader.Cells.Get(5, 1).Value = "6"
        Me.FpSpread_CtlOUT.RowHeader.Cells.Get(6, 1).Value = "7"
        Me.FpSpread_CtlOUT.RowHeader.Cells.Get(7, 1).Value = "8"
        Me.FpSpread_CtlOUT.RowHeader.Cells.Get(8, 1).Value = "9"
        Me.FpSpread_CtlOUT.RowHeader.Cells.Get(9, 1).Value = "10"
        Me.FpSpread_CtlOUT.RowHeader.Cells.Get(10, 1).Value = "11"
        Me.FpSpread_CtlOUT.RowHeader.Cells.Get(11, 1).Value = "12"
        Me.FpSpread_CtlOUT.RowHeader.Cells.Get(12, 1).Value = "13"
        Me.FpSpread_CtlOUT.RowHeader.Cells.Get(13, 1).Value = "14"
        Me.FpSpread_CtlOUT.RowHeader.Cells.Get(14, 1).Value = "15"
        Me.FpSpread_CtlOUT.RowHeader.Cells.Get(15, 1).Value = "16"
        Me.FpSpread_CtlOUT.RowHeader.Cells.Get(16, 0).BackColor = System.Drawing.Color.Cyan
        TextCellType18.TextOrientation = FarPoint.Win.TextOrientation.TextVerticalFlipped
        Me.FpSpread_CtlOUT.RowHeader.Cells.Get(16, 0).CellType = TextCellType18
        Me.FpSpread_CtlOUT.RowHeader.Cells.Get(16, 0).RowSpan = 2
        Me.FpSpread_CtlOUT.RowHeader.Cells.Get(16, 1).Value = "1"
        Me.FpSpread_CtlOUT.RowHeader.Cells.Get(17, 1).Value = "2"
        Me.FpSpread_CtlOUT.RowHeader.Cells.Get(18, 0).BackColor = System.Drawing.Color.Cyan
        TextCellType19.TextOrientation = FarPoint.Win.TextOrientation.TextVerticalFlipped
        Me.FpSpread_CtlOUT.RowHeader.Cells.Get(18, 0).CellType = TextCellType19
        Me.FpSpread_CtlOUT.RowHeader.Cells.Get(18, 0).RowSpan = 16
        Me.FpSpread_CtlOUT.RowHeader.Cells.Get(18, 1).Value = "1"
        Me.FpSpread_CtlOUT.RowHeader.Cells.Get(19, 1).Value = "2"
        Me.FpSpread_CtlOUT.RowHeader.Cells.Get(20, 1).Value = "3"
        Me.FpSpread_CtlOUT.RowHeader.Cells.Get(21, 1).Value = "4"
        Me.FpSpread_CtlOUT.RowHeader.Cells.Get(22, 1).Value = "5"
        Me.FpSpread_CtlOUT.RowHeader.Cells.Get(23, 1).Value = "6"
        Me.FpSpread_CtlOUT.RowHeader.Cells.Get(24, 1).Value = "7"
        Me.FpSpread_CtlOUT.RowHeader.Cells.Get(25, 1).Value = "8"
        Me.FpSpread_CtlOUT.RowHeader.Cells.Get(26, 1).Value = "9"
        Me.FpSpread_CtlOUT.RowHeader.Cells.Get(27, 1).Value = "10"
        Me.FpSpread_CtlOUT.RowHeader.Cells.Get(28, 1).Value = "11"
        Me.FpSpread_CtlOUT.RowHeader.Cells.Get(29, 1).Value = "12"
        Me.FpSpread_CtlOUT.RowHeader.Cells.Get(30, 1).Value = "13"
        Me.FpSpread_CtlOUT.RowHeader.Cells.Get(31, 1).Value = "14"
        Me.FpSpread_CtlOUT.RowHeader.Cells.Get(32, 1).Value = "15"
        Me.FpSpread_CtlOUT.RowHeader.Cells.Get(33, 1).Value = "16"
        Me.FpSpread_CtlOUT.RowHeader.Cells.Get(34, 0).BackColor = System.Drawing.Color.Cyan
        TextCellType20.TextOrientation = FarPoint.Win.TextOrientation.TextVerticalFlipped
        Me.FpSpread_CtlOUT.RowHeader.Cells.Get(34, 0).CellType = TextCellType20
        Me.FpSpread_CtlOUT.RowHeader.Cells.Get(34, 0).RowSpan = 6
        Me.FpSpread_CtlOUT.RowHeader.Cells.Get(34, 1).Value = "1"
        Me.FpSpread_CtlOUT.RowHeader.Cells.Get(35, 1).Value = "2"
        Me.FpSpread_CtlOUT.RowHeader.Cells.Get(36, 1).Value = "3"
        Me.FpSpread_CtlOUT.RowHeader.Cells.Get(37, 1).Value = "4"
        Me.FpSpread_CtlOUT.RowHeader.Cells.Get(38, 1).Value = "5"
        Me.FpSpread_CtlOUT.RowHeader.Cells.Get(39, 1).Value = "6"
        Me.FpSpread_CtlOUT.RowHeader.Cells.Get(40, 0).BackColor = System.Drawing.Color.Cyan
        TextCellType21.TextOrientation = FarPoint.Win.TextOrientation.TextVerticalFlipped
        Me.FpSpread_CtlOUT.RowHeader.Cells.Get(40, 0).CellType = TextCellType21
        Me.FpSpread_CtlOUT.RowHeader.Cells.Get(40, 0).RowSpan = 24
        Me.FpSpread_CtlOUT.RowHeader.Cells.Get(40, 1).Value = "1"
        Me.FpSpread_CtlOUT.RowHeader.Cells.Get(41, 1).Value = "2"
        Me.FpSpread_CtlOUT.RowHeader.Cells.Get(42, 1).Value = "3"
        Me.FpSpread_CtlOUT.RowHeader.Cells.Get(43, 1).Value = "4"
        Me.FpSpread_CtlOUT.RowHeader.Cells.Get(44, 1).Value = "5"
        Me.FpSpread_CtlOUT.RowHeader.Cells.Get(45, 1).Value = "6"
        Me.FpSpread_CtlOUT.RowHeader.Cells.Get(46, 1).Value = "7"
        Me.FpSpread_CtlOUT.RowHeader.Cells.Get(47, 1).Value = "8"
        Me.FpSpread_CtlOUT.RowHeader.Cells.Get(48, 1).Value = "9"
        Me.FpSpread_CtlOUT.RowHeader.Cells.Get(49, 1).Value = "10"
        Me.FpSpread_CtlOUT.RowHeader.Cells.Get(50, 1).Value = "11"
        Me.FpSpread_CtlOUT.RowHeader.Cells.Get(51, 1).Value = "12"
        Me.FpSpread_CtlOUT.RowHeader.Cells.Get(52, 1).Value = "13"
        Me.FpSpread_CtlOUT.RowHeader.Cells.Get(53, 1).Value = "14"
        Me.FpSpread_CtlOUT.RowHeader.Cells.Get(54, 1).Value = "15"
        Me.FpSpread_CtlOUT.RowHeader.Cells.Get(55, 1).Value = "16"
        Me.FpSpread_CtlOUT.RowHeader.Cells.Get(56, 1).Value = "17"
        Me.FpSpread_CtlOUT.RowHeader.Cells.Get(57, 1).Value = "18"
        Me.FpSpread_CtlOUT.RowHeader.Cells.Get(58, 1).Value = "19"
        Me.FpSpread_CtlOUT.RowHeader.Cells.Get(59, 1).Value = "20"
        Me.FpSpread_CtlOUT.RowHeader.Cells.Get(60, 1).Value = "21"
        Me.FpSpread_CtlOUT.RowHeader.Cells.Get(61, 1).Value = "22"
        Me.FpSpread_CtlOUT.RowHeader.Cells.Get(62, 1).Value = "23"
        Me.FpSpread_CtlOUT.RowHeader.Cells.Get(63, 1).Value = "24"
        Me.FpSpread_CtlOUT.RowHeader.Cells.Get(64, 0).BackColor = System.Drawing.Color.Cyan
        TextCellType22.TextOrientation = FarPoint.Win.TextOrientation.TextVerticalFlipped
        Me.FpSpread_CtlOUT.RowHeader.Cells.Get(64, 0).CellType = TextCellType22
        Me.FpSpread_CtlOUT.RowHeader.Cells.Get(64, 0).RowSpan = 3
        Me.FpSpread_CtlOUT.RowHeader.Cells.Get(64, 1).Value = "1"
        Me.FpSpread_CtlOUT.RowHeader.Cells.Get(65, 1).Value = "2"
        Me.FpSpread_CtlOUT.RowHeader.Cells.Get(66, 1).Value = "3"
        Me.FpSpread_CtlOUT.RowHeader.Columns.Default.CanFocus = False
        Me.FpSpread_CtlOUT.RowHeader.Columns.Default.Resizable = False
        Me.FpSpread_CtlOUT.RowHeader.Columns.Default.VisualStyles = FarPoint.Win.VisualStyles.Auto
        Me.FpSpread_CtlOUT.RowHeader.Columns.Get(0).Width = 32.0!
        Me.FpSpread_CtlOUT.RowHeader.Columns.Get(1).Width = 20.0!
        Me.FpSpread_CtlOUT.RowHeader.DefaultStyle.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.FpSpread_CtlOUT.RowHeader.DefaultStyle.Border = LineBorder2
        Me.FpSpread_CtlOUT.RowHeader.DefaultStyle.CanFocus = False
        Me.FpSpread_CtlOUT.RowHeader.DefaultStyle.Locked = False
        Me.FpSpread_CtlOUT.RowHeader.DefaultStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.FpSpread_CtlOUT.RowHeader.DefaultStyle.Parent = "RowHeaderDefault"
        Me.FpSpread_CtlOUT.RowHeader.Rows.Default.CanFocus = False
        Me.FpSpread_CtlOUT.RowHeader.Rows.Default.Resizable = False
        Me.FpSpread_CtlOUT.RowHeader.Rows.Default.VisualStyles = FarPoint.Win.VisualStyles.Auto
        Me.FpSpread_CtlOUT.Rows.Default.Height = 18.0!
        Me.FpSpread_CtlOUT.Rows.Default.Resizable = False
        Me.FpSpread_CtlOUT.SheetCornerStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.FpSpread_CtlOUT.SheetCornerStyle.Parent = "RowHeaderDefault"
        Me.FpSpread_CtlOUT.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.A1
        '
        'FpSpreadCtlIN
        '
        Me.FpSpreadCtlIN.AccessibleDescription = "FpSpreadCtl, Sheet1, Row 0, Column 0, "
        Me.FpSpreadCtlIN.AllowUserZoom = False
        Me.FpSpreadCtlIN.AutoClipboard = False
        Me.FpSpreadCtlIN.BorderCollapse = FarPoint.Win.Spread.BorderCollapse.Collapse
        Me.FpSpreadCtlIN.ColumnSplitBoxPolicy = FarPoint.Win.Spread.SplitBoxPolicy.Never
        Me.FpSpreadCtlIN.Dock = System.Windows.Forms.DockStyle.Fill
        Me.FpSpreadCtlIN.EditModeReplace = True
        Me.FpSpreadCtlIN.FocusRenderer = DefaultFocusIndicatorRenderer1
        Me.FpSpreadCtlIN.HorizontalScrollBar.Buttons = New FarPoint.Win.Spread.FpScrollBarButtonCollection("BackwardLineButton,ThumbTrack,ForwardLineButton")
        Me.FpSpreadCtlIN.HorizontalScrollBar.Name = ""
        Me.FpSpreadCtlIN.HorizontalScrollBar.Renderer = DefaultScrollBarRenderer1
        Me.FpSpreadCtlIN.HorizontalScrollBar.TabIndex = 2
        Me.FpSpreadCtlIN.HorizontalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.Always
        Me.FpSpreadCtlIN.Location = New System.Drawing.Point(3, 3)
        Me.FpSpreadCtlIN.Name = "FpSpreadCtlIN"
        Me.FpSpreadCtlIN.RowSplitBoxPolicy = FarPoint.Win.Spread.SplitBoxPolicy.Never
        Me.FpSpreadCtlIN.ScrollBarTrackPolicy = FarPoint.Win.Spread.ScrollBarTrackPolicy.Both
        Me.FpSpreadCtlIN.SelectionBlockOptions = FarPoint.Win.Spread.SelectionBlockOptions.Cells
        Me.FpSpreadCtlIN.Sheets.AddRange(New FarPoint.Win.Spread.SheetView() {Me.FpSpread_CtlIN})
        Me.FpSpreadCtlIN.Size = New System.Drawing.Size(371, 502)
        Me.FpSpreadCtlIN.Skin = FarPoint.Win.Spread.DefaultSpreadSkins.Classic
        Me.FpSpreadCtlIN.TabIndex = 2
        Me.FpSpreadCtlIN.VerticalScrollBar.Buttons = New FarPoint.Win.Spread.FpScrollBarButtonCollection("BackwardLineButton,ThumbTrack,ForwardLineButton")
        Me.FpSpreadCtlIN.VerticalScrollBar.Name = ""
        Me.FpSpreadCtlIN.VerticalScrollBar.Renderer = DefaultScrollBarRenderer2
        Me.FpSpreadCtlIN.VerticalScrollBar.TabIndex = 3
        Me.FpSpreadCtlIN.VisualStyles = FarPoint.Win.VisualStyles.Off
        Me.FpSpreadCtlIN.SetViewportLeftColumn(0, 0, 1)
        Me.FpSpreadCtlIN.SetActiveViewport(0, 0, -1)
        '
        'FpSpread_CtlIN
        '
        Me.FpSpread_CtlIN.Reset()
        Me.FpSpread_CtlIN.SheetName = "Sheet1"
        '  Formulas and custom names must be loaded with R1C1 reference style
        Me.FpSpread_CtlIN.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.R1C1
        Me.FpSpread_CtlIN.ColumnCount = 2
        Me.FpSpread_CtlIN.RowCount = 69
        Me.FpSpread_CtlIN.RowHeader.ColumnCount = 2
        Me.FpSpread_CtlIN.AutoCalculation = False
        Me.FpSpread_CtlIN.ColumnFooter.Columns.Default.Resizable = False
        Me.FpSpread_CtlIN.ColumnFooter.Columns.Default.VisualStyles = FarPoint.Win.VisualStyles.Auto
        Me.FpSpread_CtlIN.ColumnFooter.DefaultStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.FpSpread_CtlIN.ColumnFooter.DefaultStyle.Parent = "HeaderDefault"
        Me.FpSpread_CtlIN.ColumnFooter.Rows.Default.VisualStyles = FarPoint.Win.VisualStyles.Auto
        Me.FpSpread_CtlIN.ColumnFooterSheetCornerStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.FpSpread_CtlIN.ColumnFooterSheetCornerStyle.Parent = "RowHeaderDefault"
        Me.FpSpread_CtlIN.ColumnHeader.Cells.Get(0, 0).BackColor = System.Drawing.Color.Cyan
        Me.FpSpread_CtlIN.ColumnHeader.Cells.Get(0, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.FpSpread_CtlIN.ColumnHeader.Cells.Get(0, 0).Value = "割付信号名"
        Me.FpSpread_CtlIN.ColumnHeader.Cells.Get(0, 0).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.FpSpread_CtlIN.ColumnHeader.Cells.Get(0, 1).BackColor = System.Drawing.Color.Cyan
        Me.FpSpread_CtlIN.ColumnHeader.Cells.Get(0, 1).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.FpSpread_CtlIN.ColumnHeader.Cells.Get(0, 1).Value = "コメント"
        Me.FpSpread_CtlIN.ColumnHeader.Cells.Get(0, 1).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.FpSpread_CtlIN.ColumnHeader.Columns.Default.Resizable = False
        Me.FpSpread_CtlIN.ColumnHeader.Columns.Default.VisualStyles = FarPoint.Win.VisualStyles.Auto
        Me.FpSpread_CtlIN.ColumnHeader.DefaultStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.FpSpread_CtlIN.ColumnHeader.DefaultStyle.Parent = "HeaderDefault"
        Me.FpSpread_CtlIN.ColumnHeader.Rows.Default.VisualStyles = FarPoint.Win.VisualStyles.Auto
        Me.FpSpread_CtlIN.ColumnHeader.Visible = False
        Me.FpSpread_CtlIN.Columns.Default.Resizable = False
        TextCellType25.Static = True
        Me.FpSpread_CtlIN.Columns.Get(0).CellType = TextCellType25
        Me.FpSpread_CtlIN.Columns.Get(0).Label = "割付信号名"
        Me.FpSpread_CtlIN.Columns.Get(0).Locked = False
        Me.FpSpread_CtlIN.Columns.Get(0).Width = 170.0!
        Me.FpSpread_CtlIN.Columns.Get(1).CanFocus = False
        Me.FpSpread_CtlIN.Columns.Get(1).CellType = TextCellType47
        Me.FpSpread_CtlIN.Columns.Get(1).Label = "コメント"
        Me.FpSpread_CtlIN.Columns.Get(1).Width = 170.0!
        Me.FpSpread_CtlIN.DefaultStyle.Border = LineBorder3
        Me.FpSpread_CtlIN.DefaultStyle.HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
        Me.FpSpread_CtlIN.DefaultStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.FpSpread_CtlIN.DefaultStyle.Parent = "DataAreaDefault"
        Me.FpSpread_CtlIN.DefaultStyle.VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.FpSpread_CtlIN.FilterBar.DefaultStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.FpSpread_CtlIN.FilterBar.DefaultStyle.Parent = "FilterBarDefault"
        Me.FpSpread_CtlIN.FilterBarHeaderStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.FpSpread_CtlIN.FilterBarHeaderStyle.Parent = "RowHeaderDefault"
        Me.FpSpread_CtlIN.FrozenColumnCount = 1
        Me.FpSpread_CtlIN.LockBackColor = System.Drawing.Color.Silver
        Me.FpSpread_CtlIN.RowHeader.AutoText = FarPoint.Win.Spread.HeaderAutoText.Blank
        Me.FpSpread_CtlIN.RowHeader.Cells.Get(0, 0).BackColor = System.Drawing.Color.Cyan
        TextCellType23.TextOrientation = FarPoint.Win.TextOrientation.TextVerticalFlipped
        Me.FpSpread_CtlIN.RowHeader.Cells.Get(0, 0).CellType = TextCellType23
        Me.FpSpread_CtlIN.RowHeader.Cells.Get(0, 0).RowSpan = 16
        Me.FpSpread_CtlIN.RowHeader.Cells.Get(0, 1).Value = "1"
        Me.FpSpread_CtlIN.RowHeader.Cells.Get(1, 1).Value = "2"
        Me.FpSpread_CtlIN.RowHeader.Cells.Get(2, 1).Value = "3"
        Me.FpSpread_CtlIN.RowHeader.Cells.Get(3, 1).Value = "4"
        Me.FpSpread_CtlIN.RowHeader.Cells.Get(4, 1).Value = "5"
        Me.FpSpread_CtlIN.RowHeader.Cells.Get(5, 1).Value = "6"
        Me.FpSpread_CtlIN.RowHeader.Cells.Get(6, 1).Value = "7"
        Me.FpSpread_CtlIN.RowHeader.Cells.Get(7, 1).Value = "8"
        Me.FpSpread_CtlIN.RowHeader.Cells.Get(8, 1).Value = "9"
        Me.FpSpread_CtlIN.RowHeader.Cells.Get(9, 1).Value = "10"
        Me.FpSpread_CtlIN.RowHeader.Cells.Get(10, 1).Value = "11"
        Me.FpSpread_CtlIN.RowHeader.Cells.Get(11, 1).Value = "12"
        Me.FpSpread_CtlIN.RowHeader.Cells.Get(12, 1).Value = "13"
        Me.FpSpread_CtlIN.RowHeader.Cells.Get(13, 1).Value = "14"
        Me.FpSpread_CtlIN.RowHeader.Cells.Get(14, 1).Value = "15"
        Me.FpSpread_CtlIN.RowHeader.Cells.Get(15, 1).Value = "16"
        Me.FpSpread_CtlIN.RowHeader.Cells.Get(16, 0).BackColor = System.Drawing.Color.Cyan
        TextCellType26.TextOrientation = FarPoint.Win.TextOrientation.TextVerticalFlipped
        Me.FpSpread_CtlIN.RowHeader.Cells.Get(16, 0).CellType = TextCellType26
        Me.FpSpread_CtlIN.RowHeader.Cells.Get(16, 0).RowSpan = 4
        Me.FpSpread_CtlIN.RowHeader.Cells.Get(16, 1).Value = "1"
        Me.FpSpread_CtlIN.RowHeader.Cells.Get(17, 1).Value = "2"
        Me.FpSpread_CtlIN.RowHeader.Cells.Get(18, 0).BackColor = System.Drawing.Color.Cyan
        Me.FpSpread_CtlIN.RowHeader.Cells.Get(18, 1).Value = "3"
        Me.FpSpread_CtlIN.RowHeader.Cells.Get(19, 1).Value = "4"
        Me.FpSpread_CtlIN.RowHeader.Cells.Get(20, 0).BackColor = System.Drawing.Color.Cyan
        TextCellType27.TextOrientation = FarPoint.Win.TextOrientation.TextVerticalFlipped
        Me.FpSpread_CtlIN.RowHeader.Cells.Get(20, 0).CellType = TextCellType27
        Me.FpSpread_CtlIN.RowHeader.Cells.Get(20, 0).RowSpan = 16
        Me.FpSpread_CtlIN.RowHeader.Cells.Get(20, 1).Value = "1"
        Me.FpSpread_CtlIN.RowHeader.Cells.Get(21, 1).Value = "2"
        Me.FpSpread_CtlIN.RowHeader.Cells.Get(22, 1).Value = "3"
        Me.FpSpread_CtlIN.RowHeader.Cells.Get(23, 1).Value = "4"
        Me.FpSpread_CtlIN.RowHeader.Cells.Get(24, 1).Value = "5"
        Me.FpSpread_CtlIN.RowHeader.Cells.Get(25, 1).Value = "6"
        Me.FpSpread_CtlIN.RowHeader.Cells.Get(26, 1).Value = "7"
        Me.FpSpread_CtlIN.RowHeader.Cells.Get(27, 1).Value = "8"
        Me.FpSpread_CtlIN.RowHeader.Cells.Get(28, 1).Value = "9"
        Me.FpSpread_CtlIN.RowHeader.Cells.Get(29, 1).Value = "10"
        Me.FpSpread_CtlIN.RowHeader.Cells.Get(30, 1).Value = "11"
        Me.FpSpread_CtlIN.RowHeader.Cells.Get(31, 1).Value = "12"
        Me.FpSpread_CtlIN.RowHeader.Cells.Get(32, 1).Value = "13"
        Me.FpSpread_CtlIN.RowHeader.Cells.Get(33, 1).Value = "14"
        Me.FpSpread_CtlIN.RowHeader.Cells.Get(34, 1).Value = "15"
        Me.FpSpread_CtlIN.RowHeader.Cells.Get(35, 1).Value = "16"
        Me.FpSpread_CtlIN.RowHeader.Cells.Get(36, 0).BackColor = System.Drawing.Color.Cyan
        TextCellType28.TextOrientation = FarPoint.Win.TextOrientation.TextVerticalFlipped
        Me.FpSpread_CtlIN.RowHeader.Cells.Get(36, 0).CellType = TextCellType28
        Me.FpSpread_CtlIN.RowHeader.Cells.Get(36, 0).RowSpan = 6
        Me.FpSpread_CtlIN.RowHeader.Cells.Get(36, 1).Value = "1"
        Me.FpSpread_CtlIN.RowHeader.Cells.Get(37, 1).Value = "2"
        Me.FpSpread_CtlIN.RowHeader.Cells.Get(38, 1).Value = "3"
        Me.FpSpread_CtlIN.RowHeader.Cells.Get(39, 1).Value = "4"
        Me.FpSpread_CtlIN.RowHeader.Cells.Get(40, 1).Value = "5"
        Me.FpSpread_CtlIN.RowHeader.Cells.Get(41, 1).Value = "6"
        Me.FpSpread_CtlIN.RowHeader.Cells.Get(42, 0).BackColor = System.Drawing.Color.Cyan
        TextCellType29.TextOrientation = FarPoint.Win.TextOrientation.TextVerticalFlipped
        Me.FpSpread_CtlIN.RowHeader.Cells.Get(42, 0).CellType = TextCellType29
        Me.FpSpread_CtlIN.RowHeader.Cells.Get(42, 0).RowSpan = 24
        Me.FpSpread_CtlIN.RowHeader.Cells.Get(42, 1).Value = "1"
        Me.FpSpread_CtlIN.RowHeader.Cells.Get(43, 1).Value = "2"
        Me.FpSpread_CtlIN.RowHeader.Cells.Get(44, 1).Value = "3"
        Me.FpSpread_CtlIN.RowHeader.Cells.Get(45, 1).Value = "4"
        Me.FpSpread_CtlIN.RowHeader.Cells.Get(46, 1).Value = "5"
        Me.FpSpread_CtlIN.RowHeader.Cells.Get(47, 1).Value = "6"
        Me.FpSpread_CtlIN.RowHeader.Cells.Get(48, 1).Value = "7"
        Me.FpSpread_CtlIN.RowHeader.Cells.Get(49, 1).Value = "8"
        Me.FpSpread_CtlIN.RowHeader.Cells.Get(50, 1).Value = "9"
        Me.FpSpread_CtlIN.RowHeader.Cells.Get(51, 1).Value = "10"
        Me.FpSpread_CtlIN.RowHeader.Cells.Get(52, 1).Value = "11"
        Me.FpSpread_CtlIN.RowHeader.Cells.Get(53, 1).Value = "12"
        Me.FpSpread_CtlIN.RowHeader.Cells.Get(54, 1).Value = "13"
        Me.FpSpread_CtlIN.RowHeader.Cells.Get(55, 1).Value = "14"
        Me.FpSpread_CtlIN.RowHeader.Cells.Get(56, 1).Value = "15"
        Me.FpSpread_CtlIN.RowHeader.Cells.Get(57, 1).Value = "16"
        Me.FpSpread_CtlIN.RowHeader.Cells.Get(58, 1).Value = "17"
        Me.FpSpread_CtlIN.RowHeader.Cells.Get(59, 1).Value = "18"
        Me.FpSpread_CtlIN.RowHeader.Cells.Get(60, 1).Value = "19"
        Me.FpSpread_CtlIN.RowHeader.Cells.Get(61, 1).Value = "20"
        Me.FpSpread_CtlIN.RowHeader.Cells.Get(62, 1).Value = "21"
        Me.FpSpread_CtlIN.RowHeader.Cells.Get(63, 1).Value = "22"
        Me.FpSpread_CtlIN.RowHeader.Cells.Get(64, 1).Value = "23"
        Me.FpSpread_CtlIN.RowHeader.Cells.Get(65, 1).Value = "24"
        Me.FpSpread_CtlIN.RowHeader.Cells.Get(66, 0).BackColor = System.Drawing.Color.Cyan
        TextCellType45.TextOrientation = FarPoint.Win.TextOrientation.TextVerticalFlipped
        Me.FpSpread_CtlIN.RowHeader.Cells.Get(66, 0).CellType = TextCellType45
        Me.FpSpread_CtlIN.RowHeader.Cells.Get(66, 0).RowSpan = 3
        Me.FpSpread_CtlIN.RowHeader.Cells.Get(66, 1).Value = "1"
        Me.FpSpread_CtlIN.RowHeader.Cells.Get(67, 1).Value = "2"
        Me.FpSpread_CtlIN.RowHeader.Cells.Get(68, 1).Value = "3"
        Me.FpSpread_CtlIN.RowHeader.Columns.Default.CanFocus = False
        Me.FpSpread_CtlIN.RowHeader.Columns.Default.Resizable = False
        Me.FpSpread_CtlIN.RowHeader.Columns.Default.VisualStyles = FarPoint.Win.VisualStyles.Auto
        Me.FpSpread_CtlIN.RowHeader.Columns.Get(0).Width = 32.0!
        Me.FpSpread_CtlIN.RowHeader.Columns.Get(1).Width = 20.0!
        Me.FpSpread_CtlIN.RowHeader.DefaultStyle.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.FpSpread_CtlIN.RowHeader.DefaultStyle.Border = LineBorder4
        Me.FpSpread_CtlIN.RowHeader.DefaultStyle.CanFocus = False
        Me.FpSpread_CtlIN.RowHeader.DefaultStyle.Locked = False
        Me.FpSpread_CtlIN.RowHeader.DefaultStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.FpSpread_CtlIN.RowHeader.DefaultStyle.Parent = "RowHeaderDefault"
        Me.FpSpread_CtlIN.RowHeader.Rows.Default.CanFocus = False
        Me.FpSpread_CtlIN.RowHeader.Rows.Default.Resizable = False
        Me.FpSpread_CtlIN.RowHeader.Rows.Default.VisualStyles = FarPoint.Win.VisualStyles.Auto
        Me.FpSpread_CtlIN.Rows.Default.Height = 18.0!
        Me.FpSpread_CtlIN.Rows.Default.Resizable = False
        Me.FpSpread_CtlIN.SheetCornerStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.FpSpread_CtlIN.SheetCornerStyle.Parent = "RowHeaderDefault"
        Me.FpSpread_CtlIN.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.A1
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.TableLayoutPanel11)
        Me.TabPage2.Location = New System.Drawing.Point(4, 22)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Size = New System.Drawing.Size(761, 514)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "仮想I/O"
        Me.TabPage2.UseVisualStyleBackColor = True
        '
        'TableLayoutPanel11
        '
        Me.TableLayoutPanel11.ColumnCount = 2
        Me.TableLayoutPanel11.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel11.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel11.Controls.Add(Me.FpSpreadVirtualOUT, 1, 0)
        Me.TableLayoutPanel11.Controls.Add(Me.FpSpreadVirtualIN, 0, 0)
        Me.TableLayoutPanel11.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel11.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel11.Name = "TableLayoutPanel11"
        Me.TableLayoutPanel11.RowCount = 1
        Me.TableLayoutPanel11.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel11.Size = New System.Drawing.Size(761, 514)
        Me.TableLayoutPanel11.TabIndex = 4
        '
        'FpSpreadVirtualOUT
        '
        Me.FpSpreadVirtualOUT.AccessibleDescription = "FpSpreadSheetINIO, Sheet1, Row 0, Column 0, "
        Me.FpSpreadVirtualOUT.AllowUserZoom = False
        Me.FpSpreadVirtualOUT.AutoClipboard = False
        Me.FpSpreadVirtualOUT.BorderCollapse = FarPoint.Win.Spread.BorderCollapse.Collapse
        Me.FpSpreadVirtualOUT.Dock = System.Windows.Forms.DockStyle.Fill
        Me.FpSpreadVirtualOUT.EditModeReplace = True
        Me.FpSpreadVirtualOUT.FocusRenderer = DefaultFocusIndicatorRenderer1
        Me.FpSpreadVirtualOUT.HorizontalScrollBar.Buttons = New FarPoint.Win.Spread.FpScrollBarButtonCollection("BackwardLineButton,ThumbTrack,ForwardLineButton")
        Me.FpSpreadVirtualOUT.HorizontalScrollBar.Name = ""
        Me.FpSpreadVirtualOUT.HorizontalScrollBar.Renderer = DefaultScrollBarRenderer12
        Me.FpSpreadVirtualOUT.HorizontalScrollBar.TabIndex = 4
        Me.FpSpreadVirtualOUT.HorizontalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.Always
        Me.FpSpreadVirtualOUT.Location = New System.Drawing.Point(383, 3)
        Me.FpSpreadVirtualOUT.Name = "FpSpreadVirtualOUT"
        Me.FpSpreadVirtualOUT.ScrollBarTrackPolicy = FarPoint.Win.Spread.ScrollBarTrackPolicy.Both
        Me.FpSpreadVirtualOUT.SelectionBlockOptions = FarPoint.Win.Spread.SelectionBlockOptions.Cells
        Me.FpSpreadVirtualOUT.Sheets.AddRange(New FarPoint.Win.Spread.SheetView() {Me.FpSpread_VirtualOUT})
        Me.FpSpreadVirtualOUT.Size = New System.Drawing.Size(375, 508)
        Me.FpSpreadVirtualOUT.Skin = FarPoint.Win.Spread.DefaultSpreadSkins.Classic
        Me.FpSpreadVirtualOUT.TabIndex = 22
        Me.FpSpreadVirtualOUT.VerticalScrollBar.Buttons = New FarPoint.Win.Spread.FpScrollBarButtonCollection("BackwardLineButton,ThumbTrack,ForwardLineButton")
        Me.FpSpreadVirtualOUT.VerticalScrollBar.Name = ""
        Me.FpSpreadVirtualOUT.VerticalScrollBar.Renderer = DefaultScrollBarRenderer13
        Me.FpSpreadVirtualOUT.VerticalScrollBar.TabIndex = 5
        Me.FpSpreadVirtualOUT.VisualStyles = FarPoint.Win.VisualStyles.Off
        Me.FpSpreadVirtualOUT.SetViewportLeftColumn(0, 0, 1)
        Me.FpSpreadVirtualOUT.SetActiveViewport(0, 0, -1)
        '
        'FpSpread_VirtualOUT
        '
        Me.FpSpread_VirtualOUT.Reset()
        Me.FpSpread_VirtualOUT.SheetName = "Sheet1"
        '  Formulas and custom names must be loaded with R1C1 reference style
        Me.FpSpread_VirtualOUT.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.R1C1
        Me.FpSpread_VirtualOUT.ColumnCount = 2
        Me.FpSpread_VirtualOUT.RowCount = 200
        Me.FpSpread_VirtualOUT.AutoCalculation = False
        Me.FpSpread_VirtualOUT.ColumnFooter.Columns.Default.Resizable = False
        Me.FpSpread_VirtualOUT.ColumnFooter.DefaultStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.FpSpread_VirtualOUT.ColumnFooter.DefaultStyle.Parent = "HeaderDefault"
        Me.FpSpread_VirtualOUT.ColumnFooterSheetCornerStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.FpSpread_VirtualOUT.ColumnFooterSheetCornerStyle.Parent = "RowHeaderDefault"
        Me.FpSpread_VirtualOUT.ColumnHeader.Cells.Get(0, 0).BackColor = System.Drawing.Color.Cyan
        Me.FpSpread_VirtualOUT.ColumnHeader.Cells.Get(0, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.FpSpread_VirtualOUT.ColumnHeader.Cells.Get(0, 0).Value = "信号名"
        Me.FpSpread_VirtualOUT.ColumnHeader.Cells.Get(0, 0).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.FpSpread_VirtualOUT.ColumnHeader.Cells.Get(0, 1).BackColor = System.Drawing.Color.Cyan
        Me.FpSpread_VirtualOUT.ColumnHeader.Cells.Get(0, 1).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.FpSpread_VirtualOUT.ColumnHeader.Cells.Get(0, 1).Value = "コメント"
        Me.FpSpread_VirtualOUT.ColumnHeader.Cells.Get(0, 1).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.FpSpread_VirtualOUT.ColumnHeader.Columns.Default.Resizable = False
        Me.FpSpread_VirtualOUT.ColumnHeader.DefaultStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.FpSpread_VirtualOUT.ColumnHeader.DefaultStyle.Parent = "HeaderDefault"
        Me.FpSpread_VirtualOUT.ColumnHeader.Rows.Get(0).Height = 18.0!
        Me.FpSpread_VirtualOUT.ColumnHeader.Visible = False
        Me.FpSpread_VirtualOUT.Columns.Default.Resizable = False
        TextCellType30.Static = True
        Me.FpSpread_VirtualOUT.Columns.Get(0).CellType = TextCellType30
        Me.FpSpread_VirtualOUT.Columns.Get(0).Font = New System.Drawing.Font("MS UI Gothic", 9.0!)
        Me.FpSpread_VirtualOUT.Columns.Get(0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
        Me.FpSpread_VirtualOUT.Columns.Get(0).Label = "信号名"
        Me.FpSpread_VirtualOUT.Columns.Get(0).Locked = False
        Me.FpSpread_VirtualOUT.Columns.Get(0).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.FpSpread_VirtualOUT.Columns.Get(0).Width = 234.0!
        Me.FpSpread_VirtualOUT.Columns.Get(1).CanFocus = False
        Me.FpSpread_VirtualOUT.Columns.Get(1).CellType = TextCellType31
        Me.FpSpread_VirtualOUT.Columns.Get(1).Font = New System.Drawing.Font("MS UI Gothic", 9.0!)
        Me.FpSpread_VirtualOUT.Columns.Get(1).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
        Me.FpSpread_VirtualOUT.Columns.Get(1).Label = "コメント"
        Me.FpSpread_VirtualOUT.Columns.Get(1).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.FpSpread_VirtualOUT.Columns.Get(1).Width = 234.0!
        Me.FpSpread_VirtualOUT.DefaultStyle.Font = New System.Drawing.Font("MS UI Gothic", 9.0!)
        Me.FpSpread_VirtualOUT.DefaultStyle.HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
        Me.FpSpread_VirtualOUT.DefaultStyle.Locked = False
        Me.FpSpread_VirtualOUT.DefaultStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.FpSpread_VirtualOUT.DefaultStyle.Parent = "DataAreaDefault"
        Me.FpSpread_VirtualOUT.DefaultStyle.VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.FpSpread_VirtualOUT.FilterBar.DefaultStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.FpSpread_VirtualOUT.FilterBar.DefaultStyle.Parent = "FilterBarDefault"
        Me.FpSpread_VirtualOUT.FilterBarHeaderStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.FpSpread_VirtualOUT.FilterBarHeaderStyle.Parent = "RowHeaderDefault"
        Me.FpSpread_VirtualOUT.FrozenColumnCount = 1
        Me.FpSpread_VirtualOUT.HorizontalGridLine = New FarPoint.Win.Spread.GridLine(FarPoint.Win.Spread.GridLineType.Flat, System.Drawing.Color.Black, System.Drawing.SystemColors.ControlLightLight, System.Drawing.SystemColors.ControlDark, 1)
        Me.FpSpread_VirtualOUT.LockBackColor = System.Drawing.Color.Silver
        Me.FpSpread_VirtualOUT.RestrictColumns = True
        Me.FpSpread_VirtualOUT.RestrictRows = True
        Me.FpSpread_VirtualOUT.RowHeader.Columns.Default.Resizable = False
        Me.FpSpread_VirtualOUT.RowHeader.Columns.Get(0).Width = 32.0!
        Me.FpSpread_VirtualOUT.RowHeader.DefaultStyle.BackColor = System.Drawing.Color.Cyan
        Me.FpSpread_VirtualOUT.RowHeader.DefaultStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.FpSpread_VirtualOUT.RowHeader.DefaultStyle.Parent = "RowHeaderDefault"
        Me.FpSpread_VirtualOUT.RowHeader.Rows.Default.Resizable = False
        Me.FpSpread_VirtualOUT.Rows.Default.Height = 18.0!
        Me.FpSpread_VirtualOUT.Rows.Default.Resizable = False
        Me.FpSpread_VirtualOUT.SelectionPolicy = FarPoint.Win.Spread.Model.SelectionPolicy.MultiRange
        Me.FpSpread_VirtualOUT.SelectionUnit = FarPoint.Win.Spread.Model.SelectionUnit.Row
        Me.FpSpread_VirtualOUT.SheetCornerStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.FpSpread_VirtualOUT.SheetCornerStyle.Parent = "RowHeaderDefault"
        Me.FpSpread_VirtualOUT.VerticalGridLine = New FarPoint.Win.Spread.GridLine(FarPoint.Win.Spread.GridLineType.Flat, System.Drawing.Color.Black, System.Drawing.SystemColors.ControlLightLight, System.Drawing.SystemColors.ControlDark, 1)
        Me.FpSpread_VirtualOUT.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.A1
        '
        'FpSpreadVirtualIN
        '
        Me.FpSpreadVirtualIN.AccessibleDescription = "FpSpreadVirtualIN, Sheet1, Row 0, Column 0, "
        Me.FpSpreadVirtualIN.AllowUserZoom = False
        Me.FpSpreadVirtualIN.AutoClipboard = False
        Me.FpSpreadVirtualIN.BorderCollapse = FarPoint.Win.Spread.BorderCollapse.Collapse
        Me.FpSpreadVirtualIN.Dock = System.Windows.Forms.DockStyle.Fill
        Me.FpSpreadVirtualIN.EditModeReplace = True
        Me.FpSpreadVirtualIN.FocusRenderer = DefaultFocusIndicatorRenderer1
        Me.FpSpreadVirtualIN.HorizontalScrollBar.Buttons = New FarPoint.Win.Spread.FpScrollBarButtonCollection("BackwardLineButton,ThumbTrack,ForwardLineButton")
        Me.FpSpreadVirtualIN.HorizontalScrollBar.Name = ""
        Me.FpSpreadVirtualIN.HorizontalScrollBar.Renderer = DefaultScrollBarRenderer14
        Me.FpSpreadVirtualIN.HorizontalScrollBar.TabIndex = 10
        Me.FpSpreadVirtualIN.HorizontalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.Always
        Me.FpSpreadVirtualIN.Location = New System.Drawing.Point(3, 3)
        Me.FpSpreadVirtualIN.Name = "FpSpreadVirtualIN"
        Me.FpSpreadVirtualIN.ScrollBarTrackPolicy = FarPoint.Win.Spread.ScrollBarTrackPolicy.Both
        Me.FpSpreadVirtualIN.SelectionBlockOptions = FarPoint.Win.Spread.SelectionBlockOptions.Cells
        Me.FpSpreadVirtualIN.Sheets.AddRange(New FarPoint.Win.Spread.SheetView() {Me.FpSpread_VirtualIN})
        Me.FpSpreadVirtualIN.Size = New System.Drawing.Size(374, 508)
        Me.FpSpreadVirtualIN.Skin = FarPoint.Win.Spread.DefaultSpreadSkins.Classic
        Me.FpSpreadVirtualIN.TabIndex = 21
        Me.FpSpreadVirtualIN.VerticalScrollBar.Buttons = New FarPoint.Win.Spread.FpScrollBarButtonCollection("BackwardLineButton,ThumbTrack,ForwardLineButton")
        Me.FpSpreadVirtualIN.VerticalScrollBar.Name = ""
        Me.FpSpreadVirtualIN.VerticalScrollBar.Renderer = DefaultScrollBarRenderer15
        Me.FpSpreadVirtualIN.VerticalScrollBar.TabIndex = 11
        Me.FpSpreadVirtualIN.VisualStyles = FarPoint.Win.VisualStyles.Off
        Me.FpSpreadVirtualIN.SetViewportLeftColumn(0, 0, 1)
        Me.FpSpreadVirtualIN.SetActiveViewport(0, 0, -1)
        '
        'FpSpread_VirtualIN
        '
        Me.FpSpread_VirtualIN.Reset()
        Me.FpSpread_VirtualIN.SheetName = "Sheet1"
        '  Formulas and custom names must be loaded with R1C1 reference style
        Me.FpSpread_VirtualIN.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.R1C1
        Me.FpSpread_VirtualIN.ColumnCount = 2
        Me.FpSpread_VirtualIN.RowCount = 200
        Me.FpSpread_VirtualIN.AutoCalculation = False
        Me.FpSpread_VirtualIN.ColumnFooter.Columns.Default.Resizable = False
        Me.FpSpread_VirtualIN.ColumnFooter.DefaultStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.FpSpread_VirtualIN.ColumnFooter.DefaultStyle.Parent = "HeaderDefault"
        Me.FpSpread_VirtualIN.ColumnFooterSheetCornerStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.FpSpread_VirtualIN.ColumnFooterSheetCornerStyle.Parent = "RowHeaderDefault"
        Me.FpSpread_VirtualIN.ColumnHeader.Cells.Get(0, 0).BackColor = System.Drawing.Color.Cyan
        Me.FpSpread_VirtualIN.ColumnHeader.Cells.Get(0, 0).Border = LineBorder5
        Me.FpSpread_VirtualIN.ColumnHeader.Cells.Get(0, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.FpSpread_VirtualIN.ColumnHeader.Cells.Get(0, 0).Value = "信号名"
        Me.FpSpread_VirtualIN.ColumnHeader.Cells.Get(0, 0).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.FpSpread_VirtualIN.ColumnHeader.Cells.Get(0, 1).BackColor = System.Drawing.Color.Cyan
        Me.FpSpread_VirtualIN.ColumnHeader.Cells.Get(0, 1).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.FpSpread_VirtualIN.ColumnHeader.Cells.Get(0, 1).Value = "コメント"
        Me.FpSpread_VirtualIN.ColumnHeader.Cells.Get(0, 1).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.FpSpread_VirtualIN.ColumnHeader.Columns.Default.Resizable = False
        Me.FpSpread_VirtualIN.ColumnHeader.DefaultStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.FpSpread_VirtualIN.ColumnHeader.DefaultStyle.Parent = "HeaderDefault"
        Me.FpSpread_VirtualIN.ColumnHeader.Rows.Get(0).Height = 18.0!
        Me.FpSpread_VirtualIN.ColumnHeader.Visible = False
        Me.FpSpread_VirtualIN.Columns.Default.Resizable = False
        TextCellType32.Static = True
        Me.FpSpread_VirtualIN.Columns.Get(0).CellType = TextCellType32
        Me.FpSpread_VirtualIN.Columns.Get(0).Font = New System.Drawing.Font("MS UI Gothic", 9.0!)
        Me.FpSpread_VirtualIN.Columns.Get(0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
        Me.FpSpread_VirtualIN.Columns.Get(0).Label = "信号名"
        Me.FpSpread_VirtualIN.Columns.Get(0).Locked = False
        Me.FpSpread_VirtualIN.Columns.Get(0).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.FpSpread_VirtualIN.Columns.Get(0).Width = 234.0!
        Me.FpSpread_VirtualIN.Columns.Get(1).CanFocus = False
        Me.FpSpread_VirtualIN.Columns.Get(1).CellType = CheckBoxCellType2
        Me.FpSpread_VirtualIN.Columns.Get(1).Font = New System.Drawing.Font("MS UI Gothic", 9.0!)
        Me.FpSpread_VirtualIN.Columns.Get(1).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
        Me.FpSpread_VirtualIN.Columns.Get(1).Label = "コメント"
        Me.FpSpread_VirtualIN.Columns.Get(1).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.FpSpread_VirtualIN.Columns.Get(1).Width = 234.0!
        Me.FpSpread_VirtualIN.DefaultStyle.Font = New System.Drawing.Font("MS UI Gothic", 9.0!)
        Me.FpSpread_VirtualIN.DefaultStyle.HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
        Me.FpSpread_VirtualIN.DefaultStyle.Locked = False
        Me.FpSpread_VirtualIN.DefaultStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.FpSpread_VirtualIN.DefaultStyle.Parent = "DataAreaDefault"
        Me.FpSpread_VirtualIN.DefaultStyle.VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.FpSpread_VirtualIN.FilterBar.DefaultStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.FpSpread_VirtualIN.FilterBar.DefaultStyle.Parent = "FilterBarDefault"
        Me.FpSpread_VirtualIN.FilterBarHeaderStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.FpSpread_VirtualIN.FilterBarHeaderStyle.Parent = "RowHeaderDefault"
        Me.FpSpread_VirtualIN.FrozenColumnCount = 1
        Me.FpSpread_VirtualIN.HorizontalGridLine = New FarPoint.Win.Spread.GridLine(FarPoint.Win.Spread.GridLineType.Flat, System.Drawing.Color.Black, System.Drawing.SystemColors.ControlLightLight, System.Drawing.SystemColors.ControlDark, 1)
        Me.FpSpread_VirtualIN.LockBackColor = System.Drawing.Color.Silver
        Me.FpSpread_VirtualIN.RestrictColumns = True
        Me.FpSpread_VirtualIN.RestrictRows = True
        Me.FpSpread_VirtualIN.RowHeader.Cells.Get(0, 0).Border = LineBorder6
        Me.FpSpread_VirtualIN.RowHeader.Columns.Default.Resizable = False
        Me.FpSpread_VirtualIN.RowHeader.Columns.Get(0).Width = 37.0!
        Me.FpSpread_VirtualIN.RowHeader.DefaultStyle.BackColor = System.Drawing.Color.Cyan
        Me.FpSpread_VirtualIN.RowHeader.DefaultStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.FpSpread_VirtualIN.RowHeader.DefaultStyle.Parent = "RowHeaderDefault"
        Me.FpSpread_VirtualIN.RowHeader.Rows.Default.Resizable = False
        Me.FpSpread_VirtualIN.Rows.Default.Height = 18.0!
        Me.FpSpread_VirtualIN.Rows.Default.Resizable = False
        Me.FpSpread_VirtualIN.SelectionPolicy = FarPoint.Win.Spread.Model.SelectionPolicy.MultiRange
        Me.FpSpread_VirtualIN.SelectionUnit = FarPoint.Win.Spread.Model.SelectionUnit.Row
        Me.FpSpread_VirtualIN.SheetCornerStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.FpSpread_VirtualIN.SheetCornerStyle.Parent = "RowHeaderDefault"
        Me.FpSpread_VirtualIN.VerticalGridLine = New FarPoint.Win.Spread.GridLine(FarPoint.Win.Spread.GridLineType.Flat, System.Drawing.Color.Black, System.Drawing.SystemColors.ControlLightLight, System.Drawing.SystemColors.ControlDark, 1)
        Me.FpSpread_VirtualIN.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.A1
        '
        'TabPage5
        '
        Me.TabPage5.Controls.Add(Me.TableLayoutPanel4)
        Me.TabPage5.Location = New System.Drawing.Point(4, 22)
        Me.TabPage5.Name = "TabPage5"
        Me.TabPage5.Size = New System.Drawing.Size(761, 514)
        Me.TabPage5.TabIndex = 4
        Me.TabPage5.Text = "VIN（車番）"
        Me.TabPage5.UseVisualStyleBackColor = True
        '
        'TableLayoutPanel4
        '
        Me.TableLayoutPanel4.ColumnCount = 1
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel4.Controls.Add(Me.FpSpreadVIN, 0, 0)
        Me.TableLayoutPanel4.Controls.Add(Me.TableLayoutPanel5, 0, 1)
        Me.TableLayoutPanel4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel4.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel4.Name = "TableLayoutPanel4"
        Me.TableLayoutPanel4.RowCount = 2
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 50.0!))
        Me.TableLayoutPanel4.Size = New System.Drawing.Size(761, 514)
        Me.TableLayoutPanel4.TabIndex = 1
        '
        'FpSpreadVIN
        '
        Me.FpSpreadVIN.AccessibleDescription = ""
        Me.FpSpreadVIN.AllowUserZoom = False
        Me.FpSpreadVIN.BorderCollapse = FarPoint.Win.Spread.BorderCollapse.Collapse
        Me.FpSpreadVIN.Dock = System.Windows.Forms.DockStyle.Fill
        Me.FpSpreadVIN.FocusRenderer = DefaultFocusIndicatorRenderer1
        Me.FpSpreadVIN.HorizontalScrollBar.Buttons = New FarPoint.Win.Spread.FpScrollBarButtonCollection("BackwardLineButton,ThumbTrack,ForwardLineButton")
        Me.FpSpreadVIN.HorizontalScrollBar.Name = ""
        Me.FpSpreadVIN.HorizontalScrollBar.Renderer = DefaultScrollBarRenderer3
        Me.FpSpreadVIN.HorizontalScrollBar.TabIndex = 2
        Me.FpSpreadVIN.HorizontalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.AsNeeded
        Me.FpSpreadVIN.Location = New System.Drawing.Point(3, 3)
        Me.FpSpreadVIN.Name = "FpSpreadVIN"
        Me.FpSpreadVIN.ScrollBarTrackPolicy = FarPoint.Win.Spread.ScrollBarTrackPolicy.Vertical
        Me.FpSpreadVIN.Sheets.AddRange(New FarPoint.Win.Spread.SheetView() {Me.FpSpread_VIN})
        Me.FpSpreadVIN.Size = New System.Drawing.Size(755, 458)
        Me.FpSpreadVIN.Skin = FarPoint.Win.Spread.DefaultSpreadSkins.Classic
        Me.FpSpreadVIN.TabIndex = 3
        Me.FpSpreadVIN.VerticalScrollBar.Buttons = New FarPoint.Win.Spread.FpScrollBarButtonCollection("BackwardLineButton,ThumbTrack,ForwardLineButton")
        Me.FpSpreadVIN.VerticalScrollBar.Name = ""
        Me.FpSpreadVIN.VerticalScrollBar.Renderer = DefaultScrollBarRenderer4
        Me.FpSpreadVIN.VerticalScrollBar.TabIndex = 3
        Me.FpSpreadVIN.VerticalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.AsNeeded
        Me.FpSpreadVIN.VisualStyles = FarPoint.Win.VisualStyles.Off
        '
        'FpSpread_VIN
        '
        Me.FpSpread_VIN.Reset()
        Me.FpSpread_VIN.SheetName = "Sheet1"
        '  Formulas and custom names must be loaded with R1C1 reference style
        Me.FpSpread_VIN.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.R1C1
        Me.FpSpread_VIN.ColumnCount = 40
        Me.FpSpread_VIN.ColumnHeader.RowCount = 2
        Me.FpSpread_VIN.RowCount = MAX_VIN_CNT
        Me.FpSpread_VIN.AutoCalculation = False
        Me.FpSpread_VIN.ColumnFooter.Columns.Default.Resizable = False
        Me.FpSpread_VIN.ColumnFooter.Columns.Default.Width = 40.0!
        Me.FpSpread_VIN.ColumnFooter.DefaultStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.FpSpread_VIN.ColumnFooter.DefaultStyle.Parent = "HeaderDefault"
        Me.FpSpread_VIN.ColumnFooterSheetCornerStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.FpSpread_VIN.ColumnFooterSheetCornerStyle.Parent = "RowHeaderDefault"
        Me.FpSpread_VIN.ColumnHeader.AutoText = FarPoint.Win.Spread.HeaderAutoText.Numbers
        Me.FpSpread_VIN.ColumnHeader.Cells.Get(0, 0).ColumnSpan = 40
        Me.FpSpread_VIN.ColumnHeader.Cells.Get(0, 0).Value = "BARCODE DATA"
        Me.FpSpread_VIN.ColumnHeader.Columns.Default.CanFocus = False
        Me.FpSpread_VIN.ColumnHeader.Columns.Default.Resizable = False
        Me.FpSpread_VIN.ColumnHeader.DefaultStyle.BackColor = System.Drawing.Color.Aqua
        Me.FpSpread_VIN.ColumnHeader.DefaultStyle.CanFocus = False
        Me.FpSpread_VIN.ColumnHeader.DefaultStyle.HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.FpSpread_VIN.ColumnHeader.DefaultStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.FpSpread_VIN.ColumnHeader.DefaultStyle.Parent = "HeaderDefault"
        Me.FpSpread_VIN.ColumnHeader.DefaultStyle.VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.FpSpread_VIN.ColumnHeader.Rows.Default.CanFocus = False
        Me.FpSpread_VIN.Columns.Default.Resizable = False
        Me.FpSpread_VIN.Columns.Default.Width = 40.0!
        Me.FpSpread_VIN.DefaultStyle.HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.FpSpread_VIN.DefaultStyle.Locked = True
        Me.FpSpread_VIN.DefaultStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.FpSpread_VIN.DefaultStyle.Parent = "DataAreaDefault"
        Me.FpSpread_VIN.DefaultStyle.VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.FpSpread_VIN.FilterBar.DefaultStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.FpSpread_VIN.FilterBar.DefaultStyle.Parent = "FilterBarDefault"
        Me.FpSpread_VIN.FilterBarHeaderStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.FpSpread_VIN.FilterBarHeaderStyle.Parent = "RowHeaderDefault"
        Me.FpSpread_VIN.RowHeader.Columns.Default.CanFocus = False
        Me.FpSpread_VIN.RowHeader.Columns.Default.Resizable = False
        Me.FpSpread_VIN.RowHeader.DefaultStyle.BackColor = System.Drawing.Color.Aqua
        Me.FpSpread_VIN.RowHeader.DefaultStyle.CanFocus = False
        Me.FpSpread_VIN.RowHeader.DefaultStyle.HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.FpSpread_VIN.RowHeader.DefaultStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.FpSpread_VIN.RowHeader.DefaultStyle.Parent = "RowHeaderDefault"
        Me.FpSpread_VIN.RowHeader.DefaultStyle.VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.FpSpread_VIN.RowHeader.Rows.Default.CanFocus = False
        Me.FpSpread_VIN.RowHeader.Rows.Default.Resizable = False
        Me.FpSpread_VIN.Rows.Default.Height = 18.0!
        Me.FpSpread_VIN.Rows.Default.Resizable = False
        Me.FpSpread_VIN.SelectionPolicy = FarPoint.Win.Spread.Model.SelectionPolicy.Single
        Me.FpSpread_VIN.SheetCornerStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.FpSpread_VIN.SheetCornerStyle.Parent = "RowHeaderDefault"
        Me.FpSpread_VIN.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.A1
        '
        'TableLayoutPanel5
        '
        Me.TableLayoutPanel5.ColumnCount = 3
        Me.TableLayoutPanel5.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel5.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 168.0!))
        Me.TableLayoutPanel5.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 108.0!))
        Me.TableLayoutPanel5.Controls.Add(Me.GroupBoxDataDisp, 1, 0)
        Me.TableLayoutPanel5.Controls.Add(Me.ButtonDispClear, 2, 0)
        Me.TableLayoutPanel5.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel5.Location = New System.Drawing.Point(3, 467)
        Me.TableLayoutPanel5.Name = "TableLayoutPanel5"
        Me.TableLayoutPanel5.RowCount = 1
        Me.TableLayoutPanel5.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel5.Size = New System.Drawing.Size(755, 44)
        Me.TableLayoutPanel5.TabIndex = 3
        '
        'GroupBoxDataDisp
        '
        Me.GroupBoxDataDisp.Controls.Add(Me.RadioButtonHEX)
        Me.GroupBoxDataDisp.Controls.Add(Me.RadioButtonASCII)
        Me.GroupBoxDataDisp.ForeColor = System.Drawing.Color.Black
        Me.GroupBoxDataDisp.Location = New System.Drawing.Point(482, 3)
        Me.GroupBoxDataDisp.Name = "GroupBoxDataDisp"
        Me.GroupBoxDataDisp.Size = New System.Drawing.Size(162, 36)
        Me.GroupBoxDataDisp.TabIndex = 17
        Me.GroupBoxDataDisp.TabStop = False
        Me.GroupBoxDataDisp.Text = "ﾃﾞｰﾀ選択"
        '
        'RadioButtonHEX
        '
        Me.RadioButtonHEX.AutoSize = True
        Me.RadioButtonHEX.Location = New System.Drawing.Point(83, 15)
        Me.RadioButtonHEX.Name = "RadioButtonHEX"
        Me.RadioButtonHEX.Size = New System.Drawing.Size(47, 16)
        Me.RadioButtonHEX.TabIndex = 1
        Me.RadioButtonHEX.Tag = "1"
        Me.RadioButtonHEX.Text = "16進"
        Me.RadioButtonHEX.UseVisualStyleBackColor = True
        '
        'RadioButtonASCII
        '
        Me.RadioButtonASCII.AutoSize = True
        Me.RadioButtonASCII.Checked = True
        Me.RadioButtonASCII.Location = New System.Drawing.Point(18, 15)
        Me.RadioButtonASCII.Name = "RadioButtonASCII"
        Me.RadioButtonASCII.Size = New System.Drawing.Size(54, 16)
        Me.RadioButtonASCII.TabIndex = 0
        Me.RadioButtonASCII.TabStop = True
        Me.RadioButtonASCII.Tag = "0"
        Me.RadioButtonASCII.Text = "ｱｽｷｰ"
        Me.RadioButtonASCII.UseVisualStyleBackColor = True
        '
        'ButtonDispClear
        '
        Me.ButtonDispClear.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.ButtonDispClear.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.ButtonDispClear.Location = New System.Drawing.Point(657, 7)
        Me.ButtonDispClear.Name = "ButtonDispClear"
        Me.ButtonDispClear.Size = New System.Drawing.Size(95, 30)
        Me.ButtonDispClear.TabIndex = 29
        Me.ButtonDispClear.Text = "表示ｸﾘｱ"
        '
        'TabPage3
        '
        Me.TabPage3.Controls.Add(Me.TableLayoutPanel7)
        Me.TabPage3.Location = New System.Drawing.Point(4, 22)
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.Size = New System.Drawing.Size(761, 514)
        Me.TabPage3.TabIndex = 2
        Me.TabPage3.Text = "フィールドバス入力"
        Me.TabPage3.UseVisualStyleBackColor = True
        '
        'TableLayoutPanel7
        '
        Me.TableLayoutPanel7.ColumnCount = 2
        Me.TableLayoutPanel7.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel7.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 215.0!))
        Me.TableLayoutPanel7.Controls.Add(Me.FpSpreadFieldbusIN, 0, 0)
        Me.TableLayoutPanel7.Controls.Add(Me.GroupBoxDataFormatIn, 1, 0)
        Me.TableLayoutPanel7.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel7.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel7.Name = "TableLayoutPanel7"
        Me.TableLayoutPanel7.RowCount = 1
        Me.TableLayoutPanel7.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel7.Size = New System.Drawing.Size(761, 514)
        Me.TableLayoutPanel7.TabIndex = 0
        '
        'FpSpreadFieldbusIN
        '
        Me.FpSpreadFieldbusIN.AccessibleDescription = "FpSpreadFieldbusIN, Sheet1, Row 0, Column 0, a"
        Me.FpSpreadFieldbusIN.AllowUserZoom = False
        Me.FpSpreadFieldbusIN.BorderCollapse = FarPoint.Win.Spread.BorderCollapse.Collapse
        Me.FpSpreadFieldbusIN.Dock = System.Windows.Forms.DockStyle.Fill
        Me.FpSpreadFieldbusIN.FocusRenderer = DefaultFocusIndicatorRenderer1
        Me.FpSpreadFieldbusIN.HorizontalScrollBar.Buttons = New FarPoint.Win.Spread.FpScrollBarButtonCollection("BackwardLineButton,ThumbTrack,ForwardLineButton")
        Me.FpSpreadFieldbusIN.HorizontalScrollBar.Name = ""
        Me.FpSpreadFieldbusIN.HorizontalScrollBar.Renderer = DefaultScrollBarRenderer5
        Me.FpSpreadFieldbusIN.HorizontalScrollBar.TabIndex = 2
        Me.FpSpreadFieldbusIN.HorizontalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.AsNeeded
        Me.FpSpreadFieldbusIN.Location = New System.Drawing.Point(3, 3)
        Me.FpSpreadFieldbusIN.Name = "FpSpreadFieldbusIN"
        NamedStyle7.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        NamedStyle7.CanFocus = False
        NamedStyle7.HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        NamedStyle7.NoteIndicatorColor = System.Drawing.Color.Red
        NamedStyle7.VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        NamedStyle8.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        NamedStyle8.CanFocus = False
        NamedStyle8.HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        NamedStyle8.NoteIndicatorColor = System.Drawing.Color.Red
        NamedStyle8.VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.FpSpreadFieldbusIN.NamedStyles.AddRange(New FarPoint.Win.Spread.NamedStyle() {NamedStyle7, NamedStyle8})
        Me.FpSpreadFieldbusIN.ScrollBarTrackPolicy = FarPoint.Win.Spread.ScrollBarTrackPolicy.Vertical
        Me.FpSpreadFieldbusIN.Sheets.AddRange(New FarPoint.Win.Spread.SheetView() {Me.FpSpread_FieldbusIN})
        Me.FpSpreadFieldbusIN.Size = New System.Drawing.Size(540, 508)
        Me.FpSpreadFieldbusIN.Skin = FarPoint.Win.Spread.DefaultSpreadSkins.Classic
        Me.FpSpreadFieldbusIN.TabIndex = 8
        Me.FpSpreadFieldbusIN.VerticalScrollBar.Buttons = New FarPoint.Win.Spread.FpScrollBarButtonCollection("BackwardLineButton,ThumbTrack,ForwardLineButton")
        Me.FpSpreadFieldbusIN.VerticalScrollBar.Name = ""
        Me.FpSpreadFieldbusIN.VerticalScrollBar.Renderer = DefaultScrollBarRenderer9
        Me.FpSpreadFieldbusIN.VerticalScrollBar.TabIndex = 3
        Me.FpSpreadFieldbusIN.VerticalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.AsNeeded
        Me.FpSpreadFieldbusIN.VisualStyles = FarPoint.Win.VisualStyles.Off
        '
        'FpSpread_FieldbusIN
        '
        Me.FpSpread_FieldbusIN.Reset()
        Me.FpSpread_FieldbusIN.SheetName = "Sheet1"
        '  Formulas and custom names must be loaded with R1C1 reference style
        Me.FpSpread_FieldbusIN.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.R1C1
        Me.FpSpread_FieldbusIN.ColumnCount = 16
        Me.FpSpread_FieldbusIN.ColumnHeader.RowCount = 2
        Me.FpSpread_FieldbusIN.RowCount = 1
        Me.FpSpread_FieldbusIN.AutoCalculation = False
        Me.FpSpread_FieldbusIN.ColumnFooter.Columns.Default.MergePolicy = FarPoint.Win.Spread.Model.MergePolicy.None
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
        Me.FpSpread_FieldbusIN.ColumnHeader.Columns.Default.MergePolicy = FarPoint.Win.Spread.Model.MergePolicy.None
        Me.FpSpread_FieldbusIN.ColumnHeader.Columns.Default.Resizable = False
        Me.FpSpread_FieldbusIN.ColumnHeader.DefaultStyle.CanFocus = False
        Me.FpSpread_FieldbusIN.ColumnHeader.DefaultStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.FpSpread_FieldbusIN.ColumnHeader.DefaultStyle.Parent = "HeaderDefault"
        Me.FpSpread_FieldbusIN.ColumnHeader.Rows.Default.CanFocus = False
        Me.FpSpread_FieldbusIN.ColumnHeader.Rows.Get(0).Height = 18.0!
        Me.FpSpread_FieldbusIN.ColumnHeader.Rows.Get(1).Height = 18.0!
        Me.FpSpread_FieldbusIN.Columns.Default.MergePolicy = FarPoint.Win.Spread.Model.MergePolicy.None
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
        TextCellType34.Multiline = True
        TextCellType34.Static = True
        TextCellType34.TextOrientation = FarPoint.Win.TextOrientation.TextRotateCustom
        TextCellType34.WordWrap = True
        Me.FpSpread_FieldbusIN.DefaultStyle.CellType = TextCellType34
        Me.FpSpread_FieldbusIN.DefaultStyle.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(BYTE_NUM_HI_BIT, Byte))
        Me.FpSpread_FieldbusIN.DefaultStyle.HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
        Me.FpSpread_FieldbusIN.DefaultStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.FpSpread_FieldbusIN.DefaultStyle.Parent = "DataAreaDefault"
        Me.FpSpread_FieldbusIN.DefaultStyle.Renderer = TextCellType34
        Me.FpSpread_FieldbusIN.DefaultStyle.VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.FpSpread_FieldbusIN.FilterBar.DefaultStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.FpSpread_FieldbusIN.FilterBar.DefaultStyle.Parent = "FilterBarDefault"
        Me.FpSpread_FieldbusIN.FilterBarHeaderStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.FpSpread_FieldbusIN.FilterBarHeaderStyle.Parent = "RowHeaderDefault"
        Me.FpSpread_FieldbusIN.HorizontalGridLine = New FarPoint.Win.Spread.GridLine(FarPoint.Win.Spread.GridLineType.Flat, System.Drawing.Color.LightGray, System.Drawing.SystemColors.ControlLightLight, System.Drawing.SystemColors.ControlDark, 1)
        Me.FpSpread_FieldbusIN.RowHeader.Columns.Default.CanFocus = False
        Me.FpSpread_FieldbusIN.RowHeader.Columns.Default.Resizable = False
        Me.FpSpread_FieldbusIN.RowHeader.DefaultStyle.CanFocus = False
        Me.FpSpread_FieldbusIN.RowHeader.DefaultStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.FpSpread_FieldbusIN.RowHeader.DefaultStyle.Parent = "RowHeaderDefault"
        Me.FpSpread_FieldbusIN.RowHeader.Rows.Default.CanFocus = False
        Me.FpSpread_FieldbusIN.RowHeader.Rows.Default.MergePolicy = FarPoint.Win.Spread.Model.MergePolicy.None
        Me.FpSpread_FieldbusIN.RowHeader.Rows.Default.Resizable = False
        Me.FpSpread_FieldbusIN.Rows.Default.Height = 18.0!
        Me.FpSpread_FieldbusIN.Rows.Default.MergePolicy = FarPoint.Win.Spread.Model.MergePolicy.None
        Me.FpSpread_FieldbusIN.Rows.Default.Resizable = False
        Me.FpSpread_FieldbusIN.SheetCornerStyle.CanFocus = False
        Me.FpSpread_FieldbusIN.SheetCornerStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.FpSpread_FieldbusIN.SheetCornerStyle.Parent = "RowHeaderDefault"
        Me.FpSpread_FieldbusIN.VerticalGridLine = New FarPoint.Win.Spread.GridLine(FarPoint.Win.Spread.GridLineType.Flat, System.Drawing.Color.LightGray, System.Drawing.SystemColors.ControlLightLight, System.Drawing.SystemColors.ControlDark, 1)
        Me.FpSpread_FieldbusIN.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.A1
        '
        'GroupBoxDataFormatIn
        '
        Me.GroupBoxDataFormatIn.Controls.Add(GroupBox4)
        Me.GroupBoxDataFormatIn.Controls.Add(Me.RadioButtonInAscii)
        Me.GroupBoxDataFormatIn.Controls.Add(Me.RadioButtonIn16)
        Me.GroupBoxDataFormatIn.Controls.Add(Me.RadioButtonIn10)
        Me.GroupBoxDataFormatIn.Controls.Add(Me.RadioButtonIn2)
        Me.GroupBoxDataFormatIn.ForeColor = System.Drawing.Color.Black
        Me.GroupBoxDataFormatIn.Location = New System.Drawing.Point(549, 3)
        Me.GroupBoxDataFormatIn.Name = "GroupBoxDataFormatIn"
        Me.GroupBoxDataFormatIn.Size = New System.Drawing.Size(207, 120)
        Me.GroupBoxDataFormatIn.TabIndex = 6
        Me.GroupBoxDataFormatIn.TabStop = False
        Me.GroupBoxDataFormatIn.Text = "データ表示フォーマット"
        '
        'RadioButtonInAscii
        '
        Me.RadioButtonInAscii.AutoSize = True
        Me.RadioButtonInAscii.Location = New System.Drawing.Point(18, 94)
        Me.RadioButtonInAscii.Name = "RadioButtonInAscii"
        Me.RadioButtonInAscii.Size = New System.Drawing.Size(61, 16)
        Me.RadioButtonInAscii.TabIndex = 4
        Me.RadioButtonInAscii.Text = "アスキー"
        Me.RadioButtonInAscii.UseVisualStyleBackColor = True
        '
        'RadioButtonIn16
        '
        Me.RadioButtonIn16.AutoSize = True
        Me.RadioButtonIn16.Location = New System.Drawing.Point(18, 72)
        Me.RadioButtonIn16.Name = "RadioButtonIn16"
        Me.RadioButtonIn16.Size = New System.Drawing.Size(51, 16)
        Me.RadioButtonIn16.TabIndex = 3
        Me.RadioButtonIn16.Text = "１６進"
        Me.RadioButtonIn16.UseVisualStyleBackColor = True
        '
        'RadioButtonIn10
        '
        Me.RadioButtonIn10.AutoSize = True
        Me.RadioButtonIn10.Location = New System.Drawing.Point(18, 50)
        Me.RadioButtonIn10.Name = "RadioButtonIn10"
        Me.RadioButtonIn10.Size = New System.Drawing.Size(51, 16)
        Me.RadioButtonIn10.TabIndex = 2
        Me.RadioButtonIn10.Text = "１０進"
        Me.RadioButtonIn10.UseVisualStyleBackColor = True
        '
        'RadioButtonIn2
        '
        Me.RadioButtonIn2.AutoSize = True
        Me.RadioButtonIn2.Checked = True
        Me.RadioButtonIn2.Location = New System.Drawing.Point(18, 28)
        Me.RadioButtonIn2.Name = "RadioButtonIn2"
        Me.RadioButtonIn2.Size = New System.Drawing.Size(43, 16)
        Me.RadioButtonIn2.TabIndex = 1
        Me.RadioButtonIn2.TabStop = True
        Me.RadioButtonIn2.Text = "２進"
        Me.RadioButtonIn2.UseVisualStyleBackColor = True
        '
        'TabPage4
        '
        Me.TabPage4.Controls.Add(Me.TableLayoutPanel6)
        Me.TabPage4.Location = New System.Drawing.Point(4, 22)
        Me.TabPage4.Name = "TabPage4"
        Me.TabPage4.Size = New System.Drawing.Size(761, 514)
        Me.TabPage4.TabIndex = 3
        Me.TabPage4.Text = "フィールドバス出力"
        Me.TabPage4.UseVisualStyleBackColor = True
        '
        'TableLayoutPanel6
        '
        Me.TableLayoutPanel6.ColumnCount = 2
        Me.TableLayoutPanel6.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel6.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 215.0!))
        Me.TableLayoutPanel6.Controls.Add(Me.FpSpreadFieldbusOUT, 0, 0)
        Me.TableLayoutPanel6.Controls.Add(Me.GroupBoxDataFormatOut, 1, 0)
        Me.TableLayoutPanel6.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel6.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel6.Name = "TableLayoutPanel6"
        Me.TableLayoutPanel6.RowCount = 1
        Me.TableLayoutPanel6.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel6.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 514.0!))
        Me.TableLayoutPanel6.Size = New System.Drawing.Size(761, 514)
        Me.TableLayoutPanel6.TabIndex = 0
        '
        'FpSpreadFieldbusOUT
        '
        Me.FpSpreadFieldbusOUT.AccessibleDescription = ""
        Me.FpSpreadFieldbusOUT.AllowUserZoom = False
        Me.FpSpreadFieldbusOUT.BorderCollapse = FarPoint.Win.Spread.BorderCollapse.Collapse
        Me.FpSpreadFieldbusOUT.Dock = System.Windows.Forms.DockStyle.Fill
        Me.FpSpreadFieldbusOUT.FocusRenderer = DefaultFocusIndicatorRenderer1
        Me.FpSpreadFieldbusOUT.HorizontalScrollBar.Buttons = New FarPoint.Win.Spread.FpScrollBarButtonCollection("BackwardLineButton,ThumbTrack,ForwardLineButton")
        Me.FpSpreadFieldbusOUT.HorizontalScrollBar.Name = ""
        Me.FpSpreadFieldbusOUT.HorizontalScrollBar.Renderer = DefaultScrollBarRenderer7
        Me.FpSpreadFieldbusOUT.HorizontalScrollBar.TabIndex = 2
        Me.FpSpreadFieldbusOUT.HorizontalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.AsNeeded
        Me.FpSpreadFieldbusOUT.Location = New System.Drawing.Point(3, 3)
        Me.FpSpreadFieldbusOUT.Name = "FpSpreadFieldbusOUT"
        NamedStyle5.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        NamedStyle5.CanFocus = False
        NamedStyle5.HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        NamedStyle5.NoteIndicatorColor = System.Drawing.Color.Red
        NamedStyle5.VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        NamedStyle6.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        NamedStyle6.CanFocus = False
        NamedStyle6.HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        NamedStyle6.NoteIndicatorColor = System.Drawing.Color.Red
        NamedStyle6.VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.FpSpreadFieldbusOUT.NamedStyles.AddRange(New FarPoint.Win.Spread.NamedStyle() {NamedStyle5, NamedStyle6})
        Me.FpSpreadFieldbusOUT.ScrollBarTrackPolicy = FarPoint.Win.Spread.ScrollBarTrackPolicy.Vertical
        Me.FpSpreadFieldbusOUT.Sheets.AddRange(New FarPoint.Win.Spread.SheetView() {Me.FpSpread_FieldbusOUT})
        Me.FpSpreadFieldbusOUT.Size = New System.Drawing.Size(540, 508)
        Me.FpSpreadFieldbusOUT.Skin = FarPoint.Win.Spread.DefaultSpreadSkins.Classic
        Me.FpSpreadFieldbusOUT.TabIndex = 9
        Me.FpSpreadFieldbusOUT.VerticalScrollBar.Buttons = New FarPoint.Win.Spread.FpScrollBarButtonCollection("BackwardLineButton,ThumbTrack,ForwardLineButton")
        Me.FpSpreadFieldbusOUT.VerticalScrollBar.Name = ""
        Me.FpSpreadFieldbusOUT.VerticalScrollBar.Renderer = DefaultScrollBarRenderer8
        Me.FpSpreadFieldbusOUT.VerticalScrollBar.TabIndex = 3
        Me.FpSpreadFieldbusOUT.VerticalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.AsNeeded
        Me.FpSpreadFieldbusOUT.VisualStyles = FarPoint.Win.VisualStyles.Off
        '
        'FpSpread_FieldbusOUT
        '
        Me.FpSpread_FieldbusOUT.Reset()
        Me.FpSpread_FieldbusOUT.SheetName = "Sheet1"
        '  Formulas and custom names must be loaded with R1C1 reference style
        Me.FpSpread_FieldbusOUT.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.R1C1
        Me.FpSpread_FieldbusOUT.ColumnCount = 16
        Me.FpSpread_FieldbusOUT.ColumnHeader.RowCount = 2
        Me.FpSpread_FieldbusOUT.RowCount = 1
        Me.FpSpread_FieldbusOUT.AutoCalculation = False
        Me.FpSpread_FieldbusOUT.ColumnFooter.Columns.Default.MergePolicy = FarPoint.Win.Spread.Model.MergePolicy.None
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
        Me.FpSpread_FieldbusOUT.ColumnHeader.Columns.Default.MergePolicy = FarPoint.Win.Spread.Model.MergePolicy.None
        Me.FpSpread_FieldbusOUT.ColumnHeader.Columns.Default.Resizable = False
        Me.FpSpread_FieldbusOUT.ColumnHeader.DefaultStyle.CanFocus = False
        Me.FpSpread_FieldbusOUT.ColumnHeader.DefaultStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.FpSpread_FieldbusOUT.ColumnHeader.DefaultStyle.Parent = "HeaderDefault"
        Me.FpSpread_FieldbusOUT.ColumnHeader.Rows.Default.CanFocus = False
        Me.FpSpread_FieldbusOUT.ColumnHeader.Rows.Get(0).Height = 18.0!
        Me.FpSpread_FieldbusOUT.ColumnHeader.Rows.Get(1).Height = 18.0!
        Me.FpSpread_FieldbusOUT.Columns.Default.MergePolicy = FarPoint.Win.Spread.Model.MergePolicy.None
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
        TextCellType35.Multiline = True
        TextCellType35.Static = True
        TextCellType35.TextOrientation = FarPoint.Win.TextOrientation.TextRotateCustom
        TextCellType35.WordWrap = True
        Me.FpSpread_FieldbusOUT.DefaultStyle.CellType = TextCellType35
        Me.FpSpread_FieldbusOUT.DefaultStyle.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(BYTE_NUM_HI_BIT, Byte))
        Me.FpSpread_FieldbusOUT.DefaultStyle.HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
        Me.FpSpread_FieldbusOUT.DefaultStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.FpSpread_FieldbusOUT.DefaultStyle.Parent = "DataAreaDefault"
        Me.FpSpread_FieldbusOUT.DefaultStyle.Renderer = TextCellType35
        Me.FpSpread_FieldbusOUT.DefaultStyle.VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.FpSpread_FieldbusOUT.FilterBar.DefaultStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.FpSpread_FieldbusOUT.FilterBar.DefaultStyle.Parent = "FilterBarDefault"
        Me.FpSpread_FieldbusOUT.FilterBarHeaderStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.FpSpread_FieldbusOUT.FilterBarHeaderStyle.Parent = "RowHeaderDefault"
        Me.FpSpread_FieldbusOUT.HorizontalGridLine = New FarPoint.Win.Spread.GridLine(FarPoint.Win.Spread.GridLineType.Flat, System.Drawing.Color.LightGray, System.Drawing.SystemColors.ControlLightLight, System.Drawing.SystemColors.ControlDark, 1)
        Me.FpSpread_FieldbusOUT.RowHeader.Columns.Default.CanFocus = False
        Me.FpSpread_FieldbusOUT.RowHeader.Columns.Default.Resizable = False
        Me.FpSpread_FieldbusOUT.RowHeader.DefaultStyle.CanFocus = False
        Me.FpSpread_FieldbusOUT.RowHeader.DefaultStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.FpSpread_FieldbusOUT.RowHeader.DefaultStyle.Parent = "RowHeaderDefault"
        Me.FpSpread_FieldbusOUT.RowHeader.Rows.Default.CanFocus = False
        Me.FpSpread_FieldbusOUT.RowHeader.Rows.Default.MergePolicy = FarPoint.Win.Spread.Model.MergePolicy.None
        Me.FpSpread_FieldbusOUT.RowHeader.Rows.Default.Resizable = False
        Me.FpSpread_FieldbusOUT.Rows.Default.Height = 18.0!
        Me.FpSpread_FieldbusOUT.Rows.Default.MergePolicy = FarPoint.Win.Spread.Model.MergePolicy.None
        Me.FpSpread_FieldbusOUT.Rows.Default.Resizable = False
        Me.FpSpread_FieldbusOUT.SheetCornerStyle.CanFocus = False
        Me.FpSpread_FieldbusOUT.SheetCornerStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.FpSpread_FieldbusOUT.SheetCornerStyle.Parent = "RowHeaderDefault"
        Me.FpSpread_FieldbusOUT.VerticalGridLine = New FarPoint.Win.Spread.GridLine(FarPoint.Win.Spread.GridLineType.Flat, System.Drawing.Color.LightGray, System.Drawing.SystemColors.ControlLightLight, System.Drawing.SystemColors.ControlDark, 1)
        Me.FpSpread_FieldbusOUT.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.A1
        '
        'GroupBoxDataFormatOut
        '
        Me.GroupBoxDataFormatOut.Controls.Add(GroupBox2)
        Me.GroupBoxDataFormatOut.Controls.Add(Me.RadioButtonOutAscii)
        Me.GroupBoxDataFormatOut.Controls.Add(Me.RadioButtonOut16)
        Me.GroupBoxDataFormatOut.Controls.Add(Me.RadioButtonOut10)
        Me.GroupBoxDataFormatOut.Controls.Add(Me.RadioButtonOut2)
        Me.GroupBoxDataFormatOut.ForeColor = System.Drawing.Color.Black
        Me.GroupBoxDataFormatOut.Location = New System.Drawing.Point(549, 3)
        Me.GroupBoxDataFormatOut.Name = "GroupBoxDataFormatOut"
        Me.GroupBoxDataFormatOut.Size = New System.Drawing.Size(207, 120)
        Me.GroupBoxDataFormatOut.TabIndex = 7
        Me.GroupBoxDataFormatOut.TabStop = False
        Me.GroupBoxDataFormatOut.Text = "データ表示フォーマット"
        '
        'RadioButtonOutAscii
        '
        Me.RadioButtonOutAscii.AutoSize = True
        Me.RadioButtonOutAscii.Location = New System.Drawing.Point(18, 94)
        Me.RadioButtonOutAscii.Name = "RadioButtonOutAscii"
        Me.RadioButtonOutAscii.Size = New System.Drawing.Size(61, 16)
        Me.RadioButtonOutAscii.TabIndex = 4
        Me.RadioButtonOutAscii.Text = "アスキー"
        Me.RadioButtonOutAscii.UseVisualStyleBackColor = True
        '
        'RadioButtonOut16
        '
        Me.RadioButtonOut16.AutoSize = True
        Me.RadioButtonOut16.Location = New System.Drawing.Point(18, 72)
        Me.RadioButtonOut16.Name = "RadioButtonOut16"
        Me.RadioButtonOut16.Size = New System.Drawing.Size(51, 16)
        Me.RadioButtonOut16.TabIndex = 3
        Me.RadioButtonOut16.Text = "１６進"
        Me.RadioButtonOut16.UseVisualStyleBackColor = True
        '
        'RadioButtonOut10
        '
        Me.RadioButtonOut10.AutoSize = True
        Me.RadioButtonOut10.Location = New System.Drawing.Point(18, 50)
        Me.RadioButtonOut10.Name = "RadioButtonOut10"
        Me.RadioButtonOut10.Size = New System.Drawing.Size(51, 16)
        Me.RadioButtonOut10.TabIndex = 2
        Me.RadioButtonOut10.Text = "１０進"
        Me.RadioButtonOut10.UseVisualStyleBackColor = True
        '
        'RadioButtonOut2
        '
        Me.RadioButtonOut2.AutoSize = True
        Me.RadioButtonOut2.Checked = True
        Me.RadioButtonOut2.Location = New System.Drawing.Point(18, 28)
        Me.RadioButtonOut2.Name = "RadioButtonOut2"
        Me.RadioButtonOut2.Size = New System.Drawing.Size(43, 16)
        Me.RadioButtonOut2.TabIndex = 1
        Me.RadioButtonOut2.TabStop = True
        Me.RadioButtonOut2.Text = "２進"
        Me.RadioButtonOut2.UseVisualStyleBackColor = True
        '
        'Timer1
        '
        Me.Timer1.Interval = 1000
        '
        'frmIOManualOutput
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(775, 596)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmIOManualOutput"
        Me.Text = "I/Oモニタ＆強制出力"
        GroupBox2.ResumeLayout(False)
        GroupBox2.PerformLayout()
        GroupBox4.ResumeLayout(False)
        GroupBox4.PerformLayout()
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.TableLayoutPanel3.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.TabControlIO.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.TableLayoutPanel9.ResumeLayout(False)
        CType(Me.FpSpreadCtlOUT, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.FpSpread_CtlOUT, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.FpSpreadCtlIN, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.FpSpread_CtlIN, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage2.ResumeLayout(False)
        Me.TableLayoutPanel11.ResumeLayout(False)
        CType(Me.FpSpreadVirtualOUT, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.FpSpread_VirtualOUT, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.FpSpreadVirtualIN, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.FpSpread_VirtualIN, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage5.ResumeLayout(False)
        Me.TableLayoutPanel4.ResumeLayout(False)
        CType(Me.FpSpreadVIN, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.FpSpread_VIN, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TableLayoutPanel5.ResumeLayout(False)
        Me.GroupBoxDataDisp.ResumeLayout(False)
        Me.GroupBoxDataDisp.PerformLayout()
        Me.TabPage3.ResumeLayout(False)
        Me.TableLayoutPanel7.ResumeLayout(False)
        CType(Me.FpSpreadFieldbusIN, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.FpSpread_FieldbusIN, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBoxDataFormatIn.ResumeLayout(False)
        Me.GroupBoxDataFormatIn.PerformLayout()
        Me.TabPage4.ResumeLayout(False)
        Me.TableLayoutPanel6.ResumeLayout(False)
        CType(Me.FpSpreadFieldbusOUT, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.FpSpread_FieldbusOUT, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBoxDataFormatOut.ResumeLayout(False)
        Me.GroupBoxDataFormatOut.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
End Class
