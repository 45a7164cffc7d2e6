<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmToolsNetSetup
    Inherits System.Windows.Forms.Form

    'Form은 Dispose를 재정의하여 구성 요소 목록을 정리합니다.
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

    'Windows Form 디자이너에 필요합니다.
    Private components As System.ComponentModel.IContainer

    '참고: 다음 프로시저는 Windows Form 디자이너에 필요합니다.
    '이 프로시저는 Windows Form 디자이너를 사용하여 수정할 수 있습니다.  
    '코드 편집기를 사용하여 수정하지 마십시오.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.btnClose = New System.Windows.Forms.Button()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.CheckboxUsed = New System.Windows.Forms.CheckBox()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.btnOK = New System.Windows.Forms.Button()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.txtIpAddress = New System.Windows.Forms.TextBox()
        Me.UNumKeepAlive = New Infragistics.Win.UltraWinEditors.UltraNumericEditor()
        Me.UNumAckRetryCnt = New Infragistics.Win.UltraWinEditors.UltraNumericEditor()
        Me.UNumAckWaitTime = New Infragistics.Win.UltraWinEditors.UltraNumericEditor()
        Me.UNumPimTimeOut = New Infragistics.Win.UltraWinEditors.UltraNumericEditor()
        Me.UNumStationNumber = New Infragistics.Win.UltraWinEditors.UltraNumericEditor()
        Me.UNumSystemNumber = New Infragistics.Win.UltraWinEditors.UltraNumericEditor()
        Me.UNumSystemType = New Infragistics.Win.UltraWinEditors.UltraNumericEditor()
        Me.UNumEH2Port = New Infragistics.Win.UltraWinEditors.UltraNumericEditor()
        Me.UNumPimPort = New Infragistics.Win.UltraWinEditors.UltraNumericEditor()
        Me.lblUnitKeepAlive = New System.Windows.Forms.Label()
        Me.lblUnitAckWaitTime = New System.Windows.Forms.Label()
        Me.lblUnitPimTimeOut = New System.Windows.Forms.Label()
        Me.lblKeepAlive = New System.Windows.Forms.Label()
        Me.lblAckRetryCnt = New System.Windows.Forms.Label()
        Me.lblAckWatiTime = New System.Windows.Forms.Label()
        Me.lblPimConnectTimeOut = New System.Windows.Forms.Label()
        Me.lblStationNumber = New System.Windows.Forms.Label()
        Me.lblSystemNumber = New System.Windows.Forms.Label()
        Me.lblSystemType = New System.Windows.Forms.Label()
        Me.lblEH2Port = New System.Windows.Forms.Label()
        Me.lblPimPort = New System.Windows.Forms.Label()
        Me.lblIpAddress = New System.Windows.Forms.Label()
        Me.StatusStrip1 = New System.Windows.Forms.StatusStrip()
        Me.StatusLbl = New System.Windows.Forms.ToolStripStatusLabel()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        CType(Me.UNumKeepAlive, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.UNumAckRetryCnt, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.UNumAckWaitTime, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.UNumPimTimeOut, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.UNumStationNumber, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.UNumSystemNumber, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.UNumSystemType, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.UNumEH2Port, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.UNumPimPort, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.StatusStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnClose
        '
        Me.btnClose.Location = New System.Drawing.Point(219, 6)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(85, 31)
        Me.btnClose.TabIndex = 13
        Me.btnClose.Text = "Close"
        Me.btnClose.UseVisualStyleBackColor = True
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 1
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.Panel3, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Panel1, 0, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.Panel2, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.StatusStrip1, 0, 3)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 4
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 12.5!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 87.5!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 53.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(319, 402)
        Me.TableLayoutPanel1.TabIndex = 2
        '
        'Panel3
        '
        Me.Panel3.Controls.Add(Me.CheckboxUsed)
        Me.Panel3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel3.Location = New System.Drawing.Point(3, 3)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(313, 35)
        Me.Panel3.TabIndex = 1
        '
        'CheckboxUsed
        '
        Me.CheckboxUsed.AutoSize = True
        Me.CheckboxUsed.Location = New System.Drawing.Point(21, 9)
        Me.CheckboxUsed.Name = "CheckboxUsed"
        Me.CheckboxUsed.Size = New System.Drawing.Size(82, 16)
        Me.CheckboxUsed.TabIndex = 0
        Me.CheckboxUsed.Text = "CheckBox1"
        Me.CheckboxUsed.UseVisualStyleBackColor = True
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.btnOK)
        Me.Panel1.Controls.Add(Me.btnClose)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(3, 331)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(313, 47)
        Me.Panel1.TabIndex = 3
        '
        'btnOK
        '
        Me.btnOK.Location = New System.Drawing.Point(128, 6)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(85, 31)
        Me.btnOK.TabIndex = 12
        Me.btnOK.Text = "OK"
        Me.btnOK.UseVisualStyleBackColor = True
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.txtIpAddress)
        Me.Panel2.Controls.Add(Me.UNumKeepAlive)
        Me.Panel2.Controls.Add(Me.UNumAckRetryCnt)
        Me.Panel2.Controls.Add(Me.UNumAckWaitTime)
        Me.Panel2.Controls.Add(Me.UNumPimTimeOut)
        Me.Panel2.Controls.Add(Me.UNumStationNumber)
        Me.Panel2.Controls.Add(Me.UNumSystemNumber)
        Me.Panel2.Controls.Add(Me.UNumSystemType)
        Me.Panel2.Controls.Add(Me.UNumEH2Port)
        Me.Panel2.Controls.Add(Me.UNumPimPort)
        Me.Panel2.Controls.Add(Me.lblUnitKeepAlive)
        Me.Panel2.Controls.Add(Me.lblUnitAckWaitTime)
        Me.Panel2.Controls.Add(Me.lblUnitPimTimeOut)
        Me.Panel2.Controls.Add(Me.lblKeepAlive)
        Me.Panel2.Controls.Add(Me.lblAckRetryCnt)
        Me.Panel2.Controls.Add(Me.lblAckWatiTime)
        Me.Panel2.Controls.Add(Me.lblPimConnectTimeOut)
        Me.Panel2.Controls.Add(Me.lblStationNumber)
        Me.Panel2.Controls.Add(Me.lblSystemNumber)
        Me.Panel2.Controls.Add(Me.lblSystemType)
        Me.Panel2.Controls.Add(Me.lblEH2Port)
        Me.Panel2.Controls.Add(Me.lblPimPort)
        Me.Panel2.Controls.Add(Me.lblIpAddress)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel2.Location = New System.Drawing.Point(3, 44)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(313, 281)
        Me.Panel2.TabIndex = 2
        '
        'txtIpAddress
        '
        Me.txtIpAddress.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.txtIpAddress.Location = New System.Drawing.Point(168, 10)
        Me.txtIpAddress.MaxLength = 16
        Me.txtIpAddress.Name = "txtIpAddress"
        Me.txtIpAddress.Size = New System.Drawing.Size(99, 19)
        Me.txtIpAddress.TabIndex = 1
        Me.txtIpAddress.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'UNumKeepAlive
        '
        Me.UNumKeepAlive.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.UNumKeepAlive.Location = New System.Drawing.Point(168, 251)
        Me.UNumKeepAlive.MaxValue = 999
        Me.UNumKeepAlive.MinValue = 0
        Me.UNumKeepAlive.Name = "UNumKeepAlive"
        Me.UNumKeepAlive.PromptChar = Global.Microsoft.VisualBasic.ChrW(32)
        Me.UNumKeepAlive.Size = New System.Drawing.Size(99, 21)
        Me.UNumKeepAlive.TabIndex = 10
        '
        'UNumAckRetryCnt
        '
        Me.UNumAckRetryCnt.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.UNumAckRetryCnt.Location = New System.Drawing.Point(168, 224)
        Me.UNumAckRetryCnt.MaxValue = 9
        Me.UNumAckRetryCnt.MinValue = 0
        Me.UNumAckRetryCnt.Name = "UNumAckRetryCnt"
        Me.UNumAckRetryCnt.PromptChar = Global.Microsoft.VisualBasic.ChrW(32)
        Me.UNumAckRetryCnt.Size = New System.Drawing.Size(99, 21)
        Me.UNumAckRetryCnt.TabIndex = 9
        '
        'UNumAckWaitTime
        '
        Me.UNumAckWaitTime.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.UNumAckWaitTime.Location = New System.Drawing.Point(168, 197)
        Me.UNumAckWaitTime.MaxValue = 999
        Me.UNumAckWaitTime.MinValue = 0
        Me.UNumAckWaitTime.Name = "UNumAckWaitTime"
        Me.UNumAckWaitTime.PromptChar = Global.Microsoft.VisualBasic.ChrW(32)
        Me.UNumAckWaitTime.Size = New System.Drawing.Size(99, 21)
        Me.UNumAckWaitTime.TabIndex = 8
        '
        'UNumPimTimeOut
        '
        Me.UNumPimTimeOut.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.UNumPimTimeOut.Location = New System.Drawing.Point(168, 170)
        Me.UNumPimTimeOut.MaxValue = 999
        Me.UNumPimTimeOut.MinValue = 0
        Me.UNumPimTimeOut.Name = "UNumPimTimeOut"
        Me.UNumPimTimeOut.PromptChar = Global.Microsoft.VisualBasic.ChrW(32)
        Me.UNumPimTimeOut.Size = New System.Drawing.Size(99, 21)
        Me.UNumPimTimeOut.TabIndex = 7
        '
        'UNumStationNumber
        '
        Me.UNumStationNumber.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.UNumStationNumber.Location = New System.Drawing.Point(168, 143)
        Me.UNumStationNumber.MaxValue = 9999
        Me.UNumStationNumber.MinValue = 0
        Me.UNumStationNumber.Name = "UNumStationNumber"
        Me.UNumStationNumber.PromptChar = Global.Microsoft.VisualBasic.ChrW(32)
        Me.UNumStationNumber.Size = New System.Drawing.Size(99, 21)
        Me.UNumStationNumber.TabIndex = 6
        '
        'UNumSystemNumber
        '
        Me.UNumSystemNumber.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.UNumSystemNumber.Location = New System.Drawing.Point(168, 116)
        Me.UNumSystemNumber.MaxValue = 9999
        Me.UNumSystemNumber.MinValue = 0
        Me.UNumSystemNumber.Name = "UNumSystemNumber"
        Me.UNumSystemNumber.PromptChar = Global.Microsoft.VisualBasic.ChrW(32)
        Me.UNumSystemNumber.Size = New System.Drawing.Size(99, 21)
        Me.UNumSystemNumber.TabIndex = 5
        '
        'UNumSystemType
        '
        Me.UNumSystemType.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.UNumSystemType.Location = New System.Drawing.Point(168, 89)
        Me.UNumSystemType.MaxValue = 9999
        Me.UNumSystemType.MinValue = 0
        Me.UNumSystemType.Name = "UNumSystemType"
        Me.UNumSystemType.PromptChar = Global.Microsoft.VisualBasic.ChrW(32)
        Me.UNumSystemType.Size = New System.Drawing.Size(99, 21)
        Me.UNumSystemType.TabIndex = 4
        '
        'UNumEH2Port
        '
        Me.UNumEH2Port.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.UNumEH2Port.Location = New System.Drawing.Point(168, 62)
        Me.UNumEH2Port.MaxValue = 65535
        Me.UNumEH2Port.MinValue = 0
        Me.UNumEH2Port.Name = "UNumEH2Port"
        Me.UNumEH2Port.PromptChar = Global.Microsoft.VisualBasic.ChrW(32)
        Me.UNumEH2Port.Size = New System.Drawing.Size(99, 21)
        Me.UNumEH2Port.TabIndex = 3
        '
        'UNumPimPort
        '
        Me.UNumPimPort.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.UNumPimPort.Location = New System.Drawing.Point(168, 35)
        Me.UNumPimPort.MaxValue = 65535
        Me.UNumPimPort.MinValue = 0
        Me.UNumPimPort.Name = "UNumPimPort"
        Me.UNumPimPort.PromptChar = Global.Microsoft.VisualBasic.ChrW(32)
        Me.UNumPimPort.Size = New System.Drawing.Size(99, 21)
        Me.UNumPimPort.TabIndex = 2
        '
        'lblUnitKeepAlive
        '
        Me.lblUnitKeepAlive.Location = New System.Drawing.Point(269, 255)
        Me.lblUnitKeepAlive.Name = "lblUnitKeepAlive"
        Me.lblUnitKeepAlive.Size = New System.Drawing.Size(41, 20)
        Me.lblUnitKeepAlive.TabIndex = 13
        Me.lblUnitKeepAlive.Text = "sec"
        '
        'lblUnitAckWaitTime
        '
        Me.lblUnitAckWaitTime.Location = New System.Drawing.Point(269, 174)
        Me.lblUnitAckWaitTime.Name = "lblUnitAckWaitTime"
        Me.lblUnitAckWaitTime.Size = New System.Drawing.Size(41, 20)
        Me.lblUnitAckWaitTime.TabIndex = 12
        Me.lblUnitAckWaitTime.Text = "sec"
        '
        'lblUnitPimTimeOut
        '
        Me.lblUnitPimTimeOut.Location = New System.Drawing.Point(269, 201)
        Me.lblUnitPimTimeOut.Name = "lblUnitPimTimeOut"
        Me.lblUnitPimTimeOut.Size = New System.Drawing.Size(41, 20)
        Me.lblUnitPimTimeOut.TabIndex = 11
        Me.lblUnitPimTimeOut.Text = "sec"
        '
        'lblKeepAlive
        '
        Me.lblKeepAlive.Location = New System.Drawing.Point(19, 255)
        Me.lblKeepAlive.Name = "lblKeepAlive"
        Me.lblKeepAlive.Size = New System.Drawing.Size(143, 20)
        Me.lblKeepAlive.TabIndex = 10
        Me.lblKeepAlive.Text = "KEEP ALIVE"
        '
        'lblAckRetryCnt
        '
        Me.lblAckRetryCnt.Location = New System.Drawing.Point(19, 228)
        Me.lblAckRetryCnt.Name = "lblAckRetryCnt"
        Me.lblAckRetryCnt.Size = New System.Drawing.Size(143, 20)
        Me.lblAckRetryCnt.TabIndex = 9
        Me.lblAckRetryCnt.Text = "ACK RETRY COUNT"
        '
        'lblAckWatiTime
        '
        Me.lblAckWatiTime.Location = New System.Drawing.Point(19, 201)
        Me.lblAckWatiTime.Name = "lblAckWatiTime"
        Me.lblAckWatiTime.Size = New System.Drawing.Size(143, 20)
        Me.lblAckWatiTime.TabIndex = 8
        Me.lblAckWatiTime.Text = "ACK WAIT TIME OUT"
        '
        'lblPimConnectTimeOut
        '
        Me.lblPimConnectTimeOut.Location = New System.Drawing.Point(19, 174)
        Me.lblPimConnectTimeOut.Name = "lblPimConnectTimeOut"
        Me.lblPimConnectTimeOut.Size = New System.Drawing.Size(157, 20)
        Me.lblPimConnectTimeOut.TabIndex = 7
        Me.lblPimConnectTimeOut.Text = "PIM CONNECT TIME OUT"
        '
        'lblStationNumber
        '
        Me.lblStationNumber.Location = New System.Drawing.Point(19, 147)
        Me.lblStationNumber.Name = "lblStationNumber"
        Me.lblStationNumber.Size = New System.Drawing.Size(124, 20)
        Me.lblStationNumber.TabIndex = 5
        Me.lblStationNumber.Text = "STATION NUMBER"
        '
        'lblSystemNumber
        '
        Me.lblSystemNumber.Location = New System.Drawing.Point(19, 120)
        Me.lblSystemNumber.Name = "lblSystemNumber"
        Me.lblSystemNumber.Size = New System.Drawing.Size(124, 20)
        Me.lblSystemNumber.TabIndex = 4
        Me.lblSystemNumber.Text = "SYSTEM NUMBER"
        '
        'lblSystemType
        '
        Me.lblSystemType.Location = New System.Drawing.Point(19, 93)
        Me.lblSystemType.Name = "lblSystemType"
        Me.lblSystemType.Size = New System.Drawing.Size(98, 20)
        Me.lblSystemType.TabIndex = 3
        Me.lblSystemType.Text = "SYSTEM TYPE"
        '
        'lblEH2Port
        '
        Me.lblEH2Port.Location = New System.Drawing.Point(19, 66)
        Me.lblEH2Port.Name = "lblEH2Port"
        Me.lblEH2Port.Size = New System.Drawing.Size(84, 20)
        Me.lblEH2Port.TabIndex = 2
        Me.lblEH2Port.Text = "EH2 Port Number"
        '
        'lblPimPort
        '
        Me.lblPimPort.Location = New System.Drawing.Point(19, 39)
        Me.lblPimPort.Name = "lblPimPort"
        Me.lblPimPort.Size = New System.Drawing.Size(84, 20)
        Me.lblPimPort.TabIndex = 1
        Me.lblPimPort.Text = "PIM Port Number"
        '
        'lblIpAddress
        '
        Me.lblIpAddress.Location = New System.Drawing.Point(19, 13)
        Me.lblIpAddress.Name = "lblIpAddress"
        Me.lblIpAddress.Size = New System.Drawing.Size(98, 20)
        Me.lblIpAddress.TabIndex = 0
        Me.lblIpAddress.Text = "PIM IP address"
        '
        'StatusStrip1
        '
        Me.StatusStrip1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.StatusStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.StatusLbl})
        Me.StatusStrip1.Location = New System.Drawing.Point(0, 381)
        Me.StatusStrip1.Name = "StatusStrip1"
        Me.StatusStrip1.RenderMode = System.Windows.Forms.ToolStripRenderMode.Professional
        Me.StatusStrip1.Size = New System.Drawing.Size(319, 21)
        Me.StatusStrip1.TabIndex = 5
        Me.StatusStrip1.Text = "StatusStrip1"
        '
        'StatusLbl
        '
        Me.StatusLbl.Name = "StatusLbl"
        Me.StatusLbl.Size = New System.Drawing.Size(0, 16)
        '
        'frmToolsNetSetup
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(319, 402)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.MinimumSize = New System.Drawing.Size(335, 440)
        Me.Name = "frmToolsNetSetup"
        Me.Text = "frmToolsNetSetup"
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        Me.Panel3.ResumeLayout(False)
        Me.Panel3.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        CType(Me.UNumKeepAlive, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.UNumAckRetryCnt, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.UNumAckWaitTime, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.UNumPimTimeOut, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.UNumStationNumber, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.UNumSystemNumber, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.UNumSystemType, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.UNumEH2Port, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.UNumPimPort, System.ComponentModel.ISupportInitialize).EndInit()
        Me.StatusStrip1.ResumeLayout(False)
        Me.StatusStrip1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents CheckboxUsed As System.Windows.Forms.CheckBox
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents lblUnitKeepAlive As System.Windows.Forms.Label
    Friend WithEvents lblUnitAckWaitTime As System.Windows.Forms.Label
    Friend WithEvents lblUnitPimTimeOut As System.Windows.Forms.Label
    Friend WithEvents lblKeepAlive As System.Windows.Forms.Label
    Friend WithEvents lblAckRetryCnt As System.Windows.Forms.Label
    Friend WithEvents lblAckWatiTime As System.Windows.Forms.Label
    Friend WithEvents lblPimConnectTimeOut As System.Windows.Forms.Label
    Friend WithEvents lblStationNumber As System.Windows.Forms.Label
    Friend WithEvents lblSystemNumber As System.Windows.Forms.Label
    Friend WithEvents lblSystemType As System.Windows.Forms.Label
    Friend WithEvents lblEH2Port As System.Windows.Forms.Label
    Friend WithEvents lblPimPort As System.Windows.Forms.Label
    Friend WithEvents lblIpAddress As System.Windows.Forms.Label
    Friend WithEvents UNumPimPort As Infragistics.Win.UltraWinEditors.UltraNumericEditor
    Friend WithEvents UNumKeepAlive As Infragistics.Win.UltraWinEditors.UltraNumericEditor
    Friend WithEvents UNumAckRetryCnt As Infragistics.Win.UltraWinEditors.UltraNumericEditor
    Friend WithEvents UNumAckWaitTime As Infragistics.Win.UltraWinEditors.UltraNumericEditor
    Friend WithEvents UNumPimTimeOut As Infragistics.Win.UltraWinEditors.UltraNumericEditor
    Friend WithEvents UNumStationNumber As Infragistics.Win.UltraWinEditors.UltraNumericEditor
    Friend WithEvents UNumSystemNumber As Infragistics.Win.UltraWinEditors.UltraNumericEditor
    Friend WithEvents UNumSystemType As Infragistics.Win.UltraWinEditors.UltraNumericEditor
    Friend WithEvents UNumEH2Port As Infragistics.Win.UltraWinEditors.UltraNumericEditor
    Friend WithEvents StatusStrip1 As System.Windows.Forms.StatusStrip
    Friend WithEvents StatusLbl As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents txtIpAddress As System.Windows.Forms.TextBox
End Class
