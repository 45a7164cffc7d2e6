<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmEnergyScan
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
        Dim DefaultScrollBarRenderer1 As FarPoint.Win.Spread.DefaultScrollBarRenderer = New FarPoint.Win.Spread.DefaultScrollBarRenderer()
        Dim NamedStyle1 As FarPoint.Win.Spread.NamedStyle = New FarPoint.Win.Spread.NamedStyle("DisabledText")
        Dim LineBorder1 As FarPoint.Win.LineBorder = New FarPoint.Win.LineBorder(System.Drawing.SystemColors.WindowFrame, 1, False, False, True, True)
        Dim TextCellType1 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        Dim NamedStyle2 As FarPoint.Win.Spread.NamedStyle = New FarPoint.Win.Spread.NamedStyle("EnabledText")
        Dim LineBorder2 As FarPoint.Win.LineBorder = New FarPoint.Win.LineBorder(System.Drawing.SystemColors.WindowFrame, 1, False, False, True, True)
        Dim TextCellType2 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        Dim NamedStyle3 As FarPoint.Win.Spread.NamedStyle = New FarPoint.Win.Spread.NamedStyle("HeaderText")
        Dim LineBorder3 As FarPoint.Win.LineBorder = New FarPoint.Win.LineBorder(System.Drawing.SystemColors.WindowFrame, 1, False, False, True, True)
        Dim TextCellType3 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        Dim DefaultScrollBarRenderer2 As FarPoint.Win.Spread.DefaultScrollBarRenderer = New FarPoint.Win.Spread.DefaultScrollBarRenderer()
        Me.btnStart = New System.Windows.Forms.Button()
        Me.FpSpread = New FarPoint.Win.Spread.FpSpread()
        Me.FpSpread_Sheet1 = New FarPoint.Win.Spread.SheetView()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.btnFileSave = New System.Windows.Forms.Button()
        Me.btnClose = New System.Windows.Forms.Button()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.Timer2 = New System.Windows.Forms.Timer(Me.components)
        Me.Button1 = New System.Windows.Forms.Button()
        Me.Button3 = New System.Windows.Forms.Button()
        Me.Button2 = New System.Windows.Forms.Button()
        CType(Me.FpSpread, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.FpSpread_Sheet1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnStart
        '
        Me.btnStart.Location = New System.Drawing.Point(3, 3)
        Me.btnStart.Name = "btnStart"
        Me.btnStart.Size = New System.Drawing.Size(80, 30)
        Me.btnStart.TabIndex = 0
        Me.btnStart.Text = "Exec Scan"
        Me.btnStart.UseVisualStyleBackColor = True
        '
        'FpSpread
        '
        Me.FpSpread.AccessibleDescription = "FpSpread, Sheet1, Row 0, Column 0, 11"
        Me.FpSpread.AllowUserZoom = False
        Me.FpSpread.AutoClipboard = False
        Me.FpSpread.BackColor = System.Drawing.Color.Transparent
        Me.FpSpread.BorderCollapse = FarPoint.Win.Spread.BorderCollapse.Collapse
        Me.FpSpread.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.FpSpread.ColumnSplitBoxPolicy = FarPoint.Win.Spread.SplitBoxPolicy.Never
        Me.FpSpread.Dock = System.Windows.Forms.DockStyle.Fill
        Me.FpSpread.HorizontalScrollBar.Buttons = New FarPoint.Win.Spread.FpScrollBarButtonCollection("BackwardLineButton,ThumbTrack,ForwardLineButton")
        Me.FpSpread.HorizontalScrollBar.Name = ""
        Me.FpSpread.HorizontalScrollBar.Renderer = DefaultScrollBarRenderer1
        Me.FpSpread.HorizontalScrollBar.TabIndex = 6
        Me.FpSpread.HorizontalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.Always
        Me.FpSpread.Location = New System.Drawing.Point(3, 3)
        Me.FpSpread.Name = "FpSpread"
        NamedStyle1.BackColor = System.Drawing.Color.LightGray
        NamedStyle1.Border = LineBorder1
        NamedStyle1.CanFocus = False
        TextCellType1.ReadOnly = True
        TextCellType1.Static = True
        NamedStyle1.CellType = TextCellType1
        NamedStyle1.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        NamedStyle1.HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        NamedStyle1.ImeMode = System.Windows.Forms.ImeMode.Disable
        NamedStyle1.NoteIndicatorColor = System.Drawing.Color.Red
        NamedStyle1.Renderer = TextCellType1
        NamedStyle1.VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        NamedStyle2.BackColor = System.Drawing.Color.White
        NamedStyle2.Border = LineBorder2
        NamedStyle2.CanFocus = False
        TextCellType2.FocusPosition = CType(4, FarPoint.Win.Spread.CellType.EditorFocusCursorPosition)
        TextCellType2.MaxLength = 25
        NamedStyle2.CellType = TextCellType2
        NamedStyle2.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        NamedStyle2.HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
        NamedStyle2.ImeMode = System.Windows.Forms.ImeMode.Disable
        NamedStyle2.NoteIndicatorColor = System.Drawing.Color.Red
        NamedStyle2.NoteIndicatorPosition = CType(0, FarPoint.Win.Spread.NoteIndicatorPosition)
        NamedStyle2.Renderer = TextCellType2
        NamedStyle2.VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        NamedStyle3.BackColor = System.Drawing.Color.Silver
        NamedStyle3.Border = LineBorder3
        NamedStyle3.CanFocus = False
        TextCellType3.ReadOnly = True
        TextCellType3.Static = True
        NamedStyle3.CellType = TextCellType3
        NamedStyle3.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        NamedStyle3.NoteIndicatorColor = System.Drawing.Color.Red
        NamedStyle3.Renderer = TextCellType3
        Me.FpSpread.NamedStyles.AddRange(New FarPoint.Win.Spread.NamedStyle() {NamedStyle1, NamedStyle2, NamedStyle3})
        Me.FpSpread.RowSplitBoxPolicy = FarPoint.Win.Spread.SplitBoxPolicy.Never
        Me.FpSpread.SelectionBlockOptions = CType(10, FarPoint.Win.Spread.SelectionBlockOptions)
        Me.FpSpread.Sheets.AddRange(New FarPoint.Win.Spread.SheetView() {Me.FpSpread_Sheet1})
        Me.FpSpread.Size = New System.Drawing.Size(378, 331)
        Me.FpSpread.TabIndex = 22
        Me.FpSpread.VerticalScrollBar.Buttons = New FarPoint.Win.Spread.FpScrollBarButtonCollection("BackwardLineButton,ThumbTrack,ForwardLineButton")
        Me.FpSpread.VerticalScrollBar.Name = ""
        Me.FpSpread.VerticalScrollBar.Renderer = DefaultScrollBarRenderer2
        Me.FpSpread.VerticalScrollBar.TabIndex = 7
        Me.FpSpread.VerticalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.AsNeeded
        Me.FpSpread.SetViewportLeftColumn(0, 0, 1)
        Me.FpSpread.SetActiveViewport(0, 0, -1)
        '
        'FpSpread_Sheet1
        '
        Me.FpSpread_Sheet1.Reset()
        Me.FpSpread_Sheet1.SheetName = "Sheet1"
        '  Formulas and custom names must be loaded with R1C1 reference style
        Me.FpSpread_Sheet1.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.R1C1
        Me.FpSpread_Sheet1.ColumnCount = 3
        Me.FpSpread_Sheet1.RowCount = 15
        Me.FpSpread_Sheet1.Cells.Get(0, 0).Value = "11"
        Me.FpSpread_Sheet1.Cells.Get(1, 0).Value = "12"
        Me.FpSpread_Sheet1.Cells.Get(2, 0).Value = "13"
        Me.FpSpread_Sheet1.Cells.Get(3, 0).Value = "14"
        Me.FpSpread_Sheet1.Cells.Get(4, 0).Value = "15"
        Me.FpSpread_Sheet1.Cells.Get(5, 0).Value = "16"
        Me.FpSpread_Sheet1.Cells.Get(6, 0).Value = "17"
        Me.FpSpread_Sheet1.Cells.Get(7, 0).Value = "18"
        Me.FpSpread_Sheet1.Cells.Get(8, 0).Value = "19"
        Me.FpSpread_Sheet1.Cells.Get(9, 0).Value = "20"
        Me.FpSpread_Sheet1.Cells.Get(10, 0).Value = "21"
        Me.FpSpread_Sheet1.Cells.Get(11, 0).Value = "22"
        Me.FpSpread_Sheet1.Cells.Get(12, 0).Value = "23"
        Me.FpSpread_Sheet1.Cells.Get(13, 0).Value = "24"
        Me.FpSpread_Sheet1.Cells.Get(14, 0).Value = "25"
        Me.FpSpread_Sheet1.ColumnFooter.Columns.Default.Resizable = False
        Me.FpSpread_Sheet1.ColumnHeader.Cells.Get(0, 0).StyleName = "HeaderText"
        Me.FpSpread_Sheet1.ColumnHeader.Cells.Get(0, 0).Value = "CH"
        Me.FpSpread_Sheet1.ColumnHeader.Cells.Get(0, 1).StyleName = "HeaderText"
        Me.FpSpread_Sheet1.ColumnHeader.Cells.Get(0, 1).Value = "IF WIRELESS STATUS"
        Me.FpSpread_Sheet1.ColumnHeader.Cells.Get(0, 2).StyleName = "HeaderText"
        Me.FpSpread_Sheet1.ColumnHeader.Cells.Get(0, 2).Value = "TOOL WIRELESS STATUS"
        Me.FpSpread_Sheet1.ColumnHeader.Columns.Default.Resizable = False
        Me.FpSpread_Sheet1.ColumnHeader.Rows.Get(0).Height = 23.0!
        Me.FpSpread_Sheet1.Columns.Default.Resizable = False
        Me.FpSpread_Sheet1.Columns.Get(0).Label = "CH"
        Me.FpSpread_Sheet1.Columns.Get(0).StyleName = "DisabledText"
        Me.FpSpread_Sheet1.Columns.Get(0).Width = 50.0!
        Me.FpSpread_Sheet1.Columns.Get(1).Label = "IF WIRELESS STATUS"
        Me.FpSpread_Sheet1.Columns.Get(1).StyleName = "EnabledText"
        Me.FpSpread_Sheet1.Columns.Get(1).Width = 160.0!
        Me.FpSpread_Sheet1.Columns.Get(2).Label = "TOOL WIRELESS STATUS"
        Me.FpSpread_Sheet1.Columns.Get(2).StyleName = "EnabledText"
        Me.FpSpread_Sheet1.Columns.Get(2).Width = 160.0!
        Me.FpSpread_Sheet1.FrozenColumnCount = 1
        Me.FpSpread_Sheet1.GrayAreaBackColor = System.Drawing.Color.DarkGray
        Me.FpSpread_Sheet1.RowHeader.Columns.Default.Resizable = False
        Me.FpSpread_Sheet1.RowHeader.Visible = False
        Me.FpSpread_Sheet1.SelectionPolicy = FarPoint.Win.Spread.Model.SelectionPolicy.Single
        Me.FpSpread_Sheet1.SelectionStyle = CType(0, FarPoint.Win.Spread.SelectionStyles)
        Me.FpSpread_Sheet1.SelectionUnit = FarPoint.Win.Spread.Model.SelectionUnit.Row
        Me.FpSpread_Sheet1.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.A1
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 1
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.FpSpread, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Panel1, 0, 1)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 2
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 45.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(384, 382)
        Me.TableLayoutPanel1.TabIndex = 23
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.btnFileSave)
        Me.Panel1.Controls.Add(Me.btnClose)
        Me.Panel1.Controls.Add(Me.btnStart)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(3, 340)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(378, 39)
        Me.Panel1.TabIndex = 23
        '
        'btnFileSave
        '
        Me.btnFileSave.Location = New System.Drawing.Point(89, 3)
        Me.btnFileSave.Name = "btnFileSave"
        Me.btnFileSave.Size = New System.Drawing.Size(80, 30)
        Me.btnFileSave.TabIndex = 4
        Me.btnFileSave.Text = "File Save"
        Me.btnFileSave.UseVisualStyleBackColor = True
        '
        'btnClose
        '
        Me.btnClose.Location = New System.Drawing.Point(295, 3)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(80, 30)
        Me.btnClose.TabIndex = 3
        Me.btnClose.Text = "Close"
        Me.btnClose.UseVisualStyleBackColor = True
        '
        'Timer2
        '
        Me.Timer2.Enabled = True
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(3, 3)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(80, 30)
        Me.Button1.TabIndex = 0
        Me.Button1.Text = "start"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'Button3
        '
        Me.Button3.Location = New System.Drawing.Point(310, 3)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(80, 30)
        Me.Button3.TabIndex = 3
        Me.Button3.Text = "Close"
        Me.Button3.UseVisualStyleBackColor = True
        '
        'Button2
        '
        Me.Button2.Location = New System.Drawing.Point(89, 3)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(80, 30)
        Me.Button2.TabIndex = 1
        Me.Button2.Text = "stop"
        Me.Button2.UseVisualStyleBackColor = True
        '
        'frmEnergyScan
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(384, 382)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.MaximizeBox = False
        Me.MaximumSize = New System.Drawing.Size(400, 435)
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(400, 215)
        Me.Name = "frmEnergyScan"
        Me.Text = "frmEnergyScan"
        CType(Me.FpSpread, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.FpSpread_Sheet1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents btnStart As System.Windows.Forms.Button
    Friend WithEvents FpSpread As FarPoint.Win.Spread.FpSpread
    Friend WithEvents FpSpread_Sheet1 As FarPoint.Win.Spread.SheetView
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents Timer2 As System.Windows.Forms.Timer
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Button3 As System.Windows.Forms.Button
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents btnFileSave As System.Windows.Forms.Button
End Class
