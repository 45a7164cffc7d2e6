<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmTraceArmSystemParameterSetup
    Inherits System.Windows.Forms.Form

    'Form はコンポーネント一覧をクリーンアップするために dispose をオーバーライドします。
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
        Dim ComboBoxCellType7 As FarPoint.Win.Spread.CellType.ComboBoxCellType = New FarPoint.Win.Spread.CellType.ComboBoxCellType
        Dim ComboBoxCellType8 As FarPoint.Win.Spread.CellType.ComboBoxCellType = New FarPoint.Win.Spread.CellType.ComboBoxCellType
        Dim DefaultFocusIndicatorRenderer1 As FarPoint.Win.Spread.DefaultFocusIndicatorRenderer = New FarPoint.Win.Spread.DefaultFocusIndicatorRenderer
        Dim DefaultScrollBarRenderer1 As FarPoint.Win.Spread.DefaultScrollBarRenderer = New FarPoint.Win.Spread.DefaultScrollBarRenderer
        Dim DefaultScrollBarRenderer2 As FarPoint.Win.Spread.DefaultScrollBarRenderer
        Dim GeneralCellType2 As FarPoint.Win.Spread.CellType.GeneralCellType
        Dim NamedStyle1 As FarPoint.Win.Spread.NamedStyle = New FarPoint.Win.Spread.NamedStyle("CommonNumberStyle")
        Dim NamedStyle2 As FarPoint.Win.Spread.NamedStyle
        Dim NamedStyle3 As FarPoint.Win.Spread.NamedStyle
        Dim NamedStyle4 As FarPoint.Win.Spread.NamedStyle
        Dim NumberCellType1 As FarPoint.Win.Spread.CellType.NumberCellType = New FarPoint.Win.Spread.CellType.NumberCellType
        NamedStyle2 = New FarPoint.Win.Spread.NamedStyle("VCenLock")
        NamedStyle3 = New FarPoint.Win.Spread.NamedStyle("CellLock")
        NamedStyle4 = New FarPoint.Win.Spread.NamedStyle("HRightLock")
        DefaultScrollBarRenderer2 = New FarPoint.Win.Spread.DefaultScrollBarRenderer
        Dim ComplexBorder7 As FarPoint.Win.ComplexBorder = New FarPoint.Win.ComplexBorder(New FarPoint.Win.ComplexBorderSide(CType(0, FarPoint.Win.ComplexBorderSideStyle)))
        Dim ComplexBorder8 As FarPoint.Win.ComplexBorder = New FarPoint.Win.ComplexBorder(New FarPoint.Win.ComplexBorderSide(CType(0, FarPoint.Win.ComplexBorderSideStyle)))
        Dim ComplexBorder9 As FarPoint.Win.ComplexBorder = New FarPoint.Win.ComplexBorder(New FarPoint.Win.ComplexBorderSide(CType(6, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(0, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(6, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(6, FarPoint.Win.ComplexBorderSideStyle)))
        Dim ComplexBorder10 As FarPoint.Win.ComplexBorder = New FarPoint.Win.ComplexBorder(New FarPoint.Win.ComplexBorderSide(CType(6, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(0, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(6, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(6, FarPoint.Win.ComplexBorderSideStyle)))
        Dim ComplexBorder11 As FarPoint.Win.ComplexBorder = New FarPoint.Win.ComplexBorder(New FarPoint.Win.ComplexBorderSide(CType(6, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(0, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(6, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(6, FarPoint.Win.ComplexBorderSideStyle)))
        Dim NumberCellType2 As FarPoint.Win.Spread.CellType.NumberCellType = New FarPoint.Win.Spread.CellType.NumberCellType
        Dim ComplexBorder12 As FarPoint.Win.ComplexBorder = New FarPoint.Win.ComplexBorder(New FarPoint.Win.ComplexBorderSide(CType(6, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(0, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(6, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(6, FarPoint.Win.ComplexBorderSideStyle)))
        Dim NumberCellType3 As FarPoint.Win.Spread.CellType.NumberCellType = New FarPoint.Win.Spread.CellType.NumberCellType
        Dim ComplexBorder13 As FarPoint.Win.ComplexBorder = New FarPoint.Win.ComplexBorder(New FarPoint.Win.ComplexBorderSide(CType(6, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(0, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(6, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(6, FarPoint.Win.ComplexBorderSideStyle)))
        Dim NumberCellType4 As FarPoint.Win.Spread.CellType.NumberCellType = New FarPoint.Win.Spread.CellType.NumberCellType
        Dim ComplexBorder14 As FarPoint.Win.ComplexBorder = New FarPoint.Win.ComplexBorder(New FarPoint.Win.ComplexBorderSide(CType(6, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(0, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(6, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(6, FarPoint.Win.ComplexBorderSideStyle)))
        Dim NumberCellType5 As FarPoint.Win.Spread.CellType.NumberCellType = New FarPoint.Win.Spread.CellType.NumberCellType
        Dim ComplexBorder15 As FarPoint.Win.ComplexBorder = New FarPoint.Win.ComplexBorder(New FarPoint.Win.ComplexBorderSide(CType(6, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(0, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(6, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(6, FarPoint.Win.ComplexBorderSideStyle)))
        Dim NumberCellType6 As FarPoint.Win.Spread.CellType.NumberCellType = New FarPoint.Win.Spread.CellType.NumberCellType
        Dim ComplexBorder16 As FarPoint.Win.ComplexBorder = New FarPoint.Win.ComplexBorder(New FarPoint.Win.ComplexBorderSide(CType(6, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(0, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(6, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(6, FarPoint.Win.ComplexBorderSideStyle)))
        Dim NumberCellType7 As FarPoint.Win.Spread.CellType.NumberCellType = New FarPoint.Win.Spread.CellType.NumberCellType
        Dim ComplexBorder17 As FarPoint.Win.ComplexBorder = New FarPoint.Win.ComplexBorder(New FarPoint.Win.ComplexBorderSide(CType(6, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(0, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(6, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(6, FarPoint.Win.ComplexBorderSideStyle)))
        Dim NumberCellType8 As FarPoint.Win.Spread.CellType.NumberCellType = New FarPoint.Win.Spread.CellType.NumberCellType
        Dim ComplexBorder18 As FarPoint.Win.ComplexBorder = New FarPoint.Win.ComplexBorder(New FarPoint.Win.ComplexBorderSide(CType(6, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(0, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(6, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(6, FarPoint.Win.ComplexBorderSideStyle)))
        Dim NumberCellType9 As FarPoint.Win.Spread.CellType.NumberCellType = New FarPoint.Win.Spread.CellType.NumberCellType
        Dim ComplexBorder19 As FarPoint.Win.ComplexBorder = New FarPoint.Win.ComplexBorder(New FarPoint.Win.ComplexBorderSide(CType(6, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(0, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(6, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(6, FarPoint.Win.ComplexBorderSideStyle)))
        Dim NumberCellType10 As FarPoint.Win.Spread.CellType.NumberCellType = New FarPoint.Win.Spread.CellType.NumberCellType
        Dim ComplexBorder20 As FarPoint.Win.ComplexBorder = New FarPoint.Win.ComplexBorder(New FarPoint.Win.ComplexBorderSide(CType(0, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(0, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(0, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(6, FarPoint.Win.ComplexBorderSideStyle)))
        Dim NumberCellType11 As FarPoint.Win.Spread.CellType.NumberCellType = New FarPoint.Win.Spread.CellType.NumberCellType
        Dim ComplexBorder21 As FarPoint.Win.ComplexBorder = New FarPoint.Win.ComplexBorder(New FarPoint.Win.ComplexBorderSide(CType(0, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(0, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(0, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(6, FarPoint.Win.ComplexBorderSideStyle)))
        Dim ComplexBorder22 As FarPoint.Win.ComplexBorder = New FarPoint.Win.ComplexBorder(New FarPoint.Win.ComplexBorderSide(CType(0, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(0, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(0, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(6, FarPoint.Win.ComplexBorderSideStyle)))
        Dim ComplexBorder23 As FarPoint.Win.ComplexBorder = New FarPoint.Win.ComplexBorder(New FarPoint.Win.ComplexBorderSide(CType(6, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(0, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(6, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(6, FarPoint.Win.ComplexBorderSideStyle)))
        Dim ComplexBorder24 As FarPoint.Win.ComplexBorder = New FarPoint.Win.ComplexBorder(New FarPoint.Win.ComplexBorderSide(CType(6, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(0, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(6, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(6, FarPoint.Win.ComplexBorderSideStyle)))
        Dim NumberCellType12 As FarPoint.Win.Spread.CellType.NumberCellType = New FarPoint.Win.Spread.CellType.NumberCellType
        Dim ComplexBorder25 As FarPoint.Win.ComplexBorder = New FarPoint.Win.ComplexBorder(New FarPoint.Win.ComplexBorderSide(CType(0, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(0, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(0, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(6, FarPoint.Win.ComplexBorderSideStyle)))
        Dim ComplexBorder26 As FarPoint.Win.ComplexBorder = New FarPoint.Win.ComplexBorder(New FarPoint.Win.ComplexBorderSide(CType(0, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(0, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(0, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(6, FarPoint.Win.ComplexBorderSideStyle)))
        Dim ComplexBorder27 As FarPoint.Win.ComplexBorder = New FarPoint.Win.ComplexBorder(New FarPoint.Win.ComplexBorderSide(CType(0, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(0, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(0, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(6, FarPoint.Win.ComplexBorderSideStyle)))
        Dim ComplexBorder28 As FarPoint.Win.ComplexBorder = New FarPoint.Win.ComplexBorder(New FarPoint.Win.ComplexBorderSide(CType(6, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(0, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(6, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(6, FarPoint.Win.ComplexBorderSideStyle)))
        GeneralCellType2 = New FarPoint.Win.Spread.CellType.GeneralCellType
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmTraceArmSystemParameterSetup))
        Me.OK_Button = New System.Windows.Forms.Button
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel
        Me.FpSpread1 = New FarPoint.Win.Spread.FpSpread
        Me.FpSpread1_Sheet1 = New FarPoint.Win.Spread.SheetView
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel
        Me.RadioButton3 = New System.Windows.Forms.RadioButton
        Me.RadioButton2 = New System.Windows.Forms.RadioButton
        Me.Button1 = New System.Windows.Forms.Button
        Me.Cancel_Button = New System.Windows.Forms.Button
        Me.RadioButton1 = New System.Windows.Forms.RadioButton
        Me.TableLayoutPanel1.SuspendLayout()
        CType(Me.FpSpread1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.FpSpread1_Sheet1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TableLayoutPanel2.SuspendLayout()
        Me.SuspendLayout()
        '
        'OK_Button
        '
        Me.OK_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.OK_Button.Location = New System.Drawing.Point(299, 4)
        Me.OK_Button.Name = "OK_Button"
        Me.OK_Button.Size = New System.Drawing.Size(80, 25)
        Me.OK_Button.TabIndex = 1
        Me.OK_Button.Text = "nOK"
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 1
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.FpSpread1, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.TableLayoutPanel2, 0, 1)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 2
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 39.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(516, 277)
        Me.TableLayoutPanel1.TabIndex = 1
        '
        'FpSpread1
        '
        Me.FpSpread1.AccessibleDescription = "FpSpread1, SheetSyspara, Row 0, Column 0, S18"
        Me.FpSpread1.AllowUndo = False
        Me.FpSpread1.AllowUserZoom = False
        Me.FpSpread1.AutoClipboard = False
        Me.FpSpread1.BackColor = System.Drawing.Color.Transparent
        Me.FpSpread1.BorderCollapse = CType(0, FarPoint.Win.Spread.BorderCollapse)
        Me.FpSpread1.CellNoteIndicatorVisible = False
        Me.FpSpread1.ClipboardOptions = FarPoint.Win.Spread.ClipboardOptions.NoHeaders
        Me.FpSpread1.ColumnSplitBoxPolicy = CType(1, FarPoint.Win.Spread.SplitBoxPolicy)
        Me.FpSpread1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.FpSpread1.DragFillDataOnly = False
        Me.FpSpread1.EditModeReplace = True
        Me.FpSpread1.EnableCrossSheetReference = False
        Me.FpSpread1.FocusRenderer = DefaultFocusIndicatorRenderer1
        Me.FpSpread1.Font = New System.Drawing.Font("MS UI Gothic", 9.0!)
        Me.FpSpread1.HorizontalScrollBar.Buttons = New FarPoint.Win.Spread.FpScrollBarButtonCollection("BackwardLineButton,ThumbTrack,ForwardLineButton")
        Me.FpSpread1.HorizontalScrollBar.Name = ""
        Me.FpSpread1.HorizontalScrollBar.Renderer = DefaultScrollBarRenderer1
        Me.FpSpread1.HorizontalScrollBar.TabIndex = 6
        Me.FpSpread1.HorizontalScrollBarPolicy = CType(0, FarPoint.Win.Spread.ScrollBarPolicy)
        Me.FpSpread1.Location = New System.Drawing.Point(3, 3)
        Me.FpSpread1.Name = "FpSpread1"
        NumberCellType1.DecimalPlaces = 0
        NumberCellType1.FocusPosition = CType(4, FarPoint.Win.Spread.CellType.EditorFocusCursorPosition)
        NumberCellType1.FractionCustomFormat = "#0 ???/???"
        NumberCellType1.MinimumValue = CType(0, Double)
        NamedStyle1.CellType = NumberCellType1
        NamedStyle1.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        NamedStyle1.Locked = False
        NamedStyle1.NoteIndicatorColor = System.Drawing.Color.Red
        NamedStyle1.Renderer = NumberCellType1
        NamedStyle1.TabStop = False
        NamedStyle1.VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        NamedStyle2.BackColor = System.Drawing.Color.PaleTurquoise
        NamedStyle2.CanFocus = False
        NamedStyle2.Locked = False
        NamedStyle2.NoteIndicatorColor = System.Drawing.Color.Red
        NamedStyle2.TabStop = False
        NamedStyle2.VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        NamedStyle3.CanFocus = False
        NamedStyle3.NoteIndicatorColor = System.Drawing.Color.Red
        NamedStyle3.VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        NamedStyle4.BackColor = System.Drawing.Color.PaleTurquoise
        NamedStyle4.CanFocus = False
        NamedStyle4.HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Right
        NamedStyle4.Locked = True
        NamedStyle4.NoteIndicatorColor = System.Drawing.Color.Red
        NamedStyle4.TabStop = False
        NamedStyle4.VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.FpSpread1.NamedStyles.AddRange(New FarPoint.Win.Spread.NamedStyle() {NamedStyle1, NamedStyle2, NamedStyle3, NamedStyle4})
        Me.FpSpread1.RowSplitBoxPolicy = CType(1, FarPoint.Win.Spread.SplitBoxPolicy)
        Me.FpSpread1.SelectionBlockOptions = FarPoint.Win.Spread.SelectionBlockOptions.Cells
        Me.FpSpread1.Sheets.AddRange(New FarPoint.Win.Spread.SheetView() {Me.FpSpread1_Sheet1})
        Me.FpSpread1.Size = New System.Drawing.Size(510, 232)
        Me.FpSpread1.Skin = FarPoint.Win.Spread.DefaultSpreadSkins.Classic
        Me.FpSpread1.TabIndex = 2
        Me.FpSpread1.TabStripPolicy = CType(1, FarPoint.Win.Spread.TabStripPolicy)
        Me.FpSpread1.VerticalScrollBar.Buttons = New FarPoint.Win.Spread.FpScrollBarButtonCollection("BackwardLineButton,ThumbTrack,ForwardLineButton")
        Me.FpSpread1.VerticalScrollBar.Name = ""
        Me.FpSpread1.VerticalScrollBar.Renderer = DefaultScrollBarRenderer2
        Me.FpSpread1.VerticalScrollBar.TabIndex = 7
        Me.FpSpread1.VerticalScrollBarPolicy = CType(0, FarPoint.Win.Spread.ScrollBarPolicy)
        Me.FpSpread1.VisualStyles = FarPoint.Win.VisualStyles.Off
        '
        'FpSpread1_Sheet1
        '
        Me.FpSpread1_Sheet1.Reset()
        Me.FpSpread1_Sheet1.SheetName = "SheetSyspara"
        Me.FpSpread1_Sheet1.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.R1C1
        Me.FpSpread1_Sheet1.ColumnCount = 5
        Me.FpSpread1_Sheet1.RowCount = 14
        Me.FpSpread1_Sheet1.AutoCalculation = False
        Me.FpSpread1_Sheet1.Cells.Get(0, 0).BackColor = System.Drawing.Color.Cyan
        Me.FpSpread1_Sheet1.Cells.Get(0, 0).CanFocus = False
        Me.FpSpread1_Sheet1.Cells.Get(0, 0).Locked = False
        Me.FpSpread1_Sheet1.Cells.Get(0, 0).TabStop = False
        Me.FpSpread1_Sheet1.Cells.Get(0, 0).Value = "S18"
        Me.FpSpread1_Sheet1.Cells.Get(0, 0).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.FpSpread1_Sheet1.Cells.Get(0, 1).BackColor = System.Drawing.Color.Aqua
        Me.FpSpread1_Sheet1.Cells.Get(0, 1).Border = ComplexBorder7
        Me.FpSpread1_Sheet1.Cells.Get(0, 1).Locked = False
        Me.FpSpread1_Sheet1.Cells.Get(0, 1).TabStop = True
        Me.FpSpread1_Sheet1.Cells.Get(0, 1).Value = "TRACE ARM"
        Me.FpSpread1_Sheet1.Cells.Get(0, 1).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.FpSpread1_Sheet1.Cells.Get(0, 2).BackColor = System.Drawing.Color.Aqua
        Me.FpSpread1_Sheet1.Cells.Get(0, 2).Border = ComplexBorder8
        Me.FpSpread1_Sheet1.Cells.Get(0, 2).Locked = True
        Me.FpSpread1_Sheet1.Cells.Get(0, 2).TabStop = False
        Me.FpSpread1_Sheet1.Cells.Get(0, 2).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.FpSpread1_Sheet1.Cells.Get(0, 3).Border = ComplexBorder9
        Me.FpSpread1_Sheet1.Cells.Get(0, 3).CanFocus = False
        Me.FpSpread1_Sheet1.Cells.Get(0, 4).StyleName = "CellLock"
        Me.FpSpread1_Sheet1.Cells.Get(1, 0).CanFocus = False
        Me.FpSpread1_Sheet1.Cells.Get(1, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Right
        Me.FpSpread1_Sheet1.Cells.Get(1, 0).Locked = False
        Me.FpSpread1_Sheet1.Cells.Get(1, 0).TabStop = True
        Me.FpSpread1_Sheet1.Cells.Get(1, 0).Value = "1"
        Me.FpSpread1_Sheet1.Cells.Get(1, 0).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.FpSpread1_Sheet1.Cells.Get(1, 1).Value = "TABLE SELECT"
        Me.FpSpread1_Sheet1.Cells.Get(1, 1).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.FpSpread1_Sheet1.Cells.Get(1, 2).StyleName = "VCenLock"
        Me.FpSpread1_Sheet1.Cells.Get(1, 3).Border = ComplexBorder10
        ComboBoxCellType7.ButtonAlign = CType(0, FarPoint.Win.ButtonAlign)
        ComboBoxCellType7.EditorValue = FarPoint.Win.Spread.CellType.EditorValue.Index
        ComboBoxCellType7.Items = New String() {"NONE", "ARM", "XY TBL", "XYZ TBL"}
        Me.FpSpread1_Sheet1.Cells.Get(1, 3).CellType = ComboBoxCellType7
        Me.FpSpread1_Sheet1.Cells.Get(1, 3).Font = New System.Drawing.Font("MS UI Gothic", 9.0!)
        Me.FpSpread1_Sheet1.Cells.Get(1, 3).Locked = True
        Me.FpSpread1_Sheet1.Cells.Get(1, 3).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.FpSpread1_Sheet1.Cells.Get(1, 4).CanFocus = True
        Me.FpSpread1_Sheet1.Cells.Get(2, 0).CanFocus = False
        Me.FpSpread1_Sheet1.Cells.Get(2, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Right
        Me.FpSpread1_Sheet1.Cells.Get(2, 0).Locked = False
        Me.FpSpread1_Sheet1.Cells.Get(2, 0).TabStop = True
        Me.FpSpread1_Sheet1.Cells.Get(2, 0).Value = "2"
        Me.FpSpread1_Sheet1.Cells.Get(2, 0).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.FpSpread1_Sheet1.Cells.Get(2, 1).TabStop = True
        Me.FpSpread1_Sheet1.Cells.Get(2, 1).Value = "LENGTH1"
        Me.FpSpread1_Sheet1.Cells.Get(2, 1).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.FpSpread1_Sheet1.Cells.Get(2, 2).StyleName = "VCenLock"
        Me.FpSpread1_Sheet1.Cells.Get(2, 3).Border = ComplexBorder11
        Me.FpSpread1_Sheet1.Cells.Get(2, 3).CanFocus = True
        NumberCellType2.DecimalPlaces = 0
        NumberCellType2.FocusPosition = CType(4, FarPoint.Win.Spread.CellType.EditorFocusCursorPosition)
        NumberCellType2.FractionCustomFormat = "#0 ???/???"
        NumberCellType2.MaximumValue = CType(3000, Double)
        NumberCellType2.MinimumValue = CType(100, Double)
        Me.FpSpread1_Sheet1.Cells.Get(2, 3).CellType = NumberCellType2
        Me.FpSpread1_Sheet1.Cells.Get(2, 3).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.General
        Me.FpSpread1_Sheet1.Cells.Get(2, 3).Locked = False
        Me.FpSpread1_Sheet1.Cells.Get(2, 3).ParentStyleName = "CommonNumberStyle"
        Me.FpSpread1_Sheet1.Cells.Get(2, 3).TabStop = True
        Me.FpSpread1_Sheet1.Cells.Get(2, 3).Value = CType(500, Double)
        Me.FpSpread1_Sheet1.Cells.Get(2, 4).CanFocus = True
        Me.FpSpread1_Sheet1.Cells.Get(2, 4).Value = "mm"
        Me.FpSpread1_Sheet1.Cells.Get(3, 0).CanFocus = False
        Me.FpSpread1_Sheet1.Cells.Get(3, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Right
        Me.FpSpread1_Sheet1.Cells.Get(3, 0).Locked = False
        Me.FpSpread1_Sheet1.Cells.Get(3, 0).TabStop = True
        Me.FpSpread1_Sheet1.Cells.Get(3, 0).Value = "3"
        Me.FpSpread1_Sheet1.Cells.Get(3, 0).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.FpSpread1_Sheet1.Cells.Get(3, 1).TabStop = True
        Me.FpSpread1_Sheet1.Cells.Get(3, 1).Value = "LENGTH2"
        Me.FpSpread1_Sheet1.Cells.Get(3, 1).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.FpSpread1_Sheet1.Cells.Get(3, 2).StyleName = "VCenLock"
        Me.FpSpread1_Sheet1.Cells.Get(3, 3).Border = ComplexBorder12
        Me.FpSpread1_Sheet1.Cells.Get(3, 3).CanFocus = True
        NumberCellType3.DecimalPlaces = 0
        NumberCellType3.FocusPosition = CType(4, FarPoint.Win.Spread.CellType.EditorFocusCursorPosition)
        NumberCellType3.FractionCustomFormat = "#0 ???/???"
        NumberCellType3.MaximumValue = CType(3000, Double)
        NumberCellType3.MinimumValue = CType(100, Double)
        Me.FpSpread1_Sheet1.Cells.Get(3, 3).CellType = NumberCellType3
        Me.FpSpread1_Sheet1.Cells.Get(3, 3).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.General
        Me.FpSpread1_Sheet1.Cells.Get(3, 3).Locked = False
        Me.FpSpread1_Sheet1.Cells.Get(3, 3).ParentStyleName = "CommonNumberStyle"
        Me.FpSpread1_Sheet1.Cells.Get(3, 3).TabStop = True
        Me.FpSpread1_Sheet1.Cells.Get(3, 3).Value = CType(500, Double)
        Me.FpSpread1_Sheet1.Cells.Get(3, 4).Value = "mm"
        Me.FpSpread1_Sheet1.Cells.Get(4, 0).CanFocus = False
        Me.FpSpread1_Sheet1.Cells.Get(4, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Right
        Me.FpSpread1_Sheet1.Cells.Get(4, 0).Locked = False
        Me.FpSpread1_Sheet1.Cells.Get(4, 0).TabStop = True
        Me.FpSpread1_Sheet1.Cells.Get(4, 0).Value = "4"
        Me.FpSpread1_Sheet1.Cells.Get(4, 0).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.FpSpread1_Sheet1.Cells.Get(4, 1).Value = "LENGTH2 OFFSET"
        Me.FpSpread1_Sheet1.Cells.Get(4, 1).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.FpSpread1_Sheet1.Cells.Get(4, 2).StyleName = "VCenLock"
        Me.FpSpread1_Sheet1.Cells.Get(4, 3).Border = ComplexBorder13
        Me.FpSpread1_Sheet1.Cells.Get(4, 3).CanFocus = True
        NumberCellType4.DecimalPlaces = 0
        NumberCellType4.FocusPosition = CType(4, FarPoint.Win.Spread.CellType.EditorFocusCursorPosition)
        NumberCellType4.FractionCustomFormat = "#0 ???/???"
        NumberCellType4.MaximumValue = CType(1000, Double)
        NumberCellType4.MinimumValue = CType(100, Double)
        Me.FpSpread1_Sheet1.Cells.Get(4, 3).CellType = NumberCellType4
        Me.FpSpread1_Sheet1.Cells.Get(4, 3).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.General
        Me.FpSpread1_Sheet1.Cells.Get(4, 3).Locked = False
        Me.FpSpread1_Sheet1.Cells.Get(4, 3).ParentStyleName = "CommonNumberStyle"
        Me.FpSpread1_Sheet1.Cells.Get(4, 3).TabStop = True
        Me.FpSpread1_Sheet1.Cells.Get(4, 3).Value = CType(500, Double)
        Me.FpSpread1_Sheet1.Cells.Get(4, 4).Value = "mm"
        Me.FpSpread1_Sheet1.Cells.Get(5, 0).CanFocus = False
        Me.FpSpread1_Sheet1.Cells.Get(5, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Right
        Me.FpSpread1_Sheet1.Cells.Get(5, 0).Locked = False
        Me.FpSpread1_Sheet1.Cells.Get(5, 0).TabStop = True
        Me.FpSpread1_Sheet1.Cells.Get(5, 0).Value = "5"
        Me.FpSpread1_Sheet1.Cells.Get(5, 0).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.FpSpread1_Sheet1.Cells.Get(5, 1).TabStop = True
        Me.FpSpread1_Sheet1.Cells.Get(5, 1).Value = "ARM TYPE"
        Me.FpSpread1_Sheet1.Cells.Get(5, 1).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.FpSpread1_Sheet1.Cells.Get(5, 2).StyleName = "VCenLock"
        Me.FpSpread1_Sheet1.Cells.Get(5, 3).Border = ComplexBorder14
        ComboBoxCellType8.ButtonAlign = CType(0, FarPoint.Win.ButtonAlign)
        ComboBoxCellType8.EditorValue = FarPoint.Win.Spread.CellType.EditorValue.Index
        ComboBoxCellType8.Items = New String() {"RIGHT", "LEFT"}
        Me.FpSpread1_Sheet1.Cells.Get(5, 3).CellType = ComboBoxCellType8
        Me.FpSpread1_Sheet1.Cells.Get(6, 0).CanFocus = False
        Me.FpSpread1_Sheet1.Cells.Get(6, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Right
        Me.FpSpread1_Sheet1.Cells.Get(6, 0).Locked = False
        Me.FpSpread1_Sheet1.Cells.Get(6, 0).TabStop = True
        Me.FpSpread1_Sheet1.Cells.Get(6, 0).Value = "6"
        Me.FpSpread1_Sheet1.Cells.Get(6, 0).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.FpSpread1_Sheet1.Cells.Get(6, 1).TabStop = True
        Me.FpSpread1_Sheet1.Cells.Get(6, 1).Value = "X-LEAD"
        Me.FpSpread1_Sheet1.Cells.Get(6, 1).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.FpSpread1_Sheet1.Cells.Get(6, 2).StyleName = "VCenLock"
        Me.FpSpread1_Sheet1.Cells.Get(6, 3).Border = ComplexBorder15
        Me.FpSpread1_Sheet1.Cells.Get(6, 3).CanFocus = True
        NumberCellType5.DecimalPlaces = 2
        NumberCellType5.FocusPosition = CType(4, FarPoint.Win.Spread.CellType.EditorFocusCursorPosition)
        NumberCellType5.FractionCustomFormat = "#0 ???/???"
        NumberCellType5.MaximumValue = CType(65000, Double)
        NumberCellType5.MinimumValue = CType(0, Double)
        Me.FpSpread1_Sheet1.Cells.Get(6, 3).CellType = NumberCellType5
        Me.FpSpread1_Sheet1.Cells.Get(6, 3).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.General
        Me.FpSpread1_Sheet1.Cells.Get(6, 3).Locked = False
        Me.FpSpread1_Sheet1.Cells.Get(6, 3).ParentStyleName = "CommonNumberStyle"
        Me.FpSpread1_Sheet1.Cells.Get(6, 3).TabStop = True
        Me.FpSpread1_Sheet1.Cells.Get(6, 3).Value = CType(1, Double)
        Me.FpSpread1_Sheet1.Cells.Get(6, 4).Value = "mm"
        Me.FpSpread1_Sheet1.Cells.Get(7, 0).CanFocus = False
        Me.FpSpread1_Sheet1.Cells.Get(7, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Right
        Me.FpSpread1_Sheet1.Cells.Get(7, 0).Locked = False
        Me.FpSpread1_Sheet1.Cells.Get(7, 0).TabStop = True
        Me.FpSpread1_Sheet1.Cells.Get(7, 0).Value = "7"
        Me.FpSpread1_Sheet1.Cells.Get(7, 0).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.FpSpread1_Sheet1.Cells.Get(7, 1).TabStop = True
        Me.FpSpread1_Sheet1.Cells.Get(7, 1).Value = "Y-LEAD"
        Me.FpSpread1_Sheet1.Cells.Get(7, 1).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.FpSpread1_Sheet1.Cells.Get(7, 2).StyleName = "VCenLock"
        Me.FpSpread1_Sheet1.Cells.Get(7, 3).Border = ComplexBorder16
        Me.FpSpread1_Sheet1.Cells.Get(7, 3).CanFocus = True
        NumberCellType6.DecimalPlaces = 2
        NumberCellType6.FocusPosition = CType(4, FarPoint.Win.Spread.CellType.EditorFocusCursorPosition)
        NumberCellType6.FractionCustomFormat = "#0 ???/???"
        NumberCellType6.MaximumValue = CType(999, Double)
        NumberCellType6.MinimumValue = CType(0, Double)
        Me.FpSpread1_Sheet1.Cells.Get(7, 3).CellType = NumberCellType6
        Me.FpSpread1_Sheet1.Cells.Get(7, 3).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.General
        Me.FpSpread1_Sheet1.Cells.Get(7, 3).Locked = False
        Me.FpSpread1_Sheet1.Cells.Get(7, 3).ParentStyleName = "CommonNumberStyle"
        Me.FpSpread1_Sheet1.Cells.Get(7, 3).TabStop = True
        Me.FpSpread1_Sheet1.Cells.Get(7, 3).Value = CType(1, Double)
        Me.FpSpread1_Sheet1.Cells.Get(7, 4).Value = "mm"
        Me.FpSpread1_Sheet1.Cells.Get(8, 0).CanFocus = False
        Me.FpSpread1_Sheet1.Cells.Get(8, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Right
        Me.FpSpread1_Sheet1.Cells.Get(8, 0).Locked = False
        Me.FpSpread1_Sheet1.Cells.Get(8, 0).TabStop = True
        Me.FpSpread1_Sheet1.Cells.Get(8, 0).Value = "8"
        Me.FpSpread1_Sheet1.Cells.Get(8, 0).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.FpSpread1_Sheet1.Cells.Get(8, 1).TabStop = True
        Me.FpSpread1_Sheet1.Cells.Get(8, 1).Value = "Z-LEAD"
        Me.FpSpread1_Sheet1.Cells.Get(8, 1).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.FpSpread1_Sheet1.Cells.Get(8, 2).StyleName = "VCenLock"
        Me.FpSpread1_Sheet1.Cells.Get(8, 3).Border = ComplexBorder17
        Me.FpSpread1_Sheet1.Cells.Get(8, 3).CanFocus = True
        NumberCellType7.DecimalPlaces = 2
        NumberCellType7.FocusPosition = CType(4, FarPoint.Win.Spread.CellType.EditorFocusCursorPosition)
        NumberCellType7.FractionCustomFormat = "#0 ???/???"
        NumberCellType7.MaximumValue = CType(999, Double)
        NumberCellType7.MinimumValue = CType(0, Double)
        Me.FpSpread1_Sheet1.Cells.Get(8, 3).CellType = NumberCellType7
        Me.FpSpread1_Sheet1.Cells.Get(8, 3).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.General
        Me.FpSpread1_Sheet1.Cells.Get(8, 3).Locked = False
        Me.FpSpread1_Sheet1.Cells.Get(8, 3).ParentStyleName = "CommonNumberStyle"
        Me.FpSpread1_Sheet1.Cells.Get(8, 3).TabStop = True
        Me.FpSpread1_Sheet1.Cells.Get(8, 3).Value = CType(1, Double)
        Me.FpSpread1_Sheet1.Cells.Get(8, 4).Value = "mm"
        Me.FpSpread1_Sheet1.Cells.Get(9, 0).CanFocus = False
        Me.FpSpread1_Sheet1.Cells.Get(9, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Right
        Me.FpSpread1_Sheet1.Cells.Get(9, 0).Locked = False
        Me.FpSpread1_Sheet1.Cells.Get(9, 0).TabStop = True
        Me.FpSpread1_Sheet1.Cells.Get(9, 0).Value = "9"
        Me.FpSpread1_Sheet1.Cells.Get(9, 0).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.FpSpread1_Sheet1.Cells.Get(9, 1).TabStop = True
        Me.FpSpread1_Sheet1.Cells.Get(9, 1).Value = "X-PULS"
        Me.FpSpread1_Sheet1.Cells.Get(9, 1).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.FpSpread1_Sheet1.Cells.Get(9, 2).StyleName = "VCenLock"
        Me.FpSpread1_Sheet1.Cells.Get(9, 3).Border = ComplexBorder18
        Me.FpSpread1_Sheet1.Cells.Get(9, 3).CanFocus = True
        NumberCellType8.DecimalPlaces = 0
        NumberCellType8.FocusPosition = CType(4, FarPoint.Win.Spread.CellType.EditorFocusCursorPosition)
        NumberCellType8.FractionCustomFormat = "#0 ???/???"
        NumberCellType8.MaximumValue = CType(65000, Double)
        NumberCellType8.MinimumValue = CType(0, Double)
        Me.FpSpread1_Sheet1.Cells.Get(9, 3).CellType = NumberCellType8
        Me.FpSpread1_Sheet1.Cells.Get(9, 3).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.General
        Me.FpSpread1_Sheet1.Cells.Get(9, 3).Locked = False
        Me.FpSpread1_Sheet1.Cells.Get(9, 3).ParentStyleName = "CommonNumberStyle"
        Me.FpSpread1_Sheet1.Cells.Get(9, 3).TabStop = True
        Me.FpSpread1_Sheet1.Cells.Get(9, 3).Value = CType(1000, Double)
        Me.FpSpread1_Sheet1.Cells.Get(10, 0).CanFocus = False
        Me.FpSpread1_Sheet1.Cells.Get(10, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Right
        Me.FpSpread1_Sheet1.Cells.Get(10, 0).Locked = False
        Me.FpSpread1_Sheet1.Cells.Get(10, 0).TabStop = True
        Me.FpSpread1_Sheet1.Cells.Get(10, 0).Value = "10"
        Me.FpSpread1_Sheet1.Cells.Get(10, 0).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.FpSpread1_Sheet1.Cells.Get(10, 1).Value = "Y-PULS"
        Me.FpSpread1_Sheet1.Cells.Get(10, 1).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.FpSpread1_Sheet1.Cells.Get(10, 2).StyleName = "VCenLock"
        Me.FpSpread1_Sheet1.Cells.Get(10, 3).Border = ComplexBorder19
        Me.FpSpread1_Sheet1.Cells.Get(10, 3).CanFocus = True
        NumberCellType9.DecimalPlaces = 0
        NumberCellType9.FocusPosition = CType(4, FarPoint.Win.Spread.CellType.EditorFocusCursorPosition)
        NumberCellType9.FractionCustomFormat = "#0 ???/???"
        NumberCellType9.MaximumValue = CType(65000, Double)
        NumberCellType9.MinimumValue = CType(0, Double)
        Me.FpSpread1_Sheet1.Cells.Get(10, 3).CellType = NumberCellType9
        Me.FpSpread1_Sheet1.Cells.Get(10, 3).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.General
        Me.FpSpread1_Sheet1.Cells.Get(10, 3).Locked = False
        Me.FpSpread1_Sheet1.Cells.Get(10, 3).ParentStyleName = "CommonNumberStyle"
        Me.FpSpread1_Sheet1.Cells.Get(10, 3).TabStop = True
        Me.FpSpread1_Sheet1.Cells.Get(10, 3).Value = CType(1000, Double)
        Me.FpSpread1_Sheet1.Cells.Get(11, 0).Border = ComplexBorder20
        Me.FpSpread1_Sheet1.Cells.Get(11, 0).CanFocus = False
        Me.FpSpread1_Sheet1.Cells.Get(11, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Right
        Me.FpSpread1_Sheet1.Cells.Get(11, 0).Locked = False
        Me.FpSpread1_Sheet1.Cells.Get(11, 0).TabStop = True
        Me.FpSpread1_Sheet1.Cells.Get(11, 0).Value = "11"
        Me.FpSpread1_Sheet1.Cells.Get(11, 0).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.FpSpread1_Sheet1.Cells.Get(11, 1).Border = ComplexBorder21
        Me.FpSpread1_Sheet1.Cells.Get(11, 1).Locked = False
        Me.FpSpread1_Sheet1.Cells.Get(11, 1).TabStop = True
        Me.FpSpread1_Sheet1.Cells.Get(11, 1).Value = "Z-PULS"
        Me.FpSpread1_Sheet1.Cells.Get(11, 1).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.FpSpread1_Sheet1.Cells.Get(11, 2).BackColor = System.Drawing.Color.PaleTurquoise
        Me.FpSpread1_Sheet1.Cells.Get(11, 2).Border = ComplexBorder22
        Me.FpSpread1_Sheet1.Cells.Get(11, 2).Locked = True
        Me.FpSpread1_Sheet1.Cells.Get(11, 2).TabStop = False
        Me.FpSpread1_Sheet1.Cells.Get(11, 2).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.FpSpread1_Sheet1.Cells.Get(11, 3).Border = ComplexBorder23
        Me.FpSpread1_Sheet1.Cells.Get(11, 3).CanFocus = True
        NumberCellType10.DecimalPlaces = 0
        NumberCellType10.FocusPosition = CType(4, FarPoint.Win.Spread.CellType.EditorFocusCursorPosition)
        NumberCellType10.FractionCustomFormat = "#0 ???/???"
        NumberCellType10.MaximumValue = CType(65000, Double)
        NumberCellType10.MinimumValue = CType(0, Double)
        Me.FpSpread1_Sheet1.Cells.Get(11, 3).CellType = NumberCellType10
        Me.FpSpread1_Sheet1.Cells.Get(11, 3).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.General
        Me.FpSpread1_Sheet1.Cells.Get(11, 3).Locked = False
        Me.FpSpread1_Sheet1.Cells.Get(11, 3).ParentStyleName = "CommonNumberStyle"
        Me.FpSpread1_Sheet1.Cells.Get(11, 3).TabStop = True
        Me.FpSpread1_Sheet1.Cells.Get(11, 3).Value = CType(1000, Double)
        Me.FpSpread1_Sheet1.Cells.Get(12, 0).CanFocus = False
        Me.FpSpread1_Sheet1.Cells.Get(12, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Right
        Me.FpSpread1_Sheet1.Cells.Get(12, 0).Locked = False
        Me.FpSpread1_Sheet1.Cells.Get(12, 0).TabStop = True
        Me.FpSpread1_Sheet1.Cells.Get(12, 0).Value = "12"
        Me.FpSpread1_Sheet1.Cells.Get(12, 0).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.FpSpread1_Sheet1.Cells.Get(12, 1).TabStop = True
        Me.FpSpread1_Sheet1.Cells.Get(12, 1).Value = "LENGTH X"
        Me.FpSpread1_Sheet1.Cells.Get(12, 1).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.FpSpread1_Sheet1.Cells.Get(12, 2).StyleName = "VCenLock"
        Me.FpSpread1_Sheet1.Cells.Get(12, 3).Border = ComplexBorder24
        Me.FpSpread1_Sheet1.Cells.Get(12, 3).CanFocus = True
        NumberCellType11.DecimalPlaces = 0
        NumberCellType11.FocusPosition = CType(4, FarPoint.Win.Spread.CellType.EditorFocusCursorPosition)
        NumberCellType11.FractionCustomFormat = "#0 ???/???"
        NumberCellType11.MaximumValue = CType(3000, Double)
        NumberCellType11.MinimumValue = CType(100, Double)
        Me.FpSpread1_Sheet1.Cells.Get(12, 3).CellType = NumberCellType11
        Me.FpSpread1_Sheet1.Cells.Get(12, 3).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.General
        Me.FpSpread1_Sheet1.Cells.Get(12, 3).Locked = False
        Me.FpSpread1_Sheet1.Cells.Get(12, 3).ParentStyleName = "CommonNumberStyle"
        Me.FpSpread1_Sheet1.Cells.Get(12, 3).TabStop = True
        Me.FpSpread1_Sheet1.Cells.Get(12, 3).Value = CType(100, Double)
        Me.FpSpread1_Sheet1.Cells.Get(13, 0).Border = ComplexBorder25
        Me.FpSpread1_Sheet1.Cells.Get(13, 0).CanFocus = False
        Me.FpSpread1_Sheet1.Cells.Get(13, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Right
        Me.FpSpread1_Sheet1.Cells.Get(13, 0).Locked = False
        Me.FpSpread1_Sheet1.Cells.Get(13, 0).TabStop = True
        Me.FpSpread1_Sheet1.Cells.Get(13, 0).Value = "13"
        Me.FpSpread1_Sheet1.Cells.Get(13, 0).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.FpSpread1_Sheet1.Cells.Get(13, 1).Border = ComplexBorder26
        Me.FpSpread1_Sheet1.Cells.Get(13, 1).Locked = False
        Me.FpSpread1_Sheet1.Cells.Get(13, 1).TabStop = True
        Me.FpSpread1_Sheet1.Cells.Get(13, 1).Value = "LENGTH Y"
        Me.FpSpread1_Sheet1.Cells.Get(13, 1).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.FpSpread1_Sheet1.Cells.Get(13, 2).BackColor = System.Drawing.Color.PaleTurquoise
        Me.FpSpread1_Sheet1.Cells.Get(13, 2).Border = ComplexBorder27
        Me.FpSpread1_Sheet1.Cells.Get(13, 2).Locked = True
        Me.FpSpread1_Sheet1.Cells.Get(13, 2).TabStop = False
        Me.FpSpread1_Sheet1.Cells.Get(13, 2).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.FpSpread1_Sheet1.Cells.Get(13, 3).Border = ComplexBorder28
        Me.FpSpread1_Sheet1.Cells.Get(13, 3).CanFocus = True
        NumberCellType12.DecimalPlaces = 0
        NumberCellType12.FocusPosition = CType(4, FarPoint.Win.Spread.CellType.EditorFocusCursorPosition)
        NumberCellType12.FractionCustomFormat = "#0 ???/???"
        NumberCellType12.MaximumValue = CType(3000, Double)
        NumberCellType12.MinimumValue = CType(100, Double)
        Me.FpSpread1_Sheet1.Cells.Get(13, 3).CellType = NumberCellType12
        Me.FpSpread1_Sheet1.Cells.Get(13, 3).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.General
        Me.FpSpread1_Sheet1.Cells.Get(13, 3).Locked = False
        Me.FpSpread1_Sheet1.Cells.Get(13, 3).ParentStyleName = "CommonNumberStyle"
        Me.FpSpread1_Sheet1.Cells.Get(13, 3).TabStop = True
        Me.FpSpread1_Sheet1.Cells.Get(13, 3).Value = CType(100, Double)
        Me.FpSpread1_Sheet1.ColumnFooter.DefaultStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.FpSpread1_Sheet1.ColumnFooter.DefaultStyle.Parent = "HeaderDefault"
        Me.FpSpread1_Sheet1.ColumnFooter.Columns.Default.Resizable = False
        Me.FpSpread1_Sheet1.ColumnFooter.Columns.Default.Width = 81.0!
        Me.FpSpread1_Sheet1.ColumnFooterSheetCornerStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.FpSpread1_Sheet1.ColumnFooterSheetCornerStyle.Parent = "RowHeaderDefault"
        Me.FpSpread1_Sheet1.ColumnHeader.DefaultStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.FpSpread1_Sheet1.ColumnHeader.DefaultStyle.Parent = "HeaderDefault"
        Me.FpSpread1_Sheet1.ColumnHeader.Columns.Default.Resizable = False
        Me.FpSpread1_Sheet1.ColumnHeader.Visible = False
        Me.FpSpread1_Sheet1.Columns.Default.CanFocus = True
        Me.FpSpread1_Sheet1.Columns.Default.Resizable = False
        Me.FpSpread1_Sheet1.Columns.Default.Width = 81.0!
        Me.FpSpread1_Sheet1.Columns.Get(0).StyleName = "HRightLock"
        Me.FpSpread1_Sheet1.Columns.Get(0).Width = 26.0!
        Me.FpSpread1_Sheet1.Columns.Get(1).StyleName = "VCenLock"
        Me.FpSpread1_Sheet1.Columns.Get(1).Width = 174.0!
        Me.FpSpread1_Sheet1.Columns.Get(2).StyleName = "VCenLock"
        Me.FpSpread1_Sheet1.Columns.Get(2).Width = 23.0!
        Me.FpSpread1_Sheet1.Columns.Get(3).Width = 226.0!
        Me.FpSpread1_Sheet1.Columns.Get(4).StyleName = "CellLock"
        Me.FpSpread1_Sheet1.DefaultStyle.CellType = GeneralCellType2
        Me.FpSpread1_Sheet1.DefaultStyle.Font = New System.Drawing.Font("MS UI Gothic", 9.0!)
        Me.FpSpread1_Sheet1.DefaultStyle.Locked = False
        Me.FpSpread1_Sheet1.DefaultStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.FpSpread1_Sheet1.DefaultStyle.Parent = "DataAreaDefault"
        Me.FpSpread1_Sheet1.DefaultStyle.Renderer = GeneralCellType2
        Me.FpSpread1_Sheet1.FilterBar.DefaultStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.FpSpread1_Sheet1.FilterBar.DefaultStyle.Parent = "FilterBarDefault"
        Me.FpSpread1_Sheet1.FilterBarHeaderStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.FpSpread1_Sheet1.FilterBarHeaderStyle.Parent = "RowHeaderDefault"
        Me.FpSpread1_Sheet1.GrayAreaBackColor = System.Drawing.Color.DarkGray
        Me.FpSpread1_Sheet1.HorizontalGridLine = New FarPoint.Win.Spread.GridLine(FarPoint.Win.Spread.GridLineType.None)
        Me.FpSpread1_Sheet1.Protect = False
        Me.FpSpread1_Sheet1.RowHeader.Columns.Default.Resizable = False
        Me.FpSpread1_Sheet1.RowHeader.DefaultStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.FpSpread1_Sheet1.RowHeader.DefaultStyle.Parent = "RowHeaderDefault"
        Me.FpSpread1_Sheet1.RowHeader.Rows.Default.Resizable = False
        Me.FpSpread1_Sheet1.RowHeader.Visible = False
        Me.FpSpread1_Sheet1.Rows.Default.CanFocus = True
        Me.FpSpread1_Sheet1.Rows.Default.Height = 18.0!
        Me.FpSpread1_Sheet1.Rows.Default.Resizable = False
        Me.FpSpread1_Sheet1.Rows.Get(12).Visible = False
        Me.FpSpread1_Sheet1.Rows.Get(13).Visible = False
        Me.FpSpread1_Sheet1.SelectionPolicy = FarPoint.Win.Spread.Model.SelectionPolicy.Single
        Me.FpSpread1_Sheet1.SheetCornerStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.FpSpread1_Sheet1.SheetCornerStyle.Parent = "RowHeaderDefault"
        Me.FpSpread1_Sheet1.VerticalGridLine = New FarPoint.Win.Spread.GridLine(FarPoint.Win.Spread.GridLineType.None)
        Me.FpSpread1_Sheet1.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.A1
        '
        'TableLayoutPanel2
        '
        Me.TableLayoutPanel2.ColumnCount = 6
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33334!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33334!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 100.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 120.0!))
        Me.TableLayoutPanel2.Controls.Add(Me.RadioButton3, 3, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.RadioButton2, 2, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.Button1, 0, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.OK_Button, 4, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.Cancel_Button, 5, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.RadioButton1, 1, 0)
        Me.TableLayoutPanel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel2.Location = New System.Drawing.Point(3, 241)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        Me.TableLayoutPanel2.RowCount = 1
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel2.Size = New System.Drawing.Size(510, 33)
        Me.TableLayoutPanel2.TabIndex = 8
        '
        'RadioButton3
        '
        Me.RadioButton3.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.RadioButton3.AutoSize = True
        Me.RadioButton3.Location = New System.Drawing.Point(203, 8)
        Me.RadioButton3.Name = "RadioButton3"
        Me.RadioButton3.Size = New System.Drawing.Size(83, 16)
        Me.RadioButton3.TabIndex = 5
        Me.RadioButton3.TabStop = True
        Me.RadioButton3.Tag = "2"
        Me.RadioButton3.Text = "RadioButton3"
        Me.RadioButton3.UseVisualStyleBackColor = True
        Me.RadioButton3.Visible = False
        '
        'RadioButton2
        '
        Me.RadioButton2.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.RadioButton2.AutoSize = True
        Me.RadioButton2.Location = New System.Drawing.Point(113, 8)
        Me.RadioButton2.Name = "RadioButton2"
        Me.RadioButton2.Size = New System.Drawing.Size(84, 16)
        Me.RadioButton2.TabIndex = 4
        Me.RadioButton2.TabStop = True
        Me.RadioButton2.Tag = "1"
        Me.RadioButton2.Text = "RadioButton2"
        Me.RadioButton2.UseVisualStyleBackColor = True
        Me.RadioButton2.Visible = False
        '
        'Button1
        '
        Me.Button1.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Button1.Location = New System.Drawing.Point(3, 6)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(14, 21)
        Me.Button1.TabIndex = 0
        Me.Button1.Text = "簡易設定表示"
        Me.Button1.Visible = False
        '
        'Cancel_Button
        '
        Me.Cancel_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Cancel_Button.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cancel_Button.Location = New System.Drawing.Point(409, 4)
        Me.Cancel_Button.Name = "Cancel_Button"
        Me.Cancel_Button.Size = New System.Drawing.Size(80, 25)
        Me.Cancel_Button.TabIndex = 2
        Me.Cancel_Button.Text = "nCancel"
        '
        'RadioButton1
        '
        Me.RadioButton1.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.RadioButton1.AutoSize = True
        Me.RadioButton1.Location = New System.Drawing.Point(23, 8)
        Me.RadioButton1.Name = "RadioButton1"
        Me.RadioButton1.Size = New System.Drawing.Size(84, 16)
        Me.RadioButton1.TabIndex = 3
        Me.RadioButton1.TabStop = True
        Me.RadioButton1.Tag = "0"
        Me.RadioButton1.Text = "RadioButton1"
        Me.RadioButton1.UseVisualStyleBackColor = True
        Me.RadioButton1.Visible = False
        '
        'frmTraceArmSystemParameterSetup
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(516, 277)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmTraceArmSystemParameterSetup"
        Me.Text = "トレースアーム・システムパラメータ"
        Me.TableLayoutPanel1.ResumeLayout(False)
        CType(Me.FpSpread1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.FpSpread1_Sheet1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.TableLayoutPanel2.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents TableLayoutPanel2 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents RadioButton1 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton3 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton2 As System.Windows.Forms.RadioButton
    Friend WithEvents FpSpread1 As FarPoint.Win.Spread.FpSpread
    Friend WithEvents FpSpread1_Sheet1 As FarPoint.Win.Spread.SheetView
End Class
