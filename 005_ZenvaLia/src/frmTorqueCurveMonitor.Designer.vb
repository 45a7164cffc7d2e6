Partial Class frmTorqueCurveMonitor
    Inherits System.Windows.Forms.Form

    'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーを使用して変更できます。  
    'コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmTorqueCurveMonitor))
        Dim DefaultScrollBarRenderer2 As FarPoint.Win.Spread.DefaultScrollBarRenderer = New FarPoint.Win.Spread.DefaultScrollBarRenderer()
        Dim NamedStyle2 As FarPoint.Win.Spread.NamedStyle = New FarPoint.Win.Spread.NamedStyle("StyleHeader")
        Dim LineBorder2 As FarPoint.Win.LineBorder = New FarPoint.Win.LineBorder(System.Drawing.SystemColors.WindowFrame, 1, False, False, True, True)
        Dim TextCellType2 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        Dim NamedStyle1 As FarPoint.Win.Spread.NamedStyle = New FarPoint.Win.Spread.NamedStyle("StyleText")
        Dim LineBorder1 As FarPoint.Win.LineBorder = New FarPoint.Win.LineBorder(System.Drawing.SystemColors.WindowFrame, 1, False, False, True, True)
        Dim TextCellType1 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        Dim NamedStyle3 As FarPoint.Win.Spread.NamedStyle = New FarPoint.Win.Spread.NamedStyle("StyleCheckBox")
        Dim LineBorder3 As FarPoint.Win.LineBorder = New FarPoint.Win.LineBorder(System.Drawing.SystemColors.WindowFrame, 1, False, False, True, True)
        Dim CheckBoxCellType1 As FarPoint.Win.Spread.CellType.CheckBoxCellType = New FarPoint.Win.Spread.CellType.CheckBoxCellType()
        Dim DefaultScrollBarRenderer1 As FarPoint.Win.Spread.DefaultScrollBarRenderer = New FarPoint.Win.Spread.DefaultScrollBarRenderer()
        Me.ButtonSetSave = New System.Windows.Forms.Button()
        Me.GroupBoxCurveSet = New System.Windows.Forms.GroupBox()
        Me.ComboBoxLine = New System.Windows.Forms.ComboBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.TextBoxCurveSaveCnt = New System.Windows.Forms.TextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.RadioButtonCurveNG = New System.Windows.Forms.RadioButton()
        Me.RadioButtonCurveALL = New System.Windows.Forms.RadioButton()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.CheckBoxCurveVIN = New System.Windows.Forms.CheckBox()
        Me.CheckBoxCurveUse = New System.Windows.Forms.CheckBox()
        Me.GroupBoxSave = New System.Windows.Forms.GroupBox()
        Me.TextBoxSaveHed = New System.Windows.Forms.TextBox()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.ButtonSaveFolder = New System.Windows.Forms.Button()
        Me.TextBoxSaveFolder = New System.Windows.Forms.TextBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.GroupBoxJyouken = New System.Windows.Forms.GroupBox()
        Me.UctIdSelector = New ZenvaLia.uctIdJobChSelector()
        Me.UctJobChSelector = New ZenvaLia.uctIdJobChSelector()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.RadioButtonCH = New System.Windows.Forms.RadioButton()
        Me.RadioButtonJOB = New System.Windows.Forms.RadioButton()
        Me.LabelGrSw2 = New System.Windows.Forms.Label()
        Me.LabelTRQB = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.ButtonBB_A = New System.Windows.Forms.Button()
        Me.GroupBoxB = New System.Windows.Forms.GroupBox()
        Me.LabelB = New System.Windows.Forms.Label()
        Me.GroupBoxA = New System.Windows.Forms.GroupBox()
        Me.LabelA = New System.Windows.Forms.Label()
        Me.LabelGrSw1 = New System.Windows.Forms.Label()
        Me.LabelTRQA = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.FolderBrowserDialog1 = New System.Windows.Forms.FolderBrowserDialog()
        Me.TimerMoni = New System.Windows.Forms.Timer(Me.components)
        Me.LabelSave = New System.Windows.Forms.Label()
        Me.ButtonAssign = New System.Windows.Forms.Button()
        Me.LabelMoni = New System.Windows.Forms.Label()
        Me.GroupBoxCurve = New System.Windows.Forms.GroupBox()
        Me.RadioButtonCUR2 = New System.Windows.Forms.RadioButton()
        Me.RadioButtonCUR = New System.Windows.Forms.RadioButton()
        Me.RadioButtonANG = New System.Windows.Forms.RadioButton()
        Me.RadioButtonTIME = New System.Windows.Forms.RadioButton()
        Me.ButtonCtlRead = New System.Windows.Forms.Button()
        Me.GroupBoxBai = New System.Windows.Forms.GroupBox()
        Me.TrackBarZoomX = New System.Windows.Forms.TrackBar()
        Me.TrackBarZoomY = New System.Windows.Forms.TrackBar()
        Me.ComboBoxANG = New System.Windows.Forms.ComboBox()
        Me.LabelGrSw4 = New System.Windows.Forms.Label()
        Me.ComboBoxTRQ = New System.Windows.Forms.ComboBox()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.LabelMoniCol = New ZenvaLia.ctlBlinkLabel()
        Me.Cancel_Button = New System.Windows.Forms.Button()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.C1Chart4 = New C1.Win.C1Chart.C1Chart()
        Me.C1Chart3 = New C1.Win.C1Chart.C1Chart()
        Me.C1Chart2 = New C1.Win.C1Chart.C1Chart()
        Me.C1Chart1 = New C1.Win.C1Chart.C1Chart()
        Me.FlowLayoutPanel1 = New System.Windows.Forms.FlowLayoutPanel()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.ButtonB_A = New System.Windows.Forms.Button()
        Me.ButtonF_A = New System.Windows.Forms.Button()
        Me.ButtonFF_A = New System.Windows.Forms.Button()
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.ButtonBB_B = New System.Windows.Forms.Button()
        Me.ButtonB_B = New System.Windows.Forms.Button()
        Me.ButtonFF_B = New System.Windows.Forms.Button()
        Me.ButtonF_B = New System.Windows.Forms.Button()
        Me.GroupBoxAB = New System.Windows.Forms.GroupBox()
        Me.LabelAB = New System.Windows.Forms.Label()
        Me.LabelGrSw3 = New System.Windows.Forms.Label()
        Me.LabelTRQAB = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.ButtonStop = New System.Windows.Forms.Button()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel()
        Me.TableLayoutPanel4 = New System.Windows.Forms.TableLayoutPanel()
        Me.ButtonFW = New System.Windows.Forms.Button()
        Me.ButtonPri = New System.Windows.Forms.Button()
        Me.ButtonFR = New System.Windows.Forms.Button()
        Me.DockManager1 = New ActiproSoftware.UIStudio.Dock.DockManager(Me.components)
        Me.ToolWindow1 = New ActiproSoftware.UIStudio.Dock.ToolWindow()
        Me.AutoHideTabStripPanel1 = New ActiproSoftware.UIStudio.Dock.AutoHideTabStripPanel()
        Me.AutoHideContainer1 = New ActiproSoftware.UIStudio.Dock.AutoHideContainer()
        Me.ToolWindow2 = New ActiproSoftware.UIStudio.Dock.ToolWindow()
        Me.Panel5 = New System.Windows.Forms.Panel()
        Me.ToolWindow3 = New ActiproSoftware.UIStudio.Dock.ToolWindow()
        Me.FpSpreadResult = New FarPoint.Win.Spread.FpSpread()
        Me.FpSpread_SheetResult = New FarPoint.Win.Spread.SheetView()
        Me.AutoHideTabStripPanel2 = New ActiproSoftware.UIStudio.Dock.AutoHideTabStripPanel()
        Me.AutoHideContainer2 = New ActiproSoftware.UIStudio.Dock.AutoHideContainer()
        Me.GroupBoxCurveSet.SuspendLayout()
        Me.GroupBoxSave.SuspendLayout()
        Me.GroupBoxJyouken.SuspendLayout()
        Me.GroupBoxB.SuspendLayout()
        Me.GroupBoxA.SuspendLayout()
        Me.GroupBoxCurve.SuspendLayout()
        Me.GroupBoxBai.SuspendLayout()
        CType(Me.TrackBarZoomX, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TrackBarZoomY, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel3.SuspendLayout()
        Me.Panel1.SuspendLayout()
        CType(Me.C1Chart4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.C1Chart3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.C1Chart2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.C1Chart1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.FlowLayoutPanel1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.Panel4.SuspendLayout()
        Me.GroupBoxAB.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.TableLayoutPanel2.SuspendLayout()
        Me.TableLayoutPanel4.SuspendLayout()
        CType(Me.DockManager1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ToolWindow1.SuspendLayout()
        Me.AutoHideContainer1.SuspendLayout()
        Me.ToolWindow2.SuspendLayout()
        Me.Panel5.SuspendLayout()
        Me.ToolWindow3.SuspendLayout()
        CType(Me.FpSpreadResult, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.FpSpread_SheetResult, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.AutoHideContainer2.SuspendLayout()
        Me.SuspendLayout()
        '
        'ButtonSetSave
        '
        Me.ButtonSetSave.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.ButtonSetSave.Location = New System.Drawing.Point(468, 289)
        Me.ButtonSetSave.Name = "ButtonSetSave"
        Me.ButtonSetSave.Size = New System.Drawing.Size(90, 28)
        Me.ButtonSetSave.TabIndex = 4
        Me.ButtonSetSave.Text = "設定保存"
        '
        'GroupBoxCurveSet
        '
        Me.GroupBoxCurveSet.Controls.Add(Me.ComboBoxLine)
        Me.GroupBoxCurveSet.Controls.Add(Me.Label2)
        Me.GroupBoxCurveSet.Controls.Add(Me.Label11)
        Me.GroupBoxCurveSet.Controls.Add(Me.TextBoxCurveSaveCnt)
        Me.GroupBoxCurveSet.Controls.Add(Me.Label7)
        Me.GroupBoxCurveSet.Controls.Add(Me.RadioButtonCurveNG)
        Me.GroupBoxCurveSet.Controls.Add(Me.RadioButtonCurveALL)
        Me.GroupBoxCurveSet.Controls.Add(Me.Label6)
        Me.GroupBoxCurveSet.Controls.Add(Me.CheckBoxCurveVIN)
        Me.GroupBoxCurveSet.Controls.Add(Me.CheckBoxCurveUse)
        Me.GroupBoxCurveSet.ForeColor = System.Drawing.Color.Black
        Me.GroupBoxCurveSet.Location = New System.Drawing.Point(154, 3)
        Me.GroupBoxCurveSet.Name = "GroupBoxCurveSet"
        Me.GroupBoxCurveSet.Size = New System.Drawing.Size(404, 143)
        Me.GroupBoxCurveSet.TabIndex = 2
        Me.GroupBoxCurveSet.TabStop = False
        Me.GroupBoxCurveSet.Text = "トルクカーブ記録設定"
        '
        'ComboBoxLine
        '
        Me.ComboBoxLine.FormattingEnabled = True
        Me.ComboBoxLine.Location = New System.Drawing.Point(201, 112)
        Me.ComboBoxLine.MaxLength = 3
        Me.ComboBoxLine.Name = "ComboBoxLine"
        Me.ComboBoxLine.Size = New System.Drawing.Size(66, 20)
        Me.ComboBoxLine.TabIndex = 44
        Me.ComboBoxLine.Visible = False
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(7, 115)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(188, 12)
        Me.Label2.TabIndex = 45
        Me.Label2.Text = "１軸あたりの最大トルクカーブ表示本数"
        Me.Label2.Visible = False
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(188, 89)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(17, 12)
        Me.Label11.TabIndex = 10
        Me.Label11.Text = "個"
        '
        'TextBoxCurveSaveCnt
        '
        Me.TextBoxCurveSaveCnt.Location = New System.Drawing.Point(138, 86)
        Me.TextBoxCurveSaveCnt.MaxLength = 4
        Me.TextBoxCurveSaveCnt.Name = "TextBoxCurveSaveCnt"
        Me.TextBoxCurveSaveCnt.Size = New System.Drawing.Size(44, 19)
        Me.TextBoxCurveSaveCnt.TabIndex = 4
        Me.TextBoxCurveSaveCnt.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(7, 89)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(99, 12)
        Me.Label7.TabIndex = 8
        Me.Label7.Text = "自動保存ファイル数"
        '
        'RadioButtonCurveNG
        '
        Me.RadioButtonCurveNG.AutoSize = True
        Me.RadioButtonCurveNG.Location = New System.Drawing.Point(207, 66)
        Me.RadioButtonCurveNG.Name = "RadioButtonCurveNG"
        Me.RadioButtonCurveNG.Size = New System.Drawing.Size(60, 16)
        Me.RadioButtonCurveNG.TabIndex = 3
        Me.RadioButtonCurveNG.Text = "NGのみ"
        Me.RadioButtonCurveNG.UseVisualStyleBackColor = True
        '
        'RadioButtonCurveALL
        '
        Me.RadioButtonCurveALL.AutoSize = True
        Me.RadioButtonCurveALL.Checked = True
        Me.RadioButtonCurveALL.Location = New System.Drawing.Point(138, 66)
        Me.RadioButtonCurveALL.Name = "RadioButtonCurveALL"
        Me.RadioButtonCurveALL.Size = New System.Drawing.Size(43, 16)
        Me.RadioButtonCurveALL.TabIndex = 2
        Me.RadioButtonCurveALL.TabStop = True
        Me.RadioButtonCurveALL.Text = "ALL"
        Me.RadioButtonCurveALL.UseVisualStyleBackColor = True
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(7, 68)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(53, 12)
        Me.Label6.TabIndex = 5
        Me.Label6.Text = "記録条件"
        '
        'CheckBoxCurveVIN
        '
        Me.CheckBoxCurveVIN.AutoSize = True
        Me.CheckBoxCurveVIN.Location = New System.Drawing.Point(9, 40)
        Me.CheckBoxCurveVIN.Name = "CheckBoxCurveVIN"
        Me.CheckBoxCurveVIN.Size = New System.Drawing.Size(206, 16)
        Me.CheckBoxCurveVIN.TabIndex = 1
        Me.CheckBoxCurveVIN.Text = "VIN(車番)文字列をファイル名に含める"
        Me.CheckBoxCurveVIN.UseVisualStyleBackColor = True
        '
        'CheckBoxCurveUse
        '
        Me.CheckBoxCurveUse.AutoSize = True
        Me.CheckBoxCurveUse.Location = New System.Drawing.Point(9, 18)
        Me.CheckBoxCurveUse.Name = "CheckBoxCurveUse"
        Me.CheckBoxCurveUse.Size = New System.Drawing.Size(173, 16)
        Me.CheckBoxCurveUse.TabIndex = 0
        Me.CheckBoxCurveUse.Text = "トルクカーブの記録を有効にする"
        Me.CheckBoxCurveUse.UseVisualStyleBackColor = True
        '
        'GroupBoxSave
        '
        Me.GroupBoxSave.Controls.Add(Me.TextBoxSaveHed)
        Me.GroupBoxSave.Controls.Add(Me.Label13)
        Me.GroupBoxSave.Controls.Add(Me.ButtonSaveFolder)
        Me.GroupBoxSave.Controls.Add(Me.TextBoxSaveFolder)
        Me.GroupBoxSave.Controls.Add(Me.Label12)
        Me.GroupBoxSave.ForeColor = System.Drawing.Color.Black
        Me.GroupBoxSave.Location = New System.Drawing.Point(154, 152)
        Me.GroupBoxSave.Name = "GroupBoxSave"
        Me.GroupBoxSave.Size = New System.Drawing.Size(404, 126)
        Me.GroupBoxSave.TabIndex = 46
        Me.GroupBoxSave.TabStop = False
        Me.GroupBoxSave.Text = "記録データ保存先"
        '
        'TextBoxSaveHed
        '
        Me.TextBoxSaveHed.Location = New System.Drawing.Point(112, 79)
        Me.TextBoxSaveHed.Name = "TextBoxSaveHed"
        Me.TextBoxSaveHed.Size = New System.Drawing.Size(165, 19)
        Me.TextBoxSaveHed.TabIndex = 2
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(7, 82)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(99, 12)
        Me.Label13.TabIndex = 13
        Me.Label13.Text = "ファイル先頭文字列"
        '
        'ButtonSaveFolder
        '
        Me.ButtonSaveFolder.Location = New System.Drawing.Point(325, 36)
        Me.ButtonSaveFolder.Name = "ButtonSaveFolder"
        Me.ButtonSaveFolder.Size = New System.Drawing.Size(63, 32)
        Me.ButtonSaveFolder.TabIndex = 1
        Me.ButtonSaveFolder.Text = "参照"
        Me.ButtonSaveFolder.UseVisualStyleBackColor = True
        '
        'TextBoxSaveFolder
        '
        Me.TextBoxSaveFolder.Location = New System.Drawing.Point(9, 36)
        Me.TextBoxSaveFolder.Multiline = True
        Me.TextBoxSaveFolder.Name = "TextBoxSaveFolder"
        Me.TextBoxSaveFolder.Size = New System.Drawing.Size(310, 32)
        Me.TextBoxSaveFolder.TabIndex = 0
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(6, 21)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(76, 12)
        Me.Label12.TabIndex = 9
        Me.Label12.Text = "保存先フォルダ"
        '
        'GroupBoxJyouken
        '
        Me.GroupBoxJyouken.Controls.Add(Me.UctIdSelector)
        Me.GroupBoxJyouken.Controls.Add(Me.UctJobChSelector)
        Me.GroupBoxJyouken.Controls.Add(Me.Label4)
        Me.GroupBoxJyouken.Controls.Add(Me.Label3)
        Me.GroupBoxJyouken.Controls.Add(Me.RadioButtonCH)
        Me.GroupBoxJyouken.Controls.Add(Me.RadioButtonJOB)
        Me.GroupBoxJyouken.ForeColor = System.Drawing.Color.Black
        Me.GroupBoxJyouken.Location = New System.Drawing.Point(3, 3)
        Me.GroupBoxJyouken.Name = "GroupBoxJyouken"
        Me.GroupBoxJyouken.Size = New System.Drawing.Size(145, 422)
        Me.GroupBoxJyouken.TabIndex = 0
        Me.GroupBoxJyouken.TabStop = False
        Me.GroupBoxJyouken.Text = "データ収集条件"
        '
        'UctIdSelector
        '
        Me.UctIdSelector.Location = New System.Drawing.Point(13, 317)
        Me.UctIdSelector.Name = "UctIdSelector"
        Me.UctIdSelector.Size = New System.Drawing.Size(115, 94)
        Me.UctIdSelector.TabIndex = 47
        '
        'UctJobChSelector
        '
        Me.UctJobChSelector.Location = New System.Drawing.Point(13, 52)
        Me.UctJobChSelector.Name = "UctJobChSelector"
        Me.UctJobChSelector.Size = New System.Drawing.Size(116, 243)
        Me.UctJobChSelector.TabIndex = 21
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(11, 300)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(120, 14)
        Me.Label4.TabIndex = 5
        Me.Label4.Text = "軸(SPD)選択"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(9, 15)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(120, 14)
        Me.Label3.TabIndex = 3
        Me.Label3.Text = "JOB / CH 選択"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'RadioButtonCH
        '
        Me.RadioButtonCH.AutoSize = True
        Me.RadioButtonCH.Location = New System.Drawing.Point(60, 32)
        Me.RadioButtonCH.Name = "RadioButtonCH"
        Me.RadioButtonCH.Size = New System.Drawing.Size(76, 16)
        Me.RadioButtonCH.TabIndex = 1
        Me.RadioButtonCH.Tag = "1"
        Me.RadioButtonCH.Text = "CHANNEL"
        Me.RadioButtonCH.UseVisualStyleBackColor = True
        '
        'RadioButtonJOB
        '
        Me.RadioButtonJOB.AutoSize = True
        Me.RadioButtonJOB.Checked = True
        Me.RadioButtonJOB.Location = New System.Drawing.Point(5, 32)
        Me.RadioButtonJOB.Name = "RadioButtonJOB"
        Me.RadioButtonJOB.Size = New System.Drawing.Size(46, 16)
        Me.RadioButtonJOB.TabIndex = 0
        Me.RadioButtonJOB.TabStop = True
        Me.RadioButtonJOB.Tag = "0"
        Me.RadioButtonJOB.Text = "JOB"
        Me.RadioButtonJOB.UseVisualStyleBackColor = True
        '
        'LabelGrSw2
        '
        Me.LabelGrSw2.Location = New System.Drawing.Point(6, 27)
        Me.LabelGrSw2.Name = "LabelGrSw2"
        Me.LabelGrSw2.Size = New System.Drawing.Size(46, 12)
        Me.LabelGrSw2.TabIndex = 2
        Me.LabelGrSw2.Text = "ANG="
        Me.LabelGrSw2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'LabelTRQB
        '
        Me.LabelTRQB.Location = New System.Drawing.Point(57, 15)
        Me.LabelTRQB.Name = "LabelTRQB"
        Me.LabelTRQB.Size = New System.Drawing.Size(43, 12)
        Me.LabelTRQB.TabIndex = 1
        '
        'Label8
        '
        Me.Label8.Location = New System.Drawing.Point(6, 15)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(45, 12)
        Me.Label8.TabIndex = 0
        Me.Label8.Text = "TRQ="
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'ButtonBB_A
        '
        Me.ButtonBB_A.BackColor = System.Drawing.Color.MediumVioletRed
        Me.ButtonBB_A.ForeColor = System.Drawing.Color.White
        Me.ButtonBB_A.Location = New System.Drawing.Point(4, 19)
        Me.ButtonBB_A.Name = "ButtonBB_A"
        Me.ButtonBB_A.Size = New System.Drawing.Size(31, 23)
        Me.ButtonBB_A.TabIndex = 0
        Me.ButtonBB_A.Tag = "0"
        Me.ButtonBB_A.Text = "<<"
        Me.ButtonBB_A.UseVisualStyleBackColor = False
        '
        'GroupBoxB
        '
        Me.GroupBoxB.Controls.Add(Me.LabelB)
        Me.GroupBoxB.Controls.Add(Me.LabelGrSw2)
        Me.GroupBoxB.Controls.Add(Me.LabelTRQB)
        Me.GroupBoxB.Controls.Add(Me.Label8)
        Me.GroupBoxB.ForeColor = System.Drawing.Color.Blue
        Me.GroupBoxB.Location = New System.Drawing.Point(3, 106)
        Me.GroupBoxB.Name = "GroupBoxB"
        Me.GroupBoxB.Size = New System.Drawing.Size(184, 44)
        Me.GroupBoxB.TabIndex = 1
        Me.GroupBoxB.TabStop = False
        Me.GroupBoxB.Text = "[B]"
        '
        'LabelB
        '
        Me.LabelB.Location = New System.Drawing.Point(57, 27)
        Me.LabelB.Name = "LabelB"
        Me.LabelB.Size = New System.Drawing.Size(43, 12)
        Me.LabelB.TabIndex = 3
        '
        'GroupBoxA
        '
        Me.GroupBoxA.Controls.Add(Me.LabelA)
        Me.GroupBoxA.Controls.Add(Me.LabelGrSw1)
        Me.GroupBoxA.Controls.Add(Me.LabelTRQA)
        Me.GroupBoxA.Controls.Add(Me.Label1)
        Me.GroupBoxA.ForeColor = System.Drawing.Color.MediumVioletRed
        Me.GroupBoxA.Location = New System.Drawing.Point(3, 3)
        Me.GroupBoxA.Name = "GroupBoxA"
        Me.GroupBoxA.Size = New System.Drawing.Size(184, 44)
        Me.GroupBoxA.TabIndex = 0
        Me.GroupBoxA.TabStop = False
        Me.GroupBoxA.Text = "[A]"
        '
        'LabelA
        '
        Me.LabelA.Location = New System.Drawing.Point(57, 27)
        Me.LabelA.Name = "LabelA"
        Me.LabelA.Size = New System.Drawing.Size(43, 12)
        Me.LabelA.TabIndex = 3
        '
        'LabelGrSw1
        '
        Me.LabelGrSw1.Location = New System.Drawing.Point(6, 27)
        Me.LabelGrSw1.Name = "LabelGrSw1"
        Me.LabelGrSw1.Size = New System.Drawing.Size(46, 12)
        Me.LabelGrSw1.TabIndex = 2
        Me.LabelGrSw1.Text = "TIME="
        Me.LabelGrSw1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'LabelTRQA
        '
        Me.LabelTRQA.Location = New System.Drawing.Point(57, 15)
        Me.LabelTRQA.Name = "LabelTRQA"
        Me.LabelTRQA.Size = New System.Drawing.Size(43, 12)
        Me.LabelTRQA.TabIndex = 1
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(8, 15)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(43, 12)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "TRQ="
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Timer1
        '
        Me.Timer1.Enabled = True
        '
        'LabelSave
        '
        Me.LabelSave.Location = New System.Drawing.Point(29, 17)
        Me.LabelSave.Name = "LabelSave"
        Me.LabelSave.Size = New System.Drawing.Size(73, 14)
        Me.LabelSave.TabIndex = 31
        Me.LabelSave.Text = "自動保存"
        Me.LabelSave.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ButtonAssign
        '
        Me.ButtonAssign.Location = New System.Drawing.Point(154, 289)
        Me.ButtonAssign.Name = "ButtonAssign"
        Me.ButtonAssign.Size = New System.Drawing.Size(145, 28)
        Me.ButtonAssign.TabIndex = 17
        Me.ButtonAssign.Text = "締付結果項目選択"
        Me.ButtonAssign.UseVisualStyleBackColor = True
        '
        'LabelMoni
        '
        Me.LabelMoni.Location = New System.Drawing.Point(29, 3)
        Me.LabelMoni.Name = "LabelMoni"
        Me.LabelMoni.Size = New System.Drawing.Size(73, 14)
        Me.LabelMoni.TabIndex = 29
        Me.LabelMoni.Text = "ﾓﾆﾀｰ中…"
        Me.LabelMoni.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'GroupBoxCurve
        '
        Me.GroupBoxCurve.Controls.Add(Me.RadioButtonCUR2)
        Me.GroupBoxCurve.Controls.Add(Me.RadioButtonCUR)
        Me.GroupBoxCurve.Controls.Add(Me.RadioButtonANG)
        Me.GroupBoxCurve.Controls.Add(Me.RadioButtonTIME)
        Me.GroupBoxCurve.ForeColor = System.Drawing.Color.Black
        Me.GroupBoxCurve.Location = New System.Drawing.Point(3, 377)
        Me.GroupBoxCurve.Name = "GroupBoxCurve"
        Me.GroupBoxCurve.Size = New System.Drawing.Size(184, 81)
        Me.GroupBoxCurve.TabIndex = 11
        Me.GroupBoxCurve.TabStop = False
        Me.GroupBoxCurve.Text = "波形表示"
        '
        'RadioButtonCUR2
        '
        Me.RadioButtonCUR2.AutoSize = True
        Me.RadioButtonCUR2.Location = New System.Drawing.Point(6, 61)
        Me.RadioButtonCUR2.Name = "RadioButtonCUR2"
        Me.RadioButtonCUR2.Size = New System.Drawing.Size(79, 16)
        Me.RadioButtonCUR2.TabIndex = 3
        Me.RadioButtonCUR2.Tag = "2"
        Me.RadioButtonCUR2.Text = "CUR-TIME"
        Me.RadioButtonCUR2.UseVisualStyleBackColor = True
        '
        'RadioButtonCUR
        '
        Me.RadioButtonCUR.AutoSize = True
        Me.RadioButtonCUR.Location = New System.Drawing.Point(90, 62)
        Me.RadioButtonCUR.Name = "RadioButtonCUR"
        Me.RadioButtonCUR.Size = New System.Drawing.Size(76, 16)
        Me.RadioButtonCUR.TabIndex = 2
        Me.RadioButtonCUR.Tag = "2"
        Me.RadioButtonCUR.Text = "TRQ-CUR"
        Me.RadioButtonCUR.UseVisualStyleBackColor = True
        Me.RadioButtonCUR.Visible = False
        '
        'RadioButtonANG
        '
        Me.RadioButtonANG.AutoSize = True
        Me.RadioButtonANG.Location = New System.Drawing.Point(6, 39)
        Me.RadioButtonANG.Name = "RadioButtonANG"
        Me.RadioButtonANG.Size = New System.Drawing.Size(76, 16)
        Me.RadioButtonANG.TabIndex = 1
        Me.RadioButtonANG.Tag = "2"
        Me.RadioButtonANG.Text = "TRQ-ANG"
        Me.RadioButtonANG.UseVisualStyleBackColor = True
        '
        'RadioButtonTIME
        '
        Me.RadioButtonTIME.AutoSize = True
        Me.RadioButtonTIME.Checked = True
        Me.RadioButtonTIME.Location = New System.Drawing.Point(6, 17)
        Me.RadioButtonTIME.Name = "RadioButtonTIME"
        Me.RadioButtonTIME.Size = New System.Drawing.Size(78, 16)
        Me.RadioButtonTIME.TabIndex = 0
        Me.RadioButtonTIME.TabStop = True
        Me.RadioButtonTIME.Tag = "1"
        Me.RadioButtonTIME.Text = "TRQ-TIME"
        Me.RadioButtonTIME.UseVisualStyleBackColor = True
        '
        'ButtonCtlRead
        '
        Me.ButtonCtlRead.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.ButtonCtlRead.Location = New System.Drawing.Point(275, 3)
        Me.ButtonCtlRead.Name = "ButtonCtlRead"
        Me.ButtonCtlRead.Size = New System.Drawing.Size(80, 26)
        Me.ButtonCtlRead.TabIndex = 3
        Me.ButtonCtlRead.Text = "モニタ開始"
        '
        'GroupBoxBai
        '
        Me.GroupBoxBai.Controls.Add(Me.TrackBarZoomX)
        Me.GroupBoxBai.Controls.Add(Me.TrackBarZoomY)
        Me.GroupBoxBai.Controls.Add(Me.ComboBoxANG)
        Me.GroupBoxBai.Controls.Add(Me.LabelGrSw4)
        Me.GroupBoxBai.Controls.Add(Me.ComboBoxTRQ)
        Me.GroupBoxBai.Controls.Add(Me.Label15)
        Me.GroupBoxBai.ForeColor = System.Drawing.Color.Black
        Me.GroupBoxBai.Location = New System.Drawing.Point(3, 260)
        Me.GroupBoxBai.Name = "GroupBoxBai"
        Me.GroupBoxBai.Size = New System.Drawing.Size(184, 111)
        Me.GroupBoxBai.TabIndex = 10
        Me.GroupBoxBai.TabStop = False
        Me.GroupBoxBai.Text = "倍率"
        '
        'TrackBarZoomX
        '
        Me.TrackBarZoomX.Location = New System.Drawing.Point(50, 64)
        Me.TrackBarZoomX.Name = "TrackBarZoomX"
        Me.TrackBarZoomX.Size = New System.Drawing.Size(119, 45)
        Me.TrackBarZoomX.TabIndex = 24
        Me.TrackBarZoomX.Tag = "1"
        '
        'TrackBarZoomY
        '
        Me.TrackBarZoomY.Location = New System.Drawing.Point(50, 13)
        Me.TrackBarZoomY.Name = "TrackBarZoomY"
        Me.TrackBarZoomY.Size = New System.Drawing.Size(119, 45)
        Me.TrackBarZoomY.TabIndex = 23
        Me.TrackBarZoomY.Tag = "2"
        '
        'ComboBoxANG
        '
        Me.ComboBoxANG.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBoxANG.FormattingEnabled = True
        Me.ComboBoxANG.Items.AddRange(New Object() {"×1", "×2", "×3", "×4", "×5"})
        Me.ComboBoxANG.Location = New System.Drawing.Point(78, 74)
        Me.ComboBoxANG.MaxLength = 3
        Me.ComboBoxANG.Name = "ComboBoxANG"
        Me.ComboBoxANG.Size = New System.Drawing.Size(56, 20)
        Me.ComboBoxANG.TabIndex = 2
        Me.ComboBoxANG.Visible = False
        '
        'LabelGrSw4
        '
        Me.LabelGrSw4.Location = New System.Drawing.Point(8, 74)
        Me.LabelGrSw4.Name = "LabelGrSw4"
        Me.LabelGrSw4.Size = New System.Drawing.Size(34, 12)
        Me.LabelGrSw4.TabIndex = 3
        Me.LabelGrSw4.Text = "TIME"
        Me.LabelGrSw4.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'ComboBoxTRQ
        '
        Me.ComboBoxTRQ.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBoxTRQ.FormattingEnabled = True
        Me.ComboBoxTRQ.Items.AddRange(New Object() {"×1", "×2", "×3", "×4", "×5"})
        Me.ComboBoxTRQ.Location = New System.Drawing.Point(89, 19)
        Me.ComboBoxTRQ.MaxLength = 3
        Me.ComboBoxTRQ.Name = "ComboBoxTRQ"
        Me.ComboBoxTRQ.Size = New System.Drawing.Size(56, 20)
        Me.ComboBoxTRQ.TabIndex = 1
        Me.ComboBoxTRQ.Visible = False
        '
        'Label15
        '
        Me.Label15.Location = New System.Drawing.Point(4, 19)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(34, 12)
        Me.Label15.TabIndex = 0
        Me.Label15.Text = "TRQ"
        Me.Label15.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Panel3
        '
        Me.Panel3.Controls.Add(Me.LabelMoniCol)
        Me.Panel3.Controls.Add(Me.LabelSave)
        Me.Panel3.Controls.Add(Me.LabelMoni)
        Me.Panel3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel3.Location = New System.Drawing.Point(451, 0)
        Me.Panel3.Margin = New System.Windows.Forms.Padding(0)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(149, 32)
        Me.Panel3.TabIndex = 5
        '
        'LabelMoniCol
        '
        Me.LabelMoniCol.BackColor = System.Drawing.SystemColors.Control
        Me.LabelMoniCol.Location = New System.Drawing.Point(4, 8)
        Me.LabelMoniCol.Name = "LabelMoniCol"
        Me.LabelMoniCol.Size = New System.Drawing.Size(20, 18)
        Me.LabelMoniCol.TabIndex = 32
        Me.LabelMoniCol.Text = "CtlBlinkLabel1"
        '
        'Cancel_Button
        '
        Me.Cancel_Button.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.Cancel_Button.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cancel_Button.Location = New System.Drawing.Point(740, 3)
        Me.Cancel_Button.Name = "Cancel_Button"
        Me.Cancel_Button.Size = New System.Drawing.Size(75, 26)
        Me.Cancel_Button.TabIndex = 0
        Me.Cancel_Button.Text = "nCancel"
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.C1Chart4)
        Me.Panel1.Controls.Add(Me.C1Chart3)
        Me.Panel1.Controls.Add(Me.C1Chart2)
        Me.Panel1.Controls.Add(Me.C1Chart1)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(3, 3)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(818, 397)
        Me.Panel1.TabIndex = 2
        '
        'C1Chart4
        '
        Me.C1Chart4.BackColor = System.Drawing.SystemColors.Control
        Me.C1Chart4.Location = New System.Drawing.Point(171, 175)
        Me.C1Chart4.Name = "C1Chart4"
        Me.C1Chart4.PropBag = resources.GetString("C1Chart4.PropBag")
        Me.C1Chart4.Size = New System.Drawing.Size(GRLINEMAX, 163)
        Me.C1Chart4.TabIndex = 4
        Me.C1Chart4.Tag = "3"
        '
        'C1Chart3
        '
        Me.C1Chart3.BackColor = System.Drawing.SystemColors.Control
        Me.C1Chart3.Location = New System.Drawing.Point(5, 175)
        Me.C1Chart3.Name = "C1Chart3"
        Me.C1Chart3.PropBag = resources.GetString("C1Chart3.PropBag")
        Me.C1Chart3.Size = New System.Drawing.Size(GRLINEMAX, 163)
        Me.C1Chart3.TabIndex = 3
        Me.C1Chart3.Tag = "2"
        '
        'C1Chart2
        '
        Me.C1Chart2.BackColor = System.Drawing.SystemColors.Control
        Me.C1Chart2.Location = New System.Drawing.Point(171, 3)
        Me.C1Chart2.Name = "C1Chart2"
        Me.C1Chart2.PropBag = resources.GetString("C1Chart2.PropBag")
        Me.C1Chart2.Size = New System.Drawing.Size(GRLINEMAX, 163)
        Me.C1Chart2.TabIndex = 2
        Me.C1Chart2.Tag = "1"
        '
        'C1Chart1
        '
        Me.C1Chart1.BackColor = System.Drawing.SystemColors.Control
        Me.C1Chart1.Location = New System.Drawing.Point(5, 6)
        Me.C1Chart1.Name = "C1Chart1"
        Me.C1Chart1.PropBag = resources.GetString("C1Chart1.PropBag")
        Me.C1Chart1.Size = New System.Drawing.Size(GRLINEMAX, 163)
        Me.C1Chart1.TabIndex = 1
        Me.C1Chart1.Tag = "0"
        '
        'FlowLayoutPanel1
        '
        Me.FlowLayoutPanel1.Controls.Add(Me.GroupBoxA)
        Me.FlowLayoutPanel1.Controls.Add(Me.Panel2)
        Me.FlowLayoutPanel1.Controls.Add(Me.GroupBoxB)
        Me.FlowLayoutPanel1.Controls.Add(Me.Panel4)
        Me.FlowLayoutPanel1.Controls.Add(Me.GroupBoxAB)
        Me.FlowLayoutPanel1.Controls.Add(Me.GroupBoxBai)
        Me.FlowLayoutPanel1.Controls.Add(Me.GroupBoxCurve)
        Me.FlowLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.FlowLayoutPanel1.Location = New System.Drawing.Point(0, 0)
        Me.FlowLayoutPanel1.Name = "FlowLayoutPanel1"
        Me.FlowLayoutPanel1.Size = New System.Drawing.Size(207, 441)
        Me.FlowLayoutPanel1.TabIndex = 0
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.Label9)
        Me.Panel2.Controls.Add(Me.ButtonBB_A)
        Me.Panel2.Controls.Add(Me.ButtonB_A)
        Me.Panel2.Controls.Add(Me.ButtonF_A)
        Me.Panel2.Controls.Add(Me.ButtonFF_A)
        Me.FlowLayoutPanel1.SetFlowBreak(Me.Panel2, True)
        Me.Panel2.Location = New System.Drawing.Point(3, 53)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(184, 47)
        Me.Panel2.TabIndex = 3
        '
        'Label9
        '
        Me.Label9.ForeColor = System.Drawing.Color.MediumVioletRed
        Me.Label9.Location = New System.Drawing.Point(-9, 4)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(142, 12)
        Me.Label9.TabIndex = 31
        Me.Label9.Text = "[Aカーソル]：左クリック"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'ButtonB_A
        '
        Me.ButtonB_A.BackColor = System.Drawing.Color.MediumVioletRed
        Me.ButtonB_A.ForeColor = System.Drawing.Color.White
        Me.ButtonB_A.Location = New System.Drawing.Point(41, 19)
        Me.ButtonB_A.Name = "ButtonB_A"
        Me.ButtonB_A.Size = New System.Drawing.Size(31, 23)
        Me.ButtonB_A.TabIndex = 1
        Me.ButtonB_A.Tag = "1"
        Me.ButtonB_A.Text = "<"
        Me.ButtonB_A.UseVisualStyleBackColor = False
        '
        'ButtonF_A
        '
        Me.ButtonF_A.BackColor = System.Drawing.Color.MediumVioletRed
        Me.ButtonF_A.ForeColor = System.Drawing.Color.White
        Me.ButtonF_A.Location = New System.Drawing.Point(90, 19)
        Me.ButtonF_A.Name = "ButtonF_A"
        Me.ButtonF_A.Size = New System.Drawing.Size(31, 23)
        Me.ButtonF_A.TabIndex = 2
        Me.ButtonF_A.Tag = "2"
        Me.ButtonF_A.Text = ">"
        Me.ButtonF_A.UseVisualStyleBackColor = False
        '
        'ButtonFF_A
        '
        Me.ButtonFF_A.BackColor = System.Drawing.Color.MediumVioletRed
        Me.ButtonFF_A.ForeColor = System.Drawing.Color.White
        Me.ButtonFF_A.Location = New System.Drawing.Point(127, 19)
        Me.ButtonFF_A.Name = "ButtonFF_A"
        Me.ButtonFF_A.Size = New System.Drawing.Size(31, 23)
        Me.ButtonFF_A.TabIndex = 3
        Me.ButtonFF_A.Tag = "3"
        Me.ButtonFF_A.Text = ">>"
        Me.ButtonFF_A.UseVisualStyleBackColor = False
        '
        'Panel4
        '
        Me.Panel4.Controls.Add(Me.Label10)
        Me.Panel4.Controls.Add(Me.ButtonBB_B)
        Me.Panel4.Controls.Add(Me.ButtonB_B)
        Me.Panel4.Controls.Add(Me.ButtonFF_B)
        Me.Panel4.Controls.Add(Me.ButtonF_B)
        Me.FlowLayoutPanel1.SetFlowBreak(Me.Panel4, True)
        Me.Panel4.Location = New System.Drawing.Point(3, 156)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(184, 48)
        Me.Panel4.TabIndex = 3
        '
        'Label10
        '
        Me.Label10.ForeColor = System.Drawing.Color.Blue
        Me.Label10.Location = New System.Drawing.Point(-8, 3)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(142, 12)
        Me.Label10.TabIndex = 36
        Me.Label10.Text = "[Bカーソル]：右クリック"
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'ButtonBB_B
        '
        Me.ButtonBB_B.BackColor = System.Drawing.Color.Blue
        Me.ButtonBB_B.ForeColor = System.Drawing.Color.White
        Me.ButtonBB_B.Location = New System.Drawing.Point(3, 18)
        Me.ButtonBB_B.Name = "ButtonBB_B"
        Me.ButtonBB_B.Size = New System.Drawing.Size(31, 23)
        Me.ButtonBB_B.TabIndex = 4
        Me.ButtonBB_B.Tag = "4"
        Me.ButtonBB_B.Text = "<<"
        Me.ButtonBB_B.UseVisualStyleBackColor = False
        '
        'ButtonB_B
        '
        Me.ButtonB_B.BackColor = System.Drawing.Color.Blue
        Me.ButtonB_B.ForeColor = System.Drawing.Color.White
        Me.ButtonB_B.Location = New System.Drawing.Point(40, 18)
        Me.ButtonB_B.Name = "ButtonB_B"
        Me.ButtonB_B.Size = New System.Drawing.Size(31, 23)
        Me.ButtonB_B.TabIndex = 5
        Me.ButtonB_B.Tag = "5"
        Me.ButtonB_B.Text = "<"
        Me.ButtonB_B.UseVisualStyleBackColor = False
        '
        'ButtonFF_B
        '
        Me.ButtonFF_B.BackColor = System.Drawing.Color.Blue
        Me.ButtonFF_B.ForeColor = System.Drawing.Color.White
        Me.ButtonFF_B.Location = New System.Drawing.Point(127, 18)
        Me.ButtonFF_B.Name = "ButtonFF_B"
        Me.ButtonFF_B.Size = New System.Drawing.Size(31, 23)
        Me.ButtonFF_B.TabIndex = 7
        Me.ButtonFF_B.Tag = "7"
        Me.ButtonFF_B.Text = ">>"
        Me.ButtonFF_B.UseVisualStyleBackColor = False
        '
        'ButtonF_B
        '
        Me.ButtonF_B.BackColor = System.Drawing.Color.Blue
        Me.ButtonF_B.ForeColor = System.Drawing.Color.White
        Me.ButtonF_B.Location = New System.Drawing.Point(90, 18)
        Me.ButtonF_B.Name = "ButtonF_B"
        Me.ButtonF_B.Size = New System.Drawing.Size(31, 23)
        Me.ButtonF_B.TabIndex = 6
        Me.ButtonF_B.Tag = "6"
        Me.ButtonF_B.Text = ">"
        Me.ButtonF_B.UseVisualStyleBackColor = False
        '
        'GroupBoxAB
        '
        Me.GroupBoxAB.Controls.Add(Me.LabelAB)
        Me.GroupBoxAB.Controls.Add(Me.LabelGrSw3)
        Me.GroupBoxAB.Controls.Add(Me.LabelTRQAB)
        Me.GroupBoxAB.Controls.Add(Me.Label14)
        Me.FlowLayoutPanel1.SetFlowBreak(Me.GroupBoxAB, True)
        Me.GroupBoxAB.ForeColor = System.Drawing.Color.Black
        Me.GroupBoxAB.Location = New System.Drawing.Point(3, 210)
        Me.GroupBoxAB.Name = "GroupBoxAB"
        Me.GroupBoxAB.Size = New System.Drawing.Size(184, 44)
        Me.GroupBoxAB.TabIndex = 9
        Me.GroupBoxAB.TabStop = False
        Me.GroupBoxAB.Text = "[A-Bデータ]"
        '
        'LabelAB
        '
        Me.LabelAB.Location = New System.Drawing.Point(57, 27)
        Me.LabelAB.Name = "LabelAB"
        Me.LabelAB.Size = New System.Drawing.Size(43, 12)
        Me.LabelAB.TabIndex = 3
        '
        'LabelGrSw3
        '
        Me.LabelGrSw3.Location = New System.Drawing.Point(12, 27)
        Me.LabelGrSw3.Name = "LabelGrSw3"
        Me.LabelGrSw3.Size = New System.Drawing.Size(40, 12)
        Me.LabelGrSw3.TabIndex = 2
        Me.LabelGrSw3.Text = "TIME="
        Me.LabelGrSw3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'LabelTRQAB
        '
        Me.LabelTRQAB.Location = New System.Drawing.Point(57, 15)
        Me.LabelTRQAB.Name = "LabelTRQAB"
        Me.LabelTRQAB.Size = New System.Drawing.Size(43, 12)
        Me.LabelTRQAB.TabIndex = 1
        '
        'Label14
        '
        Me.Label14.Location = New System.Drawing.Point(12, 15)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(39, 12)
        Me.Label14.TabIndex = 0
        Me.Label14.Text = "TRQ="
        Me.Label14.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'ButtonStop
        '
        Me.ButtonStop.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.ButtonStop.Location = New System.Drawing.Point(361, 3)
        Me.ButtonStop.Name = "ButtonStop"
        Me.ButtonStop.Size = New System.Drawing.Size(85, 26)
        Me.ButtonStop.TabIndex = 4
        Me.ButtonStop.Text = "モニタ終了"
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 1
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.Panel1, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.TableLayoutPanel2, 0, 1)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 2
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 38.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(824, 441)
        Me.TableLayoutPanel1.TabIndex = 1
        '
        'TableLayoutPanel2
        '
        Me.TableLayoutPanel2.ColumnCount = 2
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 600.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel2.Controls.Add(Me.TableLayoutPanel4, 0, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.Cancel_Button, 1, 0)
        Me.TableLayoutPanel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel2.Location = New System.Drawing.Point(3, 406)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        Me.TableLayoutPanel2.RowCount = 1
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel2.Size = New System.Drawing.Size(818, 32)
        Me.TableLayoutPanel2.TabIndex = 3
        '
        'TableLayoutPanel4
        '
        Me.TableLayoutPanel4.ColumnCount = 7
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 18.41542!))
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 18.41542!))
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 19.05782!))
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 4.496788!))
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 19.05782!))
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 20.56075!))
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 144.0!))
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel4.Controls.Add(Me.ButtonStop, 5, 0)
        Me.TableLayoutPanel4.Controls.Add(Me.ButtonFW, 0, 0)
        Me.TableLayoutPanel4.Controls.Add(Me.ButtonPri, 2, 0)
        Me.TableLayoutPanel4.Controls.Add(Me.ButtonFR, 1, 0)
        Me.TableLayoutPanel4.Controls.Add(Me.ButtonCtlRead, 4, 0)
        Me.TableLayoutPanel4.Controls.Add(Me.Panel3, 6, 0)
        Me.TableLayoutPanel4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel4.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel4.Margin = New System.Windows.Forms.Padding(0)
        Me.TableLayoutPanel4.Name = "TableLayoutPanel4"
        Me.TableLayoutPanel4.RowCount = 1
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel4.Size = New System.Drawing.Size(600, 32)
        Me.TableLayoutPanel4.TabIndex = 27
        '
        'ButtonFW
        '
        Me.ButtonFW.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.ButtonFW.Location = New System.Drawing.Point(3, 3)
        Me.ButtonFW.Name = "ButtonFW"
        Me.ButtonFW.Size = New System.Drawing.Size(77, 26)
        Me.ButtonFW.TabIndex = 1
        Me.ButtonFW.Text = "ファイル保存"
        '
        'ButtonPri
        '
        Me.ButtonPri.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.ButtonPri.Location = New System.Drawing.Point(169, 3)
        Me.ButtonPri.Name = "ButtonPri"
        Me.ButtonPri.Size = New System.Drawing.Size(80, 26)
        Me.ButtonPri.TabIndex = 2
        Me.ButtonPri.Text = "印刷"
        '
        'ButtonFR
        '
        Me.ButtonFR.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.ButtonFR.Location = New System.Drawing.Point(86, 3)
        Me.ButtonFR.Name = "ButtonFR"
        Me.ButtonFR.Size = New System.Drawing.Size(77, 26)
        Me.ButtonFR.TabIndex = 0
        Me.ButtonFR.Text = "ファイル読込"
        '
        'DockManager1
        '
        Me.DockManager1.HostContainerControl = Me
        Me.DockManager1.ToolWindowsCanClose = False
        '
        'ToolWindow1
        '
        Me.ToolWindow1.AutoHideSize = New System.Drawing.Size(207, 200)
        Me.ToolWindow1.Controls.Add(Me.FlowLayoutPanel1)
        Me.ToolWindow1.Dock = System.Windows.Forms.DockStyle.Left
        Me.ToolWindow1.DockedSize = New System.Drawing.Size(213, 200)
        Me.ToolWindow1.DockManager = Me.DockManager1
        Me.ToolWindow1.Key = "ToolWindow1"
        Me.ToolWindow1.Location = New System.Drawing.Point(4, 23)
        Me.ToolWindow1.Name = "ToolWindow1"
        Me.ToolWindow1.Size = New System.Drawing.Size(207, 441)
        Me.ToolWindow1.State = CType(4, ActiproSoftware.UIStudio.Dock.ToolWindowState)
        Me.ToolWindow1.TabIndex = 0
        Me.ToolWindow1.Text = "ToolWindow1"
        '
        'AutoHideTabStripPanel1
        '
        Me.AutoHideTabStripPanel1.AllowDrop = True
        Me.AutoHideTabStripPanel1.Dock = System.Windows.Forms.DockStyle.Right
        Me.AutoHideTabStripPanel1.DockManager = Me.DockManager1
        Me.AutoHideTabStripPanel1.Location = New System.Drawing.Point(824, 0)
        Me.AutoHideTabStripPanel1.Name = "AutoHideTabStripPanel1"
        Me.AutoHideTabStripPanel1.Size = New System.Drawing.Size(23, 464)
        Me.AutoHideTabStripPanel1.TabIndex = 2
        '
        'AutoHideContainer1
        '
        Me.AutoHideContainer1.AutoHideTabStripPanel = Me.AutoHideTabStripPanel1
        Me.AutoHideContainer1.Controls.Add(Me.ToolWindow2)
        Me.AutoHideContainer1.Controls.Add(Me.ToolWindow1)
        Me.AutoHideContainer1.DockManager = Me.DockManager1
        Me.AutoHideContainer1.Location = New System.Drawing.Point(242, 0)
        Me.AutoHideContainer1.Name = "AutoHideContainer1"
        Me.AutoHideContainer1.Size = New System.Drawing.Size(582, 464)
        Me.AutoHideContainer1.TabIndex = 3
        '
        'ToolWindow2
        '
        Me.ToolWindow2.AutoHideSize = New System.Drawing.Size(582, 200)
        Me.ToolWindow2.Controls.Add(Me.Panel5)
        Me.ToolWindow2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ToolWindow2.DockedSize = New System.Drawing.Size(573, 200)
        Me.ToolWindow2.DockManager = Me.DockManager1
        Me.ToolWindow2.Key = "ToolWindow2"
        Me.ToolWindow2.Location = New System.Drawing.Point(211, 23)
        Me.ToolWindow2.Name = "ToolWindow2"
        Me.ToolWindow2.Size = New System.Drawing.Size(371, 441)
        Me.ToolWindow2.State = CType(4, ActiproSoftware.UIStudio.Dock.ToolWindowState)
        Me.ToolWindow2.TabIndex = 0
        Me.ToolWindow2.Text = "ToolWindow2"
        '
        'Panel5
        '
        Me.Panel5.Controls.Add(Me.ButtonAssign)
        Me.Panel5.Controls.Add(Me.GroupBoxCurveSet)
        Me.Panel5.Controls.Add(Me.GroupBoxJyouken)
        Me.Panel5.Controls.Add(Me.ButtonSetSave)
        Me.Panel5.Controls.Add(Me.GroupBoxSave)
        Me.Panel5.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel5.Location = New System.Drawing.Point(0, 0)
        Me.Panel5.Name = "Panel5"
        Me.Panel5.Size = New System.Drawing.Size(371, 441)
        Me.Panel5.TabIndex = 6
        '
        'ToolWindow3
        '
        Me.ToolWindow3.Controls.Add(Me.FpSpreadResult)
        Me.ToolWindow3.Dock = System.Windows.Forms.DockStyle.Top
        Me.ToolWindow3.DockedSize = New System.Drawing.Size(200, 161)
        Me.ToolWindow3.DockManager = Me.DockManager1
        Me.ToolWindow3.Key = "ToolWindow3"
        Me.ToolWindow3.Location = New System.Drawing.Point(0, 27)
        Me.ToolWindow3.Name = "ToolWindow3"
        Me.ToolWindow3.Size = New System.Drawing.Size(824, 200)
        Me.ToolWindow3.State = CType(4, ActiproSoftware.UIStudio.Dock.ToolWindowState)
        Me.ToolWindow3.TabIndex = 0
        Me.ToolWindow3.Text = "ToolWindow3"
        '
        'FpSpreadResult
        '
        Me.FpSpreadResult.AccessibleDescription = "FpSpreadResult, Sheet1, Row 0, Column 0, "
        Me.FpSpreadResult.AllowUserZoom = False
        Me.FpSpreadResult.AutoClipboard = False
        Me.FpSpreadResult.ColumnSplitBoxPolicy = FarPoint.Win.Spread.SplitBoxPolicy.Never
        Me.FpSpreadResult.Dock = System.Windows.Forms.DockStyle.Fill
        Me.FpSpreadResult.FocusRenderer = New FarPoint.Win.Spread.EnhancedFocusIndicatorRenderer(1)
        Me.FpSpreadResult.HorizontalScrollBar.Buttons = New FarPoint.Win.Spread.FpScrollBarButtonCollection("BackwardLineButton,ThumbTrack,ForwardLineButton")
        Me.FpSpreadResult.HorizontalScrollBar.Name = ""
        Me.FpSpreadResult.HorizontalScrollBar.Renderer = DefaultScrollBarRenderer2
        Me.FpSpreadResult.HorizontalScrollBar.TabIndex = 4
        Me.FpSpreadResult.HorizontalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.AsNeeded
        Me.FpSpreadResult.Location = New System.Drawing.Point(0, 0)
        Me.FpSpreadResult.Name = "FpSpreadResult"
        NamedStyle2.BackColor = System.Drawing.Color.Cyan
        NamedStyle2.Border = LineBorder2
        NamedStyle2.CanFocus = False
        TextCellType2.ReadOnly = True
        TextCellType2.Static = True
        NamedStyle2.CellType = TextCellType2
        NamedStyle2.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        NamedStyle2.HorizontalAlignment = CType(2, FarPoint.Win.Spread.CellHorizontalAlignment)
        NamedStyle2.NoteIndicatorColor = System.Drawing.Color.Red
        NamedStyle2.Renderer = TextCellType2
        NamedStyle2.VerticalAlignment = CType(2, FarPoint.Win.Spread.CellVerticalAlignment)
        NamedStyle1.Border = LineBorder1
        TextCellType1.ReadOnly = True
        TextCellType1.Static = True
        NamedStyle1.CellType = TextCellType1
        NamedStyle1.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        NamedStyle1.NoteIndicatorColor = System.Drawing.Color.Red
        NamedStyle1.Renderer = TextCellType1
        NamedStyle1.VerticalAlignment = CType(2, FarPoint.Win.Spread.CellVerticalAlignment)
        NamedStyle3.Border = LineBorder3
        NamedStyle3.CellType = CheckBoxCellType1
        NamedStyle3.HorizontalAlignment = CType(2, FarPoint.Win.Spread.CellHorizontalAlignment)
        NamedStyle3.NoteIndicatorColor = System.Drawing.Color.Red
        NamedStyle3.Renderer = CheckBoxCellType1
        NamedStyle3.VerticalAlignment = CType(2, FarPoint.Win.Spread.CellVerticalAlignment)
        Me.FpSpreadResult.NamedStyles.AddRange(New FarPoint.Win.Spread.NamedStyle() {NamedStyle2, NamedStyle1, NamedStyle3})
        Me.FpSpreadResult.RowSplitBoxPolicy = FarPoint.Win.Spread.SplitBoxPolicy.Never
        Me.FpSpreadResult.ScrollBarTrackPolicy = FarPoint.Win.Spread.ScrollBarTrackPolicy.Both
        Me.FpSpreadResult.Sheets.AddRange(New FarPoint.Win.Spread.SheetView() {Me.FpSpread_SheetResult})
        Me.FpSpreadResult.Size = New System.Drawing.Size(824, 200)
        Me.FpSpreadResult.TabIndex = 7
        Me.FpSpreadResult.VerticalScrollBar.Buttons = New FarPoint.Win.Spread.FpScrollBarButtonCollection("BackwardLineButton,ThumbTrack,ForwardLineButton")
        Me.FpSpreadResult.VerticalScrollBar.Name = ""
        Me.FpSpreadResult.VerticalScrollBar.Renderer = DefaultScrollBarRenderer1
        Me.FpSpreadResult.VerticalScrollBar.TabIndex = 3
        Me.FpSpreadResult.VerticalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.AsNeeded
        Me.FpSpreadResult.SetViewportLeftColumn(0, 0, 2)
        Me.FpSpreadResult.SetActiveViewport(0, 0, -1)
        '
        'FpSpread_SheetResult
        '
        Me.FpSpread_SheetResult.Reset()
        Me.FpSpread_SheetResult.SheetName = "Sheet1"
        '  Formulas and custom names must be loaded with R1C1 reference style
        Me.FpSpread_SheetResult.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.R1C1
        Me.FpSpread_SheetResult.ColumnCount = 10
        Me.FpSpread_SheetResult.RowCount = 1
        Me.FpSpread_SheetResult.AutoCalculation = False
        Me.FpSpread_SheetResult.ColumnFooter.Columns.Default.Resizable = False
        Me.FpSpread_SheetResult.ColumnHeader.Columns.Default.Resizable = False
        Me.FpSpread_SheetResult.ColumnHeader.DefaultStyleName = "StyleHeader"
        Me.FpSpread_SheetResult.Columns.Default.Resizable = False
        Me.FpSpread_SheetResult.Columns.Get(0).StyleName = "StyleCheckBox"
        Me.FpSpread_SheetResult.Columns.Get(0).Width = 45.0!
        Me.FpSpread_SheetResult.Columns.Get(1).StyleName = "StyleCheckBox"
        Me.FpSpread_SheetResult.Columns.Get(1).Width = 45.0!
        Me.FpSpread_SheetResult.Columns.Get(2).Width = 120.0!
        Me.FpSpread_SheetResult.Columns.Get(3).Width = 160.0!
        Me.FpSpread_SheetResult.Columns.Get(4).Width = 30.0!
        Me.FpSpread_SheetResult.Columns.Get(5).Width = 30.0!
        Me.FpSpread_SheetResult.Columns.Get(6).Width = 30.0!
        Me.FpSpread_SheetResult.Columns.Get(7).Width = 70.0!
        Me.FpSpread_SheetResult.Columns.Get(8).Width = 70.0!
        Me.FpSpread_SheetResult.Columns.Get(9).Width = 70.0!
        Me.FpSpread_SheetResult.DefaultStyleName = "StyleText"
        Me.FpSpread_SheetResult.FrozenColumnCount = 2
        Me.FpSpread_SheetResult.GrayAreaBackColor = System.Drawing.Color.DarkGray
        Me.FpSpread_SheetResult.RowHeader.Columns.Default.Resizable = False
        Me.FpSpread_SheetResult.RowHeader.DefaultStyleName = "StyleHeader"
        Me.FpSpread_SheetResult.RowHeader.Rows.Default.Resizable = False
        Me.FpSpread_SheetResult.Rows.Default.Height = 18.0!
        Me.FpSpread_SheetResult.Rows.Default.Resizable = False
        Me.FpSpread_SheetResult.SelectionPolicy = FarPoint.Win.Spread.Model.SelectionPolicy.Single
        Me.FpSpread_SheetResult.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.A1
        '
        'AutoHideTabStripPanel2
        '
        Me.AutoHideTabStripPanel2.AllowDrop = True
        Me.AutoHideTabStripPanel2.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.AutoHideTabStripPanel2.DockManager = Me.DockManager1
        Me.AutoHideTabStripPanel2.Location = New System.Drawing.Point(0, 441)
        Me.AutoHideTabStripPanel2.Name = "AutoHideTabStripPanel2"
        Me.AutoHideTabStripPanel2.Size = New System.Drawing.Size(824, 23)
        Me.AutoHideTabStripPanel2.TabIndex = 4
        '
        'AutoHideContainer2
        '
        Me.AutoHideContainer2.AutoHideTabStripPanel = Me.AutoHideTabStripPanel2
        Me.AutoHideContainer2.Controls.Add(Me.ToolWindow3)
        Me.AutoHideContainer2.DockManager = Me.DockManager1
        Me.AutoHideContainer2.Location = New System.Drawing.Point(0, 440)
        Me.AutoHideContainer2.Name = "AutoHideContainer2"
        Me.AutoHideContainer2.Size = New System.Drawing.Size(824, 1)
        Me.AutoHideContainer2.TabIndex = 5
        '
        'frmTorqueCurveMonitor
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(847, 464)
        Me.Controls.Add(Me.AutoHideContainer1)
        Me.Controls.Add(Me.AutoHideContainer2)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Controls.Add(Me.AutoHideTabStripPanel2)
        Me.Controls.Add(Me.AutoHideTabStripPanel1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.Name = "frmTorqueCurveMonitor"
        Me.Text = "トルクカーブモニタ"
        Me.GroupBoxCurveSet.ResumeLayout(False)
        Me.GroupBoxCurveSet.PerformLayout()
        Me.GroupBoxSave.ResumeLayout(False)
        Me.GroupBoxSave.PerformLayout()
        Me.GroupBoxJyouken.ResumeLayout(False)
        Me.GroupBoxJyouken.PerformLayout()
        Me.GroupBoxB.ResumeLayout(False)
        Me.GroupBoxA.ResumeLayout(False)
        Me.GroupBoxCurve.ResumeLayout(False)
        Me.GroupBoxCurve.PerformLayout()
        Me.GroupBoxBai.ResumeLayout(False)
        Me.GroupBoxBai.PerformLayout()
        CType(Me.TrackBarZoomX, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TrackBarZoomY, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel3.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        CType(Me.C1Chart4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.C1Chart3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.C1Chart2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.C1Chart1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.FlowLayoutPanel1.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.Panel4.ResumeLayout(False)
        Me.GroupBoxAB.ResumeLayout(False)
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.TableLayoutPanel4.ResumeLayout(False)
        CType(Me.DockManager1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ToolWindow1.ResumeLayout(False)
        Me.AutoHideContainer1.ResumeLayout(False)
        Me.ToolWindow2.ResumeLayout(False)
        Me.Panel5.ResumeLayout(False)
        Me.ToolWindow3.ResumeLayout(False)
        CType(Me.FpSpreadResult, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.FpSpread_SheetResult, System.ComponentModel.ISupportInitialize).EndInit()
        Me.AutoHideContainer2.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
