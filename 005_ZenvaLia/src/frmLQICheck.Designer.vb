<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmLQICheck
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

    'Windows フォーム デザイナで必要です。
    Private components As System.ComponentModel.IContainer

    'メモ: 以下のプロシージャは Windows フォーム デザイナで必要です。
    'Windows フォーム デザイナを使用して変更できます。  
    'コード エディタを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim DefaultScrollBarRenderer1 As FarPoint.Win.Spread.DefaultScrollBarRenderer = New FarPoint.Win.Spread.DefaultScrollBarRenderer()
        Dim EH2NamedStyle1 As FarPoint.Win.Spread.NamedStyle = New FarPoint.Win.Spread.NamedStyle("DisabledText")
        Dim LineBorder2 As FarPoint.Win.LineBorder = New FarPoint.Win.LineBorder(System.Drawing.SystemColors.WindowFrame, 1, False, False, True, True)
        Dim TextCellType1 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        Dim EH2NamedStyle2 As FarPoint.Win.Spread.NamedStyle = New FarPoint.Win.Spread.NamedStyle("EnabledText")
        Dim LineBorder3 As FarPoint.Win.LineBorder = New FarPoint.Win.LineBorder(System.Drawing.SystemColors.WindowFrame, 1, False, False, True, True)
        Dim TextCellType2 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        Dim EH2NamedStyle3 As FarPoint.Win.Spread.NamedStyle = New FarPoint.Win.Spread.NamedStyle("HeaderText")
        Dim LineBorder4 As FarPoint.Win.LineBorder = New FarPoint.Win.LineBorder(System.Drawing.SystemColors.WindowFrame, 1, False, False, True, True)
        Dim TextCellType3 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        Dim EH2NamedStyle4 As FarPoint.Win.Spread.NamedStyle = New FarPoint.Win.Spread.NamedStyle("PER_Style")
        Dim LineBorder5 As FarPoint.Win.LineBorder = New FarPoint.Win.LineBorder(System.Drawing.SystemColors.WindowFrame)
        Dim TextCellType4 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        Dim DefaultScrollBarRenderer2 As FarPoint.Win.Spread.DefaultScrollBarRenderer = New FarPoint.Win.Spread.DefaultScrollBarRenderer()
        Dim LineBorder1 As FarPoint.Win.LineBorder = New FarPoint.Win.LineBorder(System.Drawing.SystemColors.WindowFrame, 1, False, False, True, True)
        Dim TextCellType5 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        Dim LineBorder6 As FarPoint.Win.LineBorder = New FarPoint.Win.LineBorder(System.Drawing.SystemColors.WindowFrame, 1, False, False, True, True)
        Dim CheckBoxCellType1 As FarPoint.Win.Spread.CellType.CheckBoxCellType = New FarPoint.Win.Spread.CellType.CheckBoxCellType()
        Me.btnStart = New System.Windows.Forms.Button()
        Me.btnStartMoni = New System.Windows.Forms.Button()
        Me.FpSpread = New FarPoint.Win.Spread.FpSpread()
        Me.FpSpread_Sheet1 = New FarPoint.Win.Spread.SheetView()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.btnStopMoni = New System.Windows.Forms.Button()
        Me.LabelMoniCol = New ZenvaLia.ctlBlinkLabel()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.btnFileSave = New System.Windows.Forms.Button()
        Me.btnClose = New System.Windows.Forms.Button()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.lblAppack = New System.Windows.Forms.Label()
        Me.cmbAppack = New System.Windows.Forms.ComboBox()
        Me.lblRetry = New System.Windows.Forms.Label()
        Me.cmbRetry = New System.Windows.Forms.ComboBox()
        Me.lblCount = New System.Windows.Forms.Label()
        Me.cmbCount = New System.Windows.Forms.ComboBox()
        Me.lblTick = New System.Windows.Forms.Label()
        Me.cmbTick = New System.Windows.Forms.ComboBox()
        Me.lblPayLoad = New System.Windows.Forms.Label()
        Me.cmbPayLoad = New System.Windows.Forms.ComboBox()
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.lblLQI = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.lblChValue = New System.Windows.Forms.Label()
        Me.lblCh = New System.Windows.Forms.Label()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.Timer2 = New System.Windows.Forms.Timer(Me.components)
        CType(Me.FpSpread, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.FpSpread_Sheet1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.Panel4.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnStart
        '
        Me.btnStart.Location = New System.Drawing.Point(3, 3)
        Me.btnStart.Name = "btnStart"
        Me.btnStart.Size = New System.Drawing.Size(80, 30)
        Me.btnStart.TabIndex = 0
        Me.btnStart.Text = "start"
        Me.btnStart.UseVisualStyleBackColor = True
        '
        'btnStartMoni
        '
        Me.btnStartMoni.Location = New System.Drawing.Point(89, 3)
        Me.btnStartMoni.Name = "btnStartMoni"
        Me.btnStartMoni.Size = New System.Drawing.Size(80, 30)
        Me.btnStartMoni.TabIndex = 1
        Me.btnStartMoni.Text = "Monitor Start"
        Me.btnStartMoni.UseVisualStyleBackColor = True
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
        Me.FpSpread.HorizontalScrollBar.TabIndex = 36
        Me.FpSpread.HorizontalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.Never
        Me.FpSpread.Location = New System.Drawing.Point(3, 32)
        Me.FpSpread.Name = "FpSpread"
        EH2NamedStyle1.BackColor = System.Drawing.Color.LightGray
        EH2NamedStyle1.Border = LineBorder2
        EH2NamedStyle1.CanFocus = False
        TextCellType1.ReadOnly = True
        TextCellType1.Static = True
        EH2NamedStyle1.CellType = TextCellType1
        EH2NamedStyle1.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        EH2NamedStyle1.HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.General
        EH2NamedStyle1.ImeMode = System.Windows.Forms.ImeMode.Disable
        EH2NamedStyle1.NoteIndicatorColor = System.Drawing.Color.Red
        EH2NamedStyle1.Renderer = TextCellType1
        EH2NamedStyle1.VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Bottom
        EH2NamedStyle2.BackColor = System.Drawing.Color.White
        EH2NamedStyle2.Border = LineBorder3
        EH2NamedStyle2.CanFocus = False
        TextCellType2.FocusPosition = FarPoint.Win.Spread.CellType.EditorFocusCursorPosition.Relative
        TextCellType2.MaxLength = 25
        EH2NamedStyle2.CellType = TextCellType2
        EH2NamedStyle2.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        EH2NamedStyle2.HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Right
        EH2NamedStyle2.ImeMode = System.Windows.Forms.ImeMode.Disable
        EH2NamedStyle2.NoteIndicatorColor = System.Drawing.Color.Red
        EH2NamedStyle2.NoteIndicatorPosition = FarPoint.Win.Spread.NoteIndicatorPosition.TopLeft
        EH2NamedStyle2.Renderer = TextCellType2
        EH2NamedStyle2.VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Bottom
        EH2NamedStyle3.BackColor = System.Drawing.Color.Cyan
        EH2NamedStyle3.Border = LineBorder4
        EH2NamedStyle3.CanFocus = False
        TextCellType3.ReadOnly = True
        TextCellType3.Static = True
        EH2NamedStyle3.CellType = TextCellType3
        EH2NamedStyle3.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        EH2NamedStyle3.NoteIndicatorColor = System.Drawing.Color.Red
        EH2NamedStyle3.Renderer = TextCellType3
        EH2NamedStyle4.Border = LineBorder5
        EH2NamedStyle4.CanFocus = False
        EH2NamedStyle4.CellType = TextCellType4
        EH2NamedStyle4.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!)
        EH2NamedStyle4.HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Right
        EH2NamedStyle4.Locked = False
        EH2NamedStyle4.NoteIndicatorColor = System.Drawing.Color.Red
        EH2NamedStyle4.Renderer = TextCellType4
        EH2NamedStyle4.VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Bottom
        Me.FpSpread.NamedStyles.AddRange(New FarPoint.Win.Spread.NamedStyle() {EH2NamedStyle1, EH2NamedStyle2, EH2NamedStyle3, EH2NamedStyle4})
        Me.FpSpread.RowSplitBoxPolicy = FarPoint.Win.Spread.SplitBoxPolicy.Never
        Me.FpSpread.SelectionBlockOptions = CType((FarPoint.Win.Spread.SelectionBlockOptions.Columns Or FarPoint.Win.Spread.SelectionBlockOptions.Sheet), FarPoint.Win.Spread.SelectionBlockOptions)
        Me.FpSpread.Sheets.AddRange(New FarPoint.Win.Spread.SheetView() {Me.FpSpread_Sheet1})
        Me.FpSpread.Size = New System.Drawing.Size(416, 349)
        Me.FpSpread.TabIndex = 22
        Me.FpSpread.VerticalScrollBar.Buttons = New FarPoint.Win.Spread.FpScrollBarButtonCollection("BackwardLineButton,ThumbTrack,ForwardLineButton")
        Me.FpSpread.VerticalScrollBar.Name = ""
        Me.FpSpread.VerticalScrollBar.Renderer = DefaultScrollBarRenderer2
        Me.FpSpread.VerticalScrollBar.TabIndex = 37
        Me.FpSpread.SetViewportLeftColumn(0, 0, 1)
        Me.FpSpread.SetActiveViewport(0, 0, -1)
        '
        'FpSpread_Sheet1
        '
        Me.FpSpread_Sheet1.Reset()
        Me.FpSpread_Sheet1.SheetName = "Sheet1"
        '  Formulas and custom names must be loaded with R1C1 reference style
        Me.FpSpread_Sheet1.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.R1C1
        Me.FpSpread_Sheet1.ColumnCount = 6
        Me.FpSpread_Sheet1.RowCount = 15
        Me.FpSpread_Sheet1.AddCustomName("ｃ1", "Sheet1!C4:C4", 0, 0, False, "")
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
        Me.FpSpread_Sheet1.ColumnHeader.Cells.Get(0, 1).Value = "CHECK"
        Me.FpSpread_Sheet1.ColumnHeader.Cells.Get(0, 2).StyleName = "HeaderText"
        Me.FpSpread_Sheet1.ColumnHeader.Cells.Get(0, 2).Value = "Tx PER"
        Me.FpSpread_Sheet1.ColumnHeader.Cells.Get(0, 3).StyleName = "HeaderText"
        Me.FpSpread_Sheet1.ColumnHeader.Cells.Get(0, 3).Value = "Rx PER"
        Me.FpSpread_Sheet1.ColumnHeader.Cells.Get(0, 4).StyleName = "HeaderText"
        Me.FpSpread_Sheet1.ColumnHeader.Cells.Get(0, 4).Value = "LQI"
        Me.FpSpread_Sheet1.ColumnHeader.Cells.Get(0, 5).StyleName = "HeaderText"
        Me.FpSpread_Sheet1.ColumnHeader.Cells.Get(0, 5).Value = "LQI (dBm)"
        Me.FpSpread_Sheet1.ColumnHeader.Columns.Default.Resizable = False
        Me.FpSpread_Sheet1.ColumnHeader.Rows.Get(0).Height = 23.0!
        Me.FpSpread_Sheet1.Columns.Default.Resizable = False
        Me.FpSpread_Sheet1.Columns.Get(0).BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.FpSpread_Sheet1.Columns.Get(0).Border = LineBorder1
        Me.FpSpread_Sheet1.Columns.Get(0).CanFocus = False
        TextCellType5.ReadOnly = True
        TextCellType5.Static = True
        Me.FpSpread_Sheet1.Columns.Get(0).CellType = TextCellType5
        Me.FpSpread_Sheet1.Columns.Get(0).Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.FpSpread_Sheet1.Columns.Get(0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.General
        Me.FpSpread_Sheet1.Columns.Get(0).ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.FpSpread_Sheet1.Columns.Get(0).Label = "CH"
        Me.FpSpread_Sheet1.Columns.Get(0).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Bottom
        Me.FpSpread_Sheet1.Columns.Get(0).Width = 50.0!
        Me.FpSpread_Sheet1.Columns.Get(1).BackColor = System.Drawing.Color.White
        Me.FpSpread_Sheet1.Columns.Get(1).Border = LineBorder6
        Me.FpSpread_Sheet1.Columns.Get(1).CanFocus = True
        Me.FpSpread_Sheet1.Columns.Get(1).CellType = CheckBoxCellType1
        Me.FpSpread_Sheet1.Columns.Get(1).Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!)
        Me.FpSpread_Sheet1.Columns.Get(1).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.General
        Me.FpSpread_Sheet1.Columns.Get(1).ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.FpSpread_Sheet1.Columns.Get(1).Label = "CHECK"
        Me.FpSpread_Sheet1.Columns.Get(1).NoteIndicatorPosition = FarPoint.Win.Spread.NoteIndicatorPosition.TopLeft
        Me.FpSpread_Sheet1.Columns.Get(1).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Bottom
        Me.FpSpread_Sheet1.Columns.Get(2).Label = "Tx PER"
        Me.FpSpread_Sheet1.Columns.Get(2).StyleName = "PER_Style"
        Me.FpSpread_Sheet1.Columns.Get(2).Width = 70.0!
        Me.FpSpread_Sheet1.Columns.Get(3).Label = "Rx PER"
        Me.FpSpread_Sheet1.Columns.Get(3).StyleName = "PER_Style"
        Me.FpSpread_Sheet1.Columns.Get(3).Width = 70.0!
        Me.FpSpread_Sheet1.Columns.Get(4).Label = "LQI"
        Me.FpSpread_Sheet1.Columns.Get(4).StyleName = "EnabledText"
        Me.FpSpread_Sheet1.Columns.Get(4).Width = 70.0!
        Me.FpSpread_Sheet1.Columns.Get(5).Label = "LQI (dBm)"
        Me.FpSpread_Sheet1.Columns.Get(5).StyleName = "EnabledText"
        Me.FpSpread_Sheet1.Columns.Get(5).Width = 70.0!
        Me.FpSpread_Sheet1.FrozenColumnCount = 1
        Me.FpSpread_Sheet1.GrayAreaBackColor = System.Drawing.Color.DarkGray
        Me.FpSpread_Sheet1.RowHeader.Columns.Default.Resizable = False
        Me.FpSpread_Sheet1.RowHeader.Visible = False
        Me.FpSpread_Sheet1.SelectionPolicy = FarPoint.Win.Spread.Model.SelectionPolicy.Single
        Me.FpSpread_Sheet1.SelectionStyle = FarPoint.Win.Spread.SelectionStyles.SelectionColors
        Me.FpSpread_Sheet1.SelectionUnit = FarPoint.Win.Spread.Model.SelectionUnit.Row
        Me.FpSpread_Sheet1.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.A1
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 2
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 68.03274!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 31.96727!))
        Me.TableLayoutPanel1.Controls.Add(Me.Panel1, 0, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.Panel3, 1, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.FpSpread, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.Panel2, 1, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.Panel4, 0, 0)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 3
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 355.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 43.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(621, 427)
        Me.TableLayoutPanel1.TabIndex = 23
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.btnStopMoni)
        Me.Panel1.Controls.Add(Me.LabelMoniCol)
        Me.Panel1.Controls.Add(Me.btnStart)
        Me.Panel1.Controls.Add(Me.btnStartMoni)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(3, 387)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(416, 37)
        Me.Panel1.TabIndex = 23
        '
        'btnStopMoni
        '
        Me.btnStopMoni.Location = New System.Drawing.Point(175, 4)
        Me.btnStopMoni.Name = "btnStopMoni"
        Me.btnStopMoni.Size = New System.Drawing.Size(80, 30)
        Me.btnStopMoni.TabIndex = 36
        Me.btnStopMoni.Text = "Monitor Stop"
        Me.btnStopMoni.UseVisualStyleBackColor = True
        '
        'LabelMoniCol
        '
        Me.LabelMoniCol.BackColor = System.Drawing.SystemColors.Control
        Me.LabelMoniCol.Location = New System.Drawing.Point(261, 10)
        Me.LabelMoniCol.Name = "LabelMoniCol"
        Me.LabelMoniCol.Size = New System.Drawing.Size(20, 18)
        Me.LabelMoniCol.TabIndex = 35
        Me.LabelMoniCol.Text = "CtlBlinkLabel1"
        '
        'Panel3
        '
        Me.Panel3.Controls.Add(Me.btnFileSave)
        Me.Panel3.Controls.Add(Me.btnClose)
        Me.Panel3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel3.Location = New System.Drawing.Point(425, 387)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(193, 37)
        Me.Panel3.TabIndex = 25
        '
        'btnFileSave
        '
        Me.btnFileSave.Location = New System.Drawing.Point(18, 3)
        Me.btnFileSave.Name = "btnFileSave"
        Me.btnFileSave.Size = New System.Drawing.Size(80, 30)
        Me.btnFileSave.TabIndex = 3
        Me.btnFileSave.Text = "File Save"
        Me.btnFileSave.UseVisualStyleBackColor = True
        '
        'btnClose
        '
        Me.btnClose.Location = New System.Drawing.Point(104, 3)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(80, 30)
        Me.btnClose.TabIndex = 2
        Me.btnClose.Text = "Close"
        Me.btnClose.UseVisualStyleBackColor = True
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.lblAppack)
        Me.Panel2.Controls.Add(Me.cmbAppack)
        Me.Panel2.Controls.Add(Me.lblRetry)
        Me.Panel2.Controls.Add(Me.cmbRetry)
        Me.Panel2.Controls.Add(Me.lblCount)
        Me.Panel2.Controls.Add(Me.cmbCount)
        Me.Panel2.Controls.Add(Me.lblTick)
        Me.Panel2.Controls.Add(Me.cmbTick)
        Me.Panel2.Controls.Add(Me.lblPayLoad)
        Me.Panel2.Controls.Add(Me.cmbPayLoad)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel2.Location = New System.Drawing.Point(425, 32)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(193, 349)
        Me.Panel2.TabIndex = 24
        '
        'lblAppack
        '
        Me.lblAppack.AutoSize = True
        Me.lblAppack.Location = New System.Drawing.Point(3, 198)
        Me.lblAppack.Name = "lblAppack"
        Me.lblAppack.Size = New System.Drawing.Size(50, 12)
        Me.lblAppack.TabIndex = 10
        Me.lblAppack.Text = "APPACK"
        '
        'cmbAppack
        '
        Me.cmbAppack.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbAppack.FormattingEnabled = True
        Me.cmbAppack.Items.AddRange(New Object() {"OFF", "ON"})
        Me.cmbAppack.Location = New System.Drawing.Point(29, 213)
        Me.cmbAppack.Name = "cmbAppack"
        Me.cmbAppack.Size = New System.Drawing.Size(124, 20)
        Me.cmbAppack.TabIndex = 9
        '
        'lblRetry
        '
        Me.lblRetry.AutoSize = True
        Me.lblRetry.Location = New System.Drawing.Point(3, 150)
        Me.lblRetry.Name = "lblRetry"
        Me.lblRetry.Size = New System.Drawing.Size(42, 12)
        Me.lblRetry.TabIndex = 8
        Me.lblRetry.Text = "RETRY"
        '
        'cmbRetry
        '
        Me.cmbRetry.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbRetry.FormattingEnabled = True
        Me.cmbRetry.Items.AddRange(New Object() {"0", "1", "2", "3", "4", "5", "6", "7"})
        Me.cmbRetry.Location = New System.Drawing.Point(29, 165)
        Me.cmbRetry.Name = "cmbRetry"
        Me.cmbRetry.Size = New System.Drawing.Size(124, 20)
        Me.cmbRetry.TabIndex = 7
        '
        'lblCount
        '
        Me.lblCount.AutoSize = True
        Me.lblCount.Location = New System.Drawing.Point(3, 101)
        Me.lblCount.Name = "lblCount"
        Me.lblCount.Size = New System.Drawing.Size(44, 12)
        Me.lblCount.TabIndex = 6
        Me.lblCount.Text = "COUNT"
        '
        'cmbCount
        '
        Me.cmbCount.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbCount.FormattingEnabled = True
        Me.cmbCount.Items.AddRange(New Object() {"100", "200", "500", "1000", "2000", "5000", "10000"})
        Me.cmbCount.Location = New System.Drawing.Point(29, 116)
        Me.cmbCount.Name = "cmbCount"
        Me.cmbCount.Size = New System.Drawing.Size(124, 20)
        Me.cmbCount.TabIndex = 5
        '
        'lblTick
        '
        Me.lblTick.AutoSize = True
        Me.lblTick.Location = New System.Drawing.Point(3, 53)
        Me.lblTick.Name = "lblTick"
        Me.lblTick.Size = New System.Drawing.Size(30, 12)
        Me.lblTick.TabIndex = 4
        Me.lblTick.Text = "TICK"
        '
        'cmbTick
        '
        Me.cmbTick.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbTick.FormattingEnabled = True
        Me.cmbTick.Items.AddRange(New Object() {"5", "10", "20", "33", "50", "67", "100"})
        Me.cmbTick.Location = New System.Drawing.Point(29, 68)
        Me.cmbTick.Name = "cmbTick"
        Me.cmbTick.Size = New System.Drawing.Size(124, 20)
        Me.cmbTick.TabIndex = 3
        '
        'lblPayLoad
        '
        Me.lblPayLoad.AutoSize = True
        Me.lblPayLoad.Location = New System.Drawing.Point(3, 6)
        Me.lblPayLoad.Name = "lblPayLoad"
        Me.lblPayLoad.Size = New System.Drawing.Size(57, 12)
        Me.lblPayLoad.TabIndex = 2
        Me.lblPayLoad.Text = "PAYLOAD"
        '
        'cmbPayLoad
        '
        Me.cmbPayLoad.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbPayLoad.FormattingEnabled = True
        Me.cmbPayLoad.Items.AddRange(New Object() {"10", "16", "32", "64", "96"})
        Me.cmbPayLoad.Location = New System.Drawing.Point(29, 21)
        Me.cmbPayLoad.Name = "cmbPayLoad"
        Me.cmbPayLoad.Size = New System.Drawing.Size(124, 20)
        Me.cmbPayLoad.TabIndex = 0
        '
        'Panel4
        '
        Me.Panel4.Controls.Add(Me.Label8)
        Me.Panel4.Controls.Add(Me.lblLQI)
        Me.Panel4.Controls.Add(Me.Label7)
        Me.Panel4.Controls.Add(Me.Label6)
        Me.Panel4.Controls.Add(Me.lblChValue)
        Me.Panel4.Controls.Add(Me.lblCh)
        Me.Panel4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel4.Location = New System.Drawing.Point(3, 3)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(416, 23)
        Me.Panel4.TabIndex = 26
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(278, 6)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(59, 12)
        Me.Label8.TabIndex = 5
        Me.Label8.Text = "LQI(dBm)："
        '
        'lblLQI
        '
        Me.lblLQI.AutoSize = True
        Me.lblLQI.Location = New System.Drawing.Point(193, 6)
        Me.lblLQI.Name = "lblLQI"
        Me.lblLQI.Size = New System.Drawing.Size(28, 12)
        Me.lblLQI.TabIndex = 4
        Me.lblLQI.Text = "LQI："
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(343, 6)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(38, 12)
        Me.Label7.TabIndex = 3
        Me.Label7.Text = "Label7"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(221, 6)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(38, 12)
        Me.Label6.TabIndex = 2
        Me.Label6.Text = "Label6"
        '
        'lblChValue
        '
        Me.lblChValue.AutoSize = True
        Me.lblChValue.Location = New System.Drawing.Point(131, 6)
        Me.lblChValue.Name = "lblChValue"
        Me.lblChValue.Size = New System.Drawing.Size(19, 12)
        Me.lblChValue.TabIndex = 1
        Me.lblChValue.Text = "Ch"
        '
        'lblCh
        '
        Me.lblCh.AutoSize = True
        Me.lblCh.Location = New System.Drawing.Point(9, 6)
        Me.lblCh.Name = "lblCh"
        Me.lblCh.Size = New System.Drawing.Size(116, 12)
        Me.lblCh.TabIndex = 0
        Me.lblCh.Text = "WIRELESS CHANNEL"
        '
        'Timer1
        '
        '
        'Timer2
        '
        Me.Timer2.Enabled = True
        '
        'frmLQICheck
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(621, 427)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.MaximizeBox = False
        Me.MaximumSize = New System.Drawing.Size(637, 465)
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(637, 38)
        Me.Name = "frmLQICheck"
        Me.Text = "frmLQICheck"
        CType(Me.FpSpread, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.FpSpread_Sheet1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.Panel3.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.Panel4.ResumeLayout(False)
        Me.Panel4.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents btnStart As System.Windows.Forms.Button
    Friend WithEvents btnStartMoni As System.Windows.Forms.Button
    Friend WithEvents FpSpread As FarPoint.Win.Spread.FpSpread
    Friend WithEvents FpSpread_Sheet1 As FarPoint.Win.Spread.SheetView
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents lblAppack As System.Windows.Forms.Label
    Friend WithEvents cmbAppack As System.Windows.Forms.ComboBox
    Friend WithEvents lblRetry As System.Windows.Forms.Label
    Friend WithEvents cmbRetry As System.Windows.Forms.ComboBox
    Friend WithEvents lblCount As System.Windows.Forms.Label
    Friend WithEvents cmbCount As System.Windows.Forms.ComboBox
    Friend WithEvents lblTick As System.Windows.Forms.Label
    Friend WithEvents cmbTick As System.Windows.Forms.ComboBox
    Friend WithEvents lblPayLoad As System.Windows.Forms.Label
    Friend WithEvents cmbPayLoad As System.Windows.Forms.ComboBox
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents Timer2 As System.Windows.Forms.Timer
    Friend WithEvents LabelMoniCol As ctlBlinkLabel
    Friend WithEvents Panel4 As System.Windows.Forms.Panel
    Friend WithEvents lblCh As System.Windows.Forms.Label
    Friend WithEvents lblChValue As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents btnStopMoni As System.Windows.Forms.Button
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents lblLQI As System.Windows.Forms.Label
    Friend WithEvents btnFileSave As System.Windows.Forms.Button
End Class
