<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmImport
    Inherits System.Windows.Forms.Form

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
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

    'Windows フォーム デザイナーで必要です。
    Private components As System.ComponentModel.IContainer

    'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーを使用して変更できます。  
    'コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim ListViewGroup1 As System.Windows.Forms.ListViewGroup = New System.Windows.Forms.ListViewGroup("HDD", System.Windows.Forms.HorizontalAlignment.Left)
        Dim ListViewGroup2 As System.Windows.Forms.ListViewGroup = New System.Windows.Forms.ListViewGroup("CD or DVD", System.Windows.Forms.HorizontalAlignment.Left)
        Dim ListViewGroup3 As System.Windows.Forms.ListViewGroup = New System.Windows.Forms.ListViewGroup("Network Drive", System.Windows.Forms.HorizontalAlignment.Left)
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmImport))
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.TabControlImport = New System.Windows.Forms.TabControl()
        Me.TabPageBank = New System.Windows.Forms.TabPage()
        Me.cmbCntrlType = New System.Windows.Forms.ComboBox()
        Me.lblCntrlType = New System.Windows.Forms.Label()
        Me.LabelSelDrvDisp = New System.Windows.Forms.Label()
        Me.LabelString = New System.Windows.Forms.Label()
        Me.LabelSelDrv = New System.Windows.Forms.Label()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.LabelFileVer = New System.Windows.Forms.Label()
        Me.LabelDate = New System.Windows.Forms.Label()
        Me.LabelTool = New System.Windows.Forms.Label()
        Me.LabelControllerVersion = New System.Windows.Forms.Label()
        Me.LabelProjectName = New System.Windows.Forms.Label()
        Me.LabelBank = New System.Windows.Forms.Label()
        Me.ListViewDrive = New System.Windows.Forms.ListView()
        Me.ColumnHeader1 = New System.Windows.Forms.ColumnHeader()
        Me.ColumnHeader2 = New System.Windows.Forms.ColumnHeader()
        Me.ColumnHeader3 = New System.Windows.Forms.ColumnHeader()
        Me.ColumnHeader4 = New System.Windows.Forms.ColumnHeader()
        Me.ColumnHeader5 = New System.Windows.Forms.ColumnHeader()
        Me.ImageListDrive = New System.Windows.Forms.ImageList(Me.components)
        Me.ComboBoxBank = New System.Windows.Forms.ComboBox()
        Me.TabPagePrjConv = New System.Windows.Forms.TabPage()
        Me.LabelCurrentVer = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.GroupBoxProject = New System.Windows.Forms.GroupBox()
        Me.RadioButtonType4 = New System.Windows.Forms.RadioButton()
        Me.RadioButtonType3 = New System.Windows.Forms.RadioButton()
        Me.RadioButtonType2 = New System.Windows.Forms.RadioButton()
        Me.LabelOldPrjFile = New System.Windows.Forms.Label()
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel()
        Me.Button_OK = New System.Windows.Forms.Button()
        Me.Button_Close = New System.Windows.Forms.Button()
        Me.TimerDriveCheck = New System.Windows.Forms.Timer(Me.components)
        Me.TableLayoutPanel1.SuspendLayout()
        Me.TabControlImport.SuspendLayout()
        Me.TabPageBank.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.TabPagePrjConv.SuspendLayout()
        Me.GroupBoxProject.SuspendLayout()
        Me.TableLayoutPanel2.SuspendLayout()
        Me.SuspendLayout()
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 1
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.TabControlImport, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.TableLayoutPanel2, 0, 1)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 2
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 43.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(424, 342)
        Me.TableLayoutPanel1.TabIndex = 23
        '
        'TabControlImport
        '
        Me.TabControlImport.Controls.Add(Me.TabPageBank)
        Me.TabControlImport.Controls.Add(Me.TabPagePrjConv)
        Me.TabControlImport.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControlImport.Location = New System.Drawing.Point(3, 3)
        Me.TabControlImport.Name = "TabControlImport"
        Me.TabControlImport.SelectedIndex = 0
        Me.TabControlImport.Size = New System.Drawing.Size(418, 293)
        Me.TabControlImport.TabIndex = 6
        '
        'TabPageBank
        '
        Me.TabPageBank.Controls.Add(Me.cmbCntrlType)
        Me.TabPageBank.Controls.Add(Me.lblCntrlType)
        Me.TabPageBank.Controls.Add(Me.LabelSelDrvDisp)
        Me.TabPageBank.Controls.Add(Me.LabelString)
        Me.TabPageBank.Controls.Add(Me.LabelSelDrv)
        Me.TabPageBank.Controls.Add(Me.Panel1)
        Me.TabPageBank.Controls.Add(Me.LabelBank)
        Me.TabPageBank.Controls.Add(Me.ListViewDrive)
        Me.TabPageBank.Controls.Add(Me.ComboBoxBank)
        Me.TabPageBank.Location = New System.Drawing.Point(4, 22)
        Me.TabPageBank.Name = "TabPageBank"
        Me.TabPageBank.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPageBank.Size = New System.Drawing.Size(410, 267)
        Me.TabPageBank.TabIndex = 0
        Me.TabPageBank.Text = "Bank"
        Me.TabPageBank.UseVisualStyleBackColor = True
        '
        'cmbCntrlType
        '
        Me.cmbCntrlType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbCntrlType.FormattingEnabled = True
        Me.cmbCntrlType.Location = New System.Drawing.Point(8, 175)
        Me.cmbCntrlType.Name = "cmbCntrlType"
        Me.cmbCntrlType.Size = New System.Drawing.Size(139, 20)
        Me.cmbCntrlType.TabIndex = 8
        '
        'lblCntrlType
        '
        Me.lblCntrlType.AutoSize = True
        Me.lblCntrlType.Location = New System.Drawing.Point(6, 163)
        Me.lblCntrlType.Name = "lblCntrlType"
        Me.lblCntrlType.Size = New System.Drawing.Size(71, 12)
        Me.lblCntrlType.TabIndex = 7
        Me.lblCntrlType.Text = "Select TYPE:"
        '
        'LabelSelDrvDisp
        '
        Me.LabelSelDrvDisp.AutoSize = True
        Me.LabelSelDrvDisp.Location = New System.Drawing.Point(84, 8)
        Me.LabelSelDrvDisp.Name = "LabelSelDrvDisp"
        Me.LabelSelDrvDisp.Size = New System.Drawing.Size(9, 12)
        Me.LabelSelDrvDisp.TabIndex = 6
        Me.LabelSelDrvDisp.Text = " "
        '
        'LabelString
        '
        Me.LabelString.AutoSize = True
        Me.LabelString.Location = New System.Drawing.Point(6, 243)
        Me.LabelString.Name = "LabelString"
        Me.LabelString.Size = New System.Drawing.Size(91, 12)
        Me.LabelString.TabIndex = 4
        Me.LabelString.Text = "隠し項目(Export)"
        Me.LabelString.Visible = False
        '
        'LabelSelDrv
        '
        Me.LabelSelDrv.AutoSize = True
        Me.LabelSelDrv.Location = New System.Drawing.Point(6, 8)
        Me.LabelSelDrv.Name = "LabelSelDrv"
        Me.LabelSelDrv.Size = New System.Drawing.Size(70, 12)
        Me.LabelSelDrv.TabIndex = 0
        Me.LabelSelDrv.Text = "Select Drive:"
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.LabelFileVer)
        Me.Panel1.Controls.Add(Me.LabelDate)
        Me.Panel1.Controls.Add(Me.LabelTool)
        Me.Panel1.Controls.Add(Me.LabelControllerVersion)
        Me.Panel1.Controls.Add(Me.LabelProjectName)
        Me.Panel1.Location = New System.Drawing.Point(153, 148)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(244, 107)
        Me.Panel1.TabIndex = 5
        '
        'LabelFileVer
        '
        Me.LabelFileVer.AutoSize = True
        Me.LabelFileVer.Location = New System.Drawing.Point(54, 92)
        Me.LabelFileVer.Name = "LabelFileVer"
        Me.LabelFileVer.Size = New System.Drawing.Size(84, 12)
        Me.LabelFileVer.TabIndex = 4
        Me.LabelFileVer.Text = "ファイルバージョン"
        Me.LabelFileVer.Visible = False
        '
        'LabelDate
        '
        Me.LabelDate.AutoSize = True
        Me.LabelDate.Location = New System.Drawing.Point(50, 75)
        Me.LabelDate.Name = "LabelDate"
        Me.LabelDate.Size = New System.Drawing.Size(65, 12)
        Me.LabelDate.TabIndex = 3
        Me.LabelDate.Text = "2011/01/01"
        '
        'LabelTool
        '
        Me.LabelTool.AutoSize = True
        Me.LabelTool.Location = New System.Drawing.Point(50, 55)
        Me.LabelTool.Name = "LabelTool"
        Me.LabelTool.Size = New System.Drawing.Size(136, 12)
        Me.LabelTool.TabIndex = 2
        Me.LabelTool.Text = "EH2-R1030-A(シリアルNo)"
        '
        'LabelControllerVersion
        '
        Me.LabelControllerVersion.AutoSize = True
        Me.LabelControllerVersion.Location = New System.Drawing.Point(50, 35)
        Me.LabelControllerVersion.Name = "LabelControllerVersion"
        Me.LabelControllerVersion.Size = New System.Drawing.Size(51, 12)
        Me.LabelControllerVersion.TabIndex = 1
        Me.LabelControllerVersion.Text = "HA-1100"
        '
        'LabelProjectName
        '
        Me.LabelProjectName.AutoSize = True
        Me.LabelProjectName.Location = New System.Drawing.Point(15, 15)
        Me.LabelProjectName.Name = "LabelProjectName"
        Me.LabelProjectName.Size = New System.Drawing.Size(139, 12)
        Me.LabelProjectName.TabIndex = 0
        Me.LabelProjectName.Text = "ProjectNameを記載します。"
        '
        'LabelBank
        '
        Me.LabelBank.AutoSize = True
        Me.LabelBank.Location = New System.Drawing.Point(6, 200)
        Me.LabelBank.Name = "LabelBank"
        Me.LabelBank.Size = New System.Drawing.Size(74, 12)
        Me.LabelBank.TabIndex = 2
        Me.LabelBank.Text = "Select BANK:"
        '
        'ListViewDrive
        '
        Me.ListViewDrive.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader1, Me.ColumnHeader2, Me.ColumnHeader3, Me.ColumnHeader4, Me.ColumnHeader5})
        ListViewGroup1.Header = "HDD"
        ListViewGroup1.Name = "ListViewGroup_HDD"
        ListViewGroup2.Header = "CD or DVD"
        ListViewGroup2.Name = "ListViewGroup_CD"
        ListViewGroup3.Header = "Network Drive"
        ListViewGroup3.Name = "ListViewGroup_NTDrive"
        Me.ListViewDrive.Groups.AddRange(New System.Windows.Forms.ListViewGroup() {ListViewGroup1, ListViewGroup2, ListViewGroup3})
        Me.ListViewDrive.LargeImageList = Me.ImageListDrive
        Me.ListViewDrive.Location = New System.Drawing.Point(8, 23)
        Me.ListViewDrive.MultiSelect = False
        Me.ListViewDrive.Name = "ListViewDrive"
        Me.ListViewDrive.Size = New System.Drawing.Size(389, 119)
        Me.ListViewDrive.TabIndex = 4
        Me.ListViewDrive.TileSize = New System.Drawing.Size(220, 48)
        Me.ListViewDrive.UseCompatibleStateImageBehavior = False
        '
        'ImageListDrive
        '
        Me.ImageListDrive.ImageStream = CType(resources.GetObject("ImageListDrive.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageListDrive.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageListDrive.Images.SetKeyName(0, "UnknownDrive.png")
        Me.ImageListDrive.Images.SetKeyName(1, "Hard_Drive.png")
        Me.ImageListDrive.Images.SetKeyName(2, "EmptyDrive.png")
        Me.ImageListDrive.Images.SetKeyName(3, "CD_Drive.png")
        Me.ImageListDrive.Images.SetKeyName(4, "Network_Drive.png")
        '
        'ComboBoxBank
        '
        Me.ComboBoxBank.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBoxBank.FormattingEnabled = True
        Me.ComboBoxBank.Location = New System.Drawing.Point(8, 215)
        Me.ComboBoxBank.Name = "ComboBoxBank"
        Me.ComboBoxBank.Size = New System.Drawing.Size(52, 20)
        Me.ComboBoxBank.TabIndex = 3
        '
        'TabPagePrjConv
        '
        Me.TabPagePrjConv.Controls.Add(Me.LabelCurrentVer)
        Me.TabPagePrjConv.Controls.Add(Me.Label4)
        Me.TabPagePrjConv.Controls.Add(Me.GroupBoxProject)
        Me.TabPagePrjConv.Controls.Add(Me.LabelOldPrjFile)
        Me.TabPagePrjConv.Location = New System.Drawing.Point(4, 22)
        Me.TabPagePrjConv.Name = "TabPagePrjConv"
        Me.TabPagePrjConv.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPagePrjConv.Size = New System.Drawing.Size(410, 267)
        Me.TabPagePrjConv.TabIndex = 1
        Me.TabPagePrjConv.Text = "旧Verプロジェクトファイル"
        Me.TabPagePrjConv.UseVisualStyleBackColor = True
        '
        'LabelCurrentVer
        '
        Me.LabelCurrentVer.AutoSize = True
        Me.LabelCurrentVer.Location = New System.Drawing.Point(68, 30)
        Me.LabelCurrentVer.Name = "LabelCurrentVer"
        Me.LabelCurrentVer.Size = New System.Drawing.Size(45, 12)
        Me.LabelCurrentVer.TabIndex = 4
        Me.LabelCurrentVer.Text = "Ver6.0.0"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(12, 30)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(35, 12)
        Me.Label4.TabIndex = 3
        Me.Label4.Text = "現在："
        '
        'GroupBoxProject
        '
        Me.GroupBoxProject.Controls.Add(Me.RadioButtonType4)
        Me.GroupBoxProject.Controls.Add(Me.RadioButtonType3)
        Me.GroupBoxProject.Controls.Add(Me.RadioButtonType2)
        Me.GroupBoxProject.Location = New System.Drawing.Point(14, 45)
        Me.GroupBoxProject.Name = "GroupBoxProject"
        Me.GroupBoxProject.Size = New System.Drawing.Size(390, 100)
        Me.GroupBoxProject.TabIndex = 2
        Me.GroupBoxProject.TabStop = False
        Me.GroupBoxProject.Text = "変換後"
        '
        'RadioButtonType4
        '
        Me.RadioButtonType4.AutoSize = True
        Me.RadioButtonType4.Location = New System.Drawing.Point(6, 62)
        Me.RadioButtonType4.Name = "RadioButtonType4"
        Me.RadioButtonType4.Size = New System.Drawing.Size(230, 16)
        Me.RadioButtonType4.TabIndex = 3
        Me.RadioButtonType4.TabStop = True
        Me.RadioButtonType4.Text = "Type4コントローラ用(マネージメントVer4.9.0)"
        Me.RadioButtonType4.UseVisualStyleBackColor = True
        '
        'RadioButtonType3
        '
        Me.RadioButtonType3.AutoSize = True
        Me.RadioButtonType3.Location = New System.Drawing.Point(6, 40)
        Me.RadioButtonType3.Name = "RadioButtonType3"
        Me.RadioButtonType3.Size = New System.Drawing.Size(230, 16)
        Me.RadioButtonType3.TabIndex = 2
        Me.RadioButtonType3.TabStop = True
        Me.RadioButtonType3.Text = "Type3コントローラ用(マネージメントVer3.5.0)"
        Me.RadioButtonType3.UseVisualStyleBackColor = True
        '
        'RadioButtonType2
        '
        Me.RadioButtonType2.AutoSize = True
        Me.RadioButtonType2.Location = New System.Drawing.Point(6, 18)
        Me.RadioButtonType2.Name = "RadioButtonType2"
        Me.RadioButtonType2.Size = New System.Drawing.Size(230, 16)
        Me.RadioButtonType2.TabIndex = 1
        Me.RadioButtonType2.TabStop = True
        Me.RadioButtonType2.Text = "Type2コントローラ用(マネージメントVer2.9.0)"
        Me.RadioButtonType2.UseVisualStyleBackColor = True
        '
        'LabelOldPrjFile
        '
        Me.LabelOldPrjFile.AutoSize = True
        Me.LabelOldPrjFile.Location = New System.Drawing.Point(6, 8)
        Me.LabelOldPrjFile.Name = "LabelOldPrjFile"
        Me.LabelOldPrjFile.Size = New System.Drawing.Size(226, 12)
        Me.LabelOldPrjFile.TabIndex = 0
        Me.LabelOldPrjFile.Text = "旧バージョンのプロジェクトファイルを生成します。"
        '
        'TableLayoutPanel2
        '
        Me.TableLayoutPanel2.ColumnCount = 3
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 92.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 89.0!))
        Me.TableLayoutPanel2.Controls.Add(Me.Button_OK, 1, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.Button_Close, 2, 0)
        Me.TableLayoutPanel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel2.Location = New System.Drawing.Point(3, 302)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        Me.TableLayoutPanel2.RowCount = 1
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel2.Size = New System.Drawing.Size(418, 37)
        Me.TableLayoutPanel2.TabIndex = 3
        '
        'Button_OK
        '
        Me.Button_OK.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Button_OK.Location = New System.Drawing.Point(243, 6)
        Me.Button_OK.Name = "Button_OK"
        Me.Button_OK.Size = New System.Drawing.Size(80, 25)
        Me.Button_OK.TabIndex = 91
        Me.Button_OK.Text = "n実行"
        '
        'Button_Close
        '
        Me.Button_Close.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Button_Close.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Button_Close.Location = New System.Drawing.Point(333, 6)
        Me.Button_Close.Name = "Button_Close"
        Me.Button_Close.Size = New System.Drawing.Size(80, 25)
        Me.Button_Close.TabIndex = 92
        Me.Button_Close.Text = "n閉じる"
        '
        'TimerDriveCheck
        '
        Me.TimerDriveCheck.Interval = 1500
        '
        'frmImport
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(424, 342)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmImport"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Import"
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TabControlImport.ResumeLayout(False)
        Me.TabPageBank.ResumeLayout(False)
        Me.TabPageBank.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.TabPagePrjConv.ResumeLayout(False)
        Me.TabPagePrjConv.PerformLayout()
        Me.GroupBoxProject.ResumeLayout(False)
        Me.GroupBoxProject.PerformLayout()
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents TableLayoutPanel2 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Button_OK As System.Windows.Forms.Button
    Friend WithEvents Button_Close As System.Windows.Forms.Button
    Friend WithEvents LabelSelDrv As System.Windows.Forms.Label
    Friend WithEvents ComboBoxBank As System.Windows.Forms.ComboBox
    Friend WithEvents LabelBank As System.Windows.Forms.Label
    Friend WithEvents ListViewDrive As System.Windows.Forms.ListView
    Friend WithEvents ColumnHeader1 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader2 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader3 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader4 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader5 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ImageListDrive As System.Windows.Forms.ImageList
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents LabelTool As System.Windows.Forms.Label
    Friend WithEvents LabelControllerVersion As System.Windows.Forms.Label
    Friend WithEvents LabelProjectName As System.Windows.Forms.Label
    Friend WithEvents LabelDate As System.Windows.Forms.Label
    Friend WithEvents TimerDriveCheck As System.Windows.Forms.Timer
    Friend WithEvents TabControlImport As System.Windows.Forms.TabControl
    Friend WithEvents TabPageBank As System.Windows.Forms.TabPage
    Friend WithEvents TabPagePrjConv As System.Windows.Forms.TabPage
    Friend WithEvents LabelCurrentVer As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents GroupBoxProject As System.Windows.Forms.GroupBox
    Friend WithEvents RadioButtonType2 As System.Windows.Forms.RadioButton
    Friend WithEvents LabelOldPrjFile As System.Windows.Forms.Label
    Friend WithEvents RadioButtonType4 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButtonType3 As System.Windows.Forms.RadioButton
    Friend WithEvents LabelString As System.Windows.Forms.Label
    Friend WithEvents LabelSelDrvDisp As System.Windows.Forms.Label
    Friend WithEvents cmbCntrlType As System.Windows.Forms.ComboBox
    Friend WithEvents lblCntrlType As System.Windows.Forms.Label
    Friend WithEvents LabelFileVer As System.Windows.Forms.Label
End Class
