<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmProgramParameterSetup3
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
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel
        Me.Cancel_Button = New System.Windows.Forms.Button
        Me.LabelChTitle1 = New System.Windows.Forms.Label
        Me.LabelChannel1 = New System.Windows.Forms.Label
        Me.LabelChName1 = New System.Windows.Forms.Label
        Me.LabelChName2 = New System.Windows.Forms.Label
        Me.LabelChannel2 = New System.Windows.Forms.Label
        Me.LabelChTitle2 = New System.Windows.Forms.Label
        Me.LabelChName3 = New System.Windows.Forms.Label
        Me.LabelChannel3 = New System.Windows.Forms.Label
        Me.LabelChTitle3 = New System.Windows.Forms.Label
        Me.LabelChName4 = New System.Windows.Forms.Label
        Me.LabelChannel4 = New System.Windows.Forms.Label
        Me.LabelChTitle4 = New System.Windows.Forms.Label
        Me.LabelChName5 = New System.Windows.Forms.Label
        Me.LabelChannel5 = New System.Windows.Forms.Label
        Me.LabelChTitle5 = New System.Windows.Forms.Label
        Me.TableLayoutPanel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel1.ColumnCount = 1
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.Cancel_Button, 0, 0)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(307, 288)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(76, 27)
        Me.TableLayoutPanel1.TabIndex = 3
        '
        'Cancel_Button
        '
        Me.Cancel_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Cancel_Button.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cancel_Button.Location = New System.Drawing.Point(3, 3)
        Me.Cancel_Button.Name = "Cancel_Button"
        Me.Cancel_Button.Size = New System.Drawing.Size(70, 21)
        Me.Cancel_Button.TabIndex = 0
        Me.Cancel_Button.Text = "Cancel"
        '
        'LabelChTitle1
        '
        Me.LabelChTitle1.AutoSize = True
        Me.LabelChTitle1.Location = New System.Drawing.Point(21, 18)
        Me.LabelChTitle1.Name = "LabelChTitle1"
        Me.LabelChTitle1.Size = New System.Drawing.Size(90, 12)
        Me.LabelChTitle1.TabIndex = 8
        Me.LabelChTitle1.Text = "ChNo@ChName1"
        '
        'LabelChannel1
        '
        Me.LabelChannel1.AutoSize = True
        Me.LabelChannel1.Location = New System.Drawing.Point(52, 30)
        Me.LabelChannel1.Name = "LabelChannel1"
        Me.LabelChannel1.Size = New System.Drawing.Size(52, 12)
        Me.LabelChannel1.TabIndex = 9
        Me.LabelChannel1.Text = "Channel1"
        '
        'LabelChName1
        '
        Me.LabelChName1.AutoSize = True
        Me.LabelChName1.Location = New System.Drawing.Point(52, 42)
        Me.LabelChName1.Name = "LabelChName1"
        Me.LabelChName1.Size = New System.Drawing.Size(58, 12)
        Me.LabelChName1.TabIndex = 10
        Me.LabelChName1.Text = "Ch Name1"
        '
        'LabelChName2
        '
        Me.LabelChName2.AutoSize = True
        Me.LabelChName2.Location = New System.Drawing.Point(52, 96)
        Me.LabelChName2.Name = "LabelChName2"
        Me.LabelChName2.Size = New System.Drawing.Size(58, 12)
        Me.LabelChName2.TabIndex = 13
        Me.LabelChName2.Text = "Ch Name2"
        '
        'LabelChannel2
        '
        Me.LabelChannel2.AutoSize = True
        Me.LabelChannel2.Location = New System.Drawing.Point(52, 84)
        Me.LabelChannel2.Name = "LabelChannel2"
        Me.LabelChannel2.Size = New System.Drawing.Size(52, 12)
        Me.LabelChannel2.TabIndex = 12
        Me.LabelChannel2.Text = "Channel2"
        '
        'LabelChTitle2
        '
        Me.LabelChTitle2.AutoSize = True
        Me.LabelChTitle2.Location = New System.Drawing.Point(21, 72)
        Me.LabelChTitle2.Name = "LabelChTitle2"
        Me.LabelChTitle2.Size = New System.Drawing.Size(90, 12)
        Me.LabelChTitle2.TabIndex = 11
        Me.LabelChTitle2.Text = "ChNo@ChName2"
        '
        'LabelChName3
        '
        Me.LabelChName3.AutoSize = True
        Me.LabelChName3.Location = New System.Drawing.Point(52, 151)
        Me.LabelChName3.Name = "LabelChName3"
        Me.LabelChName3.Size = New System.Drawing.Size(58, 12)
        Me.LabelChName3.TabIndex = 16
        Me.LabelChName3.Text = "Ch Name3"
        '
        'LabelChannel3
        '
        Me.LabelChannel3.AutoSize = True
        Me.LabelChannel3.Location = New System.Drawing.Point(52, 139)
        Me.LabelChannel3.Name = "LabelChannel3"
        Me.LabelChannel3.Size = New System.Drawing.Size(52, 12)
        Me.LabelChannel3.TabIndex = 15
        Me.LabelChannel3.Text = "Channel3"
        '
        'LabelChTitle3
        '
        Me.LabelChTitle3.AutoSize = True
        Me.LabelChTitle3.Location = New System.Drawing.Point(21, 127)
        Me.LabelChTitle3.Name = "LabelChTitle3"
        Me.LabelChTitle3.Size = New System.Drawing.Size(90, 12)
        Me.LabelChTitle3.TabIndex = 14
        Me.LabelChTitle3.Text = "ChNo@ChName3"
        '
        'LabelChName4
        '
        Me.LabelChName4.AutoSize = True
        Me.LabelChName4.Location = New System.Drawing.Point(52, 207)
        Me.LabelChName4.Name = "LabelChName4"
        Me.LabelChName4.Size = New System.Drawing.Size(127, 12)
        Me.LabelChName4.TabIndex = 19
        Me.LabelChName4.Text = "チャンネル名=CH_NAME5"
        '
        'LabelChannel4
        '
        Me.LabelChannel4.AutoSize = True
        Me.LabelChannel4.Location = New System.Drawing.Point(52, 195)
        Me.LabelChannel4.Name = "LabelChannel4"
        Me.LabelChannel4.Size = New System.Drawing.Size(311, 12)
        Me.LabelChannel4.TabIndex = 18
        Me.LabelChannel4.Text = "マルチチャンネル３　及び　マルチチャンネル４に含まれるチャンネル５"
        '
        'LabelChTitle4
        '
        Me.LabelChTitle4.AutoSize = True
        Me.LabelChTitle4.Location = New System.Drawing.Point(21, 183)
        Me.LabelChTitle4.Name = "LabelChTitle4"
        Me.LabelChTitle4.Size = New System.Drawing.Size(90, 12)
        Me.LabelChTitle4.TabIndex = 17
        Me.LabelChTitle4.Text = "ChNo@ChName4"
        '
        'LabelChName5
        '
        Me.LabelChName5.AutoSize = True
        Me.LabelChName5.Location = New System.Drawing.Point(52, 262)
        Me.LabelChName5.Name = "LabelChName5"
        Me.LabelChName5.Size = New System.Drawing.Size(127, 12)
        Me.LabelChName5.TabIndex = 22
        Me.LabelChName5.Text = "チャンネル名=CH_NAME5"
        '
        'LabelChannel5
        '
        Me.LabelChannel5.AutoSize = True
        Me.LabelChannel5.Location = New System.Drawing.Point(52, 250)
        Me.LabelChannel5.Name = "LabelChannel5"
        Me.LabelChannel5.Size = New System.Drawing.Size(311, 12)
        Me.LabelChannel5.TabIndex = 21
        Me.LabelChannel5.Text = "マルチチャンネル３　及び　マルチチャンネル４に含まれるチャンネル５"
        '
        'LabelChTitle5
        '
        Me.LabelChTitle5.AutoSize = True
        Me.LabelChTitle5.Location = New System.Drawing.Point(21, 238)
        Me.LabelChTitle5.Name = "LabelChTitle5"
        Me.LabelChTitle5.Size = New System.Drawing.Size(90, 12)
        Me.LabelChTitle5.TabIndex = 20
        Me.LabelChTitle5.Text = "ChNo@ChName4"
        '
        'frmProgramParameterSetup3
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(395, 327)
        Me.Controls.Add(Me.LabelChName5)
        Me.Controls.Add(Me.LabelChannel5)
        Me.Controls.Add(Me.LabelChTitle5)
        Me.Controls.Add(Me.LabelChName4)
        Me.Controls.Add(Me.LabelChannel4)
        Me.Controls.Add(Me.LabelChTitle4)
        Me.Controls.Add(Me.LabelChName3)
        Me.Controls.Add(Me.LabelChannel3)
        Me.Controls.Add(Me.LabelChTitle3)
        Me.Controls.Add(Me.LabelChName2)
        Me.Controls.Add(Me.LabelChannel2)
        Me.Controls.Add(Me.LabelChTitle2)
        Me.Controls.Add(Me.LabelChName1)
        Me.Controls.Add(Me.LabelChannel1)
        Me.Controls.Add(Me.LabelChTitle1)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmProgramParameterSetup3"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "CH NAME 説明"
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Friend WithEvents LabelChTitle1 As System.Windows.Forms.Label
    Friend WithEvents LabelChannel1 As System.Windows.Forms.Label
    Friend WithEvents LabelChName1 As System.Windows.Forms.Label
    Friend WithEvents LabelChName2 As System.Windows.Forms.Label
    Friend WithEvents LabelChannel2 As System.Windows.Forms.Label
    Friend WithEvents LabelChTitle2 As System.Windows.Forms.Label
    Friend WithEvents LabelChName3 As System.Windows.Forms.Label
    Friend WithEvents LabelChannel3 As System.Windows.Forms.Label
    Friend WithEvents LabelChTitle3 As System.Windows.Forms.Label
    Friend WithEvents LabelChName4 As System.Windows.Forms.Label
    Friend WithEvents LabelChannel4 As System.Windows.Forms.Label
    Friend WithEvents LabelChTitle4 As System.Windows.Forms.Label
    Friend WithEvents LabelChName5 As System.Windows.Forms.Label
    Friend WithEvents LabelChannel5 As System.Windows.Forms.Label
    Friend WithEvents LabelChTitle5 As System.Windows.Forms.Label

End Class
