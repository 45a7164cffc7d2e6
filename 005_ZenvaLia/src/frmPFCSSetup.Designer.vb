<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPFCSSetup
    Inherits System.Windows.Forms.Form

    'Form は Dispose をオーバーライドしてコンポーネントの一覧をクリーンアップします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Windows フォーム デザイナーで必要です。
    Private components As System.ComponentModel.IContainer

    'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーを使用して変更できます。  
    'コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.TextBox_PFCS_MACHIN_ID = New System.Windows.Forms.TextBox()
        Me.Label_PFCS_MACHIN_ID = New System.Windows.Forms.Label()
        Me.Label_MACHINE_ID_SELECT = New System.Windows.Forms.Label()
        Me.TextBox_EH2_PORT_NUMBER = New System.Windows.Forms.TextBox()
        Me.Label_EH2_PORT_NUMBER = New System.Windows.Forms.Label()
        Me.TextBox_PORT_NUMBER = New System.Windows.Forms.TextBox()
        Me.Label_PORT_NUMBER = New System.Windows.Forms.Label()
        Me.TextBox_IP_ADDRESS = New System.Windows.Forms.TextBox()
        Me.Label_IP_ADDRESS = New System.Windows.Forms.Label()
        Me.Label_RECEIVED_ACK_2 = New System.Windows.Forms.Label()
        Me.Label_UNIT_TIME_TO_CONNECT = New System.Windows.Forms.Label()
        Me.Label_UNIT_RECEIVED_ACK = New System.Windows.Forms.Label()
        Me.Label_UNIT_WAITING_FOR_ACK = New System.Windows.Forms.Label()
        Me.TextBox_TIME_TO_CONNECT = New System.Windows.Forms.TextBox()
        Me.Label_TIME_TO_CONNECT = New System.Windows.Forms.Label()
        Me.TextBox_RECEIVED_ACK = New System.Windows.Forms.TextBox()
        Me.Label_RECEIVED_ACK_1 = New System.Windows.Forms.Label()
        Me.TextBox_WAITING_FOR_ACK = New System.Windows.Forms.TextBox()
        Me.Label_WAITING_FOR_ACK = New System.Windows.Forms.Label()
        Me.ComboBox_TIME_OUT = New System.Windows.Forms.ComboBox()
        Me.ComboBox_RECEIVED_NAK = New System.Windows.Forms.ComboBox()
        Me.Label_TIME_OUT = New System.Windows.Forms.Label()
        Me.Label_RECEIVED_NAK = New System.Windows.Forms.Label()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.CheckBox_PFCS_SELECT = New System.Windows.Forms.CheckBox()
        Me.Panel_BASIC_FUNCTION = New System.Windows.Forms.Panel()
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.ComboBox_DEVICE_SELECT = New System.Windows.Forms.ComboBox()
        Me.Label_DEVICE_SELECT = New System.Windows.Forms.Label()
        Me.CheckBox_AVI_BARCODE = New System.Windows.Forms.CheckBox()
        Me.Label_AVI_BARCODE = New System.Windows.Forms.Label()
        Me.CheckBox_MACHINE_ID_SELECT = New System.Windows.Forms.CheckBox()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.Panel5 = New System.Windows.Forms.Panel()
        Me.Panel_DESTINATION = New System.Windows.Forms.Panel()
        Me.Panel7 = New System.Windows.Forms.Panel()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.Panel_TIME_OUT = New System.Windows.Forms.Panel()
        Me.Panel9 = New System.Windows.Forms.Panel()
        Me.Panel10 = New System.Windows.Forms.Panel()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.Panel_RETRY = New System.Windows.Forms.Panel()
        Me.Panel12 = New System.Windows.Forms.Panel()
        Me.Panel13 = New System.Windows.Forms.Panel()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.Panel14 = New System.Windows.Forms.Panel()
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel()
        Me.Button_OK = New System.Windows.Forms.Button()
        Me.Button_Close = New System.Windows.Forms.Button()
        Me.Panel1.SuspendLayout()
        Me.Panel_BASIC_FUNCTION.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.Panel5.SuspendLayout()
        Me.Panel_DESTINATION.SuspendLayout()
        Me.Panel_TIME_OUT.SuspendLayout()
        Me.Panel10.SuspendLayout()
        Me.Panel_RETRY.SuspendLayout()
        Me.Panel13.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.Panel14.SuspendLayout()
        Me.TableLayoutPanel2.SuspendLayout()
        Me.SuspendLayout()
        '
        'TextBox_PFCS_MACHIN_ID
        '
        Me.TextBox_PFCS_MACHIN_ID.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.TextBox_PFCS_MACHIN_ID.Location = New System.Drawing.Point(145, 47)
        Me.TextBox_PFCS_MACHIN_ID.MaxLength = 15
        Me.TextBox_PFCS_MACHIN_ID.Name = "TextBox_PFCS_MACHIN_ID"
        Me.TextBox_PFCS_MACHIN_ID.Size = New System.Drawing.Size(50, 19)
        Me.TextBox_PFCS_MACHIN_ID.TabIndex = 13
        Me.TextBox_PFCS_MACHIN_ID.Tag = "11"
        Me.TextBox_PFCS_MACHIN_ID.Text = "----"
        '
        'Label_PFCS_MACHIN_ID
        '
        Me.Label_PFCS_MACHIN_ID.AutoSize = True
        Me.Label_PFCS_MACHIN_ID.Location = New System.Drawing.Point(2, 50)
        Me.Label_PFCS_MACHIN_ID.Name = "Label_PFCS_MACHIN_ID"
        Me.Label_PFCS_MACHIN_ID.Size = New System.Drawing.Size(104, 12)
        Me.Label_PFCS_MACHIN_ID.TabIndex = 15
        Me.Label_PFCS_MACHIN_ID.Text = "PFCS MACHINE ID"
        '
        'Label_MACHINE_ID_SELECT
        '
        Me.Label_MACHINE_ID_SELECT.AutoSize = True
        Me.Label_MACHINE_ID_SELECT.Location = New System.Drawing.Point(2, 26)
        Me.Label_MACHINE_ID_SELECT.Name = "Label_MACHINE_ID_SELECT"
        Me.Label_MACHINE_ID_SELECT.Size = New System.Drawing.Size(117, 12)
        Me.Label_MACHINE_ID_SELECT.TabIndex = 14
        Me.Label_MACHINE_ID_SELECT.Text = "MACHINE ID SELECT"
        '
        'TextBox_EH2_PORT_NUMBER
        '
        Me.TextBox_EH2_PORT_NUMBER.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.TextBox_EH2_PORT_NUMBER.Location = New System.Drawing.Point(145, 0)
        Me.TextBox_EH2_PORT_NUMBER.MaxLength = 5
        Me.TextBox_EH2_PORT_NUMBER.Name = "TextBox_EH2_PORT_NUMBER"
        Me.TextBox_EH2_PORT_NUMBER.Size = New System.Drawing.Size(50, 19)
        Me.TextBox_EH2_PORT_NUMBER.TabIndex = 11
        Me.TextBox_EH2_PORT_NUMBER.Tag = "1"
        Me.TextBox_EH2_PORT_NUMBER.Text = "65535"
        '
        'Label_EH2_PORT_NUMBER
        '
        Me.Label_EH2_PORT_NUMBER.AutoSize = True
        Me.Label_EH2_PORT_NUMBER.Location = New System.Drawing.Point(2, 3)
        Me.Label_EH2_PORT_NUMBER.Name = "Label_EH2_PORT_NUMBER"
        Me.Label_EH2_PORT_NUMBER.Size = New System.Drawing.Size(112, 12)
        Me.Label_EH2_PORT_NUMBER.TabIndex = 4
        Me.Label_EH2_PORT_NUMBER.Text = "EH2 PORT NUMBER"
        '
        'TextBox_PORT_NUMBER
        '
        Me.TextBox_PORT_NUMBER.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.TextBox_PORT_NUMBER.Location = New System.Drawing.Point(145, 25)
        Me.TextBox_PORT_NUMBER.MaxLength = 15
        Me.TextBox_PORT_NUMBER.Name = "TextBox_PORT_NUMBER"
        Me.TextBox_PORT_NUMBER.Size = New System.Drawing.Size(50, 19)
        Me.TextBox_PORT_NUMBER.TabIndex = 22
        Me.TextBox_PORT_NUMBER.Tag = "4"
        Me.TextBox_PORT_NUMBER.Text = "65535"
        '
        'Label_PORT_NUMBER
        '
        Me.Label_PORT_NUMBER.AutoSize = True
        Me.Label_PORT_NUMBER.Location = New System.Drawing.Point(3, 28)
        Me.Label_PORT_NUMBER.Name = "Label_PORT_NUMBER"
        Me.Label_PORT_NUMBER.Size = New System.Drawing.Size(87, 12)
        Me.Label_PORT_NUMBER.TabIndex = 6
        Me.Label_PORT_NUMBER.Text = "PORT NUMBER"
        '
        'TextBox_IP_ADDRESS
        '
        Me.TextBox_IP_ADDRESS.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.TextBox_IP_ADDRESS.Location = New System.Drawing.Point(145, 0)
        Me.TextBox_IP_ADDRESS.MaxLength = 15
        Me.TextBox_IP_ADDRESS.Name = "TextBox_IP_ADDRESS"
        Me.TextBox_IP_ADDRESS.Size = New System.Drawing.Size(100, 19)
        Me.TextBox_IP_ADDRESS.TabIndex = 21
        Me.TextBox_IP_ADDRESS.Tag = "3"
        Me.TextBox_IP_ADDRESS.Text = "255.255.255.255"
        '
        'Label_IP_ADDRESS
        '
        Me.Label_IP_ADDRESS.AutoSize = True
        Me.Label_IP_ADDRESS.Location = New System.Drawing.Point(2, 3)
        Me.Label_IP_ADDRESS.Name = "Label_IP_ADDRESS"
        Me.Label_IP_ADDRESS.Size = New System.Drawing.Size(72, 12)
        Me.Label_IP_ADDRESS.TabIndex = 4
        Me.Label_IP_ADDRESS.Text = "IP ADDRESS"
        '
        'Label_RECEIVED_ACK_2
        '
        Me.Label_RECEIVED_ACK_2.AutoSize = True
        Me.Label_RECEIVED_ACK_2.Location = New System.Drawing.Point(3, 44)
        Me.Label_RECEIVED_ACK_2.Name = "Label_RECEIVED_ACK_2"
        Me.Label_RECEIVED_ACK_2.Size = New System.Drawing.Size(164, 12)
        Me.Label_RECEIVED_ACK_2.TabIndex = 20
        Me.Label_RECEIVED_ACK_2.Text = "WAITING FOR VEHICLE DATA"
        '
        'Label_UNIT_TIME_TO_CONNECT
        '
        Me.Label_UNIT_TIME_TO_CONNECT.AutoSize = True
        Me.Label_UNIT_TIME_TO_CONNECT.Location = New System.Drawing.Point(215, 69)
        Me.Label_UNIT_TIME_TO_CONNECT.Name = "Label_UNIT_TIME_TO_CONNECT"
        Me.Label_UNIT_TIME_TO_CONNECT.Size = New System.Drawing.Size(23, 12)
        Me.Label_UNIT_TIME_TO_CONNECT.TabIndex = 19
        Me.Label_UNIT_TIME_TO_CONNECT.Text = "sec"
        '
        'Label_UNIT_RECEIVED_ACK
        '
        Me.Label_UNIT_RECEIVED_ACK.AutoSize = True
        Me.Label_UNIT_RECEIVED_ACK.Location = New System.Drawing.Point(215, 35)
        Me.Label_UNIT_RECEIVED_ACK.Name = "Label_UNIT_RECEIVED_ACK"
        Me.Label_UNIT_RECEIVED_ACK.Size = New System.Drawing.Size(23, 12)
        Me.Label_UNIT_RECEIVED_ACK.TabIndex = 18
        Me.Label_UNIT_RECEIVED_ACK.Text = "sec"
        '
        'Label_UNIT_WAITING_FOR_ACK
        '
        Me.Label_UNIT_WAITING_FOR_ACK.AutoSize = True
        Me.Label_UNIT_WAITING_FOR_ACK.Location = New System.Drawing.Point(215, 4)
        Me.Label_UNIT_WAITING_FOR_ACK.Name = "Label_UNIT_WAITING_FOR_ACK"
        Me.Label_UNIT_WAITING_FOR_ACK.Size = New System.Drawing.Size(23, 12)
        Me.Label_UNIT_WAITING_FOR_ACK.TabIndex = 17
        Me.Label_UNIT_WAITING_FOR_ACK.Text = "sec"
        '
        'TextBox_TIME_TO_CONNECT
        '
        Me.TextBox_TIME_TO_CONNECT.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.TextBox_TIME_TO_CONNECT.Location = New System.Drawing.Point(179, 66)
        Me.TextBox_TIME_TO_CONNECT.MaxLength = 15
        Me.TextBox_TIME_TO_CONNECT.Name = "TextBox_TIME_TO_CONNECT"
        Me.TextBox_TIME_TO_CONNECT.Size = New System.Drawing.Size(30, 19)
        Me.TextBox_TIME_TO_CONNECT.TabIndex = 33
        Me.TextBox_TIME_TO_CONNECT.Tag = "7"
        Me.TextBox_TIME_TO_CONNECT.Text = "99"
        Me.TextBox_TIME_TO_CONNECT.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label_TIME_TO_CONNECT
        '
        Me.Label_TIME_TO_CONNECT.AutoSize = True
        Me.Label_TIME_TO_CONNECT.Location = New System.Drawing.Point(3, 69)
        Me.Label_TIME_TO_CONNECT.Name = "Label_TIME_TO_CONNECT"
        Me.Label_TIME_TO_CONNECT.Size = New System.Drawing.Size(108, 12)
        Me.Label_TIME_TO_CONNECT.TabIndex = 8
        Me.Label_TIME_TO_CONNECT.Text = "TIME TO CONNECT"
        '
        'TextBox_RECEIVED_ACK
        '
        Me.TextBox_RECEIVED_ACK.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.TextBox_RECEIVED_ACK.Location = New System.Drawing.Point(179, 32)
        Me.TextBox_RECEIVED_ACK.MaxLength = 15
        Me.TextBox_RECEIVED_ACK.Name = "TextBox_RECEIVED_ACK"
        Me.TextBox_RECEIVED_ACK.Size = New System.Drawing.Size(30, 19)
        Me.TextBox_RECEIVED_ACK.TabIndex = 32
        Me.TextBox_RECEIVED_ACK.Tag = "6"
        Me.TextBox_RECEIVED_ACK.Text = "99"
        Me.TextBox_RECEIVED_ACK.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label_RECEIVED_ACK_1
        '
        Me.Label_RECEIVED_ACK_1.AutoSize = True
        Me.Label_RECEIVED_ACK_1.Location = New System.Drawing.Point(3, 29)
        Me.Label_RECEIVED_ACK_1.Name = "Label_RECEIVED_ACK_1"
        Me.Label_RECEIVED_ACK_1.Size = New System.Drawing.Size(161, 12)
        Me.Label_RECEIVED_ACK_1.TabIndex = 6
        Me.Label_RECEIVED_ACK_1.Text = "RECEIVED ACK FROM PFCS "
        '
        'TextBox_WAITING_FOR_ACK
        '
        Me.TextBox_WAITING_FOR_ACK.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.TextBox_WAITING_FOR_ACK.Location = New System.Drawing.Point(179, 1)
        Me.TextBox_WAITING_FOR_ACK.MaxLength = 15
        Me.TextBox_WAITING_FOR_ACK.Name = "TextBox_WAITING_FOR_ACK"
        Me.TextBox_WAITING_FOR_ACK.Size = New System.Drawing.Size(30, 19)
        Me.TextBox_WAITING_FOR_ACK.TabIndex = 31
        Me.TextBox_WAITING_FOR_ACK.Tag = "5"
        Me.TextBox_WAITING_FOR_ACK.Text = "99"
        Me.TextBox_WAITING_FOR_ACK.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label_WAITING_FOR_ACK
        '
        Me.Label_WAITING_FOR_ACK.AutoSize = True
        Me.Label_WAITING_FOR_ACK.Location = New System.Drawing.Point(3, 4)
        Me.Label_WAITING_FOR_ACK.Name = "Label_WAITING_FOR_ACK"
        Me.Label_WAITING_FOR_ACK.Size = New System.Drawing.Size(105, 12)
        Me.Label_WAITING_FOR_ACK.TabIndex = 4
        Me.Label_WAITING_FOR_ACK.Text = "WAITING FOR ACK"
        '
        'ComboBox_TIME_OUT
        '
        Me.ComboBox_TIME_OUT.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox_TIME_OUT.FormattingEnabled = True
        Me.ComboBox_TIME_OUT.Items.AddRange(New Object() {"1", "2", "3", "4", "5", "6", "7", "8", "9"})
        Me.ComboBox_TIME_OUT.Location = New System.Drawing.Point(145, 31)
        Me.ComboBox_TIME_OUT.MaxDropDownItems = 10
        Me.ComboBox_TIME_OUT.Name = "ComboBox_TIME_OUT"
        Me.ComboBox_TIME_OUT.Size = New System.Drawing.Size(46, 20)
        Me.ComboBox_TIME_OUT.TabIndex = 42
        Me.ComboBox_TIME_OUT.Tag = "9"
        '
        'ComboBox_RECEIVED_NAK
        '
        Me.ComboBox_RECEIVED_NAK.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox_RECEIVED_NAK.FormattingEnabled = True
        Me.ComboBox_RECEIVED_NAK.Items.AddRange(New Object() {"1", "2", "3", "4", "5", "6", "7", "8", "9"})
        Me.ComboBox_RECEIVED_NAK.Location = New System.Drawing.Point(145, 5)
        Me.ComboBox_RECEIVED_NAK.MaxDropDownItems = 10
        Me.ComboBox_RECEIVED_NAK.Name = "ComboBox_RECEIVED_NAK"
        Me.ComboBox_RECEIVED_NAK.Size = New System.Drawing.Size(46, 20)
        Me.ComboBox_RECEIVED_NAK.TabIndex = 41
        Me.ComboBox_RECEIVED_NAK.Tag = "8"
        '
        'Label_TIME_OUT
        '
        Me.Label_TIME_OUT.AutoSize = True
        Me.Label_TIME_OUT.Location = New System.Drawing.Point(3, 34)
        Me.Label_TIME_OUT.Name = "Label_TIME_OUT"
        Me.Label_TIME_OUT.Size = New System.Drawing.Size(58, 12)
        Me.Label_TIME_OUT.TabIndex = 6
        Me.Label_TIME_OUT.Text = "TIME OUT"
        '
        'Label_RECEIVED_NAK
        '
        Me.Label_RECEIVED_NAK.AutoSize = True
        Me.Label_RECEIVED_NAK.Location = New System.Drawing.Point(3, 8)
        Me.Label_RECEIVED_NAK.Name = "Label_RECEIVED_NAK"
        Me.Label_RECEIVED_NAK.Size = New System.Drawing.Size(88, 12)
        Me.Label_RECEIVED_NAK.TabIndex = 4
        Me.Label_RECEIVED_NAK.Text = "RECEIVED NAK"
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Panel1.Controls.Add(Me.CheckBox_PFCS_SELECT)
        Me.Panel1.Location = New System.Drawing.Point(3, 3)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(288, 30)
        Me.Panel1.TabIndex = 1
        '
        'CheckBox_PFCS_SELECT
        '
        Me.CheckBox_PFCS_SELECT.AutoSize = True
        Me.CheckBox_PFCS_SELECT.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.CheckBox_PFCS_SELECT.Location = New System.Drawing.Point(6, 7)
        Me.CheckBox_PFCS_SELECT.Name = "CheckBox_PFCS_SELECT"
        Me.CheckBox_PFCS_SELECT.Size = New System.Drawing.Size(121, 17)
        Me.CheckBox_PFCS_SELECT.TabIndex = 10
        Me.CheckBox_PFCS_SELECT.Tag = "0"
        Me.CheckBox_PFCS_SELECT.Text = "PFCS(ON:USE)"
        Me.CheckBox_PFCS_SELECT.UseVisualStyleBackColor = True
        '
        'Panel_BASIC_FUNCTION
        '
        Me.Panel_BASIC_FUNCTION.Controls.Add(Me.Panel4)
        Me.Panel_BASIC_FUNCTION.Controls.Add(Me.Panel3)
        Me.Panel_BASIC_FUNCTION.Controls.Add(Me.Label16)
        Me.Panel_BASIC_FUNCTION.Location = New System.Drawing.Point(6, 3)
        Me.Panel_BASIC_FUNCTION.Name = "Panel_BASIC_FUNCTION"
        Me.Panel_BASIC_FUNCTION.Size = New System.Drawing.Size(282, 131)
        Me.Panel_BASIC_FUNCTION.TabIndex = 17
        '
        'Panel4
        '
        Me.Panel4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel4.Location = New System.Drawing.Point(102, 5)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(187, 1)
        Me.Panel4.TabIndex = 18
        '
        'Panel3
        '
        Me.Panel3.Controls.Add(Me.ComboBox_DEVICE_SELECT)
        Me.Panel3.Controls.Add(Me.Label_DEVICE_SELECT)
        Me.Panel3.Controls.Add(Me.CheckBox_AVI_BARCODE)
        Me.Panel3.Controls.Add(Me.Label_AVI_BARCODE)
        Me.Panel3.Controls.Add(Me.CheckBox_MACHINE_ID_SELECT)
        Me.Panel3.Controls.Add(Me.TextBox_PFCS_MACHIN_ID)
        Me.Panel3.Controls.Add(Me.Label_MACHINE_ID_SELECT)
        Me.Panel3.Controls.Add(Me.Label_PFCS_MACHIN_ID)
        Me.Panel3.Controls.Add(Me.TextBox_EH2_PORT_NUMBER)
        Me.Panel3.Controls.Add(Me.Label_EH2_PORT_NUMBER)
        Me.Panel3.Location = New System.Drawing.Point(25, 15)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(257, 103)
        Me.Panel3.TabIndex = 18
        '
        'ComboBox_DEVICE_SELECT
        '
        Me.ComboBox_DEVICE_SELECT.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox_DEVICE_SELECT.FormattingEnabled = True
        Me.ComboBox_DEVICE_SELECT.Items.AddRange(New Object() {"Ethernet", "RS-232C"})
        Me.ComboBox_DEVICE_SELECT.Location = New System.Drawing.Point(145, 72)
        Me.ComboBox_DEVICE_SELECT.Name = "ComboBox_DEVICE_SELECT"
        Me.ComboBox_DEVICE_SELECT.Size = New System.Drawing.Size(100, 20)
        Me.ComboBox_DEVICE_SELECT.TabIndex = 23
        '
        'Label_DEVICE_SELECT
        '
        Me.Label_DEVICE_SELECT.AutoSize = True
        Me.Label_DEVICE_SELECT.Location = New System.Drawing.Point(2, 75)
        Me.Label_DEVICE_SELECT.Name = "Label_DEVICE_SELECT"
        Me.Label_DEVICE_SELECT.Size = New System.Drawing.Size(92, 12)
        Me.Label_DEVICE_SELECT.TabIndex = 18
        Me.Label_DEVICE_SELECT.Text = "DEVICE SELECT"
        '
        'CheckBox_AVI_BARCODE
        '
        Me.CheckBox_AVI_BARCODE.AutoSize = True
        Me.CheckBox_AVI_BARCODE.Location = New System.Drawing.Point(145, 98)
        Me.CheckBox_AVI_BARCODE.Name = "CheckBox_AVI_BARCODE"
        Me.CheckBox_AVI_BARCODE.Size = New System.Drawing.Size(46, 16)
        Me.CheckBox_AVI_BARCODE.TabIndex = 14
        Me.CheckBox_AVI_BARCODE.Tag = "10"
        Me.CheckBox_AVI_BARCODE.Text = "USE"
        Me.CheckBox_AVI_BARCODE.UseVisualStyleBackColor = True
        Me.CheckBox_AVI_BARCODE.Visible = False
        '
        'Label_AVI_BARCODE
        '
        Me.Label_AVI_BARCODE.AutoSize = True
        Me.Label_AVI_BARCODE.Location = New System.Drawing.Point(2, 99)
        Me.Label_AVI_BARCODE.Name = "Label_AVI_BARCODE"
        Me.Label_AVI_BARCODE.Size = New System.Drawing.Size(129, 12)
        Me.Label_AVI_BARCODE.TabIndex = 17
        Me.Label_AVI_BARCODE.Text = "AVI BARCODE SELECT"
        Me.Label_AVI_BARCODE.Visible = False
        '
        'CheckBox_MACHINE_ID_SELECT
        '
        Me.CheckBox_MACHINE_ID_SELECT.AutoSize = True
        Me.CheckBox_MACHINE_ID_SELECT.Location = New System.Drawing.Point(145, 25)
        Me.CheckBox_MACHINE_ID_SELECT.Name = "CheckBox_MACHINE_ID_SELECT"
        Me.CheckBox_MACHINE_ID_SELECT.Size = New System.Drawing.Size(46, 16)
        Me.CheckBox_MACHINE_ID_SELECT.TabIndex = 12
        Me.CheckBox_MACHINE_ID_SELECT.Tag = "2"
        Me.CheckBox_MACHINE_ID_SELECT.Text = "USE"
        Me.CheckBox_MACHINE_ID_SELECT.UseVisualStyleBackColor = True
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label16.ForeColor = System.Drawing.Color.Black
        Me.Label16.Location = New System.Drawing.Point(0, 0)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(100, 12)
        Me.Label16.TabIndex = 5
        Me.Label16.Text = "BASIC FUNCTION"
        '
        'Panel5
        '
        Me.Panel5.Controls.Add(Me.TextBox_PORT_NUMBER)
        Me.Panel5.Controls.Add(Me.TextBox_IP_ADDRESS)
        Me.Panel5.Controls.Add(Me.Label_PORT_NUMBER)
        Me.Panel5.Controls.Add(Me.Label_IP_ADDRESS)
        Me.Panel5.Location = New System.Drawing.Point(25, 15)
        Me.Panel5.Name = "Panel5"
        Me.Panel5.Size = New System.Drawing.Size(257, 50)
        Me.Panel5.TabIndex = 19
        '
        'Panel_DESTINATION
        '
        Me.Panel_DESTINATION.Controls.Add(Me.Panel7)
        Me.Panel_DESTINATION.Controls.Add(Me.Panel5)
        Me.Panel_DESTINATION.Controls.Add(Me.Label20)
        Me.Panel_DESTINATION.Location = New System.Drawing.Point(6, 140)
        Me.Panel_DESTINATION.Name = "Panel_DESTINATION"
        Me.Panel_DESTINATION.Size = New System.Drawing.Size(282, 75)
        Me.Panel_DESTINATION.TabIndex = 20
        '
        'Panel7
        '
        Me.Panel7.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel7.Location = New System.Drawing.Point(81, 5)
        Me.Panel7.Name = "Panel7"
        Me.Panel7.Size = New System.Drawing.Size(221, 1)
        Me.Panel7.TabIndex = 18
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label20.ForeColor = System.Drawing.Color.Black
        Me.Label20.Location = New System.Drawing.Point(0, 0)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(79, 12)
        Me.Label20.TabIndex = 5
        Me.Label20.Text = "DESTINATION"
        '
        'Panel_TIME_OUT
        '
        Me.Panel_TIME_OUT.Controls.Add(Me.Panel9)
        Me.Panel_TIME_OUT.Controls.Add(Me.Panel10)
        Me.Panel_TIME_OUT.Controls.Add(Me.Label19)
        Me.Panel_TIME_OUT.Location = New System.Drawing.Point(6, 221)
        Me.Panel_TIME_OUT.Name = "Panel_TIME_OUT"
        Me.Panel_TIME_OUT.Size = New System.Drawing.Size(282, 115)
        Me.Panel_TIME_OUT.TabIndex = 21
        '
        'Panel9
        '
        Me.Panel9.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel9.Location = New System.Drawing.Point(61, 5)
        Me.Panel9.Name = "Panel9"
        Me.Panel9.Size = New System.Drawing.Size(240, 1)
        Me.Panel9.TabIndex = 18
        '
        'Panel10
        '
        Me.Panel10.Controls.Add(Me.Label_RECEIVED_ACK_2)
        Me.Panel10.Controls.Add(Me.Label_WAITING_FOR_ACK)
        Me.Panel10.Controls.Add(Me.Label_UNIT_TIME_TO_CONNECT)
        Me.Panel10.Controls.Add(Me.TextBox_WAITING_FOR_ACK)
        Me.Panel10.Controls.Add(Me.Label_UNIT_RECEIVED_ACK)
        Me.Panel10.Controls.Add(Me.Label_RECEIVED_ACK_1)
        Me.Panel10.Controls.Add(Me.Label_UNIT_WAITING_FOR_ACK)
        Me.Panel10.Controls.Add(Me.TextBox_RECEIVED_ACK)
        Me.Panel10.Controls.Add(Me.TextBox_TIME_TO_CONNECT)
        Me.Panel10.Controls.Add(Me.Label_TIME_TO_CONNECT)
        Me.Panel10.Location = New System.Drawing.Point(25, 15)
        Me.Panel10.Name = "Panel10"
        Me.Panel10.Size = New System.Drawing.Size(257, 90)
        Me.Panel10.TabIndex = 19
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label19.ForeColor = System.Drawing.Color.Black
        Me.Label19.Location = New System.Drawing.Point(0, 0)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(58, 12)
        Me.Label19.TabIndex = 5
        Me.Label19.Text = "TIME OUT"
        '
        'Panel_RETRY
        '
        Me.Panel_RETRY.Controls.Add(Me.Panel12)
        Me.Panel_RETRY.Controls.Add(Me.Panel13)
        Me.Panel_RETRY.Controls.Add(Me.Label26)
        Me.Panel_RETRY.Location = New System.Drawing.Point(6, 342)
        Me.Panel_RETRY.Name = "Panel_RETRY"
        Me.Panel_RETRY.Size = New System.Drawing.Size(282, 80)
        Me.Panel_RETRY.TabIndex = 22
        '
        'Panel12
        '
        Me.Panel12.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel12.Location = New System.Drawing.Point(45, 5)
        Me.Panel12.Name = "Panel12"
        Me.Panel12.Size = New System.Drawing.Size(257, 1)
        Me.Panel12.TabIndex = 18
        '
        'Panel13
        '
        Me.Panel13.Controls.Add(Me.ComboBox_TIME_OUT)
        Me.Panel13.Controls.Add(Me.Label_RECEIVED_NAK)
        Me.Panel13.Controls.Add(Me.ComboBox_RECEIVED_NAK)
        Me.Panel13.Controls.Add(Me.Label_TIME_OUT)
        Me.Panel13.Location = New System.Drawing.Point(25, 15)
        Me.Panel13.Name = "Panel13"
        Me.Panel13.Size = New System.Drawing.Size(257, 55)
        Me.Panel13.TabIndex = 19
        '
        'Label26
        '
        Me.Label26.AutoSize = True
        Me.Label26.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label26.ForeColor = System.Drawing.Color.Black
        Me.Label26.Location = New System.Drawing.Point(0, 0)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(42, 12)
        Me.Label26.TabIndex = 5
        Me.Label26.Text = "RETRY"
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 1
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.Panel1, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Panel14, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.TableLayoutPanel2, 0, 2)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 3
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 38.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 34.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(319, 507)
        Me.TableLayoutPanel1.TabIndex = 23
        '
        'Panel14
        '
        Me.Panel14.AutoScroll = True
        Me.Panel14.Controls.Add(Me.Panel_BASIC_FUNCTION)
        Me.Panel14.Controls.Add(Me.Panel_RETRY)
        Me.Panel14.Controls.Add(Me.Panel_DESTINATION)
        Me.Panel14.Controls.Add(Me.Panel_TIME_OUT)
        Me.Panel14.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel14.Location = New System.Drawing.Point(3, 41)
        Me.Panel14.Name = "Panel14"
        Me.Panel14.Size = New System.Drawing.Size(313, 429)
        Me.Panel14.TabIndex = 2
        '
        'TableLayoutPanel2
        '
        Me.TableLayoutPanel2.ColumnCount = 3
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 94.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 83.0!))
        Me.TableLayoutPanel2.Controls.Add(Me.Button_OK, 1, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.Button_Close, 2, 0)
        Me.TableLayoutPanel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel2.Location = New System.Drawing.Point(3, 476)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        Me.TableLayoutPanel2.RowCount = 1
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel2.Size = New System.Drawing.Size(313, 28)
        Me.TableLayoutPanel2.TabIndex = 3
        '
        'Button_OK
        '
        Me.Button_OK.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Button_OK.Location = New System.Drawing.Point(148, 3)
        Me.Button_OK.Name = "Button_OK"
        Me.Button_OK.Size = New System.Drawing.Size(70, 22)
        Me.Button_OK.TabIndex = 91
        Me.Button_OK.Text = "OK"
        '
        'Button_Close
        '
        Me.Button_Close.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Button_Close.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Button_Close.Location = New System.Drawing.Point(236, 3)
        Me.Button_Close.Name = "Button_Close"
        Me.Button_Close.Size = New System.Drawing.Size(70, 22)
        Me.Button_Close.TabIndex = 92
        Me.Button_Close.Text = "Close"
        '
        'frmPFCSSetup
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(319, 507)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.MaximizeBox = False
        Me.MaximumSize = New System.Drawing.Size(335, 545)
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(335, 325)
        Me.Name = "frmPFCSSetup"
        Me.Text = "PFCS Settig"
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.Panel_BASIC_FUNCTION.ResumeLayout(False)
        Me.Panel_BASIC_FUNCTION.PerformLayout()
        Me.Panel3.ResumeLayout(False)
        Me.Panel3.PerformLayout()
        Me.Panel5.ResumeLayout(False)
        Me.Panel5.PerformLayout()
        Me.Panel_DESTINATION.ResumeLayout(False)
        Me.Panel_DESTINATION.PerformLayout()
        Me.Panel_TIME_OUT.ResumeLayout(False)
        Me.Panel_TIME_OUT.PerformLayout()
        Me.Panel10.ResumeLayout(False)
        Me.Panel10.PerformLayout()
        Me.Panel_RETRY.ResumeLayout(False)
        Me.Panel_RETRY.PerformLayout()
        Me.Panel13.ResumeLayout(False)
        Me.Panel13.PerformLayout()
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.Panel14.ResumeLayout(False)
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Label_MACHINE_ID_SELECT As System.Windows.Forms.Label
    Friend WithEvents TextBox_EH2_PORT_NUMBER As System.Windows.Forms.TextBox
    Friend WithEvents Label_EH2_PORT_NUMBER As System.Windows.Forms.Label
    Friend WithEvents TextBox_PORT_NUMBER As System.Windows.Forms.TextBox
    Friend WithEvents Label_PORT_NUMBER As System.Windows.Forms.Label
    Friend WithEvents TextBox_IP_ADDRESS As System.Windows.Forms.TextBox
    Friend WithEvents Label_IP_ADDRESS As System.Windows.Forms.Label
    Friend WithEvents TextBox_TIME_TO_CONNECT As System.Windows.Forms.TextBox
    Friend WithEvents Label_TIME_TO_CONNECT As System.Windows.Forms.Label
    Friend WithEvents TextBox_RECEIVED_ACK As System.Windows.Forms.TextBox
    Friend WithEvents Label_RECEIVED_ACK_1 As System.Windows.Forms.Label
    Friend WithEvents TextBox_WAITING_FOR_ACK As System.Windows.Forms.TextBox
    Friend WithEvents Label_WAITING_FOR_ACK As System.Windows.Forms.Label
    Friend WithEvents Label_TIME_OUT As System.Windows.Forms.Label
    Friend WithEvents Label_RECEIVED_NAK As System.Windows.Forms.Label
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Label_UNIT_WAITING_FOR_ACK As System.Windows.Forms.Label
    Friend WithEvents TextBox_PFCS_MACHIN_ID As System.Windows.Forms.TextBox
    Friend WithEvents Label_PFCS_MACHIN_ID As System.Windows.Forms.Label
    Friend WithEvents ComboBox_RECEIVED_NAK As System.Windows.Forms.ComboBox
    Friend WithEvents Label_RECEIVED_ACK_2 As System.Windows.Forms.Label
    Friend WithEvents Label_UNIT_TIME_TO_CONNECT As System.Windows.Forms.Label
    Friend WithEvents Label_UNIT_RECEIVED_ACK As System.Windows.Forms.Label
    Friend WithEvents ComboBox_TIME_OUT As System.Windows.Forms.ComboBox
    Friend WithEvents Panel_BASIC_FUNCTION As System.Windows.Forms.Panel
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents Panel4 As System.Windows.Forms.Panel
    Friend WithEvents Panel5 As System.Windows.Forms.Panel
    Friend WithEvents Panel_DESTINATION As System.Windows.Forms.Panel
    Friend WithEvents Panel7 As System.Windows.Forms.Panel
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents Panel_TIME_OUT As System.Windows.Forms.Panel
    Friend WithEvents Panel9 As System.Windows.Forms.Panel
    Friend WithEvents Panel10 As System.Windows.Forms.Panel
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents Panel_RETRY As System.Windows.Forms.Panel
    Friend WithEvents Panel12 As System.Windows.Forms.Panel
    Friend WithEvents Panel13 As System.Windows.Forms.Panel
    Friend WithEvents Label26 As System.Windows.Forms.Label
    Friend WithEvents CheckBox_PFCS_SELECT As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox_MACHINE_ID_SELECT As System.Windows.Forms.CheckBox
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents TableLayoutPanel2 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Button_OK As System.Windows.Forms.Button
    Friend WithEvents Button_Close As System.Windows.Forms.Button
    Friend WithEvents Panel14 As System.Windows.Forms.Panel
    Friend WithEvents CheckBox_AVI_BARCODE As System.Windows.Forms.CheckBox
    Friend WithEvents Label_AVI_BARCODE As System.Windows.Forms.Label
    Friend WithEvents Label_DEVICE_SELECT As System.Windows.Forms.Label
    Friend WithEvents ComboBox_DEVICE_SELECT As System.Windows.Forms.ComboBox
End Class
