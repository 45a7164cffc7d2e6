<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmWaveAnalyzer
    Inherits System.Windows.Forms.Form

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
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
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.BTN_RSettings = New System.Windows.Forms.Button()
        Me.CheckBox_Cordless = New System.Windows.Forms.CheckBox()
        Me.BTN_Stop = New System.Windows.Forms.Button()
        Me.BTN_Start = New System.Windows.Forms.Button()
        Me.ElementHost = New System.Windows.Forms.Integration.ElementHost()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 1
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.Panel1, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.ElementHost, 0, 0)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 2
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 40.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(792, 566)
        Me.TableLayoutPanel1.TabIndex = 1
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.BTN_RSettings)
        Me.Panel1.Controls.Add(Me.CheckBox_Cordless)
        Me.Panel1.Controls.Add(Me.BTN_Stop)
        Me.Panel1.Controls.Add(Me.BTN_Start)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(3, 529)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(786, 34)
        Me.Panel1.TabIndex = 0
        '
        'BTN_RSettings
        '
        Me.BTN_RSettings.Location = New System.Drawing.Point(9, 3)
        Me.BTN_RSettings.Name = "BTN_RSettings"
        Me.BTN_RSettings.Size = New System.Drawing.Size(75, 23)
        Me.BTN_RSettings.TabIndex = 3
        Me.BTN_RSettings.Text = "ReadSettings"
        Me.BTN_RSettings.UseVisualStyleBackColor = True
        '
        'CheckBox_Cordless
        '
        Me.CheckBox_Cordless.AutoSize = True
        Me.CheckBox_Cordless.Location = New System.Drawing.Point(263, 7)
        Me.CheckBox_Cordless.Name = "CheckBox_Cordless"
        Me.CheckBox_Cordless.Size = New System.Drawing.Size(114, 16)
        Me.CheckBox_Cordless.TabIndex = 2
        Me.CheckBox_Cordless.Text = "Cordless(ID=101)"
        Me.CheckBox_Cordless.UseVisualStyleBackColor = True
        '
        'BTN_Stop
        '
        Me.BTN_Stop.Location = New System.Drawing.Point(171, 3)
        Me.BTN_Stop.Name = "BTN_Stop"
        Me.BTN_Stop.Size = New System.Drawing.Size(75, 23)
        Me.BTN_Stop.TabIndex = 1
        Me.BTN_Stop.Text = "Stop"
        Me.BTN_Stop.UseVisualStyleBackColor = True
        '
        'BTN_Start
        '
        Me.BTN_Start.Location = New System.Drawing.Point(90, 3)
        Me.BTN_Start.Name = "BTN_Start"
        Me.BTN_Start.Size = New System.Drawing.Size(75, 23)
        Me.BTN_Start.TabIndex = 0
        Me.BTN_Start.Text = "Start"
        Me.BTN_Start.UseVisualStyleBackColor = True
        '
        'ElementHost
        '
        Me.ElementHost.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ElementHost.Location = New System.Drawing.Point(3, 3)
        Me.ElementHost.Name = "ElementHost"
        Me.ElementHost.Size = New System.Drawing.Size(786, 520)
        Me.ElementHost.TabIndex = 0
        Me.ElementHost.Child = Nothing
        '
        'frmWaveAnalyzer
        '
        Me.ClientSize = New System.Drawing.Size(792, 566)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.MinimumSize = New System.Drawing.Size(800, 600)
        Me.Name = "frmShan1"
        Me.Text = "Wave Analyzer"
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents ElementHost1 As System.Windows.Forms.Integration.ElementHost
    Friend WithEvents ElementHost2 As System.Windows.Forms.Integration.ElementHost
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents BTN_Stop As System.Windows.Forms.Button
    Friend WithEvents BTN_Start As System.Windows.Forms.Button
    Friend WithEvents ElementHost As System.Windows.Forms.Integration.ElementHost
    Friend WithEvents CheckBox_Cordless As System.Windows.Forms.CheckBox
    Friend WithEvents BTN_RSettings As System.Windows.Forms.Button
End Class
