<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmControlerDataClear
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
    'Windows フォームデザイナーを使用して変更できます。  
    'コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim DefaultScrollBarRenderer1 As FarPoint.Win.Spread.DefaultScrollBarRenderer = New FarPoint.Win.Spread.DefaultScrollBarRenderer()
        Dim NamedStyle2 As FarPoint.Win.Spread.NamedStyle = New FarPoint.Win.Spread.NamedStyle("DefaultText")
        Dim LineBorder1 As FarPoint.Win.LineBorder = New FarPoint.Win.LineBorder(System.Drawing.SystemColors.WindowFrame, 1, False, False, True, True)
        Dim TextCellType1 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        Dim NamedStyle3 As FarPoint.Win.Spread.NamedStyle = New FarPoint.Win.Spread.NamedStyle("DefaultCheck")
        Dim LineBorder3 As FarPoint.Win.LineBorder = New FarPoint.Win.LineBorder(System.Drawing.SystemColors.WindowFrame, 1, False, False, True, True)
        Dim CheckBoxCellType1 As FarPoint.Win.Spread.CellType.CheckBoxCellType = New FarPoint.Win.Spread.CellType.CheckBoxCellType()
        Dim NamedStyle4 As FarPoint.Win.Spread.NamedStyle = New FarPoint.Win.Spread.NamedStyle("SelectText")
        Dim LineBorder4 As FarPoint.Win.LineBorder = New FarPoint.Win.LineBorder(System.Drawing.SystemColors.WindowFrame, 1, False, False, True, True)
        Dim TextCellType2 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        Dim NamedStyle5 As FarPoint.Win.Spread.NamedStyle = New FarPoint.Win.Spread.NamedStyle("SelectCheck")
        Dim LineBorder5 As FarPoint.Win.LineBorder = New FarPoint.Win.LineBorder(System.Drawing.SystemColors.WindowFrame, 1, False, False, True, True)
        Dim CheckBoxCellType2 As FarPoint.Win.Spread.CellType.CheckBoxCellType = New FarPoint.Win.Spread.CellType.CheckBoxCellType()
        Dim NamedStyle6 As FarPoint.Win.Spread.NamedStyle = New FarPoint.Win.Spread.NamedStyle("DefaultHeader")
        Dim LineBorder2 As FarPoint.Win.LineBorder = New FarPoint.Win.LineBorder(System.Drawing.SystemColors.WindowFrame, 1, False, False, True, True)
        Dim TextCellType3 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        Dim NamedStyle7 As FarPoint.Win.Spread.NamedStyle = New FarPoint.Win.Spread.NamedStyle("DisabledStyle")
        Dim LineBorder6 As FarPoint.Win.LineBorder = New FarPoint.Win.LineBorder(System.Drawing.SystemColors.WindowFrame, 1, False, False, True, True)
        Dim TextCellType4 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        Dim DefaultScrollBarRenderer2 As FarPoint.Win.Spread.DefaultScrollBarRenderer = New FarPoint.Win.Spread.DefaultScrollBarRenderer()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmControlerDataClear))
        Me.Label1 = New System.Windows.Forms.Label()
        Me.ComboBoxProject = New System.Windows.Forms.ComboBox()
        Me.OK_Button = New System.Windows.Forms.Button()
        Me.Cancel_Button = New System.Windows.Forms.Button()
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.LabelMoniCol = New ZenvaLia.ctlBlinkLabel()
        Me.TableLayoutPanel3 = New System.Windows.Forms.TableLayoutPanel()
        Me.FpSpreadClear = New FarPoint.Win.Spread.FpSpread()
        Me.FpSpreadClear_Sheet1 = New FarPoint.Win.Spread.SheetView()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.TableLayoutPanel2.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.TableLayoutPanel3.SuspendLayout()
        CType(Me.FpSpreadClear, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.FpSpreadClear_Sheet1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel2.SuspendLayout()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(12, 11)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(53, 12)
        Me.Label1.TabIndex = 5
        Me.Label1.Text = "装置選択"
        '
        'ComboBoxProject
        '
        Me.ComboBoxProject.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBoxProject.FormattingEnabled = True
        Me.ComboBoxProject.Location = New System.Drawing.Point(119, 7)
        Me.ComboBoxProject.Name = "ComboBoxProject"
        Me.ComboBoxProject.Size = New System.Drawing.Size(200, 20)
        Me.ComboBoxProject.TabIndex = 0
        '
        'OK_Button
        '
        Me.OK_Button.Location = New System.Drawing.Point(701, 3)
        Me.OK_Button.Name = "OK_Button"
        Me.OK_Button.Size = New System.Drawing.Size(100, 25)
        Me.OK_Button.TabIndex = 0
        Me.OK_Button.Text = "OK"
        '
        'Cancel_Button
        '
        Me.Cancel_Button.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cancel_Button.Location = New System.Drawing.Point(811, 3)
        Me.Cancel_Button.Name = "Cancel_Button"
        Me.Cancel_Button.Size = New System.Drawing.Size(100, 25)
        Me.Cancel_Button.TabIndex = 1
        Me.Cancel_Button.Text = "Cancel"
        '
        'TableLayoutPanel2
        '
        Me.TableLayoutPanel2.ColumnCount = 4
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 40.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 110.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 110.0!))
        Me.TableLayoutPanel2.Controls.Add(Me.Cancel_Button, 3, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.Panel1, 1, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.OK_Button, 2, 0)
        Me.TableLayoutPanel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel2.Location = New System.Drawing.Point(3, 175)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        Me.TableLayoutPanel2.RowCount = 1
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel2.Size = New System.Drawing.Size(918, 31)
        Me.TableLayoutPanel2.TabIndex = 35
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.LabelMoniCol)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(661, 3)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(34, 25)
        Me.Panel1.TabIndex = 2
        '
        'LabelMoniCol
        '
        Me.LabelMoniCol.BackColor = System.Drawing.SystemColors.Control
        Me.LabelMoniCol.Location = New System.Drawing.Point(7, 3)
        Me.LabelMoniCol.Name = "LabelMoniCol"
        Me.LabelMoniCol.Size = New System.Drawing.Size(20, 18)
        Me.LabelMoniCol.TabIndex = 34
        Me.LabelMoniCol.Text = "CtlBlinkLabel1"
        '
        'TableLayoutPanel3
        '
        Me.TableLayoutPanel3.ColumnCount = 1
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel3.Controls.Add(Me.FpSpreadClear, 0, 1)
        Me.TableLayoutPanel3.Controls.Add(Me.TableLayoutPanel2, 0, 2)
        Me.TableLayoutPanel3.Controls.Add(Me.Panel2, 0, 0)
        Me.TableLayoutPanel3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel3.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel3.Name = "TableLayoutPanel3"
        Me.TableLayoutPanel3.RowCount = 3
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 40.0!))
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 37.0!))
        Me.TableLayoutPanel3.Size = New System.Drawing.Size(924, 209)
        Me.TableLayoutPanel3.TabIndex = 36
        '
        'FpSpreadClear
        '
        Me.FpSpreadClear.AccessibleDescription = "FpSpreadClear, Sheet1, Row 0, Column 9, "
        Me.FpSpreadClear.AllowUserZoom = False
        Me.FpSpreadClear.AutoClipboard = False
        Me.FpSpreadClear.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.FpSpreadClear.ColumnSplitBoxPolicy = FarPoint.Win.Spread.SplitBoxPolicy.Never
        Me.FpSpreadClear.Dock = System.Windows.Forms.DockStyle.Fill
        Me.FpSpreadClear.HorizontalScrollBar.Buttons = New FarPoint.Win.Spread.FpScrollBarButtonCollection("BackwardLineButton,ThumbTrack,ForwardLineButton")
        Me.FpSpreadClear.HorizontalScrollBar.Name = ""
        Me.FpSpreadClear.HorizontalScrollBar.Renderer = DefaultScrollBarRenderer1
        Me.FpSpreadClear.HorizontalScrollBar.TabIndex = 0
        Me.FpSpreadClear.HorizontalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.AsNeeded
        Me.FpSpreadClear.Location = New System.Drawing.Point(3, 43)
        Me.FpSpreadClear.Name = "FpSpreadClear"
        NamedStyle2.BackColor = System.Drawing.Color.White
        NamedStyle2.Border = LineBorder1
        TextCellType1.ReadOnly = True
        TextCellType1.Static = True
        NamedStyle2.CellType = TextCellType1
        NamedStyle2.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        NamedStyle2.HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
        NamedStyle2.NoteIndicatorColor = System.Drawing.Color.Red
        NamedStyle2.Renderer = TextCellType1
        NamedStyle2.VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        NamedStyle3.BackColor = System.Drawing.Color.White
        NamedStyle3.Border = LineBorder3
        NamedStyle3.CellType = CheckBoxCellType1
        NamedStyle3.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        NamedStyle3.HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        NamedStyle3.NoteIndicatorColor = System.Drawing.Color.Red
        NamedStyle3.Renderer = CheckBoxCellType1
        NamedStyle3.VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        NamedStyle4.BackColor = System.Drawing.Color.PaleGreen
        NamedStyle4.Border = LineBorder4
        TextCellType2.ReadOnly = True
        TextCellType2.Static = True
        NamedStyle4.CellType = TextCellType2
        NamedStyle4.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        NamedStyle4.HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
        NamedStyle4.NoteIndicatorColor = System.Drawing.Color.Red
        NamedStyle4.Renderer = TextCellType2
        NamedStyle4.VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        NamedStyle5.BackColor = System.Drawing.Color.PaleGreen
        NamedStyle5.Border = LineBorder5
        NamedStyle5.CellType = CheckBoxCellType2
        NamedStyle5.HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        NamedStyle5.NoteIndicatorColor = System.Drawing.Color.Red
        NamedStyle5.Renderer = CheckBoxCellType2
        NamedStyle5.VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        NamedStyle6.BackColor = System.Drawing.Color.Cyan
        NamedStyle6.Border = LineBorder2
        NamedStyle6.CanFocus = False
        TextCellType3.Multiline = True
        TextCellType3.ReadOnly = True
        TextCellType3.Static = True
        TextCellType3.WordWrap = True
        NamedStyle6.CellType = TextCellType3
        NamedStyle6.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        NamedStyle6.HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        NamedStyle6.Locked = True
        NamedStyle6.NoteIndicatorColor = System.Drawing.Color.Red
        NamedStyle6.Renderer = TextCellType3
        NamedStyle6.VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        NamedStyle7.BackColor = System.Drawing.Color.Gray
        NamedStyle7.Border = LineBorder6
        TextCellType4.ReadOnly = True
        TextCellType4.Static = True
        NamedStyle7.CellType = TextCellType4
        NamedStyle7.Locked = True
        NamedStyle7.NoteIndicatorColor = System.Drawing.Color.Red
        NamedStyle7.Renderer = TextCellType4
        Me.FpSpreadClear.NamedStyles.AddRange(New FarPoint.Win.Spread.NamedStyle() {NamedStyle2, NamedStyle3, NamedStyle4, NamedStyle5, NamedStyle6, NamedStyle7})
        Me.FpSpreadClear.RowSplitBoxPolicy = FarPoint.Win.Spread.SplitBoxPolicy.Never
        Me.FpSpreadClear.SelectionBlockOptions = CType((FarPoint.Win.Spread.SelectionBlockOptions.Rows Or FarPoint.Win.Spread.SelectionBlockOptions.Sheet), FarPoint.Win.Spread.SelectionBlockOptions)
        Me.FpSpreadClear.Sheets.AddRange(New FarPoint.Win.Spread.SheetView() {Me.FpSpreadClear_Sheet1})
        Me.FpSpreadClear.Size = New System.Drawing.Size(918, 126)
        Me.FpSpreadClear.TabIndex = 19
        Me.FpSpreadClear.VerticalScrollBar.Buttons = New FarPoint.Win.Spread.FpScrollBarButtonCollection("BackwardLineButton,ThumbTrack,ForwardLineButton")
        Me.FpSpreadClear.VerticalScrollBar.Name = ""
        Me.FpSpreadClear.VerticalScrollBar.Renderer = DefaultScrollBarRenderer2
        Me.FpSpreadClear.VerticalScrollBar.TabIndex = 11
        '
        'FpSpreadClear_Sheet1
        '
        Me.FpSpreadClear_Sheet1.Reset()
        Me.FpSpreadClear_Sheet1.SheetName = "Sheet1"
        Me.FpSpreadClear_Sheet1.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.R1C1
        Me.FpSpreadClear_Sheet1.ColumnCount = 10
        Me.FpSpreadClear_Sheet1.RowCount = 1
        Me.FpSpreadClear_Sheet1.AutoCalculation = False
        Me.FpSpreadClear_Sheet1.Cells.Get(0, 7).StyleName = "DisabledStyle"
        Me.FpSpreadClear_Sheet1.Cells.Get(0, 8).StyleName = "DisabledStyle"
        Me.FpSpreadClear_Sheet1.Cells.Get(0, 9).StyleName = "DisabledStyle"
        Me.FpSpreadClear_Sheet1.ColumnFooter.Columns.Default.Resizable = False
        Me.FpSpreadClear_Sheet1.ColumnHeader.Cells.Get(0, 0).StyleName = "DefaultHeader"
        Me.FpSpreadClear_Sheet1.ColumnHeader.Cells.Get(0, 0).Value = "システム" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "パラメータ"
        Me.FpSpreadClear_Sheet1.ColumnHeader.Cells.Get(0, 1).StyleName = "DefaultHeader"
        Me.FpSpreadClear_Sheet1.ColumnHeader.Cells.Get(0, 1).Value = "プログラム" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "パラメータ"
        Me.FpSpreadClear_Sheet1.ColumnHeader.Cells.Get(0, 2).StyleName = "DefaultHeader"
        Me.FpSpreadClear_Sheet1.ColumnHeader.Cells.Get(0, 2).Value = "締付結果" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "履歴"
        Me.FpSpreadClear_Sheet1.ColumnHeader.Cells.Get(0, 3).StyleName = "DefaultHeader"
        Me.FpSpreadClear_Sheet1.ColumnHeader.Cells.Get(0, 3).Value = "トルクカーブ" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "履歴"
        Me.FpSpreadClear_Sheet1.ColumnHeader.Cells.Get(0, 4).StyleName = "DefaultHeader"
        Me.FpSpreadClear_Sheet1.ColumnHeader.Cells.Get(0, 4).Value = "システム" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "エラー履歴"
        Me.FpSpreadClear_Sheet1.ColumnHeader.Cells.Get(0, 5).StyleName = "DefaultHeader"
        Me.FpSpreadClear_Sheet1.ColumnHeader.Cells.Get(0, 5).Value = "統計エリア" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "履歴"
        Me.FpSpreadClear_Sheet1.ColumnHeader.Cells.Get(0, 6).StyleName = "DefaultHeader"
        Me.FpSpreadClear_Sheet1.ColumnHeader.Cells.Get(0, 6).Value = "PLCラダー"
        Me.FpSpreadClear_Sheet1.ColumnHeader.Cells.Get(0, 7).StyleName = "DefaultHeader"
        Me.FpSpreadClear_Sheet1.ColumnHeader.Cells.Get(0, 7).Value = "JOB" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "パラメータ"
        Me.FpSpreadClear_Sheet1.ColumnHeader.Cells.Get(0, 8).StyleName = "DefaultHeader"
        Me.FpSpreadClear_Sheet1.ColumnHeader.Cells.Get(0, 8).Value = "VIN情報" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "パラメータ"
        Me.FpSpreadClear_Sheet1.ColumnHeader.Cells.Get(0, 9).Value = "Socket Tray" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Parameter"
        Me.FpSpreadClear_Sheet1.ColumnHeader.Columns.Default.Resizable = False
        Me.FpSpreadClear_Sheet1.ColumnHeader.DefaultStyleName = "DefaultHeader"
        Me.FpSpreadClear_Sheet1.ColumnHeader.Rows.Get(0).Height = 40.0!
        Me.FpSpreadClear_Sheet1.Columns.Default.Resizable = False
        Me.FpSpreadClear_Sheet1.Columns.Get(0).Label = "システム" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "パラメータ"
        Me.FpSpreadClear_Sheet1.Columns.Get(0).StyleName = "DefaultCheck"
        Me.FpSpreadClear_Sheet1.Columns.Get(0).Width = 80.0!
        Me.FpSpreadClear_Sheet1.Columns.Get(1).Label = "プログラム" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "パラメータ"
        Me.FpSpreadClear_Sheet1.Columns.Get(1).StyleName = "DefaultCheck"
        Me.FpSpreadClear_Sheet1.Columns.Get(1).Width = 80.0!
        Me.FpSpreadClear_Sheet1.Columns.Get(2).Label = "締付結果" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "履歴"
        Me.FpSpreadClear_Sheet1.Columns.Get(2).StyleName = "DefaultCheck"
        Me.FpSpreadClear_Sheet1.Columns.Get(2).Width = 88.0!
        Me.FpSpreadClear_Sheet1.Columns.Get(3).Label = "トルクカーブ" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "履歴"
        Me.FpSpreadClear_Sheet1.Columns.Get(3).StyleName = "DefaultCheck"
        Me.FpSpreadClear_Sheet1.Columns.Get(3).Width = 85.0!
        Me.FpSpreadClear_Sheet1.Columns.Get(4).Label = "システム" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "エラー履歴"
        Me.FpSpreadClear_Sheet1.Columns.Get(4).StyleName = "DefaultCheck"
        Me.FpSpreadClear_Sheet1.Columns.Get(4).Width = 80.0!
        Me.FpSpreadClear_Sheet1.Columns.Get(5).Label = "統計エリア" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "履歴"
        Me.FpSpreadClear_Sheet1.Columns.Get(5).StyleName = "DefaultCheck"
        Me.FpSpreadClear_Sheet1.Columns.Get(5).Width = 80.0!
        Me.FpSpreadClear_Sheet1.Columns.Get(6).Label = "PLCラダー"
        Me.FpSpreadClear_Sheet1.Columns.Get(6).StyleName = "DefaultCheck"
        Me.FpSpreadClear_Sheet1.Columns.Get(6).Width = 80.0!
        Me.FpSpreadClear_Sheet1.Columns.Get(7).Label = "JOB" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "パラメータ"
        Me.FpSpreadClear_Sheet1.Columns.Get(7).StyleName = "DefaultCheck"
        Me.FpSpreadClear_Sheet1.Columns.Get(7).Width = 80.0!
        Me.FpSpreadClear_Sheet1.Columns.Get(8).Label = "VIN情報" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "パラメータ"
        Me.FpSpreadClear_Sheet1.Columns.Get(8).StyleName = "DefaultCheck"
        Me.FpSpreadClear_Sheet1.Columns.Get(8).Width = 80.0!
        Me.FpSpreadClear_Sheet1.Columns.Get(9).Label = "Socket Tray" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Parameter"
        Me.FpSpreadClear_Sheet1.Columns.Get(9).StyleName = "DefaultCheck"
        Me.FpSpreadClear_Sheet1.Columns.Get(9).Width = 80.0!
        Me.FpSpreadClear_Sheet1.GrayAreaBackColor = System.Drawing.Color.DarkGray
        Me.FpSpreadClear_Sheet1.RowHeader.Cells.Get(0, 0).StyleName = "DefaultHeader"
        Me.FpSpreadClear_Sheet1.RowHeader.Columns.Default.Resizable = False
        Me.FpSpreadClear_Sheet1.RowHeader.Columns.Get(0).Width = 65.0!
        Me.FpSpreadClear_Sheet1.RowHeader.DefaultStyleName = "DefaultHeader"
        Me.FpSpreadClear_Sheet1.SelectionPolicy = FarPoint.Win.Spread.Model.SelectionPolicy.Single
        Me.FpSpreadClear_Sheet1.SelectionStyle = FarPoint.Win.Spread.SelectionStyles.SelectionColors
        Me.FpSpreadClear_Sheet1.SelectionUnit = FarPoint.Win.Spread.Model.SelectionUnit.Row
        Me.FpSpreadClear_Sheet1.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.A1
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.Label1)
        Me.Panel2.Controls.Add(Me.ComboBoxProject)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel2.Location = New System.Drawing.Point(3, 3)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(918, 34)
        Me.Panel2.TabIndex = 36
        '
        'frmControlerDataClear
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(924, 209)
        Me.Controls.Add(Me.TableLayoutPanel3)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MaximumSize = New System.Drawing.Size(940, 360)
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(840, 200)
        Me.Name = "frmControlerDataClear"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "コントローラ・データクリア"
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.TableLayoutPanel3.ResumeLayout(False)
        CType(Me.FpSpreadClear, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.FpSpreadClear_Sheet1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents ComboBoxProject As System.Windows.Forms.ComboBox
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Friend WithEvents LabelMoniCol As ZenvaLia.ctlBlinkLabel
    Friend WithEvents TableLayoutPanel2 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents TableLayoutPanel3 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents FpSpreadClear As FarPoint.Win.Spread.FpSpread
    Friend WithEvents FpSpreadClear_Sheet1 As FarPoint.Win.Spread.SheetView
End Class
