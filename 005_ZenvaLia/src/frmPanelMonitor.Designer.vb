<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPanelMonitor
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
    'Windows フォーム デザイナーを使用して変更できます。  
    'コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPanelMonitor))
        Me.Label1 = New System.Windows.Forms.Label()
        Me.LblSPDU = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.LblSPD = New System.Windows.Forms.Label()
        Me.LblTRQ = New System.Windows.Forms.Label()
        Me.LblANG = New System.Windows.Forms.Label()
        Me.LblTRQU = New System.Windows.Forms.Label()
        Me.LblANGU = New System.Windows.Forms.Label()
        Me.LblCTU = New System.Windows.Forms.Label()
        Me.LblRDNU = New System.Windows.Forms.Label()
        Me.LblCT = New System.Windows.Forms.Label()
        Me.LblRDN = New System.Windows.Forms.Label()
        Me.LblJOB = New System.Windows.Forms.Label()
        Me.LblJOBU = New System.Windows.Forms.Label()
        Me.LblJUG = New System.Windows.Forms.Label()
        Me.ButtonSt = New System.Windows.Forms.Button()
        Me.ButtonEn = New System.Windows.Forms.Button()
        Me.Cancel_Button = New System.Windows.Forms.Button()
        Me.LabelMoni = New System.Windows.Forms.Label()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.Timer2 = New System.Windows.Forms.Timer(Me.components)
        Me.LabelMoniCol = New ZenvaLia.ctlBlinkLabel()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.Color.Cyan
        Me.Label1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label1.Font = New System.Drawing.Font("MS UI Gothic", 24.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label1.Location = New System.Drawing.Point(0, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(86, 35)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "SPD"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LblSPDU
        '
        Me.LblSPDU.BackColor = System.Drawing.Color.PaleTurquoise
        Me.LblSPDU.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LblSPDU.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.LblSPDU.Location = New System.Drawing.Point(204, 0)
        Me.LblSPDU.Name = "LblSPDU"
        Me.LblSPDU.Size = New System.Drawing.Size(48, 35)
        Me.LblSPDU.TabIndex = 2
        Me.LblSPDU.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.Color.Cyan
        Me.Label2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label2.Font = New System.Drawing.Font("MS UI Gothic", 24.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label2.Location = New System.Drawing.Point(251, 34)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(86, 35)
        Me.Label2.TabIndex = 3
        Me.Label2.Text = "R.DN"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label4
        '
        Me.Label4.BackColor = System.Drawing.Color.Cyan
        Me.Label4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label4.Font = New System.Drawing.Font("MS UI Gothic", 24.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label4.Location = New System.Drawing.Point(0, 34)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(86, 35)
        Me.Label4.TabIndex = 4
        Me.Label4.Text = "TRQ"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label5
        '
        Me.Label5.BackColor = System.Drawing.Color.Cyan
        Me.Label5.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label5.Font = New System.Drawing.Font("MS UI Gothic", 24.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label5.Location = New System.Drawing.Point(0, 68)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(86, 35)
        Me.Label5.TabIndex = 5
        Me.Label5.Text = "ANG"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label6
        '
        Me.Label6.BackColor = System.Drawing.Color.Cyan
        Me.Label6.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label6.Font = New System.Drawing.Font("MS UI Gothic", 24.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label6.Location = New System.Drawing.Point(251, 0)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(86, 35)
        Me.Label6.TabIndex = 6
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label7
        '
        Me.Label7.BackColor = System.Drawing.Color.Cyan
        Me.Label7.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label7.Font = New System.Drawing.Font("MS UI Gothic", 24.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label7.Location = New System.Drawing.Point(251, 68)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(86, 35)
        Me.Label7.TabIndex = 7
        Me.Label7.Text = "CT"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LblSPD
        '
        Me.LblSPD.BackColor = System.Drawing.Color.White
        Me.LblSPD.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LblSPD.Font = New System.Drawing.Font("MS UI Gothic", 24.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.LblSPD.Location = New System.Drawing.Point(85, 0)
        Me.LblSPD.Name = "LblSPD"
        Me.LblSPD.Size = New System.Drawing.Size(120, 35)
        Me.LblSPD.TabIndex = 8
        Me.LblSPD.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'LblTRQ
        '
        Me.LblTRQ.BackColor = System.Drawing.Color.White
        Me.LblTRQ.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LblTRQ.Font = New System.Drawing.Font("MS UI Gothic", 24.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.LblTRQ.Location = New System.Drawing.Point(85, 34)
        Me.LblTRQ.Name = "LblTRQ"
        Me.LblTRQ.Size = New System.Drawing.Size(120, 35)
        Me.LblTRQ.TabIndex = 9
        Me.LblTRQ.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'LblANG
        '
        Me.LblANG.BackColor = System.Drawing.Color.White
        Me.LblANG.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LblANG.Font = New System.Drawing.Font("MS UI Gothic", 24.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.LblANG.Location = New System.Drawing.Point(85, 68)
        Me.LblANG.Name = "LblANG"
        Me.LblANG.Size = New System.Drawing.Size(120, 35)
        Me.LblANG.TabIndex = 10
        Me.LblANG.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'LblTRQU
        '
        Me.LblTRQU.BackColor = System.Drawing.Color.PaleTurquoise
        Me.LblTRQU.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LblTRQU.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.LblTRQU.Location = New System.Drawing.Point(204, 34)
        Me.LblTRQU.Name = "LblTRQU"
        Me.LblTRQU.Size = New System.Drawing.Size(48, 35)
        Me.LblTRQU.TabIndex = 11
        Me.LblTRQU.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LblANGU
        '
        Me.LblANGU.BackColor = System.Drawing.Color.PaleTurquoise
        Me.LblANGU.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LblANGU.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.LblANGU.Location = New System.Drawing.Point(204, 68)
        Me.LblANGU.Name = "LblANGU"
        Me.LblANGU.Size = New System.Drawing.Size(48, 35)
        Me.LblANGU.TabIndex = 12
        Me.LblANGU.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LblCTU
        '
        Me.LblCTU.BackColor = System.Drawing.Color.PaleTurquoise
        Me.LblCTU.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LblCTU.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.LblCTU.Location = New System.Drawing.Point(455, 68)
        Me.LblCTU.Name = "LblCTU"
        Me.LblCTU.Size = New System.Drawing.Size(48, 35)
        Me.LblCTU.TabIndex = 18
        Me.LblCTU.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LblRDNU
        '
        Me.LblRDNU.BackColor = System.Drawing.Color.PaleTurquoise
        Me.LblRDNU.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LblRDNU.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.LblRDNU.Location = New System.Drawing.Point(455, 34)
        Me.LblRDNU.Name = "LblRDNU"
        Me.LblRDNU.Size = New System.Drawing.Size(48, 35)
        Me.LblRDNU.TabIndex = 17
        Me.LblRDNU.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LblCT
        '
        Me.LblCT.BackColor = System.Drawing.Color.White
        Me.LblCT.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LblCT.Font = New System.Drawing.Font("MS UI Gothic", 24.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.LblCT.Location = New System.Drawing.Point(336, 68)
        Me.LblCT.Name = "LblCT"
        Me.LblCT.Size = New System.Drawing.Size(120, 35)
        Me.LblCT.TabIndex = 16
        Me.LblCT.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'LblRDN
        '
        Me.LblRDN.BackColor = System.Drawing.Color.White
        Me.LblRDN.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LblRDN.Font = New System.Drawing.Font("MS UI Gothic", 24.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.LblRDN.Location = New System.Drawing.Point(336, 34)
        Me.LblRDN.Name = "LblRDN"
        Me.LblRDN.Size = New System.Drawing.Size(120, 35)
        Me.LblRDN.TabIndex = 15
        Me.LblRDN.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'LblJOB
        '
        Me.LblJOB.BackColor = System.Drawing.Color.White
        Me.LblJOB.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LblJOB.Font = New System.Drawing.Font("MS UI Gothic", 24.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.LblJOB.Location = New System.Drawing.Point(336, 0)
        Me.LblJOB.Name = "LblJOB"
        Me.LblJOB.Size = New System.Drawing.Size(120, 35)
        Me.LblJOB.TabIndex = 14
        Me.LblJOB.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'LblJOBU
        '
        Me.LblJOBU.BackColor = System.Drawing.Color.PaleTurquoise
        Me.LblJOBU.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LblJOBU.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.LblJOBU.Location = New System.Drawing.Point(455, 0)
        Me.LblJOBU.Name = "LblJOBU"
        Me.LblJOBU.Size = New System.Drawing.Size(48, 35)
        Me.LblJOBU.TabIndex = 13
        Me.LblJOBU.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LblJUG
        '
        Me.LblJUG.BackColor = System.Drawing.Color.SeaGreen
        Me.LblJUG.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LblJUG.Font = New System.Drawing.Font("MS UI Gothic", 39.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.LblJUG.Location = New System.Drawing.Point(502, 0)
        Me.LblJUG.Name = "LblJUG"
        Me.LblJUG.Size = New System.Drawing.Size(120, 103)
        Me.LblJUG.TabIndex = 19
        Me.LblJUG.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'ButtonSt
        '
        Me.ButtonSt.BackColor = System.Drawing.SystemColors.Control
        Me.ButtonSt.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.ButtonSt.Location = New System.Drawing.Point(628, 0)
        Me.ButtonSt.Name = "ButtonSt"
        Me.ButtonSt.Size = New System.Drawing.Size(87, 21)
        Me.ButtonSt.TabIndex = 20
        Me.ButtonSt.Text = "ﾓﾆﾀ開始"
        Me.ButtonSt.UseVisualStyleBackColor = False
        '
        'ButtonEn
        '
        Me.ButtonEn.BackColor = System.Drawing.SystemColors.Control
        Me.ButtonEn.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.ButtonEn.Location = New System.Drawing.Point(628, 21)
        Me.ButtonEn.Name = "ButtonEn"
        Me.ButtonEn.Size = New System.Drawing.Size(87, 21)
        Me.ButtonEn.TabIndex = 21
        Me.ButtonEn.Text = "ﾓﾆﾀ終了"
        Me.ButtonEn.UseVisualStyleBackColor = False
        '
        'Cancel_Button
        '
        Me.Cancel_Button.BackColor = System.Drawing.SystemColors.Control
        Me.Cancel_Button.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cancel_Button.Location = New System.Drawing.Point(628, 82)
        Me.Cancel_Button.Name = "Cancel_Button"
        Me.Cancel_Button.Size = New System.Drawing.Size(87, 21)
        Me.Cancel_Button.TabIndex = 22
        Me.Cancel_Button.Text = "閉じる"
        Me.Cancel_Button.UseVisualStyleBackColor = False
        '
        'LabelMoni
        '
        Me.LabelMoni.ForeColor = System.Drawing.Color.Red
        Me.LabelMoni.Location = New System.Drawing.Point(628, 62)
        Me.LabelMoni.Name = "LabelMoni"
        Me.LabelMoni.Size = New System.Drawing.Size(87, 19)
        Me.LabelMoni.TabIndex = 32
        Me.LabelMoni.Text = "ﾓﾆﾀｰ中…"
        Me.LabelMoni.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Timer1
        '
        '
        'Timer2
        '
        Me.Timer2.Enabled = True
        '
        'LabelMoniCol
        '
        Me.LabelMoniCol.BackColor = System.Drawing.SystemColors.Control
        Me.LabelMoniCol.Location = New System.Drawing.Point(661, 42)
        Me.LabelMoniCol.Name = "LabelMoniCol"
        Me.LabelMoniCol.Size = New System.Drawing.Size(20, 18)
        Me.LabelMoniCol.TabIndex = 33
        Me.LabelMoniCol.Text = "CtlBlinkLabel1"
        '
        'frmPanelMonitor
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(722, 103)
        Me.Controls.Add(Me.LabelMoniCol)
        Me.Controls.Add(Me.LabelMoni)
        Me.Controls.Add(Me.Cancel_Button)
        Me.Controls.Add(Me.ButtonEn)
        Me.Controls.Add(Me.ButtonSt)
        Me.Controls.Add(Me.LblJUG)
        Me.Controls.Add(Me.LblCTU)
        Me.Controls.Add(Me.LblRDNU)
        Me.Controls.Add(Me.LblCT)
        Me.Controls.Add(Me.LblRDN)
        Me.Controls.Add(Me.LblJOB)
        Me.Controls.Add(Me.LblJOBU)
        Me.Controls.Add(Me.LblANGU)
        Me.Controls.Add(Me.LblTRQU)
        Me.Controls.Add(Me.LblANG)
        Me.Controls.Add(Me.LblTRQ)
        Me.Controls.Add(Me.LblSPD)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.LblSPDU)
        Me.Controls.Add(Me.Label1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmPanelMonitor"
        Me.Text = "パネル・モニタ"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents LblSPDU As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents LblSPD As System.Windows.Forms.Label
    Friend WithEvents LblTRQ As System.Windows.Forms.Label
    Friend WithEvents LblANG As System.Windows.Forms.Label
    Friend WithEvents LblTRQU As System.Windows.Forms.Label
    Friend WithEvents LblANGU As System.Windows.Forms.Label
    Friend WithEvents LblCTU As System.Windows.Forms.Label
    Friend WithEvents LblRDNU As System.Windows.Forms.Label
    Friend WithEvents LblCT As System.Windows.Forms.Label
    Friend WithEvents LblRDN As System.Windows.Forms.Label
    Friend WithEvents LblJOB As System.Windows.Forms.Label
    Friend WithEvents LblJOBU As System.Windows.Forms.Label
    Friend WithEvents LblJUG As System.Windows.Forms.Label
    Friend WithEvents ButtonSt As System.Windows.Forms.Button
    Friend WithEvents ButtonEn As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Friend WithEvents LabelMoni As System.Windows.Forms.Label
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents Timer2 As System.Windows.Forms.Timer
    Friend WithEvents LabelMoniCol As ZenvaLia.ctlBlinkLabel
End Class
