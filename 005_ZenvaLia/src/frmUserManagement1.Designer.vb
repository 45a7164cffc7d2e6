<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmUserManagement1
    Inherits System.Windows.Forms.Form

    'Form は Dispose をオーバーライドしてコンポーネントのリストをクリーンアップします。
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
        Me.Lev2 = New System.Windows.Forms.RadioButton
        Me.Lev1 = New System.Windows.Forms.RadioButton
        Me.Button2 = New System.Windows.Forms.Button
        Me.Button1 = New System.Windows.Forms.Button
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.Pas2 = New System.Windows.Forms.TextBox
        Me.Pas1 = New System.Windows.Forms.TextBox
        Me.User = New System.Windows.Forms.TextBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Lev2
        '
        Me.Lev2.AutoSize = True
        Me.Lev2.Location = New System.Drawing.Point(30, 40)
        Me.Lev2.Name = "Lev2"
        Me.Lev2.Size = New System.Drawing.Size(47, 16)
        Me.Lev2.TabIndex = 1
        Me.Lev2.TabStop = True
        Me.Lev2.Text = "User"
        Me.Lev2.UseVisualStyleBackColor = True
        '
        'Lev1
        '
        Me.Lev1.AutoSize = True
        Me.Lev1.Location = New System.Drawing.Point(30, 18)
        Me.Lev1.Name = "Lev1"
        Me.Lev1.Size = New System.Drawing.Size(82, 16)
        Me.Lev1.TabIndex = 0
        Me.Lev1.TabStop = True
        Me.Lev1.Text = "Power User"
        Me.Lev1.UseVisualStyleBackColor = True
        '
        'Button2
        '
        Me.Button2.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Button2.Location = New System.Drawing.Point(319, 108)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(67, 21)
        Me.Button2.TabIndex = 19
        Me.Button2.Tag = "1"
        Me.Button2.Text = "Cancel"
        Me.Button2.UseVisualStyleBackColor = True
        '
        'Button1
        '
        Me.Button1.Enabled = False
        Me.Button1.Location = New System.Drawing.Point(238, 108)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(67, 21)
        Me.Button1.TabIndex = 18
        Me.Button1.Tag = "0"
        Me.Button1.Text = "OK"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Lev2)
        Me.GroupBox1.Controls.Add(Me.Lev1)
        Me.GroupBox1.ForeColor = System.Drawing.Color.Black
        Me.GroupBox1.Location = New System.Drawing.Point(230, 33)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(156, 69)
        Me.GroupBox1.TabIndex = 17
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "User Level 選択"
        '
        'Pas2
        '
        Me.Pas2.Location = New System.Drawing.Point(115, 87)
        Me.Pas2.MaxLength = 20
        Me.Pas2.Name = "Pas2"
        Me.Pas2.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.Pas2.Size = New System.Drawing.Size(100, 19)
        Me.Pas2.TabIndex = 16
        Me.Pas2.Tag = "2"
        '
        'Pas1
        '
        Me.Pas1.Location = New System.Drawing.Point(115, 60)
        Me.Pas1.MaxLength = 20
        Me.Pas1.Name = "Pas1"
        Me.Pas1.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.Pas1.Size = New System.Drawing.Size(100, 19)
        Me.Pas1.TabIndex = 15
        Me.Pas1.Tag = "1"
        '
        'User
        '
        Me.User.Location = New System.Drawing.Point(115, 33)
        Me.User.MaxLength = 20
        Me.User.Name = "User"
        Me.User.Size = New System.Drawing.Size(100, 19)
        Me.User.TabIndex = 14
        Me.User.Tag = "0"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(12, 90)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(88, 12)
        Me.Label4.TabIndex = 13
        Me.Label4.Text = "Passwordの確認"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(12, 63)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(54, 12)
        Me.Label3.TabIndex = 12
        Me.Label3.Text = "Password"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(13, 36)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(62, 12)
        Me.Label2.TabIndex = 11
        Me.Label2.Text = "User Name"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label1.Location = New System.Drawing.Point(12, 9)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(248, 13)
        Me.Label1.TabIndex = 10
        Me.Label1.Text = "「User Name」と「Password」を入力してください"
        '
        'frmUserManagement1
        '
        Me.AcceptButton = Me.Button1
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.Button2
        Me.ClientSize = New System.Drawing.Size(398, 137)
        Me.Controls.Add(Me.Button2)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.Pas2)
        Me.Controls.Add(Me.Pas1)
        Me.Controls.Add(Me.User)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmUserManagement1"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "ユーザの作成と変更"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Lev2 As System.Windows.Forms.RadioButton
    Friend WithEvents Lev1 As System.Windows.Forms.RadioButton
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Pas2 As System.Windows.Forms.TextBox
    Friend WithEvents Pas1 As System.Windows.Forms.TextBox
    Friend WithEvents User As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
End Class
