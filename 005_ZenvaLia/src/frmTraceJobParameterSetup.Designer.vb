Imports ZenvaLia.MdlHNRHeader
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmTraceJobParameterSetup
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
    'Windows フォーム デザイナーを使用して変更できます。  
    'コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim DefaultFocusIndicatorRenderer1 As FarPoint.Win.Spread.DefaultFocusIndicatorRenderer = New FarPoint.Win.Spread.DefaultFocusIndicatorRenderer()
        Dim DefaultScrollBarRenderer1 As FarPoint.Win.Spread.DefaultScrollBarRenderer = New FarPoint.Win.Spread.DefaultScrollBarRenderer()
        Dim NamedStyle1 As FarPoint.Win.Spread.NamedStyle = New FarPoint.Win.Spread.NamedStyle("CornerStyle", "RowHeaderDefault")
        Dim LineBorder1 As FarPoint.Win.LineBorder = New FarPoint.Win.LineBorder(System.Drawing.SystemColors.WindowFrame)
        Dim NamedStyle2 As FarPoint.Win.Spread.NamedStyle = New FarPoint.Win.Spread.NamedStyle("ColHeaderStyle", "HeaderDefault")
        Dim LineBorder2 As FarPoint.Win.LineBorder = New FarPoint.Win.LineBorder(System.Drawing.SystemColors.WindowFrame)
        Dim NamedStyle3 As FarPoint.Win.Spread.NamedStyle = New FarPoint.Win.Spread.NamedStyle("RowHeaderStyle", "RowHeaderDefault")
        Dim LineBorder3 As FarPoint.Win.LineBorder = New FarPoint.Win.LineBorder(System.Drawing.SystemColors.WindowFrame)
        Dim NamedStyle4 As FarPoint.Win.Spread.NamedStyle = New FarPoint.Win.Spread.NamedStyle("CheckBoxBase")
        Dim CheckBoxCellType1 As FarPoint.Win.Spread.CellType.CheckBoxCellType = New FarPoint.Win.Spread.CellType.CheckBoxCellType()
        Dim NamedStyle5 As FarPoint.Win.Spread.NamedStyle = New FarPoint.Win.Spread.NamedStyle("ButtonBase")
        Dim ButtonCellType1 As FarPoint.Win.Spread.CellType.ButtonCellType = New FarPoint.Win.Spread.CellType.ButtonCellType()
        Dim NamedStyle6 As FarPoint.Win.Spread.NamedStyle = New FarPoint.Win.Spread.NamedStyle("ComboBase")
        Dim ComboBoxCellType1 As FarPoint.Win.Spread.CellType.ComboBoxCellType = New FarPoint.Win.Spread.CellType.ComboBoxCellType()
        Dim NamedStyle7 As FarPoint.Win.Spread.NamedStyle = New FarPoint.Win.Spread.NamedStyle("TextBase")
        Dim TextCellType1 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        Dim NamedStyle8 As FarPoint.Win.Spread.NamedStyle = New FarPoint.Win.Spread.NamedStyle("NumberBase")
        Dim NumberCellType1 As FarPoint.Win.Spread.CellType.NumberCellType = New FarPoint.Win.Spread.CellType.NumberCellType()
        Dim NamedStyle9 As FarPoint.Win.Spread.NamedStyle = New FarPoint.Win.Spread.NamedStyle("NumStyle1", "NumberBase")
        Dim NumberCellType2 As FarPoint.Win.Spread.CellType.NumberCellType = New FarPoint.Win.Spread.CellType.NumberCellType()
        Dim NamedStyle10 As FarPoint.Win.Spread.NamedStyle = New FarPoint.Win.Spread.NamedStyle("NumStyle2")
        Dim NumberCellType3 As FarPoint.Win.Spread.CellType.NumberCellType = New FarPoint.Win.Spread.CellType.NumberCellType()
        Dim NamedStyle11 As FarPoint.Win.Spread.NamedStyle = New FarPoint.Win.Spread.NamedStyle("NumStyle3")
        Dim NumberCellType4 As FarPoint.Win.Spread.CellType.NumberCellType = New FarPoint.Win.Spread.CellType.NumberCellType()
        Dim NamedStyle12 As FarPoint.Win.Spread.NamedStyle = New FarPoint.Win.Spread.NamedStyle("NumStyle4")
        Dim NumberCellType5 As FarPoint.Win.Spread.CellType.NumberCellType = New FarPoint.Win.Spread.CellType.NumberCellType()
        Dim NamedStyle13 As FarPoint.Win.Spread.NamedStyle = New FarPoint.Win.Spread.NamedStyle("NoEditArea")
        Dim NamedStyle14 As FarPoint.Win.Spread.NamedStyle = New FarPoint.Win.Spread.NamedStyle("ButtonCancel")
        Dim ButtonCellType2 As FarPoint.Win.Spread.CellType.ButtonCellType = New FarPoint.Win.Spread.CellType.ButtonCellType()
        Dim DefaultScrollBarRenderer2 As FarPoint.Win.Spread.DefaultScrollBarRenderer = New FarPoint.Win.Spread.DefaultScrollBarRenderer()
        Dim ComplexBorder1 As FarPoint.Win.ComplexBorder = New FarPoint.Win.ComplexBorder(New FarPoint.Win.ComplexBorderSide(FarPoint.Win.ComplexBorderSideStyle.None), New FarPoint.Win.ComplexBorderSide(CType(6, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(6, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(6, FarPoint.Win.ComplexBorderSideStyle)))
        Dim TextCellType2 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        Dim ComplexBorder2 As FarPoint.Win.ComplexBorder = New FarPoint.Win.ComplexBorder(New FarPoint.Win.ComplexBorderSide(FarPoint.Win.ComplexBorderSideStyle.None), New FarPoint.Win.ComplexBorderSide(CType(6, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(6, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(6, FarPoint.Win.ComplexBorderSideStyle)))
        Dim ComplexBorder3 As FarPoint.Win.ComplexBorder = New FarPoint.Win.ComplexBorder(New FarPoint.Win.ComplexBorderSide(FarPoint.Win.ComplexBorderSideStyle.None), New FarPoint.Win.ComplexBorderSide(CType(6, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(6, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(6, FarPoint.Win.ComplexBorderSideStyle)))
        Dim CheckBoxCellType2 As FarPoint.Win.Spread.CellType.CheckBoxCellType = New FarPoint.Win.Spread.CellType.CheckBoxCellType()
        Dim ComplexBorder4 As FarPoint.Win.ComplexBorder = New FarPoint.Win.ComplexBorder(New FarPoint.Win.ComplexBorderSide(FarPoint.Win.ComplexBorderSideStyle.None), New FarPoint.Win.ComplexBorderSide(CType(6, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(6, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(6, FarPoint.Win.ComplexBorderSideStyle)))
        Dim TextCellType3 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        Dim ComplexBorder5 As FarPoint.Win.ComplexBorder = New FarPoint.Win.ComplexBorder(New FarPoint.Win.ComplexBorderSide(FarPoint.Win.ComplexBorderSideStyle.None), New FarPoint.Win.ComplexBorderSide(CType(6, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(6, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(6, FarPoint.Win.ComplexBorderSideStyle)))
        Dim TextCellType4 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        Dim ComplexBorder6 As FarPoint.Win.ComplexBorder = New FarPoint.Win.ComplexBorder(New FarPoint.Win.ComplexBorderSide(FarPoint.Win.ComplexBorderSideStyle.None), New FarPoint.Win.ComplexBorderSide(CType(6, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(6, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(6, FarPoint.Win.ComplexBorderSideStyle)))
        Dim TextCellType5 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        Dim ComplexBorder7 As FarPoint.Win.ComplexBorder = New FarPoint.Win.ComplexBorder(New FarPoint.Win.ComplexBorderSide(FarPoint.Win.ComplexBorderSideStyle.None), New FarPoint.Win.ComplexBorderSide(CType(6, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(6, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(6, FarPoint.Win.ComplexBorderSideStyle)))
        Dim TextCellType6 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        Dim ComplexBorder8 As FarPoint.Win.ComplexBorder = New FarPoint.Win.ComplexBorder(New FarPoint.Win.ComplexBorderSide(FarPoint.Win.ComplexBorderSideStyle.None), New FarPoint.Win.ComplexBorderSide(CType(6, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(6, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(6, FarPoint.Win.ComplexBorderSideStyle)))
        Dim TextCellType7 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        Dim ComplexBorder9 As FarPoint.Win.ComplexBorder = New FarPoint.Win.ComplexBorder(New FarPoint.Win.ComplexBorderSide(FarPoint.Win.ComplexBorderSideStyle.None), New FarPoint.Win.ComplexBorderSide(CType(6, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(6, FarPoint.Win.ComplexBorderSideStyle)), New FarPoint.Win.ComplexBorderSide(CType(6, FarPoint.Win.ComplexBorderSideStyle)))
        Dim TextCellType8 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        Dim TextCellType9 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmTraceJobParameterSetup))
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel()
        Me.OK_Button = New System.Windows.Forms.Button()
        Me.btnJobAddAndDel = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.LabelMoniCol = New ZenvaLia.ctlBlinkLabel()
        Me.Cancel_Button = New System.Windows.Forms.Button()
        Me.ButtonContTeachingEnd = New System.Windows.Forms.Button()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.comboSelectJOBNo = New System.Windows.Forms.ComboBox()
        Me.FpSpread1 = New FarPoint.Win.Spread.FpSpread()
        Me.FpSpread1_Sheet1 = New FarPoint.Win.Spread.SheetView()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.btnCopy = New System.Windows.Forms.Button()
        Me.cmbPosMon = New System.Windows.Forms.ComboBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.txtJobName = New System.Windows.Forms.TextBox()
        Me.cmbEndPos = New System.Windows.Forms.ComboBox()
        Me.txtStartTime = New System.Windows.Forms.TextBox()
        Me.cmbToolLock = New System.Windows.Forms.ComboBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.lblJobNo = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.cmbLoosing = New System.Windows.Forms.ComboBox()
        Me.cmbSequence = New System.Windows.Forms.ComboBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.cmbRepeat = New System.Windows.Forms.ComboBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.cmbLineCtrl = New System.Windows.Forms.ComboBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.txtEndTime = New System.Windows.Forms.TextBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.cmbCntMethod = New System.Windows.Forms.ComboBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.FolderBrowserDialog1 = New System.Windows.Forms.FolderBrowserDialog()
        Me.TableLayoutPanel3 = New System.Windows.Forms.TableLayoutPanel()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.Button3 = New System.Windows.Forms.Button()
        Me.TeachingMoniTimer = New System.Windows.Forms.Timer(Me.components)
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.TableLayoutPanel2.SuspendLayout()
        Me.Panel1.SuspendLayout()
        CType(Me.FpSpread1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.FpSpread1_Sheet1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel3.SuspendLayout()
        Me.TableLayoutPanel3.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.SuspendLayout()
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 1
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.TableLayoutPanel2, 0, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.FpSpread1, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.Panel3, 0, 0)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 3
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 322.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 46.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(750, 436)
        Me.TableLayoutPanel1.TabIndex = 3
        '
        'TableLayoutPanel2
        '
        Me.TableLayoutPanel2.ColumnCount = 8
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 12.15067!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 22.60184!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 0.9720535!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 17.21419!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 5.389241!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 17.67169!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 11.85546!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 11.85546!))
        Me.TableLayoutPanel2.Controls.Add(Me.OK_Button, 6, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.btnJobAddAndDel, 5, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.Label1, 0, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.LabelMoniCol, 4, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.Cancel_Button, 7, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.ButtonContTeachingEnd, 3, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.Panel1, 1, 0)
        Me.TableLayoutPanel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel2.Location = New System.Drawing.Point(3, 393)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        Me.TableLayoutPanel2.RowCount = 1
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel2.Size = New System.Drawing.Size(744, 40)
        Me.TableLayoutPanel2.TabIndex = 8
        '
        'OK_Button
        '
        Me.OK_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.OK_Button.Location = New System.Drawing.Point(568, 7)
        Me.OK_Button.Name = "OK_Button"
        Me.OK_Button.Size = New System.Drawing.Size(80, 25)
        Me.OK_Button.TabIndex = 1
        Me.OK_Button.Text = "nOK"
        '
        'btnJobAddAndDel
        '
        Me.btnJobAddAndDel.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btnJobAddAndDel.Location = New System.Drawing.Point(436, 7)
        Me.btnJobAddAndDel.Name = "btnJobAddAndDel"
        Me.btnJobAddAndDel.Size = New System.Drawing.Size(125, 25)
        Me.btnJobAddAndDel.TabIndex = 3
        Me.btnJobAddAndDel.Text = "トレースJOB追加削除"
        '
        'Label1
        '
        Me.Label1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom), System.Windows.Forms.AnchorStyles)
        Me.Label1.Location = New System.Drawing.Point(3, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(84, 40)
        Me.Label1.TabIndex = 5
        Me.Label1.Text = "TRACE JOB No."
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LabelMoniCol
        '
        Me.LabelMoniCol.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.LabelMoniCol.BackColor = System.Drawing.SystemColors.Control
        Me.LabelMoniCol.Location = New System.Drawing.Point(403, 11)
        Me.LabelMoniCol.Name = "LabelMoniCol"
        Me.LabelMoniCol.Size = New System.Drawing.Size(20, 18)
        Me.LabelMoniCol.TabIndex = 35
        Me.LabelMoniCol.Text = "CtlBlinkLabel1"
        '
        'Cancel_Button
        '
        Me.Cancel_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Cancel_Button.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cancel_Button.Location = New System.Drawing.Point(658, 7)
        Me.Cancel_Button.Name = "Cancel_Button"
        Me.Cancel_Button.Size = New System.Drawing.Size(80, 25)
        Me.Cancel_Button.TabIndex = 2
        Me.Cancel_Button.Text = "Cancel"
        '
        'ButtonContTeachingEnd
        '
        Me.ButtonContTeachingEnd.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.ButtonContTeachingEnd.Location = New System.Drawing.Point(268, 7)
        Me.ButtonContTeachingEnd.Name = "ButtonContTeachingEnd"
        Me.ButtonContTeachingEnd.Size = New System.Drawing.Size(122, 25)
        Me.ButtonContTeachingEnd.TabIndex = 36
        Me.ButtonContTeachingEnd.Text = "連続ティーチング終了"
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.comboSelectJOBNo)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(93, 3)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(162, 34)
        Me.Panel1.TabIndex = 37
        '
        'comboSelectJOBNo
        '
        Me.comboSelectJOBNo.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom), System.Windows.Forms.AnchorStyles)
        Me.comboSelectJOBNo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.comboSelectJOBNo.FormattingEnabled = True
        Me.comboSelectJOBNo.Location = New System.Drawing.Point(-2, 4)
        Me.comboSelectJOBNo.Name = "comboSelectJOBNo"
        Me.comboSelectJOBNo.Size = New System.Drawing.Size(164, 20)
        Me.comboSelectJOBNo.TabIndex = 6
        '
        'FpSpread1
        '
        Me.FpSpread1.AccessibleDescription = "FpSpread1, Sheet1, Row 0, Column 0, POINT(STEP)"
        Me.FpSpread1.AllowUndo = False
        Me.FpSpread1.AllowUserZoom = False
        Me.FpSpread1.AutoClipboard = False
        Me.FpSpread1.BackColor = System.Drawing.Color.Transparent
        Me.FpSpread1.BorderCollapse = FarPoint.Win.Spread.BorderCollapse.Collapse
        Me.FpSpread1.CellNoteIndicatorVisible = False
        Me.FpSpread1.ClipboardOptions = FarPoint.Win.Spread.ClipboardOptions.NoHeaders
        Me.FpSpread1.ColumnSplitBoxPolicy = FarPoint.Win.Spread.SplitBoxPolicy.Never
        Me.FpSpread1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.FpSpread1.DragFillDataOnly = False
        Me.FpSpread1.EditModePermanent = True
        Me.FpSpread1.EditModeReplace = True
        Me.FpSpread1.EnableCrossSheetReference = False
        Me.FpSpread1.FocusRenderer = DefaultFocusIndicatorRenderer1
        Me.FpSpread1.HorizontalScrollBar.Buttons = New FarPoint.Win.Spread.FpScrollBarButtonCollection("BackwardLineButton,ThumbTrack,ForwardLineButton")
        Me.FpSpread1.HorizontalScrollBar.Name = ""
        Me.FpSpread1.HorizontalScrollBar.Renderer = DefaultScrollBarRenderer1
        Me.FpSpread1.HorizontalScrollBar.TabIndex = 60
        Me.FpSpread1.HorizontalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.AsNeeded
        Me.FpSpread1.Location = New System.Drawing.Point(3, 325)
        Me.FpSpread1.Name = "FpSpread1"
        NamedStyle1.BackColor = System.Drawing.Color.Cyan
        NamedStyle1.Border = LineBorder1
        NamedStyle1.CanFocus = False
        NamedStyle1.NoteIndicatorColor = System.Drawing.Color.Red
        NamedStyle1.Parent = "RowHeaderDefault"
        NamedStyle2.BackColor = System.Drawing.Color.Aqua
        NamedStyle2.Border = LineBorder2
        NamedStyle2.NoteIndicatorColor = System.Drawing.Color.Red
        NamedStyle2.Parent = "HeaderDefault"
        NamedStyle3.BackColor = System.Drawing.Color.Aqua
        NamedStyle3.Border = LineBorder3
        NamedStyle3.CanFocus = False
        NamedStyle3.NoteIndicatorColor = System.Drawing.Color.Red
        NamedStyle3.Parent = "RowHeaderDefault"
        NamedStyle4.CellType = CheckBoxCellType1
        NamedStyle4.NoteIndicatorColor = System.Drawing.Color.Red
        NamedStyle4.Renderer = CheckBoxCellType1
        NamedStyle4.VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        ButtonCellType1.ButtonColor2 = System.Drawing.SystemColors.ButtonFace
        NamedStyle5.CellType = ButtonCellType1
        NamedStyle5.NoteIndicatorColor = System.Drawing.Color.Red
        NamedStyle5.Renderer = ButtonCellType1
        ComboBoxCellType1.AllowArrowKeysMoveActiveCell = CType(12, FarPoint.Win.Spread.FlagArrowKeys)
        ComboBoxCellType1.ButtonAlign = CType(0, FarPoint.Win.ButtonAlign)
        ComboBoxCellType1.EditorValue = FarPoint.Win.Spread.CellType.EditorValue.ItemData
        NamedStyle6.CellType = ComboBoxCellType1
        NamedStyle6.NoteIndicatorColor = System.Drawing.Color.Red
        NamedStyle6.Renderer = ComboBoxCellType1
        TextCellType1.AllowArrowKeysMoveActiveCell = CType(3, FarPoint.Win.Spread.FlagArrowKeys)
        TextCellType1.FocusPosition = CType(1, FarPoint.Win.Spread.CellType.EditorFocusCursorPosition)
        NamedStyle7.CellType = TextCellType1
        NamedStyle7.NoteIndicatorColor = System.Drawing.Color.Red
        NamedStyle7.Renderer = TextCellType1
        NumberCellType1.AllowArrowKeysMoveActiveCell = CType(3, FarPoint.Win.Spread.FlagArrowKeys)
        NumberCellType1.FocusPosition = CType(1, FarPoint.Win.Spread.CellType.EditorFocusCursorPosition)
        NumberCellType1.NegativeFormat = CType(1, FarPoint.Win.Spread.CellType.NegativeFormat)
        NamedStyle8.CellType = NumberCellType1
        NamedStyle8.NoteIndicatorColor = System.Drawing.Color.Red
        NamedStyle8.Renderer = NumberCellType1
        NumberCellType2.DecimalPlaces = 0
        NumberCellType2.EnableSubEditor = False
        NumberCellType2.FractionCustomFormat = "###0 ???/???"
        NumberCellType2.MaximumValue = 9999.0R
        NumberCellType2.MinimumValue = 0.0R
        NamedStyle9.CellType = NumberCellType2
        NamedStyle9.NoteIndicatorColor = System.Drawing.Color.Red
        NamedStyle9.Parent = "NumberBase"
        NamedStyle9.Renderer = NumberCellType2
        NumberCellType3.DecimalPlaces = 0
        NumberCellType3.EnableSubEditor = False
        NumberCellType3.FractionCustomFormat = "#0 ???/???"
        NumberCellType3.MaximumValue = 99.0R
        NumberCellType3.MinimumValue = 1.0R
        NamedStyle10.CellType = NumberCellType3
        NamedStyle10.NoteIndicatorColor = System.Drawing.Color.Red
        NamedStyle10.Renderer = NumberCellType3
        NumberCellType4.DecimalPlaces = 0
        NumberCellType4.EnableSubEditor = False
        NumberCellType4.FractionCustomFormat = "##0 ???/???"
        NumberCellType4.MaximumValue = 999.0R
        NumberCellType4.MinimumValue = 1.0R
        NamedStyle11.CellType = NumberCellType4
        NamedStyle11.NoteIndicatorColor = System.Drawing.Color.Red
        NamedStyle11.Renderer = NumberCellType4
        NumberCellType5.DecimalPlaces = 0
        NumberCellType5.EnableSubEditor = False
        NumberCellType5.FractionCustomFormat = "####0 ???/???"
        NumberCellType5.MaximumValue = 32767.0R
        NumberCellType5.MinimumValue = -32768.0R
        NamedStyle12.CellType = NumberCellType5
        NamedStyle12.NoteIndicatorColor = System.Drawing.Color.Red
        NamedStyle12.Renderer = NumberCellType5
        NamedStyle13.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        NamedStyle13.CanFocus = False
        NamedStyle13.Locked = False
        NamedStyle13.NoteIndicatorColor = System.Drawing.Color.Red
        NamedStyle14.BackColor = System.Drawing.Color.Black
        ButtonCellType2.ButtonColor2 = System.Drawing.SystemColors.ButtonFace
        NamedStyle14.CellType = ButtonCellType2
        NamedStyle14.ForeColor = System.Drawing.Color.Red
        NamedStyle14.NoteIndicatorColor = System.Drawing.Color.Red
        NamedStyle14.Renderer = ButtonCellType2
        Me.FpSpread1.NamedStyles.AddRange(New FarPoint.Win.Spread.NamedStyle() {NamedStyle1, NamedStyle2, NamedStyle3, NamedStyle4, NamedStyle5, NamedStyle6, NamedStyle7, NamedStyle8, NamedStyle9, NamedStyle10, NamedStyle11, NamedStyle12, NamedStyle13, NamedStyle14})
        Me.FpSpread1.RowSplitBoxPolicy = FarPoint.Win.Spread.SplitBoxPolicy.Never
        Me.FpSpread1.SelectionBlockOptions = FarPoint.Win.Spread.SelectionBlockOptions.Cells
        Me.FpSpread1.Sheets.AddRange(New FarPoint.Win.Spread.SheetView() {Me.FpSpread1_Sheet1})
        Me.FpSpread1.Size = New System.Drawing.Size(744, 62)
        Me.FpSpread1.Skin = FarPoint.Win.Spread.DefaultSpreadSkins.Classic
        Me.FpSpread1.TabIndex = 4
        Me.FpSpread1.TabStripPolicy = FarPoint.Win.Spread.TabStripPolicy.Never
        Me.FpSpread1.VerticalScrollBar.Buttons = New FarPoint.Win.Spread.FpScrollBarButtonCollection("BackwardLineButton,ThumbTrack,ForwardLineButton")
        Me.FpSpread1.VerticalScrollBar.Name = ""
        Me.FpSpread1.VerticalScrollBar.Renderer = DefaultScrollBarRenderer2
        Me.FpSpread1.VerticalScrollBar.TabIndex = 61
        Me.FpSpread1.VisualStyles = FarPoint.Win.VisualStyles.Off
        Me.FpSpread1.SetViewportTopRow(0, 0, 1)
        Me.FpSpread1.SetActiveViewport(0, -1, 0)
        '
        'FpSpread1_Sheet1
        '
        Me.FpSpread1_Sheet1.Reset()
        Me.FpSpread1_Sheet1.SheetName = "Sheet1"
        Me.FpSpread1_Sheet1.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.R1C1
        Me.FpSpread1_Sheet1.ColumnCount = 9
        Me.FpSpread1_Sheet1.RowCount = 64
        Me.FpSpread1_Sheet1.AutoCalculation = False
        Me.FpSpread1_Sheet1.Cells.Get(0, 0).Border = ComplexBorder1
        Me.FpSpread1_Sheet1.Cells.Get(0, 0).CellType = TextCellType2
        Me.FpSpread1_Sheet1.Cells.Get(0, 0).ColumnSpan = 2
        Me.FpSpread1_Sheet1.Cells.Get(0, 0).Value = "POINT(STEP)"
        Me.FpSpread1_Sheet1.Cells.Get(0, 1).Border = ComplexBorder2
        Me.FpSpread1_Sheet1.Cells.Get(0, 1).Value = "POINT(STEP)"
        Me.FpSpread1_Sheet1.Cells.Get(0, 2).BackColor = System.Drawing.Color.Aqua
        Me.FpSpread1_Sheet1.Cells.Get(0, 2).Border = ComplexBorder3
        Me.FpSpread1_Sheet1.Cells.Get(0, 2).CellType = CheckBoxCellType2
        Me.FpSpread1_Sheet1.Cells.Get(0, 2).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.FpSpread1_Sheet1.Cells.Get(0, 3).Border = ComplexBorder4
        Me.FpSpread1_Sheet1.Cells.Get(0, 3).CellType = TextCellType3
        Me.FpSpread1_Sheet1.Cells.Get(0, 3).Value = "CHANNEL"
        Me.FpSpread1_Sheet1.Cells.Get(0, 4).Border = ComplexBorder5
        Me.FpSpread1_Sheet1.Cells.Get(0, 4).CellType = TextCellType4
        Me.FpSpread1_Sheet1.Cells.Get(0, 4).Value = "TOLERANCE1"
        Me.FpSpread1_Sheet1.Cells.Get(0, 5).Border = ComplexBorder6
        Me.FpSpread1_Sheet1.Cells.Get(0, 5).CellType = TextCellType5
        Me.FpSpread1_Sheet1.Cells.Get(0, 5).Value = "TOLERANCE2"
        Me.FpSpread1_Sheet1.Cells.Get(0, 6).Border = ComplexBorder7
        Me.FpSpread1_Sheet1.Cells.Get(0, 6).CellType = TextCellType6
        Me.FpSpread1_Sheet1.Cells.Get(0, 6).Value = "X POS"
        Me.FpSpread1_Sheet1.Cells.Get(0, 7).Border = ComplexBorder8
        Me.FpSpread1_Sheet1.Cells.Get(0, 7).CellType = TextCellType7
        Me.FpSpread1_Sheet1.Cells.Get(0, 7).Value = "Y POS"
        Me.FpSpread1_Sheet1.Cells.Get(0, 8).Border = ComplexBorder9
        Me.FpSpread1_Sheet1.Cells.Get(0, 8).CellType = TextCellType8
        Me.FpSpread1_Sheet1.Cells.Get(0, 8).Value = "Z POS"
        TextCellType9.TextOrientation = CType(3, FarPoint.Win.TextOrientation)
        Me.FpSpread1_Sheet1.Cells.Get(1, 0).CellType = TextCellType9
        Me.FpSpread1_Sheet1.Cells.Get(1, 0).RowSpan = 63
        Me.FpSpread1_Sheet1.Cells.Get(1, 0).Value = "STEP"
        Me.FpSpread1_Sheet1.Cells.Get(1, 0).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.FpSpread1_Sheet1.ColumnFooter.Columns.Default.Resizable = False
        Me.FpSpread1_Sheet1.ColumnFooter.DefaultStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.FpSpread1_Sheet1.ColumnFooter.DefaultStyle.Parent = "HeaderDefault"
        Me.FpSpread1_Sheet1.ColumnFooterSheetCornerStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.FpSpread1_Sheet1.ColumnFooterSheetCornerStyle.Parent = "RowHeaderDefault"
        Me.FpSpread1_Sheet1.ColumnHeader.Cells.Get(0, 0).Value = " "
        Me.FpSpread1_Sheet1.ColumnHeader.Cells.Get(0, 1).Value = "POINT(STEP)"
        Me.FpSpread1_Sheet1.ColumnHeader.Cells.Get(0, 2).StyleName = "CheckBoxBase"
        Me.FpSpread1_Sheet1.ColumnHeader.Cells.Get(0, 2).Value = "False"
        Me.FpSpread1_Sheet1.ColumnHeader.Cells.Get(0, 3).Value = "CHANNEL"
        Me.FpSpread1_Sheet1.ColumnHeader.Cells.Get(0, 4).Value = "TOLERANCE1"
        Me.FpSpread1_Sheet1.ColumnHeader.Cells.Get(0, 5).Value = "TOLERANCE2"
        Me.FpSpread1_Sheet1.ColumnHeader.Cells.Get(0, 6).Value = "X POS"
        Me.FpSpread1_Sheet1.ColumnHeader.Cells.Get(0, 7).Value = "Y POS"
        Me.FpSpread1_Sheet1.ColumnHeader.Cells.Get(0, 8).Value = "Z POS"
        Me.FpSpread1_Sheet1.ColumnHeader.Columns.Default.Resizable = False
        Me.FpSpread1_Sheet1.ColumnHeader.DefaultStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.FpSpread1_Sheet1.ColumnHeader.DefaultStyle.Parent = "HeaderDefault"
        Me.FpSpread1_Sheet1.ColumnHeader.Visible = False
        Me.FpSpread1_Sheet1.Columns.Default.Resizable = False
        Me.FpSpread1_Sheet1.Columns.Default.VisualStyles = FarPoint.Win.VisualStyles.Auto
        Me.FpSpread1_Sheet1.Columns.Get(0).Label = " "
        Me.FpSpread1_Sheet1.Columns.Get(0).StyleName = "NoEditArea"
        Me.FpSpread1_Sheet1.Columns.Get(0).Width = 22.0!
        Me.FpSpread1_Sheet1.Columns.Get(1).Label = "POINT(STEP)"
        Me.FpSpread1_Sheet1.Columns.Get(1).StyleName = "NoEditArea"
        Me.FpSpread1_Sheet1.Columns.Get(1).Width = 81.0!
        Me.FpSpread1_Sheet1.Columns.Get(2).Label = "False"
        Me.FpSpread1_Sheet1.Columns.Get(2).StyleName = "ButtonBase"
        Me.FpSpread1_Sheet1.Columns.Get(2).Width = 115.0!
        Me.FpSpread1_Sheet1.Columns.Get(3).Label = "CHANNEL"
        Me.FpSpread1_Sheet1.Columns.Get(3).StyleName = "ComboBase"
        Me.FpSpread1_Sheet1.Columns.Get(4).Label = "TOLERANCE1"
        Me.FpSpread1_Sheet1.Columns.Get(4).StyleName = "NumStyle3"
        Me.FpSpread1_Sheet1.Columns.Get(4).Width = 85.0!
        Me.FpSpread1_Sheet1.Columns.Get(5).Label = "TOLERANCE2"
        Me.FpSpread1_Sheet1.Columns.Get(5).StyleName = "NumStyle3"
        Me.FpSpread1_Sheet1.Columns.Get(5).Width = 98.0!
        Me.FpSpread1_Sheet1.Columns.Get(6).Label = "X POS"
        Me.FpSpread1_Sheet1.Columns.Get(6).StyleName = "NumStyle4"
        Me.FpSpread1_Sheet1.Columns.Get(7).Label = "Y POS"
        Me.FpSpread1_Sheet1.Columns.Get(7).StyleName = "NumStyle4"
        Me.FpSpread1_Sheet1.Columns.Get(7).Width = 58.0!
        Me.FpSpread1_Sheet1.Columns.Get(8).Label = "Z POS"
        Me.FpSpread1_Sheet1.Columns.Get(8).StyleName = "NumStyle4"
        Me.FpSpread1_Sheet1.DefaultStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.FpSpread1_Sheet1.DefaultStyle.Parent = "DataAreaDefault"
        Me.FpSpread1_Sheet1.FilterBar.DefaultStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.FpSpread1_Sheet1.FilterBar.DefaultStyle.Parent = "FilterBarDefault"
        Me.FpSpread1_Sheet1.FilterBarHeaderStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.FpSpread1_Sheet1.FilterBarHeaderStyle.Parent = "RowHeaderDefault"
        Me.FpSpread1_Sheet1.FrozenRowCount = 1
        Me.FpSpread1_Sheet1.HorizontalGridLine = New FarPoint.Win.Spread.GridLine(FarPoint.Win.Spread.GridLineType.None)
        Me.FpSpread1_Sheet1.LockForeColor = System.Drawing.Color.Silver
        Me.FpSpread1_Sheet1.RowHeader.Columns.Default.Resizable = False
        Me.FpSpread1_Sheet1.RowHeader.DefaultStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.FpSpread1_Sheet1.RowHeader.DefaultStyle.Parent = "RowHeaderDefault"
        Me.FpSpread1_Sheet1.RowHeader.Rows.Default.Resizable = False
        Me.FpSpread1_Sheet1.RowHeader.Visible = False
        Me.FpSpread1_Sheet1.Rows.Default.Resizable = False
        Me.FpSpread1_Sheet1.Rows.Default.VisualStyles = FarPoint.Win.VisualStyles.Auto
        Me.FpSpread1_Sheet1.Rows.Get(0).BackColor = System.Drawing.Color.Aqua
        Me.FpSpread1_Sheet1.Rows.Get(0).CanFocus = False
        Me.FpSpread1_Sheet1.Rows.Get(0).ParentStyleName = "HeaderDefault"
        Me.FpSpread1_Sheet1.SheetCornerStyleName = "CornerStyle"
        Me.FpSpread1_Sheet1.VerticalGridLine = New FarPoint.Win.Spread.GridLine(FarPoint.Win.Spread.GridLineType.None)
        Me.FpSpread1_Sheet1.VisualStyles = FarPoint.Win.VisualStyles.Off
        Me.FpSpread1_Sheet1.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.A1
        '
        'Panel3
        '
        Me.Panel3.Controls.Add(Me.btnCopy)
        Me.Panel3.Controls.Add(Me.cmbPosMon)
        Me.Panel3.Controls.Add(Me.Label2)
        Me.Panel3.Controls.Add(Me.Label13)
        Me.Panel3.Controls.Add(Me.txtJobName)
        Me.Panel3.Controls.Add(Me.cmbEndPos)
        Me.Panel3.Controls.Add(Me.txtStartTime)
        Me.Panel3.Controls.Add(Me.cmbToolLock)
        Me.Panel3.Controls.Add(Me.Label10)
        Me.Panel3.Controls.Add(Me.lblJobNo)
        Me.Panel3.Controls.Add(Me.Label11)
        Me.Panel3.Controls.Add(Me.cmbLoosing)
        Me.Panel3.Controls.Add(Me.cmbSequence)
        Me.Panel3.Controls.Add(Me.Label6)
        Me.Panel3.Controls.Add(Me.cmbRepeat)
        Me.Panel3.Controls.Add(Me.Label3)
        Me.Panel3.Controls.Add(Me.Label7)
        Me.Panel3.Controls.Add(Me.Label5)
        Me.Panel3.Controls.Add(Me.cmbLineCtrl)
        Me.Panel3.Controls.Add(Me.Label4)
        Me.Panel3.Controls.Add(Me.Label8)
        Me.Panel3.Controls.Add(Me.txtEndTime)
        Me.Panel3.Controls.Add(Me.Label12)
        Me.Panel3.Controls.Add(Me.cmbCntMethod)
        Me.Panel3.Controls.Add(Me.Label9)
        Me.Panel3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel3.Location = New System.Drawing.Point(3, 3)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(744, 316)
        Me.Panel3.TabIndex = 9
        '
        'btnCopy
        '
        Me.btnCopy.Location = New System.Drawing.Point(344, 7)
        Me.btnCopy.Name = "btnCopy"
        Me.btnCopy.Size = New System.Drawing.Size(94, 20)
        Me.btnCopy.TabIndex = 28
        Me.btnCopy.Text = "コピー"
        Me.btnCopy.UseVisualStyleBackColor = True
        '
        'cmbPosMon
        '
        Me.cmbPosMon.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbPosMon.FormattingEnabled = True
        Me.cmbPosMon.Items.AddRange(New Object() {"OFF", "ON"})
        Me.cmbPosMon.Location = New System.Drawing.Point(144, 286)
        Me.cmbPosMon.Name = "cmbPosMon"
        Me.cmbPosMon.Size = New System.Drawing.Size(189, 20)
        Me.cmbPosMon.TabIndex = 30
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(9, 11)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(108, 12)
        Me.Label2.TabIndex = 6
        Me.Label2.Text = "    TRACE JOB NO."
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(9, 289)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(129, 12)
        Me.Label13.TabIndex = 29
        Me.Label13.Text = "12. POSITION MONITOR"
        '
        'txtJobName
        '
        Me.txtJobName.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.txtJobName.Location = New System.Drawing.Point(144, 29)
        Me.txtJobName.MaxLength = 25
        Me.txtJobName.Name = "txtJobName"
        Me.txtJobName.Size = New System.Drawing.Size(189, 19)
        Me.txtJobName.TabIndex = 17
        '
        'cmbEndPos
        '
        Me.cmbEndPos.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbEndPos.FormattingEnabled = True
        Me.cmbEndPos.Items.AddRange(New Object() {"OFF", "ON"})
        Me.cmbEndPos.Location = New System.Drawing.Point(144, 260)
        Me.cmbEndPos.Name = "cmbEndPos"
        Me.cmbEndPos.Size = New System.Drawing.Size(189, 20)
        Me.cmbEndPos.TabIndex = 27
        '
        'txtStartTime
        '
        Me.txtStartTime.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.txtStartTime.Location = New System.Drawing.Point(144, 80)
        Me.txtStartTime.MaxLength = 4
        Me.txtStartTime.Name = "txtStartTime"
        Me.txtStartTime.ShortcutsEnabled = False
        Me.txtStartTime.Size = New System.Drawing.Size(189, 19)
        Me.txtStartTime.TabIndex = 18
        Me.txtStartTime.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'cmbToolLock
        '
        Me.cmbToolLock.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbToolLock.FormattingEnabled = True
        Me.cmbToolLock.Items.AddRange(New Object() {"OFF", "ON"})
        Me.cmbToolLock.Location = New System.Drawing.Point(144, 234)
        Me.cmbToolLock.Name = "cmbToolLock"
        Me.cmbToolLock.Size = New System.Drawing.Size(189, 20)
        Me.cmbToolLock.TabIndex = 26
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(9, 237)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(83, 12)
        Me.Label10.TabIndex = 14
        Me.Label10.Text = "9.  TOOL LOCK"
        '
        'lblJobNo
        '
        Me.lblJobNo.AutoSize = True
        Me.lblJobNo.Location = New System.Drawing.Point(142, 11)
        Me.lblJobNo.Name = "lblJobNo"
        Me.lblJobNo.Size = New System.Drawing.Size(0, 12)
        Me.lblJobNo.TabIndex = 16
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(9, 263)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(101, 12)
        Me.Label11.TabIndex = 15
        Me.Label11.Text = "10. END POSITION"
        '
        'cmbLoosing
        '
        Me.cmbLoosing.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbLoosing.FormattingEnabled = True
        Me.cmbLoosing.Items.AddRange(New Object() {"ENABLE", "DISABLE", "NG-ENA"})
        Me.cmbLoosing.Location = New System.Drawing.Point(144, 208)
        Me.cmbLoosing.Name = "cmbLoosing"
        Me.cmbLoosing.Size = New System.Drawing.Size(189, 20)
        Me.cmbLoosing.TabIndex = 25
        '
        'cmbSequence
        '
        Me.cmbSequence.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbSequence.FormattingEnabled = True
        Me.cmbSequence.Items.AddRange(New Object() {"OFF", "ON"})
        Me.cmbSequence.Location = New System.Drawing.Point(144, 54)
        Me.cmbSequence.Name = "cmbSequence"
        Me.cmbSequence.Size = New System.Drawing.Size(189, 20)
        Me.cmbSequence.TabIndex = 20
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(9, 108)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(100, 12)
        Me.Label6.TabIndex = 10
        Me.Label6.Text = "4.  END TIME(sec)"
        '
        'cmbRepeat
        '
        Me.cmbRepeat.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbRepeat.FormattingEnabled = True
        Me.cmbRepeat.Items.AddRange(New Object() {"OFF", "ON"})
        Me.cmbRepeat.Location = New System.Drawing.Point(144, 182)
        Me.cmbRepeat.Name = "cmbRepeat"
        Me.cmbRepeat.Size = New System.Drawing.Size(189, 20)
        Me.cmbRepeat.TabIndex = 24
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(9, 32)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(122, 12)
        Me.Label3.TabIndex = 7
        Me.Label3.Text = "    TRACE JOB NAME"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(9, 159)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(102, 12)
        Me.Label7.TabIndex = 11
        Me.Label7.Text = "6.  LINE CONTROL"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(9, 83)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(114, 12)
        Me.Label5.TabIndex = 9
        Me.Label5.Text = "3.  START TIME(sec)"
        '
        'cmbLineCtrl
        '
        Me.cmbLineCtrl.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbLineCtrl.FormattingEnabled = True
        Me.cmbLineCtrl.Items.AddRange(New Object() {"OFF", "ON"})
        Me.cmbLineCtrl.Location = New System.Drawing.Point(144, 156)
        Me.cmbLineCtrl.Name = "cmbLineCtrl"
        Me.cmbLineCtrl.Size = New System.Drawing.Size(189, 20)
        Me.cmbLineCtrl.TabIndex = 23
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(9, 57)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(81, 12)
        Me.Label4.TabIndex = 8
        Me.Label4.Text = "2.  SEQUENCE"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(9, 185)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(65, 12)
        Me.Label8.TabIndex = 12
        Me.Label8.Text = "7.  REPEAT"
        '
        'txtEndTime
        '
        Me.txtEndTime.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.txtEndTime.Location = New System.Drawing.Point(144, 105)
        Me.txtEndTime.MaxLength = 4
        Me.txtEndTime.Name = "txtEndTime"
        Me.txtEndTime.ShortcutsEnabled = False
        Me.txtEndTime.Size = New System.Drawing.Size(189, 19)
        Me.txtEndTime.TabIndex = 19
        Me.txtEndTime.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(9, 133)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(111, 12)
        Me.Label12.TabIndex = 22
        Me.Label12.Text = "5.  COUNT METHOD"
        '
        'cmbCntMethod
        '
        Me.cmbCntMethod.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbCntMethod.FormattingEnabled = True
        Me.cmbCntMethod.Items.AddRange(New Object() {"OK", "ALL"})
        Me.cmbCntMethod.Location = New System.Drawing.Point(144, 130)
        Me.cmbCntMethod.Name = "cmbCntMethod"
        Me.cmbCntMethod.Size = New System.Drawing.Size(189, 20)
        Me.cmbCntMethod.TabIndex = 21
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(9, 211)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(69, 12)
        Me.Label9.TabIndex = 13
        Me.Label9.Text = "8.  LOOSING"
        '
        'TableLayoutPanel3
        '
        Me.TableLayoutPanel3.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel3.ColumnCount = 3
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.TableLayoutPanel3.Controls.Add(Me.Button2, 1, 0)
        Me.TableLayoutPanel3.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel3.Name = "TableLayoutPanel3"
        Me.TableLayoutPanel3.RowCount = 1
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel3.Size = New System.Drawing.Size(200, 100)
        Me.TableLayoutPanel3.TabIndex = 0
        '
        'Button2
        '
        Me.Button2.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Button2.Location = New System.Drawing.Point(69, 39)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(60, 21)
        Me.Button2.TabIndex = 1
        Me.Button2.Text = "OK"
        '
        'Button3
        '
        Me.Button3.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Button3.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Button3.Location = New System.Drawing.Point(291, 3)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(50, 8)
        Me.Button3.TabIndex = 2
        Me.Button3.Text = "Cancel"
        '
        'TeachingMoniTimer
        '
        '
        'Panel2
        '
        Me.Panel2.AutoScroll = True
        Me.Panel2.Controls.Add(Me.TableLayoutPanel1)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel2.Location = New System.Drawing.Point(0, 0)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(750, 436)
        Me.Panel2.TabIndex = 31
        '
        'frmTraceJobParameterSetup
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(750, 436)
        Me.Controls.Add(Me.Panel2)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmTraceJobParameterSetup"
        Me.Text = "トレースJOBパラメータ／ティーチング"
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        CType(Me.FpSpread1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.FpSpread1_Sheet1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel3.ResumeLayout(False)
        Me.Panel3.PerformLayout()
        Me.TableLayoutPanel3.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents FolderBrowserDialog1 As System.Windows.Forms.FolderBrowserDialog
    Friend WithEvents TableLayoutPanel3 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents Button3 As System.Windows.Forms.Button
    Friend WithEvents TeachingMoniTimer As System.Windows.Forms.Timer
    Friend WithEvents LabelMoniCol As ZenvaLia.ctlBlinkLabel
    Friend WithEvents FpSpread1 As FarPoint.Win.Spread.FpSpread
    Friend WithEvents FpSpread1_Sheet1 As FarPoint.Win.Spread.SheetView
    Friend WithEvents TableLayoutPanel2 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents btnJobAddAndDel As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Friend WithEvents ButtonContTeachingEnd As System.Windows.Forms.Button
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents comboSelectJOBNo As System.Windows.Forms.ComboBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents lblJobNo As System.Windows.Forms.Label
    Friend WithEvents txtJobName As System.Windows.Forms.TextBox
    Friend WithEvents txtStartTime As System.Windows.Forms.TextBox
    Friend WithEvents txtEndTime As System.Windows.Forms.TextBox
    Friend WithEvents cmbSequence As System.Windows.Forms.ComboBox
    Friend WithEvents cmbCntMethod As System.Windows.Forms.ComboBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents cmbLineCtrl As System.Windows.Forms.ComboBox
    Friend WithEvents cmbRepeat As System.Windows.Forms.ComboBox
    Friend WithEvents cmbLoosing As System.Windows.Forms.ComboBox
    Friend WithEvents cmbToolLock As System.Windows.Forms.ComboBox
    Friend WithEvents cmbEndPos As System.Windows.Forms.ComboBox
    Friend WithEvents btnCopy As System.Windows.Forms.Button
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents cmbPosMon As System.Windows.Forms.ComboBox
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
End Class
