<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmContactUs
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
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

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.btnOK = New System.Windows.Forms.Button()
        Me.lblMsg = New System.Windows.Forms.Label()
        Me.lblOsakaOffice = New System.Windows.Forms.Label()
        Me.lblChubuOffice = New System.Windows.Forms.Label()
        Me.lblTokyoOffice = New System.Windows.Forms.Label()
        Me.lblIntDept = New System.Windows.Forms.Label()
        Me.txtOsakaMail = New System.Windows.Forms.TextBox()
        Me.txtTokyoMail = New System.Windows.Forms.TextBox()
        Me.txtChubuMail = New System.Windows.Forms.TextBox()
        Me.txtIntMail = New System.Windows.Forms.TextBox()
        Me.SuspendLayout()
        '
        'btnOK
        '
        Me.btnOK.Location = New System.Drawing.Point(126, 144)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(65, 21)
        Me.btnOK.TabIndex = 0
        Me.btnOK.Text = "OK"
        Me.btnOK.UseVisualStyleBackColor = True
        '
        'lblMsg
        '
        Me.lblMsg.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblMsg.Location = New System.Drawing.Point(18, 21)
        Me.lblMsg.Name = "lblMsg"
        Me.lblMsg.Size = New System.Drawing.Size(274, 35)
        Me.lblMsg.TabIndex = 1
        Me.lblMsg.Text = "Label1"
        '
        'lblOsakaOffice
        '
        Me.lblOsakaOffice.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblOsakaOffice.Location = New System.Drawing.Point(33, 59)
        Me.lblOsakaOffice.Name = "lblOsakaOffice"
        Me.lblOsakaOffice.Size = New System.Drawing.Size(94, 17)
        Me.lblOsakaOffice.TabIndex = 2
        Me.lblOsakaOffice.Text = "Osaka office："
        Me.lblOsakaOffice.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblChubuOffice
        '
        Me.lblChubuOffice.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblChubuOffice.Location = New System.Drawing.Point(37, 92)
        Me.lblChubuOffice.Name = "lblChubuOffice"
        Me.lblChubuOffice.Size = New System.Drawing.Size(90, 17)
        Me.lblChubuOffice.TabIndex = 3
        Me.lblChubuOffice.Text = "Chubu office："
        Me.lblChubuOffice.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblTokyoOffice
        '
        Me.lblTokyoOffice.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblTokyoOffice.Location = New System.Drawing.Point(37, 76)
        Me.lblTokyoOffice.Name = "lblTokyoOffice"
        Me.lblTokyoOffice.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblTokyoOffice.Size = New System.Drawing.Size(90, 17)
        Me.lblTokyoOffice.TabIndex = 4
        Me.lblTokyoOffice.Text = "Tokyo office："
        Me.lblTokyoOffice.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblIntDept
        '
        Me.lblIntDept.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblIntDept.Location = New System.Drawing.Point(5, 109)
        Me.lblIntDept.Name = "lblIntDept"
        Me.lblIntDept.Size = New System.Drawing.Size(122, 17)
        Me.lblIntDept.TabIndex = 5
        Me.lblIntDept.Text = "International Dept.："
        Me.lblIntDept.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txtOsakaMail
        '
        Me.txtOsakaMail.BackColor = System.Drawing.SystemColors.Control
        Me.txtOsakaMail.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtOsakaMail.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtOsakaMail.Location = New System.Drawing.Point(126, 59)
        Me.txtOsakaMail.Name = "txtOsakaMail"
        Me.txtOsakaMail.ReadOnly = True
        Me.txtOsakaMail.Size = New System.Drawing.Size(159, 12)
        Me.txtOsakaMail.TabIndex = 6
        Me.txtOsakaMail.Text = "osaka_office@company.example"
        '
        'txtTokyoMail
        '
        Me.txtTokyoMail.BackColor = System.Drawing.SystemColors.Control
        Me.txtTokyoMail.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtTokyoMail.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtTokyoMail.Location = New System.Drawing.Point(126, 76)
        Me.txtTokyoMail.Name = "txtTokyoMail"
        Me.txtTokyoMail.ReadOnly = True
        Me.txtTokyoMail.Size = New System.Drawing.Size(159, 12)
        Me.txtTokyoMail.TabIndex = 7
        Me.txtTokyoMail.Text = "tokyo_office@company.example"
        '
        'txtChubuMail
        '
        Me.txtChubuMail.BackColor = System.Drawing.SystemColors.Control
        Me.txtChubuMail.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtChubuMail.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtChubuMail.Location = New System.Drawing.Point(126, 92)
        Me.txtChubuMail.Name = "txtChubuMail"
        Me.txtChubuMail.ReadOnly = True
        Me.txtChubuMail.Size = New System.Drawing.Size(159, 12)
        Me.txtChubuMail.TabIndex = 8
        Me.txtChubuMail.Text = "chubu_office@company.example"
        '
        'txtIntMail
        '
        Me.txtIntMail.BackColor = System.Drawing.SystemColors.Control
        Me.txtIntMail.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtIntMail.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtIntMail.Location = New System.Drawing.Point(126, 109)
        Me.txtIntMail.Name = "txtIntMail"
        Me.txtIntMail.ReadOnly = True
        Me.txtIntMail.Size = New System.Drawing.Size(159, 12)
        Me.txtIntMail.TabIndex = 9
        Me.txtIntMail.Text = "int_dep@company.example"
        '
        'frmContactUs
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(304, 177)
        Me.Controls.Add(Me.txtIntMail)
        Me.Controls.Add(Me.txtChubuMail)
        Me.Controls.Add(Me.txtTokyoMail)
        Me.Controls.Add(Me.txtOsakaMail)
        Me.Controls.Add(Me.lblIntDept)
        Me.Controls.Add(Me.lblTokyoOffice)
        Me.Controls.Add(Me.lblChubuOffice)
        Me.Controls.Add(Me.lblOsakaOffice)
        Me.Controls.Add(Me.lblMsg)
        Me.Controls.Add(Me.btnOK)
        Me.MaximizeBox = False
        Me.MaximumSize = New System.Drawing.Size(320, 215)
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(320, 215)
        Me.Name = "frmContactUs"
        Me.Text = "frmContactUs"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents lblMsg As System.Windows.Forms.Label
    Friend WithEvents lblOsakaOffice As System.Windows.Forms.Label
    Friend WithEvents lblChubuOffice As System.Windows.Forms.Label
    Friend WithEvents lblTokyoOffice As System.Windows.Forms.Label
    Friend WithEvents lblIntDept As System.Windows.Forms.Label
    Friend WithEvents txtOsakaMail As System.Windows.Forms.TextBox
    Friend WithEvents txtTokyoMail As System.Windows.Forms.TextBox
    Friend WithEvents txtChubuMail As System.Windows.Forms.TextBox
    Friend WithEvents txtIntMail As System.Windows.Forms.TextBox
End Class
