<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmTorqueAndAngleMonitor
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
        Me.components = New System.ComponentModel.Container
        Dim DefaultScrollBarRenderer1 As FarPoint.Win.Spread.DefaultScrollBarRenderer = New FarPoint.Win.Spread.DefaultScrollBarRenderer
        Dim NamedStyle1 As FarPoint.Win.Spread.NamedStyle = New FarPoint.Win.Spread.NamedStyle("StyleHeader")
        Dim LineBorder1 As FarPoint.Win.LineBorder = New FarPoint.Win.LineBorder(System.Drawing.SystemColors.WindowFrame, 1, False, False, True, True)
        Dim TextCellType1 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim NamedStyle2 As FarPoint.Win.Spread.NamedStyle = New FarPoint.Win.Spread.NamedStyle("StyleText")
        Dim LineBorder2 As FarPoint.Win.LineBorder = New FarPoint.Win.LineBorder(System.Drawing.SystemColors.WindowFrame, 1, False, False, True, True)
        Dim TextCellType2 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim DefaultScrollBarRenderer2 As FarPoint.Win.Spread.DefaultScrollBarRenderer = New FarPoint.Win.Spread.DefaultScrollBarRenderer
        Dim LineBorder3 As FarPoint.Win.LineBorder = New FarPoint.Win.LineBorder(System.Drawing.SystemColors.WindowFrame)
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmTorqueAndAngleMonitor))
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel
        Me.TableLayoutPanel3 = New System.Windows.Forms.TableLayoutPanel
        Me.Button0 = New System.Windows.Forms.Button
        Me.ButtonCAL = New System.Windows.Forms.Button
        Me.ButtonSt = New System.Windows.Forms.Button
        Me.ButtonEn = New System.Windows.Forms.Button
        Me.TableLayoutPanel4 = New System.Windows.Forms.TableLayoutPanel
        Me.TableLayoutPanel5 = New System.Windows.Forms.TableLayoutPanel
        Me.LabelMoniCol = New ZenvaLia.ctlBlinkLabel
        Me.LabelMoni = New System.Windows.Forms.Label
        Me.Cancel_Button = New System.Windows.Forms.Button
        Me.FpSpreadMoni = New FarPoint.Win.Spread.FpSpread
        Me.FpSpread_Moni = New FarPoint.Win.Spread.SheetView
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.TableLayoutPanel1.SuspendLayout()
        Me.TableLayoutPanel2.SuspendLayout()
        Me.TableLayoutPanel3.SuspendLayout()
        Me.TableLayoutPanel4.SuspendLayout()
        Me.TableLayoutPanel5.SuspendLayout()
        CType(Me.FpSpreadMoni, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.FpSpread_Moni, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 1
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.TableLayoutPanel2, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.FpSpreadMoni, 0, 0)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 2
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 67.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(474, 362)
        Me.TableLayoutPanel1.TabIndex = 0
        '
        'TableLayoutPanel2
        '
        Me.TableLayoutPanel2.ColumnCount = 3
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 315.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 140.0!))
        Me.TableLayoutPanel2.Controls.Add(Me.TableLayoutPanel3, 0, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.TableLayoutPanel4, 2, 0)
        Me.TableLayoutPanel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel2.Location = New System.Drawing.Point(3, 298)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        Me.TableLayoutPanel2.RowCount = 1
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel2.Size = New System.Drawing.Size(468, 61)
        Me.TableLayoutPanel2.TabIndex = 1
        '
        'TableLayoutPanel3
        '
        Me.TableLayoutPanel3.ColumnCount = 4
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.TableLayoutPanel3.Controls.Add(Me.Button0, 0, 0)
        Me.TableLayoutPanel3.Controls.Add(Me.ButtonCAL, 0, 0)
        Me.TableLayoutPanel3.Controls.Add(Me.ButtonSt, 0, 0)
        Me.TableLayoutPanel3.Controls.Add(Me.ButtonEn, 3, 0)
        Me.TableLayoutPanel3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel3.Location = New System.Drawing.Point(3, 3)
        Me.TableLayoutPanel3.Name = "TableLayoutPanel3"
        Me.TableLayoutPanel3.RowCount = 1
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel3.Size = New System.Drawing.Size(309, 55)
        Me.TableLayoutPanel3.TabIndex = 27
        '
        'Button0
        '
        Me.Button0.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Button0.Location = New System.Drawing.Point(159, 11)
        Me.Button0.Name = "Button0"
        Me.Button0.Size = New System.Drawing.Size(67, 32)
        Me.Button0.TabIndex = 2
        Me.Button0.Text = "0セット"
        '
        'ButtonCAL
        '
        Me.ButtonCAL.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.ButtonCAL.Location = New System.Drawing.Point(82, 11)
        Me.ButtonCAL.Name = "ButtonCAL"
        Me.ButtonCAL.Size = New System.Drawing.Size(67, 32)
        Me.ButtonCAL.TabIndex = 1
        Me.ButtonCAL.Text = "CAL ON"
        '
        'ButtonSt
        '
        Me.ButtonSt.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.ButtonSt.Location = New System.Drawing.Point(5, 11)
        Me.ButtonSt.Name = "ButtonSt"
        Me.ButtonSt.Size = New System.Drawing.Size(67, 32)
        Me.ButtonSt.TabIndex = 0
        Me.ButtonSt.Text = "ﾓﾆﾀ開始"
        '
        'ButtonEn
        '
        Me.ButtonEn.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.ButtonEn.Location = New System.Drawing.Point(236, 11)
        Me.ButtonEn.Name = "ButtonEn"
        Me.ButtonEn.Size = New System.Drawing.Size(67, 32)
        Me.ButtonEn.TabIndex = 3
        Me.ButtonEn.Text = "ﾓﾆﾀ終了"
        '
        'TableLayoutPanel4
        '
        Me.TableLayoutPanel4.ColumnCount = 1
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel4.Controls.Add(Me.TableLayoutPanel5, 0, 0)
        Me.TableLayoutPanel4.Controls.Add(Me.Cancel_Button, 0, 1)
        Me.TableLayoutPanel4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel4.Location = New System.Drawing.Point(331, 3)
        Me.TableLayoutPanel4.Name = "TableLayoutPanel4"
        Me.TableLayoutPanel4.RowCount = 2
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel4.Size = New System.Drawing.Size(134, 55)
        Me.TableLayoutPanel4.TabIndex = 31
        '
        'TableLayoutPanel5
        '
        Me.TableLayoutPanel5.ColumnCount = 2
        Me.TableLayoutPanel5.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 31.0!))
        Me.TableLayoutPanel5.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 109.0!))
        Me.TableLayoutPanel5.Controls.Add(Me.LabelMoniCol, 0, 0)
        Me.TableLayoutPanel5.Controls.Add(Me.LabelMoni, 1, 0)
        Me.TableLayoutPanel5.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel5.Location = New System.Drawing.Point(3, 3)
        Me.TableLayoutPanel5.Name = "TableLayoutPanel5"
        Me.TableLayoutPanel5.RowCount = 1
        Me.TableLayoutPanel5.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel5.Size = New System.Drawing.Size(128, 21)
        Me.TableLayoutPanel5.TabIndex = 30
        '
        'LabelMoniCol
        '
        Me.LabelMoniCol.BackColor = System.Drawing.SystemColors.Control
        Me.LabelMoniCol.Location = New System.Drawing.Point(3, 3)
        Me.LabelMoniCol.Name = "LabelMoniCol"
        Me.LabelMoniCol.Size = New System.Drawing.Size(20, 15)
        Me.LabelMoniCol.TabIndex = 34
        Me.LabelMoniCol.Text = "CtlBlinkLabel1"
        '
        'LabelMoni
        '
        Me.LabelMoni.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.LabelMoni.Location = New System.Drawing.Point(34, 1)
        Me.LabelMoni.Name = "LabelMoni"
        Me.LabelMoni.Size = New System.Drawing.Size(82, 19)
        Me.LabelMoni.TabIndex = 30
        Me.LabelMoni.Text = "CALﾓﾆﾀｰ中…"
        Me.LabelMoni.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Cancel_Button
        '
        Me.Cancel_Button.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Cancel_Button.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cancel_Button.Location = New System.Drawing.Point(71, 31)
        Me.Cancel_Button.Name = "Cancel_Button"
        Me.Cancel_Button.Size = New System.Drawing.Size(60, 21)
        Me.Cancel_Button.TabIndex = 0
        Me.Cancel_Button.Text = "nCancel"
        '
        'FpSpreadMoni
        '
        Me.FpSpreadMoni.AccessibleDescription = "FpSpreadMoni, Sheet1, Row 0, Column 2, "
        Me.FpSpreadMoni.AllowUserZoom = False
        Me.FpSpreadMoni.BorderCollapse = FarPoint.Win.Spread.BorderCollapse.Collapse
        Me.FpSpreadMoni.ColumnSplitBoxPolicy = FarPoint.Win.Spread.SplitBoxPolicy.Never
        Me.FpSpreadMoni.Dock = System.Windows.Forms.DockStyle.Fill
        Me.FpSpreadMoni.FocusRenderer = New FarPoint.Win.Spread.EnhancedFocusIndicatorRenderer(1)
        Me.FpSpreadMoni.HorizontalScrollBar.Buttons = New FarPoint.Win.Spread.FpScrollBarButtonCollection("BackwardLineButton,ThumbTrack,ForwardLineButton")
        Me.FpSpreadMoni.HorizontalScrollBar.Name = ""
        Me.FpSpreadMoni.HorizontalScrollBar.Renderer = DefaultScrollBarRenderer1
        Me.FpSpreadMoni.HorizontalScrollBar.TabIndex = 0
        Me.FpSpreadMoni.HorizontalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.AsNeeded
        Me.FpSpreadMoni.Location = New System.Drawing.Point(3, 3)
        Me.FpSpreadMoni.Name = "FpSpreadMoni"
        NamedStyle1.BackColor = System.Drawing.Color.Cyan
        NamedStyle1.Border = LineBorder1
        TextCellType1.ReadOnly = True
        TextCellType1.Static = True
        NamedStyle1.CellType = TextCellType1
        NamedStyle1.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        NamedStyle1.HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        NamedStyle1.NoteIndicatorColor = System.Drawing.Color.Red
        NamedStyle1.Renderer = TextCellType1
        NamedStyle1.VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        NamedStyle2.Border = LineBorder2
        TextCellType2.ReadOnly = True
        TextCellType2.Static = True
        NamedStyle2.CellType = TextCellType2
        NamedStyle2.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        NamedStyle2.HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        NamedStyle2.NoteIndicatorColor = System.Drawing.Color.Red
        NamedStyle2.Renderer = TextCellType2
        NamedStyle2.VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.FpSpreadMoni.NamedStyles.AddRange(New FarPoint.Win.Spread.NamedStyle() {NamedStyle1, NamedStyle2})
        Me.FpSpreadMoni.RowSplitBoxPolicy = FarPoint.Win.Spread.SplitBoxPolicy.Never
        Me.FpSpreadMoni.ScrollBarTrackPolicy = FarPoint.Win.Spread.ScrollBarTrackPolicy.Both
        Me.FpSpreadMoni.Sheets.AddRange(New FarPoint.Win.Spread.SheetView() {Me.FpSpread_Moni})
        Me.FpSpreadMoni.Size = New System.Drawing.Size(468, 289)
        Me.FpSpreadMoni.TabIndex = 2
        Me.FpSpreadMoni.VerticalScrollBar.Buttons = New FarPoint.Win.Spread.FpScrollBarButtonCollection("BackwardLineButton,ThumbTrack,ForwardLineButton")
        Me.FpSpreadMoni.VerticalScrollBar.Name = ""
        Me.FpSpreadMoni.VerticalScrollBar.Renderer = DefaultScrollBarRenderer2
        Me.FpSpreadMoni.VerticalScrollBar.TabIndex = 3
        Me.FpSpreadMoni.VerticalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.AsNeeded
        '
        'FpSpread_Moni
        '
        Me.FpSpread_Moni.Reset()
        Me.FpSpread_Moni.SheetName = "Sheet1"
        '  Formulas and custom names must be loaded with R1C1 reference style
        Me.FpSpread_Moni.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.R1C1
        Me.FpSpread_Moni.ColumnCount = 3
        Me.FpSpread_Moni.ColumnHeader.RowCount = 2
        Me.FpSpread_Moni.RowCount = 1
        Me.FpSpread_Moni.ActiveColumnIndex = 2
        Me.FpSpread_Moni.AutoCalculation = False
        Me.FpSpread_Moni.ColumnFooter.Columns.Default.Resizable = False
        Me.FpSpread_Moni.ColumnHeader.AutoText = FarPoint.Win.Spread.HeaderAutoText.Blank
        Me.FpSpread_Moni.ColumnHeader.Cells.Get(0, 0).StyleName = "StyleHeader"
        Me.FpSpread_Moni.ColumnHeader.Cells.Get(0, 0).Value = "TORQUE/CAL"
        Me.FpSpread_Moni.ColumnHeader.Cells.Get(0, 1).RowSpan = 2
        Me.FpSpread_Moni.ColumnHeader.Cells.Get(0, 1).StyleName = "StyleHeader"
        Me.FpSpread_Moni.ColumnHeader.Cells.Get(0, 1).Value = "JUDGE"
        Me.FpSpread_Moni.ColumnHeader.Cells.Get(0, 2).StyleName = "StyleHeader"
        Me.FpSpread_Moni.ColumnHeader.Cells.Get(0, 2).Value = "ANGLE"
        Me.FpSpread_Moni.ColumnHeader.Cells.Get(1, 0).StyleName = "StyleHeader"
        Me.FpSpread_Moni.ColumnHeader.Cells.Get(1, 2).StyleName = "StyleHeader"
        Me.FpSpread_Moni.ColumnHeader.Columns.Default.Resizable = False
        Me.FpSpread_Moni.ColumnHeader.DefaultStyle.BackColor = System.Drawing.Color.Cyan
        Me.FpSpread_Moni.ColumnHeader.DefaultStyle.HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.FpSpread_Moni.ColumnHeader.DefaultStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.FpSpread_Moni.ColumnHeader.DefaultStyle.Parent = "ColumnHeaderEnhanced"
        Me.FpSpread_Moni.ColumnHeader.DefaultStyle.VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.FpSpread_Moni.Columns.Default.Resizable = False
        Me.FpSpread_Moni.Columns.Get(0).StyleName = "StyleText"
        Me.FpSpread_Moni.Columns.Get(0).Width = 140.0!
        Me.FpSpread_Moni.Columns.Get(1).StyleName = "StyleText"
        Me.FpSpread_Moni.Columns.Get(1).Width = 140.0!
        Me.FpSpread_Moni.Columns.Get(2).StyleName = "StyleText"
        Me.FpSpread_Moni.Columns.Get(2).Width = 140.0!
        Me.FpSpread_Moni.DefaultStyle.Border = LineBorder3
        Me.FpSpread_Moni.DefaultStyle.HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.FpSpread_Moni.DefaultStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.FpSpread_Moni.DefaultStyle.Parent = "DataAreaDefault"
        Me.FpSpread_Moni.DefaultStyle.VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.FpSpread_Moni.GrayAreaBackColor = System.Drawing.Color.DarkGray
        Me.FpSpread_Moni.OperationMode = FarPoint.Win.Spread.OperationMode.ReadOnly
        Me.FpSpread_Moni.RowHeader.Columns.Default.Resizable = False
        Me.FpSpread_Moni.RowHeader.Rows.Default.Resizable = False
        Me.FpSpread_Moni.Rows.Default.Height = 18.0!
        Me.FpSpread_Moni.Rows.Default.Resizable = False
        Me.FpSpread_Moni.SelectionPolicy = FarPoint.Win.Spread.Model.SelectionPolicy.Single
        Me.FpSpread_Moni.SelectionStyle = FarPoint.Win.Spread.SelectionStyles.SelectionColors
        '  Grid's ReferenceStyle must be set after formulas and custom names are loaded
        Me.FpSpread_Moni.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.A1
        '
        'Timer1
        '
        '
        'frmTorqueAndAngleMonitor
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(474, 362)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimumSize = New System.Drawing.Size(490, 200)
        Me.Name = "frmTorqueAndAngleMonitor"
        Me.Text = "トルク＆角度モニタ"
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.TableLayoutPanel3.ResumeLayout(False)
        Me.TableLayoutPanel4.ResumeLayout(False)
        Me.TableLayoutPanel5.ResumeLayout(False)
        CType(Me.FpSpreadMoni, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.FpSpread_Moni, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents TableLayoutPanel2 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents TableLayoutPanel3 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents ButtonEn As System.Windows.Forms.Button
    Friend WithEvents ButtonSt As System.Windows.Forms.Button
    Friend WithEvents ButtonCAL As System.Windows.Forms.Button
    Friend WithEvents LabelMoni As System.Windows.Forms.Label
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents TableLayoutPanel4 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Button0 As System.Windows.Forms.Button
    Friend WithEvents TableLayoutPanel5 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Friend WithEvents LabelMoniCol As ZenvaLia.ctlBlinkLabel
    Friend WithEvents FpSpreadMoni As FarPoint.Win.Spread.FpSpread
    Friend WithEvents FpSpread_Moni As FarPoint.Win.Spread.SheetView
End Class
