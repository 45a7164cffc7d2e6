<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmFasteningResultView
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
        Dim DefaultScrollBarRenderer2 As FarPoint.Win.Spread.DefaultScrollBarRenderer
        Dim LineBorder1 As FarPoint.Win.LineBorder
        Dim LineBorder2 As FarPoint.Win.LineBorder
        Dim LineBorder3 As FarPoint.Win.LineBorder
        Dim NamedStyle1 As FarPoint.Win.Spread.NamedStyle = New FarPoint.Win.Spread.NamedStyle("DefaultStyle")
        LineBorder1 = New FarPoint.Win.LineBorder(System.Drawing.SystemColors.WindowFrame, 1, False, False, True, True)
        Dim NamedStyle2 As FarPoint.Win.Spread.NamedStyle = New FarPoint.Win.Spread.NamedStyle("HeaderStyle")
        LineBorder2 = New FarPoint.Win.LineBorder(System.Drawing.SystemColors.WindowFrame, 1, False, False, True, True)
        DefaultScrollBarRenderer2 = New FarPoint.Win.Spread.DefaultScrollBarRenderer()
        LineBorder3 = New FarPoint.Win.LineBorder(System.Drawing.SystemColors.WindowFrame)
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmFasteningResultView))
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.TableLayoutPanel3 = New System.Windows.Forms.TableLayoutPanel()
        Me.TableLayoutPanel4 = New System.Windows.Forms.TableLayoutPanel()
        Me.CheckBoxImport = New System.Windows.Forms.CheckBox()
        Me.ButtonStop = New System.Windows.Forms.Button()
        Me.ButtonFW = New System.Windows.Forms.Button()
        Me.ButtonPri = New System.Windows.Forms.Button()
        Me.ButtonFR = New System.Windows.Forms.Button()
        Me.ButtonCtlRead = New System.Windows.Forms.Button()
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me.LabelMoniCol = New ZenvaLia.ctlBlinkLabel()
        Me.CheckBoxReadFromTool = New System.Windows.Forms.CheckBox()
        Me.Cancel_Button = New System.Windows.Forms.Button()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.tbAllPage = New System.Windows.Forms.TextBox()
        Me.lbl001 = New System.Windows.Forms.Label()
        Me.ButtonPageDec = New System.Windows.Forms.Button()
        Me.ButtonPageInc = New System.Windows.Forms.Button()
        Me.LabelPage = New System.Windows.Forms.Label()
        Me.TextBoxPage = New System.Windows.Forms.TextBox()
        Me.FpSpreadResult = New FarPoint.Win.Spread.FpSpread()
        Me.FpSpread_SheetResult = New FarPoint.Win.Spread.SheetView()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.CheckBoxSpace = New System.Windows.Forms.CheckBox()
        Me.TextBoxVIN = New System.Windows.Forms.TextBox()
        Me.TextBoxMinute = New System.Windows.Forms.TextBox()
        Me.TextBoxHour = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.TextBoxDay = New System.Windows.Forms.TextBox()
        Me.TextBoxMonth = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.TextBoxYear = New System.Windows.Forms.TextBox()
        Me.RadioButtonVIN = New System.Windows.Forms.RadioButton()
        Me.RadioButtonDate = New System.Windows.Forms.RadioButton()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.ComboBoxCount = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.RadioButtonNG = New System.Windows.Forms.RadioButton()
        Me.RadioButtonALL = New System.Windows.Forms.RadioButton()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.UctJobChSelector = New ZenvaLia.uctIdJobChSelector()
        Me.RadioButtonCH = New System.Windows.Forms.RadioButton()
        Me.RadioButtonJOB = New System.Windows.Forms.RadioButton()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.UctIdSelector = New ZenvaLia.uctIdJobChSelector()
        Me.CheckBoxSearch = New System.Windows.Forms.CheckBox()
        Me.DockManager1 = New ActiproSoftware.UIStudio.Dock.DockManager(Me.components)
        Me.ToolWindow1 = New ActiproSoftware.UIStudio.Dock.ToolWindow()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.AutoHideTabStripPanel1 = New ActiproSoftware.UIStudio.Dock.AutoHideTabStripPanel()
        Me.AutoHideContainer1 = New ActiproSoftware.UIStudio.Dock.AutoHideContainer()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.TableLayoutPanel3.SuspendLayout()
        Me.TableLayoutPanel4.SuspendLayout()
        Me.Panel4.SuspendLayout()
        Me.Panel2.SuspendLayout()
        CType(Me.FpSpreadResult, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.FpSpread_SheetResult, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox3.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        CType(Me.DockManager1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ToolWindow1.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.AutoHideContainer1.SuspendLayout()
        Me.SuspendLayout()
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 1
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.TableLayoutPanel3, 0, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.Panel2, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.FpSpreadResult, 0, 0)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 3
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 37.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 39.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(848, 455)
        Me.TableLayoutPanel1.TabIndex = 1
        '
        'TableLayoutPanel3
        '
        Me.TableLayoutPanel3.ColumnCount = 3
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 732.0!))
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 87.0!))
        Me.TableLayoutPanel3.Controls.Add(Me.TableLayoutPanel4, 0, 0)
        Me.TableLayoutPanel3.Controls.Add(Me.Cancel_Button, 2, 0)
        Me.TableLayoutPanel3.Controls.Add(Me.Panel3, 1, 0)
        Me.TableLayoutPanel3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel3.Location = New System.Drawing.Point(0, 416)
        Me.TableLayoutPanel3.Margin = New System.Windows.Forms.Padding(0)
        Me.TableLayoutPanel3.Name = "TableLayoutPanel3"
        Me.TableLayoutPanel3.RowCount = 1
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel3.Size = New System.Drawing.Size(848, 39)
        Me.TableLayoutPanel3.TabIndex = 1
        '
        'TableLayoutPanel4
        '
        Me.TableLayoutPanel4.ColumnCount = 8
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 20.0!))
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 20.0!))
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 20.0!))
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 26.0!))
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 20.0!))
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 20.0!))
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 132.0!))
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 124.0!))
        Me.TableLayoutPanel4.Controls.Add(Me.CheckBoxImport, 6, 0)
        Me.TableLayoutPanel4.Controls.Add(Me.ButtonStop, 5, 0)
        Me.TableLayoutPanel4.Controls.Add(Me.ButtonFW, 0, 0)
        Me.TableLayoutPanel4.Controls.Add(Me.ButtonPri, 2, 0)
        Me.TableLayoutPanel4.Controls.Add(Me.ButtonFR, 1, 0)
        Me.TableLayoutPanel4.Controls.Add(Me.ButtonCtlRead, 4, 0)
        Me.TableLayoutPanel4.Controls.Add(Me.Panel4, 3, 0)
        Me.TableLayoutPanel4.Controls.Add(Me.CheckBoxReadFromTool, 7, 0)
        Me.TableLayoutPanel4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel4.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel4.Margin = New System.Windows.Forms.Padding(0)
        Me.TableLayoutPanel4.Name = "TableLayoutPanel4"
        Me.TableLayoutPanel4.RowCount = 1
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 39.0!))
        Me.TableLayoutPanel4.Size = New System.Drawing.Size(732, 39)
        Me.TableLayoutPanel4.TabIndex = 27
        '
        'CheckBoxImport
        '
        Me.CheckBoxImport.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.CheckBoxImport.AutoSize = True
        Me.CheckBoxImport.Location = New System.Drawing.Point(479, 11)
        Me.CheckBoxImport.Name = "CheckBoxImport"
        Me.CheckBoxImport.Size = New System.Drawing.Size(126, 16)
        Me.CheckBoxImport.TabIndex = 9
        Me.CheckBoxImport.Text = "Importデータから読込"
        Me.CheckBoxImport.UseVisualStyleBackColor = True
        '
        'ButtonStop
        '
        Me.ButtonStop.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.ButtonStop.Location = New System.Drawing.Point(389, 5)
        Me.ButtonStop.Name = "ButtonStop"
        Me.ButtonStop.Size = New System.Drawing.Size(84, 28)
        Me.ButtonStop.TabIndex = 7
        Me.ButtonStop.Text = "読込中止"
        '
        'ButtonFW
        '
        Me.ButtonFW.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.ButtonFW.Location = New System.Drawing.Point(3, 5)
        Me.ButtonFW.Name = "ButtonFW"
        Me.ButtonFW.Size = New System.Drawing.Size(84, 28)
        Me.ButtonFW.TabIndex = 3
        Me.ButtonFW.Text = "nファイル保存"
        '
        'ButtonPri
        '
        Me.ButtonPri.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.ButtonPri.Location = New System.Drawing.Point(183, 5)
        Me.ButtonPri.Name = "ButtonPri"
        Me.ButtonPri.Size = New System.Drawing.Size(84, 28)
        Me.ButtonPri.TabIndex = 6
        Me.ButtonPri.Text = "印刷"
        '
        'ButtonFR
        '
        Me.ButtonFR.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.ButtonFR.Location = New System.Drawing.Point(93, 5)
        Me.ButtonFR.Name = "ButtonFR"
        Me.ButtonFR.Size = New System.Drawing.Size(84, 28)
        Me.ButtonFR.TabIndex = 5
        Me.ButtonFR.Text = "ファイル読込"
        '
        'ButtonCtlRead
        '
        Me.ButtonCtlRead.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.ButtonCtlRead.Location = New System.Drawing.Point(299, 5)
        Me.ButtonCtlRead.Name = "ButtonCtlRead"
        Me.ButtonCtlRead.Size = New System.Drawing.Size(84, 28)
        Me.ButtonCtlRead.TabIndex = 4
        Me.ButtonCtlRead.Text = "履歴読込"
        '
        'Panel4
        '
        Me.Panel4.Controls.Add(Me.LabelMoniCol)
        Me.Panel4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel4.Location = New System.Drawing.Point(273, 3)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(20, 33)
        Me.Panel4.TabIndex = 8
        '
        'LabelMoniCol
        '
        Me.LabelMoniCol.BackColor = System.Drawing.SystemColors.Control
        Me.LabelMoniCol.Location = New System.Drawing.Point(0, 6)
        Me.LabelMoniCol.Name = "LabelMoniCol"
        Me.LabelMoniCol.Size = New System.Drawing.Size(20, 18)
        Me.LabelMoniCol.TabIndex = 33
        Me.LabelMoniCol.Text = "CtlBlinkLabel1"
        '
        'CheckBoxReadFromTool
        '
        Me.CheckBoxReadFromTool.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.CheckBoxReadFromTool.AutoSize = True
        Me.CheckBoxReadFromTool.Location = New System.Drawing.Point(617, 11)
        Me.CheckBoxReadFromTool.Name = "CheckBoxReadFromTool"
        Me.CheckBoxReadFromTool.Size = New System.Drawing.Size(106, 16)
        Me.CheckBoxReadFromTool.TabIndex = 10
        Me.CheckBoxReadFromTool.Text = "Read From Tool"
        Me.CheckBoxReadFromTool.UseVisualStyleBackColor = True
        '
        'Cancel_Button
        '
        Me.Cancel_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Cancel_Button.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cancel_Button.Location = New System.Drawing.Point(767, 5)
        Me.Cancel_Button.Name = "Cancel_Button"
        Me.Cancel_Button.Size = New System.Drawing.Size(74, 28)
        Me.Cancel_Button.TabIndex = 28
        Me.Cancel_Button.Text = "Cancel"
        '
        'Panel3
        '
        Me.Panel3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel3.Location = New System.Drawing.Point(735, 3)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(23, 33)
        Me.Panel3.TabIndex = 29
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.tbAllPage)
        Me.Panel2.Controls.Add(Me.lbl001)
        Me.Panel2.Controls.Add(Me.ButtonPageDec)
        Me.Panel2.Controls.Add(Me.ButtonPageInc)
        Me.Panel2.Controls.Add(Me.LabelPage)
        Me.Panel2.Controls.Add(Me.TextBoxPage)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel2.Location = New System.Drawing.Point(3, 382)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(842, 31)
        Me.Panel2.TabIndex = 10
        '
        'tbAllPage
        '
        Me.tbAllPage.Location = New System.Drawing.Point(124, 3)
        Me.tbAllPage.Name = "tbAllPage"
        Me.tbAllPage.ReadOnly = True
        Me.tbAllPage.Size = New System.Drawing.Size(48, 19)
        Me.tbAllPage.TabIndex = 20
        Me.tbAllPage.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lbl001
        '
        Me.lbl001.AutoSize = True
        Me.lbl001.Location = New System.Drawing.Point(107, 8)
        Me.lbl001.Name = "lbl001"
        Me.lbl001.Size = New System.Drawing.Size(11, 12)
        Me.lbl001.TabIndex = 19
        Me.lbl001.Text = "/"
        '
        'ButtonPageDec
        '
        Me.ButtonPageDec.Location = New System.Drawing.Point(231, 4)
        Me.ButtonPageDec.Name = "ButtonPageDec"
        Me.ButtonPageDec.Size = New System.Drawing.Size(40, 19)
        Me.ButtonPageDec.TabIndex = 11
        Me.ButtonPageDec.Text = "▼"
        Me.ButtonPageDec.UseVisualStyleBackColor = True
        '
        'ButtonPageInc
        '
        Me.ButtonPageInc.Location = New System.Drawing.Point(185, 4)
        Me.ButtonPageInc.Name = "ButtonPageInc"
        Me.ButtonPageInc.Size = New System.Drawing.Size(40, 19)
        Me.ButtonPageInc.TabIndex = 10
        Me.ButtonPageInc.Text = "▲"
        Me.ButtonPageInc.UseVisualStyleBackColor = True
        '
        'LabelPage
        '
        Me.LabelPage.AutoSize = True
        Me.LabelPage.Location = New System.Drawing.Point(11, 5)
        Me.LabelPage.Name = "LabelPage"
        Me.LabelPage.Size = New System.Drawing.Size(35, 12)
        Me.LabelPage.TabIndex = 9
        Me.LabelPage.Text = "ページ"
        '
        'TextBoxPage
        '
        Me.TextBoxPage.Location = New System.Drawing.Point(52, 3)
        Me.TextBoxPage.Name = "TextBoxPage"
        Me.TextBoxPage.Size = New System.Drawing.Size(48, 19)
        Me.TextBoxPage.TabIndex = 8
        Me.TextBoxPage.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'FpSpreadResult
        '
        Me.FpSpreadResult.AccessibleDescription = "FpSpreadResult, SheetResult, Row 0, Column 0, "
        Me.FpSpreadResult.AllowCellOverflow = True
        Me.FpSpreadResult.AllowSheetMove = True
        Me.FpSpreadResult.AllowUserFormulas = True
        Me.FpSpreadResult.AllowUserZoom = False
        Me.FpSpreadResult.AutoClipboard = False
        Me.FpSpreadResult.BorderCollapse = FarPoint.Win.Spread.BorderCollapse.Collapse
        Me.FpSpreadResult.ButtonDrawMode = FarPoint.Win.Spread.ButtonDrawModes.CurrentCell
        Me.FpSpreadResult.ColumnSplitBoxPolicy = FarPoint.Win.Spread.SplitBoxPolicy.Always
        Me.FpSpreadResult.Dock = System.Windows.Forms.DockStyle.Fill
        Me.FpSpreadResult.FocusRenderer = DefaultFocusIndicatorRenderer1
        Me.FpSpreadResult.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.FpSpreadResult.HorizontalScrollBar.Buttons = New FarPoint.Win.Spread.FpScrollBarButtonCollection("BackwardLineButton,ThumbTrack,ForwardLineButton")
        Me.FpSpreadResult.HorizontalScrollBar.Name = ""
        Me.FpSpreadResult.HorizontalScrollBar.Renderer = DefaultScrollBarRenderer1
        Me.FpSpreadResult.HorizontalScrollBar.TabIndex = 26
        Me.FpSpreadResult.HorizontalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.AsNeeded
        Me.FpSpreadResult.Location = New System.Drawing.Point(3, 3)
        Me.FpSpreadResult.Name = "FpSpreadResult"
        NamedStyle1.BackColor = System.Drawing.Color.White
        NamedStyle1.Border = LineBorder1
        NamedStyle1.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        NamedStyle1.HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
        NamedStyle1.Locked = True
        NamedStyle1.NoteIndicatorColor = System.Drawing.Color.Red
        NamedStyle1.VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        NamedStyle2.BackColor = System.Drawing.Color.Aqua
        NamedStyle2.Border = LineBorder2
        NamedStyle2.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        NamedStyle2.HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        NamedStyle2.NoteIndicatorColor = System.Drawing.Color.Red
        NamedStyle2.VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.FpSpreadResult.NamedStyles.AddRange(New FarPoint.Win.Spread.NamedStyle() {NamedStyle1, NamedStyle2})
        Me.FpSpreadResult.RowSplitBoxPolicy = FarPoint.Win.Spread.SplitBoxPolicy.Always
        Me.FpSpreadResult.ScrollBarTrackPolicy = FarPoint.Win.Spread.ScrollBarTrackPolicy.Both
        Me.FpSpreadResult.Sheets.AddRange(New FarPoint.Win.Spread.SheetView() {Me.FpSpread_SheetResult})
        Me.FpSpreadResult.Size = New System.Drawing.Size(842, 373)
        Me.FpSpreadResult.Skin = FarPoint.Win.Spread.DefaultSpreadSkins.Classic
        Me.FpSpreadResult.TabIndex = 11
        Me.FpSpreadResult.TabStripPolicy = FarPoint.Win.Spread.TabStripPolicy.Always
        Me.FpSpreadResult.VerticalScrollBar.Buttons = New FarPoint.Win.Spread.FpScrollBarButtonCollection("BackwardLineButton,ThumbTrack,ForwardLineButton")
        Me.FpSpreadResult.VerticalScrollBar.Name = ""
        Me.FpSpreadResult.VerticalScrollBar.Renderer = DefaultScrollBarRenderer2
        Me.FpSpreadResult.VerticalScrollBar.TabIndex = 27
        Me.FpSpreadResult.VerticalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.AsNeeded
        Me.FpSpreadResult.VisualStyles = FarPoint.Win.VisualStyles.[On]
        '
        'FpSpread_SheetResult
        '
        Me.FpSpread_SheetResult.Reset()
        Me.FpSpread_SheetResult.SheetName = "SheetResult"
        '強制的に変更
        Me.FpSpread_SheetResult.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.R1C1
        '列数を設定してください。
        Me.FpSpread_SheetResult.ColumnCount = 9
        '行数を設定してください。
        Me.FpSpread_SheetResult.RowCount = 1
        Me.FpSpread_SheetResult.AutoCalculation = False
        Me.FpSpread_SheetResult.ColumnFooter.Columns.Default.Resizable = False
        Me.FpSpread_SheetResult.ColumnFooter.Columns.Default.VisualStyles = FarPoint.Win.VisualStyles.[Off]
        Me.FpSpread_SheetResult.ColumnFooter.Columns.Default.Width = 81.0!
        Me.FpSpread_SheetResult.ColumnFooter.DefaultStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.FpSpread_SheetResult.ColumnFooter.DefaultStyle.Parent = "HeaderDefault"
        Me.FpSpread_SheetResult.ColumnFooter.Rows.Default.VisualStyles = FarPoint.Win.VisualStyles.[Off]
        Me.FpSpread_SheetResult.ColumnFooterSheetCornerStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.FpSpread_SheetResult.ColumnFooterSheetCornerStyle.Parent = "RowHeaderDefault"
        Me.FpSpread_SheetResult.ColumnHeader.Cells.Get(0, 0).BackColor = System.Drawing.Color.Aqua
        Me.FpSpread_SheetResult.ColumnHeader.Cells.Get(0, 0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.FpSpread_SheetResult.ColumnHeader.Cells.Get(0, 0).Value = "No"
        Me.FpSpread_SheetResult.ColumnHeader.Cells.Get(0, 0).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.FpSpread_SheetResult.ColumnHeader.Cells.Get(0, 1).BackColor = System.Drawing.Color.Aqua
        Me.FpSpread_SheetResult.ColumnHeader.Cells.Get(0, 1).Font = New System.Drawing.Font("MS UI Gothic", 9.0!)
        Me.FpSpread_SheetResult.ColumnHeader.Cells.Get(0, 1).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.FpSpread_SheetResult.ColumnHeader.Cells.Get(0, 1).Value = "DATE"
        Me.FpSpread_SheetResult.ColumnHeader.Cells.Get(0, 1).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.FpSpread_SheetResult.ColumnHeader.Cells.Get(0, 2).BackColor = System.Drawing.Color.Aqua
        Me.FpSpread_SheetResult.ColumnHeader.Cells.Get(0, 2).Font = New System.Drawing.Font("MS UI Gothic", 9.0!)
        Me.FpSpread_SheetResult.ColumnHeader.Cells.Get(0, 2).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.FpSpread_SheetResult.ColumnHeader.Cells.Get(0, 2).Value = "VIN()"
        Me.FpSpread_SheetResult.ColumnHeader.Cells.Get(0, 2).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.FpSpread_SheetResult.ColumnHeader.Cells.Get(0, 3).BackColor = System.Drawing.Color.Aqua
        Me.FpSpread_SheetResult.ColumnHeader.Cells.Get(0, 3).Font = New System.Drawing.Font("MS UI Gothic", 9.0!)
        Me.FpSpread_SheetResult.ColumnHeader.Cells.Get(0, 3).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.FpSpread_SheetResult.ColumnHeader.Cells.Get(0, 3).Value = "JOB"
        Me.FpSpread_SheetResult.ColumnHeader.Cells.Get(0, 3).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.FpSpread_SheetResult.ColumnHeader.Cells.Get(0, 4).BackColor = System.Drawing.Color.Aqua
        Me.FpSpread_SheetResult.ColumnHeader.Cells.Get(0, 4).Font = New System.Drawing.Font("MS UI Gothic", 9.0!)
        Me.FpSpread_SheetResult.ColumnHeader.Cells.Get(0, 4).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.FpSpread_SheetResult.ColumnHeader.Cells.Get(0, 4).Value = "ID"
        Me.FpSpread_SheetResult.ColumnHeader.Cells.Get(0, 4).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.FpSpread_SheetResult.ColumnHeader.Cells.Get(0, 5).BackColor = System.Drawing.Color.Aqua
        Me.FpSpread_SheetResult.ColumnHeader.Cells.Get(0, 5).Font = New System.Drawing.Font("MS UI Gothic", 9.0!)
        Me.FpSpread_SheetResult.ColumnHeader.Cells.Get(0, 5).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.FpSpread_SheetResult.ColumnHeader.Cells.Get(0, 5).Value = "CH"
        Me.FpSpread_SheetResult.ColumnHeader.Cells.Get(0, 5).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.FpSpread_SheetResult.ColumnHeader.Cells.Get(0, 6).BackColor = System.Drawing.Color.Aqua
        Me.FpSpread_SheetResult.ColumnHeader.Cells.Get(0, 6).Font = New System.Drawing.Font("MS UI Gothic", 9.0!)
        Me.FpSpread_SheetResult.ColumnHeader.Cells.Get(0, 6).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.FpSpread_SheetResult.ColumnHeader.Cells.Get(0, 6).Value = "F.TRQ"
        Me.FpSpread_SheetResult.ColumnHeader.Cells.Get(0, 6).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.FpSpread_SheetResult.ColumnHeader.Cells.Get(0, 7).BackColor = System.Drawing.Color.Aqua
        Me.FpSpread_SheetResult.ColumnHeader.Cells.Get(0, 7).Font = New System.Drawing.Font("MS UI Gothic", 9.0!)
        Me.FpSpread_SheetResult.ColumnHeader.Cells.Get(0, 7).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.FpSpread_SheetResult.ColumnHeader.Cells.Get(0, 7).Value = "F.ANG"
        Me.FpSpread_SheetResult.ColumnHeader.Cells.Get(0, 7).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.FpSpread_SheetResult.ColumnHeader.Cells.Get(0, 8).BackColor = System.Drawing.Color.Aqua
        Me.FpSpread_SheetResult.ColumnHeader.Cells.Get(0, 8).Font = New System.Drawing.Font("MS UI Gothic", 9.0!)
        Me.FpSpread_SheetResult.ColumnHeader.Cells.Get(0, 8).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.FpSpread_SheetResult.ColumnHeader.Cells.Get(0, 8).Value = "JDG"
        Me.FpSpread_SheetResult.ColumnHeader.Cells.Get(0, 8).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.FpSpread_SheetResult.ColumnHeader.Columns.Default.Resizable = False
        Me.FpSpread_SheetResult.ColumnHeader.Columns.Default.VisualStyles = FarPoint.Win.VisualStyles.[Off]
        Me.FpSpread_SheetResult.ColumnHeader.DefaultStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.FpSpread_SheetResult.ColumnHeader.DefaultStyle.Parent = "HeaderDefault"
        Me.FpSpread_SheetResult.ColumnHeader.Rows.Default.VisualStyles = FarPoint.Win.VisualStyles.[Off]
        Me.FpSpread_SheetResult.Columns.Default.Resizable = False
        Me.FpSpread_SheetResult.Columns.Default.Width = 81.0!
        Me.FpSpread_SheetResult.Columns.Get(0).Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.FpSpread_SheetResult.Columns.Get(0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
        Me.FpSpread_SheetResult.Columns.Get(0).Label = "No"
        Me.FpSpread_SheetResult.Columns.Get(0).Locked = True
        Me.FpSpread_SheetResult.Columns.Get(0).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.FpSpread_SheetResult.Columns.Get(0).Width = 38.0!
        Me.FpSpread_SheetResult.Columns.Get(1).Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.FpSpread_SheetResult.Columns.Get(1).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
        Me.FpSpread_SheetResult.Columns.Get(1).Label = "DATE"
        Me.FpSpread_SheetResult.Columns.Get(1).Locked = True
        Me.FpSpread_SheetResult.Columns.Get(1).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.FpSpread_SheetResult.Columns.Get(1).Width = 113.0!
        Me.FpSpread_SheetResult.Columns.Get(2).Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.FpSpread_SheetResult.Columns.Get(2).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
        Me.FpSpread_SheetResult.Columns.Get(2).Label = "VIN()"
        Me.FpSpread_SheetResult.Columns.Get(2).Locked = True
        Me.FpSpread_SheetResult.Columns.Get(2).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.FpSpread_SheetResult.Columns.Get(2).Width = 163.0!
        Me.FpSpread_SheetResult.Columns.Get(3).Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.FpSpread_SheetResult.Columns.Get(3).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
        Me.FpSpread_SheetResult.Columns.Get(3).Label = "JOB"
        Me.FpSpread_SheetResult.Columns.Get(3).Locked = True
        Me.FpSpread_SheetResult.Columns.Get(3).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.FpSpread_SheetResult.Columns.Get(3).Width = 30.0!
        Me.FpSpread_SheetResult.Columns.Get(4).Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.FpSpread_SheetResult.Columns.Get(4).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
        Me.FpSpread_SheetResult.Columns.Get(4).Label = "ID"
        Me.FpSpread_SheetResult.Columns.Get(4).Locked = True
        Me.FpSpread_SheetResult.Columns.Get(4).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.FpSpread_SheetResult.Columns.Get(4).Width = 30.0!
        Me.FpSpread_SheetResult.Columns.Get(5).Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.FpSpread_SheetResult.Columns.Get(5).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
        Me.FpSpread_SheetResult.Columns.Get(5).Label = "CH"
        Me.FpSpread_SheetResult.Columns.Get(5).Locked = True
        Me.FpSpread_SheetResult.Columns.Get(5).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.FpSpread_SheetResult.Columns.Get(5).Width = 30.0!
        Me.FpSpread_SheetResult.Columns.Get(6).Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.FpSpread_SheetResult.Columns.Get(6).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
        Me.FpSpread_SheetResult.Columns.Get(6).Label = "F.TRQ"
        Me.FpSpread_SheetResult.Columns.Get(6).Locked = True
        Me.FpSpread_SheetResult.Columns.Get(6).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.FpSpread_SheetResult.Columns.Get(6).Width = 70.0!
        Me.FpSpread_SheetResult.Columns.Get(7).Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.FpSpread_SheetResult.Columns.Get(7).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
        Me.FpSpread_SheetResult.Columns.Get(7).Label = "F.ANG"
        Me.FpSpread_SheetResult.Columns.Get(7).Locked = True
        Me.FpSpread_SheetResult.Columns.Get(7).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.FpSpread_SheetResult.Columns.Get(7).Width = 70.0!
        Me.FpSpread_SheetResult.Columns.Get(8).Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.FpSpread_SheetResult.Columns.Get(8).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
        Me.FpSpread_SheetResult.Columns.Get(8).Label = "JDG"
        Me.FpSpread_SheetResult.Columns.Get(8).Locked = True
        Me.FpSpread_SheetResult.Columns.Get(8).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.FpSpread_SheetResult.Columns.Get(8).Width = 70.0!
        Me.FpSpread_SheetResult.DefaultStyle.Border = LineBorder3
        Me.FpSpread_SheetResult.DefaultStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.FpSpread_SheetResult.DefaultStyle.Parent = "DataAreaDefault"
        Me.FpSpread_SheetResult.FilterBar.DefaultStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.FpSpread_SheetResult.FilterBar.DefaultStyle.Parent = "FilterBarDefault"
        Me.FpSpread_SheetResult.FilterBarHeaderStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.FpSpread_SheetResult.FilterBarHeaderStyle.Parent = "RowHeaderDefault"
        Me.FpSpread_SheetResult.OperationMode = FarPoint.Win.Spread.OperationMode.SingleSelect
        Me.FpSpread_SheetResult.Protect = False
        Me.FpSpread_SheetResult.RowHeader.Columns.Default.Resizable = False
        Me.FpSpread_SheetResult.RowHeader.Columns.Default.VisualStyles = FarPoint.Win.VisualStyles.[Off]
        Me.FpSpread_SheetResult.RowHeader.DefaultStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.FpSpread_SheetResult.RowHeader.DefaultStyle.Parent = "RowHeaderDefault"
        Me.FpSpread_SheetResult.RowHeader.Rows.Default.Resizable = False
        Me.FpSpread_SheetResult.RowHeader.Rows.Default.VisualStyles = FarPoint.Win.VisualStyles.[Off]
        Me.FpSpread_SheetResult.Rows.Default.Height = 18.0!
        Me.FpSpread_SheetResult.Rows.Default.Resizable = False
        Me.FpSpread_SheetResult.Rows.Get(0).BackColor = System.Drawing.Color.White
        Me.FpSpread_SheetResult.Rows.Get(0).Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.FpSpread_SheetResult.Rows.Get(0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
        Me.FpSpread_SheetResult.Rows.Get(0).Locked = True
        Me.FpSpread_SheetResult.Rows.Get(0).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.FpSpread_SheetResult.SelectionPolicy = FarPoint.Win.Spread.Model.SelectionPolicy.Single
        Me.FpSpread_SheetResult.SelectionUnit = FarPoint.Win.Spread.Model.SelectionUnit.Row
        Me.FpSpread_SheetResult.SheetCornerStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.FpSpread_SheetResult.SheetCornerStyle.Parent = "RowHeaderDefault"
        Me.FpSpread_SheetResult.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.A1
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.CheckBoxSpace)
        Me.GroupBox3.Controls.Add(Me.TextBoxVIN)
        Me.GroupBox3.Controls.Add(Me.TextBoxMinute)
        Me.GroupBox3.Controls.Add(Me.TextBoxHour)
        Me.GroupBox3.Controls.Add(Me.Label3)
        Me.GroupBox3.Controls.Add(Me.TextBoxDay)
        Me.GroupBox3.Controls.Add(Me.TextBoxMonth)
        Me.GroupBox3.Controls.Add(Me.Label2)
        Me.GroupBox3.Controls.Add(Me.TextBoxYear)
        Me.GroupBox3.Controls.Add(Me.RadioButtonVIN)
        Me.GroupBox3.Controls.Add(Me.RadioButtonDate)
        Me.GroupBox3.Controls.Add(Me.Label1)
        Me.GroupBox3.Enabled = False
        Me.GroupBox3.ForeColor = System.Drawing.Color.Black
        Me.GroupBox3.Location = New System.Drawing.Point(3, 185)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(295, 105)
        Me.GroupBox3.TabIndex = 16
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "n検索読込条件"
        '
        'CheckBoxSpace
        '
        Me.CheckBoxSpace.AutoSize = True
        Me.CheckBoxSpace.Location = New System.Drawing.Point(17, 124)
        Me.CheckBoxSpace.Name = "CheckBoxSpace"
        Me.CheckBoxSpace.Size = New System.Drawing.Size(134, 16)
        Me.CheckBoxSpace.TabIndex = 23
        Me.CheckBoxSpace.Text = "前後の空白を削除する"
        Me.CheckBoxSpace.UseVisualStyleBackColor = True
        Me.CheckBoxSpace.Visible = False
        '
        'TextBoxVIN
        '
        Me.TextBoxVIN.Location = New System.Drawing.Point(17, 78)
        Me.TextBoxVIN.Name = "TextBoxVIN"
        Me.TextBoxVIN.Size = New System.Drawing.Size(249, 19)
        Me.TextBoxVIN.TabIndex = 7
        '
        'TextBoxMinute
        '
        Me.TextBoxMinute.Location = New System.Drawing.Point(197, 36)
        Me.TextBoxMinute.MaxLength = 2
        Me.TextBoxMinute.Name = "TextBoxMinute"
        Me.TextBoxMinute.Size = New System.Drawing.Size(19, 19)
        Me.TextBoxMinute.TabIndex = 5
        '
        'TextBoxHour
        '
        Me.TextBoxHour.Location = New System.Drawing.Point(153, 36)
        Me.TextBoxHour.MaxLength = 2
        Me.TextBoxHour.Name = "TextBoxHour"
        Me.TextBoxHour.Size = New System.Drawing.Size(19, 19)
        Me.TextBoxHour.TabIndex = 4
        '
        'Label3
        '
        Me.Label3.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Label3.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label3.Location = New System.Drawing.Point(174, 36)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(22, 19)
        Me.Label3.TabIndex = 22
        Me.Label3.Text = "："
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'TextBoxDay
        '
        Me.TextBoxDay.Location = New System.Drawing.Point(120, 36)
        Me.TextBoxDay.MaxLength = 2
        Me.TextBoxDay.Name = "TextBoxDay"
        Me.TextBoxDay.Size = New System.Drawing.Size(19, 19)
        Me.TextBoxDay.TabIndex = 3
        '
        'TextBoxMonth
        '
        Me.TextBoxMonth.Location = New System.Drawing.Point(75, 36)
        Me.TextBoxMonth.MaxLength = 2
        Me.TextBoxMonth.Name = "TextBoxMonth"
        Me.TextBoxMonth.Size = New System.Drawing.Size(19, 19)
        Me.TextBoxMonth.TabIndex = 2
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Label2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label2.Location = New System.Drawing.Point(96, 36)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(22, 19)
        Me.Label2.TabIndex = 19
        Me.Label2.Text = "/"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'TextBoxYear
        '
        Me.TextBoxYear.Location = New System.Drawing.Point(17, 36)
        Me.TextBoxYear.MaxLength = 4
        Me.TextBoxYear.Name = "TextBoxYear"
        Me.TextBoxYear.Size = New System.Drawing.Size(32, 19)
        Me.TextBoxYear.TabIndex = 1
        '
        'RadioButtonVIN
        '
        Me.RadioButtonVIN.AutoSize = True
        Me.RadioButtonVIN.Location = New System.Drawing.Point(17, 60)
        Me.RadioButtonVIN.Name = "RadioButtonVIN"
        Me.RadioButtonVIN.Size = New System.Drawing.Size(74, 16)
        Me.RadioButtonVIN.TabIndex = 6
        Me.RadioButtonVIN.Text = "VIN(車番)"
        Me.RadioButtonVIN.UseVisualStyleBackColor = True
        '
        'RadioButtonDate
        '
        Me.RadioButtonDate.AutoSize = True
        Me.RadioButtonDate.Checked = True
        Me.RadioButtonDate.Location = New System.Drawing.Point(17, 18)
        Me.RadioButtonDate.Name = "RadioButtonDate"
        Me.RadioButtonDate.Size = New System.Drawing.Size(59, 16)
        Me.RadioButtonDate.TabIndex = 0
        Me.RadioButtonDate.TabStop = True
        Me.RadioButtonDate.Text = "年月日"
        Me.RadioButtonDate.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Label1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label1.Location = New System.Drawing.Point(51, 36)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(22, 19)
        Me.Label1.TabIndex = 17
        Me.Label1.Text = "/"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.ComboBoxCount)
        Me.GroupBox4.Controls.Add(Me.Label4)
        Me.GroupBox4.Controls.Add(Me.RadioButtonNG)
        Me.GroupBox4.Controls.Add(Me.RadioButtonALL)
        Me.GroupBox4.ForeColor = System.Drawing.Color.Black
        Me.GroupBox4.Location = New System.Drawing.Point(3, 296)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(295, 71)
        Me.GroupBox4.TabIndex = 17
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "読込数"
        '
        'ComboBoxCount
        '
        Me.ComboBoxCount.Location = New System.Drawing.Point(6, 20)
        Me.ComboBoxCount.MaxLength = 5
        Me.ComboBoxCount.Name = "ComboBoxCount"
        Me.ComboBoxCount.Size = New System.Drawing.Size(116, 19)
        Me.ComboBoxCount.TabIndex = 18
        Me.ComboBoxCount.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(141, 23)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(29, 12)
        Me.Label4.TabIndex = 17
        Me.Label4.Text = "条件"
        '
        'RadioButtonNG
        '
        Me.RadioButtonNG.AutoSize = True
        Me.RadioButtonNG.Location = New System.Drawing.Point(206, 43)
        Me.RadioButtonNG.Name = "RadioButtonNG"
        Me.RadioButtonNG.Size = New System.Drawing.Size(60, 16)
        Me.RadioButtonNG.TabIndex = 2
        Me.RadioButtonNG.Text = "NGのみ"
        Me.RadioButtonNG.UseVisualStyleBackColor = True
        '
        'RadioButtonALL
        '
        Me.RadioButtonALL.AutoSize = True
        Me.RadioButtonALL.Checked = True
        Me.RadioButtonALL.Location = New System.Drawing.Point(206, 21)
        Me.RadioButtonALL.Name = "RadioButtonALL"
        Me.RadioButtonALL.Size = New System.Drawing.Size(43, 16)
        Me.RadioButtonALL.TabIndex = 1
        Me.RadioButtonALL.TabStop = True
        Me.RadioButtonALL.Text = "ALL"
        Me.RadioButtonALL.UseVisualStyleBackColor = True
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.UctJobChSelector)
        Me.GroupBox2.Controls.Add(Me.RadioButtonCH)
        Me.GroupBox2.Controls.Add(Me.RadioButtonJOB)
        Me.GroupBox2.ForeColor = System.Drawing.Color.Black
        Me.GroupBox2.Location = New System.Drawing.Point(146, 3)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(152, 154)
        Me.GroupBox2.TabIndex = 14
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "JOB / CH 選択"
        '
        'UctJobChSelector
        '
        Me.UctJobChSelector.Location = New System.Drawing.Point(9, 37)
        Me.UctJobChSelector.Name = "UctJobChSelector"
        Me.UctJobChSelector.Size = New System.Drawing.Size(114, 109)
        Me.UctJobChSelector.TabIndex = 21
        '
        'RadioButtonCH
        '
        Me.RadioButtonCH.AutoSize = True
        Me.RadioButtonCH.Location = New System.Drawing.Point(63, 18)
        Me.RadioButtonCH.Name = "RadioButtonCH"
        Me.RadioButtonCH.Size = New System.Drawing.Size(76, 16)
        Me.RadioButtonCH.TabIndex = 1
        Me.RadioButtonCH.Tag = "1"
        Me.RadioButtonCH.Text = "CHANNEL"
        Me.RadioButtonCH.UseVisualStyleBackColor = True
        '
        'RadioButtonJOB
        '
        Me.RadioButtonJOB.AutoSize = True
        Me.RadioButtonJOB.Checked = True
        Me.RadioButtonJOB.Location = New System.Drawing.Point(6, 18)
        Me.RadioButtonJOB.Name = "RadioButtonJOB"
        Me.RadioButtonJOB.Size = New System.Drawing.Size(46, 16)
        Me.RadioButtonJOB.TabIndex = 0
        Me.RadioButtonJOB.TabStop = True
        Me.RadioButtonJOB.Tag = "0"
        Me.RadioButtonJOB.Text = "JOB"
        Me.RadioButtonJOB.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.UctIdSelector)
        Me.GroupBox1.ForeColor = System.Drawing.Color.Black
        Me.GroupBox1.Location = New System.Drawing.Point(3, 3)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(137, 154)
        Me.GroupBox1.TabIndex = 13
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "ID 選択"
        '
        'UctIdSelector
        '
        Me.UctIdSelector.Location = New System.Drawing.Point(8, 16)
        Me.UctIdSelector.Name = "UctIdSelector"
        Me.UctIdSelector.Size = New System.Drawing.Size(114, 130)
        Me.UctIdSelector.TabIndex = 22
        '
        'CheckBoxSearch
        '
        Me.CheckBoxSearch.AutoSize = True
        Me.CheckBoxSearch.Location = New System.Drawing.Point(3, 163)
        Me.CheckBoxSearch.Name = "CheckBoxSearch"
        Me.CheckBoxSearch.Size = New System.Drawing.Size(48, 16)
        Me.CheckBoxSearch.TabIndex = 15
        Me.CheckBoxSearch.Text = "検索"
        Me.CheckBoxSearch.UseVisualStyleBackColor = True
        '
        'DockManager1
        '
        Me.DockManager1.HostContainerControl = Me
        Me.DockManager1.ToolWindowsCanClose = False
        '
        'ToolWindow1
        '
        Me.ToolWindow1.AutoHideSize = New System.Drawing.Size(332, 200)
        Me.ToolWindow1.Controls.Add(Me.Panel1)
        Me.ToolWindow1.Dock = System.Windows.Forms.DockStyle.Left
        Me.ToolWindow1.DockedSize = New System.Drawing.Size(325, 200)
        Me.ToolWindow1.DockManager = Me.DockManager1
        Me.ToolWindow1.Key = "ToolWindow1"
        Me.ToolWindow1.Location = New System.Drawing.Point(4, 23)
        Me.ToolWindow1.Name = "ToolWindow1"
        Me.ToolWindow1.Size = New System.Drawing.Size(332, 432)
        Me.ToolWindow1.State = ActiproSoftware.UIStudio.Dock.ToolWindowState.Docked
        Me.ToolWindow1.TabIndex = 0
        Me.ToolWindow1.Text = "ToolWindow1"
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.GroupBox4)
        Me.Panel1.Controls.Add(Me.GroupBox1)
        Me.Panel1.Controls.Add(Me.GroupBox3)
        Me.Panel1.Controls.Add(Me.GroupBox2)
        Me.Panel1.Controls.Add(Me.CheckBoxSearch)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(332, 432)
        Me.Panel1.TabIndex = 3
        '
        'AutoHideTabStripPanel1
        '
        Me.AutoHideTabStripPanel1.AllowDrop = True
        Me.AutoHideTabStripPanel1.Dock = System.Windows.Forms.DockStyle.Right
        Me.AutoHideTabStripPanel1.DockManager = Me.DockManager1
        Me.AutoHideTabStripPanel1.Location = New System.Drawing.Point(848, 0)
        Me.AutoHideTabStripPanel1.Name = "AutoHideTabStripPanel1"
        Me.AutoHideTabStripPanel1.Size = New System.Drawing.Size(23, 455)
        Me.AutoHideTabStripPanel1.TabIndex = 2
        '
        'AutoHideContainer1
        '
        Me.AutoHideContainer1.AutoHideTabStripPanel = Me.AutoHideTabStripPanel1
        Me.AutoHideContainer1.Controls.Add(Me.ToolWindow1)
        Me.AutoHideContainer1.DockManager = Me.DockManager1
        Me.AutoHideContainer1.Location = New System.Drawing.Point(516, 0)
        Me.AutoHideContainer1.Name = "AutoHideContainer1"
        Me.AutoHideContainer1.Size = New System.Drawing.Size(332, 455)
        Me.AutoHideContainer1.TabIndex = 3
        '
        'frmFasteningResultView
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(871, 455)
        Me.Controls.Add(Me.AutoHideContainer1)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Controls.Add(Me.AutoHideTabStripPanel1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmFasteningResultView"
        Me.Text = "締付結果履歴"
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel3.ResumeLayout(False)
        Me.TableLayoutPanel4.ResumeLayout(False)
        Me.TableLayoutPanel4.PerformLayout()
        Me.Panel4.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        CType(Me.FpSpreadResult, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.FpSpread_SheetResult, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        CType(Me.DockManager1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ToolWindow1.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.AutoHideContainer1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents TableLayoutPanel3 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents TableLayoutPanel4 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents ButtonPri As System.Windows.Forms.Button
    Friend WithEvents ButtonFR As System.Windows.Forms.Button
    Friend WithEvents ButtonFW As System.Windows.Forms.Button
    Friend WithEvents ButtonCtlRead As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Friend WithEvents ButtonStop As System.Windows.Forms.Button
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents TextBoxVIN As System.Windows.Forms.TextBox
    Friend WithEvents TextBoxMinute As System.Windows.Forms.TextBox
    Friend WithEvents TextBoxHour As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents TextBoxDay As System.Windows.Forms.TextBox
    Friend WithEvents TextBoxMonth As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents TextBoxYear As System.Windows.Forms.TextBox
    Friend WithEvents RadioButtonVIN As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButtonDate As System.Windows.Forms.RadioButton
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents RadioButtonNG As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButtonALL As System.Windows.Forms.RadioButton
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents RadioButtonCH As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButtonJOB As System.Windows.Forms.RadioButton
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents CheckBoxSearch As System.Windows.Forms.CheckBox
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents LabelPage As System.Windows.Forms.Label
    Friend WithEvents TextBoxPage As System.Windows.Forms.TextBox
    Friend WithEvents ButtonPageDec As System.Windows.Forms.Button
    Friend WithEvents ButtonPageInc As System.Windows.Forms.Button
    Friend WithEvents CheckBoxSpace As System.Windows.Forms.CheckBox
    Friend WithEvents ComboBoxCount As System.Windows.Forms.TextBox
    Friend WithEvents tbAllPage As System.Windows.Forms.TextBox
    Friend WithEvents lbl001 As System.Windows.Forms.Label
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents LabelMoniCol As ZenvaLia.ctlBlinkLabel
    Friend WithEvents Panel4 As System.Windows.Forms.Panel
    Friend WithEvents DockManager1 As ActiproSoftware.UIStudio.Dock.DockManager
    Friend WithEvents ToolWindow1 As ActiproSoftware.UIStudio.Dock.ToolWindow
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents CheckBoxImport As System.Windows.Forms.CheckBox
    Friend WithEvents FpSpreadResult As FarPoint.Win.Spread.FpSpread
    Friend WithEvents FpSpread_SheetResult As FarPoint.Win.Spread.SheetView
    Friend WithEvents UctIdSelector As ZenvaLia.uctIdJobChSelector
    Friend WithEvents UctJobChSelector As ZenvaLia.uctIdJobChSelector
    Friend WithEvents AutoHideContainer1 As ActiproSoftware.UIStudio.Dock.AutoHideContainer
    Friend WithEvents AutoHideTabStripPanel1 As ActiproSoftware.UIStudio.Dock.AutoHideTabStripPanel
    Friend WithEvents CheckBoxReadFromTool As System.Windows.Forms.CheckBox
End Class
