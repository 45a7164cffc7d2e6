<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmTraceMonitor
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
        Dim DefaultFocusIndicatorRenderer1 As FarPoint.Win.Spread.DefaultFocusIndicatorRenderer = New FarPoint.Win.Spread.DefaultFocusIndicatorRenderer
        Dim DefaultScrollBarRenderer1 As FarPoint.Win.Spread.DefaultScrollBarRenderer = New FarPoint.Win.Spread.DefaultScrollBarRenderer
        Dim NamedStyle1 As FarPoint.Win.Spread.NamedStyle = New FarPoint.Win.Spread.NamedStyle("Header", "HeaderDefault")
        Dim LineBorder1 As FarPoint.Win.LineBorder = New FarPoint.Win.LineBorder(System.Drawing.SystemColors.WindowFrame, 1, False, False, True, True)
        Dim TextCellType2 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim NamedStyle2 As FarPoint.Win.Spread.NamedStyle = New FarPoint.Win.Spread.NamedStyle("ValStyle1")
        Dim LineBorder2 As FarPoint.Win.LineBorder = New FarPoint.Win.LineBorder(System.Drawing.SystemColors.WindowFrame, 1, False, False, True, True)
        Dim NumberCellType1 As FarPoint.Win.Spread.CellType.NumberCellType = New FarPoint.Win.Spread.CellType.NumberCellType
        Dim NamedStyle3 As FarPoint.Win.Spread.NamedStyle = New FarPoint.Win.Spread.NamedStyle("ValStyle2", "ValStyle1")
        Dim LineBorder3 As FarPoint.Win.LineBorder = New FarPoint.Win.LineBorder(System.Drawing.SystemColors.WindowFrame, 1, False, False, True, True)
        Dim NumberCellType2 As FarPoint.Win.Spread.CellType.NumberCellType = New FarPoint.Win.Spread.CellType.NumberCellType
        Dim DefaultScrollBarRenderer2 As FarPoint.Win.Spread.DefaultScrollBarRenderer = New FarPoint.Win.Spread.DefaultScrollBarRenderer
        Dim NumberCellType3 As FarPoint.Win.Spread.CellType.NumberCellType = New FarPoint.Win.Spread.CellType.NumberCellType
        Dim NumberCellType4 As FarPoint.Win.Spread.CellType.NumberCellType = New FarPoint.Win.Spread.CellType.NumberCellType
        Dim NumberCellType5 As FarPoint.Win.Spread.CellType.NumberCellType = New FarPoint.Win.Spread.CellType.NumberCellType
        Dim NumberCellType6 As FarPoint.Win.Spread.CellType.NumberCellType = New FarPoint.Win.Spread.CellType.NumberCellType
        Dim NumberCellType7 As FarPoint.Win.Spread.CellType.NumberCellType = New FarPoint.Win.Spread.CellType.NumberCellType
        Dim NumberCellType8 As FarPoint.Win.Spread.CellType.NumberCellType = New FarPoint.Win.Spread.CellType.NumberCellType
        Dim NumberCellType9 As FarPoint.Win.Spread.CellType.NumberCellType = New FarPoint.Win.Spread.CellType.NumberCellType
        Dim NumberCellType10 As FarPoint.Win.Spread.CellType.NumberCellType = New FarPoint.Win.Spread.CellType.NumberCellType
        Dim NumberCellType11 As FarPoint.Win.Spread.CellType.NumberCellType = New FarPoint.Win.Spread.CellType.NumberCellType
        Dim ComplexBorder2 As FarPoint.Win.ComplexBorder = New FarPoint.Win.ComplexBorder(New FarPoint.Win.ComplexBorderSide(FarPoint.Win.ComplexBorderSideStyle.Raised))
        Dim TextCellType1 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmTraceMonitor))
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel
        Me.TableLayoutPanel3 = New System.Windows.Forms.TableLayoutPanel
        Me.ButtonEn = New System.Windows.Forms.Button
        Me.ButtonSt = New System.Windows.Forms.Button
        Me.ButtonSetOffset = New System.Windows.Forms.Button
        Me.TableLayoutPanel4 = New System.Windows.Forms.TableLayoutPanel
        Me.Cancel_Button = New System.Windows.Forms.Button
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.LabelMoni = New System.Windows.Forms.Label
        Me.LabelMoniCol = New ZenvaLia.ctlBlinkLabel
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.FpSpread1 = New FarPoint.Win.Spread.FpSpread
        Me.FpSpread1_Sheet1 = New FarPoint.Win.Spread.SheetView
        Me.TableLayoutPanel1.SuspendLayout()
        Me.TableLayoutPanel2.SuspendLayout()
        Me.TableLayoutPanel3.SuspendLayout()
        Me.TableLayoutPanel4.SuspendLayout()
        Me.Panel1.SuspendLayout()
        CType(Me.FpSpread1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.FpSpread1_Sheet1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 1
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.TableLayoutPanel2, 0, 1)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 2
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 46.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(948, 112)
        Me.TableLayoutPanel1.TabIndex = 0
        '
        'TableLayoutPanel2
        '
        Me.TableLayoutPanel2.ColumnCount = 5
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 370.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 161.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 41.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 300.0!))
        Me.TableLayoutPanel2.Controls.Add(Me.TableLayoutPanel3, 0, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.TableLayoutPanel4, 4, 0)
        Me.TableLayoutPanel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel2.Location = New System.Drawing.Point(3, 69)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        Me.TableLayoutPanel2.RowCount = 1
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel2.Size = New System.Drawing.Size(942, 40)
        Me.TableLayoutPanel2.TabIndex = 1
        '
        'TableLayoutPanel3
        '
        Me.TableLayoutPanel3.ColumnCount = 3
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 28.2967!))
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 35.98901!))
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 35.71429!))
        Me.TableLayoutPanel3.Controls.Add(Me.ButtonEn, 0, 0)
        Me.TableLayoutPanel3.Controls.Add(Me.ButtonSt, 0, 0)
        Me.TableLayoutPanel3.Controls.Add(Me.ButtonSetOffset, 2, 0)
        Me.TableLayoutPanel3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel3.Location = New System.Drawing.Point(3, 3)
        Me.TableLayoutPanel3.Name = "TableLayoutPanel3"
        Me.TableLayoutPanel3.RowCount = 1
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel3.Size = New System.Drawing.Size(364, 34)
        Me.TableLayoutPanel3.TabIndex = 27
        '
        'ButtonEn
        '
        Me.ButtonEn.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.ButtonEn.Location = New System.Drawing.Point(105, 3)
        Me.ButtonEn.Name = "ButtonEn"
        Me.ButtonEn.Size = New System.Drawing.Size(90, 28)
        Me.ButtonEn.TabIndex = 4
        Me.ButtonEn.Text = "ﾓﾆﾀ終了"
        '
        'ButtonSt
        '
        Me.ButtonSt.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.ButtonSt.Location = New System.Drawing.Point(3, 3)
        Me.ButtonSt.Name = "ButtonSt"
        Me.ButtonSt.Size = New System.Drawing.Size(90, 28)
        Me.ButtonSt.TabIndex = 0
        Me.ButtonSt.Text = "ﾓﾆﾀ開始"
        '
        'ButtonSetOffset
        '
        Me.ButtonSetOffset.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.ButtonSetOffset.Location = New System.Drawing.Point(235, 3)
        Me.ButtonSetOffset.Name = "ButtonSetOffset"
        Me.ButtonSetOffset.Size = New System.Drawing.Size(120, 28)
        Me.ButtonSetOffset.TabIndex = 5
        Me.ButtonSetOffset.Text = "Set Offset"
        '
        'TableLayoutPanel4
        '
        Me.TableLayoutPanel4.ColumnCount = 2
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel4.Controls.Add(Me.Cancel_Button, 1, 0)
        Me.TableLayoutPanel4.Controls.Add(Me.Panel1, 0, 0)
        Me.TableLayoutPanel4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel4.Location = New System.Drawing.Point(645, 3)
        Me.TableLayoutPanel4.Name = "TableLayoutPanel4"
        Me.TableLayoutPanel4.RowCount = 1
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel4.Size = New System.Drawing.Size(294, 34)
        Me.TableLayoutPanel4.TabIndex = 31
        '
        'Cancel_Button
        '
        Me.Cancel_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Cancel_Button.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cancel_Button.Location = New System.Drawing.Point(175, 3)
        Me.Cancel_Button.Name = "Cancel_Button"
        Me.Cancel_Button.Size = New System.Drawing.Size(90, 28)
        Me.Cancel_Button.TabIndex = 2
        Me.Cancel_Button.Text = "nCancel"
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.LabelMoni)
        Me.Panel1.Controls.Add(Me.LabelMoniCol)
        Me.Panel1.Location = New System.Drawing.Point(3, 3)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(141, 28)
        Me.Panel1.TabIndex = 3
        '
        'LabelMoni
        '
        Me.LabelMoni.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.LabelMoni.Location = New System.Drawing.Point(54, 5)
        Me.LabelMoni.Name = "LabelMoni"
        Me.LabelMoni.Size = New System.Drawing.Size(68, 19)
        Me.LabelMoni.TabIndex = 46
        Me.LabelMoni.Text = "ﾓﾆﾀｰ中…"
        Me.LabelMoni.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'LabelMoniCol
        '
        Me.LabelMoniCol.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.LabelMoniCol.BackColor = System.Drawing.SystemColors.Control
        Me.LabelMoniCol.Location = New System.Drawing.Point(22, 6)
        Me.LabelMoniCol.Name = "LabelMoniCol"
        Me.LabelMoniCol.Size = New System.Drawing.Size(20, 18)
        Me.LabelMoniCol.TabIndex = 45
        Me.LabelMoniCol.Text = "CtlBlinkLabel1"
        '
        'FpSpread1
        '
        Me.FpSpread1.AccessibleDescription = "FpSpread1, Sheet1, Row 0, Column 7, "
        Me.FpSpread1.AllowUndo = False
        Me.FpSpread1.AllowUserZoom = False
        Me.FpSpread1.AutoClipboard = False
        Me.FpSpread1.ColumnSplitBoxPolicy = FarPoint.Win.Spread.SplitBoxPolicy.Never
        Me.FpSpread1.Dock = System.Windows.Forms.DockStyle.Top
        Me.FpSpread1.FocusRenderer = DefaultFocusIndicatorRenderer1
        Me.FpSpread1.HorizontalScrollBar.Buttons = New FarPoint.Win.Spread.FpScrollBarButtonCollection("BackwardLineButton,ThumbTrack,ForwardLineButton")
        Me.FpSpread1.HorizontalScrollBar.Name = ""
        Me.FpSpread1.HorizontalScrollBar.Renderer = DefaultScrollBarRenderer1
        Me.FpSpread1.HorizontalScrollBar.TabIndex = 20
        Me.FpSpread1.HorizontalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.AsNeeded
        Me.FpSpread1.Location = New System.Drawing.Point(0, 0)
        Me.FpSpread1.Name = "FpSpread1"
        NamedStyle1.BackColor = System.Drawing.Color.Cyan
        NamedStyle1.Border = LineBorder1
        NamedStyle1.CanFocus = False
        TextCellType2.ReadOnly = True
        TextCellType2.Static = True
        NamedStyle1.CellType = TextCellType2
        NamedStyle1.Locked = False
        NamedStyle1.NoteIndicatorColor = System.Drawing.Color.Red
        NamedStyle1.Parent = "HeaderDefault"
        NamedStyle1.Renderer = TextCellType2
        NamedStyle1.TabStop = False
        NamedStyle2.Border = LineBorder2
        NumberCellType1.DecimalPlaces = 1
        NumberCellType1.FractionCustomFormat = "#0.0 ???/???"
        NumberCellType1.NegativeFormat = FarPoint.Win.Spread.CellType.NegativeFormat.Minus
        NumberCellType1.ReadOnly = True
        NumberCellType1.Static = True
        NamedStyle2.CellType = NumberCellType1
        NamedStyle2.HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        NamedStyle2.Locked = True
        NamedStyle2.NoteIndicatorColor = System.Drawing.Color.Red
        NamedStyle2.Renderer = NumberCellType1
        NamedStyle2.TabStop = False
        NamedStyle2.VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        NamedStyle3.Border = LineBorder3
        NumberCellType2.DecimalPlaces = 0
        NumberCellType2.FractionCustomFormat = "#0 ???/???"
        NumberCellType2.NegativeFormat = FarPoint.Win.Spread.CellType.NegativeFormat.Minus
        NumberCellType2.ReadOnly = True
        NumberCellType2.Static = True
        NamedStyle3.CellType = NumberCellType2
        NamedStyle3.Locked = True
        NamedStyle3.NoteIndicatorColor = System.Drawing.Color.Red
        NamedStyle3.Parent = "ValStyle1"
        NamedStyle3.Renderer = NumberCellType2
        NamedStyle3.VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.FpSpread1.NamedStyles.AddRange(New FarPoint.Win.Spread.NamedStyle() {NamedStyle1, NamedStyle2, NamedStyle3})
        Me.FpSpread1.RowSplitBoxPolicy = FarPoint.Win.Spread.SplitBoxPolicy.Never
        Me.FpSpread1.SelectionBlockOptions = FarPoint.Win.Spread.SelectionBlockOptions.None
        Me.FpSpread1.Sheets.AddRange(New FarPoint.Win.Spread.SheetView() {Me.FpSpread1_Sheet1})
        Me.FpSpread1.Size = New System.Drawing.Size(948, 65)
        Me.FpSpread1.Skin = FarPoint.Win.Spread.DefaultSpreadSkins.Classic
        Me.FpSpread1.TabIndex = 1
        Me.FpSpread1.TabStripPolicy = FarPoint.Win.Spread.TabStripPolicy.Never
        Me.FpSpread1.VerticalScrollBar.Buttons = New FarPoint.Win.Spread.FpScrollBarButtonCollection("BackwardLineButton,ThumbTrack,ForwardLineButton")
        Me.FpSpread1.VerticalScrollBar.Name = ""
        Me.FpSpread1.VerticalScrollBar.Renderer = DefaultScrollBarRenderer2
        Me.FpSpread1.VerticalScrollBar.TabIndex = 21
        Me.FpSpread1.VerticalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.Always
        Me.FpSpread1.VisualStyles = FarPoint.Win.VisualStyles.Off
        '
        'FpSpread1_Sheet1
        '
        Me.FpSpread1_Sheet1.Reset()
        Me.FpSpread1_Sheet1.SheetName = "Sheet1"
        'Formulas and custom names must be loaded with R1C1 reference style
        Me.FpSpread1_Sheet1.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.R1C1
        Me.FpSpread1_Sheet1.ColumnCount = 9
        Me.FpSpread1_Sheet1.RowCount = 1
        Me.FpSpread1_Sheet1.AutoCalculation = False
        NumberCellType3.DecimalPlaces = 1
        NumberCellType3.FractionCustomFormat = "#0.0 ???/???"
        NumberCellType3.NegativeFormat = FarPoint.Win.Spread.CellType.NegativeFormat.Minus
        Me.FpSpread1_Sheet1.Cells.Get(0, 0).CellType = NumberCellType3
        Me.FpSpread1_Sheet1.Cells.Get(0, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.FpSpread1_Sheet1.Cells.Get(0, 0).Locked = True
        Me.FpSpread1_Sheet1.Cells.Get(0, 0).TabStop = False
        Me.FpSpread1_Sheet1.Cells.Get(0, 0).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        NumberCellType4.DecimalPlaces = 1
        NumberCellType4.FractionCustomFormat = "#0.0 ???/???"
        NumberCellType4.NegativeFormat = FarPoint.Win.Spread.CellType.NegativeFormat.Minus
        Me.FpSpread1_Sheet1.Cells.Get(0, 1).CellType = NumberCellType4
        Me.FpSpread1_Sheet1.Cells.Get(0, 1).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.FpSpread1_Sheet1.Cells.Get(0, 1).Locked = True
        Me.FpSpread1_Sheet1.Cells.Get(0, 1).TabStop = False
        Me.FpSpread1_Sheet1.Cells.Get(0, 1).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        NumberCellType5.DecimalPlaces = 1
        NumberCellType5.FractionCustomFormat = "#0.0 ???/???"
        NumberCellType5.NegativeFormat = FarPoint.Win.Spread.CellType.NegativeFormat.Minus
        Me.FpSpread1_Sheet1.Cells.Get(0, 2).CellType = NumberCellType5
        Me.FpSpread1_Sheet1.Cells.Get(0, 2).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.FpSpread1_Sheet1.Cells.Get(0, 2).Locked = True
        Me.FpSpread1_Sheet1.Cells.Get(0, 2).TabStop = False
        Me.FpSpread1_Sheet1.Cells.Get(0, 2).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        NumberCellType6.DecimalPlaces = 0
        NumberCellType6.FractionCustomFormat = "#0 ???/???"
        NumberCellType6.NegativeFormat = FarPoint.Win.Spread.CellType.NegativeFormat.Minus
        Me.FpSpread1_Sheet1.Cells.Get(0, 3).CellType = NumberCellType6
        Me.FpSpread1_Sheet1.Cells.Get(0, 3).Locked = True
        Me.FpSpread1_Sheet1.Cells.Get(0, 3).ParentStyleName = "ValStyle1"
        Me.FpSpread1_Sheet1.Cells.Get(0, 3).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        NumberCellType7.DecimalPlaces = 0
        NumberCellType7.FractionCustomFormat = "#0 ???/???"
        NumberCellType7.NegativeFormat = FarPoint.Win.Spread.CellType.NegativeFormat.Minus
        Me.FpSpread1_Sheet1.Cells.Get(0, 4).CellType = NumberCellType7
        Me.FpSpread1_Sheet1.Cells.Get(0, 4).Locked = True
        Me.FpSpread1_Sheet1.Cells.Get(0, 4).ParentStyleName = "ValStyle1"
        Me.FpSpread1_Sheet1.Cells.Get(0, 4).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        NumberCellType8.DecimalPlaces = 0
        NumberCellType8.FractionCustomFormat = "#0 ???/???"
        NumberCellType8.NegativeFormat = FarPoint.Win.Spread.CellType.NegativeFormat.Minus
        Me.FpSpread1_Sheet1.Cells.Get(0, 5).CellType = NumberCellType8
        Me.FpSpread1_Sheet1.Cells.Get(0, 5).Locked = True
        Me.FpSpread1_Sheet1.Cells.Get(0, 5).ParentStyleName = "ValStyle1"
        Me.FpSpread1_Sheet1.Cells.Get(0, 5).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        NumberCellType9.DecimalPlaces = 0
        NumberCellType9.FractionCustomFormat = "#0 ???/???"
        NumberCellType9.NegativeFormat = FarPoint.Win.Spread.CellType.NegativeFormat.Minus
        Me.FpSpread1_Sheet1.Cells.Get(0, 6).CellType = NumberCellType9
        Me.FpSpread1_Sheet1.Cells.Get(0, 6).Locked = True
        Me.FpSpread1_Sheet1.Cells.Get(0, 6).ParentStyleName = "ValStyle1"
        Me.FpSpread1_Sheet1.Cells.Get(0, 6).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        NumberCellType10.DecimalPlaces = 0
        NumberCellType10.FractionCustomFormat = "#0 ???/???"
        NumberCellType10.NegativeFormat = FarPoint.Win.Spread.CellType.NegativeFormat.Minus
        Me.FpSpread1_Sheet1.Cells.Get(0, 7).CellType = NumberCellType10
        Me.FpSpread1_Sheet1.Cells.Get(0, 7).Locked = True
        Me.FpSpread1_Sheet1.Cells.Get(0, 7).ParentStyleName = "ValStyle1"
        Me.FpSpread1_Sheet1.Cells.Get(0, 7).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        NumberCellType11.DecimalPlaces = 0
        NumberCellType11.FractionCustomFormat = "#0 ???/???"
        NumberCellType11.NegativeFormat = FarPoint.Win.Spread.CellType.NegativeFormat.Minus
        Me.FpSpread1_Sheet1.Cells.Get(0, 8).CellType = NumberCellType11
        Me.FpSpread1_Sheet1.Cells.Get(0, 8).Locked = True
        Me.FpSpread1_Sheet1.Cells.Get(0, 8).ParentStyleName = "ValStyle1"
        Me.FpSpread1_Sheet1.Cells.Get(0, 8).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.FpSpread1_Sheet1.ColumnFooter.Columns.Default.Resizable = False
        Me.FpSpread1_Sheet1.ColumnFooter.DefaultStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.FpSpread1_Sheet1.ColumnFooter.DefaultStyle.Parent = "HeaderDefault"
        Me.FpSpread1_Sheet1.ColumnFooterSheetCornerStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.FpSpread1_Sheet1.ColumnFooterSheetCornerStyle.Parent = "RowHeaderDefault"
        Me.FpSpread1_Sheet1.ColumnHeader.Cells.Get(0, 0).Value = "ANGLE1(deg)"
        Me.FpSpread1_Sheet1.ColumnHeader.Cells.Get(0, 1).Value = "ANGLE2(deg)"
        Me.FpSpread1_Sheet1.ColumnHeader.Cells.Get(0, 2).Value = "ANGLE3(deg)"
        Me.FpSpread1_Sheet1.ColumnHeader.Cells.Get(0, 3).Value = "POSTION X (mm)"
        Me.FpSpread1_Sheet1.ColumnHeader.Cells.Get(0, 4).Value = "POSTION Y (mm)"
        Me.FpSpread1_Sheet1.ColumnHeader.Cells.Get(0, 5).Value = "POSTION Z (mm)"
        Me.FpSpread1_Sheet1.ColumnHeader.Cells.Get(0, 6).Value = "RESOLVER1"
        Me.FpSpread1_Sheet1.ColumnHeader.Cells.Get(0, 7).Value = "RESOLVER2"
        Me.FpSpread1_Sheet1.ColumnHeader.Cells.Get(0, 8).Value = "RESOLVER3"
        Me.FpSpread1_Sheet1.ColumnHeader.Columns.Default.Resizable = False
        Me.FpSpread1_Sheet1.ColumnHeader.DefaultStyleName = "Header"
        Me.FpSpread1_Sheet1.Columns.Default.Resizable = False
        Me.FpSpread1_Sheet1.Columns.Get(0).Label = "ANGLE1(deg)"
        Me.FpSpread1_Sheet1.Columns.Get(0).Locked = False
        Me.FpSpread1_Sheet1.Columns.Get(0).Width = 100.0!
        Me.FpSpread1_Sheet1.Columns.Get(1).Label = "ANGLE2(deg)"
        Me.FpSpread1_Sheet1.Columns.Get(1).Locked = False
        Me.FpSpread1_Sheet1.Columns.Get(1).Width = 100.0!
        Me.FpSpread1_Sheet1.Columns.Get(2).Label = "ANGLE3(deg)"
        Me.FpSpread1_Sheet1.Columns.Get(2).Locked = False
        Me.FpSpread1_Sheet1.Columns.Get(2).Width = 100.0!
        Me.FpSpread1_Sheet1.Columns.Get(3).Label = "POSTION X (mm)"
        Me.FpSpread1_Sheet1.Columns.Get(3).Locked = False
        Me.FpSpread1_Sheet1.Columns.Get(3).Width = 100.0!
        Me.FpSpread1_Sheet1.Columns.Get(4).Label = "POSTION Y (mm)"
        Me.FpSpread1_Sheet1.Columns.Get(4).Locked = False
        Me.FpSpread1_Sheet1.Columns.Get(4).Width = 100.0!
        Me.FpSpread1_Sheet1.Columns.Get(5).Label = "POSTION Z (mm)"
        Me.FpSpread1_Sheet1.Columns.Get(5).Locked = False
        Me.FpSpread1_Sheet1.Columns.Get(5).Width = 100.0!
        Me.FpSpread1_Sheet1.Columns.Get(6).Label = "RESOLVER1"
        Me.FpSpread1_Sheet1.Columns.Get(6).Locked = False
        Me.FpSpread1_Sheet1.Columns.Get(6).Width = 100.0!
        Me.FpSpread1_Sheet1.Columns.Get(7).Label = "RESOLVER2"
        Me.FpSpread1_Sheet1.Columns.Get(7).Locked = False
        Me.FpSpread1_Sheet1.Columns.Get(7).Width = 100.0!
        Me.FpSpread1_Sheet1.Columns.Get(8).Label = "RESOLVER3"
        Me.FpSpread1_Sheet1.Columns.Get(8).Locked = False
        Me.FpSpread1_Sheet1.Columns.Get(8).Width = 100.0!
        Me.FpSpread1_Sheet1.FilterBar.DefaultStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.FpSpread1_Sheet1.FilterBar.DefaultStyle.Parent = "FilterBarDefault"
        Me.FpSpread1_Sheet1.FilterBarHeaderStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.FpSpread1_Sheet1.FilterBarHeaderStyle.Parent = "RowHeaderDefault"
        Me.FpSpread1_Sheet1.GrayAreaBackColor = System.Drawing.Color.DarkGray
        Me.FpSpread1_Sheet1.HorizontalGridLine = New FarPoint.Win.Spread.GridLine(FarPoint.Win.Spread.GridLineType.None)
        Me.FpSpread1_Sheet1.RowHeader.Cells.Get(0, 0).StyleName = "Header"
        Me.FpSpread1_Sheet1.RowHeader.Columns.Default.CanFocus = False
        Me.FpSpread1_Sheet1.RowHeader.Columns.Default.Resizable = False
        Me.FpSpread1_Sheet1.RowHeader.Columns.Get(0).Width = 34.0!
        Me.FpSpread1_Sheet1.RowHeader.DefaultStyle.Border = ComplexBorder2
        Me.FpSpread1_Sheet1.RowHeader.DefaultStyle.CanFocus = False
        Me.FpSpread1_Sheet1.RowHeader.DefaultStyle.Locked = False
        Me.FpSpread1_Sheet1.RowHeader.DefaultStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.FpSpread1_Sheet1.RowHeader.DefaultStyle.Parent = "RowHeaderDefault"
        Me.FpSpread1_Sheet1.RowHeader.Rows.Default.CanFocus = False
        Me.FpSpread1_Sheet1.RowHeader.Rows.Default.Resizable = False
        Me.FpSpread1_Sheet1.Rows.Default.Resizable = False
        Me.FpSpread1_Sheet1.Rows.Get(0).StyleName = "ValStyle1"
        Me.FpSpread1_Sheet1.SelectionPolicy = FarPoint.Win.Spread.Model.SelectionPolicy.Single
        Me.FpSpread1_Sheet1.SheetCornerStyle.BackColor = System.Drawing.Color.Aqua
        Me.FpSpread1_Sheet1.SheetCornerStyle.CanFocus = False
        Me.FpSpread1_Sheet1.SheetCornerStyle.CellType = TextCellType1
        Me.FpSpread1_Sheet1.SheetCornerStyle.Locked = True
        Me.FpSpread1_Sheet1.SheetCornerStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.FpSpread1_Sheet1.SheetCornerStyle.Parent = "RowHeaderDefault"
        Me.FpSpread1_Sheet1.SheetCornerStyle.Renderer = TextCellType1
        Me.FpSpread1_Sheet1.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.A1
        '
        'frmTraceMonitor
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(948, 112)
        Me.Controls.Add(Me.FpSpread1)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmTraceMonitor"
        Me.Text = "トレースモニタ"
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.TableLayoutPanel3.ResumeLayout(False)
        Me.TableLayoutPanel4.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        CType(Me.FpSpread1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.FpSpread1_Sheet1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents TableLayoutPanel2 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents TableLayoutPanel4 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents TableLayoutPanel3 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents ButtonEn As System.Windows.Forms.Button
    Friend WithEvents ButtonSt As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Friend WithEvents Panel1 As Panel
    Friend WithEvents LabelMoni As Label
    Friend WithEvents LabelMoniCol As ctlBlinkLabel
    Friend WithEvents ButtonSetOffset As Button
    Friend WithEvents FpSpread1 As FarPoint.Win.Spread.FpSpread
    Friend WithEvents FpSpread1_Sheet1 As FarPoint.Win.Spread.SheetView
End Class
