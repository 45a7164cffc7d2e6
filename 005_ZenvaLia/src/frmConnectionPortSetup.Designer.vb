<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmConnectionPortSetup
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
        Dim DefaultScrollBarRenderer1 As FarPoint.Win.Spread.DefaultScrollBarRenderer = New FarPoint.Win.Spread.DefaultScrollBarRenderer
        Dim NamedStyle1 As FarPoint.Win.Spread.NamedStyle = New FarPoint.Win.Spread.NamedStyle("StyleText")
        Dim LineBorder1 As FarPoint.Win.LineBorder = New FarPoint.Win.LineBorder(System.Drawing.SystemColors.WindowFrame, 1, False, False, True, True)
        Dim TextCellType1 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim NamedStyle2 As FarPoint.Win.Spread.NamedStyle = New FarPoint.Win.Spread.NamedStyle("StyleCheck")
        Dim LineBorder2 As FarPoint.Win.LineBorder = New FarPoint.Win.LineBorder(System.Drawing.SystemColors.WindowFrame, 1, False, False, True, True)
        Dim CheckBoxCellType1 As FarPoint.Win.Spread.CellType.CheckBoxCellType = New FarPoint.Win.Spread.CellType.CheckBoxCellType
        Dim NamedStyle3 As FarPoint.Win.Spread.NamedStyle = New FarPoint.Win.Spread.NamedStyle("SelectText")
        Dim LineBorder3 As FarPoint.Win.LineBorder = New FarPoint.Win.LineBorder(System.Drawing.SystemColors.WindowFrame, 1, False, False, True, True)
        Dim TextCellType2 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim NamedStyle4 As FarPoint.Win.Spread.NamedStyle = New FarPoint.Win.Spread.NamedStyle("SelectCheck")
        Dim LineBorder4 As FarPoint.Win.LineBorder = New FarPoint.Win.LineBorder(System.Drawing.SystemColors.WindowFrame, 1, False, False, True, True)
        Dim CheckBoxCellType2 As FarPoint.Win.Spread.CellType.CheckBoxCellType = New FarPoint.Win.Spread.CellType.CheckBoxCellType
        Dim DefaultScrollBarRenderer2 As FarPoint.Win.Spread.DefaultScrollBarRenderer = New FarPoint.Win.Spread.DefaultScrollBarRenderer
        Dim LineBorder5 As FarPoint.Win.LineBorder = New FarPoint.Win.LineBorder(System.Drawing.SystemColors.WindowFrame, 1, False, False, True, True)
        Dim TextCellType3 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim LineBorder6 As FarPoint.Win.LineBorder = New FarPoint.Win.LineBorder(System.Drawing.SystemColors.WindowFrame, 1, False, False, True, True)
        Dim TextCellType4 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim LineBorder7 As FarPoint.Win.LineBorder = New FarPoint.Win.LineBorder(System.Drawing.SystemColors.WindowFrame, 1, False, False, True, True)
        Dim TextCellType5 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim DefaultScrollBarRenderer3 As FarPoint.Win.Spread.DefaultScrollBarRenderer = New FarPoint.Win.Spread.DefaultScrollBarRenderer
        Dim NamedStyle5 As FarPoint.Win.Spread.NamedStyle = New FarPoint.Win.Spread.NamedStyle("StyleText")
        Dim LineBorder8 As FarPoint.Win.LineBorder = New FarPoint.Win.LineBorder(System.Drawing.SystemColors.WindowFrame, 1, False, False, True, True)
        Dim TextCellType6 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim NamedStyle6 As FarPoint.Win.Spread.NamedStyle = New FarPoint.Win.Spread.NamedStyle("StyleCheck")
        Dim LineBorder9 As FarPoint.Win.LineBorder = New FarPoint.Win.LineBorder(System.Drawing.SystemColors.WindowFrame, 1, False, False, True, True)
        Dim CheckBoxCellType3 As FarPoint.Win.Spread.CellType.CheckBoxCellType = New FarPoint.Win.Spread.CellType.CheckBoxCellType
        Dim NamedStyle7 As FarPoint.Win.Spread.NamedStyle = New FarPoint.Win.Spread.NamedStyle("SelectText")
        Dim LineBorder10 As FarPoint.Win.LineBorder = New FarPoint.Win.LineBorder(System.Drawing.SystemColors.WindowFrame, 1, False, False, True, True)
        Dim TextCellType7 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim NamedStyle8 As FarPoint.Win.Spread.NamedStyle = New FarPoint.Win.Spread.NamedStyle("SelectCheck")
        Dim LineBorder11 As FarPoint.Win.LineBorder = New FarPoint.Win.LineBorder(System.Drawing.SystemColors.WindowFrame, 1, False, False, True, True)
        Dim CheckBoxCellType4 As FarPoint.Win.Spread.CellType.CheckBoxCellType = New FarPoint.Win.Spread.CellType.CheckBoxCellType
        Dim DefaultScrollBarRenderer4 As FarPoint.Win.Spread.DefaultScrollBarRenderer = New FarPoint.Win.Spread.DefaultScrollBarRenderer
        Dim LineBorder12 As FarPoint.Win.LineBorder = New FarPoint.Win.LineBorder(System.Drawing.SystemColors.WindowFrame, 1, False, False, True, True)
        Dim TextCellType8 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim LineBorder13 As FarPoint.Win.LineBorder = New FarPoint.Win.LineBorder(System.Drawing.SystemColors.WindowFrame, 1, False, False, True, True)
        Dim TextCellType9 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim LineBorder14 As FarPoint.Win.LineBorder = New FarPoint.Win.LineBorder(System.Drawing.SystemColors.WindowFrame, 1, False, False, True, True)
        Dim TextCellType10 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim LineBorder15 As FarPoint.Win.LineBorder = New FarPoint.Win.LineBorder(System.Drawing.SystemColors.WindowFrame, 1, False, False, True, True)
        Dim TextCellType11 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim LineBorder16 As FarPoint.Win.LineBorder = New FarPoint.Win.LineBorder(System.Drawing.SystemColors.WindowFrame, 1, False, False, True, True)
        Dim TextCellType12 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim LineBorder17 As FarPoint.Win.LineBorder = New FarPoint.Win.LineBorder(System.Drawing.SystemColors.WindowFrame, 1, False, False, True, True)
        Dim CheckBoxCellType5 As FarPoint.Win.Spread.CellType.CheckBoxCellType = New FarPoint.Win.Spread.CellType.CheckBoxCellType
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmConnectionPortSetup))
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel
        Me.OK_Button = New System.Windows.Forms.Button
        Me.Cancel_Button = New System.Windows.Forms.Button
        Me.Label1 = New System.Windows.Forms.Label
        Me.LabelNm = New System.Windows.Forms.Label
        Me.LabelIP = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.TabControl1 = New System.Windows.Forms.TabControl
        Me.TabPage1 = New System.Windows.Forms.TabPage
        Me.FpSpreadIP = New FarPoint.Win.Spread.FpSpread
        Me.FpSpreadIP_Sheet1 = New FarPoint.Win.Spread.SheetView
        Me.Label2 = New System.Windows.Forms.Label
        Me.LabelDNS = New System.Windows.Forms.Label
        Me.LabelGateway = New System.Windows.Forms.Label
        Me.LabelMask = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.ButtonDel = New System.Windows.Forms.Button
        Me.ButtonMod = New System.Windows.Forms.Button
        Me.ButtonAdd = New System.Windows.Forms.Button
        Me.TabPage2 = New System.Windows.Forms.TabPage
        Me.FpSpreadCOM = New FarPoint.Win.Spread.FpSpread
        Me.FpSpreadCOM_Sheet1 = New FarPoint.Win.Spread.SheetView
        Me.ButtonDel1 = New System.Windows.Forms.Button
        Me.ButtonMod1 = New System.Windows.Forms.Button
        Me.ButtonAdd1 = New System.Windows.Forms.Button
        Me.TabPage3 = New System.Windows.Forms.TabPage
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.CheckBoxUSB = New System.Windows.Forms.CheckBox
        Me.TabPage4 = New System.Windows.Forms.TabPage
        Me.Chk_RTS2 = New System.Windows.Forms.CheckBox
        Me.Chk_DTR2 = New System.Windows.Forms.CheckBox
        Me.CB_StopBit2 = New System.Windows.Forms.ComboBox
        Me.CB_DataBits2 = New System.Windows.Forms.ComboBox
        Me.CB_Parity2 = New System.Windows.Forms.ComboBox
        Me.CB_BaudRate2 = New System.Windows.Forms.ComboBox
        Me.Label8 = New System.Windows.Forms.Label
        Me.Chk_RTS1 = New System.Windows.Forms.CheckBox
        Me.Chk_DTR1 = New System.Windows.Forms.CheckBox
        Me.CB_StopBit1 = New System.Windows.Forms.ComboBox
        Me.CB_DataBits1 = New System.Windows.Forms.ComboBox
        Me.CB_Parity1 = New System.Windows.Forms.ComboBox
        Me.CB_BaudRate1 = New System.Windows.Forms.ComboBox
        Me.Label7 = New System.Windows.Forms.Label
        Me.TableLayoutPanel1.SuspendLayout()
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        CType(Me.FpSpreadIP, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.FpSpreadIP_Sheet1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage2.SuspendLayout()
        CType(Me.FpSpreadCOM, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.FpSpreadCOM_Sheet1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage3.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.TabPage4.SuspendLayout()
        Me.SuspendLayout()
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel1.ColumnCount = 2
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.OK_Button, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Cancel_Button, 1, 0)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(241, 424)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(187, 37)
        Me.TableLayoutPanel1.TabIndex = 2
        '
        'OK_Button
        '
        Me.OK_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.OK_Button.Location = New System.Drawing.Point(6, 6)
        Me.OK_Button.Name = "OK_Button"
        Me.OK_Button.Size = New System.Drawing.Size(80, 25)
        Me.OK_Button.TabIndex = 0
        Me.OK_Button.Text = "nOK"
        '
        'Cancel_Button
        '
        Me.Cancel_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Cancel_Button.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cancel_Button.Location = New System.Drawing.Point(100, 6)
        Me.Cancel_Button.Name = "Cancel_Button"
        Me.Cancel_Button.Size = New System.Drawing.Size(80, 25)
        Me.Cancel_Button.TabIndex = 1
        Me.Cancel_Button.Text = "nCancel"
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Label1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label1.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label1.Location = New System.Drawing.Point(12, 9)
        Me.Label1.Name = "Label1"
        Me.Label1.Padding = New System.Windows.Forms.Padding(1)
        Me.Label1.Size = New System.Drawing.Size(86, 20)
        Me.Label1.TabIndex = 8
        Me.Label1.Text = "選択ポート"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'LabelNm
        '
        Me.LabelNm.BackColor = System.Drawing.Color.White
        Me.LabelNm.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.LabelNm.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.LabelNm.Location = New System.Drawing.Point(99, 9)
        Me.LabelNm.Name = "LabelNm"
        Me.LabelNm.Padding = New System.Windows.Forms.Padding(1)
        Me.LabelNm.Size = New System.Drawing.Size(306, 20)
        Me.LabelNm.TabIndex = 9
        Me.LabelNm.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'LabelIP
        '
        Me.LabelIP.BackColor = System.Drawing.Color.White
        Me.LabelIP.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.LabelIP.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.LabelIP.Location = New System.Drawing.Point(99, 29)
        Me.LabelIP.Name = "LabelIP"
        Me.LabelIP.Padding = New System.Windows.Forms.Padding(1)
        Me.LabelIP.Size = New System.Drawing.Size(306, 20)
        Me.LabelIP.TabIndex = 11
        Me.LabelIP.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label4
        '
        Me.Label4.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Label4.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label4.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label4.Location = New System.Drawing.Point(12, 29)
        Me.Label4.Name = "Label4"
        Me.Label4.Padding = New System.Windows.Forms.Padding(1)
        Me.Label4.Size = New System.Drawing.Size(86, 20)
        Me.Label4.TabIndex = 10
        Me.Label4.Text = "ＩＰアドレス"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Controls.Add(Me.TabPage3)
        Me.TabControl1.Controls.Add(Me.TabPage4)
        Me.TabControl1.Location = New System.Drawing.Point(12, 61)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(418, 356)
        Me.TabControl1.TabIndex = 0
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.FpSpreadIP)
        Me.TabPage1.Controls.Add(Me.Label2)
        Me.TabPage1.Controls.Add(Me.LabelDNS)
        Me.TabPage1.Controls.Add(Me.LabelGateway)
        Me.TabPage1.Controls.Add(Me.LabelMask)
        Me.TabPage1.Controls.Add(Me.Label6)
        Me.TabPage1.Controls.Add(Me.Label5)
        Me.TabPage1.Controls.Add(Me.Label3)
        Me.TabPage1.Controls.Add(Me.ButtonDel)
        Me.TabPage1.Controls.Add(Me.ButtonMod)
        Me.TabPage1.Controls.Add(Me.ButtonAdd)
        Me.TabPage1.Location = New System.Drawing.Point(4, 22)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(410, 330)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "LAN"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'FpSpreadIP
        '
        Me.FpSpreadIP.AccessibleDescription = "FpSpreadIP, Sheet1, Row 0, Column 0, "
        Me.FpSpreadIP.AllowUserZoom = False
        Me.FpSpreadIP.AutoClipboard = False
        Me.FpSpreadIP.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.FpSpreadIP.ColumnSplitBoxPolicy = FarPoint.Win.Spread.SplitBoxPolicy.Always
        Me.FpSpreadIP.Dock = System.Windows.Forms.DockStyle.Top
        Me.FpSpreadIP.HorizontalScrollBar.Buttons = New FarPoint.Win.Spread.FpScrollBarButtonCollection("BackwardLineButton,ThumbTrack,ForwardLineButton")
        Me.FpSpreadIP.HorizontalScrollBar.Name = ""
        Me.FpSpreadIP.HorizontalScrollBar.Renderer = DefaultScrollBarRenderer1
        Me.FpSpreadIP.HorizontalScrollBar.TabIndex = 2
        Me.FpSpreadIP.HorizontalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.AsNeeded
        Me.FpSpreadIP.Location = New System.Drawing.Point(3, 3)
        Me.FpSpreadIP.Name = "FpSpreadIP"
        NamedStyle1.BackColor = System.Drawing.Color.White
        NamedStyle1.Border = LineBorder1
        TextCellType1.ReadOnly = True
        TextCellType1.Static = True
        NamedStyle1.CellType = TextCellType1
        NamedStyle1.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        NamedStyle1.HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
        NamedStyle1.NoteIndicatorColor = System.Drawing.Color.Red
        NamedStyle1.Renderer = TextCellType1
        NamedStyle1.VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        NamedStyle2.BackColor = System.Drawing.Color.White
        NamedStyle2.Border = LineBorder2
        NamedStyle2.CellType = CheckBoxCellType1
        NamedStyle2.HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        NamedStyle2.NoteIndicatorColor = System.Drawing.Color.Red
        NamedStyle2.Renderer = CheckBoxCellType1
        NamedStyle2.VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        NamedStyle3.BackColor = System.Drawing.Color.PaleGreen
        NamedStyle3.Border = LineBorder3
        TextCellType2.ReadOnly = True
        TextCellType2.Static = True
        NamedStyle3.CellType = TextCellType2
        NamedStyle3.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        NamedStyle3.HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
        NamedStyle3.NoteIndicatorColor = System.Drawing.Color.Red
        NamedStyle3.Renderer = TextCellType2
        NamedStyle3.VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        NamedStyle4.BackColor = System.Drawing.Color.PaleGreen
        NamedStyle4.Border = LineBorder4
        NamedStyle4.CellType = CheckBoxCellType2
        NamedStyle4.HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        NamedStyle4.NoteIndicatorColor = System.Drawing.Color.Red
        NamedStyle4.Renderer = CheckBoxCellType2
        NamedStyle4.VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.FpSpreadIP.NamedStyles.AddRange(New FarPoint.Win.Spread.NamedStyle() {NamedStyle1, NamedStyle2, NamedStyle3, NamedStyle4})
        Me.FpSpreadIP.RowSplitBoxPolicy = FarPoint.Win.Spread.SplitBoxPolicy.Always
        Me.FpSpreadIP.SelectionBlockOptions = CType((FarPoint.Win.Spread.SelectionBlockOptions.Rows Or FarPoint.Win.Spread.SelectionBlockOptions.Sheet), FarPoint.Win.Spread.SelectionBlockOptions)
        Me.FpSpreadIP.Sheets.AddRange(New FarPoint.Win.Spread.SheetView() {Me.FpSpreadIP_Sheet1})
        Me.FpSpreadIP.Size = New System.Drawing.Size(404, 290)
        Me.FpSpreadIP.TabIndex = 18
        Me.FpSpreadIP.VerticalScrollBar.Buttons = New FarPoint.Win.Spread.FpScrollBarButtonCollection("BackwardLineButton,ThumbTrack,ForwardLineButton")
        Me.FpSpreadIP.VerticalScrollBar.Name = ""
        Me.FpSpreadIP.VerticalScrollBar.Renderer = DefaultScrollBarRenderer2
        Me.FpSpreadIP.VerticalScrollBar.TabIndex = 1
        '
        'FpSpreadIP_Sheet1
        '
        Me.FpSpreadIP_Sheet1.Reset()
        Me.FpSpreadIP_Sheet1.SheetName = "Sheet1"
        '  Formulas and custom names must be loaded with R1C1 reference style
        Me.FpSpreadIP_Sheet1.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.R1C1
        Me.FpSpreadIP_Sheet1.ColumnCount = 6
        Me.FpSpreadIP_Sheet1.RowCount = 1
        Me.FpSpreadIP_Sheet1.AutoCalculation = False
        Me.FpSpreadIP_Sheet1.ColumnFooter.Columns.Default.Resizable = False
        Me.FpSpreadIP_Sheet1.ColumnHeader.Cells.Get(0, 0).BackColor = System.Drawing.Color.Cyan
        Me.FpSpreadIP_Sheet1.ColumnHeader.Cells.Get(0, 0).Border = LineBorder5
        TextCellType3.ReadOnly = True
        TextCellType3.Static = True
        Me.FpSpreadIP_Sheet1.ColumnHeader.Cells.Get(0, 0).CellType = TextCellType3
        Me.FpSpreadIP_Sheet1.ColumnHeader.Cells.Get(0, 1).BackColor = System.Drawing.Color.Cyan
        Me.FpSpreadIP_Sheet1.ColumnHeader.Cells.Get(0, 1).Border = LineBorder6
        TextCellType4.ReadOnly = True
        TextCellType4.Static = True
        Me.FpSpreadIP_Sheet1.ColumnHeader.Cells.Get(0, 1).CellType = TextCellType4
        Me.FpSpreadIP_Sheet1.ColumnHeader.Cells.Get(0, 1).ColumnSpan = 4
        Me.FpSpreadIP_Sheet1.ColumnHeader.Cells.Get(0, 1).Value = "B"
        Me.FpSpreadIP_Sheet1.ColumnHeader.Cells.Get(0, 5).BackColor = System.Drawing.Color.Cyan
        Me.FpSpreadIP_Sheet1.ColumnHeader.Cells.Get(0, 5).Border = LineBorder7
        TextCellType5.ReadOnly = True
        TextCellType5.Static = True
        Me.FpSpreadIP_Sheet1.ColumnHeader.Cells.Get(0, 5).CellType = TextCellType5
        Me.FpSpreadIP_Sheet1.ColumnHeader.Columns.Default.Resizable = False
        Me.FpSpreadIP_Sheet1.Columns.Default.Resizable = False
        Me.FpSpreadIP_Sheet1.Columns.Get(0).StyleName = "StyleText"
        Me.FpSpreadIP_Sheet1.Columns.Get(0).Width = 220.0!
        Me.FpSpreadIP_Sheet1.Columns.Get(1).StyleName = "StyleText"
        Me.FpSpreadIP_Sheet1.Columns.Get(1).Width = 25.0!
        Me.FpSpreadIP_Sheet1.Columns.Get(2).StyleName = "StyleText"
        Me.FpSpreadIP_Sheet1.Columns.Get(2).Width = 25.0!
        Me.FpSpreadIP_Sheet1.Columns.Get(3).StyleName = "StyleText"
        Me.FpSpreadIP_Sheet1.Columns.Get(3).Width = 25.0!
        Me.FpSpreadIP_Sheet1.Columns.Get(4).StyleName = "StyleText"
        Me.FpSpreadIP_Sheet1.Columns.Get(4).Width = 25.0!
        Me.FpSpreadIP_Sheet1.Columns.Get(5).StyleName = "StyleCheck"
        Me.FpSpreadIP_Sheet1.Columns.Get(5).Width = 40.0!
        Me.FpSpreadIP_Sheet1.GrayAreaBackColor = System.Drawing.Color.DarkGray
        Me.FpSpreadIP_Sheet1.RowHeader.Columns.Default.Resizable = False
        Me.FpSpreadIP_Sheet1.RowHeader.Visible = False
        Me.FpSpreadIP_Sheet1.SelectionPolicy = FarPoint.Win.Spread.Model.SelectionPolicy.Single
        Me.FpSpreadIP_Sheet1.SelectionStyle = FarPoint.Win.Spread.SelectionStyles.SelectionColors
        Me.FpSpreadIP_Sheet1.SelectionUnit = FarPoint.Win.Spread.Model.SelectionUnit.Row
        Me.FpSpreadIP_Sheet1.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.A1
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Location = New System.Drawing.Point(3, 216)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(158, 20)
        Me.Label2.TabIndex = 17
        Me.Label2.Text = "PC TCP/IP設定"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label2.Visible = False
        '
        'LabelDNS
        '
        Me.LabelDNS.BackColor = System.Drawing.Color.White
        Me.LabelDNS.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LabelDNS.Location = New System.Drawing.Point(225, 273)
        Me.LabelDNS.Name = "LabelDNS"
        Me.LabelDNS.Size = New System.Drawing.Size(157, 20)
        Me.LabelDNS.TabIndex = 3
        Me.LabelDNS.Text = "NET MASK"
        Me.LabelDNS.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.LabelDNS.Visible = False
        '
        'LabelGateway
        '
        Me.LabelGateway.BackColor = System.Drawing.Color.White
        Me.LabelGateway.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LabelGateway.Location = New System.Drawing.Point(225, 254)
        Me.LabelGateway.Name = "LabelGateway"
        Me.LabelGateway.Size = New System.Drawing.Size(157, 20)
        Me.LabelGateway.TabIndex = 2
        Me.LabelGateway.Text = "NET MASK"
        Me.LabelGateway.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.LabelGateway.Visible = False
        '
        'LabelMask
        '
        Me.LabelMask.BackColor = System.Drawing.Color.White
        Me.LabelMask.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LabelMask.Location = New System.Drawing.Point(225, 236)
        Me.LabelMask.Name = "LabelMask"
        Me.LabelMask.Size = New System.Drawing.Size(157, 20)
        Me.LabelMask.TabIndex = 1
        Me.LabelMask.Text = "NET MASK"
        Me.LabelMask.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.LabelMask.Visible = False
        '
        'Label6
        '
        Me.Label6.BackColor = System.Drawing.Color.Cyan
        Me.Label6.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label6.Location = New System.Drawing.Point(3, 273)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(226, 20)
        Me.Label6.TabIndex = 16
        Me.Label6.Text = "DNS SERVER"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label6.Visible = False
        '
        'Label5
        '
        Me.Label5.BackColor = System.Drawing.Color.Cyan
        Me.Label5.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label5.Location = New System.Drawing.Point(3, 254)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(226, 20)
        Me.Label5.TabIndex = 15
        Me.Label5.Text = "DEFAULT GATEWAY"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label5.Visible = False
        '
        'Label3
        '
        Me.Label3.BackColor = System.Drawing.Color.Cyan
        Me.Label3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label3.Location = New System.Drawing.Point(3, 236)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(226, 20)
        Me.Label3.TabIndex = 14
        Me.Label3.Text = "NET MASK"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label3.Visible = False
        '
        'ButtonDel
        '
        Me.ButtonDel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.ButtonDel.Location = New System.Drawing.Point(301, 299)
        Me.ButtonDel.Name = "ButtonDel"
        Me.ButtonDel.Size = New System.Drawing.Size(80, 25)
        Me.ButtonDel.TabIndex = 3
        Me.ButtonDel.Text = "削除"
        '
        'ButtonMod
        '
        Me.ButtonMod.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.ButtonMod.Location = New System.Drawing.Point(162, 299)
        Me.ButtonMod.Name = "ButtonMod"
        Me.ButtonMod.Size = New System.Drawing.Size(80, 25)
        Me.ButtonMod.TabIndex = 2
        Me.ButtonMod.Text = "変更"
        '
        'ButtonAdd
        '
        Me.ButtonAdd.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.ButtonAdd.Location = New System.Drawing.Point(6, 299)
        Me.ButtonAdd.Name = "ButtonAdd"
        Me.ButtonAdd.Size = New System.Drawing.Size(80, 25)
        Me.ButtonAdd.TabIndex = 1
        Me.ButtonAdd.Text = "新規"
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.FpSpreadCOM)
        Me.TabPage2.Controls.Add(Me.ButtonDel1)
        Me.TabPage2.Controls.Add(Me.ButtonMod1)
        Me.TabPage2.Controls.Add(Me.ButtonAdd1)
        Me.TabPage2.Location = New System.Drawing.Point(4, 22)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage2.Size = New System.Drawing.Size(410, 330)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "シリアル"
        Me.TabPage2.UseVisualStyleBackColor = True
        '
        'FpSpreadCOM
        '
        Me.FpSpreadCOM.AccessibleDescription = "FpSpread1, Sheet1, Row 0, Column 5, "
        Me.FpSpreadCOM.AllowUserZoom = False
        Me.FpSpreadCOM.AutoClipboard = False
        Me.FpSpreadCOM.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.FpSpreadCOM.ColumnSplitBoxPolicy = FarPoint.Win.Spread.SplitBoxPolicy.Always
        Me.FpSpreadCOM.Dock = System.Windows.Forms.DockStyle.Top
        Me.FpSpreadCOM.HorizontalScrollBar.Buttons = New FarPoint.Win.Spread.FpScrollBarButtonCollection("BackwardLineButton,ThumbTrack,ForwardLineButton")
        Me.FpSpreadCOM.HorizontalScrollBar.Name = ""
        Me.FpSpreadCOM.HorizontalScrollBar.Renderer = DefaultScrollBarRenderer3
        Me.FpSpreadCOM.HorizontalScrollBar.TabIndex = 2
        Me.FpSpreadCOM.HorizontalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.AsNeeded
        Me.FpSpreadCOM.Location = New System.Drawing.Point(3, 3)
        Me.FpSpreadCOM.Name = "FpSpreadCOM"
        NamedStyle5.BackColor = System.Drawing.Color.White
        NamedStyle5.Border = LineBorder8
        TextCellType6.ReadOnly = True
        TextCellType6.Static = True
        NamedStyle5.CellType = TextCellType6
        NamedStyle5.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        NamedStyle5.HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
        NamedStyle5.NoteIndicatorColor = System.Drawing.Color.Red
        NamedStyle5.Renderer = TextCellType6
        NamedStyle5.VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        NamedStyle6.BackColor = System.Drawing.Color.White
        NamedStyle6.Border = LineBorder9
        NamedStyle6.CellType = CheckBoxCellType3
        NamedStyle6.HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        NamedStyle6.NoteIndicatorColor = System.Drawing.Color.Red
        NamedStyle6.Renderer = CheckBoxCellType3
        NamedStyle6.VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        NamedStyle7.BackColor = System.Drawing.Color.PaleGreen
        NamedStyle7.Border = LineBorder10
        TextCellType7.ReadOnly = True
        TextCellType7.Static = True
        NamedStyle7.CellType = TextCellType7
        NamedStyle7.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        NamedStyle7.HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
        NamedStyle7.NoteIndicatorColor = System.Drawing.Color.Red
        NamedStyle7.Renderer = TextCellType7
        NamedStyle7.VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        NamedStyle8.BackColor = System.Drawing.Color.PaleGreen
        NamedStyle8.Border = LineBorder11
        NamedStyle8.CellType = CheckBoxCellType4
        NamedStyle8.HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        NamedStyle8.NoteIndicatorColor = System.Drawing.Color.Red
        NamedStyle8.Renderer = CheckBoxCellType4
        NamedStyle8.VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.FpSpreadCOM.NamedStyles.AddRange(New FarPoint.Win.Spread.NamedStyle() {NamedStyle5, NamedStyle6, NamedStyle7, NamedStyle8})
        Me.FpSpreadCOM.RowSplitBoxPolicy = FarPoint.Win.Spread.SplitBoxPolicy.Always
        Me.FpSpreadCOM.SelectionBlockOptions = CType((FarPoint.Win.Spread.SelectionBlockOptions.Rows Or FarPoint.Win.Spread.SelectionBlockOptions.Sheet), FarPoint.Win.Spread.SelectionBlockOptions)
        Me.FpSpreadCOM.Sheets.AddRange(New FarPoint.Win.Spread.SheetView() {Me.FpSpreadCOM_Sheet1})
        Me.FpSpreadCOM.Size = New System.Drawing.Size(404, 290)
        Me.FpSpreadCOM.TabIndex = 19
        Me.FpSpreadCOM.VerticalScrollBar.Buttons = New FarPoint.Win.Spread.FpScrollBarButtonCollection("BackwardLineButton,ThumbTrack,ForwardLineButton")
        Me.FpSpreadCOM.VerticalScrollBar.Name = ""
        Me.FpSpreadCOM.VerticalScrollBar.Renderer = DefaultScrollBarRenderer4
        Me.FpSpreadCOM.VerticalScrollBar.TabIndex = 1
        '
        'FpSpreadCOM_Sheet1
        '
        Me.FpSpreadCOM_Sheet1.Reset()
        Me.FpSpreadCOM_Sheet1.SheetName = "Sheet1"
        '  Formulas and custom names must be loaded with R1C1 reference style
        Me.FpSpreadCOM_Sheet1.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.R1C1
        Me.FpSpreadCOM_Sheet1.ColumnCount = 3
        Me.FpSpreadCOM_Sheet1.RowCount = 1
        Me.FpSpreadCOM_Sheet1.ColumnFooter.Columns.Default.Resizable = False
        Me.FpSpreadCOM_Sheet1.ColumnHeader.Cells.Get(0, 0).BackColor = System.Drawing.Color.Cyan
        Me.FpSpreadCOM_Sheet1.ColumnHeader.Cells.Get(0, 0).Border = LineBorder12
        TextCellType8.ReadOnly = True
        TextCellType8.Static = True
        Me.FpSpreadCOM_Sheet1.ColumnHeader.Cells.Get(0, 0).CellType = TextCellType8
        Me.FpSpreadCOM_Sheet1.ColumnHeader.Cells.Get(0, 1).BackColor = System.Drawing.Color.Cyan
        Me.FpSpreadCOM_Sheet1.ColumnHeader.Cells.Get(0, 1).Border = LineBorder13
        TextCellType9.ReadOnly = True
        TextCellType9.Static = True
        Me.FpSpreadCOM_Sheet1.ColumnHeader.Cells.Get(0, 1).CellType = TextCellType9
        Me.FpSpreadCOM_Sheet1.ColumnHeader.Cells.Get(0, 1).Value = "B"
        Me.FpSpreadCOM_Sheet1.ColumnHeader.Cells.Get(0, 2).BackColor = System.Drawing.Color.Cyan
        Me.FpSpreadCOM_Sheet1.ColumnHeader.Cells.Get(0, 2).Border = LineBorder14
        TextCellType10.ReadOnly = True
        TextCellType10.Static = True
        Me.FpSpreadCOM_Sheet1.ColumnHeader.Cells.Get(0, 2).CellType = TextCellType10
        Me.FpSpreadCOM_Sheet1.ColumnHeader.Columns.Default.Resizable = False
        Me.FpSpreadCOM_Sheet1.Columns.Default.Resizable = False
        Me.FpSpreadCOM_Sheet1.Columns.Get(0).BackColor = System.Drawing.Color.White
        Me.FpSpreadCOM_Sheet1.Columns.Get(0).Border = LineBorder15
        TextCellType11.ReadOnly = True
        TextCellType11.Static = True
        Me.FpSpreadCOM_Sheet1.Columns.Get(0).CellType = TextCellType11
        Me.FpSpreadCOM_Sheet1.Columns.Get(0).Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.FpSpreadCOM_Sheet1.Columns.Get(0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
        Me.FpSpreadCOM_Sheet1.Columns.Get(0).Locked = False
        Me.FpSpreadCOM_Sheet1.Columns.Get(0).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.FpSpreadCOM_Sheet1.Columns.Get(0).Width = 220.0!
        Me.FpSpreadCOM_Sheet1.Columns.Get(1).BackColor = System.Drawing.Color.White
        Me.FpSpreadCOM_Sheet1.Columns.Get(1).Border = LineBorder16
        TextCellType12.ReadOnly = True
        TextCellType12.Static = True
        Me.FpSpreadCOM_Sheet1.Columns.Get(1).CellType = TextCellType12
        Me.FpSpreadCOM_Sheet1.Columns.Get(1).Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.FpSpreadCOM_Sheet1.Columns.Get(1).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
        Me.FpSpreadCOM_Sheet1.Columns.Get(1).Locked = False
        Me.FpSpreadCOM_Sheet1.Columns.Get(1).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.FpSpreadCOM_Sheet1.Columns.Get(1).Width = 100.0!
        Me.FpSpreadCOM_Sheet1.Columns.Get(2).BackColor = System.Drawing.Color.White
        Me.FpSpreadCOM_Sheet1.Columns.Get(2).Border = LineBorder17
        Me.FpSpreadCOM_Sheet1.Columns.Get(2).CellType = CheckBoxCellType5
        Me.FpSpreadCOM_Sheet1.Columns.Get(2).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.FpSpreadCOM_Sheet1.Columns.Get(2).Locked = False
        Me.FpSpreadCOM_Sheet1.Columns.Get(2).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.FpSpreadCOM_Sheet1.Columns.Get(2).Width = 40.0!
        Me.FpSpreadCOM_Sheet1.GrayAreaBackColor = System.Drawing.Color.DarkGray
        Me.FpSpreadCOM_Sheet1.RowHeader.Columns.Default.Resizable = False
        Me.FpSpreadCOM_Sheet1.RowHeader.Visible = False
        Me.FpSpreadCOM_Sheet1.SelectionPolicy = FarPoint.Win.Spread.Model.SelectionPolicy.Single
        Me.FpSpreadCOM_Sheet1.SelectionStyle = FarPoint.Win.Spread.SelectionStyles.None
        Me.FpSpreadCOM_Sheet1.SelectionUnit = FarPoint.Win.Spread.Model.SelectionUnit.Row
        Me.FpSpreadCOM_Sheet1.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.A1
        '
        'ButtonDel1
        '
        Me.ButtonDel1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.ButtonDel1.Location = New System.Drawing.Point(301, 299)
        Me.ButtonDel1.Name = "ButtonDel1"
        Me.ButtonDel1.Size = New System.Drawing.Size(80, 25)
        Me.ButtonDel1.TabIndex = 7
        Me.ButtonDel1.Text = "削除"
        '
        'ButtonMod1
        '
        Me.ButtonMod1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.ButtonMod1.Location = New System.Drawing.Point(162, 299)
        Me.ButtonMod1.Name = "ButtonMod1"
        Me.ButtonMod1.Size = New System.Drawing.Size(80, 25)
        Me.ButtonMod1.TabIndex = 6
        Me.ButtonMod1.Text = "変更"
        '
        'ButtonAdd1
        '
        Me.ButtonAdd1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.ButtonAdd1.Location = New System.Drawing.Point(6, 299)
        Me.ButtonAdd1.Name = "ButtonAdd1"
        Me.ButtonAdd1.Size = New System.Drawing.Size(80, 25)
        Me.ButtonAdd1.TabIndex = 5
        Me.ButtonAdd1.Text = "新規"
        '
        'TabPage3
        '
        Me.TabPage3.Controls.Add(Me.Panel1)
        Me.TabPage3.Location = New System.Drawing.Point(4, 22)
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage3.Size = New System.Drawing.Size(410, 330)
        Me.TabPage3.TabIndex = 2
        Me.TabPage3.Text = "USB"
        Me.TabPage3.UseVisualStyleBackColor = True
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.SystemColors.Control
        Me.Panel1.Controls.Add(Me.CheckBoxUSB)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(3, 3)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(404, 324)
        Me.Panel1.TabIndex = 0
        '
        'CheckBoxUSB
        '
        Me.CheckBoxUSB.AutoSize = True
        Me.CheckBoxUSB.Location = New System.Drawing.Point(17, 16)
        Me.CheckBoxUSB.Name = "CheckBoxUSB"
        Me.CheckBoxUSB.Size = New System.Drawing.Size(71, 16)
        Me.CheckBoxUSB.TabIndex = 0
        Me.CheckBoxUSB.Text = "USB使用"
        Me.CheckBoxUSB.UseVisualStyleBackColor = True
        '
        'TabPage4
        '
        Me.TabPage4.BackColor = System.Drawing.SystemColors.Control
        Me.TabPage4.Controls.Add(Me.Chk_RTS2)
        Me.TabPage4.Controls.Add(Me.Chk_DTR2)
        Me.TabPage4.Controls.Add(Me.CB_StopBit2)
        Me.TabPage4.Controls.Add(Me.CB_DataBits2)
        Me.TabPage4.Controls.Add(Me.CB_Parity2)
        Me.TabPage4.Controls.Add(Me.CB_BaudRate2)
        Me.TabPage4.Controls.Add(Me.Label8)
        Me.TabPage4.Controls.Add(Me.Chk_RTS1)
        Me.TabPage4.Controls.Add(Me.Chk_DTR1)
        Me.TabPage4.Controls.Add(Me.CB_StopBit1)
        Me.TabPage4.Controls.Add(Me.CB_DataBits1)
        Me.TabPage4.Controls.Add(Me.CB_Parity1)
        Me.TabPage4.Controls.Add(Me.CB_BaudRate1)
        Me.TabPage4.Controls.Add(Me.Label7)
        Me.TabPage4.Location = New System.Drawing.Point(4, 22)
        Me.TabPage4.Name = "TabPage4"
        Me.TabPage4.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage4.Size = New System.Drawing.Size(410, 330)
        Me.TabPage4.TabIndex = 3
        Me.TabPage4.Text = "Serial Settings"
        '
        'Chk_RTS2
        '
        Me.Chk_RTS2.AutoSize = True
        Me.Chk_RTS2.Location = New System.Drawing.Point(111, 154)
        Me.Chk_RTS2.Name = "Chk_RTS2"
        Me.Chk_RTS2.Size = New System.Drawing.Size(46, 16)
        Me.Chk_RTS2.TabIndex = 13
        Me.Chk_RTS2.Text = "RTS"
        Me.Chk_RTS2.UseVisualStyleBackColor = True
        '
        'Chk_DTR2
        '
        Me.Chk_DTR2.AutoSize = True
        Me.Chk_DTR2.Location = New System.Drawing.Point(110, 132)
        Me.Chk_DTR2.Name = "Chk_DTR2"
        Me.Chk_DTR2.Size = New System.Drawing.Size(47, 16)
        Me.Chk_DTR2.TabIndex = 12
        Me.Chk_DTR2.Text = "DTR"
        Me.Chk_DTR2.UseVisualStyleBackColor = True
        '
        'CB_StopBit2
        '
        Me.CB_StopBit2.FormattingEnabled = True
        Me.CB_StopBit2.Items.AddRange(New Object() {"1", "2"})
        Me.CB_StopBit2.Location = New System.Drawing.Point(110, 106)
        Me.CB_StopBit2.Name = "CB_StopBit2"
        Me.CB_StopBit2.Size = New System.Drawing.Size(76, 20)
        Me.CB_StopBit2.TabIndex = 11
        Me.CB_StopBit2.Text = "1"
        '
        'CB_DataBits2
        '
        Me.CB_DataBits2.FormattingEnabled = True
        Me.CB_DataBits2.Items.AddRange(New Object() {"7", "8"})
        Me.CB_DataBits2.Location = New System.Drawing.Point(110, 54)
        Me.CB_DataBits2.Name = "CB_DataBits2"
        Me.CB_DataBits2.Size = New System.Drawing.Size(76, 20)
        Me.CB_DataBits2.TabIndex = 10
        Me.CB_DataBits2.Text = "8"
        '
        'CB_Parity2
        '
        Me.CB_Parity2.FormattingEnabled = True
        Me.CB_Parity2.Items.AddRange(New Object() {"None", "Odd", "Even"})
        Me.CB_Parity2.Location = New System.Drawing.Point(110, 80)
        Me.CB_Parity2.Name = "CB_Parity2"
        Me.CB_Parity2.Size = New System.Drawing.Size(76, 20)
        Me.CB_Parity2.TabIndex = 9
        Me.CB_Parity2.Text = "None"
        '
        'CB_BaudRate2
        '
        Me.CB_BaudRate2.FormattingEnabled = True
        Me.CB_BaudRate2.Items.AddRange(New Object() {"7200", "9600", "19200", "38400", "57600", "115200", "230400"})
        Me.CB_BaudRate2.Location = New System.Drawing.Point(110, 28)
        Me.CB_BaudRate2.Name = "CB_BaudRate2"
        Me.CB_BaudRate2.Size = New System.Drawing.Size(76, 20)
        Me.CB_BaudRate2.TabIndex = 8
        Me.CB_BaudRate2.Text = "38400"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(108, 13)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(36, 12)
        Me.Label8.TabIndex = 7
        Me.Label8.Text = "COM2"
        '
        'Chk_RTS1
        '
        Me.Chk_RTS1.AutoSize = True
        Me.Chk_RTS1.Location = New System.Drawing.Point(17, 154)
        Me.Chk_RTS1.Name = "Chk_RTS1"
        Me.Chk_RTS1.Size = New System.Drawing.Size(46, 16)
        Me.Chk_RTS1.TabIndex = 6
        Me.Chk_RTS1.Text = "RTS"
        Me.Chk_RTS1.UseVisualStyleBackColor = True
        '
        'Chk_DTR1
        '
        Me.Chk_DTR1.AutoSize = True
        Me.Chk_DTR1.Location = New System.Drawing.Point(17, 132)
        Me.Chk_DTR1.Name = "Chk_DTR1"
        Me.Chk_DTR1.Size = New System.Drawing.Size(47, 16)
        Me.Chk_DTR1.TabIndex = 5
        Me.Chk_DTR1.Text = "DTR"
        Me.Chk_DTR1.UseVisualStyleBackColor = True
        '
        'CB_StopBit1
        '
        Me.CB_StopBit1.FormattingEnabled = True
        Me.CB_StopBit1.Items.AddRange(New Object() {"1", "2"})
        Me.CB_StopBit1.Location = New System.Drawing.Point(17, 106)
        Me.CB_StopBit1.Name = "CB_StopBit1"
        Me.CB_StopBit1.Size = New System.Drawing.Size(76, 20)
        Me.CB_StopBit1.TabIndex = 4
        Me.CB_StopBit1.Text = "1"
        '
        'CB_DataBits1
        '
        Me.CB_DataBits1.FormattingEnabled = True
        Me.CB_DataBits1.Items.AddRange(New Object() {"7", "8"})
        Me.CB_DataBits1.Location = New System.Drawing.Point(17, 54)
        Me.CB_DataBits1.Name = "CB_DataBits1"
        Me.CB_DataBits1.Size = New System.Drawing.Size(76, 20)
        Me.CB_DataBits1.TabIndex = 3
        Me.CB_DataBits1.Text = "8"
        '
        'CB_Parity1
        '
        Me.CB_Parity1.FormattingEnabled = True
        Me.CB_Parity1.Items.AddRange(New Object() {"None", "Odd", "Even"})
        Me.CB_Parity1.Location = New System.Drawing.Point(17, 80)
        Me.CB_Parity1.Name = "CB_Parity1"
        Me.CB_Parity1.Size = New System.Drawing.Size(76, 20)
        Me.CB_Parity1.TabIndex = 2
        Me.CB_Parity1.Text = "None"
        '
        'CB_BaudRate1
        '
        Me.CB_BaudRate1.FormattingEnabled = True
        Me.CB_BaudRate1.Items.AddRange(New Object() {"7200", "9600", "19200", "38400", "57600", "115200", "230400"})
        Me.CB_BaudRate1.Location = New System.Drawing.Point(17, 28)
        Me.CB_BaudRate1.Name = "CB_BaudRate1"
        Me.CB_BaudRate1.Size = New System.Drawing.Size(76, 20)
        Me.CB_BaudRate1.TabIndex = 1
        Me.CB_BaudRate1.Text = "115200"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(15, 13)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(36, 12)
        Me.Label7.TabIndex = 0
        Me.Label7.Text = "COM1"
        '
        'frmConnectionPortSetup
        '
        Me.AcceptButton = Me.OK_Button
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.Cancel_Button
        Me.ClientSize = New System.Drawing.Size(440, 473)
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.LabelIP)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.LabelNm)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmConnectionPortSetup"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "ポート設定"
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        CType(Me.FpSpreadIP, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.FpSpreadIP_Sheet1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage2.ResumeLayout(False)
        CType(Me.FpSpreadCOM, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.FpSpreadCOM_Sheet1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage3.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.TabPage4.ResumeLayout(False)
        Me.TabPage4.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents LabelNm As System.Windows.Forms.Label
    Friend WithEvents LabelIP As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents ButtonDel As System.Windows.Forms.Button
    Friend WithEvents ButtonMod As System.Windows.Forms.Button
    Friend WithEvents ButtonAdd As System.Windows.Forms.Button
    Friend WithEvents LabelDNS As System.Windows.Forms.Label
    Friend WithEvents LabelGateway As System.Windows.Forms.Label
    Friend WithEvents LabelMask As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents ButtonDel1 As System.Windows.Forms.Button
    Friend WithEvents ButtonMod1 As System.Windows.Forms.Button
    Friend WithEvents ButtonAdd1 As System.Windows.Forms.Button
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents TabPage3 As System.Windows.Forms.TabPage
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents CheckBoxUSB As System.Windows.Forms.CheckBox
    Friend WithEvents TabPage4 As System.Windows.Forms.TabPage
    Friend WithEvents CB_BaudRate1 As System.Windows.Forms.ComboBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents CB_DataBits1 As System.Windows.Forms.ComboBox
    Friend WithEvents CB_Parity1 As System.Windows.Forms.ComboBox
    Friend WithEvents CB_StopBit1 As System.Windows.Forms.ComboBox
    Friend WithEvents Chk_RTS2 As System.Windows.Forms.CheckBox
    Friend WithEvents Chk_DTR2 As System.Windows.Forms.CheckBox
    Friend WithEvents CB_StopBit2 As System.Windows.Forms.ComboBox
    Friend WithEvents CB_DataBits2 As System.Windows.Forms.ComboBox
    Friend WithEvents CB_Parity2 As System.Windows.Forms.ComboBox
    Friend WithEvents CB_BaudRate2 As System.Windows.Forms.ComboBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Chk_RTS1 As System.Windows.Forms.CheckBox
    Friend WithEvents Chk_DTR1 As System.Windows.Forms.CheckBox
    Friend WithEvents FpSpreadIP As FarPoint.Win.Spread.FpSpread
    Friend WithEvents FpSpreadIP_Sheet1 As FarPoint.Win.Spread.SheetView
    Friend WithEvents FpSpreadCOM As FarPoint.Win.Spread.FpSpread
    Friend WithEvents FpSpreadCOM_Sheet1 As FarPoint.Win.Spread.SheetView
End Class
