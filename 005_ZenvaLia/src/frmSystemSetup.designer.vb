<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSystemSetup
    Inherits System.Windows.Forms.Form

    'Form はコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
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
        Dim DefaultFocusIndicatorRenderer1 As FarPoint.Win.Spread.DefaultFocusIndicatorRenderer = New FarPoint.Win.Spread.DefaultFocusIndicatorRenderer
        Dim DefaultScrollBarRenderer1 As FarPoint.Win.Spread.DefaultScrollBarRenderer = New FarPoint.Win.Spread.DefaultScrollBarRenderer
        Dim NamedStyle1 As FarPoint.Win.Spread.NamedStyle = New FarPoint.Win.Spread.NamedStyle("StyleHeader")
        Dim LineBorder1 As FarPoint.Win.LineBorder = New FarPoint.Win.LineBorder(System.Drawing.SystemColors.WindowFrame, 1, False, False, True, True)
        Dim TextCellType1 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim NamedStyle2 As FarPoint.Win.Spread.NamedStyle = New FarPoint.Win.Spread.NamedStyle("StyleText")
        Dim LineBorder2 As FarPoint.Win.LineBorder = New FarPoint.Win.LineBorder(System.Drawing.SystemColors.WindowFrame, 1, False, False, True, True)
        Dim TextCellType2 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim DefaultScrollBarRenderer2 As FarPoint.Win.Spread.DefaultScrollBarRenderer = New FarPoint.Win.Spread.DefaultScrollBarRenderer
        Dim DefaultFocusIndicatorRenderer2 As FarPoint.Win.Spread.DefaultFocusIndicatorRenderer = New FarPoint.Win.Spread.DefaultFocusIndicatorRenderer
        Dim DefaultScrollBarRenderer3 As FarPoint.Win.Spread.DefaultScrollBarRenderer = New FarPoint.Win.Spread.DefaultScrollBarRenderer
        Dim NamedStyle3 As FarPoint.Win.Spread.NamedStyle = New FarPoint.Win.Spread.NamedStyle("StyleHeader")
        Dim LineBorder3 As FarPoint.Win.LineBorder = New FarPoint.Win.LineBorder(System.Drawing.SystemColors.WindowFrame, 1, False, False, True, True)
        Dim TextCellType3 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim NamedStyle4 As FarPoint.Win.Spread.NamedStyle = New FarPoint.Win.Spread.NamedStyle("StyleText")
        Dim LineBorder4 As FarPoint.Win.LineBorder = New FarPoint.Win.LineBorder(System.Drawing.SystemColors.WindowFrame, 1, False, False, True, True)
        Dim TextCellType4 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim DefaultScrollBarRenderer4 As FarPoint.Win.Spread.DefaultScrollBarRenderer = New FarPoint.Win.Spread.DefaultScrollBarRenderer
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmSystemSetup))
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel
        Me.LabelMoniCol = New ZenvaLia.ctlBlinkLabel
        Me.Update_Button = New System.Windows.Forms.Button
        Me.OK_Button = New System.Windows.Forms.Button
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel
        Me.TabControl1 = New System.Windows.Forms.TabControl
        Me.TabCntrlInfo = New System.Windows.Forms.TabPage
        Me.FpSpread1 = New FarPoint.Win.Spread.FpSpread
        Me.FpSpread1_Sheet1 = New FarPoint.Win.Spread.SheetView
        Me.TabSTrayInfo = New System.Windows.Forms.TabPage
        Me.FpSpread2 = New FarPoint.Win.Spread.FpSpread
        Me.ShSocektTrayInfo = New FarPoint.Win.Spread.SheetView
        Me.TableLayoutPanel1.SuspendLayout()
        Me.TableLayoutPanel2.SuspendLayout()
        Me.TabControl1.SuspendLayout()
        Me.TabCntrlInfo.SuspendLayout()
        CType(Me.FpSpread1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.FpSpread1_Sheet1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabSTrayInfo.SuspendLayout()
        CType(Me.FpSpread2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ShSocektTrayInfo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel1.ColumnCount = 4
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 34.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 51.39665!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 48.60335!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 42.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.LabelMoniCol, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Update_Button, 1, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.OK_Button, 2, 0)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(554, 170)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(250, 34)
        Me.TableLayoutPanel1.TabIndex = 10
        '
        'LabelMoniCol
        '
        Me.LabelMoniCol.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.LabelMoniCol.BackColor = System.Drawing.SystemColors.Control
        Me.LabelMoniCol.Location = New System.Drawing.Point(3, 8)
        Me.LabelMoniCol.Name = "LabelMoniCol"
        Me.LabelMoniCol.Size = New System.Drawing.Size(20, 18)
        Me.LabelMoniCol.TabIndex = 30
        Me.LabelMoniCol.Text = "CtlBlinkLabel1"
        '
        'Update_Button
        '
        Me.Update_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Update_Button.Location = New System.Drawing.Point(38, 4)
        Me.Update_Button.Name = "Update_Button"
        Me.Update_Button.Size = New System.Drawing.Size(80, 25)
        Me.Update_Button.TabIndex = 0
        Me.Update_Button.Text = "更新"
        '
        'OK_Button
        '
        Me.OK_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.OK_Button.Location = New System.Drawing.Point(126, 4)
        Me.OK_Button.Name = "OK_Button"
        Me.OK_Button.Size = New System.Drawing.Size(78, 25)
        Me.OK_Button.TabIndex = 0
        Me.OK_Button.Text = "nClose"
        '
        'TableLayoutPanel2
        '
        Me.TableLayoutPanel2.ColumnCount = 1
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel2.Controls.Add(Me.TabControl1, 0, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.TableLayoutPanel1, 0, 1)
        Me.TableLayoutPanel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel2.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        Me.TableLayoutPanel2.RowCount = 2
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 41.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel2.Size = New System.Drawing.Size(807, 207)
        Me.TableLayoutPanel2.TabIndex = 12
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabCntrlInfo)
        Me.TabControl1.Controls.Add(Me.TabSTrayInfo)
        Me.TabControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControl1.Location = New System.Drawing.Point(3, 3)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(801, 160)
        Me.TabControl1.TabIndex = 13
        '
        'TabCntrlInfo
        '
        Me.TabCntrlInfo.Controls.Add(Me.FpSpread1)
        Me.TabCntrlInfo.Location = New System.Drawing.Point(4, 22)
        Me.TabCntrlInfo.Name = "TabCntrlInfo"
        Me.TabCntrlInfo.Padding = New System.Windows.Forms.Padding(3)
        Me.TabCntrlInfo.Size = New System.Drawing.Size(793, 134)
        Me.TabCntrlInfo.TabIndex = 0
        Me.TabCntrlInfo.Text = "Controller Info"
        Me.TabCntrlInfo.UseVisualStyleBackColor = True
        '
        'FpSpread1
        '
        Me.FpSpread1.AccessibleDescription = "FpSpread1, Sheet1, Row 0, Column 0, "
        Me.FpSpread1.AllowUserZoom = False
        Me.FpSpread1.AutoClipboard = False
        Me.FpSpread1.BorderCollapse = FarPoint.Win.Spread.BorderCollapse.Collapse
        Me.FpSpread1.ColumnSplitBoxPolicy = FarPoint.Win.Spread.SplitBoxPolicy.Never
        Me.FpSpread1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.FpSpread1.FocusRenderer = DefaultFocusIndicatorRenderer1
        Me.FpSpread1.HorizontalScrollBar.Buttons = New FarPoint.Win.Spread.FpScrollBarButtonCollection("BackwardLineButton,ThumbTrack,ForwardLineButton")
        Me.FpSpread1.HorizontalScrollBar.Name = ""
        Me.FpSpread1.HorizontalScrollBar.Renderer = DefaultScrollBarRenderer1
        Me.FpSpread1.HorizontalScrollBar.TabIndex = 10
        Me.FpSpread1.HorizontalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.Never
        Me.FpSpread1.Location = New System.Drawing.Point(3, 3)
        Me.FpSpread1.Name = "FpSpread1"
        NamedStyle1.BackColor = System.Drawing.Color.Cyan
        NamedStyle1.Border = LineBorder1
        NamedStyle1.CanFocus = False
        TextCellType1.Multiline = True
        TextCellType1.ReadOnly = True
        TextCellType1.Static = True
        TextCellType1.WordWrap = True
        NamedStyle1.CellType = TextCellType1
        NamedStyle1.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        NamedStyle1.HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        NamedStyle1.NoteIndicatorColor = System.Drawing.Color.Red
        NamedStyle1.Renderer = TextCellType1
        NamedStyle1.VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        NamedStyle2.BackColor = System.Drawing.Color.White
        NamedStyle2.Border = LineBorder2
        TextCellType2.ReadOnly = True
        TextCellType2.Static = True
        NamedStyle2.CellType = TextCellType2
        NamedStyle2.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        NamedStyle2.HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        NamedStyle2.NoteIndicatorColor = System.Drawing.Color.Red
        NamedStyle2.Renderer = TextCellType2
        NamedStyle2.VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.FpSpread1.NamedStyles.AddRange(New FarPoint.Win.Spread.NamedStyle() {NamedStyle1, NamedStyle2})
        Me.FpSpread1.RowSplitBoxPolicy = FarPoint.Win.Spread.SplitBoxPolicy.Never
        Me.FpSpread1.ScrollBarTrackPolicy = FarPoint.Win.Spread.ScrollBarTrackPolicy.Both
        Me.FpSpread1.Sheets.AddRange(New FarPoint.Win.Spread.SheetView() {Me.FpSpread1_Sheet1})
        Me.FpSpread1.Size = New System.Drawing.Size(787, 128)
        Me.FpSpread1.TabIndex = 12
        Me.FpSpread1.VerticalScrollBar.Buttons = New FarPoint.Win.Spread.FpScrollBarButtonCollection("BackwardLineButton,ThumbTrack,ForwardLineButton")
        Me.FpSpread1.VerticalScrollBar.Name = ""
        Me.FpSpread1.VerticalScrollBar.Renderer = DefaultScrollBarRenderer2
        Me.FpSpread1.VerticalScrollBar.TabIndex = 11
        Me.FpSpread1.VerticalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.Never
        '
        'FpSpread1_Sheet1
        '
        Me.FpSpread1_Sheet1.Reset()
        Me.FpSpread1_Sheet1.SheetName = "Sheet1"
        Me.FpSpread1_Sheet1.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.R1C1
        Me.FpSpread1_Sheet1.ColumnCount = 16
        Me.FpSpread1_Sheet1.RowCount = 1
        '
        'FpSpread1_Sheet1.ActiveSkin
        '
        Me.FpSpread1_Sheet1.ActiveSkin = FarPoint.Win.Spread.DefaultSkins.Classic
        Me.FpSpread1_Sheet1.AutoCalculation = False
        '
        'FpSpread1_Sheet1.ColumnFooter.DefaultStyle
        '
        Me.FpSpread1_Sheet1.ColumnFooter.Columns.Default.Resizable = False
        Me.FpSpread1_Sheet1.ColumnFooter.Columns.Default.VisualStyles = FarPoint.Win.VisualStyles.Off
        Me.FpSpread1_Sheet1.ColumnFooter.DefaultStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.FpSpread1_Sheet1.ColumnFooter.DefaultStyle.Parent = "HeaderDefault"
        Me.FpSpread1_Sheet1.ColumnFooter.Rows.Default.VisualStyles = FarPoint.Win.VisualStyles.Off
        '
        'FpSpread1_Sheet1.ColumnFooterSheetCornerStyle
        '
        Me.FpSpread1_Sheet1.ColumnFooterSheetCornerStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.FpSpread1_Sheet1.ColumnFooterSheetCornerStyle.Parent = "HeaderDefault"
        '
        'FpSpread1_Sheet1.ColumnHeader
        '
        Me.FpSpread1_Sheet1.ColumnHeader.AutoText = FarPoint.Win.Spread.HeaderAutoText.Blank
        Me.FpSpread1_Sheet1.ColumnHeader.Cells.Get(0, 0).StyleName = "StyleHeader"
        Me.FpSpread1_Sheet1.ColumnHeader.Cells.Get(0, 0).Value = "SPD"
        Me.FpSpread1_Sheet1.ColumnHeader.Cells.Get(0, 1).StyleName = "StyleHeader"
        Me.FpSpread1_Sheet1.ColumnHeader.Cells.Get(0, 1).Value = "TOOL TYPE"
        Me.FpSpread1_Sheet1.ColumnHeader.Cells.Get(0, 2).StyleName = "StyleHeader"
        Me.FpSpread1_Sheet1.ColumnHeader.Cells.Get(0, 2).Value = "GEAR RATIO"
        Me.FpSpread1_Sheet1.ColumnHeader.Cells.Get(0, 3).StyleName = "StyleHeader"
        Me.FpSpread1_Sheet1.ColumnHeader.Cells.Get(0, 3).Value = "EXT. RATIO"
        Me.FpSpread1_Sheet1.ColumnHeader.Cells.Get(0, 4).StyleName = "StyleHeader"
        Me.FpSpread1_Sheet1.ColumnHeader.Cells.Get(0, 4).Value = "INITIAL ZERO"
        Me.FpSpread1_Sheet1.ColumnHeader.Cells.Get(0, 5).StyleName = "StyleHeader"
        Me.FpSpread1_Sheet1.ColumnHeader.Cells.Get(0, 5).Value = "CHECK.F"
        Me.FpSpread1_Sheet1.ColumnHeader.Cells.Get(0, 6).StyleName = "StyleHeader"
        Me.FpSpread1_Sheet1.ColumnHeader.Cells.Get(0, 6).Value = "TOOL SERIAL NO."
        Me.FpSpread1_Sheet1.ColumnHeader.Cells.Get(0, 7).StyleName = "StyleHeader"
        Me.FpSpread1_Sheet1.ColumnHeader.Cells.Get(0, 7).Value = "CYCLE COUNT"
        Me.FpSpread1_Sheet1.ColumnHeader.Cells.Get(0, 8).StyleName = "StyleHeader"
        Me.FpSpread1_Sheet1.ColumnHeader.Cells.Get(0, 8).Value = "CONTROLLER SERIAL NO."
        Me.FpSpread1_Sheet1.ColumnHeader.Cells.Get(0, 9).StyleName = "StyleHeader"
        Me.FpSpread1_Sheet1.ColumnHeader.Cells.Get(0, 9).Value = "CONTROLLER SOFTVERSION"
        Me.FpSpread1_Sheet1.ColumnHeader.Cells.Get(0, 11).Value = "TOOL SOFT VERSION"
        Me.FpSpread1_Sheet1.ColumnHeader.Cells.Get(0, 12).Value = "SERVO SOFT VERSION"
        Me.FpSpread1_Sheet1.ColumnHeader.Cells.Get(0, 13).Value = "DISPLAY SOFT VERSION"
        Me.FpSpread1_Sheet1.ColumnHeader.Cells.Get(0, 14).Value = "TOOL WIRELESS SOFT VERSION"
        Me.FpSpread1_Sheet1.ColumnHeader.Cells.Get(0, 15).Value = "IF WIRELESS SOFT VERSION"
        Me.FpSpread1_Sheet1.ColumnHeader.Columns.Default.CanFocus = False
        Me.FpSpread1_Sheet1.ColumnHeader.Columns.Default.Resizable = False
        Me.FpSpread1_Sheet1.ColumnHeader.Columns.Default.VisualStyles = FarPoint.Win.VisualStyles.On
        Me.FpSpread1_Sheet1.ColumnHeader.DefaultStyle.BackColor = System.Drawing.Color.Cyan
        Me.FpSpread1_Sheet1.ColumnHeader.DefaultStyle.CanFocus = False
        Me.FpSpread1_Sheet1.ColumnHeader.DefaultStyle.HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.FpSpread1_Sheet1.ColumnHeader.DefaultStyle.Locked = False
        Me.FpSpread1_Sheet1.ColumnHeader.DefaultStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.FpSpread1_Sheet1.ColumnHeader.DefaultStyle.Parent = "HeaderDefault"
        Me.FpSpread1_Sheet1.ColumnHeader.DefaultStyle.VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.FpSpread1_Sheet1.ColumnHeader.DefaultStyle.VisualStyles = FarPoint.Win.VisualStyles.On
        Me.FpSpread1_Sheet1.ColumnHeader.Rows.Default.CanFocus = False
        Me.FpSpread1_Sheet1.ColumnHeader.Rows.Default.VisualStyles = FarPoint.Win.VisualStyles.On
        Me.FpSpread1_Sheet1.ColumnHeader.Rows.Get(0).Height = 33.0!
        '
        'FpSpread1_Sheet1.Columns.Default
        '
        Me.FpSpread1_Sheet1.Columns.Default.Resizable = False
        '
        'FpSpread1_Sheet1.Columns.Get(0)
        '
        Me.FpSpread1_Sheet1.Columns.Get(0).Label = "SPD"
        Me.FpSpread1_Sheet1.Columns.Get(0).StyleName = "StyleText"
        Me.FpSpread1_Sheet1.Columns.Get(0).Width = 40.0!
        '
        'FpSpread1_Sheet1.Columns.Get(1)
        '
        Me.FpSpread1_Sheet1.Columns.Get(1).Label = "TOOL TYPE"
        Me.FpSpread1_Sheet1.Columns.Get(1).StyleName = "StyleText"
        Me.FpSpread1_Sheet1.Columns.Get(1).Width = 100.0!
        '
        'FpSpread1_Sheet1.Columns.Get(2)
        '
        Me.FpSpread1_Sheet1.Columns.Get(2).Label = "GEAR RATIO"
        Me.FpSpread1_Sheet1.Columns.Get(2).StyleName = "StyleText"
        Me.FpSpread1_Sheet1.Columns.Get(2).Width = 70.0!
        '
        'FpSpread1_Sheet1.Columns.Get(3)
        '
        Me.FpSpread1_Sheet1.Columns.Get(3).Label = "EXT. RATIO"
        Me.FpSpread1_Sheet1.Columns.Get(3).StyleName = "StyleText"
        Me.FpSpread1_Sheet1.Columns.Get(3).Width = 70.0!
        '
        'FpSpread1_Sheet1.Columns.Get(4)
        '
        Me.FpSpread1_Sheet1.Columns.Get(4).Label = "INITIAL ZERO"
        Me.FpSpread1_Sheet1.Columns.Get(4).StyleName = "StyleText"
        Me.FpSpread1_Sheet1.Columns.Get(4).Width = 70.0!
        '
        'FpSpread1_Sheet1.Columns.Get(5)
        '
        Me.FpSpread1_Sheet1.Columns.Get(5).Label = "CHECK.F"
        Me.FpSpread1_Sheet1.Columns.Get(5).StyleName = "StyleText"
        Me.FpSpread1_Sheet1.Columns.Get(5).Width = 70.0!
        '
        'FpSpread1_Sheet1.Columns.Get(6)
        '
        Me.FpSpread1_Sheet1.Columns.Get(6).Label = "TOOL SERIAL NO."
        Me.FpSpread1_Sheet1.Columns.Get(6).StyleName = "StyleText"
        Me.FpSpread1_Sheet1.Columns.Get(6).Width = 80.0!
        '
        'FpSpread1_Sheet1.Columns.Get(7)
        '
        Me.FpSpread1_Sheet1.Columns.Get(7).Label = "CYCLE COUNT"
        Me.FpSpread1_Sheet1.Columns.Get(7).StyleName = "StyleText"
        Me.FpSpread1_Sheet1.Columns.Get(7).Width = 70.0!
        '
        'FpSpread1_Sheet1.Columns.Get(8)
        '
        Me.FpSpread1_Sheet1.Columns.Get(8).Label = "CONTROLLER SERIAL NO."
        Me.FpSpread1_Sheet1.Columns.Get(8).StyleName = "StyleText"
        Me.FpSpread1_Sheet1.Columns.Get(8).Width = 95.0!
        '
        'FpSpread1_Sheet1.Columns.Get(9)
        '
        Me.FpSpread1_Sheet1.Columns.Get(9).Label = "CONTROLLER SOFTVERSION"
        Me.FpSpread1_Sheet1.Columns.Get(9).StyleName = "StyleText"
        Me.FpSpread1_Sheet1.Columns.Get(9).Width = 95.0!
        '
        'FpSpread1_Sheet1.Columns.Get(10)
        '
        Me.FpSpread1_Sheet1.Columns.Get(10).Visible = False
        '
        'FpSpread1_Sheet1.Columns.Get(11)
        '
        Me.FpSpread1_Sheet1.Columns.Get(11).Label = "TOOL SOFT VERSION"
        Me.FpSpread1_Sheet1.Columns.Get(11).StyleName = "StyleText"
        Me.FpSpread1_Sheet1.Columns.Get(11).Width = 80.0!
        '
        'FpSpread1_Sheet1.Columns.Get(12)
        '
        Me.FpSpread1_Sheet1.Columns.Get(12).Label = "SERVO SOFT VERSION"
        Me.FpSpread1_Sheet1.Columns.Get(12).StyleName = "StyleText"
        Me.FpSpread1_Sheet1.Columns.Get(12).Width = 80.0!
        '
        'FpSpread1_Sheet1.Columns.Get(13)
        '
        Me.FpSpread1_Sheet1.Columns.Get(13).Label = "DISPLAY SOFT VERSION"
        Me.FpSpread1_Sheet1.Columns.Get(13).StyleName = "StyleText"
        Me.FpSpread1_Sheet1.Columns.Get(13).Width = 90.0!
        '
        'FpSpread1_Sheet1.Columns.Get(14)
        '
        Me.FpSpread1_Sheet1.Columns.Get(14).Label = "TOOL WIRELESS SOFT VERSION"
        Me.FpSpread1_Sheet1.Columns.Get(14).StyleName = "StyleText"
        Me.FpSpread1_Sheet1.Columns.Get(14).Width = 100.0!
        '
        'FpSpread1_Sheet1.Columns.Get(15)
        '
        Me.FpSpread1_Sheet1.Columns.Get(15).Label = "IF WIRELESS SOFT VERSION"
        Me.FpSpread1_Sheet1.Columns.Get(15).StyleName = "StyleText"
        Me.FpSpread1_Sheet1.Columns.Get(15).Width = 90.0!
        '
        'FpSpread1_Sheet1.DefaultStyle
        '
        Me.FpSpread1_Sheet1.DefaultStyle.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.FpSpread1_Sheet1.DefaultStyle.HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.FpSpread1_Sheet1.DefaultStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.FpSpread1_Sheet1.DefaultStyle.Parent = "DataAreaDefault"
        Me.FpSpread1_Sheet1.DefaultStyle.VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        '
        'FpSpread1_Sheet1.FilterBar.DefaultStyle
        '
        Me.FpSpread1_Sheet1.FilterBar.DefaultStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.FpSpread1_Sheet1.FilterBar.DefaultStyle.Parent = "FilterBarDefault"
        '
        'FpSpread1_Sheet1.FilterBarHeaderStyle
        '
        Me.FpSpread1_Sheet1.FilterBarHeaderStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.FpSpread1_Sheet1.FilterBarHeaderStyle.Parent = "RowHeaderDefault"
        Me.FpSpread1_Sheet1.GrayAreaBackColor = System.Drawing.Color.DarkGray
        Me.FpSpread1_Sheet1.HorizontalGridLine = New FarPoint.Win.Spread.GridLine(FarPoint.Win.Spread.GridLineType.Flat, System.Drawing.Color.Black, System.Drawing.SystemColors.ControlLightLight, System.Drawing.SystemColors.ControlDark, 1)
        Me.FpSpread1_Sheet1.OperationMode = FarPoint.Win.Spread.OperationMode.ReadOnly
        '
        'FpSpread1_Sheet1.RowHeader
        '
        Me.FpSpread1_Sheet1.RowHeader.AutoText = FarPoint.Win.Spread.HeaderAutoText.Numbers
        Me.FpSpread1_Sheet1.RowHeader.Columns.Default.Resizable = False
        Me.FpSpread1_Sheet1.RowHeader.Columns.Default.VisualStyles = FarPoint.Win.VisualStyles.Off
        Me.FpSpread1_Sheet1.RowHeader.DefaultStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.FpSpread1_Sheet1.RowHeader.DefaultStyle.Parent = "HeaderDefault"
        Me.FpSpread1_Sheet1.RowHeader.Rows.Default.Resizable = False
        Me.FpSpread1_Sheet1.RowHeader.Rows.Default.VisualStyles = FarPoint.Win.VisualStyles.Off
        Me.FpSpread1_Sheet1.RowHeader.Visible = False
        '
        'FpSpread1_Sheet1.Rows.Default
        '
        Me.FpSpread1_Sheet1.Rows.Default.Resizable = False
        Me.FpSpread1_Sheet1.SelectionStyle = FarPoint.Win.Spread.SelectionStyles.SelectionColors
        '
        'FpSpread1_Sheet1.SheetCornerStyle
        '
        Me.FpSpread1_Sheet1.SheetCornerStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.FpSpread1_Sheet1.SheetCornerStyle.Parent = "HeaderDefault"
        Me.FpSpread1_Sheet1.VerticalGridLine = New FarPoint.Win.Spread.GridLine(FarPoint.Win.Spread.GridLineType.Flat, System.Drawing.Color.Black, System.Drawing.SystemColors.ControlLightLight, System.Drawing.SystemColors.ControlDark, 1)
        Me.FpSpread1_Sheet1.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.A1
        '
        'TabSTrayInfo
        '
        Me.TabSTrayInfo.Controls.Add(Me.FpSpread2)
        Me.TabSTrayInfo.Location = New System.Drawing.Point(4, 22)
        Me.TabSTrayInfo.Name = "TabSTrayInfo"
        Me.TabSTrayInfo.Padding = New System.Windows.Forms.Padding(3)
        Me.TabSTrayInfo.Size = New System.Drawing.Size(793, 134)
        Me.TabSTrayInfo.TabIndex = 1
        Me.TabSTrayInfo.Text = "Socket Tray Info"
        Me.TabSTrayInfo.UseVisualStyleBackColor = True
        '
        'FpSpread2
        '
        Me.FpSpread2.AccessibleDescription = "FpSpread2, Sheet1, Row 0, Column 0, "
        Me.FpSpread2.AllowUserZoom = False
        Me.FpSpread2.AutoClipboard = False
        Me.FpSpread2.BorderCollapse = FarPoint.Win.Spread.BorderCollapse.Collapse
        Me.FpSpread2.ColumnSplitBoxPolicy = FarPoint.Win.Spread.SplitBoxPolicy.Never
        Me.FpSpread2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.FpSpread2.FocusRenderer = DefaultFocusIndicatorRenderer2
        Me.FpSpread2.HorizontalScrollBar.Buttons = New FarPoint.Win.Spread.FpScrollBarButtonCollection("BackwardLineButton,ThumbTrack,ForwardLineButton")
        Me.FpSpread2.HorizontalScrollBar.Name = ""
        Me.FpSpread2.HorizontalScrollBar.Renderer = DefaultScrollBarRenderer3
        Me.FpSpread2.HorizontalScrollBar.TabIndex = 14
        Me.FpSpread2.HorizontalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.Never
        Me.FpSpread2.Location = New System.Drawing.Point(3, 3)
        Me.FpSpread2.Name = "FpSpread2"
        NamedStyle3.BackColor = System.Drawing.Color.Cyan
        NamedStyle3.Border = LineBorder3
        NamedStyle3.CanFocus = False
        TextCellType3.Multiline = True
        TextCellType3.ReadOnly = True
        TextCellType3.Static = True
        TextCellType3.WordWrap = True
        NamedStyle3.CellType = TextCellType3
        NamedStyle3.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        NamedStyle3.HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        NamedStyle3.NoteIndicatorColor = System.Drawing.Color.Red
        NamedStyle3.Renderer = TextCellType3
        NamedStyle3.VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        NamedStyle4.BackColor = System.Drawing.Color.White
        NamedStyle4.Border = LineBorder4
        TextCellType4.ReadOnly = True
        TextCellType4.Static = True
        NamedStyle4.CellType = TextCellType4
        NamedStyle4.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        NamedStyle4.HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        NamedStyle4.NoteIndicatorColor = System.Drawing.Color.Red
        NamedStyle4.Renderer = TextCellType4
        NamedStyle4.VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.FpSpread2.NamedStyles.AddRange(New FarPoint.Win.Spread.NamedStyle() {NamedStyle3, NamedStyle4})
        Me.FpSpread2.RowSplitBoxPolicy = FarPoint.Win.Spread.SplitBoxPolicy.Never
        Me.FpSpread2.ScrollBarTrackPolicy = FarPoint.Win.Spread.ScrollBarTrackPolicy.Both
        Me.FpSpread2.Sheets.AddRange(New FarPoint.Win.Spread.SheetView() {Me.ShSocektTrayInfo})
        Me.FpSpread2.Size = New System.Drawing.Size(787, 128)
        Me.FpSpread2.TabIndex = 13
        Me.FpSpread2.VerticalScrollBar.Buttons = New FarPoint.Win.Spread.FpScrollBarButtonCollection("BackwardLineButton,ThumbTrack,ForwardLineButton")
        Me.FpSpread2.VerticalScrollBar.Name = ""
        Me.FpSpread2.VerticalScrollBar.Renderer = DefaultScrollBarRenderer4
        Me.FpSpread2.VerticalScrollBar.TabIndex = 15
        Me.FpSpread2.VerticalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.Never
        '
        'ShSocektTrayInfo
        '
        Me.ShSocektTrayInfo.Reset()
        Me.ShSocektTrayInfo.SheetName = "Sheet1"
        Me.ShSocektTrayInfo.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.R1C1
        Me.ShSocektTrayInfo.ColumnCount = 4
        Me.ShSocektTrayInfo.RowCount = 1
        '
        'ShSocektTrayInfo.ActiveSkin
        '
        Me.ShSocektTrayInfo.ActiveSkin = FarPoint.Win.Spread.DefaultSkins.Classic
        Me.ShSocektTrayInfo.AutoCalculation = False
        '
        'ShSocektTrayInfo.ColumnFooter.DefaultStyle
        '
        Me.ShSocektTrayInfo.ColumnFooter.Columns.Default.Resizable = False
        Me.ShSocektTrayInfo.ColumnFooter.Columns.Default.VisualStyles = FarPoint.Win.VisualStyles.Off
        Me.ShSocektTrayInfo.ColumnFooter.DefaultStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.ShSocektTrayInfo.ColumnFooter.DefaultStyle.Parent = "HeaderDefault"
        Me.ShSocektTrayInfo.ColumnFooter.Rows.Default.VisualStyles = FarPoint.Win.VisualStyles.Off
        '
        'ShSocektTrayInfo.ColumnFooterSheetCornerStyle
        '
        Me.ShSocektTrayInfo.ColumnFooterSheetCornerStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.ShSocektTrayInfo.ColumnFooterSheetCornerStyle.Parent = "HeaderDefault"
        '
        'ShSocektTrayInfo.ColumnHeader
        '
        Me.ShSocektTrayInfo.ColumnHeader.AutoText = FarPoint.Win.Spread.HeaderAutoText.Blank
        Me.ShSocektTrayInfo.ColumnHeader.Cells.Get(0, 0).StyleName = "StyleHeader"
        Me.ShSocektTrayInfo.ColumnHeader.Cells.Get(0, 0).Value = "NO"
        Me.ShSocektTrayInfo.ColumnHeader.Cells.Get(0, 1).StyleName = "StyleHeader"
        Me.ShSocektTrayInfo.ColumnHeader.Cells.Get(0, 1).Value = "SOCKET TRAY TYPE"
        Me.ShSocektTrayInfo.ColumnHeader.Cells.Get(0, 2).StyleName = "StyleHeader"
        Me.ShSocektTrayInfo.ColumnHeader.Cells.Get(0, 2).Value = "SOCKET TRAY SERIAL NO."
        Me.ShSocektTrayInfo.ColumnHeader.Cells.Get(0, 3).StyleName = "StyleHeader"
        Me.ShSocektTrayInfo.ColumnHeader.Cells.Get(0, 3).Value = "SOCKET TRAY SOFTVERSION"
        Me.ShSocektTrayInfo.ColumnHeader.Columns.Default.CanFocus = False
        Me.ShSocektTrayInfo.ColumnHeader.Columns.Default.Resizable = False
        Me.ShSocektTrayInfo.ColumnHeader.Columns.Default.VisualStyles = FarPoint.Win.VisualStyles.On
        Me.ShSocektTrayInfo.ColumnHeader.DefaultStyle.BackColor = System.Drawing.Color.Cyan
        Me.ShSocektTrayInfo.ColumnHeader.DefaultStyle.CanFocus = False
        Me.ShSocektTrayInfo.ColumnHeader.DefaultStyle.HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.ShSocektTrayInfo.ColumnHeader.DefaultStyle.Locked = False
        Me.ShSocektTrayInfo.ColumnHeader.DefaultStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.ShSocektTrayInfo.ColumnHeader.DefaultStyle.Parent = "HeaderDefault"
        Me.ShSocektTrayInfo.ColumnHeader.DefaultStyle.VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.ShSocektTrayInfo.ColumnHeader.DefaultStyle.VisualStyles = FarPoint.Win.VisualStyles.On
        Me.ShSocektTrayInfo.ColumnHeader.Rows.Default.CanFocus = False
        Me.ShSocektTrayInfo.ColumnHeader.Rows.Default.VisualStyles = FarPoint.Win.VisualStyles.On
        Me.ShSocektTrayInfo.ColumnHeader.Rows.Get(0).Height = 33.0!
        '
        'ShSocektTrayInfo.Columns.Default
        '
        Me.ShSocektTrayInfo.Columns.Default.Resizable = False
        '
        'ShSocektTrayInfo.Columns.Get(0)
        '
        Me.ShSocektTrayInfo.Columns.Get(0).Label = "NO"
        Me.ShSocektTrayInfo.Columns.Get(0).StyleName = "StyleText"
        Me.ShSocektTrayInfo.Columns.Get(0).Width = 40.0!
        '
        'ShSocektTrayInfo.Columns.Get(1)
        '
        Me.ShSocektTrayInfo.Columns.Get(1).Label = "SOCKET TRAY TYPE"
        Me.ShSocektTrayInfo.Columns.Get(1).StyleName = "StyleText"
        Me.ShSocektTrayInfo.Columns.Get(1).Width = 100.0!
        '
        'ShSocektTrayInfo.Columns.Get(2)
        '
        Me.ShSocektTrayInfo.Columns.Get(2).Label = "SOCKET TRAY SERIAL NO."
        Me.ShSocektTrayInfo.Columns.Get(2).StyleName = "StyleText"
        Me.ShSocektTrayInfo.Columns.Get(2).Width = 100.0!
        '
        'ShSocektTrayInfo.Columns.Get(3)
        '
        Me.ShSocektTrayInfo.Columns.Get(3).Label = "SOCKET TRAY SOFTVERSION"
        Me.ShSocektTrayInfo.Columns.Get(3).StyleName = "StyleText"
        Me.ShSocektTrayInfo.Columns.Get(3).Width = 100.0!
        '
        'ShSocektTrayInfo.DefaultStyle
        '
        Me.ShSocektTrayInfo.DefaultStyle.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ShSocektTrayInfo.DefaultStyle.HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.ShSocektTrayInfo.DefaultStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.ShSocektTrayInfo.DefaultStyle.Parent = "DataAreaDefault"
        Me.ShSocektTrayInfo.DefaultStyle.VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        '
        'ShSocektTrayInfo.FilterBar.DefaultStyle
        '
        Me.ShSocektTrayInfo.FilterBar.DefaultStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.ShSocektTrayInfo.FilterBar.DefaultStyle.Parent = "FilterBarDefault"
        '
        'ShSocektTrayInfo.FilterBarHeaderStyle
        '
        Me.ShSocektTrayInfo.FilterBarHeaderStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.ShSocektTrayInfo.FilterBarHeaderStyle.Parent = "RowHeaderDefault"
        Me.ShSocektTrayInfo.GrayAreaBackColor = System.Drawing.Color.DarkGray
        Me.ShSocektTrayInfo.HorizontalGridLine = New FarPoint.Win.Spread.GridLine(FarPoint.Win.Spread.GridLineType.Flat, System.Drawing.Color.Black, System.Drawing.SystemColors.ControlLightLight, System.Drawing.SystemColors.ControlDark, 1)
        Me.ShSocektTrayInfo.OperationMode = FarPoint.Win.Spread.OperationMode.ReadOnly
        '
        'ShSocektTrayInfo.RowHeader
        '
        Me.ShSocektTrayInfo.RowHeader.AutoText = FarPoint.Win.Spread.HeaderAutoText.Numbers
        Me.ShSocektTrayInfo.RowHeader.Columns.Default.Resizable = False
        Me.ShSocektTrayInfo.RowHeader.Columns.Default.VisualStyles = FarPoint.Win.VisualStyles.Off
        Me.ShSocektTrayInfo.RowHeader.DefaultStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.ShSocektTrayInfo.RowHeader.DefaultStyle.Parent = "HeaderDefault"
        Me.ShSocektTrayInfo.RowHeader.Rows.Default.Resizable = False
        Me.ShSocektTrayInfo.RowHeader.Rows.Default.VisualStyles = FarPoint.Win.VisualStyles.Off
        Me.ShSocektTrayInfo.RowHeader.Visible = False
        '
        'ShSocektTrayInfo.Rows.Default
        '
        Me.ShSocektTrayInfo.Rows.Default.Resizable = False
        Me.ShSocektTrayInfo.SelectionStyle = FarPoint.Win.Spread.SelectionStyles.SelectionColors
        '
        'ShSocektTrayInfo.SheetCornerStyle
        '
        Me.ShSocektTrayInfo.SheetCornerStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.ShSocektTrayInfo.SheetCornerStyle.Parent = "HeaderDefault"
        Me.ShSocektTrayInfo.VerticalGridLine = New FarPoint.Win.Spread.GridLine(FarPoint.Win.Spread.GridLineType.Flat, System.Drawing.Color.Black, System.Drawing.SystemColors.ControlLightLight, System.Drawing.SystemColors.ControlDark, 1)
        Me.ShSocektTrayInfo.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.A1
        '
        'frmSystemSetup
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(807, 207)
        Me.Controls.Add(Me.TableLayoutPanel2)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmSystemSetup"
        Me.Text = "システム情報"
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.TabControl1.ResumeLayout(False)
        Me.TabCntrlInfo.ResumeLayout(False)
        CType(Me.FpSpread1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.FpSpread1_Sheet1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabSTrayInfo.ResumeLayout(False)
        CType(Me.FpSpread2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ShSocektTrayInfo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents TableLayoutPanel2 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Update_Button As System.Windows.Forms.Button
    Friend WithEvents LabelMoniCol As ZenvaLia.ctlBlinkLabel
    Friend WithEvents FpSpread1 As FarPoint.Win.Spread.FpSpread
    Friend WithEvents FpSpread1_Sheet1 As FarPoint.Win.Spread.SheetView
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents TabCntrlInfo As System.Windows.Forms.TabPage
    Friend WithEvents TabSTrayInfo As System.Windows.Forms.TabPage
    Friend WithEvents FpSpread2 As FarPoint.Win.Spread.FpSpread
    Friend WithEvents ShSocektTrayInfo As FarPoint.Win.Spread.SheetView

End Class
