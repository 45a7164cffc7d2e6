<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmFasteningResultMonitor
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
        Dim FarPoint_Win_Spread_DefaultFocusIndicatorRenderer1 As FarPoint.Win.Spread.DefaultFocusIndicatorRenderer = New FarPoint.Win.Spread.DefaultFocusIndicatorRenderer()
        Dim FarPoint_Win_Spread_DefaultScrollBarRenderer1 As FarPoint.Win.Spread.DefaultScrollBarRenderer = New FarPoint.Win.Spread.DefaultScrollBarRenderer()
        Dim NamedStyle_DefaultStyle As FarPoint.Win.Spread.NamedStyle = New FarPoint.Win.Spread.NamedStyle("DefaultStyle")
        Dim LineBorder_DefaultStyle As FarPoint.Win.LineBorder = New FarPoint.Win.LineBorder(CType(System.Drawing.SystemColors.WindowFrame, System.Drawing.Color), 1, False, False, True, True)
        Dim NamedStyle_HeaderStyle As FarPoint.Win.Spread.NamedStyle = New FarPoint.Win.Spread.NamedStyle("HeaderStyle")
        Dim LineBorder_HeaderStyle As FarPoint.Win.LineBorder = New FarPoint.Win.LineBorder(CType(System.Drawing.SystemColors.WindowFrame, System.Drawing.Color), 1, False, True, True, True)
        Dim FarPoint_Win_Spread_DefaultScrollBarRenderer As FarPoint.Win.Spread.DefaultScrollBarRenderer = New FarPoint.Win.Spread.DefaultScrollBarRenderer()
        Dim FarPoint_Win_LineBorder As FarPoint.Win.LineBorder = New FarPoint.Win.LineBorder(CType(System.Drawing.SystemColors.WindowFrame, System.Drawing.Color))
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmFasteningResultMonitor))
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.tbAllPage = New System.Windows.Forms.TextBox()
        Me.lbl001 = New System.Windows.Forms.Label()
        Me.ButtonPageDec = New System.Windows.Forms.Button()
        Me.ButtonPageInc = New System.Windows.Forms.Button()
        Me.LabelPage = New System.Windows.Forms.Label()
        Me.TextBoxPage = New System.Windows.Forms.TextBox()
        Me.TableLayoutPanel3 = New System.Windows.Forms.TableLayoutPanel()
        Me.TableLayoutPanel4 = New System.Windows.Forms.TableLayoutPanel()
        Me.ButtonStop = New System.Windows.Forms.Button()
        Me.ButtonFW = New System.Windows.Forms.Button()
        Me.ButtonPri = New System.Windows.Forms.Button()
        Me.ButtonFR = New System.Windows.Forms.Button()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.LabelMoniCol = New ZenvaLia.ctlBlinkLabel()
        Me.LabelSave = New System.Windows.Forms.Label()
        Me.LabelMoni = New System.Windows.Forms.Label()
        Me.ButtonCtlRead = New System.Windows.Forms.Button()
        Me.Cancel_Button = New System.Windows.Forms.Button()
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me.FpSpreadResult = New FarPoint.Win.Spread.FpSpread()
        Me.FpSpread_SheetResult = New FarPoint.Win.Spread.SheetView()
        Me.ButtonAssign = New System.Windows.Forms.Button()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.TextBoxSaveHedResult = New System.Windows.Forms.TextBox()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.ButtonSaveFolderResult = New System.Windows.Forms.Button()
        Me.TextBoxSaveFolderResult = New System.Windows.Forms.TextBox()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.ButtonSetSave = New System.Windows.Forms.Button()
        Me.GroupBoxResultSet = New System.Windows.Forms.GroupBox()
        Me.RadioButtonResultNG = New System.Windows.Forms.RadioButton()
        Me.RadioButtonResultALL = New System.Windows.Forms.RadioButton()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.CheckBoxResultUse = New System.Windows.Forms.CheckBox()
        Me.GroupBoxJyouken = New System.Windows.Forms.GroupBox()
        Me.UctIdSelector = New ZenvaLia.uctIdJobChSelector()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.UctJobChSelector = New ZenvaLia.uctIdJobChSelector()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.RadioButtonCH = New System.Windows.Forms.RadioButton()
        Me.RadioButtonJOB = New System.Windows.Forms.RadioButton()
        Me.FolderBrowserDialog1 = New System.Windows.Forms.FolderBrowserDialog()
        Me.TimerMoni = New System.Windows.Forms.Timer(Me.components)
        Me.DockManager1 = New ActiproSoftware.UIStudio.Dock.DockManager(Me.components)
        Me.ToolWindow1 = New ActiproSoftware.UIStudio.Dock.ToolWindow()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.ToolWindowContainer1 = New ActiproSoftware.UIStudio.Dock.ToolWindowContainer()
        Me.AutoHideTabStripPanel1 = New ActiproSoftware.UIStudio.Dock.AutoHideTabStripPanel()
        Me.AutoHideContainer1 = New ActiproSoftware.UIStudio.Dock.AutoHideContainer()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.TableLayoutPanel3.SuspendLayout()
        Me.TableLayoutPanel4.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.Panel4.SuspendLayout()
        CType(Me.FpSpreadResult, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.FpSpread_SheetResult, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBoxResultSet.SuspendLayout()
        Me.GroupBoxJyouken.SuspendLayout()
        CType(Me.DockManager1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ToolWindow1.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.AutoHideContainer1.SuspendLayout()
        Me.SuspendLayout()
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 1
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100!))
        Me.TableLayoutPanel1.Controls.Add(Me.Panel2, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.TableLayoutPanel3, 0, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.Panel4, 0, 0)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 3
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 34!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 34!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(702, 443)
        Me.TableLayoutPanel1.TabIndex = 0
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
        Me.Panel2.Location = New System.Drawing.Point(3, 378)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(696, 28)
        Me.Panel2.TabIndex = 2
        '
        'tbAllPage
        '
        Me.tbAllPage.Location = New System.Drawing.Point(123, 3)
        Me.tbAllPage.Name = "tbAllPage"
        Me.tbAllPage.ReadOnly = True
        Me.tbAllPage.Size = New System.Drawing.Size(48, 19)
        Me.tbAllPage.TabIndex = 20
        Me.tbAllPage.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lbl001
        '
        Me.lbl001.AutoSize = True
        Me.lbl001.Location = New System.Drawing.Point(106, 7)
        Me.lbl001.Name = "lbl001"
        Me.lbl001.Size = New System.Drawing.Size(11, 12)
        Me.lbl001.TabIndex = 19
        Me.lbl001.Text = "/"
        '
        'ButtonPageDec
        '
        Me.ButtonPageDec.Location = New System.Drawing.Point(223, 4)
        Me.ButtonPageDec.Name = "ButtonPageDec"
        Me.ButtonPageDec.Size = New System.Drawing.Size(40, 19)
        Me.ButtonPageDec.TabIndex = 16
        Me.ButtonPageDec.Text = "▼"
        Me.ButtonPageDec.UseVisualStyleBackColor = True
        '
        'ButtonPageInc
        '
        Me.ButtonPageInc.Location = New System.Drawing.Point(177, 4)
        Me.ButtonPageInc.Name = "ButtonPageInc"
        Me.ButtonPageInc.Size = New System.Drawing.Size(40, 19)
        Me.ButtonPageInc.TabIndex = 15
        Me.ButtonPageInc.Text = "▲"
        Me.ButtonPageInc.UseVisualStyleBackColor = True
        '
        'LabelPage
        '
        Me.LabelPage.AutoSize = True
        Me.LabelPage.Location = New System.Drawing.Point(11, 5)
        Me.LabelPage.Name = "LabelPage"
        Me.LabelPage.Size = New System.Drawing.Size(35, 12)
        Me.LabelPage.TabIndex = 14
        Me.LabelPage.Text = "ページ"
        '
        'TextBoxPage
        '
        Me.TextBoxPage.Location = New System.Drawing.Point(52, 3)
        Me.TextBoxPage.Name = "TextBoxPage"
        Me.TextBoxPage.Size = New System.Drawing.Size(48, 19)
        Me.TextBoxPage.TabIndex = 13
        Me.TextBoxPage.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'TableLayoutPanel3
        '
        Me.TableLayoutPanel3.ColumnCount = 2
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 594!))
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100!))
        Me.TableLayoutPanel3.Controls.Add(Me.TableLayoutPanel4, 0, 0)
        Me.TableLayoutPanel3.Controls.Add(Me.Cancel_Button, 1, 0)
        Me.TableLayoutPanel3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel3.Location = New System.Drawing.Point(0, 409)
        Me.TableLayoutPanel3.Margin = New System.Windows.Forms.Padding(0)
        Me.TableLayoutPanel3.Name = "TableLayoutPanel3"
        Me.TableLayoutPanel3.RowCount = 1
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100!))
        Me.TableLayoutPanel3.Size = New System.Drawing.Size(702, 34)
        Me.TableLayoutPanel3.TabIndex = 1
        '
        'TableLayoutPanel4
        '
        Me.TableLayoutPanel4.ColumnCount = 7
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 19.38924!))
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 19.38924!))
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 19.38924!))
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 3.053805!))
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 19.38924!))
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 19.38924!))
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 146!))
        Me.TableLayoutPanel4.Controls.Add(Me.ButtonStop, 5, 0)
        Me.TableLayoutPanel4.Controls.Add(Me.ButtonFW, 0, 0)
        Me.TableLayoutPanel4.Controls.Add(Me.ButtonPri, 2, 0)
        Me.TableLayoutPanel4.Controls.Add(Me.ButtonFR, 1, 0)
        Me.TableLayoutPanel4.Controls.Add(Me.Panel3, 6, 0)
        Me.TableLayoutPanel4.Controls.Add(Me.ButtonCtlRead, 4, 0)
        Me.TableLayoutPanel4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel4.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel4.Margin = New System.Windows.Forms.Padding(0)
        Me.TableLayoutPanel4.Name = "TableLayoutPanel4"
        Me.TableLayoutPanel4.RowCount = 1
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100!))
        Me.TableLayoutPanel4.Size = New System.Drawing.Size(594, 34)
        Me.TableLayoutPanel4.TabIndex = 27
        '
        'ButtonStop
        '
        Me.ButtonStop.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.ButtonStop.Location = New System.Drawing.Point(360, 3)
        Me.ButtonStop.Name = "ButtonStop"
        Me.ButtonStop.Size = New System.Drawing.Size(77, 28)
        Me.ButtonStop.TabIndex = 4
        Me.ButtonStop.Text = "モニタ終了"
        '
        'ButtonFW
        '
        Me.ButtonFW.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.ButtonFW.Location = New System.Drawing.Point(3, 3)
        Me.ButtonFW.Name = "ButtonFW"
        Me.ButtonFW.Size = New System.Drawing.Size(77, 28)
        Me.ButtonFW.TabIndex = 1
        Me.ButtonFW.Text = "nファイル保存"
        '
        'ButtonPri
        '
        Me.ButtonPri.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.ButtonPri.Location = New System.Drawing.Point(175, 3)
        Me.ButtonPri.Name = "ButtonPri"
        Me.ButtonPri.Size = New System.Drawing.Size(77, 28)
        Me.ButtonPri.TabIndex = 2
        Me.ButtonPri.Text = "印刷"
        '
        'ButtonFR
        '
        Me.ButtonFR.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.ButtonFR.Location = New System.Drawing.Point(89, 3)
        Me.ButtonFR.Name = "ButtonFR"
        Me.ButtonFR.Size = New System.Drawing.Size(77, 28)
        Me.ButtonFR.TabIndex = 0
        Me.ButtonFR.Text = "ファイル読込"
        '
        'Panel3
        '
        Me.Panel3.Controls.Add(Me.LabelMoniCol)
        Me.Panel3.Controls.Add(Me.LabelSave)
        Me.Panel3.Controls.Add(Me.LabelMoni)
        Me.Panel3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel3.Location = New System.Drawing.Point(443, 0)
        Me.Panel3.Margin = New System.Windows.Forms.Padding(0)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(151, 34)
        Me.Panel3.TabIndex = 5
        '
        'LabelMoniCol
        '
        Me.LabelMoniCol.BackColor = System.Drawing.SystemColors.Control
        Me.LabelMoniCol.Location = New System.Drawing.Point(3, 9)
        Me.LabelMoniCol.Name = "LabelMoniCol"
        Me.LabelMoniCol.Size = New System.Drawing.Size(20, 18)
        Me.LabelMoniCol.TabIndex = 32
        Me.LabelMoniCol.Text = "CtlBlinkLabel1"
        '
        'LabelSave
        '
        Me.LabelSave.Location = New System.Drawing.Point(29, 17)
        Me.LabelSave.Name = "LabelSave"
        Me.LabelSave.Size = New System.Drawing.Size(73, 14)
        Me.LabelSave.TabIndex = 31
        Me.LabelSave.Text = "自動保存"
        Me.LabelSave.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'LabelMoni
        '
        Me.LabelMoni.Location = New System.Drawing.Point(29, 3)
        Me.LabelMoni.Name = "LabelMoni"
        Me.LabelMoni.Size = New System.Drawing.Size(73, 14)
        Me.LabelMoni.TabIndex = 29
        Me.LabelMoni.Text = "ﾓﾆﾀｰ中…"
        Me.LabelMoni.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ButtonCtlRead
        '
        Me.ButtonCtlRead.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.ButtonCtlRead.Location = New System.Drawing.Point(274, 3)
        Me.ButtonCtlRead.Name = "ButtonCtlRead"
        Me.ButtonCtlRead.Size = New System.Drawing.Size(77, 28)
        Me.ButtonCtlRead.TabIndex = 3
        Me.ButtonCtlRead.Text = "モニタ開始"
        '
        'Cancel_Button
        '
        Me.Cancel_Button.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.Cancel_Button.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cancel_Button.Location = New System.Drawing.Point(599, 3)
        Me.Cancel_Button.Name = "Cancel_Button"
        Me.Cancel_Button.Size = New System.Drawing.Size(100, 28)
        Me.Cancel_Button.TabIndex = 0
        Me.Cancel_Button.Text = "Cancel"
        '
        'Panel4
        '
        Me.Panel4.Controls.Add(Me.FpSpreadResult)
        Me.Panel4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel4.Location = New System.Drawing.Point(3, 3)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(696, 369)
        Me.Panel4.TabIndex = 3
        '
        'FpSpreadResult
        '
        Me.FpSpreadResult.AccessibleDescription = "FpSpreadResult, SheetResult, Row 0, Column 0, "
        Me.FpSpreadResult.AllowCellOverflow = True
        Me.FpSpreadResult.AllowSheetMove = True
        Me.FpSpreadResult.AllowUserFormulas = True
        Me.FpSpreadResult.AllowUserZoom = False
        Me.FpSpreadResult.AutoClipboard = False
        Me.FpSpreadResult.BorderCollapse = FarPoint.Win.Spread.BorderCollapse.Separate
        Me.FpSpreadResult.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.FpSpreadResult.ButtonDrawMode = FarPoint.Win.Spread.ButtonDrawModes.CurrentCell
        Me.FpSpreadResult.ColumnSplitBoxPolicy = FarPoint.Win.Spread.SplitBoxPolicy.Never
        Me.FpSpreadResult.Dock = System.Windows.Forms.DockStyle.Fill
        Me.FpSpreadResult.FocusRenderer = FarPoint_Win_Spread_DefaultFocusIndicatorRenderer1
        Me.FpSpreadResult.Font = New System.Drawing.Font("MS UI Gothic", 9!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.FpSpreadResult.HorizontalScrollBar.Buttons = New FarPoint.Win.Spread.FpScrollBarButtonCollection("BackwardLineButton,ThumbTrack,ForwardLineButton")
        Me.FpSpreadResult.HorizontalScrollBar.Name = ""
        Me.FpSpreadResult.HorizontalScrollBar.Renderer = FarPoint_Win_Spread_DefaultScrollBarRenderer1
        Me.FpSpreadResult.HorizontalScrollBar.TabIndex = 32
        Me.FpSpreadResult.HorizontalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.AsNeeded
        Me.FpSpreadResult.Location = New System.Drawing.Point(0, 0)
        Me.FpSpreadResult.Name = "FpSpreadResult"
        NamedStyle_DefaultStyle.BackColor = System.Drawing.Color.White
        NamedStyle_DefaultStyle.Border = LineBorder_DefaultStyle
        NamedStyle_DefaultStyle.Font = New System.Drawing.Font("MS UI Gothic", 9!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        NamedStyle_DefaultStyle.HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
        NamedStyle_DefaultStyle.Locked = True
        NamedStyle_DefaultStyle.NoteIndicatorColor = System.Drawing.Color.Red
        NamedStyle_DefaultStyle.VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        NamedStyle_HeaderStyle.BackColor = System.Drawing.Color.Aqua
        NamedStyle_HeaderStyle.Border = LineBorder_HeaderStyle
        NamedStyle_HeaderStyle.Font = New System.Drawing.Font("MS UI Gothic", 9!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        NamedStyle_HeaderStyle.HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        NamedStyle_HeaderStyle.NoteIndicatorColor = System.Drawing.Color.Red
        NamedStyle_HeaderStyle.VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.FpSpreadResult.NamedStyles.AddRange(New FarPoint.Win.Spread.NamedStyle() {NamedStyle_DefaultStyle, NamedStyle_HeaderStyle})
        Me.FpSpreadResult.RowSplitBoxPolicy = FarPoint.Win.Spread.SplitBoxPolicy.Never
        Me.FpSpreadResult.ScrollBarTrackPolicy = FarPoint.Win.Spread.ScrollBarTrackPolicy.Both
        Me.FpSpreadResult.Sheets.AddRange(New FarPoint.Win.Spread.SheetView() {Me.FpSpread_SheetResult})
        Me.FpSpreadResult.Size = New System.Drawing.Size(696, 369)
        Me.FpSpreadResult.Skin = FarPoint.Win.Spread.DefaultSpreadSkins.Classic
        Me.FpSpreadResult.TabIndex = 12
        Me.FpSpreadResult.TabStripPolicy = FarPoint.Win.Spread.TabStripPolicy.Never
        Me.FpSpreadResult.VerticalScrollBar.Buttons = New FarPoint.Win.Spread.FpScrollBarButtonCollection("BackwardLineButton,ThumbTrack,ForwardLineButton")
        Me.FpSpreadResult.VerticalScrollBar.Name = ""
        Me.FpSpreadResult.VerticalScrollBar.Renderer = FarPoint_Win_Spread_DefaultScrollBarRenderer
        Me.FpSpreadResult.VerticalScrollBar.TabIndex = 33
        Me.FpSpreadResult.VerticalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.AsNeeded
        Me.FpSpreadResult.VisualStyles = FarPoint.Win.VisualStyles.Off
        '
        'FpSpread_SheetResult
        '
        Me.FpSpread_SheetResult.Reset()
        Me.FpSpread_SheetResult.SheetName = "SheetResult"
        Me.FpSpread_SheetResult.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.R1C1
        Me.FpSpread_SheetResult.ColumnCount = 9
        Me.FpSpread_SheetResult.RowCount = 1
        Me.FpSpread_SheetResult.AutoCalculation = False
        Me.FpSpread_SheetResult.ColumnFooter.Columns.Default.Resizable = False
        Me.FpSpread_SheetResult.ColumnFooter.Columns.Default.VisualStyles = FarPoint.Win.VisualStyles.Auto
        Me.FpSpread_SheetResult.ColumnFooter.Columns.Default.Width = 81!
        Me.FpSpread_SheetResult.ColumnFooter.DefaultStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.FpSpread_SheetResult.ColumnFooter.DefaultStyle.Parent = "HeaderDefault"
        Me.FpSpread_SheetResult.ColumnFooter.Rows.Default.VisualStyles = FarPoint.Win.VisualStyles.Auto
        Me.FpSpread_SheetResult.ColumnFooterSheetCornerStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.FpSpread_SheetResult.ColumnFooterSheetCornerStyle.Parent = "RowHeaderDefault"
        Me.FpSpread_SheetResult.ColumnHeader.Cells.Get(0, 0).StyleName = "HeaderStyle"
        Me.FpSpread_SheetResult.ColumnHeader.Cells.Get(0, 0).Value = "No"
        Me.FpSpread_SheetResult.ColumnHeader.Cells.Get(0, 1).StyleName = "HeaderStyle"
        Me.FpSpread_SheetResult.ColumnHeader.Cells.Get(0, 1).Value = "DATE"
        Me.FpSpread_SheetResult.ColumnHeader.Cells.Get(0, 2).StyleName = "HeaderStyle"
        Me.FpSpread_SheetResult.ColumnHeader.Cells.Get(0, 2).Value = "VIN()"
        Me.FpSpread_SheetResult.ColumnHeader.Cells.Get(0, 3).StyleName = "HeaderStyle"
        Me.FpSpread_SheetResult.ColumnHeader.Cells.Get(0, 3).Value = "JOB"
        Me.FpSpread_SheetResult.ColumnHeader.Cells.Get(0, 4).StyleName = "HeaderStyle"
        Me.FpSpread_SheetResult.ColumnHeader.Cells.Get(0, 4).Value = "ID"
        Me.FpSpread_SheetResult.ColumnHeader.Cells.Get(0, 5).StyleName = "HeaderStyle"
        Me.FpSpread_SheetResult.ColumnHeader.Cells.Get(0, 5).Value = "CH"
        Me.FpSpread_SheetResult.ColumnHeader.Cells.Get(0, 6).StyleName = "HeaderStyle"
        Me.FpSpread_SheetResult.ColumnHeader.Cells.Get(0, 6).Value = "F.TRQ"
        Me.FpSpread_SheetResult.ColumnHeader.Cells.Get(0, 7).StyleName = "HeaderStyle"
        Me.FpSpread_SheetResult.ColumnHeader.Cells.Get(0, 7).Value = "F.ANG"
        Me.FpSpread_SheetResult.ColumnHeader.Cells.Get(0, 8).StyleName = "HeaderStyle"
        Me.FpSpread_SheetResult.ColumnHeader.Cells.Get(0, 8).Value = "JDG"
        Me.FpSpread_SheetResult.ColumnHeader.Columns.Default.Resizable = False
        Me.FpSpread_SheetResult.ColumnHeader.Columns.Default.VisualStyles = FarPoint.Win.VisualStyles.Auto
        Me.FpSpread_SheetResult.ColumnHeader.DefaultStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.FpSpread_SheetResult.ColumnHeader.DefaultStyle.Parent = "HeaderDefault"
        Me.FpSpread_SheetResult.ColumnHeader.Rows.Default.VisualStyles = FarPoint.Win.VisualStyles.Auto
        Me.FpSpread_SheetResult.Columns.Default.Resizable = False
        Me.FpSpread_SheetResult.Columns.Default.Width = 81!
        Me.FpSpread_SheetResult.Columns.Get(0).Font = New System.Drawing.Font("MS UI Gothic", 9!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.FpSpread_SheetResult.Columns.Get(0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
        Me.FpSpread_SheetResult.Columns.Get(0).Label = "No"
        Me.FpSpread_SheetResult.Columns.Get(0).Locked = True
        Me.FpSpread_SheetResult.Columns.Get(0).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.FpSpread_SheetResult.Columns.Get(0).Width = 38!
        Me.FpSpread_SheetResult.Columns.Get(1).Font = New System.Drawing.Font("MS UI Gothic", 9!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.FpSpread_SheetResult.Columns.Get(1).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
        Me.FpSpread_SheetResult.Columns.Get(1).Label = "DATE"
        Me.FpSpread_SheetResult.Columns.Get(1).Locked = True
        Me.FpSpread_SheetResult.Columns.Get(1).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.FpSpread_SheetResult.Columns.Get(1).Width = 113!
        Me.FpSpread_SheetResult.Columns.Get(2).Font = New System.Drawing.Font("MS UI Gothic", 9!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.FpSpread_SheetResult.Columns.Get(2).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
        Me.FpSpread_SheetResult.Columns.Get(2).Label = "VIN()"
        Me.FpSpread_SheetResult.Columns.Get(2).Locked = True
        Me.FpSpread_SheetResult.Columns.Get(2).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.FpSpread_SheetResult.Columns.Get(2).Width = 163!
        Me.FpSpread_SheetResult.Columns.Get(3).Font = New System.Drawing.Font("MS UI Gothic", 9!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.FpSpread_SheetResult.Columns.Get(3).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
        Me.FpSpread_SheetResult.Columns.Get(3).Label = "JOB"
        Me.FpSpread_SheetResult.Columns.Get(3).Locked = True
        Me.FpSpread_SheetResult.Columns.Get(3).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.FpSpread_SheetResult.Columns.Get(3).Width = 30!
        Me.FpSpread_SheetResult.Columns.Get(4).Font = New System.Drawing.Font("MS UI Gothic", 9!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.FpSpread_SheetResult.Columns.Get(4).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
        Me.FpSpread_SheetResult.Columns.Get(4).Label = "ID"
        Me.FpSpread_SheetResult.Columns.Get(4).Locked = True
        Me.FpSpread_SheetResult.Columns.Get(4).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.FpSpread_SheetResult.Columns.Get(4).Width = 30!
        Me.FpSpread_SheetResult.Columns.Get(5).Font = New System.Drawing.Font("MS UI Gothic", 9!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.FpSpread_SheetResult.Columns.Get(5).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
        Me.FpSpread_SheetResult.Columns.Get(5).Label = "CH"
        Me.FpSpread_SheetResult.Columns.Get(5).Locked = True
        Me.FpSpread_SheetResult.Columns.Get(5).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.FpSpread_SheetResult.Columns.Get(5).Width = 30!
        Me.FpSpread_SheetResult.Columns.Get(6).Font = New System.Drawing.Font("MS UI Gothic", 9!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.FpSpread_SheetResult.Columns.Get(6).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
        Me.FpSpread_SheetResult.Columns.Get(6).Label = "F.TRQ"
        Me.FpSpread_SheetResult.Columns.Get(6).Locked = True
        Me.FpSpread_SheetResult.Columns.Get(6).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.FpSpread_SheetResult.Columns.Get(6).Width = 70!
        Me.FpSpread_SheetResult.Columns.Get(7).Font = New System.Drawing.Font("MS UI Gothic", 9!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.FpSpread_SheetResult.Columns.Get(7).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
        Me.FpSpread_SheetResult.Columns.Get(7).Label = "F.ANG"
        Me.FpSpread_SheetResult.Columns.Get(7).Locked = True
        Me.FpSpread_SheetResult.Columns.Get(7).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.FpSpread_SheetResult.Columns.Get(7).Width = 70!
        Me.FpSpread_SheetResult.Columns.Get(8).Font = New System.Drawing.Font("MS UI Gothic", 9!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.FpSpread_SheetResult.Columns.Get(8).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
        Me.FpSpread_SheetResult.Columns.Get(8).Label = "JDG"
        Me.FpSpread_SheetResult.Columns.Get(8).Locked = True
        Me.FpSpread_SheetResult.Columns.Get(8).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.FpSpread_SheetResult.Columns.Get(8).Width = 70!
        Me.FpSpread_SheetResult.DefaultStyle.Border = FarPoint_Win_LineBorder
        Me.FpSpread_SheetResult.DefaultStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.FpSpread_SheetResult.DefaultStyle.Parent = "DataAreaDefault"
        Me.FpSpread_SheetResult.FilterBar.DefaultStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.FpSpread_SheetResult.FilterBar.DefaultStyle.Parent = "FilterBarDefault"
        Me.FpSpread_SheetResult.FilterBarHeaderStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.FpSpread_SheetResult.FilterBarHeaderStyle.Parent = "RowHeaderDefault"
        Me.FpSpread_SheetResult.OperationMode = FarPoint.Win.Spread.OperationMode.SingleSelect
        Me.FpSpread_SheetResult.Protect = False
        Me.FpSpread_SheetResult.RowHeader.Columns.Default.Resizable = False
        Me.FpSpread_SheetResult.RowHeader.Columns.Default.VisualStyles = FarPoint.Win.VisualStyles.Auto
        Me.FpSpread_SheetResult.RowHeader.DefaultStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.FpSpread_SheetResult.RowHeader.DefaultStyle.Parent = "RowHeaderDefault"
        Me.FpSpread_SheetResult.RowHeader.Rows.Default.Resizable = False
        Me.FpSpread_SheetResult.RowHeader.Rows.Default.VisualStyles = FarPoint.Win.VisualStyles.Auto
        Me.FpSpread_SheetResult.Rows.Default.Height = 18!
        Me.FpSpread_SheetResult.Rows.Default.Resizable = False
        Me.FpSpread_SheetResult.Rows.Get(0).BackColor = System.Drawing.Color.White
        Me.FpSpread_SheetResult.Rows.Get(0).Font = New System.Drawing.Font("MS UI Gothic", 9!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.FpSpread_SheetResult.Rows.Get(0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
        Me.FpSpread_SheetResult.Rows.Get(0).Locked = True
        Me.FpSpread_SheetResult.Rows.Get(0).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.FpSpread_SheetResult.SelectionPolicy = FarPoint.Win.Spread.Model.SelectionPolicy.Single
        Me.FpSpread_SheetResult.SelectionUnit = FarPoint.Win.Spread.Model.SelectionUnit.Row
        Me.FpSpread_SheetResult.SheetCornerStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.FpSpread_SheetResult.SheetCornerStyle.Parent = "RowHeaderDefault"
        Me.FpSpread_SheetResult.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.A1
        '
        'ButtonAssign
        '
        Me.ButtonAssign.Location = New System.Drawing.Point(152, 204)
        Me.ButtonAssign.Name = "ButtonAssign"
        Me.ButtonAssign.Size = New System.Drawing.Size(145, 28)
        Me.ButtonAssign.TabIndex = 17
        Me.ButtonAssign.Text = "n締付結果項目選択"
        Me.ButtonAssign.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.TextBoxSaveHedResult)
        Me.GroupBox1.Controls.Add(Me.Label16)
        Me.GroupBox1.Controls.Add(Me.ButtonSaveFolderResult)
        Me.GroupBox1.Controls.Add(Me.TextBoxSaveFolderResult)
        Me.GroupBox1.Controls.Add(Me.Label17)
        Me.GroupBox1.ForeColor = System.Drawing.Color.Black
        Me.GroupBox1.Location = New System.Drawing.Point(152, 86)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(416, 112)
        Me.GroupBox1.TabIndex = 3
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "記録データ保存先"
        '
        'TextBoxSaveHedResult
        '
        Me.TextBoxSaveHedResult.Location = New System.Drawing.Point(111, 78)
        Me.TextBoxSaveHedResult.Name = "TextBoxSaveHedResult"
        Me.TextBoxSaveHedResult.Size = New System.Drawing.Size(165, 19)
        Me.TextBoxSaveHedResult.TabIndex = 2
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(6, 81)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(99, 12)
        Me.Label16.TabIndex = 13
        Me.Label16.Text = "ファイル先頭文字列"
        '
        'ButtonSaveFolderResult
        '
        Me.ButtonSaveFolderResult.Location = New System.Drawing.Point(344, 36)
        Me.ButtonSaveFolderResult.Name = "ButtonSaveFolderResult"
        Me.ButtonSaveFolderResult.Size = New System.Drawing.Size(63, 29)
        Me.ButtonSaveFolderResult.TabIndex = 1
        Me.ButtonSaveFolderResult.Text = "参照"
        Me.ButtonSaveFolderResult.UseVisualStyleBackColor = True
        '
        'TextBoxSaveFolderResult
        '
        Me.TextBoxSaveFolderResult.Location = New System.Drawing.Point(8, 36)
        Me.TextBoxSaveFolderResult.Multiline = True
        Me.TextBoxSaveFolderResult.Name = "TextBoxSaveFolderResult"
        Me.TextBoxSaveFolderResult.Size = New System.Drawing.Size(330, 32)
        Me.TextBoxSaveFolderResult.TabIndex = 0
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Location = New System.Drawing.Point(6, 21)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(76, 12)
        Me.Label17.TabIndex = 9
        Me.Label17.Text = "保存先フォルダ"
        '
        'ButtonSetSave
        '
        Me.ButtonSetSave.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.ButtonSetSave.Location = New System.Drawing.Point(478, 204)
        Me.ButtonSetSave.Name = "ButtonSetSave"
        Me.ButtonSetSave.Size = New System.Drawing.Size(90, 28)
        Me.ButtonSetSave.TabIndex = 4
        Me.ButtonSetSave.Text = "設定保存"
        '
        'GroupBoxResultSet
        '
        Me.GroupBoxResultSet.Controls.Add(Me.RadioButtonResultNG)
        Me.GroupBoxResultSet.Controls.Add(Me.RadioButtonResultALL)
        Me.GroupBoxResultSet.Controls.Add(Me.Label5)
        Me.GroupBoxResultSet.Controls.Add(Me.CheckBoxResultUse)
        Me.GroupBoxResultSet.ForeColor = System.Drawing.Color.Black
        Me.GroupBoxResultSet.Location = New System.Drawing.Point(152, 5)
        Me.GroupBoxResultSet.Name = "GroupBoxResultSet"
        Me.GroupBoxResultSet.Size = New System.Drawing.Size(416, 75)
        Me.GroupBoxResultSet.TabIndex = 1
        Me.GroupBoxResultSet.TabStop = False
        Me.GroupBoxResultSet.Text = "締付結果記録設定"
        '
        'RadioButtonResultNG
        '
        Me.RadioButtonResultNG.AutoSize = True
        Me.RadioButtonResultNG.Location = New System.Drawing.Point(142, 45)
        Me.RadioButtonResultNG.Name = "RadioButtonResultNG"
        Me.RadioButtonResultNG.Size = New System.Drawing.Size(60, 16)
        Me.RadioButtonResultNG.TabIndex = 2
        Me.RadioButtonResultNG.Text = "NGのみ"
        Me.RadioButtonResultNG.UseVisualStyleBackColor = True
        '
        'RadioButtonResultALL
        '
        Me.RadioButtonResultALL.AutoSize = True
        Me.RadioButtonResultALL.Checked = True
        Me.RadioButtonResultALL.Location = New System.Drawing.Point(82, 45)
        Me.RadioButtonResultALL.Name = "RadioButtonResultALL"
        Me.RadioButtonResultALL.Size = New System.Drawing.Size(43, 16)
        Me.RadioButtonResultALL.TabIndex = 1
        Me.RadioButtonResultALL.TabStop = True
        Me.RadioButtonResultALL.Text = "ALL"
        Me.RadioButtonResultALL.UseVisualStyleBackColor = True
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(4, 47)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(53, 12)
        Me.Label5.TabIndex = 1
        Me.Label5.Text = "記録条件"
        '
        'CheckBoxResultUse
        '
        Me.CheckBoxResultUse.AutoSize = True
        Me.CheckBoxResultUse.Location = New System.Drawing.Point(6, 18)
        Me.CheckBoxResultUse.Name = "CheckBoxResultUse"
        Me.CheckBoxResultUse.Size = New System.Drawing.Size(167, 16)
        Me.CheckBoxResultUse.TabIndex = 0
        Me.CheckBoxResultUse.Text = "締付結果の記録を有効にする"
        Me.CheckBoxResultUse.UseVisualStyleBackColor = True
        '
        'GroupBoxJyouken
        '
        Me.GroupBoxJyouken.Controls.Add(Me.UctIdSelector)
        Me.GroupBoxJyouken.Controls.Add(Me.Label4)
        Me.GroupBoxJyouken.Controls.Add(Me.UctJobChSelector)
        Me.GroupBoxJyouken.Controls.Add(Me.Label3)
        Me.GroupBoxJyouken.Controls.Add(Me.RadioButtonCH)
        Me.GroupBoxJyouken.Controls.Add(Me.RadioButtonJOB)
        Me.GroupBoxJyouken.ForeColor = System.Drawing.Color.Black
        Me.GroupBoxJyouken.Location = New System.Drawing.Point(3, 5)
        Me.GroupBoxJyouken.Name = "GroupBoxJyouken"
        Me.GroupBoxJyouken.Size = New System.Drawing.Size(145, 377)
        Me.GroupBoxJyouken.TabIndex = 0
        Me.GroupBoxJyouken.TabStop = False
        Me.GroupBoxJyouken.Text = "データ収集条件"
        '
        'UctIdSelector
        '
        Me.UctIdSelector.Location = New System.Drawing.Point(14, 274)
        Me.UctIdSelector.Name = "UctIdSelector"
        Me.UctIdSelector.Size = New System.Drawing.Size(115, 94)
        Me.UctIdSelector.TabIndex = 21
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(13, 256)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(120, 14)
        Me.Label4.TabIndex = 5
        Me.Label4.Text = "軸(SPD)選択"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'UctJobChSelector
        '
        Me.UctJobChSelector.Location = New System.Drawing.Point(14, 52)
        Me.UctJobChSelector.Name = "UctJobChSelector"
        Me.UctJobChSelector.Size = New System.Drawing.Size(115, 189)
        Me.UctJobChSelector.TabIndex = 20
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(14, 15)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(120, 14)
        Me.Label3.TabIndex = 3
        Me.Label3.Text = "JOB / CH 選択"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'RadioButtonCH
        '
        Me.RadioButtonCH.AutoSize = True
        Me.RadioButtonCH.Location = New System.Drawing.Point(61, 32)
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
        Me.RadioButtonJOB.Location = New System.Drawing.Point(6, 32)
        Me.RadioButtonJOB.Name = "RadioButtonJOB"
        Me.RadioButtonJOB.Size = New System.Drawing.Size(46, 16)
        Me.RadioButtonJOB.TabIndex = 0
        Me.RadioButtonJOB.TabStop = True
        Me.RadioButtonJOB.Tag = "0"
        Me.RadioButtonJOB.Text = "JOB"
        Me.RadioButtonJOB.UseVisualStyleBackColor = True
        '
        'DockManager1
        '
        Me.DockManager1.HostContainerControl = Me
        Me.DockManager1.ToolWindowsCanClose = False
        '
        'ToolWindow1
        '
        Me.ToolWindow1.AutoHideSize = New System.Drawing.Size(587, 200)
        Me.ToolWindow1.Controls.Add(Me.Panel1)
        Me.ToolWindow1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ToolWindow1.DockedSize = New System.Drawing.Size(581, 200)
        Me.ToolWindow1.DockManager = Me.DockManager1
        Me.ToolWindow1.Key = "ToolWindow1"
        Me.ToolWindow1.Location = New System.Drawing.Point(4, 23)
        Me.ToolWindow1.Name = "ToolWindow1"
        Me.ToolWindow1.Size = New System.Drawing.Size(583, 420)
        Me.ToolWindow1.State = ActiproSoftware.UIStudio.Dock.ToolWindowState.AutoHide
        Me.ToolWindow1.TabIndex = 0
        Me.ToolWindow1.Text = "ToolWindow1"
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.ButtonSetSave)
        Me.Panel1.Controls.Add(Me.GroupBoxJyouken)
        Me.Panel1.Controls.Add(Me.GroupBox1)
        Me.Panel1.Controls.Add(Me.GroupBoxResultSet)
        Me.Panel1.Controls.Add(Me.ButtonAssign)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(583, 420)
        Me.Panel1.TabIndex = 3
        '
        'ToolWindowContainer1
        '
        Me.ToolWindowContainer1.Dock = System.Windows.Forms.DockStyle.Right
        Me.ToolWindowContainer1.DockManager = Me.DockManager1
        Me.ToolWindowContainer1.Location = New System.Drawing.Point(166, 0)
        Me.ToolWindowContainer1.Name = "ToolWindowContainer1"
        Me.ToolWindowContainer1.Size = New System.Drawing.Size(585, 361)
        Me.ToolWindowContainer1.TabIndex = 1
        '
        'AutoHideTabStripPanel1
        '
        Me.AutoHideTabStripPanel1.AllowDrop = True
        Me.AutoHideTabStripPanel1.Dock = System.Windows.Forms.DockStyle.Right
        Me.AutoHideTabStripPanel1.DockManager = Me.DockManager1
        Me.AutoHideTabStripPanel1.Location = New System.Drawing.Point(702, 0)
        Me.AutoHideTabStripPanel1.Name = "AutoHideTabStripPanel1"
        Me.AutoHideTabStripPanel1.Size = New System.Drawing.Size(23, 443)
        Me.AutoHideTabStripPanel1.TabIndex = 1
        '
        'AutoHideContainer1
        '
        Me.AutoHideContainer1.AutoHideTabStripPanel = Me.AutoHideTabStripPanel1
        Me.AutoHideContainer1.Controls.Add(Me.ToolWindow1)
        Me.AutoHideContainer1.DockManager = Me.DockManager1
        Me.AutoHideContainer1.Location = New System.Drawing.Point(115, 0)
        Me.AutoHideContainer1.Name = "AutoHideContainer1"
        Me.AutoHideContainer1.Size = New System.Drawing.Size(587, 443)
        Me.AutoHideContainer1.TabIndex = 2
        '
        'frmFasteningResultMonitor
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(725, 443)
        Me.Controls.Add(Me.AutoHideContainer1)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Controls.Add(Me.AutoHideTabStripPanel1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.Name = "frmFasteningResultMonitor"
        Me.Text = "締付結果モニタ"
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.TableLayoutPanel3.ResumeLayout(False)
        Me.TableLayoutPanel4.ResumeLayout(False)
        Me.Panel3.ResumeLayout(False)
        Me.Panel4.ResumeLayout(False)
        CType(Me.FpSpreadResult, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.FpSpread_SheetResult, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBoxResultSet.ResumeLayout(False)
        Me.GroupBoxResultSet.PerformLayout()
        Me.GroupBoxJyouken.ResumeLayout(False)
        Me.GroupBoxJyouken.PerformLayout()
        CType(Me.DockManager1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ToolWindow1.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.AutoHideContainer1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents TableLayoutPanel3 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents TableLayoutPanel4 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents ButtonStop As System.Windows.Forms.Button
    Friend WithEvents ButtonPri As System.Windows.Forms.Button
    Friend WithEvents ButtonFR As System.Windows.Forms.Button
    Friend WithEvents ButtonFW As System.Windows.Forms.Button
    Friend WithEvents ButtonCtlRead As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Friend WithEvents GroupBoxJyouken As System.Windows.Forms.GroupBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents RadioButtonCH As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButtonJOB As System.Windows.Forms.RadioButton
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents GroupBoxResultSet As System.Windows.Forms.GroupBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents CheckBoxResultUse As System.Windows.Forms.CheckBox
    Friend WithEvents RadioButtonResultNG As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButtonResultALL As System.Windows.Forms.RadioButton
    Friend WithEvents ButtonSetSave As System.Windows.Forms.Button
    Friend WithEvents FolderBrowserDialog1 As System.Windows.Forms.FolderBrowserDialog
    Friend WithEvents TimerMoni As System.Windows.Forms.Timer
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents TextBoxSaveHedResult As System.Windows.Forms.TextBox
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents ButtonSaveFolderResult As System.Windows.Forms.Button
    Friend WithEvents TextBoxSaveFolderResult As System.Windows.Forms.TextBox
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents ButtonPageDec As System.Windows.Forms.Button
    Friend WithEvents ButtonPageInc As System.Windows.Forms.Button
    Friend WithEvents LabelPage As System.Windows.Forms.Label
    Friend WithEvents TextBoxPage As System.Windows.Forms.TextBox
    Friend WithEvents ButtonAssign As System.Windows.Forms.Button
    Friend WithEvents LabelMoni As System.Windows.Forms.Label
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents LabelSave As System.Windows.Forms.Label
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents tbAllPage As System.Windows.Forms.TextBox
    Friend WithEvents lbl001 As System.Windows.Forms.Label
    Friend WithEvents LabelMoniCol As ZenvaLia.ctlBlinkLabel
    Friend WithEvents DockManager1 As ActiproSoftware.UIStudio.Dock.DockManager
    Friend WithEvents ToolWindow1 As ActiproSoftware.UIStudio.Dock.ToolWindow
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents ToolWindowContainer1 As ActiproSoftware.UIStudio.Dock.ToolWindowContainer
    Friend WithEvents FpSpreadResult As FarPoint.Win.Spread.FpSpread
    Friend WithEvents FpSpread_SheetResult As FarPoint.Win.Spread.SheetView
    Friend WithEvents Panel4 As System.Windows.Forms.Panel
    Friend WithEvents UctJobChSelector As ZenvaLia.uctIdJobChSelector
    Friend WithEvents UctIdSelector As ZenvaLia.uctIdJobChSelector
    Friend WithEvents AutoHideContainer1 As ActiproSoftware.UIStudio.Dock.AutoHideContainer
    Friend WithEvents AutoHideTabStripPanel1 As ActiproSoftware.UIStudio.Dock.AutoHideTabStripPanel
End Class
