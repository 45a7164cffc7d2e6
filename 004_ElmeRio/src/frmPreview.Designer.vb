Partial Class frmPreview
    Inherits System.Windows.Forms.Form

    'Form は Dispose をオーバーライドしてコンポーネントの一覧をクリーンアップします。
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Windows フォーム デザイナで必要です。
    Private components As System.ComponentModel.IContainer

	Private WithEvents printPreview1 As ElmeRio.PrintPreview
	Private WithEvents label1 As System.Windows.Forms.Label


	'メモ: 以下のプロシージャは Windows フォーム デザイナで必要です。
	'Windows フォーム デザイナを使用して変更できます。  
	'コード エディタを使って変更しないでください。
	<System.Diagnostics.DebuggerStepThrough()> _
	Private Sub InitializeComponent()
		Me.printPreview1 = New ElmeRio.PrintPreview()
		Me.SuspendLayout()
		'
		'printPreview1
		'
		Me.printPreview1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
					Or System.Windows.Forms.AnchorStyles.Left) _
					Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
		Me.printPreview1.DocumentName = "JALVIVIA2000_Print"
		Me.printPreview1.Location = New System.Drawing.Point(0, 2)
		Me.printPreview1.Margins = New System.Drawing.Printing.Margins(150, 150, 150, 150)
		Me.printPreview1.Name = "printPreview1"
		Me.printPreview1.PaperSize.Height = 309.0!
		Me.printPreview1.PaperSize.Width = 219.0!
		Me.printPreview1.PreviewScale = 1.0!
		Me.printPreview1.Size = New System.Drawing.Size(792, 510)
		Me.printPreview1.TabIndex = 1
		'
		'frmPreview
		'
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Inherit
		Me.ClientSize = New System.Drawing.Size(792, 511)
		Me.Controls.Add(Me.printPreview1)
		Me.Name = "frmPreview"
		Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
		Me.Text = "PrintPreview"
		Me.ResumeLayout(False)

	End Sub

End Class
