<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmTimeSetup
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmTimeSetup))
        Me.Label1 = New System.Windows.Forms.Label
        Me.LabelPCDate = New System.Windows.Forms.Label
        Me.LabelPCTime = New System.Windows.Forms.Label
        Me.ButtonExec = New System.Windows.Forms.Button
        Me.LabelCtlTime = New System.Windows.Forms.Label
        Me.LabelCtlDate = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel
        Me.Cancel_Button = New System.Windows.Forms.Button
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel
        Me.ButtonEn = New System.Windows.Forms.Button
        Me.ButtonSt = New System.Windows.Forms.Button
        Me.LabelMoni = New System.Windows.Forms.Label
        Me.TimerPC = New System.Windows.Forms.Timer(Me.components)
        Me.TimerCtl = New System.Windows.Forms.Timer(Me.components)
        Me.LabelMoniCol = New ZenvaLia.ctlBlinkLabel
        Me.TableLayoutPanel1.SuspendLayout()
        Me.TableLayoutPanel2.SuspendLayout()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.Color.Cyan
        Me.Label1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label1.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label1.Location = New System.Drawing.Point(12, 9)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(134, 23)
        Me.Label1.TabIndex = 17
        Me.Label1.Text = "パソコンの時刻"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LabelPCDate
        '
        Me.LabelPCDate.BackColor = System.Drawing.Color.White
        Me.LabelPCDate.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LabelPCDate.Location = New System.Drawing.Point(12, 32)
        Me.LabelPCDate.Name = "LabelPCDate"
        Me.LabelPCDate.Size = New System.Drawing.Size(134, 22)
        Me.LabelPCDate.TabIndex = 19
        Me.LabelPCDate.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LabelPCTime
        '
        Me.LabelPCTime.BackColor = System.Drawing.Color.White
        Me.LabelPCTime.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LabelPCTime.Location = New System.Drawing.Point(12, 54)
        Me.LabelPCTime.Name = "LabelPCTime"
        Me.LabelPCTime.Size = New System.Drawing.Size(134, 22)
        Me.LabelPCTime.TabIndex = 20
        Me.LabelPCTime.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'ButtonExec
        '
        Me.ButtonExec.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ButtonExec.Location = New System.Drawing.Point(163, 14)
        Me.ButtonExec.Name = "ButtonExec"
        Me.ButtonExec.Size = New System.Drawing.Size(69, 58)
        Me.ButtonExec.TabIndex = 0
        Me.ButtonExec.Text = "同期"
        Me.ButtonExec.UseVisualStyleBackColor = True
        '
        'LabelCtlTime
        '
        Me.LabelCtlTime.BackColor = System.Drawing.Color.White
        Me.LabelCtlTime.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LabelCtlTime.Location = New System.Drawing.Point(252, 54)
        Me.LabelCtlTime.Name = "LabelCtlTime"
        Me.LabelCtlTime.Size = New System.Drawing.Size(134, 22)
        Me.LabelCtlTime.TabIndex = 24
        Me.LabelCtlTime.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LabelCtlDate
        '
        Me.LabelCtlDate.BackColor = System.Drawing.Color.White
        Me.LabelCtlDate.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LabelCtlDate.Location = New System.Drawing.Point(252, 32)
        Me.LabelCtlDate.Name = "LabelCtlDate"
        Me.LabelCtlDate.Size = New System.Drawing.Size(134, 22)
        Me.LabelCtlDate.TabIndex = 23
        Me.LabelCtlDate.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label6
        '
        Me.Label6.BackColor = System.Drawing.Color.Cyan
        Me.Label6.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label6.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label6.Location = New System.Drawing.Point(252, 9)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(134, 23)
        Me.Label6.TabIndex = 22
        Me.Label6.Text = "コントローラの時刻"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel1.ColumnCount = 1
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.Cancel_Button, 0, 0)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(306, 88)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(81, 27)
        Me.TableLayoutPanel1.TabIndex = 2
        '
        'Cancel_Button
        '
        Me.Cancel_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Cancel_Button.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cancel_Button.Location = New System.Drawing.Point(7, 3)
        Me.Cancel_Button.Name = "Cancel_Button"
        Me.Cancel_Button.Size = New System.Drawing.Size(67, 21)
        Me.Cancel_Button.TabIndex = 0
        Me.Cancel_Button.Text = "Cancel"
        '
        'TableLayoutPanel2
        '
        Me.TableLayoutPanel2.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel2.ColumnCount = 2
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel2.Controls.Add(Me.ButtonEn, 1, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.ButtonSt, 0, 0)
        Me.TableLayoutPanel2.Location = New System.Drawing.Point(12, 88)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        Me.TableLayoutPanel2.RowCount = 1
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel2.Size = New System.Drawing.Size(186, 27)
        Me.TableLayoutPanel2.TabIndex = 1
        '
        'ButtonEn
        '
        Me.ButtonEn.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.ButtonEn.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.ButtonEn.Location = New System.Drawing.Point(99, 3)
        Me.ButtonEn.Name = "ButtonEn"
        Me.ButtonEn.Size = New System.Drawing.Size(80, 21)
        Me.ButtonEn.TabIndex = 1
        Me.ButtonEn.Text = "ﾓﾆﾀ終了"
        '
        'ButtonSt
        '
        Me.ButtonSt.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.ButtonSt.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.ButtonSt.Location = New System.Drawing.Point(3, 3)
        Me.ButtonSt.Name = "ButtonSt"
        Me.ButtonSt.Size = New System.Drawing.Size(87, 21)
        Me.ButtonSt.TabIndex = 0
        Me.ButtonSt.Text = "ﾓﾆﾀ開始"
        '
        'LabelMoni
        '
        Me.LabelMoni.Location = New System.Drawing.Point(230, 92)
        Me.LabelMoni.Name = "LabelMoni"
        Me.LabelMoni.Size = New System.Drawing.Size(60, 19)
        Me.LabelMoni.TabIndex = 27
        Me.LabelMoni.Text = "ﾓﾆﾀｰ中…"
        Me.LabelMoni.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'TimerPC
        '
        Me.TimerPC.Enabled = True
        Me.TimerPC.Interval = 500
        '
        'TimerCtl
        '
        Me.TimerCtl.Interval = 500
        '
        'LabelMoniCol
        '
        Me.LabelMoniCol.BackColor = System.Drawing.SystemColors.Control
        Me.LabelMoniCol.Location = New System.Drawing.Point(204, 92)
        Me.LabelMoniCol.Name = "LabelMoniCol"
        Me.LabelMoniCol.Size = New System.Drawing.Size(20, 18)
        Me.LabelMoniCol.TabIndex = 28
        Me.LabelMoniCol.Text = "CtlBlinkLabel1"
        '
        'frmTimeSetup
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(399, 127)
        Me.Controls.Add(Me.LabelMoniCol)
        Me.Controls.Add(Me.LabelMoni)
        Me.Controls.Add(Me.TableLayoutPanel2)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Controls.Add(Me.LabelCtlTime)
        Me.Controls.Add(Me.LabelCtlDate)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.ButtonExec)
        Me.Controls.Add(Me.LabelPCTime)
        Me.Controls.Add(Me.LabelPCDate)
        Me.Controls.Add(Me.Label1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Name = "frmTimeSetup"
        Me.Text = "時刻設定"
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents LabelPCDate As System.Windows.Forms.Label
    Friend WithEvents LabelPCTime As System.Windows.Forms.Label
    Friend WithEvents ButtonExec As System.Windows.Forms.Button
    Friend WithEvents LabelCtlTime As System.Windows.Forms.Label
    Friend WithEvents LabelCtlDate As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Friend WithEvents TableLayoutPanel2 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents ButtonEn As System.Windows.Forms.Button
    Friend WithEvents ButtonSt As System.Windows.Forms.Button
    Friend WithEvents LabelMoni As System.Windows.Forms.Label
    Friend WithEvents TimerPC As System.Windows.Forms.Timer
    Friend WithEvents TimerCtl As System.Windows.Forms.Timer
    Friend WithEvents LabelMoniCol As ZenvaLia.ctlBlinkLabel
End Class
