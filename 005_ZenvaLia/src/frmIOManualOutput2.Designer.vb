<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmIOManualOutput2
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
        Me.btnOK = New System.Windows.Forms.Button
        Me.btnCancel = New System.Windows.Forms.Button
        Me.FpSpreadBit = New FarPoint.Win.Spread.FpSpread
        Me.FpSpread_Bit = New FarPoint.Win.Spread.SheetView
        CType(Me.FpSpreadBit, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.FpSpread_Bit, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'btnOK
        '
        Me.btnOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnOK.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.btnOK.Location = New System.Drawing.Point(4, 55)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(75, 23)
        Me.btnOK.TabIndex = 0
        Me.btnOK.Text = "Button1"
        Me.btnOK.UseVisualStyleBackColor = True
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Location = New System.Drawing.Point(253, 55)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(75, 23)
        Me.btnCancel.TabIndex = 1
        Me.btnCancel.Text = "Button2"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'FpSpreadBit
        '
        Me.FpSpreadBit.AccessibleDescription = ""
        Me.FpSpreadBit.BorderCollapse = FarPoint.Win.Spread.BorderCollapse.Collapse
        Me.FpSpreadBit.FocusRenderer = New FarPoint.Win.Spread.EnhancedFocusIndicatorRenderer(1)
        Me.FpSpreadBit.HorizontalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.Never
        Me.FpSpreadBit.Location = New System.Drawing.Point(2, 2)
        Me.FpSpreadBit.Name = "FpSpreadBit"
        Me.FpSpreadBit.Sheets.AddRange(New FarPoint.Win.Spread.SheetView() {Me.FpSpread_Bit})
        Me.FpSpreadBit.Size = New System.Drawing.Size(330, 45)
        Me.FpSpreadBit.TabIndex = 2
        Me.FpSpreadBit.VerticalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.Never
        '
        'FpSpread_Bit
        '
        Me.FpSpread_Bit.Reset()
        Me.FpSpread_Bit.SheetName = "Sheet1"
        '  Formulas and custom names must be loaded with R1C1 reference style
        Me.FpSpread_Bit.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.R1C1
        Me.FpSpread_Bit.ColumnCount = 16
        Me.FpSpread_Bit.RowCount = 1
        Me.FpSpread_Bit.AutoCalculation = False
        Me.FpSpread_Bit.ColumnFooter.Columns.Default.Width = 20.0!
        Me.FpSpread_Bit.ColumnHeader.Visible = False
        Me.FpSpread_Bit.Columns.Default.VisualStyles = FarPoint.Win.VisualStyles.Off
        Me.FpSpread_Bit.Columns.Default.Width = 20.0!
        Me.FpSpread_Bit.DefaultStyle.HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.General
        Me.FpSpread_Bit.DefaultStyle.Locked = True
        Me.FpSpread_Bit.DefaultStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.FpSpread_Bit.DefaultStyle.Parent = "DataAreaDefault"
        Me.FpSpread_Bit.DefaultStyle.VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.FpSpread_Bit.OperationMode = FarPoint.Win.Spread.OperationMode.ReadOnly
        Me.FpSpread_Bit.RowHeader.Columns.Default.Resizable = False
        Me.FpSpread_Bit.RowHeader.Visible = False
        Me.FpSpread_Bit.Rows.Default.VisualStyles = FarPoint.Win.VisualStyles.Off
        Me.FpSpread_Bit.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.A1
        '
        'frmIOManualOutput2
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(332, 85)
        Me.Controls.Add(Me.FpSpreadBit)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOK)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmIOManualOutput2"
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "frmIOManualOutput2"
        CType(Me.FpSpreadBit, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.FpSpread_Bit, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents FpSpreadBit As FarPoint.Win.Spread.FpSpread
    Friend WithEvents FpSpread_Bit As FarPoint.Win.Spread.SheetView
End Class
