<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmUserManagement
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
        Dim StyleInfo As FarPoint.Win.Spread.DefaultScrollBarRenderer = New FarPoint.Win.Spread.DefaultScrollBarRenderer()
        Dim StyleInfo2 As FarPoint.Win.Spread.DefaultScrollBarRenderer
        Dim NamedStyle1 As FarPoint.Win.Spread.NamedStyle = New FarPoint.Win.Spread.NamedStyle("StyleText")
        Dim LineBorder1 As FarPoint.Win.LineBorder = New FarPoint.Win.LineBorder(System.Drawing.SystemColors.WindowFrame, 1, False, False, True, True)
        Dim NamedStyle2 As FarPoint.Win.Spread.NamedStyle
        Dim resources As System.ComponentModel.ComponentResourceManager
        Dim CellType1 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        NamedStyle2 = New FarPoint.Win.Spread.NamedStyle("HeaderText")
        Dim LineBorder2 As FarPoint.Win.LineBorder = New FarPoint.Win.LineBorder(System.Drawing.SystemColors.WindowFrame, 1, False, False, True, True)
        Dim CellType2 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        StyleInfo2 = New FarPoint.Win.Spread.DefaultScrollBarRenderer()
        resources = New System.ComponentModel.ComponentResourceManager(GetType(FrmUserManagement))
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Chk = New System.Windows.Forms.CheckBox()
        Me.Btn_New = New System.Windows.Forms.Button()
        Me.Btn_Del = New System.Windows.Forms.Button()
        Me.Btn_Close = New System.Windows.Forms.Button()
        Me.Btn_OK = New System.Windows.Forms.Button()
        Me.FpSpread = New FarPoint.Win.Spread.FpSpread()
        Me.FpSpread_Sheet1 = New FarPoint.Win.Spread.SheetView()
        CType(Me.FpSpread, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.FpSpread_Sheet1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label1.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label1.ImageIndex = 0
        Me.Label1.Location = New System.Drawing.Point(12, 9)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(278, 35)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "セキュリティの設定または変更を行います"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Chk
        '
        Me.Chk.AutoSize = True
        Me.Chk.Location = New System.Drawing.Point(12, 223)
        Me.Chk.Name = "Chk"
        Me.Chk.Size = New System.Drawing.Size(156, 16)
        Me.Chk.TabIndex = 2
        Me.Chk.Text = "パスワード機能を有効にする"
        Me.Chk.UseVisualStyleBackColor = True
        '
        'Btn_New
        '
        Me.Btn_New.Location = New System.Drawing.Point(237, 47)
        Me.Btn_New.Name = "Btn_New"
        Me.Btn_New.Size = New System.Drawing.Size(80, 25)
        Me.Btn_New.TabIndex = 3
        Me.Btn_New.Tag = "0"
        Me.Btn_New.Text = "新規作成"
        Me.Btn_New.UseVisualStyleBackColor = True
        '
        'Btn_Del
        '
        Me.Btn_Del.Enabled = False
        Me.Btn_Del.Location = New System.Drawing.Point(237, 86)
        Me.Btn_Del.Name = "Btn_Del"
        Me.Btn_Del.Size = New System.Drawing.Size(80, 25)
        Me.Btn_Del.TabIndex = 4
        Me.Btn_Del.Tag = "1"
        Me.Btn_Del.Text = "削除"
        Me.Btn_Del.UseVisualStyleBackColor = True
        '
        'Btn_Close
        '
        Me.Btn_Close.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Btn_Close.Location = New System.Drawing.Point(237, 125)
        Me.Btn_Close.Name = "Btn_Close"
        Me.Btn_Close.Size = New System.Drawing.Size(80, 25)
        Me.Btn_Close.TabIndex = 5
        Me.Btn_Close.Tag = "2"
        Me.Btn_Close.Text = "キャンセル"
        Me.Btn_Close.UseVisualStyleBackColor = True
        '
        'Btn_OK
        '
        Me.Btn_OK.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Btn_OK.Location = New System.Drawing.Point(237, 163)
        Me.Btn_OK.Name = "Btn_OK"
        Me.Btn_OK.Size = New System.Drawing.Size(80, 25)
        Me.Btn_OK.TabIndex = 6
        Me.Btn_OK.Tag = "3"
        Me.Btn_OK.Text = "OK"
        Me.Btn_OK.UseVisualStyleBackColor = True
        '
        'FpSpread
        '
        Me.FpSpread.AccessibleDescription = "FpSpread, Sheet1, Row 0, Column 0, "
        Me.FpSpread.AllowUserZoom = False
        Me.FpSpread.AutoClipboard = False
        Me.FpSpread.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.FpSpread.ColumnSplitBoxPolicy = FarPoint.Win.Spread.SplitBoxPolicy.Never
        Me.FpSpread.HorizontalScrollBar.Buttons = New FarPoint.Win.Spread.FpScrollBarButtonCollection("BackwardLineButton,ThumbTrack,ForwardLineButton")
        Me.FpSpread.HorizontalScrollBar.Name = ""
        Me.FpSpread.HorizontalScrollBar.Renderer = StyleInfo
        Me.FpSpread.HorizontalScrollBar.TabIndex = 2
        Me.FpSpread.HorizontalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.AsNeeded
        Me.FpSpread.Location = New System.Drawing.Point(12, 47)
        Me.FpSpread.Name = "FpSpread"
        NamedStyle1.BackColor = System.Drawing.Color.White
        NamedStyle1.Border = LineBorder1
        CellType1.ReadOnly = True
        CellType1.Static = True
        NamedStyle1.CellType = CellType1
        NamedStyle1.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        NamedStyle1.HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
        NamedStyle1.NoteIndicatorColor = System.Drawing.Color.Red
        NamedStyle1.Renderer = CellType1
        NamedStyle1.VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        NamedStyle2.BackColor = System.Drawing.Color.Cyan
        NamedStyle2.Border = LineBorder2
        CellType2.ReadOnly = True
        CellType2.Static = True
        NamedStyle2.CellType = CellType2
        NamedStyle2.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        NamedStyle2.HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
        NamedStyle2.NoteIndicatorColor = System.Drawing.Color.Red
        NamedStyle2.Renderer = CellType2
        NamedStyle2.VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.FpSpread.NamedStyles.AddRange(New FarPoint.Win.Spread.NamedStyle() {NamedStyle1, NamedStyle2})
        Me.FpSpread.RowSplitBoxPolicy = FarPoint.Win.Spread.SplitBoxPolicy.Never
        Me.FpSpread.SelectionBlockOptions = CType((FarPoint.Win.Spread.SelectionBlockOptions.Rows Or FarPoint.Win.Spread.SelectionBlockOptions.Sheet), FarPoint.Win.Spread.SelectionBlockOptions)
        Me.FpSpread.Sheets.AddRange(New FarPoint.Win.Spread.SheetView() {Me.FpSpread_Sheet1})
        Me.FpSpread.Size = New System.Drawing.Size(219, 156)
        Me.FpSpread.TabIndex = 20
        Me.FpSpread.VerticalScrollBar.Buttons = New FarPoint.Win.Spread.FpScrollBarButtonCollection("BackwardLineButton,ThumbTrack,ForwardLineButton")
        Me.FpSpread.VerticalScrollBar.Name = ""
        Me.FpSpread.VerticalScrollBar.Renderer = StyleInfo2
        Me.FpSpread.VerticalScrollBar.TabIndex = 1
        '
        'FpSpread_Sheet1
        '
        Me.FpSpread_Sheet1.Reset()
        Me.FpSpread_Sheet1.SheetName = "Sheet1"
        Me.FpSpread_Sheet1.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.R1C1
        Me.FpSpread_Sheet1.ColumnCount = 4
        Me.FpSpread_Sheet1.RowCount = 5
        Me.FpSpread_Sheet1.ColumnFooter.Columns.Default.Resizable = False
        Me.FpSpread_Sheet1.ColumnHeader.Cells.Get(0, 0).StyleName = "HeaderText"
        Me.FpSpread_Sheet1.ColumnHeader.Cells.Get(0, 0).Value = "User Name"
        Me.FpSpread_Sheet1.ColumnHeader.Cells.Get(0, 1).StyleName = "HeaderText"
        Me.FpSpread_Sheet1.ColumnHeader.Cells.Get(0, 1).Value = "User Level"
        Me.FpSpread_Sheet1.ColumnHeader.Cells.Get(0, 2).StyleName = "HeaderText"
        Me.FpSpread_Sheet1.ColumnHeader.Columns.Default.Resizable = False
        Me.FpSpread_Sheet1.Columns.Default.Resizable = False
        Me.FpSpread_Sheet1.Columns.Get(0).Label = "User Name"
        Me.FpSpread_Sheet1.Columns.Get(0).StyleName = "StyleText"
        Me.FpSpread_Sheet1.Columns.Get(0).Width = 120.0!
        Me.FpSpread_Sheet1.Columns.Get(1).Label = "User Level"
        Me.FpSpread_Sheet1.Columns.Get(1).StyleName = "StyleText"
        Me.FpSpread_Sheet1.Columns.Get(1).Width = 80.0!
        Me.FpSpread_Sheet1.Columns.Get(2).StyleName = "StyleText"
        Me.FpSpread_Sheet1.Columns.Get(2).Visible = False
        Me.FpSpread_Sheet1.Columns.Get(2).Width = 40.0!
        Me.FpSpread_Sheet1.Columns.Get(3).StyleName = "StyleText"
        Me.FpSpread_Sheet1.Columns.Get(3).Visible = False
        Me.FpSpread_Sheet1.GrayAreaBackColor = System.Drawing.Color.DarkGray
        Me.FpSpread_Sheet1.RowHeader.Columns.Default.Resizable = False
        Me.FpSpread_Sheet1.RowHeader.Visible = False
        Me.FpSpread_Sheet1.SelectionStyle = FarPoint.Win.Spread.SelectionStyles.None
        Me.FpSpread_Sheet1.SelectionUnit = FarPoint.Win.Spread.Model.SelectionUnit.Row
        Me.FpSpread_Sheet1.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.A1
        '
        'FrmUserManagement
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(331, 252)
        Me.Controls.Add(Me.FpSpread)
        Me.Controls.Add(Me.Btn_OK)
        Me.Controls.Add(Me.Btn_Close)
        Me.Controls.Add(Me.Btn_Del)
        Me.Controls.Add(Me.Btn_New)
        Me.Controls.Add(Me.Chk)
        Me.Controls.Add(Me.Label1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Name = "FrmUserManagement"
        Me.Text = "ユーザ管理"
        CType(Me.FpSpread, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.FpSpread_Sheet1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Chk As System.Windows.Forms.CheckBox
    Friend WithEvents Btn_New As System.Windows.Forms.Button
    Friend WithEvents Btn_Del As System.Windows.Forms.Button
    Friend WithEvents Btn_Close As System.Windows.Forms.Button
    Friend WithEvents Btn_OK As System.Windows.Forms.Button
    Friend WithEvents FpSpread As FarPoint.Win.Spread.FpSpread
    Friend WithEvents FpSpread_Sheet1 As FarPoint.Win.Spread.SheetView
End Class
