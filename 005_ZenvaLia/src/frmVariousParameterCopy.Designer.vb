<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmVariousParameterCopy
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
        Dim NamedStyle1 As FarPoint.Win.Spread.NamedStyle = New FarPoint.Win.Spread.NamedStyle("DisabledText")
        Dim LineBorder2 As FarPoint.Win.LineBorder = New FarPoint.Win.LineBorder(System.Drawing.SystemColors.WindowFrame, 1, False, False, True, True)
        Dim TextCellType2 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim NamedStyle2 As FarPoint.Win.Spread.NamedStyle = New FarPoint.Win.Spread.NamedStyle("HeaderText")
        Dim LineBorder3 As FarPoint.Win.LineBorder = New FarPoint.Win.LineBorder(System.Drawing.SystemColors.WindowFrame, 1, False, False, True, True)
        Dim TextCellType3 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim NamedStyle3 As FarPoint.Win.Spread.NamedStyle = New FarPoint.Win.Spread.NamedStyle("EnabledCheck")
        Dim LineBorder4 As FarPoint.Win.LineBorder = New FarPoint.Win.LineBorder(System.Drawing.SystemColors.WindowFrame, 1, False, False, True, True)
        Dim CheckBoxCellType2 As FarPoint.Win.Spread.CellType.CheckBoxCellType = New FarPoint.Win.Spread.CellType.CheckBoxCellType
        Dim NamedStyle4 As FarPoint.Win.Spread.NamedStyle = New FarPoint.Win.Spread.NamedStyle("DisabledCheck")
        Dim LineBorder5 As FarPoint.Win.LineBorder = New FarPoint.Win.LineBorder(System.Drawing.SystemColors.WindowFrame, 1, False, False, True, True)
        Dim CheckBoxCellType1 As FarPoint.Win.Spread.CellType.CheckBoxCellType = New FarPoint.Win.Spread.CellType.CheckBoxCellType
        Dim NamedStyle5 As FarPoint.Win.Spread.NamedStyle = New FarPoint.Win.Spread.NamedStyle("RowText")
        Dim LineBorder6 As FarPoint.Win.LineBorder = New FarPoint.Win.LineBorder(System.Drawing.SystemColors.WindowFrame, 1, False, False, True, True)
        Dim TextCellType1 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim NamedStyle6 As FarPoint.Win.Spread.NamedStyle = New FarPoint.Win.Spread.NamedStyle("BaseText")
        Dim LineBorder7 As FarPoint.Win.LineBorder = New FarPoint.Win.LineBorder(System.Drawing.SystemColors.WindowFrame)
        Dim TextCellType4 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim NamedStyle7 As FarPoint.Win.Spread.NamedStyle = New FarPoint.Win.Spread.NamedStyle("BaseCheck")
        Dim LineBorder8 As FarPoint.Win.LineBorder = New FarPoint.Win.LineBorder(System.Drawing.SystemColors.WindowFrame)
        Dim CheckBoxCellType3 As FarPoint.Win.Spread.CellType.CheckBoxCellType = New FarPoint.Win.Spread.CellType.CheckBoxCellType
        Dim LineBorder1 As FarPoint.Win.LineBorder = New FarPoint.Win.LineBorder(System.Drawing.SystemColors.WindowFrame, 1, False, False, True, False)
        Dim TextCellType5 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Me.CheckBoxAll = New System.Windows.Forms.CheckBox
        Me.LabelTo = New System.Windows.Forms.Label
        Me.ButtonExec = New System.Windows.Forms.Button
        Me.TextBoxMoto = New System.Windows.Forms.TextBox
        Me.Cancel_Button = New System.Windows.Forms.Button
        Me.LabelFrom = New System.Windows.Forms.Label
        Me.FpSpread = New FarPoint.Win.Spread.FpSpread
        Me.FpSpread_Sheet1 = New FarPoint.Win.Spread.SheetView
        CType(Me.FpSpread, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.FpSpread_Sheet1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'CheckBoxAll
        '
        Me.CheckBoxAll.AutoSize = True
        Me.CheckBoxAll.Location = New System.Drawing.Point(303, 5)
        Me.CheckBoxAll.Name = "CheckBoxAll"
        Me.CheckBoxAll.Size = New System.Drawing.Size(59, 16)
        Me.CheckBoxAll.TabIndex = 14
        Me.CheckBoxAll.Text = "全JOB"
        Me.CheckBoxAll.UseVisualStyleBackColor = True
        Me.CheckBoxAll.Visible = False
        '
        'LabelTo
        '
        Me.LabelTo.AutoSize = True
        Me.LabelTo.Location = New System.Drawing.Point(181, 5)
        Me.LabelTo.Name = "LabelTo"
        Me.LabelTo.Size = New System.Drawing.Size(67, 12)
        Me.LabelTo.TabIndex = 19
        Me.LabelTo.Text = "コピー先JOB"
        '
        'ButtonExec
        '
        Me.ButtonExec.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ButtonExec.Location = New System.Drawing.Point(96, 33)
        Me.ButtonExec.Name = "ButtonExec"
        Me.ButtonExec.Size = New System.Drawing.Size(69, 58)
        Me.ButtonExec.TabIndex = 17
        Me.ButtonExec.Text = "コピー実行"
        Me.ButtonExec.UseVisualStyleBackColor = True
        '
        'TextBoxMoto
        '
        Me.TextBoxMoto.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.TextBoxMoto.Location = New System.Drawing.Point(12, 53)
        Me.TextBoxMoto.MaxLength = 2
        Me.TextBoxMoto.Name = "TextBoxMoto"
        Me.TextBoxMoto.ReadOnly = True
        Me.TextBoxMoto.Size = New System.Drawing.Size(59, 19)
        Me.TextBoxMoto.TabIndex = 13
        '
        'Cancel_Button
        '
        Me.Cancel_Button.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Cancel_Button.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cancel_Button.Location = New System.Drawing.Point(275, 416)
        Me.Cancel_Button.Name = "Cancel_Button"
        Me.Cancel_Button.Size = New System.Drawing.Size(100, 25)
        Me.Cancel_Button.TabIndex = 0
        Me.Cancel_Button.Text = "nCancel"
        '
        'LabelFrom
        '
        Me.LabelFrom.AutoSize = True
        Me.LabelFrom.Location = New System.Drawing.Point(10, 9)
        Me.LabelFrom.Name = "LabelFrom"
        Me.LabelFrom.Size = New System.Drawing.Size(67, 12)
        Me.LabelFrom.TabIndex = 18
        Me.LabelFrom.Text = "コピー元JOB"
        '
        'FpSpread
        '
        Me.FpSpread.AccessibleDescription = "FpSpread, Sheet1, Row 0, Column 0, 1 - 20"
        Me.FpSpread.AllowUserZoom = False
        Me.FpSpread.AutoClipboard = False
        Me.FpSpread.BackColor = System.Drawing.Color.Transparent
        Me.FpSpread.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.FpSpread.ColumnSplitBoxPolicy = FarPoint.Win.Spread.SplitBoxPolicy.Never
        Me.FpSpread.HorizontalScrollBar.Buttons = New FarPoint.Win.Spread.FpScrollBarButtonCollection("BackwardLineButton,ThumbTrack,ForwardLineButton")
        Me.FpSpread.HorizontalScrollBar.Name = ""
        Me.FpSpread.HorizontalScrollBar.Renderer = New FarPoint.Win.Spread.DefaultScrollBarRenderer
        Me.FpSpread.HorizontalScrollBar.TabIndex = 2
        Me.FpSpread.HorizontalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.Always
        Me.FpSpread.Location = New System.Drawing.Point(183, 24)
        Me.FpSpread.Name = "FpSpread"
        NamedStyle1.BackColor = System.Drawing.Color.LightGray
        NamedStyle1.Border = LineBorder2
        NamedStyle1.CanFocus = False
        TextCellType2.ReadOnly = True
        TextCellType2.Static = True
        NamedStyle1.CellType = TextCellType2
        NamedStyle1.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        NamedStyle1.HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Right
        NamedStyle1.ImeMode = System.Windows.Forms.ImeMode.Disable
        NamedStyle1.NoteIndicatorColor = System.Drawing.Color.Red
        NamedStyle1.Renderer = TextCellType2
        NamedStyle1.VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        NamedStyle2.BackColor = System.Drawing.Color.Cyan
        NamedStyle2.Border = LineBorder3
        NamedStyle2.CanFocus = False
        TextCellType3.ReadOnly = True
        TextCellType3.Static = True
        NamedStyle2.CellType = TextCellType3
        NamedStyle2.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        NamedStyle2.HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
        NamedStyle2.NoteIndicatorColor = System.Drawing.Color.Red
        NamedStyle2.Renderer = TextCellType3
        NamedStyle3.BackColor = System.Drawing.Color.White
        NamedStyle3.Border = LineBorder4
        NamedStyle3.CellPadding.Left = 5
        CheckBoxCellType2.TextTrue = "USE"
        NamedStyle3.CellType = CheckBoxCellType2
        NamedStyle3.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        NamedStyle3.NoteIndicatorColor = System.Drawing.Color.Red
        NamedStyle3.Renderer = CheckBoxCellType2
        NamedStyle4.BackColor = System.Drawing.Color.LightGray
        NamedStyle4.Border = LineBorder5
        NamedStyle4.CellPadding.Left = 5
        CheckBoxCellType1.TextTrue = "USE"
        NamedStyle4.CellType = CheckBoxCellType1
        NamedStyle4.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        NamedStyle4.Locked = True
        NamedStyle4.NoteIndicatorColor = System.Drawing.Color.Red
        NamedStyle4.Renderer = CheckBoxCellType1
        NamedStyle5.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        NamedStyle5.Border = LineBorder6
        NamedStyle5.CanFocus = False
        NamedStyle5.CellPadding.Right = 10
        TextCellType1.ReadOnly = True
        TextCellType1.Static = True
        NamedStyle5.CellType = TextCellType1
        NamedStyle5.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        NamedStyle5.HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Right
        NamedStyle5.ImeMode = System.Windows.Forms.ImeMode.Disable
        NamedStyle5.NoteIndicatorColor = System.Drawing.Color.Red
        NamedStyle5.Renderer = TextCellType1
        NamedStyle5.VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        NamedStyle6.BackColor = System.Drawing.Color.Blue
        NamedStyle6.Border = LineBorder7
        NamedStyle6.CanFocus = False
        NamedStyle6.CellType = TextCellType4
        NamedStyle6.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!)
        NamedStyle6.HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Right
        NamedStyle6.ImeMode = System.Windows.Forms.ImeMode.Disable
        NamedStyle6.NoteIndicatorColor = System.Drawing.Color.Red
        NamedStyle6.Renderer = TextCellType4
        NamedStyle6.VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        NamedStyle7.BackColor = System.Drawing.Color.Blue
        NamedStyle7.Border = LineBorder8
        NamedStyle7.CanFocus = False
        NamedStyle7.CellType = CheckBoxCellType3
        NamedStyle7.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!)
        NamedStyle7.Locked = True
        NamedStyle7.NoteIndicatorColor = System.Drawing.Color.Red
        NamedStyle7.Renderer = CheckBoxCellType3
        Me.FpSpread.NamedStyles.AddRange(New FarPoint.Win.Spread.NamedStyle() {NamedStyle1, NamedStyle2, NamedStyle3, NamedStyle4, NamedStyle5, NamedStyle6, NamedStyle7})
        Me.FpSpread.RowSplitBoxPolicy = FarPoint.Win.Spread.SplitBoxPolicy.Never
        Me.FpSpread.ScrollBarTrackPolicy = FarPoint.Win.Spread.ScrollBarTrackPolicy.Both
        Me.FpSpread.SelectionBlockOptions = CType((FarPoint.Win.Spread.SelectionBlockOptions.Columns Or FarPoint.Win.Spread.SelectionBlockOptions.Sheet), FarPoint.Win.Spread.SelectionBlockOptions)
        Me.FpSpread.Sheets.AddRange(New FarPoint.Win.Spread.SheetView() {Me.FpSpread_Sheet1})
        Me.FpSpread.Size = New System.Drawing.Size(190, 380)
        Me.FpSpread.TabIndex = 23
        Me.FpSpread.VerticalScrollBar.Buttons = New FarPoint.Win.Spread.FpScrollBarButtonCollection("BackwardLineButton,ThumbTrack,ForwardLineButton")
        Me.FpSpread.VerticalScrollBar.Name = ""
        Me.FpSpread.VerticalScrollBar.Renderer = New FarPoint.Win.Spread.DefaultScrollBarRenderer
        Me.FpSpread.VerticalScrollBar.TabIndex = 1
        Me.FpSpread.SetViewportLeftColumn(0, 0, 1)
        Me.FpSpread.SetActiveViewport(0, 0, -1)
        '
        'FpSpread_Sheet1
        '
        Me.FpSpread_Sheet1.Reset()
        Me.FpSpread_Sheet1.SheetName = "Sheet1"
        '  Formulas and custom names must be loaded with R1C1 reference style
        Me.FpSpread_Sheet1.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.R1C1
        Me.FpSpread_Sheet1.ColumnCount = 2
        Me.FpSpread_Sheet1.RowCount = 104
        Me.FpSpread_Sheet1.Cells.Get(0, 0).ColumnSpan = 2
        Me.FpSpread_Sheet1.Cells.Get(0, 0).StyleName = "HeaderText"
        Me.FpSpread_Sheet1.Cells.Get(0, 0).Value = "1 - 20"
        Me.FpSpread_Sheet1.Cells.Get(0, 1).StyleName = "HeaderText"
        Me.FpSpread_Sheet1.Cells.Get(1, 0).Value = "1"
        Me.FpSpread_Sheet1.Cells.Get(1, 1).Value = 0
        Me.FpSpread_Sheet1.Cells.Get(2, 0).Value = "2"
        Me.FpSpread_Sheet1.Cells.Get(3, 0).Value = "3"
        Me.FpSpread_Sheet1.Cells.Get(4, 0).Value = "4"
        Me.FpSpread_Sheet1.Cells.Get(5, 0).Value = "5"
        Me.FpSpread_Sheet1.Cells.Get(6, 0).Value = "6"
        Me.FpSpread_Sheet1.Cells.Get(7, 0).Value = "7"
        Me.FpSpread_Sheet1.Cells.Get(8, 0).Value = "8"
        Me.FpSpread_Sheet1.Cells.Get(9, 0).Value = "9"
        Me.FpSpread_Sheet1.Cells.Get(10, 0).Value = "10"
        Me.FpSpread_Sheet1.Cells.Get(11, 0).Value = "11"
        Me.FpSpread_Sheet1.Cells.Get(12, 0).Value = "12"
        Me.FpSpread_Sheet1.Cells.Get(13, 0).Value = "13"
        Me.FpSpread_Sheet1.Cells.Get(14, 0).Value = "14"
        Me.FpSpread_Sheet1.Cells.Get(15, 0).Value = "15"
        Me.FpSpread_Sheet1.Cells.Get(16, 0).Value = "16"
        Me.FpSpread_Sheet1.Cells.Get(17, 0).Value = "17"
        Me.FpSpread_Sheet1.Cells.Get(18, 0).Value = "18"
        Me.FpSpread_Sheet1.Cells.Get(19, 0).Value = "19"
        Me.FpSpread_Sheet1.Cells.Get(20, 0).Value = "20"
        Me.FpSpread_Sheet1.Cells.Get(21, 0).ColumnSpan = 2
        Me.FpSpread_Sheet1.Cells.Get(21, 0).StyleName = "HeaderText"
        Me.FpSpread_Sheet1.Cells.Get(21, 0).Value = "21 - 40"
        Me.FpSpread_Sheet1.Cells.Get(22, 0).Value = "1"
        Me.FpSpread_Sheet1.Cells.Get(23, 0).Value = "2"
        Me.FpSpread_Sheet1.Cells.Get(24, 0).Value = "3"
        Me.FpSpread_Sheet1.Cells.Get(25, 0).Value = "4"
        Me.FpSpread_Sheet1.Cells.Get(26, 0).Value = "5"
        Me.FpSpread_Sheet1.Cells.Get(27, 0).Value = "6"
        Me.FpSpread_Sheet1.Cells.Get(28, 0).Value = "7"
        Me.FpSpread_Sheet1.Cells.Get(29, 0).Value = "8"
        Me.FpSpread_Sheet1.Cells.Get(30, 0).Value = "9"
        Me.FpSpread_Sheet1.Cells.Get(31, 0).Value = "10"
        Me.FpSpread_Sheet1.Cells.Get(32, 0).Value = "11"
        Me.FpSpread_Sheet1.Cells.Get(33, 0).Value = "12"
        Me.FpSpread_Sheet1.Cells.Get(34, 0).Value = "13"
        Me.FpSpread_Sheet1.Cells.Get(35, 0).Value = "14"
        Me.FpSpread_Sheet1.Cells.Get(36, 0).Value = "15"
        Me.FpSpread_Sheet1.Cells.Get(37, 0).Value = "16"
        Me.FpSpread_Sheet1.Cells.Get(38, 0).Value = "17"
        Me.FpSpread_Sheet1.Cells.Get(39, 0).Value = "18"
        Me.FpSpread_Sheet1.Cells.Get(40, 0).Value = "19"
        Me.FpSpread_Sheet1.Cells.Get(41, 0).Value = "20"
        Me.FpSpread_Sheet1.Cells.Get(42, 0).ColumnSpan = 2
        Me.FpSpread_Sheet1.Cells.Get(42, 0).StyleName = "HeaderText"
        Me.FpSpread_Sheet1.Cells.Get(42, 0).Value = "41 - 60"
        Me.FpSpread_Sheet1.Cells.Get(43, 0).Value = "1"
        Me.FpSpread_Sheet1.Cells.Get(44, 0).Value = "2"
        Me.FpSpread_Sheet1.Cells.Get(45, 0).Value = "3"
        Me.FpSpread_Sheet1.Cells.Get(46, 0).Value = "4"
        Me.FpSpread_Sheet1.Cells.Get(47, 0).Value = "5"
        Me.FpSpread_Sheet1.Cells.Get(48, 0).Value = "6"
        Me.FpSpread_Sheet1.Cells.Get(49, 0).Value = "7"
        Me.FpSpread_Sheet1.Cells.Get(50, 0).Value = "8"
        Me.FpSpread_Sheet1.Cells.Get(51, 0).Value = "9"
        Me.FpSpread_Sheet1.Cells.Get(52, 0).Value = "10"
        Me.FpSpread_Sheet1.Cells.Get(53, 0).Value = "11"
        Me.FpSpread_Sheet1.Cells.Get(54, 0).Value = "12"
        Me.FpSpread_Sheet1.Cells.Get(55, 0).Value = "13"
        Me.FpSpread_Sheet1.Cells.Get(56, 0).Value = "14"
        Me.FpSpread_Sheet1.Cells.Get(57, 0).Value = "15"
        Me.FpSpread_Sheet1.Cells.Get(58, 0).Value = "16"
        Me.FpSpread_Sheet1.Cells.Get(59, 0).Value = "17"
        Me.FpSpread_Sheet1.Cells.Get(60, 0).Value = "18"
        Me.FpSpread_Sheet1.Cells.Get(61, 0).Value = "19"
        Me.FpSpread_Sheet1.Cells.Get(62, 0).Value = "20"
        Me.FpSpread_Sheet1.Cells.Get(63, 0).ColumnSpan = 2
        Me.FpSpread_Sheet1.Cells.Get(63, 0).StyleName = "HeaderText"
        Me.FpSpread_Sheet1.Cells.Get(63, 0).Value = "61 - 80"
        Me.FpSpread_Sheet1.Cells.Get(64, 0).Value = "1"
        Me.FpSpread_Sheet1.Cells.Get(65, 0).Value = "2"
        Me.FpSpread_Sheet1.Cells.Get(66, 0).Value = "3"
        Me.FpSpread_Sheet1.Cells.Get(67, 0).Value = "4"
        Me.FpSpread_Sheet1.Cells.Get(68, 0).Value = "5"
        Me.FpSpread_Sheet1.Cells.Get(69, 0).Value = "6"
        Me.FpSpread_Sheet1.Cells.Get(70, 0).Value = "7"
        Me.FpSpread_Sheet1.Cells.Get(71, 0).Value = "8"
        Me.FpSpread_Sheet1.Cells.Get(72, 0).Value = "9"
        Me.FpSpread_Sheet1.Cells.Get(73, 0).Value = "10"
        Me.FpSpread_Sheet1.Cells.Get(74, 0).Value = "11"
        Me.FpSpread_Sheet1.Cells.Get(75, 0).Value = "12"
        Me.FpSpread_Sheet1.Cells.Get(76, 0).Value = "13"
        Me.FpSpread_Sheet1.Cells.Get(77, 0).Value = "14"
        Me.FpSpread_Sheet1.Cells.Get(78, 0).Value = "15"
        Me.FpSpread_Sheet1.Cells.Get(79, 0).Value = "16"
        Me.FpSpread_Sheet1.Cells.Get(80, 0).Value = "17"
        Me.FpSpread_Sheet1.Cells.Get(81, 0).Value = "18"
        Me.FpSpread_Sheet1.Cells.Get(82, 0).Value = "19"
        Me.FpSpread_Sheet1.Cells.Get(83, 0).Value = "20"
        Me.FpSpread_Sheet1.Cells.Get(84, 0).ColumnSpan = 2
        Me.FpSpread_Sheet1.Cells.Get(84, 0).StyleName = "HeaderText"
        Me.FpSpread_Sheet1.Cells.Get(84, 0).Value = "81 - 99"
        Me.FpSpread_Sheet1.Cells.Get(85, 0).Value = "1"
        Me.FpSpread_Sheet1.Cells.Get(86, 0).Value = "2"
        Me.FpSpread_Sheet1.Cells.Get(87, 0).Value = "3"
        Me.FpSpread_Sheet1.Cells.Get(88, 0).Value = "4"
        Me.FpSpread_Sheet1.Cells.Get(89, 0).Value = "5"
        Me.FpSpread_Sheet1.Cells.Get(90, 0).Value = "6"
        Me.FpSpread_Sheet1.Cells.Get(91, 0).Value = "7"
        Me.FpSpread_Sheet1.Cells.Get(92, 0).Value = "8"
        Me.FpSpread_Sheet1.Cells.Get(93, 0).Value = "9"
        Me.FpSpread_Sheet1.Cells.Get(94, 0).Value = "10"
        Me.FpSpread_Sheet1.Cells.Get(95, 0).Value = "11"
        Me.FpSpread_Sheet1.Cells.Get(96, 0).Value = "12"
        Me.FpSpread_Sheet1.Cells.Get(97, 0).Value = "13"
        Me.FpSpread_Sheet1.Cells.Get(98, 0).Value = "14"
        Me.FpSpread_Sheet1.Cells.Get(99, 0).Value = "15"
        Me.FpSpread_Sheet1.Cells.Get(100, 0).Value = "16"
        Me.FpSpread_Sheet1.Cells.Get(101, 0).Value = "17"
        Me.FpSpread_Sheet1.Cells.Get(102, 0).Value = "18"
        Me.FpSpread_Sheet1.Cells.Get(103, 0).Value = "19"
        Me.FpSpread_Sheet1.ColumnFooter.Columns.Default.Resizable = False
        Me.FpSpread_Sheet1.ColumnHeader.Cells.Get(0, 0).BackColor = System.Drawing.Color.Cyan
        Me.FpSpread_Sheet1.ColumnHeader.Cells.Get(0, 0).Border = LineBorder1
        TextCellType5.ReadOnly = True
        TextCellType5.Static = True
        Me.FpSpread_Sheet1.ColumnHeader.Cells.Get(0, 0).CellType = TextCellType5
        Me.FpSpread_Sheet1.ColumnHeader.Cells.Get(0, 0).ColumnSpan = 2
        Me.FpSpread_Sheet1.ColumnHeader.Cells.Get(0, 0).Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.FpSpread_Sheet1.ColumnHeader.Cells.Get(0, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
        Me.FpSpread_Sheet1.ColumnHeader.Cells.Get(0, 0).Value = "JOB NUMBER"
        Me.FpSpread_Sheet1.ColumnHeader.Cells.Get(0, 1).StyleName = "HeaderText"
        Me.FpSpread_Sheet1.ColumnHeader.Cells.Get(0, 1).Value = " "
        Me.FpSpread_Sheet1.ColumnHeader.Columns.Default.Resizable = False
        Me.FpSpread_Sheet1.Columns.Default.Resizable = False
        Me.FpSpread_Sheet1.Columns.Get(0).Label = "JOB NUMBER"
        Me.FpSpread_Sheet1.Columns.Get(0).StyleName = "RowText"
        Me.FpSpread_Sheet1.Columns.Get(0).Width = 100.0!
        Me.FpSpread_Sheet1.Columns.Get(1).Label = " "
        Me.FpSpread_Sheet1.Columns.Get(1).StyleName = "EnabledCheck"
        Me.FpSpread_Sheet1.Columns.Get(1).Width = 70.0!
        Me.FpSpread_Sheet1.FrozenColumnCount = 1
        Me.FpSpread_Sheet1.GrayAreaBackColor = System.Drawing.Color.DarkGray
        Me.FpSpread_Sheet1.RowHeader.Columns.Default.Resizable = False
        Me.FpSpread_Sheet1.RowHeader.Visible = False
        Me.FpSpread_Sheet1.SelectionPolicy = FarPoint.Win.Spread.Model.SelectionPolicy.Single
        Me.FpSpread_Sheet1.SelectionStyle = FarPoint.Win.Spread.SelectionStyles.None
        Me.FpSpread_Sheet1.SelectionUnit = FarPoint.Win.Spread.Model.SelectionUnit.Row
        '  Formulas and custom names must be loaded with R1C1 reference style
        Me.FpSpread_Sheet1.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.A1
        '
        'frmVariousParameterCopy
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(387, 453)
        Me.Controls.Add(Me.FpSpread)
        Me.Controls.Add(Me.Cancel_Button)
        Me.Controls.Add(Me.CheckBoxAll)
        Me.Controls.Add(Me.LabelTo)
        Me.Controls.Add(Me.ButtonExec)
        Me.Controls.Add(Me.TextBoxMoto)
        Me.Controls.Add(Me.LabelFrom)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmVariousParameterCopy"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "JOBコピー"
        CType(Me.FpSpread, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.FpSpread_Sheet1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents CheckBoxAll As System.Windows.Forms.CheckBox
    Friend WithEvents LabelTo As System.Windows.Forms.Label
    Friend WithEvents ButtonExec As System.Windows.Forms.Button
    Friend WithEvents TextBoxMoto As System.Windows.Forms.TextBox
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Friend WithEvents LabelFrom As System.Windows.Forms.Label
    Friend WithEvents FpSpread As FarPoint.Win.Spread.FpSpread
    Friend WithEvents FpSpread_Sheet1 As FarPoint.Win.Spread.SheetView
End Class
