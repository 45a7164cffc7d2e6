<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmDownload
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
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmDownload))
        Me.Label1 = New System.Windows.Forms.Label()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.OK_Button = New System.Windows.Forms.Button()
        Me.Cancel_Button = New System.Windows.Forms.Button()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.GroupBoxUSB = New System.Windows.Forms.GroupBox()
        Me.ComboBoxUSB = New System.Windows.Forms.ComboBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.RadioButtonUSB = New System.Windows.Forms.RadioButton()
        Me.GroupBoxLAN = New System.Windows.Forms.GroupBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.ComboBoxLan = New System.Windows.Forms.ComboBox()
        Me.GroupBoxCom = New System.Windows.Forms.GroupBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.ComboBoxCom = New System.Windows.Forms.ComboBox()
        Me.RadioButtonCom = New System.Windows.Forms.RadioButton()
        Me.RadioButtonLAN = New System.Windows.Forms.RadioButton()
        Me.ProgressBar1 = New System.Windows.Forms.ProgressBar()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.LabelMoniCol = New ZenvaLia.ctlBlinkLabel()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBoxUSB.SuspendLayout()
        Me.GroupBoxLAN.SuspendLayout()
        Me.GroupBoxCom.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(65, 19)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(198, 24)
        Me.Label1.TabIndex = 7
        Me.Label1.Text = "プロジェクトデータの読み込みを行います。" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "よろしいですか？"
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel1.ColumnCount = 2
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.OK_Button, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Cancel_Button, 1, 0)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(121, 180)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(210, 33)
        Me.TableLayoutPanel1.TabIndex = 1
        '
        'OK_Button
        '
        Me.OK_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.OK_Button.BackColor = System.Drawing.SystemColors.Control
        Me.OK_Button.Location = New System.Drawing.Point(12, 4)
        Me.OK_Button.Name = "OK_Button"
        Me.OK_Button.Size = New System.Drawing.Size(80, 25)
        Me.OK_Button.TabIndex = 0
        Me.OK_Button.Text = "OK"
        Me.OK_Button.UseVisualStyleBackColor = False
        '
        'Cancel_Button
        '
        Me.Cancel_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Cancel_Button.BackColor = System.Drawing.SystemColors.Control
        Me.Cancel_Button.Location = New System.Drawing.Point(117, 4)
        Me.Cancel_Button.Name = "Cancel_Button"
        Me.Cancel_Button.Size = New System.Drawing.Size(80, 25)
        Me.Cancel_Button.TabIndex = 1
        Me.Cancel_Button.Text = "Cancel"
        Me.Cancel_Button.UseVisualStyleBackColor = False
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.GroupBoxUSB)
        Me.GroupBox1.Controls.Add(Me.RadioButtonUSB)
        Me.GroupBox1.Controls.Add(Me.GroupBoxLAN)
        Me.GroupBox1.Controls.Add(Me.GroupBoxCom)
        Me.GroupBox1.Controls.Add(Me.RadioButtonCom)
        Me.GroupBox1.Controls.Add(Me.RadioButtonLAN)
        Me.GroupBox1.ForeColor = System.Drawing.Color.Black
        Me.GroupBox1.Location = New System.Drawing.Point(12, 63)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(404, 84)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "通信設定"
        '
        'GroupBoxUSB
        '
        Me.GroupBoxUSB.Controls.Add(Me.ComboBoxUSB)
        Me.GroupBoxUSB.Controls.Add(Me.Label4)
        Me.GroupBoxUSB.ForeColor = System.Drawing.Color.Black
        Me.GroupBoxUSB.Location = New System.Drawing.Point(8, 149)
        Me.GroupBoxUSB.Name = "GroupBoxUSB"
        Me.GroupBoxUSB.Size = New System.Drawing.Size(386, 44)
        Me.GroupBoxUSB.TabIndex = 5
        Me.GroupBoxUSB.TabStop = False
        Me.GroupBoxUSB.Text = "USB"
        Me.GroupBoxUSB.Visible = False
        '
        'ComboBoxUSB
        '
        Me.ComboBoxUSB.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBoxUSB.FormattingEnabled = True
        Me.ComboBoxUSB.Items.AddRange(New Object() {"", "USB1", "USB2", "USB3", "USB4", "USB5", "USB6", "USB7", "USB8"})
        Me.ComboBoxUSB.Location = New System.Drawing.Point(111, 15)
        Me.ComboBoxUSB.Name = "ComboBoxUSB"
        Me.ComboBoxUSB.Size = New System.Drawing.Size(132, 20)
        Me.ComboBoxUSB.TabIndex = 8
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(6, 18)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(35, 12)
        Me.Label4.TabIndex = 0
        Me.Label4.Text = "PORT"
        '
        'RadioButtonUSB
        '
        Me.RadioButtonUSB.AutoSize = True
        Me.RadioButtonUSB.Location = New System.Drawing.Point(194, 20)
        Me.RadioButtonUSB.Name = "RadioButtonUSB"
        Me.RadioButtonUSB.Size = New System.Drawing.Size(46, 16)
        Me.RadioButtonUSB.TabIndex = 2
        Me.RadioButtonUSB.Text = "USB"
        Me.RadioButtonUSB.UseVisualStyleBackColor = True
        '
        'GroupBoxLAN
        '
        Me.GroupBoxLAN.Controls.Add(Me.Label3)
        Me.GroupBoxLAN.Controls.Add(Me.ComboBoxLan)
        Me.GroupBoxLAN.ForeColor = System.Drawing.Color.Black
        Me.GroupBoxLAN.Location = New System.Drawing.Point(16, 113)
        Me.GroupBoxLAN.Name = "GroupBoxLAN"
        Me.GroupBoxLAN.Size = New System.Drawing.Size(376, 35)
        Me.GroupBoxLAN.TabIndex = 3
        Me.GroupBoxLAN.TabStop = False
        Me.GroupBoxLAN.Text = "LAN"
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(2, 12)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(111, 19)
        Me.Label3.TabIndex = 0
        Me.Label3.Text = "装置名"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'ComboBoxLan
        '
        Me.ComboBoxLan.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.ComboBoxLan.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBoxLan.FormattingEnabled = True
        Me.ComboBoxLan.Location = New System.Drawing.Point(119, 11)
        Me.ComboBoxLan.Name = "ComboBoxLan"
        Me.ComboBoxLan.Size = New System.Drawing.Size(251, 20)
        Me.ComboBoxLan.TabIndex = 0
        '
        'GroupBoxCom
        '
        Me.GroupBoxCom.Controls.Add(Me.Label2)
        Me.GroupBoxCom.Controls.Add(Me.ComboBoxCom)
        Me.GroupBoxCom.ForeColor = System.Drawing.Color.Black
        Me.GroupBoxCom.Location = New System.Drawing.Point(16, 40)
        Me.GroupBoxCom.Name = "GroupBoxCom"
        Me.GroupBoxCom.Size = New System.Drawing.Size(376, 35)
        Me.GroupBoxCom.TabIndex = 1
        Me.GroupBoxCom.TabStop = False
        Me.GroupBoxCom.Text = "シリアル"
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(3, 11)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(110, 20)
        Me.Label2.TabIndex = 0
        Me.Label2.Text = "装置名"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'ComboBoxCom
        '
        Me.ComboBoxCom.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.ComboBoxCom.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBoxCom.FormattingEnabled = True
        Me.ComboBoxCom.Location = New System.Drawing.Point(119, 11)
        Me.ComboBoxCom.Name = "ComboBoxCom"
        Me.ComboBoxCom.Size = New System.Drawing.Size(251, 20)
        Me.ComboBoxCom.TabIndex = 0
        '
        'RadioButtonCom
        '
        Me.RadioButtonCom.AutoSize = True
        Me.RadioButtonCom.Location = New System.Drawing.Point(14, 20)
        Me.RadioButtonCom.Name = "RadioButtonCom"
        Me.RadioButtonCom.Size = New System.Drawing.Size(59, 16)
        Me.RadioButtonCom.TabIndex = 0
        Me.RadioButtonCom.Text = "シリアル"
        Me.RadioButtonCom.UseVisualStyleBackColor = True
        '
        'RadioButtonLAN
        '
        Me.RadioButtonLAN.AutoSize = True
        Me.RadioButtonLAN.Checked = True
        Me.RadioButtonLAN.Location = New System.Drawing.Point(109, 20)
        Me.RadioButtonLAN.Name = "RadioButtonLAN"
        Me.RadioButtonLAN.Size = New System.Drawing.Size(45, 16)
        Me.RadioButtonLAN.TabIndex = 1
        Me.RadioButtonLAN.TabStop = True
        Me.RadioButtonLAN.Text = "LAN"
        Me.RadioButtonLAN.UseVisualStyleBackColor = True
        '
        'ProgressBar1
        '
        Me.ProgressBar1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ProgressBar1.Location = New System.Drawing.Point(28, 156)
        Me.ProgressBar1.MarqueeAnimationSpeed = 15
        Me.ProgressBar1.Name = "ProgressBar1"
        Me.ProgressBar1.Size = New System.Drawing.Size(376, 13)
        Me.ProgressBar1.Style = System.Windows.Forms.ProgressBarStyle.Marquee
        Me.ProgressBar1.TabIndex = 8
        Me.ProgressBar1.Visible = False
        '
        'Timer1
        '
        Me.Timer1.Enabled = True
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(20, 14)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(36, 36)
        Me.PictureBox1.TabIndex = 9
        Me.PictureBox1.TabStop = False
        '
        'LabelMoniCol
        '
        Me.LabelMoniCol.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LabelMoniCol.BackColor = System.Drawing.SystemColors.Control
        Me.LabelMoniCol.Location = New System.Drawing.Point(67, 185)
        Me.LabelMoniCol.Name = "LabelMoniCol"
        Me.LabelMoniCol.Size = New System.Drawing.Size(23, 20)
        Me.LabelMoniCol.TabIndex = 29
        Me.LabelMoniCol.TabStop = False
        Me.LabelMoniCol.Text = "CtlBlinkLabel1"
        '
        'frmDownload
        '
        Me.AcceptButton = Me.OK_Button
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(434, 225)
        Me.Controls.Add(Me.LabelMoniCol)
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.ProgressBar1)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Controls.Add(Me.Label1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmDownload"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "読込み・ダウンロード(HNR to PC)"
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBoxUSB.ResumeLayout(False)
        Me.GroupBoxUSB.PerformLayout()
        Me.GroupBoxLAN.ResumeLayout(False)
        Me.GroupBoxCom.ResumeLayout(False)
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents RadioButtonCom As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButtonLAN As System.Windows.Forms.RadioButton
    Friend WithEvents GroupBoxCom As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBoxLAN As System.Windows.Forms.GroupBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents ComboBoxLan As System.Windows.Forms.ComboBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents ComboBoxCom As System.Windows.Forms.ComboBox
    Friend WithEvents ProgressBar1 As System.Windows.Forms.ProgressBar
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents LabelMoniCol As ZenvaLia.ctlBlinkLabel
    Friend WithEvents GroupBoxUSB As System.Windows.Forms.GroupBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents RadioButtonUSB As System.Windows.Forms.RadioButton
    Friend WithEvents ComboBoxUSB As System.Windows.Forms.ComboBox
End Class
