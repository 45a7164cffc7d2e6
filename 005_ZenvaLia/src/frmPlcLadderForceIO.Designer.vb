<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPlcLadderForceIO
    Inherits System.Windows.Forms.Form

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Windows フォーム デザイナで必要です。
    Private components As System.ComponentModel.IContainer

    'メモ: 以下のプロシージャは Windows フォーム デザイナで必要です。
    'Windows フォーム デザイナを使用して変更できます。  
    'コード エディタを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim ButtonCellType1 As FarPoint.Win.Spread.CellType.ButtonCellType
        Dim ScrollBarRenderer1 As FarPoint.Win.Spread.DefaultScrollBarRenderer = New FarPoint.Win.Spread.DefaultScrollBarRenderer
        Dim ScrollBarRenderer2 As FarPoint.Win.Spread.DefaultScrollBarRenderer = New FarPoint.Win.Spread.DefaultScrollBarRenderer
        Dim MultiOptionCellType1 As FarPoint.Win.Spread.CellType.MultiOptionCellType = New FarPoint.Win.Spread.CellType.MultiOptionCellType
        ButtonCellType1 = New FarPoint.Win.Spread.CellType.ButtonCellType
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPlcLadderForceIO))
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.RadioButtonNG = New System.Windows.Forms.RadioButton
        Me.RadioButtonOK = New System.Windows.Forms.RadioButton
        Me.Cancel_Button = New System.Windows.Forms.Button
        Me.FpSpread_OnOff = New FarPoint.Win.Spread.FpSpread
        Me.FpSpreadOnOff = New FarPoint.Win.Spread.SheetView
        Me.TimerMoni = New System.Windows.Forms.Timer(Me.components)
        Me.TableLayoutPanel1.SuspendLayout()
        Me.TableLayoutPanel2.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        CType(Me.FpSpread_OnOff, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.FpSpreadOnOff, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 1
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.TableLayoutPanel2, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.FpSpread_OnOff, 0, 0)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 2
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 40.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(352, 308)
        Me.TableLayoutPanel1.TabIndex = 3
        '
        'TableLayoutPanel2
        '
        Me.TableLayoutPanel2.ColumnCount = 4
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 150.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 50.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 90.0!))
        Me.TableLayoutPanel2.Controls.Add(Me.GroupBox1, 0, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.Cancel_Button, 3, 0)
        Me.TableLayoutPanel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel2.Location = New System.Drawing.Point(0, 268)
        Me.TableLayoutPanel2.Margin = New System.Windows.Forms.Padding(0)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        Me.TableLayoutPanel2.RowCount = 1
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 40.0!))
        Me.TableLayoutPanel2.Size = New System.Drawing.Size(352, 40)
        Me.TableLayoutPanel2.TabIndex = 1
        '
        'GroupBox1
        '
        Me.GroupBox1.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.GroupBox1.Controls.Add(Me.RadioButtonNG)
        Me.GroupBox1.Controls.Add(Me.RadioButtonOK)
        Me.GroupBox1.ForeColor = System.Drawing.Color.Black
        Me.GroupBox1.Location = New System.Drawing.Point(3, 4)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(144, 32)
        Me.GroupBox1.TabIndex = 32
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "強制出力"
        '
        'RadioButtonNG
        '
        Me.RadioButtonNG.AutoSize = True
        Me.RadioButtonNG.Checked = True
        Me.RadioButtonNG.Location = New System.Drawing.Point(13, 13)
        Me.RadioButtonNG.Name = "RadioButtonNG"
        Me.RadioButtonNG.Size = New System.Drawing.Size(59, 16)
        Me.RadioButtonNG.TabIndex = 3
        Me.RadioButtonNG.TabStop = True
        Me.RadioButtonNG.Tag = "1"
        Me.RadioButtonNG.Text = "不許可"
        Me.RadioButtonNG.UseVisualStyleBackColor = True
        '
        'RadioButtonOK
        '
        Me.RadioButtonOK.AutoSize = True
        Me.RadioButtonOK.Location = New System.Drawing.Point(90, 12)
        Me.RadioButtonOK.Name = "RadioButtonOK"
        Me.RadioButtonOK.Size = New System.Drawing.Size(47, 16)
        Me.RadioButtonOK.TabIndex = 2
        Me.RadioButtonOK.Tag = "0"
        Me.RadioButtonOK.Text = "許可"
        Me.RadioButtonOK.UseVisualStyleBackColor = True
        '
        'Cancel_Button
        '
        Me.Cancel_Button.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.Cancel_Button.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cancel_Button.Location = New System.Drawing.Point(265, 6)
        Me.Cancel_Button.Name = "Cancel_Button"
        Me.Cancel_Button.Size = New System.Drawing.Size(84, 28)
        Me.Cancel_Button.TabIndex = 28
        Me.Cancel_Button.Text = "n閉じる"
        '
        'FpSpread_OnOff
        '
        Me.FpSpread_OnOff.AccessibleDescription = "FpSpread_OnOff, Sheet1, Row 0, Column 1, "
        Me.FpSpread_OnOff.AllowUserZoom = False
        Me.FpSpread_OnOff.AutoClipboard = False
        Me.FpSpread_OnOff.BorderCollapse = FarPoint.Win.Spread.BorderCollapse.Collapse
        Me.FpSpread_OnOff.ColumnSplitBoxPolicy = FarPoint.Win.Spread.SplitBoxPolicy.Never
        Me.FpSpread_OnOff.Dock = System.Windows.Forms.DockStyle.Fill
        Me.FpSpread_OnOff.EditModeReplace = True
        Me.FpSpread_OnOff.HorizontalScrollBar.Buttons = New FarPoint.Win.Spread.FpScrollBarButtonCollection("BackwardLineButton,ThumbTrack,ForwardLineButton")
        Me.FpSpread_OnOff.HorizontalScrollBar.Name = ""
        Me.FpSpread_OnOff.HorizontalScrollBar.Renderer = ScrollBarRenderer1
        Me.FpSpread_OnOff.HorizontalScrollBar.TabIndex = 8
        Me.FpSpread_OnOff.HorizontalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.Always
        Me.FpSpread_OnOff.Location = New System.Drawing.Point(3, 3)
        Me.FpSpread_OnOff.Name = "FpSpread_OnOff"
        Me.FpSpread_OnOff.RowSplitBoxPolicy = FarPoint.Win.Spread.SplitBoxPolicy.Never
        Me.FpSpread_OnOff.ScrollBarTrackPolicy = FarPoint.Win.Spread.ScrollBarTrackPolicy.Vertical
        Me.FpSpread_OnOff.SelectionBlockOptions = FarPoint.Win.Spread.SelectionBlockOptions.Cells
        Me.FpSpread_OnOff.Sheets.AddRange(New FarPoint.Win.Spread.SheetView() {Me.FpSpreadOnOff})
        Me.FpSpread_OnOff.Size = New System.Drawing.Size(346, 262)
        Me.FpSpread_OnOff.TabIndex = 4
        Me.FpSpread_OnOff.VerticalScrollBar.Buttons = New FarPoint.Win.Spread.FpScrollBarButtonCollection("BackwardLineButton,ThumbTrack,ForwardLineButton")
        Me.FpSpread_OnOff.VerticalScrollBar.Name = ""
        Me.FpSpread_OnOff.VerticalScrollBar.Renderer = ScrollBarRenderer2
        Me.FpSpread_OnOff.VerticalScrollBar.TabIndex = 7
        Me.FpSpread_OnOff.SetViewportLeftColumn(0, 0, 1)
        '
        'FpSpreadOnOff
        '
        Me.FpSpreadOnOff.Reset()
        Me.FpSpreadOnOff.SheetName = "Sheet1"
        Me.FpSpreadOnOff.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.R1C1
        Me.FpSpreadOnOff.ColumnCount = 3
        Me.FpSpreadOnOff.RowCount = 1
        Me.FpSpreadOnOff.ActiveColumnIndex = 1
        Me.FpSpreadOnOff.AutoCalculation = False
        Me.FpSpreadOnOff.ColumnFooter.Columns.Default.Resizable = False
        Me.FpSpreadOnOff.ColumnHeader.AutoText = FarPoint.Win.Spread.HeaderAutoText.Blank
        Me.FpSpreadOnOff.ColumnHeader.Cells.Get(0, 0).BackColor = System.Drawing.Color.Cyan
        Me.FpSpreadOnOff.ColumnHeader.Cells.Get(0, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.FpSpreadOnOff.ColumnHeader.Cells.Get(0, 0).Value = "SIGNAL"
        Me.FpSpreadOnOff.ColumnHeader.Cells.Get(0, 0).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.FpSpreadOnOff.ColumnHeader.Cells.Get(0, 1).BackColor = System.Drawing.Color.Cyan
        Me.FpSpreadOnOff.ColumnHeader.Cells.Get(0, 1).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.FpSpreadOnOff.ColumnHeader.Cells.Get(0, 1).Value = "ON/OFF"
        Me.FpSpreadOnOff.ColumnHeader.Cells.Get(0, 1).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.FpSpreadOnOff.ColumnHeader.Cells.Get(0, 2).BackColor = System.Drawing.Color.Cyan
        Me.FpSpreadOnOff.ColumnHeader.Cells.Get(0, 2).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.FpSpreadOnOff.ColumnHeader.Cells.Get(0, 2).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.FpSpreadOnOff.ColumnHeader.Columns.Default.Resizable = False
        Me.FpSpreadOnOff.ColumnHeader.Rows.Get(0).Height = 18.0!
        Me.FpSpreadOnOff.Columns.Default.Resizable = False
        Me.FpSpreadOnOff.Columns.Get(0).CanFocus = False
        Me.FpSpreadOnOff.Columns.Get(0).Font = New System.Drawing.Font("MS UI Gothic", 9.0!)
        Me.FpSpreadOnOff.Columns.Get(0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
        Me.FpSpreadOnOff.Columns.Get(0).Label = "SIGNAL"
        Me.FpSpreadOnOff.Columns.Get(0).Locked = False
        Me.FpSpreadOnOff.Columns.Get(0).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.FpSpreadOnOff.Columns.Get(0).Width = 150.0!
        Me.FpSpreadOnOff.Columns.Get(1).CanFocus = True
        MultiOptionCellType1.Items = New String() {"ON", "OFF"}
        MultiOptionCellType1.Orientation = FarPoint.Win.RadioOrientation.Horizontal
        Me.FpSpreadOnOff.Columns.Get(1).CellType = MultiOptionCellType1
        Me.FpSpreadOnOff.Columns.Get(1).Font = New System.Drawing.Font("MS UI Gothic", 9.0!)
        Me.FpSpreadOnOff.Columns.Get(1).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
        Me.FpSpreadOnOff.Columns.Get(1).Label = "ON/OFF"
        Me.FpSpreadOnOff.Columns.Get(1).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.FpSpreadOnOff.Columns.Get(1).Width = 90.0!
        ButtonCellType1.ButtonColor2 = System.Drawing.SystemColors.ButtonFace
        ButtonCellType1.Text = "Delete"
        Me.FpSpreadOnOff.Columns.Get(2).CellType = ButtonCellType1
        Me.FpSpreadOnOff.Columns.Get(2).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.FpSpreadOnOff.Columns.Get(2).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.FpSpreadOnOff.DefaultStyle.Font = New System.Drawing.Font("MS UI Gothic", 9.0!)
        Me.FpSpreadOnOff.DefaultStyle.HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
        Me.FpSpreadOnOff.DefaultStyle.Locked = True
        Me.FpSpreadOnOff.DefaultStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.FpSpreadOnOff.DefaultStyle.Parent = "DataAreaDefault"
        Me.FpSpreadOnOff.DefaultStyle.VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.FpSpreadOnOff.FrozenColumnCount = 1
        Me.FpSpreadOnOff.GrayAreaBackColor = System.Drawing.Color.DarkGray
        Me.FpSpreadOnOff.HorizontalGridLine = New FarPoint.Win.Spread.GridLine(FarPoint.Win.Spread.GridLineType.Flat, System.Drawing.Color.Black, System.Drawing.SystemColors.ControlLightLight, System.Drawing.SystemColors.ControlDark, 1)
        Me.FpSpreadOnOff.RestrictColumns = True
        Me.FpSpreadOnOff.RestrictRows = True
        Me.FpSpreadOnOff.RowHeader.Columns.Default.Resizable = False
        Me.FpSpreadOnOff.RowHeader.Columns.Get(0).Width = 24.0!
        Me.FpSpreadOnOff.RowHeader.DefaultStyle.BackColor = System.Drawing.Color.Cyan
        Me.FpSpreadOnOff.RowHeader.DefaultStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.FpSpreadOnOff.RowHeader.DefaultStyle.Parent = "RowHeaderEnhanced"
        Me.FpSpreadOnOff.RowHeader.Rows.Default.Resizable = False
        Me.FpSpreadOnOff.Rows.Default.Height = 18.0!
        Me.FpSpreadOnOff.Rows.Default.Resizable = False
        Me.FpSpreadOnOff.SelectionPolicy = FarPoint.Win.Spread.Model.SelectionPolicy.Single
        Me.FpSpreadOnOff.VerticalGridLine = New FarPoint.Win.Spread.GridLine(FarPoint.Win.Spread.GridLineType.Flat, System.Drawing.Color.Black, System.Drawing.SystemColors.ControlLightLight, System.Drawing.SystemColors.ControlDark, 1)
        Me.FpSpreadOnOff.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.A1
        '
        'TimerMoni
        '
        Me.TimerMoni.Interval = 300
        '
        'frmPlcLadderForceIO
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(352, 308)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmPlcLadderForceIO"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "強制ON/OFF"
        Me.TopMost = True
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        CType(Me.FpSpread_OnOff, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.FpSpreadOnOff, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents TableLayoutPanel2 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Friend WithEvents TimerMoni As System.Windows.Forms.Timer
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents RadioButtonNG As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButtonOK As System.Windows.Forms.RadioButton
    Friend WithEvents FpSpread_OnOff As FarPoint.Win.Spread.FpSpread
    Friend WithEvents FpSpreadOnOff As FarPoint.Win.Spread.SheetView
End Class
