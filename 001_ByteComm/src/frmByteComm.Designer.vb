<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmByteComm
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
        Me.components = New System.ComponentModel.Container
        Me.TabControl1 = New System.Windows.Forms.TabControl
        Me.TabPage1 = New System.Windows.Forms.TabPage
        Me.txtUsbIdx = New System.Windows.Forms.TextBox
        Me.Label11 = New System.Windows.Forms.Label
        Me.chkHexDump = New System.Windows.Forms.CheckBox
        Me.Label10 = New System.Windows.Forms.Label
        Me.chkWait = New System.Windows.Forms.CheckBox
        Me.btnClear = New System.Windows.Forms.Button
        Me.Label9 = New System.Windows.Forms.Label
        Me.txtTimeout = New System.Windows.Forms.TextBox
        Me.btnPut = New System.Windows.Forms.Button
        Me.txtRcvData = New System.Windows.Forms.TextBox
        Me.txtLogSize = New System.Windows.Forms.TextBox
        Me.chkLogEnable = New System.Windows.Forms.CheckBox
        Me.Label8 = New System.Windows.Forms.Label
        Me.txtGetNum = New System.Windows.Forms.TextBox
        Me.btnGet = New System.Windows.Forms.Button
        Me.btnClose = New System.Windows.Forms.Button
        Me.btnOpen = New System.Windows.Forms.Button
        Me.txtPortNo = New System.Windows.Forms.TextBox
        Me.txtIPAddr = New System.Windows.Forms.TextBox
        Me.Label7 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.txtStopBits = New System.Windows.Forms.TextBox
        Me.txtDataBits = New System.Windows.Forms.TextBox
        Me.txtParity = New System.Windows.Forms.TextBox
        Me.txtBaudRate = New System.Windows.Forms.TextBox
        Me.txtPortName = New System.Windows.Forms.TextBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.rdoMode4 = New System.Windows.Forms.RadioButton
        Me.rdoMode3 = New System.Windows.Forms.RadioButton
        Me.rdoMode2 = New System.Windows.Forms.RadioButton
        Me.rdoMode1 = New System.Windows.Forms.RadioButton
        Me.TabPage2 = New System.Windows.Forms.TabPage
        Me.txtLog = New System.Windows.Forms.TextBox
        Me.serPort = New System.IO.Ports.SerialPort(Me.components)
        Me.wskClient = New Winsock.Winsock
        Me.wskListen = New Winsock.Winsock
        Me.wskUdpR = New Winsock.Winsock
        Me.wskUdpS = New Winsock.Winsock
        Me.chkRTS = New System.Windows.Forms.CheckBox
        Me.chkDTR = New System.Windows.Forms.CheckBox
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.SuspendLayout()
        '
        'TabControl1
        '
        Me.TabControl1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or (System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right)), System.Windows.Forms.AnchorStyles)
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Location = New System.Drawing.Point(1, 3)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(452, 224)
        Me.TabControl1.TabIndex = 0
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.chkRTS)
        Me.TabPage1.Controls.Add(Me.chkDTR)
        Me.TabPage1.Controls.Add(Me.txtUsbIdx)
        Me.TabPage1.Controls.Add(Me.Label11)
        Me.TabPage1.Controls.Add(Me.chkHexDump)
        Me.TabPage1.Controls.Add(Me.Label10)
        Me.TabPage1.Controls.Add(Me.chkWait)
        Me.TabPage1.Controls.Add(Me.btnClear)
        Me.TabPage1.Controls.Add(Me.Label9)
        Me.TabPage1.Controls.Add(Me.txtTimeout)
        Me.TabPage1.Controls.Add(Me.btnPut)
        Me.TabPage1.Controls.Add(Me.txtRcvData)
        Me.TabPage1.Controls.Add(Me.txtLogSize)
        Me.TabPage1.Controls.Add(Me.chkLogEnable)
        Me.TabPage1.Controls.Add(Me.Label8)
        Me.TabPage1.Controls.Add(Me.txtGetNum)
        Me.TabPage1.Controls.Add(Me.btnGet)
        Me.TabPage1.Controls.Add(Me.btnClose)
        Me.TabPage1.Controls.Add(Me.btnOpen)
        Me.TabPage1.Controls.Add(Me.txtPortNo)
        Me.TabPage1.Controls.Add(Me.txtIPAddr)
        Me.TabPage1.Controls.Add(Me.Label7)
        Me.TabPage1.Controls.Add(Me.Label6)
        Me.TabPage1.Controls.Add(Me.txtStopBits)
        Me.TabPage1.Controls.Add(Me.txtDataBits)
        Me.TabPage1.Controls.Add(Me.txtParity)
        Me.TabPage1.Controls.Add(Me.txtBaudRate)
        Me.TabPage1.Controls.Add(Me.txtPortName)
        Me.TabPage1.Controls.Add(Me.Label5)
        Me.TabPage1.Controls.Add(Me.Label4)
        Me.TabPage1.Controls.Add(Me.Label3)
        Me.TabPage1.Controls.Add(Me.Label2)
        Me.TabPage1.Controls.Add(Me.Label1)
        Me.TabPage1.Controls.Add(Me.GroupBox1)
        Me.TabPage1.Location = New System.Drawing.Point(4, 22)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(444, 198)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "設定"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'txtUsbIdx
        '
        Me.txtUsbIdx.Location = New System.Drawing.Point(320, 55)
        Me.txtUsbIdx.Name = "txtUsbIdx"
        Me.txtUsbIdx.Size = New System.Drawing.Size(20, 19)
        Me.txtUsbIdx.TabIndex = 33
        Me.txtUsbIdx.Text = "0"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(286, 58)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(28, 12)
        Me.Label11.TabIndex = 32
        Me.Label11.Text = "USB"
        '
        'chkHexDump
        '
        Me.chkHexDump.AutoSize = True
        Me.chkHexDump.Location = New System.Drawing.Point(231, 151)
        Me.chkHexDump.Name = "chkHexDump"
        Me.chkHexDump.Size = New System.Drawing.Size(73, 16)
        Me.chkHexDump.TabIndex = 29
        Me.chkHexDump.Text = "HexDump"
        Me.chkHexDump.UseVisualStyleBackColor = True
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(359, 153)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(35, 12)
        Me.Label10.TabIndex = 28
        Me.Label10.Text = "Bytes"
        '
        'chkWait
        '
        Me.chkWait.AutoSize = True
        Me.chkWait.Location = New System.Drawing.Point(132, 151)
        Me.chkWait.Name = "chkWait"
        Me.chkWait.Size = New System.Drawing.Size(45, 16)
        Me.chkWait.TabIndex = 27
        Me.chkWait.Text = "wait"
        Me.chkWait.UseVisualStyleBackColor = True
        '
        'btnClear
        '
        Me.btnClear.Location = New System.Drawing.Point(416, 124)
        Me.btnClear.Name = "btnClear"
        Me.btnClear.Size = New System.Drawing.Size(24, 22)
        Me.btnClear.TabIndex = 26
        Me.btnClear.Text = "C"
        Me.btnClear.UseVisualStyleBackColor = True
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(237, 104)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(32, 12)
        Me.Label9.TabIndex = 25
        Me.Label9.Text = "msec"
        '
        'txtTimeout
        '
        Me.txtTimeout.Location = New System.Drawing.Point(197, 101)
        Me.txtTimeout.MaxLength = 4
        Me.txtTimeout.Name = "txtTimeout"
        Me.txtTimeout.Size = New System.Drawing.Size(34, 19)
        Me.txtTimeout.TabIndex = 24
        Me.txtTimeout.Text = "3000"
        '
        'btnPut
        '
        Me.btnPut.Location = New System.Drawing.Point(396, 99)
        Me.btnPut.Name = "btnPut"
        Me.btnPut.Size = New System.Drawing.Size(44, 22)
        Me.btnPut.TabIndex = 23
        Me.btnPut.Text = "put"
        Me.btnPut.UseVisualStyleBackColor = True
        '
        'txtRcvData
        '
        Me.txtRcvData.Location = New System.Drawing.Point(132, 125)
        Me.txtRcvData.Name = "txtRcvData"
        Me.txtRcvData.Size = New System.Drawing.Size(278, 19)
        Me.txtRcvData.TabIndex = 22
        '
        'txtLogSize
        '
        Me.txtLogSize.Location = New System.Drawing.Point(310, 150)
        Me.txtLogSize.Name = "txtLogSize"
        Me.txtLogSize.Size = New System.Drawing.Size(43, 19)
        Me.txtLogSize.TabIndex = 21
        Me.txtLogSize.Text = "10240"
        '
        'chkLogEnable
        '
        Me.chkLogEnable.AutoSize = True
        Me.chkLogEnable.Location = New System.Drawing.Point(183, 151)
        Me.chkLogEnable.Name = "chkLogEnable"
        Me.chkLogEnable.Size = New System.Drawing.Size(42, 16)
        Me.chkLogEnable.TabIndex = 20
        Me.chkLogEnable.Text = "Log"
        Me.chkLogEnable.UseVisualStyleBackColor = True
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(155, 104)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(33, 12)
        Me.Label8.TabIndex = 19
        Me.Label8.Text = "bytes"
        '
        'txtGetNum
        '
        Me.txtGetNum.Location = New System.Drawing.Point(132, 101)
        Me.txtGetNum.MaxLength = 3
        Me.txtGetNum.Name = "txtGetNum"
        Me.txtGetNum.Size = New System.Drawing.Size(17, 19)
        Me.txtGetNum.TabIndex = 18
        Me.txtGetNum.Text = "1"
        '
        'btnGet
        '
        Me.btnGet.Location = New System.Drawing.Point(350, 99)
        Me.btnGet.Name = "btnGet"
        Me.btnGet.Size = New System.Drawing.Size(44, 22)
        Me.btnGet.TabIndex = 17
        Me.btnGet.Text = "get"
        Me.btnGet.UseVisualStyleBackColor = True
        '
        'btnClose
        '
        Me.btnClose.Location = New System.Drawing.Point(346, 46)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(94, 36)
        Me.btnClose.TabIndex = 16
        Me.btnClose.Text = "close"
        Me.btnClose.UseVisualStyleBackColor = True
        '
        'btnOpen
        '
        Me.btnOpen.Location = New System.Drawing.Point(346, 10)
        Me.btnOpen.Name = "btnOpen"
        Me.btnOpen.Size = New System.Drawing.Size(94, 36)
        Me.btnOpen.TabIndex = 15
        Me.btnOpen.Text = "open"
        Me.btnOpen.UseVisualStyleBackColor = True
        '
        'txtPortNo
        '
        Me.txtPortNo.Location = New System.Drawing.Point(197, 78)
        Me.txtPortNo.Name = "txtPortNo"
        Me.txtPortNo.Size = New System.Drawing.Size(46, 19)
        Me.txtPortNo.TabIndex = 14
        Me.txtPortNo.Text = "6565"
        '
        'txtIPAddr
        '
        Me.txtIPAddr.Location = New System.Drawing.Point(197, 55)
        Me.txtIPAddr.Name = "txtIPAddr"
        Me.txtIPAddr.Size = New System.Drawing.Size(78, 19)
        Me.txtIPAddr.TabIndex = 13
        Me.txtIPAddr.Text = "localhost"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(130, 81)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(46, 12)
        Me.Label7.TabIndex = 12
        Me.Label7.Text = "Port No."
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(130, 58)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(61, 12)
        Me.Label6.TabIndex = 11
        Me.Label6.Text = "IP Address"
        '
        'txtStopBits
        '
        Me.txtStopBits.Location = New System.Drawing.Point(69, 147)
        Me.txtStopBits.MaxLength = 3
        Me.txtStopBits.Name = "txtStopBits"
        Me.txtStopBits.Size = New System.Drawing.Size(22, 19)
        Me.txtStopBits.TabIndex = 10
        Me.txtStopBits.Text = "1"
        '
        'txtDataBits
        '
        Me.txtDataBits.Location = New System.Drawing.Point(69, 124)
        Me.txtDataBits.MaxLength = 1
        Me.txtDataBits.Name = "txtDataBits"
        Me.txtDataBits.Size = New System.Drawing.Size(22, 19)
        Me.txtDataBits.TabIndex = 9
        Me.txtDataBits.Text = "8"
        '
        'txtParity
        '
        Me.txtParity.Location = New System.Drawing.Point(69, 101)
        Me.txtParity.Name = "txtParity"
        Me.txtParity.Size = New System.Drawing.Size(46, 19)
        Me.txtParity.TabIndex = 8
        Me.txtParity.Text = "None"
        '
        'txtBaudRate
        '
        Me.txtBaudRate.Location = New System.Drawing.Point(69, 78)
        Me.txtBaudRate.Name = "txtBaudRate"
        Me.txtBaudRate.Size = New System.Drawing.Size(46, 19)
        Me.txtBaudRate.TabIndex = 7
        Me.txtBaudRate.Text = "9600"
        '
        'txtPortName
        '
        Me.txtPortName.Location = New System.Drawing.Point(69, 55)
        Me.txtPortName.Name = "txtPortName"
        Me.txtPortName.Size = New System.Drawing.Size(46, 19)
        Me.txtPortName.TabIndex = 6
        Me.txtPortName.Text = "COM1"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(8, 150)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(49, 12)
        Me.Label5.TabIndex = 5
        Me.Label5.Text = "StopBits"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(8, 127)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(50, 12)
        Me.Label4.TabIndex = 4
        Me.Label4.Text = "DataBits"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(8, 104)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(35, 12)
        Me.Label3.TabIndex = 3
        Me.Label3.Text = "Parity"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(8, 81)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(55, 12)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "BaudRate"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(8, 58)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(55, 12)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "PortName"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.rdoMode4)
        Me.GroupBox1.Controls.Add(Me.rdoMode3)
        Me.GroupBox1.Controls.Add(Me.rdoMode2)
        Me.GroupBox1.Controls.Add(Me.rdoMode1)
        Me.GroupBox1.Location = New System.Drawing.Point(6, 6)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(334, 40)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "動作モード"
        '
        'rdoMode4
        '
        Me.rdoMode4.AutoSize = True
        Me.rdoMode4.Location = New System.Drawing.Point(252, 17)
        Me.rdoMode4.Name = "rdoMode4"
        Me.rdoMode4.Size = New System.Drawing.Size(46, 16)
        Me.rdoMode4.TabIndex = 4
        Me.rdoMode4.Text = "USB"
        Me.rdoMode4.UseVisualStyleBackColor = True
        '
        'rdoMode3
        '
        Me.rdoMode3.AutoSize = True
        Me.rdoMode3.Location = New System.Drawing.Point(169, 18)
        Me.rdoMode3.Name = "rdoMode3"
        Me.rdoMode3.Size = New System.Drawing.Size(83, 16)
        Me.rdoMode3.TabIndex = 2
        Me.rdoMode3.Text = "TcpListener"
        Me.rdoMode3.UseVisualStyleBackColor = True
        '
        'rdoMode2
        '
        Me.rdoMode2.AutoSize = True
        Me.rdoMode2.Location = New System.Drawing.Point(91, 18)
        Me.rdoMode2.Name = "rdoMode2"
        Me.rdoMode2.Size = New System.Drawing.Size(72, 16)
        Me.rdoMode2.TabIndex = 1
        Me.rdoMode2.Text = "TcpClient"
        Me.rdoMode2.UseVisualStyleBackColor = True
        '
        'rdoMode1
        '
        Me.rdoMode1.AutoSize = True
        Me.rdoMode1.Checked = True
        Me.rdoMode1.Location = New System.Drawing.Point(15, 17)
        Me.rdoMode1.Name = "rdoMode1"
        Me.rdoMode1.Size = New System.Drawing.Size(70, 16)
        Me.rdoMode1.TabIndex = 0
        Me.rdoMode1.TabStop = True
        Me.rdoMode1.Text = "RS-232C"
        Me.rdoMode1.UseVisualStyleBackColor = True
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.txtLog)
        Me.TabPage2.Location = New System.Drawing.Point(4, 22)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage2.Size = New System.Drawing.Size(444, 177)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "表示"
        Me.TabPage2.UseVisualStyleBackColor = True
        '
        'txtLog
        '
        Me.txtLog.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtLog.Font = New System.Drawing.Font("ＭＳ ゴシック", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtLog.Location = New System.Drawing.Point(3, 3)
        Me.txtLog.Multiline = True
        Me.txtLog.Name = "txtLog"
        Me.txtLog.ReadOnly = True
        Me.txtLog.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.txtLog.Size = New System.Drawing.Size(438, 171)
        Me.txtLog.TabIndex = 0
        Me.txtLog.WordWrap = False
        '
        'serPort
        '
        Me.serPort.DtrEnable = True
        Me.serPort.ReadTimeout = 0
        '
        'wskClient
        '
        Me.wskClient.BufferSize = 8192
        Me.wskClient.LegacySupport = True
        Me.wskClient.LocalPort = 6565
        Me.wskClient.MaxPendingConnections = 1
        Me.wskClient.Protocol = Winsock.WinsockProtocols.Tcp
        Me.wskClient.RemotePort = 6565
        Me.wskClient.RemoteServer = "localhost"
        Me.wskClient.SynchronizingObject = Me
        '
        'wskListen
        '
        Me.wskListen.BufferSize = 8192
        Me.wskListen.LegacySupport = True
        Me.wskListen.LocalPort = 6565
        Me.wskListen.MaxPendingConnections = 1
        Me.wskListen.Protocol = Winsock.WinsockProtocols.Tcp
        Me.wskListen.RemotePort = 6565
        Me.wskListen.RemoteServer = "localhost"
        Me.wskListen.SynchronizingObject = Me
        '
        'wskUdpR
        '
        Me.wskUdpR.BufferSize = 8192
        Me.wskUdpR.LegacySupport = True
        Me.wskUdpR.LocalPort = 6565
        Me.wskUdpR.MaxPendingConnections = 1
        Me.wskUdpR.Protocol = Winsock.WinsockProtocols.Udp
        Me.wskUdpR.RemotePort = 6565
        Me.wskUdpR.RemoteServer = "localhost"
        Me.wskUdpR.SynchronizingObject = Me
        '
        'wskUdpS
        '
        Me.wskUdpS.BufferSize = 8192
        Me.wskUdpS.LegacySupport = True
        Me.wskUdpS.LocalPort = 0
        Me.wskUdpS.MaxPendingConnections = 1
        Me.wskUdpS.Protocol = Winsock.WinsockProtocols.Udp
        Me.wskUdpS.RemotePort = 0
        Me.wskUdpS.RemoteServer = "localhost"
        Me.wskUdpS.SynchronizingObject = Me
        '
        'chkRTS
        '
        Me.chkRTS.AutoSize = True
        Me.chkRTS.Location = New System.Drawing.Point(69, 172)
        Me.chkRTS.Name = "chkRTS"
        Me.chkRTS.Size = New System.Drawing.Size(46, 16)
        Me.chkRTS.TabIndex = 37
        Me.chkRTS.Text = "RTS"
        Me.chkRTS.UseVisualStyleBackColor = True
        '
        'chkDTR
        '
        Me.chkDTR.AutoSize = True
        Me.chkDTR.Location = New System.Drawing.Point(16, 172)
        Me.chkDTR.Name = "chkDTR"
        Me.chkDTR.Size = New System.Drawing.Size(47, 16)
        Me.chkDTR.TabIndex = 36
        Me.chkDTR.Text = "DTR"
        Me.chkDTR.UseVisualStyleBackColor = True
        '
        'frmByteComm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(454, 227)
        Me.Controls.Add(Me.TabControl1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.SizableToolWindow
        Me.Name = "frmByteComm"
        Me.ShowInTaskbar = False
        Me.Text = "MODBUS"
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage1.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.TabPage2.ResumeLayout(False)
        Me.TabPage2.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents rdoMode3 As System.Windows.Forms.RadioButton
    Friend WithEvents rdoMode2 As System.Windows.Forms.RadioButton
    Friend WithEvents rdoMode1 As System.Windows.Forms.RadioButton
    Friend WithEvents serPort As System.IO.Ports.SerialPort
    Friend WithEvents wskClient As Winsock.Winsock
    Friend WithEvents wskListen As Winsock.Winsock
    Friend WithEvents txtStopBits As System.Windows.Forms.TextBox
    Friend WithEvents txtDataBits As System.Windows.Forms.TextBox
    Friend WithEvents txtParity As System.Windows.Forms.TextBox
    Friend WithEvents txtBaudRate As System.Windows.Forms.TextBox
    Friend WithEvents txtPortName As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents btnOpen As System.Windows.Forms.Button
    Friend WithEvents txtPortNo As System.Windows.Forms.TextBox
    Friend WithEvents txtIPAddr As System.Windows.Forms.TextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents txtLog As System.Windows.Forms.TextBox
    Friend WithEvents txtGetNum As System.Windows.Forms.TextBox
    Friend WithEvents btnGet As System.Windows.Forms.Button
    Friend WithEvents chkLogEnable As System.Windows.Forms.CheckBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents txtLogSize As System.Windows.Forms.TextBox
    Friend WithEvents btnPut As System.Windows.Forms.Button
    Friend WithEvents txtRcvData As System.Windows.Forms.TextBox
    Friend WithEvents txtTimeout As System.Windows.Forms.TextBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents btnClear As System.Windows.Forms.Button
    Friend WithEvents chkWait As System.Windows.Forms.CheckBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents chkHexDump As System.Windows.Forms.CheckBox
    Friend WithEvents wskUdpR As Winsock.Winsock
    Friend WithEvents wskUdpS As Winsock.Winsock
    Friend WithEvents txtUsbIdx As System.Windows.Forms.TextBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents rdoMode4 As System.Windows.Forms.RadioButton
    Friend WithEvents chkRTS As System.Windows.Forms.CheckBox
    Friend WithEvents chkDTR As System.Windows.Forms.CheckBox

End Class
