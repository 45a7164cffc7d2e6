<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMultiChannelParameterSetup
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
        Dim ButtonCellType1 As FarPoint.Win.Spread.CellType.ButtonCellType = New FarPoint.Win.Spread.CellType.ButtonCellType()
        Dim ComboBoxCellType1 As FarPoint.Win.Spread.CellType.ComboBoxCellType = New FarPoint.Win.Spread.CellType.ComboBoxCellType()
        Dim ComboBoxCellType2 As FarPoint.Win.Spread.CellType.ComboBoxCellType = New FarPoint.Win.Spread.CellType.ComboBoxCellType()
        Dim ComboBoxCellType3 As FarPoint.Win.Spread.CellType.ComboBoxCellType = New FarPoint.Win.Spread.CellType.ComboBoxCellType()
        Dim ComboBoxCellType4 As FarPoint.Win.Spread.CellType.ComboBoxCellType = New FarPoint.Win.Spread.CellType.ComboBoxCellType()
        Dim ComboBoxCellType5 As FarPoint.Win.Spread.CellType.ComboBoxCellType = New FarPoint.Win.Spread.CellType.ComboBoxCellType()
        Dim ComboBoxCellType6 As FarPoint.Win.Spread.CellType.ComboBoxCellType = New FarPoint.Win.Spread.CellType.ComboBoxCellType()
        Dim ComboBoxCellType7 As FarPoint.Win.Spread.CellType.ComboBoxCellType = New FarPoint.Win.Spread.CellType.ComboBoxCellType()
        Dim DefaultScrollBarRenderer3 As FarPoint.Win.Spread.DefaultScrollBarRenderer = New FarPoint.Win.Spread.DefaultScrollBarRenderer()
        Dim LineBorder1 As FarPoint.Win.LineBorder = New FarPoint.Win.LineBorder(System.Drawing.SystemColors.WindowFrame, 1, False, False, True, True)
        Dim NamedStyle1 As FarPoint.Win.Spread.NamedStyle = New FarPoint.Win.Spread.NamedStyle("HeaderTopText")
        Dim TextCellType1 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        Dim TextCellType2 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        Dim TextCellType3 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        Dim NamedStyle2 As FarPoint.Win.Spread.NamedStyle = New FarPoint.Win.Spread.NamedStyle("HeaderSubText")
        Dim TextCellType4 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        Dim NamedStyle3 As FarPoint.Win.Spread.NamedStyle = New FarPoint.Win.Spread.NamedStyle("StyleBotton")
        Dim LineBorder5 As FarPoint.Win.LineBorder = New FarPoint.Win.LineBorder(System.Drawing.SystemColors.WindowFrame, 1, False, False, True, True)
        Dim NamedStyle4 As FarPoint.Win.Spread.NamedStyle = New FarPoint.Win.Spread.NamedStyle("StyleTextLock")
        Dim LineBorder6 As FarPoint.Win.LineBorder = New FarPoint.Win.LineBorder(System.Drawing.SystemColors.WindowFrame, 1, False, False, True, True)
        Dim TextCellType5 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        Dim NamedStyle5 As FarPoint.Win.Spread.NamedStyle = New FarPoint.Win.Spread.NamedStyle("StyleText")
        Dim LineBorder7 As FarPoint.Win.LineBorder = New FarPoint.Win.LineBorder(System.Drawing.SystemColors.WindowFrame, 1, False, False, True, True)
        Dim TextCellType6 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        Dim NamedStyle6 As FarPoint.Win.Spread.NamedStyle = New FarPoint.Win.Spread.NamedStyle("StyleComboBatchCount")
        Dim LineBorder8 As FarPoint.Win.LineBorder = New FarPoint.Win.LineBorder(System.Drawing.SystemColors.WindowFrame, 1, False, False, True, True)
        Dim NamedStyle7 As FarPoint.Win.Spread.NamedStyle = New FarPoint.Win.Spread.NamedStyle("StyleComboCountMethod")
        Dim LineBorder9 As FarPoint.Win.LineBorder = New FarPoint.Win.LineBorder(System.Drawing.SystemColors.WindowFrame, 1, False, False, True, True)
        Dim NamedStyle8 As FarPoint.Win.Spread.NamedStyle = New FarPoint.Win.Spread.NamedStyle("StyleComboCountNo")
        Dim LineBorder10 As FarPoint.Win.LineBorder = New FarPoint.Win.LineBorder(System.Drawing.SystemColors.WindowFrame, 1, False, False, True, True)
        Dim NamedStyle9 As FarPoint.Win.Spread.NamedStyle = New FarPoint.Win.Spread.NamedStyle("StyleComboOFFON")
        Dim LineBorder11 As FarPoint.Win.LineBorder = New FarPoint.Win.LineBorder(System.Drawing.SystemColors.WindowFrame, 1, False, False, True, True)
        Dim NamedStyle10 As FarPoint.Win.Spread.NamedStyle = New FarPoint.Win.Spread.NamedStyle("StyleComboResultProgram")
        Dim LineBorder12 As FarPoint.Win.LineBorder = New FarPoint.Win.LineBorder(System.Drawing.SystemColors.WindowFrame, 1, False, False, True, True)
        Dim NamedStyle11 As FarPoint.Win.Spread.NamedStyle = New FarPoint.Win.Spread.NamedStyle("StyleComboStageList")
        Dim LineBorder13 As FarPoint.Win.LineBorder = New FarPoint.Win.LineBorder(System.Drawing.SystemColors.WindowFrame, 1, False, False, True, True)
        Dim NamedStyle12 As FarPoint.Win.Spread.NamedStyle = New FarPoint.Win.Spread.NamedStyle("StyleComboTrqCurve")
        Dim LineBorder14 As FarPoint.Win.LineBorder = New FarPoint.Win.LineBorder(System.Drawing.SystemColors.WindowFrame, 1, False, False, True, True)
        Dim DefaultScrollBarRenderer4 As FarPoint.Win.Spread.DefaultScrollBarRenderer = New FarPoint.Win.Spread.DefaultScrollBarRenderer()
        Dim TextCellType7 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        Dim TextCellType8 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        Dim TextCellType9 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        Dim TextCellType10 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        Dim TextCellType11 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        Dim TextCellType12 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        Dim TextCellType13 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        Dim TextCellType14 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        Dim TextCellType15 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        Dim TextCellType16 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        Dim TextCellType17 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        Dim LineBorder15 As FarPoint.Win.LineBorder = New FarPoint.Win.LineBorder(System.Drawing.SystemColors.WindowFrame, 1, False, False, True, True)
        Dim ComboBoxCellType10 As FarPoint.Win.Spread.CellType.ComboBoxCellType = New FarPoint.Win.Spread.CellType.ComboBoxCellType()
        Dim TextCellType18 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        Dim TextCellType19 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        Dim TextCellType20 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        Dim TextCellType21 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        Dim TextCellType22 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        Dim TextCellType23 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        Dim TextCellType24 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        Dim TextCellType25 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        Dim TextCellType26 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        Dim TextCellType27 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        Dim TextCellType28 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        Dim TextCellType29 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        Dim TextCellType30 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        Dim ComboBoxCellType11 As FarPoint.Win.Spread.CellType.ComboBoxCellType = New FarPoint.Win.Spread.CellType.ComboBoxCellType()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMultiChannelParameterSetup))
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel()
        Me.OK_Button = New System.Windows.Forms.Button()
        Me.Cancel_Button = New System.Windows.Forms.Button()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.FpSpread = New FarPoint.Win.Spread.FpSpread()
        Me.FpSpread_Sheet1 = New FarPoint.Win.Spread.SheetView()
        Me.TableLayoutPanel2.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        CType(Me.FpSpread, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.FpSpread_Sheet1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'TableLayoutPanel2
        '
        Me.TableLayoutPanel2.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel2.ColumnCount = 7
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 8.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 8.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 8.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 9.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.TableLayoutPanel2.Controls.Add(Me.OK_Button, 5, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.Cancel_Button, 6, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.Button2, 4, 0)
        Me.TableLayoutPanel2.Location = New System.Drawing.Point(84, 436)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        Me.TableLayoutPanel2.RowCount = 1
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel2.Size = New System.Drawing.Size(495, 35)
        Me.TableLayoutPanel2.TabIndex = 8
        '
        'OK_Button
        '
        Me.OK_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.OK_Button.Location = New System.Drawing.Point(196, 5)
        Me.OK_Button.Name = "OK_Button"
        Me.OK_Button.Size = New System.Drawing.Size(135, 25)
        Me.OK_Button.TabIndex = 1
        Me.OK_Button.Text = "nOK"
        '
        'Cancel_Button
        '
        Me.Cancel_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Cancel_Button.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cancel_Button.Location = New System.Drawing.Point(349, 5)
        Me.Cancel_Button.Name = "Cancel_Button"
        Me.Cancel_Button.Size = New System.Drawing.Size(137, 25)
        Me.Cancel_Button.TabIndex = 2
        Me.Cancel_Button.Text = "nCancel"
        '
        'Button2
        '
        Me.Button2.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Button2.Location = New System.Drawing.Point(42, 5)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(135, 25)
        Me.Button2.TabIndex = 3
        Me.Button2.Text = "ﾁｬﾝﾈﾙ追加・削除"
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 1
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.FpSpread, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.TableLayoutPanel2, 0, 1)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 2
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 89.78328!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 41.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(582, 474)
        Me.TableLayoutPanel1.TabIndex = 2
        '
        'FpSpread
        '
        Me.FpSpread.AccessibleDescription = "FpSpread, Sheet1, Row 0, Column 0, "
        Me.FpSpread.AllowUserZoom = False
        Me.FpSpread.AutoClipboard = False
        Me.FpSpread.BackColor = System.Drawing.Color.Transparent
        Me.FpSpread.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.FpSpread.ColumnSplitBoxPolicy = FarPoint.Win.Spread.SplitBoxPolicy.Never
        Me.FpSpread.Dock = System.Windows.Forms.DockStyle.Fill
        Me.FpSpread.EditModePermanent = True
        Me.FpSpread.EditModeReplace = True
        Me.FpSpread.HorizontalScrollBar.Buttons = (New FarPoint.Win.Spread.FpScrollBarButtonCollection("BackwardLineButton,ThumbTrack,ForwardLineButton"))
        Me.FpSpread.HorizontalScrollBar.Name = ""
        Me.FpSpread.HorizontalScrollBar.Renderer = DefaultScrollBarRenderer3
        Me.FpSpread.HorizontalScrollBar.TabIndex = 0
        Me.FpSpread.HorizontalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.AsNeeded
        Me.FpSpread.Location = New System.Drawing.Point(3, 3)
        Me.FpSpread.Name = "FpSpread"
        NamedStyle1.BackColor = System.Drawing.Color.Cyan
        NamedStyle1.Border = LineBorder1
        TextCellType1.ReadOnly = True
        TextCellType1.Static = True
        TextCellType1.WordWrap = True
        NamedStyle1.CellType = TextCellType1
        NamedStyle1.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        NamedStyle1.HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
        NamedStyle1.NoteIndicatorColor = System.Drawing.Color.Red
        NamedStyle1.Renderer = TextCellType1
        NamedStyle1.VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        NamedStyle2.BackColor = System.Drawing.Color.PaleTurquoise
        TextCellType2.ReadOnly = True
        TextCellType2.Static = True
        TextCellType2.TextOrientation = CType(3, FarPoint.Win.TextOrientation)
        NamedStyle2.CellType = TextCellType2
        NamedStyle2.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        NamedStyle2.HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
        NamedStyle2.ImeMode = System.Windows.Forms.ImeMode.Disable
        NamedStyle2.NoteIndicatorColor = System.Drawing.Color.Red
        NamedStyle2.Renderer = TextCellType2
        NamedStyle2.VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        NamedStyle3.Border = LineBorder5
        ButtonCellType1.ButtonColor2 = System.Drawing.SystemColors.ButtonFace
        NamedStyle3.CellType = ButtonCellType1
        NamedStyle3.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        NamedStyle3.HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        NamedStyle3.NoteIndicatorColor = System.Drawing.Color.Red
        NamedStyle3.Renderer = ButtonCellType1
        NamedStyle3.VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        NamedStyle4.Border = LineBorder6
        TextCellType3.ReadOnly = True
        TextCellType3.Static = True
        NamedStyle4.CellType = TextCellType3
        NamedStyle4.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        NamedStyle4.HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
        NamedStyle4.Locked = False
        NamedStyle4.NoteIndicatorColor = System.Drawing.Color.Red
        NamedStyle4.Renderer = TextCellType3
        NamedStyle4.VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        NamedStyle5.Border = LineBorder7
        TextCellType4.FocusPosition = CType(4, FarPoint.Win.Spread.CellType.EditorFocusCursorPosition)
        TextCellType4.MaxLength = 25
        NamedStyle5.CellType = TextCellType4
        NamedStyle5.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        NamedStyle5.HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
        NamedStyle5.NoteIndicatorColor = System.Drawing.Color.Red
        NamedStyle5.Renderer = TextCellType4
        NamedStyle5.VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        NamedStyle6.Border = LineBorder8
        ComboBoxCellType1.ButtonAlign = FarPoint.Win.ButtonAlign.Right
        ComboBoxCellType1.EditorValue = FarPoint.Win.Spread.CellType.EditorValue.ItemData
        ComboBoxCellType1.ItemData = New String() {"0", "1", "2", "3"}
        ComboBoxCellType1.Items = New String() {"OFF", "Channel", "Fieldbus", "Ethernet"}
        NamedStyle6.CellType = ComboBoxCellType1
        NamedStyle6.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        NamedStyle6.HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
        NamedStyle6.NoteIndicatorColor = System.Drawing.Color.Red
        NamedStyle6.Renderer = ComboBoxCellType1
        NamedStyle6.VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        NamedStyle7.Border = LineBorder9
        ComboBoxCellType2.ButtonAlign = FarPoint.Win.ButtonAlign.Right
        ComboBoxCellType2.EditorValue = FarPoint.Win.Spread.CellType.EditorValue.ItemData
        ComboBoxCellType2.ItemData = New String() {"0", "1"}
        ComboBoxCellType2.Items = New String() {"OK COUNT", "ALL COUNT"}
        NamedStyle7.CellType = ComboBoxCellType2
        NamedStyle7.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        NamedStyle7.HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
        NamedStyle7.NoteIndicatorColor = System.Drawing.Color.Red
        NamedStyle7.Renderer = ComboBoxCellType2
        NamedStyle7.VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        NamedStyle8.Border = LineBorder10
        ComboBoxCellType3.ButtonAlign = FarPoint.Win.ButtonAlign.Right
        ComboBoxCellType3.EditorValue = FarPoint.Win.Spread.CellType.EditorValue.ItemData
        ComboBoxCellType3.ItemData = New String() {"1", "2", "3", "4", "5", "6", "7", "8", "9", "10", "11", "12", "13", "14", "15", "16", "17", "18", "19", "20", "21", "22", "23", "24", "25", "26", "27", "28", "29", "30", "31", "32", "33", "34", "35", "36", "37", "38", "39", "40", "41", "42", "43", "44", "45", "46", "47", "48", "49", "50", "51", "52", "53", "54", "55", "56", "57", "58", "59", "60", "61", "62", "63", "64", "65", "66", "67", "68", "69", "70", "71", "72", "73", "74", "75", "76", "77", "78", "79", "80", "81", "82", "83", "84", "85", "86", "87", "88", "89", "90", "91", "92", "93", "94", "95", "96", "97", "98", "99"}
        ComboBoxCellType3.Items = New String() {"1", "2", "3", "4", "5", "6", "7", "8", "9", "10", "11", "12", "13", "14", "15", "16", "17", "18", "19", "20", "21", "22", "23", "24", "25", "26", "27", "28", "29", "30", "31", "32", "33", "34", "35", "36", "37", "38", "39", "40", "41", "42", "43", "44", "45", "46", "47", "48", "49", "50", "51", "52", "53", "54", "55", "56", "57", "58", "59", "60", "61", "62", "63", "64", "65", "66", "67", "68", "69", "70", "71", "72", "73", "74", "75", "76", "77", "78", "79", "80", "81", "82", "83", "84", "85", "86", "87", "88", "89", "90", "91", "92", "93", "94", "95", "96", "97", "98", "99"}
        NamedStyle8.CellType = ComboBoxCellType3
        NamedStyle8.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        NamedStyle8.HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
        NamedStyle8.NoteIndicatorColor = System.Drawing.Color.Red
        NamedStyle8.Renderer = ComboBoxCellType3
        NamedStyle8.VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        NamedStyle9.Border = LineBorder11
        ComboBoxCellType4.ButtonAlign = FarPoint.Win.ButtonAlign.Right
        ComboBoxCellType4.EditorValue = FarPoint.Win.Spread.CellType.EditorValue.ItemData
        ComboBoxCellType4.ItemData = New String() {"0", "1"}
        ComboBoxCellType4.Items = New String() {"OFF", "ON"}
        NamedStyle9.CellType = ComboBoxCellType4
        NamedStyle9.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        NamedStyle9.HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
        NamedStyle9.NoteIndicatorColor = System.Drawing.Color.Red
        NamedStyle9.Renderer = ComboBoxCellType4
        NamedStyle9.VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        NamedStyle10.Border = LineBorder12
        ComboBoxCellType5.ButtonAlign = FarPoint.Win.ButtonAlign.Right
        ComboBoxCellType5.EditorValue = FarPoint.Win.Spread.CellType.EditorValue.ItemData
        ComboBoxCellType5.MaxDrop = 10
        NamedStyle10.CellType = ComboBoxCellType5
        NamedStyle10.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        NamedStyle10.HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
        NamedStyle10.NoteIndicatorColor = System.Drawing.Color.Red
        NamedStyle10.Renderer = ComboBoxCellType5
        NamedStyle10.VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        NamedStyle11.Border = LineBorder13
        ComboBoxCellType6.ButtonAlign = FarPoint.Win.ButtonAlign.Right
        ComboBoxCellType6.EditorValue = FarPoint.Win.Spread.CellType.EditorValue.ItemData
        NamedStyle11.CellType = ComboBoxCellType6
        NamedStyle11.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        NamedStyle11.HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
        NamedStyle11.NoteIndicatorColor = System.Drawing.Color.Red
        NamedStyle11.Renderer = ComboBoxCellType6
        NamedStyle11.VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        NamedStyle12.Border = LineBorder14
        ComboBoxCellType7.ButtonAlign = FarPoint.Win.ButtonAlign.Right
        ComboBoxCellType7.EditorValue = FarPoint.Win.Spread.CellType.EditorValue.ItemData
        ComboBoxCellType7.MaxDrop = 10
        NamedStyle12.CellType = ComboBoxCellType7
        NamedStyle12.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        NamedStyle12.HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
        NamedStyle12.NoteIndicatorColor = System.Drawing.Color.Red
        NamedStyle12.Renderer = ComboBoxCellType7
        NamedStyle12.VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.FpSpread.NamedStyles.AddRange(New FarPoint.Win.Spread.NamedStyle() {NamedStyle1, NamedStyle2, NamedStyle3, NamedStyle4, NamedStyle5, NamedStyle6, NamedStyle7, NamedStyle8, NamedStyle9, NamedStyle10, NamedStyle11, NamedStyle12})
        Me.FpSpread.RowSplitBoxPolicy = FarPoint.Win.Spread.SplitBoxPolicy.Never
        Me.FpSpread.ScrollBarTrackPolicy = FarPoint.Win.Spread.ScrollBarTrackPolicy.Both
        Me.FpSpread.Sheets.AddRange(New FarPoint.Win.Spread.SheetView() {Me.FpSpread_Sheet1})
        Me.FpSpread.Size = New System.Drawing.Size(576, 427)
        Me.FpSpread.TabIndex = 23
        Me.FpSpread.TabStripPolicy = FarPoint.Win.Spread.TabStripPolicy.Never
        Me.FpSpread.VerticalScrollBar.Buttons = (New FarPoint.Win.Spread.FpScrollBarButtonCollection("BackwardLineButton,ThumbTrack,ForwardLineButton"))
        Me.FpSpread.VerticalScrollBar.Name = ""
        Me.FpSpread.VerticalScrollBar.Renderer = DefaultScrollBarRenderer4
        Me.FpSpread.VerticalScrollBar.TabIndex = 15
        Me.FpSpread.SetViewportLeftColumn(0, 0, 3)
        Me.FpSpread.SetActiveViewport(0, 0, -1)
        '
        'FpSpread_Sheet1
        '
        Me.FpSpread_Sheet1.Reset()
        Me.FpSpread_Sheet1.SheetName = "Sheet1"
        '  Formulas and custom names must be loaded with R1C1 reference style
        Me.FpSpread_Sheet1.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.R1C1
        Me.FpSpread_Sheet1.ColumnCount = 201
        Me.FpSpread_Sheet1.RowCount = 28
        Me.FpSpread_Sheet1.Cells.Get(0, 0).BackColor = System.Drawing.Color.White
        TextCellType5.ReadOnly = True
        TextCellType5.Static = True
        Me.FpSpread_Sheet1.Cells.Get(0, 0).CellType = TextCellType5
        Me.FpSpread_Sheet1.Cells.Get(0, 0).ColumnSpan = 2
        Me.FpSpread_Sheet1.Cells.Get(0, 0).Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!)
        Me.FpSpread_Sheet1.Cells.Get(0, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
        Me.FpSpread_Sheet1.Cells.Get(0, 0).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.FpSpread_Sheet1.Cells.Get(0, 1).BackColor = System.Drawing.Color.Cyan
        TextCellType6.ReadOnly = True
        TextCellType6.Static = True
        Me.FpSpread_Sheet1.Cells.Get(0, 1).CellType = TextCellType6
        Me.FpSpread_Sheet1.Cells.Get(0, 1).Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!)
        Me.FpSpread_Sheet1.Cells.Get(0, 1).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
        Me.FpSpread_Sheet1.Cells.Get(0, 1).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.FpSpread_Sheet1.Cells.Get(0, 2).BackColor = System.Drawing.Color.Cyan
        TextCellType7.ReadOnly = True
        TextCellType7.Static = True
        Me.FpSpread_Sheet1.Cells.Get(0, 2).CellType = TextCellType7
        Me.FpSpread_Sheet1.Cells.Get(0, 2).Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!)
        Me.FpSpread_Sheet1.Cells.Get(0, 2).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
        Me.FpSpread_Sheet1.Cells.Get(0, 2).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.FpSpread_Sheet1.Cells.Get(0, 3).ColumnSpan = 2
        Me.FpSpread_Sheet1.Cells.Get(0, 3).StyleName = "StyleBotton"
        Me.FpSpread_Sheet1.Cells.Get(1, 0).BackColor = System.Drawing.Color.Cyan
        TextCellType8.ReadOnly = True
        TextCellType8.Static = True
        Me.FpSpread_Sheet1.Cells.Get(1, 0).CellType = TextCellType8
        Me.FpSpread_Sheet1.Cells.Get(1, 0).ColumnSpan = 2
        Me.FpSpread_Sheet1.Cells.Get(1, 0).Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!)
        Me.FpSpread_Sheet1.Cells.Get(1, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
        Me.FpSpread_Sheet1.Cells.Get(1, 0).Value = " CHANNEL NO."
        Me.FpSpread_Sheet1.Cells.Get(1, 0).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.FpSpread_Sheet1.Cells.Get(1, 1).BackColor = System.Drawing.Color.Cyan
        TextCellType9.ReadOnly = True
        TextCellType9.Static = True
        Me.FpSpread_Sheet1.Cells.Get(1, 1).CellType = TextCellType9
        Me.FpSpread_Sheet1.Cells.Get(1, 1).Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!)
        Me.FpSpread_Sheet1.Cells.Get(1, 1).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
        Me.FpSpread_Sheet1.Cells.Get(1, 1).Value = "CHANNEL NO."
        Me.FpSpread_Sheet1.Cells.Get(1, 1).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.FpSpread_Sheet1.Cells.Get(1, 2).BackColor = System.Drawing.Color.Cyan
        TextCellType10.ReadOnly = True
        TextCellType10.Static = True
        Me.FpSpread_Sheet1.Cells.Get(1, 2).CellType = TextCellType10
        Me.FpSpread_Sheet1.Cells.Get(1, 2).Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!)
        Me.FpSpread_Sheet1.Cells.Get(1, 2).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
        Me.FpSpread_Sheet1.Cells.Get(1, 2).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.FpSpread_Sheet1.Cells.Get(1, 3).ColumnSpan = 2
        Me.FpSpread_Sheet1.Cells.Get(1, 3).StyleName = "StyleTextLock"
        Me.FpSpread_Sheet1.Cells.Get(2, 0).BackColor = System.Drawing.Color.Cyan
        TextCellType11.ReadOnly = True
        TextCellType11.Static = True
        Me.FpSpread_Sheet1.Cells.Get(2, 0).CellType = TextCellType11
        Me.FpSpread_Sheet1.Cells.Get(2, 0).ColumnSpan = 2
        Me.FpSpread_Sheet1.Cells.Get(2, 0).Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!)
        Me.FpSpread_Sheet1.Cells.Get(2, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
        Me.FpSpread_Sheet1.Cells.Get(2, 0).Value = " CHANNEL NAME"
        Me.FpSpread_Sheet1.Cells.Get(2, 0).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.FpSpread_Sheet1.Cells.Get(2, 1).BackColor = System.Drawing.Color.Cyan
        TextCellType12.ReadOnly = True
        TextCellType12.Static = True
        Me.FpSpread_Sheet1.Cells.Get(2, 1).CellType = TextCellType12
        Me.FpSpread_Sheet1.Cells.Get(2, 1).Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!)
        Me.FpSpread_Sheet1.Cells.Get(2, 1).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
        Me.FpSpread_Sheet1.Cells.Get(2, 1).Value = "CHANNEL NAME"
        Me.FpSpread_Sheet1.Cells.Get(2, 1).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.FpSpread_Sheet1.Cells.Get(2, 2).BackColor = System.Drawing.Color.Cyan
        TextCellType13.ReadOnly = True
        TextCellType13.Static = True
        Me.FpSpread_Sheet1.Cells.Get(2, 2).CellType = TextCellType13
        Me.FpSpread_Sheet1.Cells.Get(2, 2).Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!)
        Me.FpSpread_Sheet1.Cells.Get(2, 2).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
        Me.FpSpread_Sheet1.Cells.Get(2, 2).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.FpSpread_Sheet1.Cells.Get(2, 3).ColumnSpan = 2
        Me.FpSpread_Sheet1.Cells.Get(2, 3).StyleName = "StyleText"
        Me.FpSpread_Sheet1.Cells.Get(3, 0).Value = "2."
        Me.FpSpread_Sheet1.Cells.Get(3, 1).Value = "BATCH COUNT"
        Me.FpSpread_Sheet1.Cells.Get(3, 2).BackColor = System.Drawing.Color.Cyan
        TextCellType14.ReadOnly = True
        TextCellType14.Static = True
        Me.FpSpread_Sheet1.Cells.Get(3, 2).CellType = TextCellType14
        Me.FpSpread_Sheet1.Cells.Get(3, 2).Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!)
        Me.FpSpread_Sheet1.Cells.Get(3, 2).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
        Me.FpSpread_Sheet1.Cells.Get(3, 2).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.FpSpread_Sheet1.Cells.Get(3, 3).ColumnSpan = 2
        Me.FpSpread_Sheet1.Cells.Get(3, 3).StyleName = "StyleComboBatchCount"
        Me.FpSpread_Sheet1.Cells.Get(4, 0).Value = "3."
        Me.FpSpread_Sheet1.Cells.Get(4, 1).Value = "COUNT METHOD"
        Me.FpSpread_Sheet1.Cells.Get(4, 2).BackColor = System.Drawing.Color.Cyan
        TextCellType15.ReadOnly = True
        TextCellType15.Static = True
        Me.FpSpread_Sheet1.Cells.Get(4, 2).CellType = TextCellType15
        Me.FpSpread_Sheet1.Cells.Get(4, 2).Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!)
        Me.FpSpread_Sheet1.Cells.Get(4, 2).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
        Me.FpSpread_Sheet1.Cells.Get(4, 2).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.FpSpread_Sheet1.Cells.Get(4, 3).ColumnSpan = 2
        Me.FpSpread_Sheet1.Cells.Get(4, 3).StyleName = "StyleComboCountMethod"
        Me.FpSpread_Sheet1.Cells.Get(5, 0).Value = "4."
        Me.FpSpread_Sheet1.Cells.Get(5, 1).Value = "COUNT NO."
        Me.FpSpread_Sheet1.Cells.Get(5, 2).BackColor = System.Drawing.Color.Cyan
        TextCellType16.ReadOnly = True
        TextCellType16.Static = True
        Me.FpSpread_Sheet1.Cells.Get(5, 2).CellType = TextCellType16
        Me.FpSpread_Sheet1.Cells.Get(5, 2).Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!)
        Me.FpSpread_Sheet1.Cells.Get(5, 2).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
        Me.FpSpread_Sheet1.Cells.Get(5, 2).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.FpSpread_Sheet1.Cells.Get(5, 3).ColumnSpan = 2
        Me.FpSpread_Sheet1.Cells.Get(5, 3).StyleName = "StyleComboCountNo"
        Me.FpSpread_Sheet1.Cells.Get(5, 3).Value = "OK"
        Me.FpSpread_Sheet1.Cells.Get(6, 0).Value = "5."
        Me.FpSpread_Sheet1.Cells.Get(6, 1).Value = "TOOL LOCK"
        Me.FpSpread_Sheet1.Cells.Get(6, 2).BackColor = System.Drawing.Color.Cyan
        TextCellType17.ReadOnly = True
        TextCellType17.Static = True
        Me.FpSpread_Sheet1.Cells.Get(6, 2).CellType = TextCellType17
        Me.FpSpread_Sheet1.Cells.Get(6, 2).Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!)
        Me.FpSpread_Sheet1.Cells.Get(6, 2).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
        Me.FpSpread_Sheet1.Cells.Get(6, 2).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.FpSpread_Sheet1.Cells.Get(6, 3).ColumnSpan = 2
        Me.FpSpread_Sheet1.Cells.Get(6, 3).StyleName = "StyleComboOFFON"
        Me.FpSpread_Sheet1.Cells.Get(6, 3).Value = "OFF"
        Me.FpSpread_Sheet1.Cells.Get(7, 0).Value = "6."
        Me.FpSpread_Sheet1.Cells.Get(7, 1).Value = "STOP BETWEEN STAGES"
        Me.FpSpread_Sheet1.Cells.Get(7, 2).BackColor = System.Drawing.Color.Cyan
        TextCellType18.ReadOnly = True
        TextCellType18.Static = True
        Me.FpSpread_Sheet1.Cells.Get(7, 2).CellType = TextCellType18
        Me.FpSpread_Sheet1.Cells.Get(7, 2).Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!)
        Me.FpSpread_Sheet1.Cells.Get(7, 2).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
        Me.FpSpread_Sheet1.Cells.Get(7, 2).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.FpSpread_Sheet1.Cells.Get(7, 3).ColumnSpan = 2
        Me.FpSpread_Sheet1.Cells.Get(7, 3).StyleName = "StyleComboOFFON"
        Me.FpSpread_Sheet1.Cells.Get(7, 3).Value = "OFF"
        Me.FpSpread_Sheet1.Cells.Get(8, 0).RowSpan = 9
        Me.FpSpread_Sheet1.Cells.Get(8, 0).StyleName = "HeaderSubText"
        Me.FpSpread_Sheet1.Cells.Get(8, 0).Value = "7.RESULT(EOR)"
        Me.FpSpread_Sheet1.Cells.Get(8, 1).Value = "1. F.TRQ"
        Me.FpSpread_Sheet1.Cells.Get(8, 2).BackColor = System.Drawing.Color.Cyan
        TextCellType19.ReadOnly = True
        TextCellType19.Static = True
        Me.FpSpread_Sheet1.Cells.Get(8, 2).CellType = TextCellType19
        Me.FpSpread_Sheet1.Cells.Get(8, 2).Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!)
        Me.FpSpread_Sheet1.Cells.Get(8, 2).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
        Me.FpSpread_Sheet1.Cells.Get(8, 2).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.FpSpread_Sheet1.Cells.Get(8, 3).Border = LineBorder15
        ComboBoxCellType10.ButtonAlign = FarPoint.Win.ButtonAlign.Right
        ComboBoxCellType10.EditorValue = FarPoint.Win.Spread.CellType.EditorValue.ItemData
        ComboBoxCellType10.ItemData = New String() {"""0"""}
        ComboBoxCellType10.Items = New String() {"指定無し"}
        ComboBoxCellType10.MaxDrop = 10
        Me.FpSpread_Sheet1.Cells.Get(8, 3).CellType = ComboBoxCellType10
        Me.FpSpread_Sheet1.Cells.Get(8, 3).ColumnSpan = 2
        Me.FpSpread_Sheet1.Cells.Get(8, 3).Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.FpSpread_Sheet1.Cells.Get(8, 3).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
        Me.FpSpread_Sheet1.Cells.Get(8, 3).Value = """0"""
        Me.FpSpread_Sheet1.Cells.Get(8, 3).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.FpSpread_Sheet1.Cells.Get(9, 0).BackColor = System.Drawing.Color.PaleTurquoise
        TextCellType20.ReadOnly = True
        TextCellType20.Static = True
        Me.FpSpread_Sheet1.Cells.Get(9, 0).CellType = TextCellType20
        Me.FpSpread_Sheet1.Cells.Get(9, 0).Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!)
        Me.FpSpread_Sheet1.Cells.Get(9, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
        Me.FpSpread_Sheet1.Cells.Get(9, 0).ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.FpSpread_Sheet1.Cells.Get(9, 0).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.FpSpread_Sheet1.Cells.Get(9, 1).Value = "2. F.ANG"
        Me.FpSpread_Sheet1.Cells.Get(9, 2).BackColor = System.Drawing.Color.Cyan
        TextCellType21.ReadOnly = True
        TextCellType21.Static = True
        Me.FpSpread_Sheet1.Cells.Get(9, 2).CellType = TextCellType21
        Me.FpSpread_Sheet1.Cells.Get(9, 2).Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!)
        Me.FpSpread_Sheet1.Cells.Get(9, 2).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
        Me.FpSpread_Sheet1.Cells.Get(9, 2).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.FpSpread_Sheet1.Cells.Get(9, 3).ColumnSpan = 2
        Me.FpSpread_Sheet1.Cells.Get(9, 3).StyleName = "StyleComboResultProgram"
        Me.FpSpread_Sheet1.Cells.Get(9, 3).Value = "OFF"
        Me.FpSpread_Sheet1.Cells.Get(10, 0).BackColor = System.Drawing.Color.PaleTurquoise
        TextCellType22.ReadOnly = True
        TextCellType22.Static = True
        Me.FpSpread_Sheet1.Cells.Get(10, 0).CellType = TextCellType22
        Me.FpSpread_Sheet1.Cells.Get(10, 0).Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!)
        Me.FpSpread_Sheet1.Cells.Get(10, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
        Me.FpSpread_Sheet1.Cells.Get(10, 0).ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.FpSpread_Sheet1.Cells.Get(10, 0).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.FpSpread_Sheet1.Cells.Get(10, 1).BackColor = System.Drawing.Color.Cyan
        TextCellType23.ReadOnly = True
        TextCellType23.Static = True
        Me.FpSpread_Sheet1.Cells.Get(10, 1).CellType = TextCellType23
        Me.FpSpread_Sheet1.Cells.Get(10, 1).Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!)
        Me.FpSpread_Sheet1.Cells.Get(10, 1).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
        Me.FpSpread_Sheet1.Cells.Get(10, 1).Value = "3. RUNDOWN ANG"
        Me.FpSpread_Sheet1.Cells.Get(10, 1).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.FpSpread_Sheet1.Cells.Get(10, 2).BackColor = System.Drawing.Color.Cyan
        TextCellType24.ReadOnly = True
        TextCellType24.Static = True
        Me.FpSpread_Sheet1.Cells.Get(10, 2).CellType = TextCellType24
        Me.FpSpread_Sheet1.Cells.Get(10, 2).Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!)
        Me.FpSpread_Sheet1.Cells.Get(10, 2).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
        Me.FpSpread_Sheet1.Cells.Get(10, 2).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.FpSpread_Sheet1.Cells.Get(10, 3).ColumnSpan = 2
        Me.FpSpread_Sheet1.Cells.Get(10, 3).StyleName = "StyleComboResultProgram"
        Me.FpSpread_Sheet1.Cells.Get(10, 3).Value = "OFF"
        Me.FpSpread_Sheet1.Cells.Get(11, 0).BackColor = System.Drawing.Color.PaleTurquoise
        TextCellType25.ReadOnly = True
        TextCellType25.Static = True
        Me.FpSpread_Sheet1.Cells.Get(11, 0).CellType = TextCellType25
        Me.FpSpread_Sheet1.Cells.Get(11, 0).Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!)
        Me.FpSpread_Sheet1.Cells.Get(11, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
        Me.FpSpread_Sheet1.Cells.Get(11, 0).ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.FpSpread_Sheet1.Cells.Get(11, 0).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.FpSpread_Sheet1.Cells.Get(11, 1).Value = "4. SELF TAP TRQ"
        Me.FpSpread_Sheet1.Cells.Get(11, 3).ColumnSpan = 2
        Me.FpSpread_Sheet1.Cells.Get(11, 3).StyleName = "StyleComboResultProgram"
        Me.FpSpread_Sheet1.Cells.Get(12, 0).BackColor = System.Drawing.Color.PaleTurquoise
        TextCellType26.ReadOnly = True
        TextCellType26.Static = True
        Me.FpSpread_Sheet1.Cells.Get(12, 0).CellType = TextCellType26
        Me.FpSpread_Sheet1.Cells.Get(12, 0).Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!)
        Me.FpSpread_Sheet1.Cells.Get(12, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
        Me.FpSpread_Sheet1.Cells.Get(12, 0).ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.FpSpread_Sheet1.Cells.Get(12, 0).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.FpSpread_Sheet1.Cells.Get(12, 1).Value = "5. S.MON.TRQ"
        Me.FpSpread_Sheet1.Cells.Get(12, 3).ColumnSpan = 2
        Me.FpSpread_Sheet1.Cells.Get(12, 3).StyleName = "StyleComboResultProgram"
        Me.FpSpread_Sheet1.Cells.Get(13, 0).BackColor = System.Drawing.Color.PaleTurquoise
        TextCellType27.ReadOnly = True
        TextCellType27.Static = True
        Me.FpSpread_Sheet1.Cells.Get(13, 0).CellType = TextCellType27
        Me.FpSpread_Sheet1.Cells.Get(13, 0).Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!)
        Me.FpSpread_Sheet1.Cells.Get(13, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
        Me.FpSpread_Sheet1.Cells.Get(13, 0).ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.FpSpread_Sheet1.Cells.Get(13, 0).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.FpSpread_Sheet1.Cells.Get(13, 1).Value = "6. F.MON.TRQ"
        Me.FpSpread_Sheet1.Cells.Get(13, 3).ColumnSpan = 2
        Me.FpSpread_Sheet1.Cells.Get(13, 3).StyleName = "StyleComboResultProgram"
        Me.FpSpread_Sheet1.Cells.Get(14, 0).BackColor = System.Drawing.Color.PaleTurquoise
        TextCellType28.ReadOnly = True
        TextCellType28.Static = True
        Me.FpSpread_Sheet1.Cells.Get(14, 0).CellType = TextCellType28
        Me.FpSpread_Sheet1.Cells.Get(14, 0).Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!)
        Me.FpSpread_Sheet1.Cells.Get(14, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
        Me.FpSpread_Sheet1.Cells.Get(14, 0).ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.FpSpread_Sheet1.Cells.Get(14, 0).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.FpSpread_Sheet1.Cells.Get(14, 1).Value = "7. S.CUR.MON"
        Me.FpSpread_Sheet1.Cells.Get(14, 3).ColumnSpan = 2
        Me.FpSpread_Sheet1.Cells.Get(14, 3).StyleName = "StyleComboResultProgram"
        Me.FpSpread_Sheet1.Cells.Get(15, 0).BackColor = System.Drawing.Color.PaleTurquoise
        TextCellType29.ReadOnly = True
        TextCellType29.Static = True
        Me.FpSpread_Sheet1.Cells.Get(15, 0).CellType = TextCellType29
        Me.FpSpread_Sheet1.Cells.Get(15, 0).Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!)
        Me.FpSpread_Sheet1.Cells.Get(15, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
        Me.FpSpread_Sheet1.Cells.Get(15, 0).ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.FpSpread_Sheet1.Cells.Get(15, 0).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.FpSpread_Sheet1.Cells.Get(15, 1).Value = "8. F.CUR.MON"
        Me.FpSpread_Sheet1.Cells.Get(15, 3).ColumnSpan = 2
        Me.FpSpread_Sheet1.Cells.Get(15, 3).StyleName = "StyleComboResultProgram"
        Me.FpSpread_Sheet1.Cells.Get(16, 0).BackColor = System.Drawing.Color.PaleTurquoise
        TextCellType30.ReadOnly = True
        TextCellType30.Static = True
        Me.FpSpread_Sheet1.Cells.Get(16, 0).CellType = TextCellType30
        Me.FpSpread_Sheet1.Cells.Get(16, 0).Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!)
        Me.FpSpread_Sheet1.Cells.Get(16, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
        Me.FpSpread_Sheet1.Cells.Get(16, 0).ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.FpSpread_Sheet1.Cells.Get(16, 0).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.FpSpread_Sheet1.Cells.Get(16, 1).Value = "9. STAT"
        Me.FpSpread_Sheet1.Cells.Get(16, 3).ColumnSpan = 2
        Me.FpSpread_Sheet1.Cells.Get(16, 3).StyleName = "StyleComboResultProgram"
        Me.FpSpread_Sheet1.Cells.Get(17, 0).BackColor = System.Drawing.Color.White
        Me.FpSpread_Sheet1.Cells.Get(17, 0).ColumnSpan = 2
        Me.FpSpread_Sheet1.Cells.Get(17, 1).BackColor = System.Drawing.Color.White
        Me.FpSpread_Sheet1.Cells.Get(17, 2).BackColor = System.Drawing.Color.White
        Me.FpSpread_Sheet1.Cells.Get(17, 3).StyleName = "HeaderTopText"
        Me.FpSpread_Sheet1.Cells.Get(17, 3).Value = "CH NO."
        Me.FpSpread_Sheet1.Cells.Get(17, 4).StyleName = "HeaderTopText"
        Me.FpSpread_Sheet1.Cells.Get(17, 4).Value = "TRQ  Curve"
        Me.FpSpread_Sheet1.Cells.Get(18, 0).RowSpan = 8
        Me.FpSpread_Sheet1.Cells.Get(18, 0).StyleName = "HeaderSubText"
        Me.FpSpread_Sheet1.Cells.Get(18, 0).Value = "8.STAGE LIST"
        Me.FpSpread_Sheet1.Cells.Get(18, 1).Value = "1"
        Me.FpSpread_Sheet1.Cells.Get(19, 1).Value = "2"
        Me.FpSpread_Sheet1.Cells.Get(20, 1).Value = "3"
        Me.FpSpread_Sheet1.Cells.Get(21, 1).Value = "4"
        Me.FpSpread_Sheet1.Cells.Get(22, 1).Value = "5"
        Me.FpSpread_Sheet1.Cells.Get(23, 1).Value = "6"
        Me.FpSpread_Sheet1.Cells.Get(24, 1).Value = "7"
        Me.FpSpread_Sheet1.Cells.Get(25, 1).Value = "8"
        Me.FpSpread_Sheet1.Cells.Get(26, 0).Value = "9."
        Me.FpSpread_Sheet1.Cells.Get(26, 1).Value = "DATA OUT"
        Me.FpSpread_Sheet1.Cells.Get(26, 3).ColumnSpan = 2
        Me.FpSpread_Sheet1.Cells.Get(26, 3).StyleName = "StyleComboOFFON"
        Me.FpSpread_Sheet1.Cells.Get(27, 0).Value = "10."
        Me.FpSpread_Sheet1.Cells.Get(27, 1).Value = "DATA LOGGER DATA OUT"
        ComboBoxCellType11.ButtonAlign = FarPoint.Win.ButtonAlign.Right
        ComboBoxCellType11.EditorValue = FarPoint.Win.Spread.CellType.EditorValue.ItemData
        ComboBoxCellType11.ItemData = New String() {"1", "0"}
        ComboBoxCellType11.Items = New String() {"OFF", "ON"}
        Me.FpSpread_Sheet1.Cells.Get(27, 3).CellType = ComboBoxCellType11
        Me.FpSpread_Sheet1.Cells.Get(27, 3).ColumnSpan = 2
        Me.FpSpread_Sheet1.ColumnFooter.Columns.Default.Resizable = False
        Me.FpSpread_Sheet1.ColumnHeader.Cells.Get(0, 0).StyleName = "HeaderText"
        Me.FpSpread_Sheet1.ColumnHeader.Cells.Get(0, 1).StyleName = "HeaderText"
        Me.FpSpread_Sheet1.ColumnHeader.Columns.Default.Resizable = False
        Me.FpSpread_Sheet1.ColumnHeader.Visible = False
        Me.FpSpread_Sheet1.Columns.Default.Resizable = False
        Me.FpSpread_Sheet1.Columns.Get(0).StyleName = "HeaderTopText"
        Me.FpSpread_Sheet1.Columns.Get(0).Width = 20.0!
        Me.FpSpread_Sheet1.Columns.Get(1).StyleName = "HeaderTopText"
        Me.FpSpread_Sheet1.Columns.Get(1).Width = 150.0!
        Me.FpSpread_Sheet1.Columns.Get(2).StyleName = "HeaderText"
        Me.FpSpread_Sheet1.Columns.Get(2).Width = 0.0!
        Me.FpSpread_Sheet1.Columns.Get(3).StyleName = "StyleComboStageList"
        Me.FpSpread_Sheet1.Columns.Get(3).Width = 100.0!
        Me.FpSpread_Sheet1.Columns.Get(4).StyleName = "StyleComboTrqCurve"
        Me.FpSpread_Sheet1.FrozenColumnCount = 3
        Me.FpSpread_Sheet1.GrayAreaBackColor = System.Drawing.Color.DarkGray
        Me.FpSpread_Sheet1.HorizontalGridLine = New FarPoint.Win.Spread.GridLine(FarPoint.Win.Spread.GridLineType.None)
        Me.FpSpread_Sheet1.LockBackColor = System.Drawing.Color.Silver
        Me.FpSpread_Sheet1.LockForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.FpSpread_Sheet1.RowHeader.Columns.Default.Resizable = False
        Me.FpSpread_Sheet1.RowHeader.Visible = False
        Me.FpSpread_Sheet1.Rows.Get(17).Height = 40.0!
        Me.FpSpread_Sheet1.Rows.Get(27).Height = 19.0!
        Me.FpSpread_Sheet1.VerticalGridLine = New FarPoint.Win.Spread.GridLine(FarPoint.Win.Spread.GridLineType.None)
        Me.FpSpread_Sheet1.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.A1
        '
        'frmMultiChannelParameterSetup
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(582, 474)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmMultiChannelParameterSetup"
        Me.Text = "マルチチャンネル・パラメータ"
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.TableLayoutPanel1.ResumeLayout(False)
        CType(Me.FpSpread, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.FpSpread_Sheet1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents TableLayoutPanel2 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents FpSpread As FarPoint.Win.Spread.FpSpread
    Friend WithEvents FpSpread_Sheet1 As FarPoint.Win.Spread.SheetView
End Class
