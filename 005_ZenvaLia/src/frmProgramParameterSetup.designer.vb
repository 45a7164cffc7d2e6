Partial Class frmProgramParameterSetup
    Inherits System.Windows.Forms.Form

    'メモ: 以下のプロシージャは Windows フォーム デザイナで必要です。
    'Windows フォーム デザイナを使用して変更できます。  
    'コード エディタを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim TextCellType1 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        Dim NamedStyle1 As FarPoint.Win.Spread.NamedStyle = New FarPoint.Win.Spread.NamedStyle("HeaderText")
        Dim TextCellType2 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        Dim NamedStyle2 As FarPoint.Win.Spread.NamedStyle = New FarPoint.Win.Spread.NamedStyle("HeaderTopText")
        Dim TextCellType3 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        Dim NamedStyle3 As FarPoint.Win.Spread.NamedStyle = New FarPoint.Win.Spread.NamedStyle("UnitText")
        Dim TextCellType4 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        Dim NamedStyle4 As FarPoint.Win.Spread.NamedStyle = New FarPoint.Win.Spread.NamedStyle("TextBase")
        Dim TextCellType5 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        Dim NamedStyle5 As FarPoint.Win.Spread.NamedStyle = New FarPoint.Win.Spread.NamedStyle("TextLock")
        Dim ButtonCellType1 As FarPoint.Win.Spread.CellType.ButtonCellType = New FarPoint.Win.Spread.CellType.ButtonCellType()
        Dim NamedStyle6 As FarPoint.Win.Spread.NamedStyle = New FarPoint.Win.Spread.NamedStyle("ButtonBase")
        Dim ComboBoxCellType1 As FarPoint.Win.Spread.CellType.ComboBoxCellType = New FarPoint.Win.Spread.CellType.ComboBoxCellType()
        Dim NamedStyle7 As FarPoint.Win.Spread.NamedStyle = New FarPoint.Win.Spread.NamedStyle("ComboBase")
        Dim ComboBoxCellType2 As FarPoint.Win.Spread.CellType.ComboBoxCellType = New FarPoint.Win.Spread.CellType.ComboBoxCellType()
        Dim NamedStyle8 As FarPoint.Win.Spread.NamedStyle = New FarPoint.Win.Spread.NamedStyle("ComboPokayoke")
        Dim ComboBoxCellType3 As FarPoint.Win.Spread.CellType.ComboBoxCellType = New FarPoint.Win.Spread.CellType.ComboBoxCellType()
        Dim NamedStyle9 As FarPoint.Win.Spread.NamedStyle = New FarPoint.Win.Spread.NamedStyle("ComboOffOn")
        Dim ComboBoxCellType4 As FarPoint.Win.Spread.CellType.ComboBoxCellType = New FarPoint.Win.Spread.CellType.ComboBoxCellType()
        Dim NamedStyle10 As FarPoint.Win.Spread.NamedStyle = New FarPoint.Win.Spread.NamedStyle("ComboMode")
        Dim ComboBoxCellType5 As FarPoint.Win.Spread.CellType.ComboBoxCellType = New FarPoint.Win.Spread.CellType.ComboBoxCellType()
        Dim NamedStyle11 As FarPoint.Win.Spread.NamedStyle = New FarPoint.Win.Spread.NamedStyle("ComboDirection")
        Dim ComboBoxCellType6 As FarPoint.Win.Spread.CellType.ComboBoxCellType = New FarPoint.Win.Spread.CellType.ComboBoxCellType()
        Dim NamedStyle12 As FarPoint.Win.Spread.NamedStyle = New FarPoint.Win.Spread.NamedStyle("ComboCountMethod")
        Dim ComboBoxCellType7 As FarPoint.Win.Spread.CellType.ComboBoxCellType = New FarPoint.Win.Spread.CellType.ComboBoxCellType()
        Dim NamedStyle13 As FarPoint.Win.Spread.NamedStyle = New FarPoint.Win.Spread.NamedStyle("ComboDataLogger")
        Dim LineBorder1 As FarPoint.Win.LineBorder = New FarPoint.Win.LineBorder(System.Drawing.SystemColors.WindowFrame, 1, False, False, True, True)
        Dim DefaultScrollBarRenderer1 As FarPoint.Win.Spread.DefaultScrollBarRenderer = New FarPoint.Win.Spread.DefaultScrollBarRenderer()
        Dim DefaultScrollBarRenderer2 As FarPoint.Win.Spread.DefaultScrollBarRenderer = New FarPoint.Win.Spread.DefaultScrollBarRenderer()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.TabControl_EasyEdit_EasyPulse = New System.Windows.Forms.TabControl()
        Me.TabPage_EasyEdit = New System.Windows.Forms.TabPage()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.lblChNum = New System.Windows.Forms.Label()
        Me.cmbChNum = New System.Windows.Forms.ComboBox()
        Me.lblChNm = New System.Windows.Forms.Label()
        Me.txtChNm = New System.Windows.Forms.TextBox()
        Me.lblP07_1 = New System.Windows.Forms.Label()
        Me.cmbMode = New System.Windows.Forms.ComboBox()
        Me.Button_QuickSet = New System.Windows.Forms.Button()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.PictureBox9 = New System.Windows.Forms.PictureBox()
        Me.uctParaEasy_P03_11 = New ZenvaLia.uctParaSetting()
        Me.uctParaEasy_P03_10 = New ZenvaLia.uctParaSetting()
        Me.uctParaEasy_P03_9 = New ZenvaLia.uctParaSetting()
        Me.uctParaEasy_P03_7 = New ZenvaLia.uctParaSetting()
        Me.uctParaEasy_P03_4 = New ZenvaLia.uctParaSetting()
        Me.uctParaEasy_P04_2 = New ZenvaLia.uctParaSetting()
        Me.uctParaEasy_P04_4 = New ZenvaLia.uctParaSetting()
        Me.uctParaEasy_P06_2 = New ZenvaLia.uctParaSetting()
        Me.uctParaEasy_P06_3 = New ZenvaLia.uctParaSetting()
        Me.ShapeContainer1 = New Microsoft.VisualBasic.PowerPacks.ShapeContainer()
        Me.OvalShape7 = New Microsoft.VisualBasic.PowerPacks.OvalShape()
        Me.OvalShape5 = New Microsoft.VisualBasic.PowerPacks.OvalShape()
        Me.LineShape112 = New Microsoft.VisualBasic.PowerPacks.LineShape()
        Me.LineShape108 = New Microsoft.VisualBasic.PowerPacks.LineShape()
        Me.LineShape115 = New Microsoft.VisualBasic.PowerPacks.LineShape()
        Me.LineShape114 = New Microsoft.VisualBasic.PowerPacks.LineShape()
        Me.LineShape107 = New Microsoft.VisualBasic.PowerPacks.LineShape()
        Me.LineShape106 = New Microsoft.VisualBasic.PowerPacks.LineShape()
        Me.LineShape105 = New Microsoft.VisualBasic.PowerPacks.LineShape()
        Me.LineShape103 = New Microsoft.VisualBasic.PowerPacks.LineShape()
        Me.LineShape102 = New Microsoft.VisualBasic.PowerPacks.LineShape()
        Me.LineShape101 = New Microsoft.VisualBasic.PowerPacks.LineShape()
        Me.LineShape100 = New Microsoft.VisualBasic.PowerPacks.LineShape()
        Me.LineShape99 = New Microsoft.VisualBasic.PowerPacks.LineShape()
        Me.LineShape52 = New Microsoft.VisualBasic.PowerPacks.LineShape()
        Me.LineShape64 = New Microsoft.VisualBasic.PowerPacks.LineShape()
        Me.LineShape65 = New Microsoft.VisualBasic.PowerPacks.LineShape()
        Me.LineShape66 = New Microsoft.VisualBasic.PowerPacks.LineShape()
        Me.LineShape67 = New Microsoft.VisualBasic.PowerPacks.LineShape()
        Me.LineShape68 = New Microsoft.VisualBasic.PowerPacks.LineShape()
        Me.LineShape69 = New Microsoft.VisualBasic.PowerPacks.LineShape()
        Me.LineShape70 = New Microsoft.VisualBasic.PowerPacks.LineShape()
        Me.LineShape81 = New Microsoft.VisualBasic.PowerPacks.LineShape()
        Me.LineShape82 = New Microsoft.VisualBasic.PowerPacks.LineShape()
        Me.LineShape83 = New Microsoft.VisualBasic.PowerPacks.LineShape()
        Me.LineShape86 = New Microsoft.VisualBasic.PowerPacks.LineShape()
        Me.LineShape87 = New Microsoft.VisualBasic.PowerPacks.LineShape()
        Me.LineShape88 = New Microsoft.VisualBasic.PowerPacks.LineShape()
        Me.LineShape95 = New Microsoft.VisualBasic.PowerPacks.LineShape()
        Me.LineShape96 = New Microsoft.VisualBasic.PowerPacks.LineShape()
        Me.LineShape97 = New Microsoft.VisualBasic.PowerPacks.LineShape()
        Me.LineShape98 = New Microsoft.VisualBasic.PowerPacks.LineShape()
        Me.RectangleShape8 = New Microsoft.VisualBasic.PowerPacks.RectangleShape()
        Me.TabPage_EasyPulse = New System.Windows.Forms.TabPage()
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me.lblChNum_Pulse = New System.Windows.Forms.Label()
        Me.cmbChNum_Pulse = New System.Windows.Forms.ComboBox()
        Me.lblChNm_Pulse = New System.Windows.Forms.Label()
        Me.txtChNm_Pulse = New System.Windows.Forms.TextBox()
        Me.lblP07_1_Pulse = New System.Windows.Forms.Label()
        Me.cmbMode_Pulse = New System.Windows.Forms.ComboBox()
        Me.Chk_EasyPulse = New System.Windows.Forms.CheckBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.Trk_EasyPulse_Socket = New System.Windows.Forms.TrackBar()
        Me.PictureBox2 = New System.Windows.Forms.PictureBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.ShapeContainer3 = New Microsoft.VisualBasic.PowerPacks.ShapeContainer()
        Me.OvalShape3 = New Microsoft.VisualBasic.PowerPacks.OvalShape()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.PictureBox3 = New System.Windows.Forms.PictureBox()
        Me.PictureBox4 = New System.Windows.Forms.PictureBox()
        Me.Trk_EasyPulse_Joint = New System.Windows.Forms.TrackBar()
        Me.PictureBox5 = New System.Windows.Forms.PictureBox()
        Me.PictureBox6 = New System.Windows.Forms.PictureBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.ShapeContainer4 = New Microsoft.VisualBasic.PowerPacks.ShapeContainer()
        Me.OvalShape4 = New Microsoft.VisualBasic.PowerPacks.OvalShape()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.PictureBox7 = New System.Windows.Forms.PictureBox()
        Me.Trk_EasyPulse_Out = New System.Windows.Forms.TrackBar()
        Me.PictureBox8 = New System.Windows.Forms.PictureBox()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.ShapeContainer5 = New Microsoft.VisualBasic.PowerPacks.ShapeContainer()
        Me.OvalShape6 = New Microsoft.VisualBasic.PowerPacks.OvalShape()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.Txb_AutoSetMoni = New System.Windows.Forms.TextBox()
        Me.TabPage_Detail = New System.Windows.Forms.TabPage()
        Me.FpSpread1 = New FarPoint.Win.Spread.FpSpread()
        Me.FpSpread1_Sheet1 = New FarPoint.Win.Spread.SheetView()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.RadioButton1 = New System.Windows.Forms.RadioButton()
        Me.RadioButton2 = New System.Windows.Forms.RadioButton()
        Me.RadioButton3 = New System.Windows.Forms.RadioButton()
        Me.Button3 = New System.Windows.Forms.Button()
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.OK_Button = New System.Windows.Forms.Button()
        Me.Cancel_Button = New System.Windows.Forms.Button()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.TabControl_EasyEdit_EasyPulse.SuspendLayout()
        Me.TabPage_EasyEdit.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.TabPage_EasyPulse.SuspendLayout()
        Me.Panel4.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.TabPage_Detail.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.TableLayoutPanel2.SuspendLayout()
        CType(Me.PictureBox9, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox8, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Trk_EasyPulse_Socket, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Trk_EasyPulse_Joint, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Trk_EasyPulse_Out, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.FpSpread1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.FpSpread1_Sheet1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 1
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.TabControl_EasyEdit_EasyPulse, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.TableLayoutPanel2, 0, 1)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 2
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 41.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(784, 601)
        Me.TableLayoutPanel1.TabIndex = 0
        '
        'TabControl_EasyEdit_EasyPulse
        '
        Me.TabControl_EasyEdit_EasyPulse.Controls.Add(Me.TabPage_EasyEdit)
        Me.TabControl_EasyEdit_EasyPulse.Controls.Add(Me.TabPage_EasyPulse)
        Me.TabControl_EasyEdit_EasyPulse.Controls.Add(Me.TabPage_Detail)
        Me.TabControl_EasyEdit_EasyPulse.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControl_EasyEdit_EasyPulse.Location = New System.Drawing.Point(3, 3)
        Me.TabControl_EasyEdit_EasyPulse.Name = "TabControl_EasyEdit_EasyPulse"
        Me.TabControl_EasyEdit_EasyPulse.SelectedIndex = 0
        Me.TabControl_EasyEdit_EasyPulse.Size = New System.Drawing.Size(778, 554)
        Me.TabControl_EasyEdit_EasyPulse.TabIndex = 0
        '
        'TabPage_EasyEdit
        '
        Me.TabPage_EasyEdit.Controls.Add(Me.Panel1)
        Me.TabPage_EasyEdit.Location = New System.Drawing.Point(4, 22)
        Me.TabPage_EasyEdit.Name = "TabPage_EasyEdit"
        Me.TabPage_EasyEdit.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage_EasyEdit.Size = New System.Drawing.Size(770, 528)
        Me.TabPage_EasyEdit.TabIndex = 0
        Me.TabPage_EasyEdit.Text = "Easy Edit"
        Me.TabPage_EasyEdit.UseVisualStyleBackColor = True
        '
        'Panel1
        '
        Me.Panel1.AutoScroll = True
        Me.Panel1.BackColor = System.Drawing.Color.White
        Me.Panel1.Controls.Add(Me.lblChNum)
        Me.Panel1.Controls.Add(Me.cmbChNum)
        Me.Panel1.Controls.Add(Me.lblChNm)
        Me.Panel1.Controls.Add(Me.txtChNm)
        Me.Panel1.Controls.Add(Me.lblP07_1)
        Me.Panel1.Controls.Add(Me.cmbMode)
        Me.Panel1.Controls.Add(Me.Button_QuickSet)
        Me.Panel1.Controls.Add(Me.Button1)
        Me.Panel1.Controls.Add(Me.PictureBox9)
        Me.Panel1.Controls.Add(Me.uctParaEasy_P03_11)
        Me.Panel1.Controls.Add(Me.uctParaEasy_P03_10)
        Me.Panel1.Controls.Add(Me.uctParaEasy_P03_9)
        Me.Panel1.Controls.Add(Me.uctParaEasy_P03_7)
        Me.Panel1.Controls.Add(Me.uctParaEasy_P03_4)
        Me.Panel1.Controls.Add(Me.uctParaEasy_P04_2)
        Me.Panel1.Controls.Add(Me.uctParaEasy_P04_4)
        Me.Panel1.Controls.Add(Me.uctParaEasy_P06_2)
        Me.Panel1.Controls.Add(Me.uctParaEasy_P06_3)
        Me.Panel1.Controls.Add(Me.ShapeContainer1)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(3, 3)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(764, 522)
        Me.Panel1.TabIndex = 0
        '
        'lblChNum
        '
        Me.lblChNum.AutoSize = True
        Me.lblChNum.Location = New System.Drawing.Point(12, 14)
        Me.lblChNum.Name = "lblChNum"
        Me.lblChNum.TabIndex = 0
        Me.lblChNum.Text = "CH No."
        '
        'cmbChNum
        '
        Me.cmbChNum.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbChNum.FormattingEnabled = True
        Me.cmbChNum.Location = New System.Drawing.Point(70, 10)
        Me.cmbChNum.Name = "cmbChNum"
        Me.cmbChNum.Size = New System.Drawing.Size(70, 20)
        Me.cmbChNum.TabIndex = 1
        '
        'lblChNm
        '
        Me.lblChNm.AutoSize = True
        Me.lblChNm.Location = New System.Drawing.Point(160, 14)
        Me.lblChNm.Name = "lblChNm"
        Me.lblChNm.TabIndex = 0
        Me.lblChNm.Text = "CH Name"
        '
        'txtChNm
        '
        Me.txtChNm.Location = New System.Drawing.Point(225, 10)
        Me.txtChNm.Name = "txtChNm"
        Me.txtChNm.Size = New System.Drawing.Size(200, 19)
        Me.txtChNm.TabIndex = 2
        '
        'lblP07_1
        '
        Me.lblP07_1.AutoSize = True
        Me.lblP07_1.Location = New System.Drawing.Point(445, 14)
        Me.lblP07_1.Name = "lblP07_1"
        Me.lblP07_1.TabIndex = 0
        Me.lblP07_1.Text = "Drive Mode"
        '
        'cmbMode
        '
        Me.cmbMode.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbMode.FormattingEnabled = True
        Me.cmbMode.Items.AddRange(New Object() {"DIRECT", "PULSE"})
        Me.cmbMode.Location = New System.Drawing.Point(525, 10)
        Me.cmbMode.Name = "cmbMode"
        Me.cmbMode.Size = New System.Drawing.Size(100, 20)
        Me.cmbMode.TabIndex = 3
        '
        'Button_QuickSet
        '
        Me.Button_QuickSet.UseVisualStyleBackColor = True
        Me.Button_QuickSet.Location = New System.Drawing.Point(645, 8)
        Me.Button_QuickSet.Name = "Button_QuickSet"
        Me.Button_QuickSet.Size = New System.Drawing.Size(110, 23)
        Me.Button_QuickSet.TabIndex = 4
        Me.Button_QuickSet.Text = "Quick Set"
        '
        'Button1
        '
        Me.Button1.UseVisualStyleBackColor = True
        Me.Button1.Visible = False
        Me.Button1.Location = New System.Drawing.Point(645, 36)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(110, 23)
        Me.Button1.TabIndex = 5
        Me.Button1.Text = "Button1"
        '
        'PictureBox9
        '
        Me.PictureBox9.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PictureBox9.Location = New System.Drawing.Point(708, 60)
        Me.PictureBox9.Name = "PictureBox9"
        Me.PictureBox9.Size = New System.Drawing.Size(48, 48)
        Me.PictureBox9.TabIndex = 6
        Me.PictureBox9.TabStop = False
        '
        'uctParaEasy_P03_11
        '
        Me.uctParaEasy_P03_11.BackColor = System.Drawing.Color.White
        Me.uctParaEasy_P03_11.Location = New System.Drawing.Point(12, 101)
        Me.uctParaEasy_P03_11.Name = "uctParaEasy_P03_11"
        Me.uctParaEasy_P03_11.Size = New System.Drawing.Size(277, 18)
        Me.uctParaEasy_P03_11.TabIndex = 7
        Me.uctParaEasy_P03_11.Text = "11.FINAL MAX TRQ"
        '
        'uctParaEasy_P03_10
        '
        Me.uctParaEasy_P03_10.BackColor = System.Drawing.Color.White
        Me.uctParaEasy_P03_10.Location = New System.Drawing.Point(12, 131)
        Me.uctParaEasy_P03_10.Name = "uctParaEasy_P03_10"
        Me.uctParaEasy_P03_10.Size = New System.Drawing.Size(277, 18)
        Me.uctParaEasy_P03_10.TabIndex = 8
        Me.uctParaEasy_P03_10.Text = "10.TARGET TRQ"
        '
        'uctParaEasy_P03_9
        '
        Me.uctParaEasy_P03_9.BackColor = System.Drawing.Color.White
        Me.uctParaEasy_P03_9.Location = New System.Drawing.Point(12, 161)
        Me.uctParaEasy_P03_9.Name = "uctParaEasy_P03_9"
        Me.uctParaEasy_P03_9.Size = New System.Drawing.Size(277, 18)
        Me.uctParaEasy_P03_9.TabIndex = 9
        Me.uctParaEasy_P03_9.Text = "9.FINAL MIN TRQ"
        '
        'uctParaEasy_P03_7
        '
        Me.uctParaEasy_P03_7.BackColor = System.Drawing.Color.White
        Me.uctParaEasy_P03_7.Location = New System.Drawing.Point(12, 271)
        Me.uctParaEasy_P03_7.Name = "uctParaEasy_P03_7"
        Me.uctParaEasy_P03_7.Size = New System.Drawing.Size(277, 18)
        Me.uctParaEasy_P03_7.TabIndex = 10
        Me.uctParaEasy_P03_7.Text = "7.ANGLE START TRQ"
        '
        'uctParaEasy_P03_4
        '
        Me.uctParaEasy_P03_4.BackColor = System.Drawing.Color.White
        Me.uctParaEasy_P03_4.Location = New System.Drawing.Point(12, 311)
        Me.uctParaEasy_P03_4.Name = "uctParaEasy_P03_4"
        Me.uctParaEasy_P03_4.Size = New System.Drawing.Size(277, 18)
        Me.uctParaEasy_P03_4.TabIndex = 11
        Me.uctParaEasy_P03_4.Text = "4.SEAT TRQ"
        '
        'uctParaEasy_P04_2
        '
        Me.uctParaEasy_P04_2.BackColor = System.Drawing.Color.White
        Me.uctParaEasy_P04_2.Location = New System.Drawing.Point(483, 412)
        Me.uctParaEasy_P04_2.Name = "uctParaEasy_P04_2"
        Me.uctParaEasy_P04_2.Size = New System.Drawing.Size(277, 18)
        Me.uctParaEasy_P04_2.TabIndex = 12
        Me.uctParaEasy_P04_2.Text = "2.MIN ANGLE"
        '
        'uctParaEasy_P04_4
        '
        Me.uctParaEasy_P04_4.BackColor = System.Drawing.Color.White
        Me.uctParaEasy_P04_4.Location = New System.Drawing.Point(483, 434)
        Me.uctParaEasy_P04_4.Name = "uctParaEasy_P04_4"
        Me.uctParaEasy_P04_4.Size = New System.Drawing.Size(277, 18)
        Me.uctParaEasy_P04_4.TabIndex = 13
        Me.uctParaEasy_P04_4.Text = "4.MAX ANGLE"
        '
        'uctParaEasy_P06_2
        '
        Me.uctParaEasy_P06_2.BackColor = System.Drawing.Color.White
        Me.uctParaEasy_P06_2.Location = New System.Drawing.Point(12, 466)
        Me.uctParaEasy_P06_2.Name = "uctParaEasy_P06_2"
        Me.uctParaEasy_P06_2.Size = New System.Drawing.Size(277, 18)
        Me.uctParaEasy_P06_2.TabIndex = 14
        Me.uctParaEasy_P06_2.Text = "2.FIRST SPEED"
        '
        'uctParaEasy_P06_3
        '
        Me.uctParaEasy_P06_3.BackColor = System.Drawing.Color.White
        Me.uctParaEasy_P06_3.Location = New System.Drawing.Point(12, 488)
        Me.uctParaEasy_P06_3.Name = "uctParaEasy_P06_3"
        Me.uctParaEasy_P06_3.Size = New System.Drawing.Size(277, 18)
        Me.uctParaEasy_P06_3.TabIndex = 15
        Me.uctParaEasy_P06_3.Text = "3.FINAL SPEED"
        '
        'ShapeContainer1
        '
        Me.ShapeContainer1.Location = New System.Drawing.Point(0, 0)
        Me.ShapeContainer1.Margin = New System.Windows.Forms.Padding(0)
        Me.ShapeContainer1.Name = "ShapeContainer1"
        Me.ShapeContainer1.Shapes.AddRange(New Microsoft.VisualBasic.PowerPacks.Shape() {Me.OvalShape7, Me.OvalShape5, Me.LineShape112, Me.LineShape108, Me.LineShape115, Me.LineShape114, Me.LineShape107, Me.LineShape106, Me.LineShape105, Me.LineShape103, Me.LineShape102, Me.LineShape101, Me.LineShape100, Me.LineShape99, Me.LineShape52, Me.LineShape64, Me.LineShape65, Me.LineShape66, Me.LineShape67, Me.LineShape68, Me.LineShape69, Me.LineShape70, Me.LineShape81, Me.LineShape82, Me.LineShape83, Me.RectangleShape8, Me.LineShape86, Me.LineShape87, Me.LineShape88, Me.LineShape95, Me.LineShape96, Me.LineShape97, Me.LineShape98})
        Me.ShapeContainer1.Size = New System.Drawing.Size(764, 522)
        Me.ShapeContainer1.TabIndex = 16
        Me.ShapeContainer1.TabStop = False
        '
        'OvalShape7
        '
        Me.OvalShape7.BackColor = System.Drawing.Color.Red
        Me.OvalShape7.BackStyle = Microsoft.VisualBasic.PowerPacks.BackStyle.Opaque
        Me.OvalShape7.BorderColor = System.Drawing.Color.Red
        Me.OvalShape7.Location = New System.Drawing.Point(465, 315)
        Me.OvalShape7.Name = "OvalShape7"
        Me.OvalShape7.Size = New System.Drawing.Size(10, 10)
        '
        'OvalShape5
        '
        Me.OvalShape5.BackColor = System.Drawing.Color.Red
        Me.OvalShape5.BackStyle = Microsoft.VisualBasic.PowerPacks.BackStyle.Opaque
        Me.OvalShape5.BorderColor = System.Drawing.Color.Red
        Me.OvalShape5.Location = New System.Drawing.Point(675, 135)
        Me.OvalShape5.Name = "OvalShape5"
        Me.OvalShape5.Size = New System.Drawing.Size(10, 10)
        '
        'LineShape112
        '
        Me.LineShape112.BorderColor = System.Drawing.Color.Gray
        Me.LineShape112.BorderStyle = System.Drawing.Drawing2D.DashStyle.Dash
        Me.LineShape112.Name = "LineShape112"
        Me.LineShape112.X1 = 560
        Me.LineShape112.X2 = 560
        Me.LineShape112.Y1 = 400
        Me.LineShape112.Y2 = 409
        '
        'LineShape108
        '
        Me.LineShape108.BorderColor = System.Drawing.Color.Gray
        Me.LineShape108.BorderStyle = System.Drawing.Drawing2D.DashStyle.Dash
        Me.LineShape108.Name = "LineShape108"
        Me.LineShape108.X1 = 289
        Me.LineShape108.X2 = 420
        Me.LineShape108.Y1 = 497
        Me.LineShape108.Y2 = 497
        '
        'LineShape115
        '
        Me.LineShape115.BorderColor = System.Drawing.Color.Gray
        Me.LineShape115.BorderStyle = System.Drawing.Drawing2D.DashStyle.Dash
        Me.LineShape115.Name = "LineShape115"
        Me.LineShape115.X1 = 640
        Me.LineShape115.X2 = 700
        Me.LineShape115.Y1 = 431
        Me.LineShape115.Y2 = 431
        '
        'LineShape114
        '
        Me.LineShape114.BorderColor = System.Drawing.Color.Gray
        Me.LineShape114.BorderStyle = System.Drawing.Drawing2D.DashStyle.Dash
        Me.LineShape114.Name = "LineShape114"
        Me.LineShape114.X1 = 560
        Me.LineShape114.X2 = 640
        Me.LineShape114.Y1 = 409
        Me.LineShape114.Y2 = 409
        '
        'LineShape107
        '
        Me.LineShape107.BorderColor = System.Drawing.Color.Gray
        Me.LineShape107.BorderStyle = System.Drawing.Drawing2D.DashStyle.Dash
        Me.LineShape107.Name = "LineShape107"
        Me.LineShape107.X1 = 289
        Me.LineShape107.X2 = 300
        Me.LineShape107.Y1 = 475
        Me.LineShape107.Y2 = 475
        '
        'LineShape106
        '
        Me.LineShape106.Name = "LineShape106"
        Me.LineShape106.X1 = 760
        Me.LineShape106.X2 = 750
        Me.LineShape106.Y1 = 400
        Me.LineShape106.Y2 = 405
        '
        'LineShape105
        '
        Me.LineShape105.Name = "LineShape105"
        Me.LineShape105.X1 = 760
        Me.LineShape105.X2 = 750
        Me.LineShape105.Y1 = 400
        Me.LineShape105.Y2 = 395
        '
        'LineShape103
        '
        Me.LineShape103.Name = "LineShape103"
        Me.LineShape103.X1 = 300
        Me.LineShape103.X2 = 305
        Me.LineShape103.Y1 = 60
        Me.LineShape103.Y2 = 70
        '
        'LineShape102
        '
        Me.LineShape102.Name = "LineShape102"
        Me.LineShape102.X1 = 300
        Me.LineShape102.X2 = 295
        Me.LineShape102.Y1 = 60
        Me.LineShape102.Y2 = 70
        '
        'LineShape101
        '
        Me.LineShape101.BorderColor = System.Drawing.Color.Blue
        Me.LineShape101.BorderWidth = 2
        Me.LineShape101.Name = "LineShape101"
        Me.LineShape101.X1 = 420
        Me.LineShape101.X2 = 500
        Me.LineShape101.Y1 = 500
        Me.LineShape101.Y2 = 500
        '
        'LineShape100
        '
        Me.LineShape100.BorderColor = System.Drawing.Color.Blue
        Me.LineShape100.BorderWidth = 2
        Me.LineShape100.Name = "LineShape100"
        Me.LineShape100.X1 = 420
        Me.LineShape100.X2 = 420
        Me.LineShape100.Y1 = 475
        Me.LineShape100.Y2 = 500
        '
        'LineShape99
        '
        Me.LineShape99.BorderColor = System.Drawing.Color.Blue
        Me.LineShape99.BorderWidth = 2
        Me.LineShape99.Name = "LineShape99"
        Me.LineShape99.X1 = 300
        Me.LineShape99.X2 = 420
        Me.LineShape99.Y1 = 475
        Me.LineShape99.Y2 = 475
        '
        'LineShape52
        '
        Me.LineShape52.Name = "LineShape52"
        Me.LineShape52.X1 = 300
        Me.LineShape52.X2 = 300
        Me.LineShape52.Y1 = 400
        Me.LineShape52.Y2 = 60
        '
        'LineShape64
        '
        Me.LineShape64.Name = "LineShape64"
        Me.LineShape64.X1 = 300
        Me.LineShape64.X2 = 760
        Me.LineShape64.Y1 = 400
        Me.LineShape64.Y2 = 400
        '
        'LineShape65
        '
        Me.LineShape65.BorderColor = System.Drawing.Color.Red
        Me.LineShape65.BorderWidth = 2
        Me.LineShape65.Name = "LineShape65"
        Me.LineShape65.X1 = 300
        Me.LineShape65.X2 = 420
        Me.LineShape65.Y1 = 395
        Me.LineShape65.Y2 = 380
        '
        'LineShape66
        '
        Me.LineShape66.BorderColor = System.Drawing.Color.Red
        Me.LineShape66.BorderWidth = 2
        Me.LineShape66.Name = "LineShape66"
        Me.LineShape66.X1 = 420
        Me.LineShape66.X2 = 470
        Me.LineShape66.Y1 = 380
        Me.LineShape66.Y2 = 320
        '
        'LineShape67
        '
        Me.LineShape67.BorderColor = System.Drawing.Color.Red
        Me.LineShape67.BorderWidth = 2
        Me.LineShape67.Name = "LineShape67"
        Me.LineShape67.X1 = 470
        Me.LineShape67.X2 = 560
        Me.LineShape67.Y1 = 320
        Me.LineShape67.Y2 = 280
        '
        'LineShape68
        '
        Me.LineShape68.BorderColor = System.Drawing.Color.Red
        Me.LineShape68.BorderWidth = 2
        Me.LineShape68.Name = "LineShape68"
        Me.LineShape68.X1 = 560
        Me.LineShape68.X2 = 680
        Me.LineShape68.Y1 = 280
        Me.LineShape68.Y2 = 140
        '
        'LineShape69
        '
        Me.LineShape69.BorderColor = System.Drawing.Color.Gray
        Me.LineShape69.BorderStyle = System.Drawing.Drawing2D.DashStyle.Dash
        Me.LineShape69.Name = "LineShape69"
        Me.LineShape69.X1 = 289
        Me.LineShape69.X2 = 470
        Me.LineShape69.Y1 = 320
        Me.LineShape69.Y2 = 320
        '
        'LineShape70
        '
        Me.LineShape70.BorderColor = System.Drawing.Color.Gray
        Me.LineShape70.BorderStyle = System.Drawing.Drawing2D.DashStyle.Dash
        Me.LineShape70.Name = "LineShape70"
        Me.LineShape70.X1 = 289
        Me.LineShape70.X2 = 560
        Me.LineShape70.Y1 = 280
        Me.LineShape70.Y2 = 280
        '
        'LineShape81
        '
        Me.LineShape81.BorderColor = System.Drawing.Color.Gray
        Me.LineShape81.BorderStyle = System.Drawing.Drawing2D.DashStyle.Dash
        Me.LineShape81.Name = "LineShape81"
        Me.LineShape81.X1 = 289
        Me.LineShape81.X2 = 700
        Me.LineShape81.Y1 = 170
        Me.LineShape81.Y2 = 170
        '
        'LineShape82
        '
        Me.LineShape82.BorderColor = System.Drawing.Color.Gray
        Me.LineShape82.BorderStyle = System.Drawing.Drawing2D.DashStyle.Dash
        Me.LineShape82.Name = "LineShape82"
        Me.LineShape82.X1 = 289
        Me.LineShape82.X2 = 700
        Me.LineShape82.Y1 = 140
        Me.LineShape82.Y2 = 140
        '
        'LineShape83
        '
        Me.LineShape83.BorderColor = System.Drawing.Color.Gray
        Me.LineShape83.BorderStyle = System.Drawing.Drawing2D.DashStyle.Dash
        Me.LineShape83.Name = "LineShape83"
        Me.LineShape83.X1 = 289
        Me.LineShape83.X2 = 700
        Me.LineShape83.Y1 = 110
        Me.LineShape83.Y2 = 110
        '
        'LineShape86
        '
        Me.LineShape86.BorderColor = System.Drawing.Color.Gray
        Me.LineShape86.BorderStyle = System.Drawing.Drawing2D.DashStyle.Dash
        Me.LineShape86.Name = "LineShape86"
        Me.LineShape86.X1 = 560
        Me.LineShape86.X2 = 560
        Me.LineShape86.Y1 = 280
        Me.LineShape86.Y2 = 400
        '
        'LineShape87
        '
        Me.LineShape87.BorderColor = System.Drawing.Color.Gray
        Me.LineShape87.BorderStyle = System.Drawing.Drawing2D.DashStyle.Dash
        Me.LineShape87.Name = "LineShape87"
        Me.LineShape87.X1 = 640
        Me.LineShape87.X2 = 640
        Me.LineShape87.Y1 = 170
        Me.LineShape87.Y2 = 400
        '
        'LineShape88
        '
        Me.LineShape88.BorderColor = System.Drawing.Color.Gray
        Me.LineShape88.BorderStyle = System.Drawing.Drawing2D.DashStyle.Dash
        Me.LineShape88.Name = "LineShape88"
        Me.LineShape88.X1 = 700
        Me.LineShape88.X2 = 700
        Me.LineShape88.Y1 = 170
        Me.LineShape88.Y2 = 400
        '
        'LineShape95
        '
        Me.LineShape95.BorderColor = System.Drawing.Color.Gray
        Me.LineShape95.BorderStyle = System.Drawing.Drawing2D.DashStyle.Dash
        Me.LineShape95.Name = "LineShape95"
        Me.LineShape95.X1 = 640
        Me.LineShape95.X2 = 640
        Me.LineShape95.Y1 = 400
        Me.LineShape95.Y2 = 421
        '
        'LineShape96
        '
        Me.LineShape96.BorderColor = System.Drawing.Color.Gray
        Me.LineShape96.BorderStyle = System.Drawing.Drawing2D.DashStyle.Dash
        Me.LineShape96.Name = "LineShape96"
        Me.LineShape96.X1 = 700
        Me.LineShape96.X2 = 700
        Me.LineShape96.Y1 = 400
        Me.LineShape96.Y2 = 443
        '
        'LineShape97
        '
        Me.LineShape97.Name = "LineShape97"
        Me.LineShape97.X1 = 300
        Me.LineShape97.X2 = 300
        Me.LineShape97.Y1 = 460
        Me.LineShape97.Y2 = 520
        '
        'LineShape98
        '
        Me.LineShape98.Name = "LineShape98"
        Me.LineShape98.X1 = 300
        Me.LineShape98.X2 = 520
        Me.LineShape98.Y1 = 520
        Me.LineShape98.Y2 = 520
        '
        'RectangleShape8
        '
        Me.RectangleShape8.BorderColor = System.Drawing.Color.Goldenrod
        Me.RectangleShape8.BorderWidth = 2
        Me.RectangleShape8.Location = New System.Drawing.Point(640, 110)
        Me.RectangleShape8.Name = "RectangleShape8"
        Me.RectangleShape8.Size = New System.Drawing.Size(60, 60)
        '
        'TabPage_EasyPulse
        '
        Me.TabPage_EasyPulse.Controls.Add(Me.Panel4)
        Me.TabPage_EasyPulse.Location = New System.Drawing.Point(4, 22)
        Me.TabPage_EasyPulse.Name = "TabPage_EasyPulse"
        Me.TabPage_EasyPulse.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage_EasyPulse.Size = New System.Drawing.Size(770, 528)
        Me.TabPage_EasyPulse.TabIndex = 1
        Me.TabPage_EasyPulse.Text = "Easy Pulse"
        Me.TabPage_EasyPulse.UseVisualStyleBackColor = True
        '
        'Panel4
        '
        Me.Panel4.AutoScroll = True
        Me.Panel4.Controls.Add(Me.lblChNum_Pulse)
        Me.Panel4.Controls.Add(Me.cmbChNum_Pulse)
        Me.Panel4.Controls.Add(Me.lblChNm_Pulse)
        Me.Panel4.Controls.Add(Me.txtChNm_Pulse)
        Me.Panel4.Controls.Add(Me.lblP07_1_Pulse)
        Me.Panel4.Controls.Add(Me.cmbMode_Pulse)
        Me.Panel4.Controls.Add(Me.Chk_EasyPulse)
        Me.Panel4.Controls.Add(Me.Label4)
        Me.Panel4.Controls.Add(Me.GroupBox1)
        Me.Panel4.Controls.Add(Me.GroupBox2)
        Me.Panel4.Controls.Add(Me.GroupBox4)
        Me.Panel4.Controls.Add(Me.Label19)
        Me.Panel4.Controls.Add(Me.Txb_AutoSetMoni)
        Me.Panel4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel4.Location = New System.Drawing.Point(3, 3)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(764, 522)
        Me.Panel4.TabIndex = 0
        '
        'lblChNum_Pulse
        '
        Me.lblChNum_Pulse.AutoSize = True
        Me.lblChNum_Pulse.Location = New System.Drawing.Point(12, 14)
        Me.lblChNum_Pulse.Name = "lblChNum_Pulse"
        Me.lblChNum_Pulse.TabIndex = 0
        Me.lblChNum_Pulse.Text = "CH No."
        '
        'cmbChNum_Pulse
        '
        Me.cmbChNum_Pulse.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbChNum_Pulse.FormattingEnabled = True
        Me.cmbChNum_Pulse.Location = New System.Drawing.Point(70, 10)
        Me.cmbChNum_Pulse.Name = "cmbChNum_Pulse"
        Me.cmbChNum_Pulse.Size = New System.Drawing.Size(70, 20)
        Me.cmbChNum_Pulse.TabIndex = 1
        '
        'lblChNm_Pulse
        '
        Me.lblChNm_Pulse.AutoSize = True
        Me.lblChNm_Pulse.Location = New System.Drawing.Point(160, 14)
        Me.lblChNm_Pulse.Name = "lblChNm_Pulse"
        Me.lblChNm_Pulse.TabIndex = 0
        Me.lblChNm_Pulse.Text = "CH Name"
        '
        'txtChNm_Pulse
        '
        Me.txtChNm_Pulse.Location = New System.Drawing.Point(225, 10)
        Me.txtChNm_Pulse.Name = "txtChNm_Pulse"
        Me.txtChNm_Pulse.Size = New System.Drawing.Size(200, 19)
        Me.txtChNm_Pulse.TabIndex = 2
        '
        'lblP07_1_Pulse
        '
        Me.lblP07_1_Pulse.AutoSize = True
        Me.lblP07_1_Pulse.Location = New System.Drawing.Point(445, 14)
        Me.lblP07_1_Pulse.Name = "lblP07_1_Pulse"
        Me.lblP07_1_Pulse.TabIndex = 0
        Me.lblP07_1_Pulse.Text = "Drive Mode"
        '
        'cmbMode_Pulse
        '
        Me.cmbMode_Pulse.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbMode_Pulse.FormattingEnabled = True
        Me.cmbMode_Pulse.Items.AddRange(New Object() {"DIRECT", "PULSE"})
        Me.cmbMode_Pulse.Location = New System.Drawing.Point(525, 10)
        Me.cmbMode_Pulse.Name = "cmbMode_Pulse"
        Me.cmbMode_Pulse.Size = New System.Drawing.Size(100, 20)
        Me.cmbMode_Pulse.TabIndex = 3
        '
        'Chk_EasyPulse
        '
        Me.Chk_EasyPulse.AutoSize = True
        Me.Chk_EasyPulse.UseVisualStyleBackColor = True
        Me.Chk_EasyPulse.Location = New System.Drawing.Point(12, 44)
        Me.Chk_EasyPulse.Name = "Chk_EasyPulse"
        Me.Chk_EasyPulse.Size = New System.Drawing.Size(160, 16)
        Me.Chk_EasyPulse.TabIndex = 4
        Me.Chk_EasyPulse.Text = "PULSE OUT THROTTLE"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(190, 45)
        Me.Label4.Name = "Label4"
        Me.Label4.TabIndex = 0
        Me.Label4.Text = "Set the socket length, the joint and the output; the pulse settings follow."
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Label11)
        Me.GroupBox1.Controls.Add(Me.PictureBox1)
        Me.GroupBox1.Controls.Add(Me.Trk_EasyPulse_Socket)
        Me.GroupBox1.Controls.Add(Me.PictureBox2)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.ShapeContainer3)
        Me.GroupBox1.Location = New System.Drawing.Point(12, 70)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(740, 110)
        Me.GroupBox1.TabIndex = 5
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "SOCKET"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(30, 20)
        Me.Label11.Name = "Label11"
        Me.Label11.TabIndex = 0
        Me.Label11.Text = "Length of the socket and extension"
        '
        'PictureBox1
        '
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PictureBox1.Location = New System.Drawing.Point(20, 40)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(48, 48)
        Me.PictureBox1.TabIndex = 1
        Me.PictureBox1.TabStop = False
        '
        'Trk_EasyPulse_Socket
        '
        Me.Trk_EasyPulse_Socket.LargeChange = 1
        Me.Trk_EasyPulse_Socket.Maximum = 8
        Me.Trk_EasyPulse_Socket.Location = New System.Drawing.Point(80, 30)
        Me.Trk_EasyPulse_Socket.Name = "Trk_EasyPulse_Socket"
        Me.Trk_EasyPulse_Socket.Size = New System.Drawing.Size(580, 45)
        Me.Trk_EasyPulse_Socket.TabIndex = 0
        '
        'PictureBox2
        '
        Me.PictureBox2.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PictureBox2.Location = New System.Drawing.Point(672, 40)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New System.Drawing.Size(48, 48)
        Me.PictureBox2.TabIndex = 2
        Me.PictureBox2.TabStop = False
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(84, 80)
        Me.Label1.Name = "Label1"
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Short"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(348, 80)
        Me.Label3.Name = "Label3"
        Me.Label3.TabIndex = 0
        Me.Label3.Text = "Socket length"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(620, 80)
        Me.Label2.Name = "Label2"
        Me.Label2.TabIndex = 0
        Me.Label2.Text = "Long"
        '
        'ShapeContainer3
        '
        Me.ShapeContainer3.Location = New System.Drawing.Point(3, 15)
        Me.ShapeContainer3.Margin = New System.Windows.Forms.Padding(0)
        Me.ShapeContainer3.Name = "ShapeContainer3"
        Me.ShapeContainer3.Shapes.AddRange(New Microsoft.VisualBasic.PowerPacks.Shape() {Me.OvalShape3})
        Me.ShapeContainer3.Size = New System.Drawing.Size(734, 92)
        Me.ShapeContainer3.TabIndex = 3
        Me.ShapeContainer3.TabStop = False
        '
        'OvalShape3
        '
        Me.OvalShape3.BackColor = System.Drawing.Color.SteelBlue
        Me.OvalShape3.BackStyle = Microsoft.VisualBasic.PowerPacks.BackStyle.Opaque
        Me.OvalShape3.BorderColor = System.Drawing.Color.SteelBlue
        Me.OvalShape3.Location = New System.Drawing.Point(8, 6)
        Me.OvalShape3.Name = "OvalShape3"
        Me.OvalShape3.Size = New System.Drawing.Size(12, 12)
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.Label12)
        Me.GroupBox2.Controls.Add(Me.PictureBox3)
        Me.GroupBox2.Controls.Add(Me.PictureBox4)
        Me.GroupBox2.Controls.Add(Me.Trk_EasyPulse_Joint)
        Me.GroupBox2.Controls.Add(Me.PictureBox5)
        Me.GroupBox2.Controls.Add(Me.PictureBox6)
        Me.GroupBox2.Controls.Add(Me.Label5)
        Me.GroupBox2.Controls.Add(Me.Label6)
        Me.GroupBox2.Controls.Add(Me.Label7)
        Me.GroupBox2.Controls.Add(Me.Label8)
        Me.GroupBox2.Controls.Add(Me.Label9)
        Me.GroupBox2.Controls.Add(Me.Label10)
        Me.GroupBox2.Controls.Add(Me.ShapeContainer4)
        Me.GroupBox2.Location = New System.Drawing.Point(12, 190)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(740, 110)
        Me.GroupBox2.TabIndex = 6
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "JOINT"
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(30, 20)
        Me.Label12.Name = "Label12"
        Me.Label12.TabIndex = 0
        Me.Label12.Text = "Hardness of the joint"
        '
        'PictureBox3
        '
        Me.PictureBox3.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PictureBox3.Location = New System.Drawing.Point(20, 40)
        Me.PictureBox3.Name = "PictureBox3"
        Me.PictureBox3.Size = New System.Drawing.Size(48, 48)
        Me.PictureBox3.TabIndex = 1
        Me.PictureBox3.TabStop = False
        '
        'PictureBox4
        '
        Me.PictureBox4.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PictureBox4.Location = New System.Drawing.Point(72, 40)
        Me.PictureBox4.Name = "PictureBox4"
        Me.PictureBox4.Size = New System.Drawing.Size(48, 48)
        Me.PictureBox4.TabIndex = 2
        Me.PictureBox4.TabStop = False
        '
        'Trk_EasyPulse_Joint
        '
        Me.Trk_EasyPulse_Joint.LargeChange = 1
        Me.Trk_EasyPulse_Joint.Maximum = 8
        Me.Trk_EasyPulse_Joint.Location = New System.Drawing.Point(130, 30)
        Me.Trk_EasyPulse_Joint.Name = "Trk_EasyPulse_Joint"
        Me.Trk_EasyPulse_Joint.Size = New System.Drawing.Size(480, 45)
        Me.Trk_EasyPulse_Joint.TabIndex = 0
        '
        'PictureBox5
        '
        Me.PictureBox5.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PictureBox5.Location = New System.Drawing.Point(620, 40)
        Me.PictureBox5.Name = "PictureBox5"
        Me.PictureBox5.Size = New System.Drawing.Size(48, 48)
        Me.PictureBox5.TabIndex = 3
        Me.PictureBox5.TabStop = False
        '
        'PictureBox6
        '
        Me.PictureBox6.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PictureBox6.Location = New System.Drawing.Point(672, 40)
        Me.PictureBox6.Name = "PictureBox6"
        Me.PictureBox6.Size = New System.Drawing.Size(48, 48)
        Me.PictureBox6.TabIndex = 4
        Me.PictureBox6.TabStop = False
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(134, 80)
        Me.Label5.Name = "Label5"
        Me.Label5.TabIndex = 0
        Me.Label5.Text = "Hard"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(180, 80)
        Me.Label9.Name = "Label9"
        Me.Label9.TabIndex = 0
        Me.Label9.Text = "(metal to metal)"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(348, 80)
        Me.Label7.Name = "Label7"
        Me.Label7.TabIndex = 0
        Me.Label7.Text = "Joint"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(410, 80)
        Me.Label10.Name = "Label10"
        Me.Label10.TabIndex = 0
        Me.Label10.Text = "(gasket, spring washer)"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(575, 80)
        Me.Label6.Name = "Label6"
        Me.Label6.TabIndex = 0
        Me.Label6.Text = "Soft"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(330, 20)
        Me.Label8.Name = "Label8"
        Me.Label8.TabIndex = 0
        Me.Label8.Text = "Drive slope follows the joint"
        '
        'ShapeContainer4
        '
        Me.ShapeContainer4.Location = New System.Drawing.Point(3, 15)
        Me.ShapeContainer4.Margin = New System.Windows.Forms.Padding(0)
        Me.ShapeContainer4.Name = "ShapeContainer4"
        Me.ShapeContainer4.Shapes.AddRange(New Microsoft.VisualBasic.PowerPacks.Shape() {Me.OvalShape4})
        Me.ShapeContainer4.Size = New System.Drawing.Size(734, 92)
        Me.ShapeContainer4.TabIndex = 5
        Me.ShapeContainer4.TabStop = False
        '
        'OvalShape4
        '
        Me.OvalShape4.BackColor = System.Drawing.Color.SteelBlue
        Me.OvalShape4.BackStyle = Microsoft.VisualBasic.PowerPacks.BackStyle.Opaque
        Me.OvalShape4.BorderColor = System.Drawing.Color.SteelBlue
        Me.OvalShape4.Location = New System.Drawing.Point(8, 6)
        Me.OvalShape4.Name = "OvalShape4"
        Me.OvalShape4.Size = New System.Drawing.Size(12, 12)
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.Label13)
        Me.GroupBox4.Controls.Add(Me.PictureBox7)
        Me.GroupBox4.Controls.Add(Me.Trk_EasyPulse_Out)
        Me.GroupBox4.Controls.Add(Me.PictureBox8)
        Me.GroupBox4.Controls.Add(Me.Label17)
        Me.GroupBox4.Controls.Add(Me.Label18)
        Me.GroupBox4.Controls.Add(Me.ShapeContainer5)
        Me.GroupBox4.Location = New System.Drawing.Point(12, 310)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(740, 110)
        Me.GroupBox4.TabIndex = 7
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "OUTPUT"
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(30, 20)
        Me.Label13.Name = "Label13"
        Me.Label13.TabIndex = 0
        Me.Label13.Text = "Adjustment of the pulse level"
        '
        'PictureBox7
        '
        Me.PictureBox7.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PictureBox7.Location = New System.Drawing.Point(20, 40)
        Me.PictureBox7.Name = "PictureBox7"
        Me.PictureBox7.Size = New System.Drawing.Size(48, 48)
        Me.PictureBox7.TabIndex = 1
        Me.PictureBox7.TabStop = False
        '
        'Trk_EasyPulse_Out
        '
        Me.Trk_EasyPulse_Out.LargeChange = 1
        Me.Trk_EasyPulse_Out.Maximum = 8
        Me.Trk_EasyPulse_Out.Location = New System.Drawing.Point(80, 30)
        Me.Trk_EasyPulse_Out.Name = "Trk_EasyPulse_Out"
        Me.Trk_EasyPulse_Out.Size = New System.Drawing.Size(580, 45)
        Me.Trk_EasyPulse_Out.TabIndex = 0
        '
        'PictureBox8
        '
        Me.PictureBox8.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PictureBox8.Location = New System.Drawing.Point(672, 40)
        Me.PictureBox8.Name = "PictureBox8"
        Me.PictureBox8.Size = New System.Drawing.Size(48, 48)
        Me.PictureBox8.TabIndex = 2
        Me.PictureBox8.TabStop = False
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Location = New System.Drawing.Point(84, 80)
        Me.Label17.Name = "Label17"
        Me.Label17.TabIndex = 0
        Me.Label17.Text = "High"
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Location = New System.Drawing.Point(625, 80)
        Me.Label18.Name = "Label18"
        Me.Label18.TabIndex = 0
        Me.Label18.Text = "Low"
        '
        'ShapeContainer5
        '
        Me.ShapeContainer5.Location = New System.Drawing.Point(3, 15)
        Me.ShapeContainer5.Margin = New System.Windows.Forms.Padding(0)
        Me.ShapeContainer5.Name = "ShapeContainer5"
        Me.ShapeContainer5.Shapes.AddRange(New Microsoft.VisualBasic.PowerPacks.Shape() {Me.OvalShape6})
        Me.ShapeContainer5.Size = New System.Drawing.Size(734, 92)
        Me.ShapeContainer5.TabIndex = 3
        Me.ShapeContainer5.TabStop = False
        '
        'OvalShape6
        '
        Me.OvalShape6.BackColor = System.Drawing.Color.SteelBlue
        Me.OvalShape6.BackStyle = Microsoft.VisualBasic.PowerPacks.BackStyle.Opaque
        Me.OvalShape6.BorderColor = System.Drawing.Color.SteelBlue
        Me.OvalShape6.Location = New System.Drawing.Point(8, 6)
        Me.OvalShape6.Name = "OvalShape6"
        Me.OvalShape6.Size = New System.Drawing.Size(12, 12)
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Visible = False
        Me.Label19.Location = New System.Drawing.Point(12, 430)
        Me.Label19.Name = "Label19"
        Me.Label19.TabIndex = 0
        Me.Label19.Text = "Monitor"
        '
        'Txb_AutoSetMoni
        '
        Me.Txb_AutoSetMoni.Multiline = True
        Me.Txb_AutoSetMoni.ReadOnly = True
        Me.Txb_AutoSetMoni.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.Txb_AutoSetMoni.Visible = False
        Me.Txb_AutoSetMoni.Location = New System.Drawing.Point(12, 446)
        Me.Txb_AutoSetMoni.Name = "Txb_AutoSetMoni"
        Me.Txb_AutoSetMoni.Size = New System.Drawing.Size(740, 70)
        Me.Txb_AutoSetMoni.TabIndex = 8
        '
        'TabPage_Detail
        '
        Me.TabPage_Detail.Controls.Add(Me.FpSpread1)
        Me.TabPage_Detail.Controls.Add(Me.Panel3)
        Me.TabPage_Detail.Location = New System.Drawing.Point(4, 22)
        Me.TabPage_Detail.Name = "TabPage_Detail"
        Me.TabPage_Detail.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage_Detail.Size = New System.Drawing.Size(770, 528)
        Me.TabPage_Detail.TabIndex = 2
        Me.TabPage_Detail.Text = "Detail"
        Me.TabPage_Detail.UseVisualStyleBackColor = True
        '
        'Panel3
        '
        Me.Panel3.Controls.Add(Me.RadioButton1)
        Me.Panel3.Controls.Add(Me.RadioButton2)
        Me.Panel3.Controls.Add(Me.RadioButton3)
        Me.Panel3.Controls.Add(Me.Button3)
        Me.Panel3.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel3.Location = New System.Drawing.Point(3, 3)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(764, 28)
        Me.Panel3.TabIndex = 1
        Me.Panel3.Visible = False
        '
        'RadioButton1
        '
        Me.RadioButton1.AutoSize = True
        Me.RadioButton1.UseVisualStyleBackColor = True
        Me.RadioButton1.Location = New System.Drawing.Point(8, 6)
        Me.RadioButton1.Name = "RadioButton1"
        Me.RadioButton1.Size = New System.Drawing.Size(100, 16)
        Me.RadioButton1.TabIndex = 0
        Me.RadioButton1.Text = "RadioButton1"
        '
        'RadioButton2
        '
        Me.RadioButton2.AutoSize = True
        Me.RadioButton2.UseVisualStyleBackColor = True
        Me.RadioButton2.Location = New System.Drawing.Point(118, 6)
        Me.RadioButton2.Name = "RadioButton2"
        Me.RadioButton2.Size = New System.Drawing.Size(100, 16)
        Me.RadioButton2.TabIndex = 1
        Me.RadioButton2.Text = "RadioButton2"
        '
        'RadioButton3
        '
        Me.RadioButton3.AutoSize = True
        Me.RadioButton3.UseVisualStyleBackColor = True
        Me.RadioButton3.Checked = True
        Me.RadioButton3.TabStop = True
        Me.RadioButton3.Location = New System.Drawing.Point(228, 6)
        Me.RadioButton3.Name = "RadioButton3"
        Me.RadioButton3.Size = New System.Drawing.Size(100, 16)
        Me.RadioButton3.TabIndex = 2
        Me.RadioButton3.Text = "RadioButton3"
        '
        'Button3
        '
        Me.Button3.UseVisualStyleBackColor = True
        Me.Button3.Location = New System.Drawing.Point(650, 2)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(110, 23)
        Me.Button3.TabIndex = 3
        Me.Button3.Text = "Button3"
        '
        'FpSpread1
        '
        Me.FpSpread1.AccessibleDescription = "FpSpread1, Sheet1, Row 0, Column 0, "
        Me.FpSpread1.AllowUserZoom = False
        Me.FpSpread1.AutoClipboard = False
        Me.FpSpread1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.FpSpread1.ColumnSplitBoxPolicy = FarPoint.Win.Spread.SplitBoxPolicy.Never
        Me.FpSpread1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.FpSpread1.EditModeReplace = True
        Me.FpSpread1.HorizontalScrollBar.Buttons = (New FarPoint.Win.Spread.FpScrollBarButtonCollection("BackwardLineButton,ThumbTrack,ForwardLineButton"))
        Me.FpSpread1.HorizontalScrollBar.Name = ""
        Me.FpSpread1.HorizontalScrollBar.Renderer = DefaultScrollBarRenderer1
        Me.FpSpread1.HorizontalScrollBar.TabIndex = 0
        Me.FpSpread1.HorizontalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.AsNeeded
        Me.FpSpread1.Location = New System.Drawing.Point(3, 31)
        Me.FpSpread1.Name = "FpSpread1"
        TextCellType1.ReadOnly = True
        TextCellType1.Static = True
        NamedStyle1.BackColor = System.Drawing.Color.PaleTurquoise
        NamedStyle1.Border = LineBorder1
        NamedStyle1.CellType = TextCellType1
        NamedStyle1.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        NamedStyle1.HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
        NamedStyle1.NoteIndicatorColor = System.Drawing.Color.Red
        NamedStyle1.Renderer = TextCellType1
        NamedStyle1.VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        TextCellType2.ReadOnly = True
        TextCellType2.Static = True
        NamedStyle2.BackColor = System.Drawing.Color.Cyan
        NamedStyle2.Border = LineBorder1
        NamedStyle2.CellType = TextCellType2
        NamedStyle2.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        NamedStyle2.HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
        NamedStyle2.Locked = True
        NamedStyle2.NoteIndicatorColor = System.Drawing.Color.Red
        NamedStyle2.Renderer = TextCellType2
        NamedStyle2.VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        TextCellType3.ReadOnly = True
        TextCellType3.Static = True
        NamedStyle3.BackColor = System.Drawing.Color.PaleTurquoise
        NamedStyle3.Border = LineBorder1
        NamedStyle3.CellType = TextCellType3
        NamedStyle3.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        NamedStyle3.HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        NamedStyle3.NoteIndicatorColor = System.Drawing.Color.Red
        NamedStyle3.Renderer = TextCellType3
        NamedStyle3.VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        TextCellType4.MaxLength = 20
        NamedStyle4.Border = LineBorder1
        NamedStyle4.CellType = TextCellType4
        NamedStyle4.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        NamedStyle4.HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
        NamedStyle4.NoteIndicatorColor = System.Drawing.Color.Red
        NamedStyle4.Renderer = TextCellType4
        NamedStyle4.VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        TextCellType5.ReadOnly = True
        TextCellType5.Static = True
        NamedStyle5.Border = LineBorder1
        NamedStyle5.CellType = TextCellType5
        NamedStyle5.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        NamedStyle5.HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Right
        NamedStyle5.Locked = True
        NamedStyle5.NoteIndicatorColor = System.Drawing.Color.Red
        NamedStyle5.Renderer = TextCellType5
        NamedStyle5.VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        ButtonCellType1.ButtonColor2 = System.Drawing.SystemColors.ButtonFace
        NamedStyle6.Border = LineBorder1
        NamedStyle6.CellType = ButtonCellType1
        NamedStyle6.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        NamedStyle6.HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        NamedStyle6.NoteIndicatorColor = System.Drawing.Color.Red
        NamedStyle6.Renderer = ButtonCellType1
        NamedStyle6.VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        ComboBoxCellType1.ButtonAlign = FarPoint.Win.ButtonAlign.Right
        ComboBoxCellType1.EditorValue = FarPoint.Win.Spread.CellType.EditorValue.Index
        ComboBoxCellType1.MaxDrop = 10
        NamedStyle7.Border = LineBorder1
        NamedStyle7.CellType = ComboBoxCellType1
        NamedStyle7.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        NamedStyle7.HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
        NamedStyle7.NoteIndicatorColor = System.Drawing.Color.Red
        NamedStyle7.Renderer = ComboBoxCellType1
        NamedStyle7.VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        ComboBoxCellType2.ButtonAlign = FarPoint.Win.ButtonAlign.Right
        ComboBoxCellType2.EditorValue = FarPoint.Win.Spread.CellType.EditorValue.ItemData
        ComboBoxCellType2.MaxDrop = 10
        NamedStyle8.Border = LineBorder1
        NamedStyle8.CellType = ComboBoxCellType2
        NamedStyle8.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        NamedStyle8.HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
        NamedStyle8.NoteIndicatorColor = System.Drawing.Color.Red
        NamedStyle8.Renderer = ComboBoxCellType2
        NamedStyle8.VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        ComboBoxCellType3.ButtonAlign = FarPoint.Win.ButtonAlign.Right
        ComboBoxCellType3.EditorValue = FarPoint.Win.Spread.CellType.EditorValue.Index
        ComboBoxCellType3.Items = New String() {"OFF", "ON"}
        ComboBoxCellType3.MaxDrop = 10
        NamedStyle9.Border = LineBorder1
        NamedStyle9.CellType = ComboBoxCellType3
        NamedStyle9.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        NamedStyle9.HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
        NamedStyle9.NoteIndicatorColor = System.Drawing.Color.Red
        NamedStyle9.Renderer = ComboBoxCellType3
        NamedStyle9.VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        ComboBoxCellType4.ButtonAlign = FarPoint.Win.ButtonAlign.Right
        ComboBoxCellType4.EditorValue = FarPoint.Win.Spread.CellType.EditorValue.Index
        ComboBoxCellType4.Items = New String() {"DIRECT", "PULSE"}
        ComboBoxCellType4.MaxDrop = 10
        NamedStyle10.Border = LineBorder1
        NamedStyle10.CellType = ComboBoxCellType4
        NamedStyle10.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        NamedStyle10.HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
        NamedStyle10.NoteIndicatorColor = System.Drawing.Color.Red
        NamedStyle10.Renderer = ComboBoxCellType4
        NamedStyle10.VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        ComboBoxCellType5.ButtonAlign = FarPoint.Win.ButtonAlign.Right
        ComboBoxCellType5.EditorValue = FarPoint.Win.Spread.CellType.EditorValue.Index
        ComboBoxCellType5.Items = New String() {"CW", "CCW"}
        ComboBoxCellType5.MaxDrop = 10
        NamedStyle11.Border = LineBorder1
        NamedStyle11.CellType = ComboBoxCellType5
        NamedStyle11.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        NamedStyle11.HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
        NamedStyle11.NoteIndicatorColor = System.Drawing.Color.Red
        NamedStyle11.Renderer = ComboBoxCellType5
        NamedStyle11.VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        ComboBoxCellType6.ButtonAlign = FarPoint.Win.ButtonAlign.Right
        ComboBoxCellType6.EditorValue = FarPoint.Win.Spread.CellType.EditorValue.Index
        ComboBoxCellType6.Items = New String() {"OK COUNT", "ALL COUNT", "OK UP COUNT", "ALL UP COUNT"}
        ComboBoxCellType6.MaxDrop = 10
        NamedStyle12.Border = LineBorder1
        NamedStyle12.CellType = ComboBoxCellType6
        NamedStyle12.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        NamedStyle12.HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
        NamedStyle12.NoteIndicatorColor = System.Drawing.Color.Red
        NamedStyle12.Renderer = ComboBoxCellType6
        NamedStyle12.VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        ComboBoxCellType7.ButtonAlign = FarPoint.Win.ButtonAlign.Right
        ComboBoxCellType7.EditorValue = FarPoint.Win.Spread.CellType.EditorValue.Index
        ComboBoxCellType7.Items = New String() {"ON", "OFF"}
        ComboBoxCellType7.MaxDrop = 10
        NamedStyle13.Border = LineBorder1
        NamedStyle13.CellType = ComboBoxCellType7
        NamedStyle13.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        NamedStyle13.HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
        NamedStyle13.NoteIndicatorColor = System.Drawing.Color.Red
        NamedStyle13.Renderer = ComboBoxCellType7
        NamedStyle13.VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.FpSpread1.NamedStyles.AddRange(New FarPoint.Win.Spread.NamedStyle() {NamedStyle1, NamedStyle2, NamedStyle3, NamedStyle4, NamedStyle5, NamedStyle6, NamedStyle7, NamedStyle8, NamedStyle9, NamedStyle10, NamedStyle11, NamedStyle12, NamedStyle13})
        Me.FpSpread1.RowSplitBoxPolicy = FarPoint.Win.Spread.SplitBoxPolicy.Never
        Me.FpSpread1.ScrollBarTrackPolicy = FarPoint.Win.Spread.ScrollBarTrackPolicy.Both
        Me.FpSpread1.Sheets.AddRange(New FarPoint.Win.Spread.SheetView() {Me.FpSpread1_Sheet1})
        Me.FpSpread1.Size = New System.Drawing.Size(764, 494)
        Me.FpSpread1.TabIndex = 0
        Me.FpSpread1.TabStripPolicy = FarPoint.Win.Spread.TabStripPolicy.Never
        Me.FpSpread1.VerticalScrollBar.Buttons = (New FarPoint.Win.Spread.FpScrollBarButtonCollection("BackwardLineButton,ThumbTrack,ForwardLineButton"))
        Me.FpSpread1.VerticalScrollBar.Name = ""
        Me.FpSpread1.VerticalScrollBar.Renderer = DefaultScrollBarRenderer2
        Me.FpSpread1.VerticalScrollBar.TabIndex = 1
        Me.FpSpread1.VerticalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.AsNeeded
        '
        'FpSpread1_Sheet1
        '
        Me.FpSpread1_Sheet1.Reset()
        Me.FpSpread1_Sheet1.SheetName = "Sheet1"
        '  Formulas and custom names must be loaded with R1C1 reference style
        Me.FpSpread1_Sheet1.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.R1C1
        Me.FpSpread1_Sheet1.ColumnCount = 102
        Me.FpSpread1_Sheet1.RowCount = 157
        Me.FpSpread1_Sheet1.Cells.Get(0, 3).StyleName = "ButtonBase"
        Me.FpSpread1_Sheet1.Cells.Get(1, 3).StyleName = "TextLock"
        Me.FpSpread1_Sheet1.Cells.Get(2, 3).StyleName = "TextBase"
        Me.FpSpread1_Sheet1.Cells.Get(1, 1).Value = "CHANNEL NO."
        Me.FpSpread1_Sheet1.Cells.Get(2, 1).Value = "CHANNEL NAME"
        Me.FpSpread1_Sheet1.Cells.Get(3, 0).Value = "P01"
        Me.FpSpread1_Sheet1.Cells.Get(3, 1).Value = "CHANNEL SPAN"
        Me.FpSpread1_Sheet1.Cells.Get(4, 1).Value = "1.CH SPAN"
        Me.FpSpread1_Sheet1.Cells.Get(5, 1).Value = "2.ANGLE SPAN"
        Me.FpSpread1_Sheet1.Cells.Get(6, 0).Value = "P02"
        Me.FpSpread1_Sheet1.Cells.Get(6, 1).Value = "FASTENING METHOD"
        Me.FpSpread1_Sheet1.Cells.Get(6, 3).StyleName = "ComboBase"
        Me.FpSpread1_Sheet1.Cells.Get(7, 0).Value = "P03"
        Me.FpSpread1_Sheet1.Cells.Get(7, 1).Value = "SETUP TORQUE"
        Me.FpSpread1_Sheet1.Cells.Get(8, 1).Value = "1.START TRQ"
        Me.FpSpread1_Sheet1.Cells.Get(9, 1).Value = "2.PULSE START TRQ"
        Me.FpSpread1_Sheet1.Cells.Get(10, 1).Value = "3.SEAT LOW TRQ"
        Me.FpSpread1_Sheet1.Cells.Get(11, 1).Value = "4.SEAT TRQ"
        Me.FpSpread1_Sheet1.Cells.Get(12, 1).Value = "5.SEAT HI TRQ"
        Me.FpSpread1_Sheet1.Cells.Get(13, 1).Value = "6.ANGLE START LOW TRQ"
        Me.FpSpread1_Sheet1.Cells.Get(14, 1).Value = "7.ANGLE START TRQ"
        Me.FpSpread1_Sheet1.Cells.Get(15, 1).Value = "8.ANGLE START HI TRQ"
        Me.FpSpread1_Sheet1.Cells.Get(16, 1).Value = "SNUG TRQ"
        Me.FpSpread1_Sheet1.Cells.Get(17, 1).Value = "9.FINAL MIN TRQ"
        Me.FpSpread1_Sheet1.Cells.Get(18, 1).Value = "10.TARGET TRQ"
        Me.FpSpread1_Sheet1.Cells.Get(19, 1).Value = "11.FINAL MAX TRQ"
        Me.FpSpread1_Sheet1.Cells.Get(20, 1).Value = "12.PEAK MIN TRQ"
        Me.FpSpread1_Sheet1.Cells.Get(21, 1).Value = "13.PEAK MAX TRQ"
        Me.FpSpread1_Sheet1.Cells.Get(22, 0).Value = "P04"
        Me.FpSpread1_Sheet1.Cells.Get(22, 1).Value = "SETUP ANGLE"
        Me.FpSpread1_Sheet1.Cells.Get(23, 1).Value = "1.RUNDOWN ANGLE"
        Me.FpSpread1_Sheet1.Cells.Get(23, 3).StyleName = "ComboOffOn"
        Me.FpSpread1_Sheet1.Cells.Get(24, 1).Value = "   1.RUNDOWN MIN ANG"
        Me.FpSpread1_Sheet1.Cells.Get(25, 1).Value = "   2.RUNDOWN MAX ANG"
        Me.FpSpread1_Sheet1.Cells.Get(26, 1).Value = "2.MIN ANGLE"
        Me.FpSpread1_Sheet1.Cells.Get(27, 1).Value = "3.TARGET ANGLE"
        Me.FpSpread1_Sheet1.Cells.Get(28, 1).Value = "4.MAX ANGLE"
        Me.FpSpread1_Sheet1.Cells.Get(29, 0).Value = "P05"
        Me.FpSpread1_Sheet1.Cells.Get(29, 1).Value = "SETUP TIME"
        Me.FpSpread1_Sheet1.Cells.Get(30, 1).Value = "1.SOCKET IN TIME"
        Me.FpSpread1_Sheet1.Cells.Get(31, 1).Value = "2.PRE SEAT TRQ TIME"
        Me.FpSpread1_Sheet1.Cells.Get(32, 1).Value = "3.FINAL MIN TIME"
        Me.FpSpread1_Sheet1.Cells.Get(33, 1).Value = "4.FINAL MAX TIME"
        Me.FpSpread1_Sheet1.Cells.Get(34, 1).Value = "5.TOTAL TIME"
        Me.FpSpread1_Sheet1.Cells.Get(35, 1).Value = "6.IDLE TIME"
        Me.FpSpread1_Sheet1.Cells.Get(36, 1).Value = "7.PAUSE TIME"
        Me.FpSpread1_Sheet1.Cells.Get(37, 0).Value = "P06"
        Me.FpSpread1_Sheet1.Cells.Get(37, 1).Value = "SETUP SPEED"
        Me.FpSpread1_Sheet1.Cells.Get(38, 1).Value = "1.SOCKET SPEED"
        Me.FpSpread1_Sheet1.Cells.Get(39, 1).Value = "2.FIRST SPEED"
        Me.FpSpread1_Sheet1.Cells.Get(40, 1).Value = "3.FINAL SPEED"
        Me.FpSpread1_Sheet1.Cells.Get(41, 1).Value = "4.SP.HIGH SPEED"
        Me.FpSpread1_Sheet1.Cells.Get(41, 3).StyleName = "ComboOffOn"
        Me.FpSpread1_Sheet1.Cells.Get(42, 1).Value = "   1.SPEED"
        Me.FpSpread1_Sheet1.Cells.Get(43, 1).Value = "   2.REVOLUTION"
        Me.FpSpread1_Sheet1.Cells.Get(44, 1).Value = "5.SP.LOW SPEED"
        Me.FpSpread1_Sheet1.Cells.Get(44, 3).StyleName = "ComboOffOn"
        Me.FpSpread1_Sheet1.Cells.Get(45, 1).Value = "   1.SPEED"
        Me.FpSpread1_Sheet1.Cells.Get(46, 1).Value = "   2.CHANGE TRQ"
        Me.FpSpread1_Sheet1.Cells.Get(47, 1).Value = "6.SP.SEAT PT"
        Me.FpSpread1_Sheet1.Cells.Get(48, 1).Value = "7.SP.SEAT SL"
        Me.FpSpread1_Sheet1.Cells.Get(49, 0).Value = "P07"
        Me.FpSpread1_Sheet1.Cells.Get(49, 1).Value = "DRIVE CONTROL"
        Me.FpSpread1_Sheet1.Cells.Get(50, 1).Value = "1.MODE"
        Me.FpSpread1_Sheet1.Cells.Get(50, 3).StyleName = "ComboMode"
        Me.FpSpread1_Sheet1.Cells.Get(51, 1).Value = "   1.STOP TIME"
        Me.FpSpread1_Sheet1.Cells.Get(52, 1).Value = "   2.RUN TIME"
        Me.FpSpread1_Sheet1.Cells.Get(53, 1).Value = "   3.PULSE LEVEL"
        Me.FpSpread1_Sheet1.Cells.Get(54, 1).Value = "   4.PULSE COUNT"
        Me.FpSpread1_Sheet1.Cells.Get(55, 1).Value = "2.DRIVE CONTROL"
        Me.FpSpread1_Sheet1.Cells.Get(55, 3).StyleName = "ComboOffOn"
        Me.FpSpread1_Sheet1.Cells.Get(56, 1).Value = "3.FIRST SLOPE"
        Me.FpSpread1_Sheet1.Cells.Get(57, 1).Value = "4.DRIVE SLOPE"
        Me.FpSpread1_Sheet1.Cells.Get(58, 1).Value = "5.DRIVE END TRQ"
        Me.FpSpread1_Sheet1.Cells.Get(59, 1).Value = "6.DRIVE END TIME"
        Me.FpSpread1_Sheet1.Cells.Get(60, 1).Value = "7.MICRO PULSE SELECT"
        Me.FpSpread1_Sheet1.Cells.Get(60, 3).StyleName = "ComboOffOn"
        Me.FpSpread1_Sheet1.Cells.Get(61, 1).Value = "   1.PULSE LEVEL"
        Me.FpSpread1_Sheet1.Cells.Get(62, 1).Value = "   2.CHANGE TRQ"
        Me.FpSpread1_Sheet1.Cells.Get(63, 1).Value = "   3.SLOPE"
        Me.FpSpread1_Sheet1.Cells.Get(64, 1).Value = "   4.END PULSE LEVEL"
        Me.FpSpread1_Sheet1.Cells.Get(65, 1).Value = "8.RVS PULSE SELECT"
        Me.FpSpread1_Sheet1.Cells.Get(65, 3).StyleName = "ComboOffOn"
        Me.FpSpread1_Sheet1.Cells.Get(66, 1).Value = "   1.STOP TIME"
        Me.FpSpread1_Sheet1.Cells.Get(67, 1).Value = "   2.RUN TIME"
        Me.FpSpread1_Sheet1.Cells.Get(68, 1).Value = "   3.PULSE LEVEL"
        Me.FpSpread1_Sheet1.Cells.Get(69, 1).Value = "9.PRE CURRENT LIMIT"
        Me.FpSpread1_Sheet1.Cells.Get(70, 1).Value = "10.STEP CONTROL"
        Me.FpSpread1_Sheet1.Cells.Get(70, 3).StyleName = "ComboOffOn"
        Me.FpSpread1_Sheet1.Cells.Get(71, 1).Value = "11.TRQ RAMP"
        Me.FpSpread1_Sheet1.Cells.Get(71, 3).StyleName = "ComboOffOn"
        Me.FpSpread1_Sheet1.Cells.Get(72, 0).Value = "P08"
        Me.FpSpread1_Sheet1.Cells.Get(72, 1).Value = "REVERSE ANGLE"
        Me.FpSpread1_Sheet1.Cells.Get(73, 1).Value = "PULSE START TRQ"
        Me.FpSpread1_Sheet1.Cells.Get(74, 1).Value = "1.ANGLE START TRQ"
        Me.FpSpread1_Sheet1.Cells.Get(75, 1).Value = "2.FINAL MIN TRQ"
        Me.FpSpread1_Sheet1.Cells.Get(76, 1).Value = "3.FINAL MAX TRQ"
        Me.FpSpread1_Sheet1.Cells.Get(77, 1).Value = "4.PEAK MIN TRQ"
        Me.FpSpread1_Sheet1.Cells.Get(78, 1).Value = "5.PEAK MAX TRQ"
        Me.FpSpread1_Sheet1.Cells.Get(79, 1).Value = "6.FINAL MIN ANGLE"
        Me.FpSpread1_Sheet1.Cells.Get(80, 1).Value = "7.TARGET ANGLE"
        Me.FpSpread1_Sheet1.Cells.Get(81, 1).Value = "8.FINAL MAX ANGLE"
        Me.FpSpread1_Sheet1.Cells.Get(82, 1).Value = "9.SPEED"
        Me.FpSpread1_Sheet1.Cells.Get(83, 1).Value = "10.SLOPE"
        Me.FpSpread1_Sheet1.Cells.Get(84, 0).Value = "P09"
        Me.FpSpread1_Sheet1.Cells.Get(84, 1).Value = "OPTION"
        Me.FpSpread1_Sheet1.Cells.Get(85, 1).Value = "1.SELF TAP SELECT"
        Me.FpSpread1_Sheet1.Cells.Get(85, 3).StyleName = "ComboOffOn"
        Me.FpSpread1_Sheet1.Cells.Get(86, 1).Value = "   1.INTERVAL"
        Me.FpSpread1_Sheet1.Cells.Get(87, 1).Value = "   2.TRQ MIN"
        Me.FpSpread1_Sheet1.Cells.Get(88, 1).Value = "   3.TRQ MAX"
        Me.FpSpread1_Sheet1.Cells.Get(89, 1).Value = "2.S-MONITOR"
        Me.FpSpread1_Sheet1.Cells.Get(89, 3).StyleName = "ComboOffOn"
        Me.FpSpread1_Sheet1.Cells.Get(90, 1).Value = "   1.S-START ANGLE"
        Me.FpSpread1_Sheet1.Cells.Get(91, 1).Value = "   2.S-MON.ANGLE"
        Me.FpSpread1_Sheet1.Cells.Get(92, 1).Value = "   3.MONITOR MIN TRQ"
        Me.FpSpread1_Sheet1.Cells.Get(93, 1).Value = "   4.MONITOR MAX TRQ"
        Me.FpSpread1_Sheet1.Cells.Get(94, 1).Value = "3.F-MONITOR"
        Me.FpSpread1_Sheet1.Cells.Get(94, 3).StyleName = "ComboOffOn"
        Me.FpSpread1_Sheet1.Cells.Get(95, 1).Value = "   1.F-START MIN TRQ"
        Me.FpSpread1_Sheet1.Cells.Get(96, 1).Value = "   2.F-START MAX TRQ"
        Me.FpSpread1_Sheet1.Cells.Get(97, 1).Value = "   3.F-END MIN TRQ"
        Me.FpSpread1_Sheet1.Cells.Get(98, 1).Value = "   4.F-END MAX TRQ"
        Me.FpSpread1_Sheet1.Cells.Get(99, 1).Value = "   5.F-START ANGLE"
        Me.FpSpread1_Sheet1.Cells.Get(100, 1).Value = "   6.F-END ANGLE"
        Me.FpSpread1_Sheet1.Cells.Get(101, 1).Value = "4.COMPENSATE SELECT"
        Me.FpSpread1_Sheet1.Cells.Get(101, 3).StyleName = "ComboOffOn"
        Me.FpSpread1_Sheet1.Cells.Get(102, 1).Value = "   1.POINT"
        Me.FpSpread1_Sheet1.Cells.Get(103, 1).Value = "5.S-CURRENT MONITOR"
        Me.FpSpread1_Sheet1.Cells.Get(103, 3).StyleName = "ComboOffOn"
        Me.FpSpread1_Sheet1.Cells.Get(104, 1).Value = "   1.START ANGLE"
        Me.FpSpread1_Sheet1.Cells.Get(105, 1).Value = "   2.MON ANGLE"
        Me.FpSpread1_Sheet1.Cells.Get(106, 1).Value = "   3.CURRENT MIN"
        Me.FpSpread1_Sheet1.Cells.Get(107, 1).Value = "   4.CURRENT MAX"
        Me.FpSpread1_Sheet1.Cells.Get(108, 1).Value = "6.F-CURRENT MONITOR"
        Me.FpSpread1_Sheet1.Cells.Get(108, 3).StyleName = "ComboOffOn"
        Me.FpSpread1_Sheet1.Cells.Get(109, 1).Value = "   1.CURRENT MIN"
        Me.FpSpread1_Sheet1.Cells.Get(110, 1).Value = "   2.CURRENT MAX"
        Me.FpSpread1_Sheet1.Cells.Get(111, 1).Value = "7.UNDR TG.TRQ"
        Me.FpSpread1_Sheet1.Cells.Get(111, 3).StyleName = "ComboOffOn"
        Me.FpSpread1_Sheet1.Cells.Get(112, 1).Value = "8.REL S.TRIGR"
        Me.FpSpread1_Sheet1.Cells.Get(112, 3).StyleName = "ComboOffOn"
        Me.FpSpread1_Sheet1.Cells.Get(113, 0).Value = "P10"
        Me.FpSpread1_Sheet1.Cells.Get(113, 1).Value = "COUNT"
        Me.FpSpread1_Sheet1.Cells.Get(113, 3).StyleName = "ComboPokayoke"
        Me.FpSpread1_Sheet1.Cells.Get(114, 1).Value = "1.COUNT NO."
        Me.FpSpread1_Sheet1.Cells.Get(115, 1).Value = "2.COUNT METHOD"
        Me.FpSpread1_Sheet1.Cells.Get(115, 3).StyleName = "ComboCountMethod"
        Me.FpSpread1_Sheet1.Cells.Get(116, 1).Value = "COUNT NUMBER"
        Me.FpSpread1_Sheet1.Cells.Get(117, 1).Value = "3.TOOL LOCK"
        Me.FpSpread1_Sheet1.Cells.Get(117, 3).StyleName = "ComboOffOn"
        Me.FpSpread1_Sheet1.Cells.Get(118, 0).Value = "P11"
        Me.FpSpread1_Sheet1.Cells.Get(118, 1).Value = "DIRECTION"
        Me.FpSpread1_Sheet1.Cells.Get(118, 3).StyleName = "ComboDirection"
        Me.FpSpread1_Sheet1.Cells.Get(119, 0).Value = "P12"
        Me.FpSpread1_Sheet1.Cells.Get(119, 1).Value = "SETUP STATISTICS"
        Me.FpSpread1_Sheet1.Cells.Get(120, 1).Value = "1.STATISTICS SELECT"
        Me.FpSpread1_Sheet1.Cells.Get(120, 3).StyleName = "ComboOffOn"
        Me.FpSpread1_Sheet1.Cells.Get(121, 1).Value = "2.TREND MONITOR"
        Me.FpSpread1_Sheet1.Cells.Get(121, 3).StyleName = "ComboOffOn"
        Me.FpSpread1_Sheet1.Cells.Get(122, 1).Value = "3.SUBGROUP SIZE"
        Me.FpSpread1_Sheet1.Cells.Get(123, 1).Value = "4.SAMPLE SIZE"
        Me.FpSpread1_Sheet1.Cells.Get(124, 1).Value = "5.X-TRQ LOWER"
        Me.FpSpread1_Sheet1.Cells.Get(125, 1).Value = "6.X-TRQ UPPER"
        Me.FpSpread1_Sheet1.Cells.Get(126, 1).Value = "7.X-ANG LOWER"
        Me.FpSpread1_Sheet1.Cells.Get(127, 1).Value = "8.X-ANG UPPER"
        Me.FpSpread1_Sheet1.Cells.Get(128, 1).Value = "9.R-TRQ LOWER"
        Me.FpSpread1_Sheet1.Cells.Get(129, 1).Value = "10.R-TRQ UPPER"
        Me.FpSpread1_Sheet1.Cells.Get(130, 1).Value = "11.R-ANG LOWER"
        Me.FpSpread1_Sheet1.Cells.Get(131, 1).Value = "12.R-ANG UPPER"
        Me.FpSpread1_Sheet1.Cells.Get(132, 0).Value = "P13"
        Me.FpSpread1_Sheet1.Cells.Get(132, 1).Value = "DATA OUT"
        Me.FpSpread1_Sheet1.Cells.Get(132, 3).StyleName = "ComboOffOn"
        Me.FpSpread1_Sheet1.Cells.Get(133, 1).Value = "EASY PULSE"
        Me.FpSpread1_Sheet1.Cells.Get(134, 1).Value = "1.MODE"
        Me.FpSpread1_Sheet1.Cells.Get(135, 1).Value = "2.SOCKET LENGTH"
        Me.FpSpread1_Sheet1.Cells.Get(136, 1).Value = "3.JOINT"
        Me.FpSpread1_Sheet1.Cells.Get(137, 1).Value = "4.OUTPUT ADJUST"
        Me.FpSpread1_Sheet1.Cells.Get(138, 0).Value = "P14"
        Me.FpSpread1_Sheet1.Cells.Get(138, 1).Value = "DATA LOGGER DATA OUT"
        Me.FpSpread1_Sheet1.Cells.Get(138, 3).StyleName = "ComboDataLogger"
        Me.FpSpread1_Sheet1.Cells.Get(139, 0).Value = "P15"
        Me.FpSpread1_Sheet1.Cells.Get(139, 1).Value = "SETUP TORQUE RATE"
        Me.FpSpread1_Sheet1.Cells.Get(140, 1).Value = "1.SNUG TRQ"
        Me.FpSpread1_Sheet1.Cells.Get(141, 1).Value = "2.TARGET T/R1"
        Me.FpSpread1_Sheet1.Cells.Get(142, 1).Value = "3.TARGET T/R2"
        Me.FpSpread1_Sheet1.Cells.Get(143, 1).Value = "4.TARGET T/R FILTER ANG"
        Me.FpSpread1_Sheet1.Cells.Get(144, 1).Value = "5.T/R MON FUNCTION"
        Me.FpSpread1_Sheet1.Cells.Get(144, 3).StyleName = "ComboOffOn"
        Me.FpSpread1_Sheet1.Cells.Get(145, 1).Value = "   1.T/R1 FILTER ANG"
        Me.FpSpread1_Sheet1.Cells.Get(146, 1).Value = "   2.T/R2 FILTER ANG"
        Me.FpSpread1_Sheet1.Cells.Get(147, 1).Value = "   3.T/R2 MON ANG"
        Me.FpSpread1_Sheet1.Cells.Get(148, 1).Value = "   4.MAX T/R1"
        Me.FpSpread1_Sheet1.Cells.Get(149, 1).Value = "   5.MIN T/R1"
        Me.FpSpread1_Sheet1.Cells.Get(150, 1).Value = "   6.MAX T/R2"
        Me.FpSpread1_Sheet1.Cells.Get(151, 1).Value = "   7.MIN T/R2"
        Me.FpSpread1_Sheet1.Cells.Get(152, 1).Value = "6.BT/R MON FUNCTION"
        Me.FpSpread1_Sheet1.Cells.Get(152, 3).StyleName = "ComboOffOn"
        Me.FpSpread1_Sheet1.Cells.Get(153, 1).Value = "   1.BT/R MON ANG"
        Me.FpSpread1_Sheet1.Cells.Get(154, 1).Value = "   2.BT/R FILTER ANG"
        Me.FpSpread1_Sheet1.Cells.Get(155, 1).Value = "   3.MAX BT/R"
        Me.FpSpread1_Sheet1.Cells.Get(156, 1).Value = "   4.MIN BT/R"
        Me.FpSpread1_Sheet1.ColumnHeader.Visible = False
        Me.FpSpread1_Sheet1.Columns.Default.Resizable = False
        Me.FpSpread1_Sheet1.Columns.Get(0).StyleName = "HeaderText"
        Me.FpSpread1_Sheet1.Columns.Get(0).Width = 32.0!
        Me.FpSpread1_Sheet1.Columns.Get(1).StyleName = "HeaderText"
        Me.FpSpread1_Sheet1.Columns.Get(1).Width = 170.0!
        Me.FpSpread1_Sheet1.Columns.Get(2).StyleName = "UnitText"
        Me.FpSpread1_Sheet1.Columns.Get(2).Width = 60.0!
        Me.FpSpread1_Sheet1.Columns.Get(3).Width = 90.0!
        Me.FpSpread1_Sheet1.FrozenColumnCount = 3
        Me.FpSpread1_Sheet1.FrozenRowCount = 3
        Me.FpSpread1_Sheet1.GrayAreaBackColor = System.Drawing.Color.DarkGray
        Me.FpSpread1_Sheet1.LockBackColor = System.Drawing.Color.LightGray
        Me.FpSpread1_Sheet1.RowHeader.Visible = False
        Me.FpSpread1_Sheet1.Rows.Get(3).StyleName = "HeaderTopText"
        Me.FpSpread1_Sheet1.Rows.Get(7).StyleName = "HeaderTopText"
        Me.FpSpread1_Sheet1.Rows.Get(22).StyleName = "HeaderTopText"
        Me.FpSpread1_Sheet1.Rows.Get(29).StyleName = "HeaderTopText"
        Me.FpSpread1_Sheet1.Rows.Get(37).StyleName = "HeaderTopText"
        Me.FpSpread1_Sheet1.Rows.Get(49).StyleName = "HeaderTopText"
        Me.FpSpread1_Sheet1.Rows.Get(72).StyleName = "HeaderTopText"
        Me.FpSpread1_Sheet1.Rows.Get(84).StyleName = "HeaderTopText"
        Me.FpSpread1_Sheet1.Rows.Get(119).StyleName = "HeaderTopText"
        Me.FpSpread1_Sheet1.Rows.Get(139).StyleName = "HeaderTopText"
        Me.FpSpread1_Sheet1.Rows.Get(16).Visible = False
        Me.FpSpread1_Sheet1.Rows.Get(116).Visible = False
        Me.FpSpread1_Sheet1.Rows.Get(133).Visible = False
        Me.FpSpread1_Sheet1.Rows.Get(134).Visible = False
        Me.FpSpread1_Sheet1.Rows.Get(135).Visible = False
        Me.FpSpread1_Sheet1.Rows.Get(136).Visible = False
        Me.FpSpread1_Sheet1.Rows.Get(137).Visible = False
        Me.FpSpread1_Sheet1.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.A1
        '
        'TableLayoutPanel2
        '
        Me.TableLayoutPanel2.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel2.ColumnCount = 3
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.TableLayoutPanel2.Controls.Add(Me.Button2, 0, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.OK_Button, 1, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.Cancel_Button, 2, 0)
        Me.TableLayoutPanel2.Location = New System.Drawing.Point(316, 563)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        Me.TableLayoutPanel2.RowCount = 1
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel2.Size = New System.Drawing.Size(465, 35)
        Me.TableLayoutPanel2.TabIndex = 1
        '
        'Button2
        '
        Me.Button2.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Button2.Location = New System.Drawing.Point(8, 5)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(138, 25)
        Me.Button2.TabIndex = 0
        Me.Button2.Text = "CHANNEL ADD/DELETE"
        Me.Button2.UseVisualStyleBackColor = True
        '
        'OK_Button
        '
        Me.OK_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.OK_Button.Location = New System.Drawing.Point(163, 5)
        Me.OK_Button.Name = "OK_Button"
        Me.OK_Button.Size = New System.Drawing.Size(138, 25)
        Me.OK_Button.TabIndex = 1
        Me.OK_Button.Text = "OK"
        Me.OK_Button.UseVisualStyleBackColor = True
        '
        'Cancel_Button
        '
        Me.Cancel_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Cancel_Button.Location = New System.Drawing.Point(318, 5)
        Me.Cancel_Button.Name = "Cancel_Button"
        Me.Cancel_Button.Size = New System.Drawing.Size(138, 25)
        Me.Cancel_Button.TabIndex = 2
        Me.Cancel_Button.Text = "Cancel"
        Me.Cancel_Button.UseVisualStyleBackColor = True
        '
        'frmProgramParameterSetup
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(784, 601)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Name = "frmProgramParameterSetup"
        Me.Text = "PROGRAM PARAMETER"
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.Panel3.ResumeLayout(False)
        Me.Panel3.PerformLayout()
        Me.TabPage_Detail.ResumeLayout(False)
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.Panel4.ResumeLayout(False)
        Me.Panel4.PerformLayout()
        Me.TabPage_EasyPulse.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.TabPage_EasyEdit.ResumeLayout(False)
        Me.TabControl_EasyEdit_EasyPulse.ResumeLayout(False)
        Me.TableLayoutPanel1.ResumeLayout(False)
        CType(Me.PictureBox9, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox8, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Trk_EasyPulse_Socket, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Trk_EasyPulse_Joint, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Trk_EasyPulse_Out, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.FpSpread1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.FpSpread1_Sheet1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents TableLayoutPanel2 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents RadioButton1 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton2 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton3 As System.Windows.Forms.RadioButton
    Friend WithEvents TabPage_EasyEdit As System.Windows.Forms.TabPage
    Friend WithEvents TabPage_EasyPulse As System.Windows.Forms.TabPage
    Friend WithEvents TabPage_Detail As System.Windows.Forms.TabPage
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents Button3 As System.Windows.Forms.Button
    Friend WithEvents ShapeContainer1 As Microsoft.VisualBasic.PowerPacks.ShapeContainer
    Friend WithEvents OvalShape7 As Microsoft.VisualBasic.PowerPacks.OvalShape
    Friend WithEvents OvalShape5 As Microsoft.VisualBasic.PowerPacks.OvalShape
    Friend WithEvents LineShape112 As Microsoft.VisualBasic.PowerPacks.LineShape
    Friend WithEvents LineShape108 As Microsoft.VisualBasic.PowerPacks.LineShape
    Friend WithEvents LineShape115 As Microsoft.VisualBasic.PowerPacks.LineShape
    Friend WithEvents LineShape114 As Microsoft.VisualBasic.PowerPacks.LineShape
    Friend WithEvents LineShape107 As Microsoft.VisualBasic.PowerPacks.LineShape
    Friend WithEvents LineShape106 As Microsoft.VisualBasic.PowerPacks.LineShape
    Friend WithEvents LineShape105 As Microsoft.VisualBasic.PowerPacks.LineShape
    Friend WithEvents LineShape103 As Microsoft.VisualBasic.PowerPacks.LineShape
    Friend WithEvents LineShape102 As Microsoft.VisualBasic.PowerPacks.LineShape
    Friend WithEvents LineShape101 As Microsoft.VisualBasic.PowerPacks.LineShape
    Friend WithEvents LineShape100 As Microsoft.VisualBasic.PowerPacks.LineShape
    Friend WithEvents LineShape99 As Microsoft.VisualBasic.PowerPacks.LineShape
    Friend WithEvents LineShape52 As Microsoft.VisualBasic.PowerPacks.LineShape
    Friend WithEvents LineShape64 As Microsoft.VisualBasic.PowerPacks.LineShape
    Friend WithEvents LineShape65 As Microsoft.VisualBasic.PowerPacks.LineShape
    Friend WithEvents LineShape66 As Microsoft.VisualBasic.PowerPacks.LineShape
    Friend WithEvents LineShape67 As Microsoft.VisualBasic.PowerPacks.LineShape
    Friend WithEvents LineShape68 As Microsoft.VisualBasic.PowerPacks.LineShape
    Friend WithEvents LineShape69 As Microsoft.VisualBasic.PowerPacks.LineShape
    Friend WithEvents LineShape70 As Microsoft.VisualBasic.PowerPacks.LineShape
    Friend WithEvents LineShape81 As Microsoft.VisualBasic.PowerPacks.LineShape
    Friend WithEvents LineShape82 As Microsoft.VisualBasic.PowerPacks.LineShape
    Friend WithEvents LineShape83 As Microsoft.VisualBasic.PowerPacks.LineShape
    Friend WithEvents RectangleShape8 As Microsoft.VisualBasic.PowerPacks.RectangleShape
    Friend WithEvents LineShape86 As Microsoft.VisualBasic.PowerPacks.LineShape
    Friend WithEvents LineShape87 As Microsoft.VisualBasic.PowerPacks.LineShape
    Friend WithEvents LineShape88 As Microsoft.VisualBasic.PowerPacks.LineShape
    Friend WithEvents LineShape95 As Microsoft.VisualBasic.PowerPacks.LineShape
    Friend WithEvents LineShape96 As Microsoft.VisualBasic.PowerPacks.LineShape
    Friend WithEvents LineShape97 As Microsoft.VisualBasic.PowerPacks.LineShape
    Friend WithEvents LineShape98 As Microsoft.VisualBasic.PowerPacks.LineShape
    Friend WithEvents Button_QuickSet As System.Windows.Forms.Button
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Panel4 As System.Windows.Forms.Panel
    Friend WithEvents Chk_EasyPulse As System.Windows.Forms.CheckBox
    Friend WithEvents Txb_AutoSetMoni As System.Windows.Forms.TextBox
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents Trk_EasyPulse_Out As System.Windows.Forms.TrackBar
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Trk_EasyPulse_Socket As System.Windows.Forms.TrackBar
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox2 As System.Windows.Forms.PictureBox
    Friend WithEvents Trk_EasyPulse_Joint As System.Windows.Forms.TrackBar
    Friend WithEvents TabControl_EasyEdit_EasyPulse As System.Windows.Forms.TabControl
    Friend WithEvents PictureBox3 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox6 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox5 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox4 As System.Windows.Forms.PictureBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents ShapeContainer3 As Microsoft.VisualBasic.PowerPacks.ShapeContainer
    Friend WithEvents OvalShape3 As Microsoft.VisualBasic.PowerPacks.OvalShape
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents ShapeContainer4 As Microsoft.VisualBasic.PowerPacks.ShapeContainer
    Friend WithEvents OvalShape4 As Microsoft.VisualBasic.PowerPacks.OvalShape
    Friend WithEvents ShapeContainer5 As Microsoft.VisualBasic.PowerPacks.ShapeContainer
    Friend WithEvents OvalShape6 As Microsoft.VisualBasic.PowerPacks.OvalShape
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents PictureBox8 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox7 As System.Windows.Forms.PictureBox
    Friend WithEvents uctParaEasy_P04_2 As ZenvaLia.uctParaSetting
    Friend WithEvents cmbChNum_Pulse As System.Windows.Forms.ComboBox
End Class
