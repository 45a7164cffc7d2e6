<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmVerify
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmVerify))
        Me.TimerVerify = New System.Windows.Forms.Timer(Me.components)
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.TableLayoutPanel3 = New System.Windows.Forms.TableLayoutPanel()
        Me.Cancel_Button = New System.Windows.Forms.Button()
        Me.ButtonStop = New System.Windows.Forms.Button()
        Me.ButtonCtlRead = New System.Windows.Forms.Button()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.LabelMoniCol = New ctlBlinkLabel()
        Me.ProgressBar1 = New System.Windows.Forms.ProgressBar()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.LabelProject = New System.Windows.Forms.Label()
        Me.LabelPort = New System.Windows.Forms.Label()
        Me.FpSpreadVerify = New FarPoint.Win.Spread.FpSpread()
        Me.FpSpread_Verify = New FarPoint.Win.Spread.SheetView()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.TableLayoutPanel1.SuspendLayout()
        Me.TableLayoutPanel3.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.Panel1.SuspendLayout()
        CType(Me.FpSpreadVerify, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.FpSpread_Verify, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 1
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.TableLayoutPanel3, 0, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.Panel1, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.FpSpreadVerify, 0, 1)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 3
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 71.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 34.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(1081, 380)
        Me.TableLayoutPanel1.TabIndex = 1
        '
        'TableLayoutPanel3
        '
        Me.TableLayoutPanel3.ColumnCount = 4
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 110.0!))
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 110.0!))
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 110.0!))
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel3.Controls.Add(Me.Cancel_Button, 3, 0)
        Me.TableLayoutPanel3.Controls.Add(Me.ButtonStop, 2, 0)
        Me.TableLayoutPanel3.Controls.Add(Me.ButtonCtlRead, 1, 0)
        Me.TableLayoutPanel3.Controls.Add(Me.Panel2, 0, 0)
        Me.TableLayoutPanel3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel3.Location = New System.Drawing.Point(0, 346)
        Me.TableLayoutPanel3.Margin = New System.Windows.Forms.Padding(0)
        Me.TableLayoutPanel3.Name = "TableLayoutPanel3"
        Me.TableLayoutPanel3.RowCount = 1
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel3.Size = New System.Drawing.Size(1081, 34)
        Me.TableLayoutPanel3.TabIndex = 1
        '
        'Cancel_Button
        '
        Me.Cancel_Button.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.Cancel_Button.BackColor = System.Drawing.SystemColors.Control
        Me.Cancel_Button.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cancel_Button.Location = New System.Drawing.Point(978, 4)
        Me.Cancel_Button.Name = "Cancel_Button"
        Me.Cancel_Button.Size = New System.Drawing.Size(100, 25)
        Me.Cancel_Button.TabIndex = 0
        Me.Cancel_Button.Text = "閉じる"
        Me.Cancel_Button.UseVisualStyleBackColor = False
        '
        'ButtonStop
        '
        Me.ButtonStop.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.ButtonStop.BackColor = System.Drawing.SystemColors.Control
        Me.ButtonStop.Location = New System.Drawing.Point(864, 4)
        Me.ButtonStop.Name = "ButtonStop"
        Me.ButtonStop.Size = New System.Drawing.Size(100, 25)
        Me.ButtonStop.TabIndex = 29
        Me.ButtonStop.Text = "中止"
        Me.ButtonStop.UseVisualStyleBackColor = False
        '
        'ButtonCtlRead
        '
        Me.ButtonCtlRead.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.ButtonCtlRead.BackColor = System.Drawing.SystemColors.Control
        Me.ButtonCtlRead.Location = New System.Drawing.Point(758, 4)
        Me.ButtonCtlRead.Name = "ButtonCtlRead"
        Me.ButtonCtlRead.Size = New System.Drawing.Size(100, 25)
        Me.ButtonCtlRead.TabIndex = 28
        Me.ButtonCtlRead.Text = "開始"
        Me.ButtonCtlRead.UseVisualStyleBackColor = False
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.LabelMoniCol)
        Me.Panel2.Controls.Add(Me.ProgressBar1)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel2.Location = New System.Drawing.Point(3, 3)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(745, 28)
        Me.Panel2.TabIndex = 30
        '
        'LabelMoniCol
        '
        Me.LabelMoniCol.BackColor = System.Drawing.SystemColors.Control
        Me.LabelMoniCol.Location = New System.Drawing.Point(2, 5)
        Me.LabelMoniCol.Name = "LabelMoniCol"
        Me.LabelMoniCol.Size = New System.Drawing.Size(20, 18)
        Me.LabelMoniCol.TabIndex = 30
        Me.LabelMoniCol.Text = "CtlBlinkLabel1"
        '
        'ProgressBar1
        '
        Me.ProgressBar1.Location = New System.Drawing.Point(28, 8)
        Me.ProgressBar1.Name = "ProgressBar1"
        Me.ProgressBar1.Size = New System.Drawing.Size(224, 11)
        Me.ProgressBar1.Style = System.Windows.Forms.ProgressBarStyle.Marquee
        Me.ProgressBar1.TabIndex = 10
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.LabelProject)
        Me.Panel1.Controls.Add(Me.LabelPort)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(3, 3)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(1075, 65)
        Me.Panel1.TabIndex = 3
        '
        'LabelProject
        '
        Me.LabelProject.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.LabelProject.Location = New System.Drawing.Point(3, 6)
        Me.LabelProject.Name = "LabelProject"
        Me.LabelProject.Size = New System.Drawing.Size(540, 24)
        Me.LabelProject.TabIndex = 9
        Me.LabelProject.Text = "ベリファイ（照合）先装置名："
        Me.LabelProject.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'LabelPort
        '
        Me.LabelPort.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.LabelPort.Location = New System.Drawing.Point(3, 39)
        Me.LabelPort.Name = "LabelPort"
        Me.LabelPort.Size = New System.Drawing.Size(306, 16)
        Me.LabelPort.TabIndex = 10
        Me.LabelPort.Text = "PORT："
        Me.LabelPort.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'FpSpreadVerify
        '
        Me.FpSpreadVerify.AccessibleDescription = "FpSpreadVerify, Sheet1, Row 0, Column 0, "
        Me.FpSpreadVerify.BorderCollapse = FarPoint.Win.Spread.BorderCollapse.Collapse
        Me.FpSpreadVerify.Dock = System.Windows.Forms.DockStyle.Fill
        Me.FpSpreadVerify.FocusRenderer = New FarPoint.Win.Spread.EnhancedFocusIndicatorRenderer(&H1)
        Me.FpSpreadVerify.HorizontalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.AsNeeded
        Me.FpSpreadVerify.Location = New System.Drawing.Point(3, 74)
        Me.FpSpreadVerify.Name = "FpSpreadVerify"
        Me.FpSpreadVerify.ScrollBarTrackPolicy = FarPoint.Win.Spread.ScrollBarTrackPolicy.Both
        Me.FpSpreadVerify.Sheets.AddRange(New FarPoint.Win.Spread.SheetView() {Me.FpSpread_Verify})
        Me.FpSpreadVerify.Size = New System.Drawing.Size(1075, 269)
        Me.FpSpreadVerify.TabIndex = 4
        Me.FpSpreadVerify.VerticalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.AsNeeded
        '
        'FpSpread_Verify
        '
        Me.FpSpread_Verify.Reset()
        Me.FpSpread_Verify.SheetName = "Sheet1"
        Me.FpSpread_Verify.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.R1C1
        '列の数とヘッダーの行数の設定/Set number of columns and number of header rows.
        Me.FpSpread_Verify.ColumnCount = 10
        Me.FpSpread_Verify.ColumnHeader.RowCount = 2
        '行の数とフッターの行数の設定/Set number of rows and number of footer rows.
        Me.FpSpread_Verify.RowCount = 1
        Me.FpSpread_Verify.AutoCalculation = False
        CType(Me.FpSpread_Verify.ColumnFooter.Columns.Default, FarPoint.Win.Spread.Column).Resizable = True
        '列ヘッダーに自動的にテキストを設定しない/Don't set text automatically in column headers
        Me.FpSpread_Verify.ColumnHeader.AutoText = FarPoint.Win.Spread.HeaderAutoText.Blank
        Me.FpSpread_Verify.ColumnHeader.Cells.Get(0, 0).RowSpan = 2
        Me.FpSpread_Verify.ColumnHeader.Cells.Get(0, 1).RowSpan = 2
        Me.FpSpread_Verify.ColumnHeader.Cells.Get(0, 2).RowSpan = 2
        Me.FpSpread_Verify.ColumnHeader.Cells.Get(0, 3).RowSpan = 2
        Me.FpSpread_Verify.ColumnHeader.Cells.Get(0, 4).RowSpan = 2
        Me.FpSpread_Verify.ColumnHeader.Cells.Get(0, 5).RowSpan = 2
        Me.FpSpread_Verify.ColumnHeader.Cells.Get(0, 6).RowSpan = 2
        Me.FpSpread_Verify.ColumnHeader.Cells.Get(0, 7).ColumnSpan = 2
        Me.FpSpread_Verify.ColumnHeader.Cells.Get(0, 9).RowSpan = 2
        CType(Me.FpSpread_Verify.ColumnHeader.Columns.Default, FarPoint.Win.Spread.Column).Resizable = True
        Me.FpSpread_Verify.ColumnHeader.DefaultStyle.BackColor = System.Drawing.Color.Aqua
        Me.FpSpread_Verify.ColumnHeader.DefaultStyle.HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.FpSpread_Verify.ColumnHeader.DefaultStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.FpSpread_Verify.ColumnHeader.DefaultStyle.Parent = "ColumnHeaderEnhanced"
        Me.FpSpread_Verify.ColumnHeader.DefaultStyle.VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        CType(Me.FpSpread_Verify.Columns.Default, FarPoint.Win.Spread.Column).Resizable = True
        Me.FpSpread_Verify.Columns.Get(0).Width = 30.0!
        Me.FpSpread_Verify.Columns.Get(1).Width = 96.0!
        Me.FpSpread_Verify.Columns.Get(2).Width = 32.0!
        Me.FpSpread_Verify.Columns.Get(3).Width = 50.0!
        Me.FpSpread_Verify.Columns.Get(4).Width = 190.0!
        Me.FpSpread_Verify.Columns.Get(5).Width = 140.0!
        Me.FpSpread_Verify.Columns.Get(6).Width = 170.0!
        Me.FpSpread_Verify.Columns.Get(7).Width = 140.0!
        Me.FpSpread_Verify.Columns.Get(8).Width = 140.0!
        Me.FpSpread_Verify.Columns.Get(9).Width = 40.0!
        Me.FpSpread_Verify.DefaultStyle.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.FpSpread_Verify.DefaultStyle.HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
        Me.FpSpread_Verify.DefaultStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.FpSpread_Verify.DefaultStyle.Parent = "DataAreaDefault"
        Me.FpSpread_Verify.DefaultStyle.VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.FpSpread_Verify.OperationMode = FarPoint.Win.Spread.OperationMode.ReadOnly
        CType(Me.FpSpread_Verify.RowHeader.Columns.Default, FarPoint.Win.Spread.Column).Resizable = False
        CType(Me.FpSpread_Verify.RowHeader.Rows.Default, FarPoint.Win.Spread.Row).Resizable = False
        CType(Me.FpSpread_Verify.Rows.Default, FarPoint.Win.Spread.Row).Height = 18.0!
        CType(Me.FpSpread_Verify.Rows.Default, FarPoint.Win.Spread.Row).Resizable = False
        '名前の設定タイプはA1形式にする/Set naming type to A1 style
        Me.FpSpread_Verify.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.A1
        '
        'Timer1
        '
        Me.Timer1.Enabled = True
        '
        'frmVerify
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.LightGreen
        Me.ClientSize = New System.Drawing.Size(1081, 380)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmVerify"
        Me.Text = "ベリファイ(照合)"
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel3.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        CType(Me.FpSpreadVerify, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.FpSpread_Verify, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents TimerVerify As System.Windows.Forms.Timer
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents TableLayoutPanel3 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Friend WithEvents ButtonCtlRead As System.Windows.Forms.Button
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents LabelProject As System.Windows.Forms.Label
    Friend WithEvents LabelPort As System.Windows.Forms.Label
    Friend WithEvents ProgressBar1 As System.Windows.Forms.ProgressBar
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents ButtonStop As System.Windows.Forms.Button
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents LabelMoniCol As ctlBlinkLabel
    Friend WithEvents FpSpreadVerify As FarPoint.Win.Spread.FpSpread
    Friend WithEvents FpSpread_Verify As FarPoint.Win.Spread.SheetView
End Class
