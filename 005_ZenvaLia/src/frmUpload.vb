Imports Hnr2K

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmUpload
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' PIdx is the only public field, so it is the one value a caller can set directly on the form
    ''' before showing it.
    ''' </summary>
    Public PIdx As Integer
    Dim pMbHnr As mbHnr2K
    Dim upWait As Integer
    Dim pname As String
    Private _fm As clsFormOption
    Private _ModelFunctionLimit As Models.ModelFunctionLimit

    Dim bUploadLoggerProhibit As Boolean = False  '書き込みデータロガー通信禁止

    ''' <summary>
    ''' The constructor only builds the controls, so right after construction the fields above still
    ''' hold their defaults: zero, Nothing, or False for bUploadLoggerProhibit.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Timer1 was created with components as its container, so disposing the container here
        ' also stops and releases the timer.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        ' The base Dispose runs on both paths, after the components container, so the Form still
        ' releases its own handle and child controls when disposing is False.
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmUpload))
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.OK_Button = New System.Windows.Forms.Button()
        Me.Cancel_Button = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.LabelProject = New System.Windows.Forms.Label()
        Me.LabelPort = New System.Windows.Forms.Label()
        Me.ProgressBar1 = New System.Windows.Forms.ProgressBar()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.LabelMoniCol = New ctlBlinkLabel()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.GroupBoxSocketTray = New System.Windows.Forms.GroupBox()
        Me.CheckBoxSocketTray = New System.Windows.Forms.CheckBox()
        Me.GroupBoxSysInfo = New System.Windows.Forms.GroupBox()
        Me.CheckBoxTraceFasteningMoni = New System.Windows.Forms.CheckBox()
        Me.CheckBoxTraceJob = New System.Windows.Forms.CheckBox()
        Me.CheckBoxTraceArmSysInfo = New System.Windows.Forms.CheckBox()
        Me.GroupBoxKan = New System.Windows.Forms.GroupBox()
        Me.CheckBoxPLC = New System.Windows.Forms.CheckBox()
        Me.CheckBoxFieldbus = New System.Windows.Forms.CheckBox()
        Me.CheckBoxID = New System.Windows.Forms.CheckBox()
        Me.CheckBoxAss = New System.Windows.Forms.CheckBox()
        Me.CheckBoxIO = New System.Windows.Forms.CheckBox()
        Me.GroupBoxUn = New System.Windows.Forms.GroupBox()
        Me.CheckBoxJob = New System.Windows.Forms.CheckBox()
        Me.CheckBoxPro = New System.Windows.Forms.CheckBox()
        Me.CheckBoxSys = New System.Windows.Forms.CheckBox()
        Me.CheckBoxMulti = New System.Windows.Forms.CheckBox()
        Me.RadioButtonManu = New System.Windows.Forms.RadioButton()
        Me.RadioButtonAuto = New System.Windows.Forms.RadioButton()
        Me.TableLayoutPanel1.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBoxSocketTray.SuspendLayout()
        Me.GroupBoxSysInfo.SuspendLayout()
        Me.GroupBoxKan.SuspendLayout()
        Me.GroupBoxUn.SuspendLayout()
        Me.SuspendLayout()
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel1.ColumnCount = 2
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.OK_Button, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Cancel_Button, 1, 0)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(160, 485)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(200, 35)
        Me.TableLayoutPanel1.TabIndex = 5
        '
        'OK_Button
        '
        Me.OK_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.OK_Button.BackColor = System.Drawing.SystemColors.Control
        Me.OK_Button.Location = New System.Drawing.Point(10, 5)
        Me.OK_Button.Name = "OK_Button"
        Me.OK_Button.Size = New System.Drawing.Size(80, 25)
        Me.OK_Button.TabIndex = 0
        Me.OK_Button.Text = "OK"
        Me.OK_Button.UseVisualStyleBackColor = False
        '
        'Cancel_Button
        '
        Me.Cancel_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Cancel_Button.BackColor = System.Drawing.SystemColors.Control
        Me.Cancel_Button.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cancel_Button.Location = New System.Drawing.Point(110, 5)
        Me.Cancel_Button.Name = "Cancel_Button"
        Me.Cancel_Button.Size = New System.Drawing.Size(80, 25)
        Me.Cancel_Button.TabIndex = 1
        Me.Cancel_Button.Text = "Cancel"
        Me.Cancel_Button.UseVisualStyleBackColor = False
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(65, 19)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(187, 24)
        Me.Label1.TabIndex = 5
        Me.Label1.Text = "プロジェクトデータの書込みを行います。" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "よろしいですか？"
        '
        'LabelProject
        '
        Me.LabelProject.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.LabelProject.Location = New System.Drawing.Point(65, 53)
        Me.LabelProject.Name = "LabelProject"
        Me.LabelProject.Size = New System.Drawing.Size(306, 24)
        Me.LabelProject.TabIndex = 6
        Me.LabelProject.Text = "書込先装置名："
        Me.LabelProject.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'LabelPort
        '
        Me.LabelPort.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.LabelPort.Location = New System.Drawing.Point(65, 86)
        Me.LabelPort.Name = "LabelPort"
        Me.LabelPort.Size = New System.Drawing.Size(306, 16)
        Me.LabelPort.TabIndex = 0
        Me.LabelPort.Text = "PORT："
        Me.LabelPort.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ProgressBar1
        '
        Me.ProgressBar1.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.ProgressBar1.Location = New System.Drawing.Point(68, 466)
        Me.ProgressBar1.MarqueeAnimationSpeed = 15
        Me.ProgressBar1.Name = "ProgressBar1"
        Me.ProgressBar1.Size = New System.Drawing.Size(366, 13)
        Me.ProgressBar1.Style = System.Windows.Forms.ProgressBarStyle.Marquee
        Me.ProgressBar1.TabIndex = 9
        '
        'Timer1
        '
        Me.Timer1.Enabled = True
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(17, 19)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(36, 36)
        Me.PictureBox1.TabIndex = 11
        Me.PictureBox1.TabStop = False
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Panel1.Controls.Add(Me.LabelMoniCol)
        Me.Panel1.Controls.Add(Me.GroupBox1)
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Controls.Add(Me.PictureBox1)
        Me.Panel1.Controls.Add(Me.TableLayoutPanel1)
        Me.Panel1.Controls.Add(Me.LabelProject)
        Me.Panel1.Controls.Add(Me.ProgressBar1)
        Me.Panel1.Controls.Add(Me.LabelPort)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(511, 534)
        Me.Panel1.TabIndex = 0
        '
        'LabelMoniCol
        '
        Me.LabelMoniCol.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.LabelMoniCol.BackColor = System.Drawing.SystemColors.Control
        Me.LabelMoniCol.Location = New System.Drawing.Point(119, 490)
        Me.LabelMoniCol.Name = "LabelMoniCol"
        Me.LabelMoniCol.Size = New System.Drawing.Size(20, 18)
        Me.LabelMoniCol.TabIndex = 34
        Me.LabelMoniCol.TabStop = False
        Me.LabelMoniCol.Text = "CtlBlinkLabel1"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.GroupBoxSocketTray)
        Me.GroupBox1.Controls.Add(Me.GroupBoxSysInfo)
        Me.GroupBox1.Controls.Add(Me.GroupBoxKan)
        Me.GroupBox1.Controls.Add(Me.GroupBoxUn)
        Me.GroupBox1.Controls.Add(Me.RadioButtonManu)
        Me.GroupBox1.Controls.Add(Me.RadioButtonAuto)
        Me.GroupBox1.ForeColor = System.Drawing.Color.Black
        Me.GroupBox1.Location = New System.Drawing.Point(17, 119)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(482, 333)
        Me.GroupBox1.TabIndex = 12
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "書込み設定"
        '
        'GroupBoxSocketTray
        '
        Me.GroupBoxSocketTray.Controls.Add(Me.CheckBoxSocketTray)
        Me.GroupBoxSocketTray.ForeColor = System.Drawing.Color.Black
        Me.GroupBoxSocketTray.Location = New System.Drawing.Point(7, 273)
        Me.GroupBoxSocketTray.Name = "GroupBoxSocketTray"
        Me.GroupBoxSocketTray.Size = New System.Drawing.Size(470, 43)
        Me.GroupBoxSocketTray.TabIndex = 5
        Me.GroupBoxSocketTray.TabStop = False
        Me.GroupBoxSocketTray.Text = "SocketTray情報"
        '
        'CheckBoxSocketTray
        '
        Me.CheckBoxSocketTray.AutoSize = True
        Me.CheckBoxSocketTray.Location = New System.Drawing.Point(16, 21)
        Me.CheckBoxSocketTray.Name = "CheckBoxSocketTray"
        Me.CheckBoxSocketTray.Size = New System.Drawing.Size(90, 16)
        Me.CheckBoxSocketTray.TabIndex = 4
        Me.CheckBoxSocketTray.Text = "4.SocketTray"
        Me.CheckBoxSocketTray.UseVisualStyleBackColor = True
        '
        'GroupBoxSysInfo
        '
        Me.GroupBoxSysInfo.Controls.Add(Me.CheckBoxTraceFasteningMoni)
        Me.GroupBoxSysInfo.Controls.Add(Me.CheckBoxTraceJob)
        Me.GroupBoxSysInfo.Controls.Add(Me.CheckBoxTraceArmSysInfo)
        Me.GroupBoxSysInfo.ForeColor = System.Drawing.Color.Black
        Me.GroupBoxSysInfo.Location = New System.Drawing.Point(7, 207)
        Me.GroupBoxSysInfo.Name = "GroupBoxSysInfo"
        Me.GroupBoxSysInfo.Size = New System.Drawing.Size(470, 60)
        Me.GroupBoxSysInfo.TabIndex = 4
        Me.GroupBoxSysInfo.TabStop = False
        Me.GroupBoxSysInfo.Text = "トレーサアーム情報"
        '
        'CheckBoxTraceFasteningMoni
        '
        Me.CheckBoxTraceFasteningMoni.AutoSize = True
        Me.CheckBoxTraceFasteningMoni.Location = New System.Drawing.Point(17, 40)
        Me.CheckBoxTraceFasteningMoni.Name = "CheckBoxTraceFasteningMoni"
        Me.CheckBoxTraceFasteningMoni.Size = New System.Drawing.Size(142, 16)
        Me.CheckBoxTraceFasteningMoni.TabIndex = 2
        Me.CheckBoxTraceFasteningMoni.Text = "4.トレース締付モニタ設定"
        Me.CheckBoxTraceFasteningMoni.UseVisualStyleBackColor = True
        '
        'CheckBoxTraceJob
        '
        Me.CheckBoxTraceJob.AutoSize = True
        Me.CheckBoxTraceJob.Location = New System.Drawing.Point(230, 18)
        Me.CheckBoxTraceJob.Name = "CheckBoxTraceJob"
        Me.CheckBoxTraceJob.Size = New System.Drawing.Size(141, 16)
        Me.CheckBoxTraceJob.TabIndex = 1
        Me.CheckBoxTraceJob.Text = "10.トレースJOBパラメータ"
        Me.CheckBoxTraceJob.UseVisualStyleBackColor = True
        '
        'CheckBoxTraceArmSysInfo
        '
        Me.CheckBoxTraceArmSysInfo.AutoSize = True
        Me.CheckBoxTraceArmSysInfo.Location = New System.Drawing.Point(17, 18)
        Me.CheckBoxTraceArmSysInfo.Name = "CheckBoxTraceArmSysInfo"
        Me.CheckBoxTraceArmSysInfo.Size = New System.Drawing.Size(159, 16)
        Me.CheckBoxTraceArmSysInfo.TabIndex = 0
        Me.CheckBoxTraceArmSysInfo.Text = "9.トレースアームシステム情報"
        Me.CheckBoxTraceArmSysInfo.UseVisualStyleBackColor = True
        '
        'GroupBoxKan
        '
        Me.GroupBoxKan.Controls.Add(Me.CheckBoxPLC)
        Me.GroupBoxKan.Controls.Add(Me.CheckBoxFieldbus)
        Me.GroupBoxKan.Controls.Add(Me.CheckBoxID)
        Me.GroupBoxKan.Controls.Add(Me.CheckBoxAss)
        Me.GroupBoxKan.Controls.Add(Me.CheckBoxIO)
        Me.GroupBoxKan.ForeColor = System.Drawing.Color.Black
        Me.GroupBoxKan.Location = New System.Drawing.Point(7, 139)
        Me.GroupBoxKan.Name = "GroupBoxKan"
        Me.GroupBoxKan.Size = New System.Drawing.Size(469, 62)
        Me.GroupBoxKan.TabIndex = 3
        Me.GroupBoxKan.TabStop = False
        Me.GroupBoxKan.Text = "環境設定"
        '
        'CheckBoxPLC
        '
        Me.CheckBoxPLC.AutoSize = True
        Me.CheckBoxPLC.Location = New System.Drawing.Point(17, 62)
        Me.CheckBoxPLC.Name = "CheckBoxPLC"
        Me.CheckBoxPLC.Size = New System.Drawing.Size(80, 16)
        Me.CheckBoxPLC.TabIndex = 4
        Me.CheckBoxPLC.Text = "8.PLCラダー"
        Me.CheckBoxPLC.UseVisualStyleBackColor = True
        Me.CheckBoxPLC.Visible = False
        '
        'CheckBoxFieldbus
        '
        Me.CheckBoxFieldbus.AutoSize = True
        Me.CheckBoxFieldbus.Location = New System.Drawing.Point(229, 40)
        Me.CheckBoxFieldbus.Name = "CheckBoxFieldbus"
        Me.CheckBoxFieldbus.Size = New System.Drawing.Size(136, 16)
        Me.CheckBoxFieldbus.TabIndex = 3
        Me.CheckBoxFieldbus.Text = "7.フィールドバスI/O割付"
        Me.CheckBoxFieldbus.UseVisualStyleBackColor = True
        '
        'CheckBoxID
        '
        Me.CheckBoxID.AutoSize = True
        Me.CheckBoxID.Location = New System.Drawing.Point(17, 40)
        Me.CheckBoxID.Name = "CheckBoxID"
        Me.CheckBoxID.Size = New System.Drawing.Size(155, 16)
        Me.CheckBoxID.TabIndex = 2
        Me.CheckBoxID.Text = "6.VIN(車番)情報機能割付"
        Me.CheckBoxID.UseVisualStyleBackColor = True
        '
        'CheckBoxAss
        '
        Me.CheckBoxAss.AutoSize = True
        Me.CheckBoxAss.Location = New System.Drawing.Point(229, 18)
        Me.CheckBoxAss.Name = "CheckBoxAss"
        Me.CheckBoxAss.Size = New System.Drawing.Size(152, 16)
        Me.CheckBoxAss.TabIndex = 1
        Me.CheckBoxAss.Text = "5.締付結果項目選択割付"
        Me.CheckBoxAss.UseVisualStyleBackColor = True
        '
        'CheckBoxIO
        '
        Me.CheckBoxIO.AutoSize = True
        Me.CheckBoxIO.Location = New System.Drawing.Point(17, 18)
        Me.CheckBoxIO.Name = "CheckBoxIO"
        Me.CheckBoxIO.Size = New System.Drawing.Size(73, 16)
        Me.CheckBoxIO.TabIndex = 0
        Me.CheckBoxIO.Text = "4.I/O割付"
        Me.CheckBoxIO.UseVisualStyleBackColor = True
        '
        'GroupBoxUn
        '
        Me.GroupBoxUn.Controls.Add(Me.CheckBoxJob)
        Me.GroupBoxUn.Controls.Add(Me.CheckBoxPro)
        Me.GroupBoxUn.Controls.Add(Me.CheckBoxSys)
        Me.GroupBoxUn.Controls.Add(Me.CheckBoxMulti)
        Me.GroupBoxUn.ForeColor = System.Drawing.Color.Black
        Me.GroupBoxUn.Location = New System.Drawing.Point(6, 73)
        Me.GroupBoxUn.Name = "GroupBoxUn"
        Me.GroupBoxUn.Size = New System.Drawing.Size(470, 60)
        Me.GroupBoxUn.TabIndex = 2
        Me.GroupBoxUn.TabStop = False
        Me.GroupBoxUn.Text = "運用設定"
        '
        'CheckBoxJob
        '
        Me.CheckBoxJob.AutoSize = True
        Me.CheckBoxJob.Location = New System.Drawing.Point(17, 40)
        Me.CheckBoxJob.Name = "CheckBoxJob"
        Me.CheckBoxJob.Size = New System.Drawing.Size(99, 16)
        Me.CheckBoxJob.TabIndex = 2
        Me.CheckBoxJob.Text = "3.JOBパラメータ"
        Me.CheckBoxJob.UseVisualStyleBackColor = True
        '
        'CheckBoxPro
        '
        Me.CheckBoxPro.AutoSize = True
        Me.CheckBoxPro.Location = New System.Drawing.Point(230, 18)
        Me.CheckBoxPro.Name = "CheckBoxPro"
        Me.CheckBoxPro.Size = New System.Drawing.Size(207, 16)
        Me.CheckBoxPro.TabIndex = 1
        Me.CheckBoxPro.Text = "2.プログラム＆マルチチャンネルパラメータ"
        Me.CheckBoxPro.UseVisualStyleBackColor = True
        '
        'CheckBoxSys
        '
        Me.CheckBoxSys.AutoSize = True
        Me.CheckBoxSys.Location = New System.Drawing.Point(17, 18)
        Me.CheckBoxSys.Name = "CheckBoxSys"
        Me.CheckBoxSys.Size = New System.Drawing.Size(114, 16)
        Me.CheckBoxSys.TabIndex = 0
        Me.CheckBoxSys.Text = "1.システムパラメータ"
        Me.CheckBoxSys.UseVisualStyleBackColor = True
        '
        'CheckBoxMulti
        '
        Me.CheckBoxMulti.AutoSize = True
        Me.CheckBoxMulti.Location = New System.Drawing.Point(17, 76)
        Me.CheckBoxMulti.Name = "CheckBoxMulti"
        Me.CheckBoxMulti.Size = New System.Drawing.Size(150, 16)
        Me.CheckBoxMulti.TabIndex = 2
        Me.CheckBoxMulti.Text = "3.マルチチャンネルパラメータ"
        Me.CheckBoxMulti.UseVisualStyleBackColor = True
        Me.CheckBoxMulti.Visible = False
        '
        'RadioButtonManu
        '
        Me.RadioButtonManu.AutoSize = True
        Me.RadioButtonManu.Location = New System.Drawing.Point(208, 29)
        Me.RadioButtonManu.Name = "RadioButtonManu"
        Me.RadioButtonManu.Size = New System.Drawing.Size(71, 16)
        Me.RadioButtonManu.TabIndex = 1
        Me.RadioButtonManu.TabStop = True
        Me.RadioButtonManu.Text = "選択送信"
        Me.RadioButtonManu.UseVisualStyleBackColor = True
        '
        'RadioButtonAuto
        '
        Me.RadioButtonAuto.AutoSize = True
        Me.RadioButtonAuto.Location = New System.Drawing.Point(23, 29)
        Me.RadioButtonAuto.Name = "RadioButtonAuto"
        Me.RadioButtonAuto.Size = New System.Drawing.Size(116, 16)
        Me.RadioButtonAuto.TabIndex = 0
        Me.RadioButtonAuto.TabStop = True
        Me.RadioButtonAuto.Text = "変更箇所のみ送信"
        Me.RadioButtonAuto.UseVisualStyleBackColor = True
        '
        'frmUpload
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(511, 534)
        Me.Controls.Add(Me.Panel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmUpload"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "書込み・アップロード(PC to HNR)"
        Me.TableLayoutPanel1.ResumeLayout(False)
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBoxSocketTray.ResumeLayout(False)
        Me.GroupBoxSocketTray.PerformLayout()
        Me.GroupBoxSysInfo.ResumeLayout(False)
        Me.GroupBoxSysInfo.PerformLayout()
        Me.GroupBoxKan.ResumeLayout(False)
        Me.GroupBoxKan.PerformLayout()
        Me.GroupBoxUn.ResumeLayout(False)
        Me.GroupBoxUn.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    ''' <summary>
    ''' Each of the two columns takes 50% of 200, which is 100 px, and an 80 px button with Anchor
    ''' None is centred in its cell: (100 - 80) / 2 = 10, which gives the X positions 10 and 110.
    ''' </summary>
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    ''' <summary>
    ''' Cancel_Button carries DialogResult.Cancel, so in a modal dialog it closes the form with
    ''' Cancel without a handler. OK_Button sets no DialogResult.
    ''' </summary>
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    ''' <summary>
    ''' ChrW(13) &amp; ChrW(10) is CR LF, so with AutoSize the label grows to show the message on
    ''' two lines.
    ''' </summary>
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents LabelProject As System.Windows.Forms.Label
    Friend WithEvents LabelPort As System.Windows.Forms.Label
    ''' <summary>
    ''' The bar uses Marquee style, which ignores Value. It only shows activity, not how far the
    ''' write has got.
    ''' </summary>
    Friend WithEvents ProgressBar1 As System.Windows.Forms.ProgressBar
    ''' <summary>
    ''' Enabled is set inside InitializeComponent, so this timer starts ticking as soon as the form
    ''' is constructed, not when it is shown.
    ''' </summary>
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    ''' <summary>
    ''' The image is read from the form's resources under the key "PictureBox1.Image", so renaming
    ''' the control also means renaming that resource key.
    ''' </summary>
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    ''' <summary>
    ''' Both radio buttons share GroupBox1 as their container, so Windows Forms lets only one be
    ''' checked at a time; neither sets Checked here, so both start unchecked.
    ''' </summary>
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents RadioButtonManu As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButtonAuto As System.Windows.Forms.RadioButton
    Friend WithEvents GroupBoxUn As System.Windows.Forms.GroupBox
    Friend WithEvents CheckBoxPro As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBoxSys As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBoxJob As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBoxKan As System.Windows.Forms.GroupBox
    Friend WithEvents CheckBoxID As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBoxAss As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBoxIO As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBoxFieldbus As System.Windows.Forms.CheckBox
    ''' <summary>
    ''' CheckBoxMulti and CheckBoxPLC start hidden.
    ''' </summary>
    Friend WithEvents CheckBoxMulti As System.Windows.Forms.CheckBox
    Friend WithEvents LabelMoniCol As ctlBlinkLabel
    Friend WithEvents GroupBoxSysInfo As System.Windows.Forms.GroupBox
    Friend WithEvents CheckBoxTraceArmSysInfo As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBoxTraceFasteningMoni As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBoxPLC As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBoxTraceJob As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBoxSocketTray As System.Windows.Forms.GroupBox
    Friend WithEvents CheckBoxSocketTray As System.Windows.Forms.CheckBox
End Class
