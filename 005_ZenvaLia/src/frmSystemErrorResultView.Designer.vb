<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSystemErrorResultView
    Inherits System.Windows.Forms.Form

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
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
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.FpSpreadSysErr = New FarPoint.Win.Spread.FpSpread()
        Me.FpSpread_SheetSysErr = New FarPoint.Win.Spread.SheetView()
        Me.UctIdSelector = New ZenvaLia.uctIdJobChSelector()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.LabelCount = New System.Windows.Forms.Label()
        Me.ButtonCtlRead = New System.Windows.Forms.Button()
        Me.ButtonFR = New System.Windows.Forms.Button()
        Me.ButtonFW = New System.Windows.Forms.Button()
        Me.ButtonPri = New System.Windows.Forms.Button()
        Me.Cancel_Button = New System.Windows.Forms.Button()
        CType(Me.FpSpreadSysErr, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.FpSpread_SheetSysErr, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'FpSpreadSysErr
        '
        Me.FpSpreadSysErr.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.FpSpreadSysErr.Location = New System.Drawing.Point(160, 8)
        Me.FpSpreadSysErr.Name = "FpSpreadSysErr"
        Me.FpSpreadSysErr.Sheets.AddRange(New FarPoint.Win.Spread.SheetView() {Me.FpSpread_SheetSysErr})
        Me.FpSpreadSysErr.Size = New System.Drawing.Size(624, 400)
        Me.FpSpreadSysErr.TabIndex = 1
        '
        'FpSpread_SheetSysErr
        '
        Me.FpSpread_SheetSysErr.Reset()
        Me.FpSpread_SheetSysErr.SheetName = "SheetSysErr"
        Me.FpSpread_SheetSysErr.ColumnCount = 6
        Me.FpSpread_SheetSysErr.RowCount = 0
        Me.FpSpread_SheetSysErr.RowHeader.Visible = False
        Me.FpSpread_SheetSysErr.Columns.Get(0).Width = 40.0!
        Me.FpSpread_SheetSysErr.Columns.Get(1).Width = 130.0!
        Me.FpSpread_SheetSysErr.Columns.Get(2).Width = 50.0!
        Me.FpSpread_SheetSysErr.Columns.Get(3).Width = 250.0!
        Me.FpSpread_SheetSysErr.Columns.Get(4).Width = 50.0!
        Me.FpSpread_SheetSysErr.Columns.Get(5).Width = 90.0!
        Me.FpSpread_SheetSysErr.ColumnHeader.Cells.Get(0, 0).Value = "No."
        Me.FpSpread_SheetSysErr.ColumnHeader.Cells.Get(0, 1).Value = "Date and time"
        Me.FpSpread_SheetSysErr.ColumnHeader.Cells.Get(0, 2).Value = "Code"
        Me.FpSpread_SheetSysErr.ColumnHeader.Cells.Get(0, 3).Value = "Error"
        Me.FpSpread_SheetSysErr.ColumnHeader.Cells.Get(0, 4).Value = "SPD"
        Me.FpSpread_SheetSysErr.ColumnHeader.Cells.Get(0, 5).Value = "Tool serial"
        Me.FpSpread_SheetSysErr.OperationMode = FarPoint.Win.Spread.OperationMode.ReadOnly
        '
        'UctIdSelector
        '
        Me.UctIdSelector.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.UctIdSelector.Location = New System.Drawing.Point(8, 28)
        Me.UctIdSelector.Name = "UctIdSelector"
        Me.UctIdSelector.Size = New System.Drawing.Size(144, 380)
        Me.UctIdSelector.TabIndex = 0
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(8, 10)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(90, 12)
        Me.Label4.TabIndex = 8
        Me.Label4.Text = "軸(SPD)選択"
        '
        'LabelCount
        '
        Me.LabelCount.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.LabelCount.Location = New System.Drawing.Point(8, 424)
        Me.LabelCount.Name = "LabelCount"
        Me.LabelCount.Size = New System.Drawing.Size(144, 20)
        Me.LabelCount.TabIndex = 9
        '
        'ButtonCtlRead
        '
        Me.ButtonCtlRead.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ButtonCtlRead.Location = New System.Drawing.Point(224, 418)
        Me.ButtonCtlRead.Name = "ButtonCtlRead"
        Me.ButtonCtlRead.Size = New System.Drawing.Size(104, 28)
        Me.ButtonCtlRead.TabIndex = 2
        Me.ButtonCtlRead.Text = "読込"
        Me.ButtonCtlRead.UseVisualStyleBackColor = True
        '
        'ButtonFR
        '
        Me.ButtonFR.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ButtonFR.Location = New System.Drawing.Point(336, 418)
        Me.ButtonFR.Name = "ButtonFR"
        Me.ButtonFR.Size = New System.Drawing.Size(104, 28)
        Me.ButtonFR.TabIndex = 3
        Me.ButtonFR.Text = "ファイル読込"
        Me.ButtonFR.UseVisualStyleBackColor = True
        '
        'ButtonFW
        '
        Me.ButtonFW.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ButtonFW.Location = New System.Drawing.Point(448, 418)
        Me.ButtonFW.Name = "ButtonFW"
        Me.ButtonFW.Size = New System.Drawing.Size(104, 28)
        Me.ButtonFW.TabIndex = 4
        Me.ButtonFW.Text = "ファイル保存"
        Me.ButtonFW.UseVisualStyleBackColor = True
        '
        'ButtonPri
        '
        Me.ButtonPri.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ButtonPri.Location = New System.Drawing.Point(560, 418)
        Me.ButtonPri.Name = "ButtonPri"
        Me.ButtonPri.Size = New System.Drawing.Size(104, 28)
        Me.ButtonPri.TabIndex = 5
        Me.ButtonPri.Text = "印刷"
        Me.ButtonPri.UseVisualStyleBackColor = True
        '
        'Cancel_Button
        '
        Me.Cancel_Button.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Cancel_Button.Location = New System.Drawing.Point(680, 418)
        Me.Cancel_Button.Name = "Cancel_Button"
        Me.Cancel_Button.Size = New System.Drawing.Size(104, 28)
        Me.Cancel_Button.TabIndex = 6
        Me.Cancel_Button.Text = "閉じる"
        Me.Cancel_Button.UseVisualStyleBackColor = True
        '
        'frmSystemErrorResultView
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(792, 454)
        Me.Controls.Add(Me.Cancel_Button)
        Me.Controls.Add(Me.ButtonPri)
        Me.Controls.Add(Me.ButtonFW)
        Me.Controls.Add(Me.ButtonFR)
        Me.Controls.Add(Me.ButtonCtlRead)
        Me.Controls.Add(Me.LabelCount)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.UctIdSelector)
        Me.Controls.Add(Me.FpSpreadSysErr)
        Me.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Name = "frmSystemErrorResultView"
        Me.Text = "システムエラー履歴"
        CType(Me.FpSpreadSysErr, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.FpSpread_SheetSysErr, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents FpSpreadSysErr As FarPoint.Win.Spread.FpSpread
    Friend WithEvents FpSpread_SheetSysErr As FarPoint.Win.Spread.SheetView
    Friend WithEvents UctIdSelector As ZenvaLia.uctIdJobChSelector
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents LabelCount As System.Windows.Forms.Label
    Friend WithEvents ButtonCtlRead As System.Windows.Forms.Button
    Friend WithEvents ButtonFR As System.Windows.Forms.Button
    Friend WithEvents ButtonFW As System.Windows.Forms.Button
    Friend WithEvents ButtonPri As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
End Class
