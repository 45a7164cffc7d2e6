<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class frmIOManualOutput3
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
        Me.btnOK = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.FpSpreadBit = New FarPoint.Win.Spread.FpSpread()
        Me.FpSpread_Bit = New FarPoint.Win.Spread.SheetView()
        CType(Me.FpSpreadBit, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.FpSpread_Bit, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'btnOK
        '
        Me.btnOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnOK.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.btnOK.Location = New System.Drawing.Point(3, 91)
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
        Me.btnCancel.Location = New System.Drawing.Point(252, 91)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(75, 23)
        Me.btnCancel.TabIndex = 1
        Me.btnCancel.Text = "Button2"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'FpSpreadBit
        '
        Me.FpSpreadBit.AccessibleDescription = ""
        Me.FpSpreadBit.BorderCollapse = CType(0, FarPoint.Win.Spread.BorderCollapse)
        Me.FpSpreadBit.FocusRenderer = New FarPoint.Win.Spread.EnhancedFocusIndicatorRenderer(CType(1, Short))
        Me.FpSpreadBit.HorizontalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.Never
        Me.FpSpreadBit.Location = New System.Drawing.Point(1, 3)
        Me.FpSpreadBit.Name = "FpSpreadBit"
        Me.FpSpreadBit.Sheets.AddRange(New FarPoint.Win.Spread.SheetView() {Me.FpSpread_Bit})
        Me.FpSpreadBit.Size = New System.Drawing.Size(330, 79)
        Me.FpSpreadBit.TabIndex = 3
        Me.FpSpreadBit.VerticalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.Never
        '
        'FpSpread_Bit
        '
        Me.FpSpread_Bit.Reset()
        Me.FpSpread_Bit.SheetName = "Sheet1"
        Me.FpSpread_Bit.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.R1C1
        Me.FpSpread_Bit.ColumnCount = 16
        Me.FpSpread_Bit.RowCount = 4
        Me.FpSpread_Bit.AutoCalculation = False
        Me.FpSpread_Bit.ColumnFooter.Columns.Default.Width = 20.0!
        Me.FpSpread_Bit.ColumnHeader.Visible = False
        Me.FpSpread_Bit.Columns.Default.VisualStyles = CType(0, FarPoint.Win.VisualStyles)
        Me.FpSpread_Bit.Columns.Default.Width = 20.0!
        Me.FpSpread_Bit.DefaultStyle.HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.FpSpread_Bit.DefaultStyle.Locked = True
        Me.FpSpread_Bit.DefaultStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.FpSpread_Bit.DefaultStyle.Parent = "DataAreaDefault"
        Me.FpSpread_Bit.DefaultStyle.VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.FpSpread_Bit.OperationMode = FarPoint.Win.Spread.OperationMode.ReadOnly
        Me.FpSpread_Bit.RowHeader.Columns.Default.Resizable = False
        Me.FpSpread_Bit.RowHeader.Visible = False
        Me.FpSpread_Bit.Rows.Default.VisualStyles = CType(0, FarPoint.Win.VisualStyles)
        Me.FpSpread_Bit.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.A1
        '
        'frmIOManualOutput3
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(332, 122)
        Me.Controls.Add(Me.FpSpreadBit)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOK)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmIOManualOutput3"
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "frmIOManualOutput3"
        CType(Me.FpSpreadBit, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.FpSpread_Bit, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents FpSpreadBit As FarPoint.Win.Spread.FpSpread
    Friend WithEvents FpSpread_Bit As FarPoint.Win.Spread.SheetView
End Class
