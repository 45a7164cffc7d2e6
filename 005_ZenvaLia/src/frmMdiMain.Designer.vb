Partial Class frmMdiMain
    Inherits System.Windows.Forms.Form

    'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーを使用して変更できます。  
    'コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMdiMain))
        Me.MenuStrip = New System.Windows.Forms.MenuStrip
        Me.FILEMENU = New System.Windows.Forms.ToolStripMenuItem
        Me.FILEMENU_NEW = New System.Windows.Forms.ToolStripMenuItem
        Me.FILEMENU_OPEN = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator
        Me.FILEMENU_SAVE = New System.Windows.Forms.ToolStripMenuItem
        Me.FILEMENU_SAVEAS = New System.Windows.Forms.ToolStripMenuItem
        Me.FILEMENU_IMPORT = New System.Windows.Forms.ToolStripMenuItem
        Me.FILEMENU_EXPORT = New System.Windows.Forms.ToolStripMenuItem
        Me.Type2ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.Type3ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.Type4Ver4ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator
        Me.FILEMENU_PRINT = New System.Windows.Forms.ToolStripMenuItem
        Me.FILEMENU_PRINT_PAGE = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator5 = New System.Windows.Forms.ToolStripSeparator
        Me.FILEMENU_EXIT = New System.Windows.Forms.ToolStripMenuItem
        Me.ONLINEMENU = New System.Windows.Forms.ToolStripMenuItem
        Me.ONLINEMENU_PC = New System.Windows.Forms.ToolStripMenuItem
        Me.ONLINEMENU_READ = New System.Windows.Forms.ToolStripMenuItem
        Me.ONLINEMENU_WRITE = New System.Windows.Forms.ToolStripMenuItem
        Me.ONLINEMENU_VERIFY = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator7 = New System.Windows.Forms.ToolStripSeparator
        Me.ONLINEMENU_CLEAR = New System.Windows.Forms.ToolStripMenuItem
        Me.ONLINEMENU_TRACEARM_CLEAR = New System.Windows.Forms.ToolStripMenuItem
        Me.ONLINEMENU_CLOSE = New System.Windows.Forms.ToolStripMenuItem
        Me.SECURITYMENU = New System.Windows.Forms.ToolStripMenuItem
        Me.SECURITYMENU_USER = New System.Windows.Forms.ToolStripMenuItem
        Me.SECURITYMENU_LOGON = New System.Windows.Forms.ToolStripMenuItem
        Me.WINDOWSMENU = New System.Windows.Forms.ToolStripMenuItem
        Me.WINDOWSMENU_CASCADE = New System.Windows.Forms.ToolStripMenuItem
        Me.WINDOWSMENU_TILEH = New System.Windows.Forms.ToolStripMenuItem
        Me.WINDOWSMENU_TILEV = New System.Windows.Forms.ToolStripMenuItem
        Me.WINDOWSMENU_CLOSE = New System.Windows.Forms.ToolStripMenuItem
        Me.HELPMENU = New System.Windows.Forms.ToolStripMenuItem
        Me.HELPMENU_HELP = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator6 = New System.Windows.Forms.ToolStripSeparator
        Me.HELPMENU_VERSION = New System.Windows.Forms.ToolStripMenuItem
        Me.TSLogMessage = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStrip = New System.Windows.Forms.ToolStrip
        Me.stripButtonNew = New System.Windows.Forms.ToolStripButton
        Me.stripButtonOpen = New System.Windows.Forms.ToolStripButton
        Me.stripButtonSave = New System.Windows.Forms.ToolStripButton
        Me.stripButtonPrint = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator
        Me.stripButtonRead = New System.Windows.Forms.ToolStripButton
        Me.stripButtonWrite = New System.Windows.Forms.ToolStripButton
        Me.stripButtonClose = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator
        Me.stripButtonHelp = New System.Windows.Forms.ToolStripButton
        Me.StatusStrip = New System.Windows.Forms.StatusStrip
        Me.ToolStripStatusLabelDate = New System.Windows.Forms.ToolStripStatusLabel
        Me.ToolStripStatusLabel2 = New System.Windows.Forms.ToolStripStatusLabel
        Me.ToolStripStatusLabel = New System.Windows.Forms.ToolStripStatusLabel
        Me.ToolStripStatusLabel1 = New System.Windows.Forms.ToolStripStatusLabel
        Me.ToolStripProgressBar1 = New System.Windows.Forms.ToolStripProgressBar
        Me.ToolTip = New System.Windows.Forms.ToolTip(Me.components)
        Me.PanelBase = New System.Windows.Forms.Panel
        Me.TabControlProject = New ZenvaLia.TabControlEX
        Me.Splitter1 = New System.Windows.Forms.Splitter
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.HelpProvider1 = New System.Windows.Forms.HelpProvider
        Me.HelpProvider2 = New System.Windows.Forms.HelpProvider
        Me.Timer2 = New System.Windows.Forms.Timer(Me.components)
        Me.ImageListConnectICON = New System.Windows.Forms.ImageList(Me.components)
        Me.Timer3 = New System.Windows.Forms.Timer(Me.components)
        Me.MenuStrip.SuspendLayout()
        Me.ToolStrip.SuspendLayout()
        Me.StatusStrip.SuspendLayout()
        Me.PanelBase.SuspendLayout()
        Me.SuspendLayout()
        '
        'MenuStrip
        '
        Me.MenuStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.FILEMENU, Me.ONLINEMENU, Me.SECURITYMENU, Me.WINDOWSMENU, Me.HELPMENU})
        Me.MenuStrip.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip.MdiWindowListItem = Me.WINDOWSMENU
        Me.MenuStrip.Name = "MenuStrip"
        Me.MenuStrip.Size = New System.Drawing.Size(632, 26)
        Me.MenuStrip.TabIndex = 5
        Me.MenuStrip.Text = "MenuStrip"
        '
        'FILEMENU
        '
        Me.FILEMENU.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.FILEMENU_NEW, Me.FILEMENU_OPEN, Me.ToolStripSeparator3, Me.FILEMENU_SAVE, Me.FILEMENU_SAVEAS, Me.FILEMENU_IMPORT, Me.FILEMENU_EXPORT, Me.ToolStripSeparator4, Me.FILEMENU_PRINT, Me.FILEMENU_PRINT_PAGE, Me.ToolStripSeparator5, Me.FILEMENU_EXIT})
        Me.FILEMENU.ImageTransparentColor = System.Drawing.SystemColors.ActiveBorder
        Me.FILEMENU.Name = "FILEMENU"
        Me.FILEMENU.Size = New System.Drawing.Size(85, 22)
        Me.FILEMENU.Text = "ファイル(&F)"
        '
        'FILEMENU_NEW
        '
        Me.FILEMENU_NEW.Image = My.Resources.Resources.NewDocumentHS
        Me.FILEMENU_NEW.ImageTransparentColor = System.Drawing.Color.Black
        Me.FILEMENU_NEW.Name = "FILEMENU_NEW"
        Me.FILEMENU_NEW.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.N), System.Windows.Forms.Keys)
        Me.FILEMENU_NEW.Size = New System.Drawing.Size(274, 22)
        Me.FILEMENU_NEW.Text = "n新規作成(&N)"
        '
        'FILEMENU_OPEN
        '
        Me.FILEMENU_OPEN.Image = My.Resources.Resources.openfolderHS
        Me.FILEMENU_OPEN.ImageTransparentColor = System.Drawing.Color.Black
        Me.FILEMENU_OPEN.Name = "FILEMENU_OPEN"
        Me.FILEMENU_OPEN.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.O), System.Windows.Forms.Keys)
        Me.FILEMENU_OPEN.Size = New System.Drawing.Size(274, 22)
        Me.FILEMENU_OPEN.Text = "開く(&O)"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(271, 6)
        '
        'FILEMENU_SAVE
        '
        Me.FILEMENU_SAVE.Image = My.Resources.Resources.saveHS
        Me.FILEMENU_SAVE.ImageTransparentColor = System.Drawing.Color.Black
        Me.FILEMENU_SAVE.Name = "FILEMENU_SAVE"
        Me.FILEMENU_SAVE.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.S), System.Windows.Forms.Keys)
        Me.FILEMENU_SAVE.Size = New System.Drawing.Size(274, 22)
        Me.FILEMENU_SAVE.Text = "上書き保存(&S)"
        '
        'FILEMENU_SAVEAS
        '
        Me.FILEMENU_SAVEAS.Name = "FILEMENU_SAVEAS"
        Me.FILEMENU_SAVEAS.ShortcutKeys = CType(((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Shift) _
                    Or System.Windows.Forms.Keys.S), System.Windows.Forms.Keys)
        Me.FILEMENU_SAVEAS.Size = New System.Drawing.Size(274, 22)
        Me.FILEMENU_SAVEAS.Text = "名前を付けて保存(&A)"
        '
        'FILEMENU_IMPORT
        '
        Me.FILEMENU_IMPORT.Name = "FILEMENU_IMPORT"
        Me.FILEMENU_IMPORT.Size = New System.Drawing.Size(274, 22)
        Me.FILEMENU_IMPORT.Text = "Import"
        '
        'FILEMENU_EXPORT
        '
        Me.FILEMENU_EXPORT.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.Type2ToolStripMenuItem, Me.Type3ToolStripMenuItem, Me.Type4Ver4ToolStripMenuItem})
        Me.FILEMENU_EXPORT.Name = "FILEMENU_EXPORT"
        Me.FILEMENU_EXPORT.Size = New System.Drawing.Size(274, 22)
        Me.FILEMENU_EXPORT.Text = "Export"
        '
        'Type2ToolStripMenuItem
        '
        Me.Type2ToolStripMenuItem.Name = "Type2ToolStripMenuItem"
        Me.Type2ToolStripMenuItem.Size = New System.Drawing.Size(159, 22)
        Me.Type2ToolStripMenuItem.Text = "Type2"
        Me.Type2ToolStripMenuItem.Visible = False
        '
        'Type3ToolStripMenuItem
        '
        Me.Type3ToolStripMenuItem.Name = "Type3ToolStripMenuItem"
        Me.Type3ToolStripMenuItem.Size = New System.Drawing.Size(159, 22)
        Me.Type3ToolStripMenuItem.Text = "Type3"
        Me.Type3ToolStripMenuItem.Visible = False
        '
        'Type4Ver4ToolStripMenuItem
        '
        Me.Type4Ver4ToolStripMenuItem.Name = "Type4Ver4ToolStripMenuItem"
        Me.Type4Ver4ToolStripMenuItem.Size = New System.Drawing.Size(159, 22)
        Me.Type4Ver4ToolStripMenuItem.Text = "Type4(Ver4系)"
        Me.Type4Ver4ToolStripMenuItem.Visible = False
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        Me.ToolStripSeparator4.Size = New System.Drawing.Size(271, 6)
        '
        'FILEMENU_PRINT
        '
        Me.FILEMENU_PRINT.Image = My.Resources.Resources.PrintHS
        Me.FILEMENU_PRINT.ImageTransparentColor = System.Drawing.Color.Black
        Me.FILEMENU_PRINT.Name = "FILEMENU_PRINT"
        Me.FILEMENU_PRINT.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.P), System.Windows.Forms.Keys)
        Me.FILEMENU_PRINT.Size = New System.Drawing.Size(274, 22)
        Me.FILEMENU_PRINT.Text = "印刷(&P)"
        '
        'FILEMENU_PRINT_PAGE
        '
        Me.FILEMENU_PRINT_PAGE.Name = "FILEMENU_PRINT_PAGE"
        Me.FILEMENU_PRINT_PAGE.Size = New System.Drawing.Size(274, 22)
        Me.FILEMENU_PRINT_PAGE.Text = "印刷レイアウト"
        '
        'ToolStripSeparator5
        '
        Me.ToolStripSeparator5.Name = "ToolStripSeparator5"
        Me.ToolStripSeparator5.Size = New System.Drawing.Size(271, 6)
        '
        'FILEMENU_EXIT
        '
        Me.FILEMENU_EXIT.Name = "FILEMENU_EXIT"
        Me.FILEMENU_EXIT.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.F4), System.Windows.Forms.Keys)
        Me.FILEMENU_EXIT.Size = New System.Drawing.Size(274, 22)
        Me.FILEMENU_EXIT.Text = "終了(&X)"
        '
        'ONLINEMENU
        '
        Me.ONLINEMENU.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ONLINEMENU_PC, Me.ONLINEMENU_READ, Me.ONLINEMENU_WRITE, Me.ONLINEMENU_VERIFY, Me.ToolStripSeparator7, Me.ONLINEMENU_CLEAR, Me.ONLINEMENU_TRACEARM_CLEAR, Me.ONLINEMENU_CLOSE})
        Me.ONLINEMENU.Name = "ONLINEMENU"
        Me.ONLINEMENU.Size = New System.Drawing.Size(99, 22)
        Me.ONLINEMENU.Text = "オンライン(&O)"
        '
        'ONLINEMENU_PC
        '
        Me.ONLINEMENU_PC.Name = "ONLINEMENU_PC"
        Me.ONLINEMENU_PC.Size = New System.Drawing.Size(340, 22)
        Me.ONLINEMENU_PC.Text = "PC通信設定(&P)"
        '
        'ONLINEMENU_READ
        '
        Me.ONLINEMENU_READ.Image = CType(resources.GetObject("ONLINEMENU_READ.Image"), System.Drawing.Image)
        Me.ONLINEMENU_READ.Name = "ONLINEMENU_READ"
        Me.ONLINEMENU_READ.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.D), System.Windows.Forms.Keys)
        Me.ONLINEMENU_READ.Size = New System.Drawing.Size(340, 22)
        Me.ONLINEMENU_READ.Text = "読込み・ダウンロード(HNR to PC)(&D)"
        '
        'ONLINEMENU_WRITE
        '
        Me.ONLINEMENU_WRITE.Image = CType(resources.GetObject("ONLINEMENU_WRITE.Image"), System.Drawing.Image)
        Me.ONLINEMENU_WRITE.Name = "ONLINEMENU_WRITE"
        Me.ONLINEMENU_WRITE.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.W), System.Windows.Forms.Keys)
        Me.ONLINEMENU_WRITE.Size = New System.Drawing.Size(340, 22)
        Me.ONLINEMENU_WRITE.Text = "書込み・アップロード(PC to HNR)(&W)"
        '
        'ONLINEMENU_VERIFY
        '
        Me.ONLINEMENU_VERIFY.Name = "ONLINEMENU_VERIFY"
        Me.ONLINEMENU_VERIFY.Size = New System.Drawing.Size(340, 22)
        Me.ONLINEMENU_VERIFY.Text = "ベリファイ(照合)"
        '
        'ToolStripSeparator7
        '
        Me.ToolStripSeparator7.Name = "ToolStripSeparator7"
        Me.ToolStripSeparator7.Size = New System.Drawing.Size(337, 6)
        '
        'ONLINEMENU_CLEAR
        '
        Me.ONLINEMENU_CLEAR.Name = "ONLINEMENU_CLEAR"
        Me.ONLINEMENU_CLEAR.Size = New System.Drawing.Size(340, 22)
        Me.ONLINEMENU_CLEAR.Text = "コントローラ・データクリア(&C)"
        '
        'ONLINEMENU_TRACEARM_CLEAR
        '
        Me.ONLINEMENU_TRACEARM_CLEAR.Name = "ONLINEMENU_TRACEARM_CLEAR"
        Me.ONLINEMENU_TRACEARM_CLEAR.Size = New System.Drawing.Size(340, 22)
        Me.ONLINEMENU_TRACEARM_CLEAR.Text = "トレースアーム・コントローラ・データクリア"
        '
        'ONLINEMENU_CLOSE
        '
        Me.ONLINEMENU_CLOSE.Image = CType(resources.GetObject("ONLINEMENU_CLOSE.Image"), System.Drawing.Image)
        Me.ONLINEMENU_CLOSE.Name = "ONLINEMENU_CLOSE"
        Me.ONLINEMENU_CLOSE.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Q), System.Windows.Forms.Keys)
        Me.ONLINEMENU_CLOSE.Size = New System.Drawing.Size(340, 22)
        Me.ONLINEMENU_CLOSE.Text = "切断(&O)"
        '
        'SECURITYMENU
        '
        Me.SECURITYMENU.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.SECURITYMENU_USER, Me.SECURITYMENU_LOGON})
        Me.SECURITYMENU.Name = "SECURITYMENU"
        Me.SECURITYMENU.Size = New System.Drawing.Size(110, 22)
        Me.SECURITYMENU.Text = "セキュリティ(&S)"
        '
        'SECURITYMENU_USER
        '
        Me.SECURITYMENU_USER.Name = "SECURITYMENU_USER"
        Me.SECURITYMENU_USER.Size = New System.Drawing.Size(155, 22)
        Me.SECURITYMENU_USER.Text = "ユーザ管理(&U)"
        '
        'SECURITYMENU_LOGON
        '
        Me.SECURITYMENU_LOGON.Name = "SECURITYMENU_LOGON"
        Me.SECURITYMENU_LOGON.Size = New System.Drawing.Size(155, 22)
        Me.SECURITYMENU_LOGON.Text = "ログオン(&O)"
        '
        'WINDOWSMENU
        '
        Me.WINDOWSMENU.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.WINDOWSMENU_CASCADE, Me.WINDOWSMENU_TILEH, Me.WINDOWSMENU_TILEV, Me.WINDOWSMENU_CLOSE})
        Me.WINDOWSMENU.Name = "WINDOWSMENU"
        Me.WINDOWSMENU.Size = New System.Drawing.Size(102, 22)
        Me.WINDOWSMENU.Text = "ウィンドウ(&W)"
        '
        'WINDOWSMENU_CASCADE
        '
        Me.WINDOWSMENU_CASCADE.Name = "WINDOWSMENU_CASCADE"
        Me.WINDOWSMENU_CASCADE.ShortcutKeys = CType(((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Alt) _
                    Or System.Windows.Forms.Keys.C), System.Windows.Forms.Keys)
        Me.WINDOWSMENU_CASCADE.Size = New System.Drawing.Size(311, 22)
        Me.WINDOWSMENU_CASCADE.Text = "重ねて表示(&C)"
        '
        'WINDOWSMENU_TILEH
        '
        Me.WINDOWSMENU_TILEH.Name = "WINDOWSMENU_TILEH"
        Me.WINDOWSMENU_TILEH.ShortcutKeys = CType(((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Alt) _
                    Or System.Windows.Forms.Keys.H), System.Windows.Forms.Keys)
        Me.WINDOWSMENU_TILEH.Size = New System.Drawing.Size(311, 22)
        Me.WINDOWSMENU_TILEH.Text = "上下に並べて表示(&H)"
        '
        'WINDOWSMENU_TILEV
        '
        Me.WINDOWSMENU_TILEV.Name = "WINDOWSMENU_TILEV"
        Me.WINDOWSMENU_TILEV.ShortcutKeys = CType(((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Alt) _
                    Or System.Windows.Forms.Keys.V), System.Windows.Forms.Keys)
        Me.WINDOWSMENU_TILEV.Size = New System.Drawing.Size(311, 22)
        Me.WINDOWSMENU_TILEV.Text = "左右に並べて表示(&V)"
        '
        'WINDOWSMENU_CLOSE
        '
        Me.WINDOWSMENU_CLOSE.Name = "WINDOWSMENU_CLOSE"
        Me.WINDOWSMENU_CLOSE.ShortcutKeys = CType(((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Alt) _
                    Or System.Windows.Forms.Keys.A), System.Windows.Forms.Keys)
        Me.WINDOWSMENU_CLOSE.Size = New System.Drawing.Size(311, 22)
        Me.WINDOWSMENU_CLOSE.Text = "全てのウィンドウを閉じる(&A)"
        '
        'HELPMENU
        '
        Me.HELPMENU.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.HELPMENU_HELP, Me.ToolStripSeparator6, Me.HELPMENU_VERSION, Me.TSLogMessage})
        Me.HELPMENU.Name = "HELPMENU"
        Me.HELPMENU.Size = New System.Drawing.Size(75, 22)
        Me.HELPMENU.Text = "ヘルプ(&H)"
        '
        'HELPMENU_HELP
        '
        Me.HELPMENU_HELP.Image = My.Resources.Resources.HelpHS
        Me.HELPMENU_HELP.Name = "HELPMENU_HELP"
        Me.HELPMENU_HELP.ShortcutKeys = System.Windows.Forms.Keys.F1
        Me.HELPMENU_HELP.Size = New System.Drawing.Size(268, 22)
        Me.HELPMENU_HELP.Text = "このソフトの説明(&H)"
        '
        'ToolStripSeparator6
        '
        Me.ToolStripSeparator6.Name = "ToolStripSeparator6"
        Me.ToolStripSeparator6.Size = New System.Drawing.Size(265, 6)
        '
        'HELPMENU_VERSION
        '
        Me.HELPMENU_VERSION.Image = My.Resources.Resources.TipHS
        Me.HELPMENU_VERSION.Name = "HELPMENU_VERSION"
        Me.HELPMENU_VERSION.ShortcutKeys = CType(((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Shift) _
                    Or System.Windows.Forms.Keys.F1), System.Windows.Forms.Keys)
        Me.HELPMENU_VERSION.Size = New System.Drawing.Size(268, 22)
        Me.HELPMENU_VERSION.Text = "バージョン情報(&V)"
        '
        'TSLogMessage
        '
        Me.TSLogMessage.Name = "TSLogMessage"
        Me.TSLogMessage.Size = New System.Drawing.Size(268, 22)
        Me.TSLogMessage.Text = "LogMessage"
        Me.TSLogMessage.Visible = False
        '
        'ToolStrip
        '
        Me.ToolStrip.AllowDrop = True
        Me.ToolStrip.ImageScalingSize = New System.Drawing.Size(32, 32)
        Me.ToolStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.stripButtonNew, Me.stripButtonOpen, Me.stripButtonSave, Me.stripButtonPrint, Me.ToolStripSeparator1, Me.stripButtonRead, Me.stripButtonWrite, Me.stripButtonClose, Me.ToolStripSeparator2, Me.stripButtonHelp})
        Me.ToolStrip.Location = New System.Drawing.Point(0, 26)
        Me.ToolStrip.Name = "ToolStrip"
        Me.ToolStrip.Size = New System.Drawing.Size(632, 43)
        Me.ToolStrip.TabIndex = 6
        Me.ToolStrip.Text = "ToolStrip"
        '
        'stripButtonNew
        '
        Me.stripButtonNew.BackColor = System.Drawing.SystemColors.Control
        Me.stripButtonNew.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.stripButtonNew.Image = My.Resources.Resources.NewDocumentHH
        Me.stripButtonNew.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.stripButtonNew.ImageTransparentColor = System.Drawing.Color.LightPink
        Me.stripButtonNew.Name = "stripButtonNew"
        Me.stripButtonNew.Size = New System.Drawing.Size(36, 40)
        Me.stripButtonNew.Text = "n新規作成"
        '
        'stripButtonOpen
        '
        Me.stripButtonOpen.BackColor = System.Drawing.SystemColors.Control
        Me.stripButtonOpen.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.stripButtonOpen.Image = My.Resources.Resources.OpenHH
        Me.stripButtonOpen.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.stripButtonOpen.ImageTransparentColor = System.Drawing.Color.LightPink
        Me.stripButtonOpen.Name = "stripButtonOpen"
        Me.stripButtonOpen.Size = New System.Drawing.Size(36, 40)
        Me.stripButtonOpen.Text = "開く"
        '
        'stripButtonSave
        '
        Me.stripButtonSave.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.stripButtonSave.Image = My.Resources.Resources.saveHH
        Me.stripButtonSave.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.stripButtonSave.ImageTransparentColor = System.Drawing.Color.LightPink
        Me.stripButtonSave.Name = "stripButtonSave"
        Me.stripButtonSave.Size = New System.Drawing.Size(35, 40)
        Me.stripButtonSave.Text = "上書き保存"
        '
        'stripButtonPrint
        '
        Me.stripButtonPrint.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.stripButtonPrint.Image = My.Resources.Resources.PrintHH
        Me.stripButtonPrint.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.stripButtonPrint.ImageTransparentColor = System.Drawing.Color.LightPink
        Me.stripButtonPrint.Name = "stripButtonPrint"
        Me.stripButtonPrint.Size = New System.Drawing.Size(36, 40)
        Me.stripButtonPrint.Text = "印刷"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 43)
        '
        'stripButtonRead
        '
        Me.stripButtonRead.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.stripButtonRead.Image = CType(resources.GetObject("stripButtonRead.Image"), System.Drawing.Image)
        Me.stripButtonRead.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.stripButtonRead.ImageTransparentColor = System.Drawing.Color.LightPink
        Me.stripButtonRead.Name = "stripButtonRead"
        Me.stripButtonRead.Size = New System.Drawing.Size(40, 40)
        Me.stripButtonRead.Text = "読込み・ダウンロード(HNR to PC)"
        '
        'stripButtonWrite
        '
        Me.stripButtonWrite.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.stripButtonWrite.Image = CType(resources.GetObject("stripButtonWrite.Image"), System.Drawing.Image)
        Me.stripButtonWrite.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.stripButtonWrite.ImageTransparentColor = System.Drawing.Color.LightPink
        Me.stripButtonWrite.Name = "stripButtonWrite"
        Me.stripButtonWrite.Size = New System.Drawing.Size(40, 40)
        Me.stripButtonWrite.Text = "書込み・アップロード(PC to HNR)"
        '
        'stripButtonClose
        '
        Me.stripButtonClose.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.stripButtonClose.Image = CType(resources.GetObject("stripButtonClose.Image"), System.Drawing.Image)
        Me.stripButtonClose.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.stripButtonClose.ImageTransparentColor = System.Drawing.Color.LightPink
        Me.stripButtonClose.Name = "stripButtonClose"
        Me.stripButtonClose.Size = New System.Drawing.Size(40, 40)
        Me.stripButtonClose.Text = "閉じる"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(6, 43)
        '
        'stripButtonHelp
        '
        Me.stripButtonHelp.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.stripButtonHelp.Image = My.Resources.Resources.HelpHH
        Me.stripButtonHelp.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.stripButtonHelp.ImageTransparentColor = System.Drawing.Color.LightPink
        Me.stripButtonHelp.Name = "stripButtonHelp"
        Me.stripButtonHelp.Size = New System.Drawing.Size(36, 40)
        Me.stripButtonHelp.Text = "ヘルプ"
        '
        'StatusStrip
        '
        Me.StatusStrip.BackColor = System.Drawing.SystemColors.Control
        Me.StatusStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripStatusLabelDate, Me.ToolStripStatusLabel2, Me.ToolStripStatusLabel, Me.ToolStripStatusLabel1, Me.ToolStripProgressBar1})
        Me.StatusStrip.Location = New System.Drawing.Point(0, 484)
        Me.StatusStrip.Name = "StatusStrip"
        Me.StatusStrip.Size = New System.Drawing.Size(632, 22)
        Me.StatusStrip.TabIndex = 7
        Me.StatusStrip.Text = "StatusStrip"
        '
        'ToolStripStatusLabelDate
        '
        Me.ToolStripStatusLabelDate.AutoSize = False
        Me.ToolStripStatusLabelDate.Name = "ToolStripStatusLabelDate"
        Me.ToolStripStatusLabelDate.Size = New System.Drawing.Size(200, 17)
        Me.ToolStripStatusLabelDate.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ToolStripStatusLabel2
        '
        Me.ToolStripStatusLabel2.AutoSize = False
        Me.ToolStripStatusLabel2.Name = "ToolStripStatusLabel2"
        Me.ToolStripStatusLabel2.Size = New System.Drawing.Size(30, 17)
        '
        'ToolStripStatusLabel
        '
        Me.ToolStripStatusLabel.AutoSize = False
        Me.ToolStripStatusLabel.Name = "ToolStripStatusLabel"
        Me.ToolStripStatusLabel.Size = New System.Drawing.Size(100, 17)
        Me.ToolStripStatusLabel.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ToolStripStatusLabel1
        '
        Me.ToolStripStatusLabel1.Name = "ToolStripStatusLabel1"
        Me.ToolStripStatusLabel1.Size = New System.Drawing.Size(185, 17)
        Me.ToolStripStatusLabel1.Spring = True
        '
        'ToolStripProgressBar1
        '
        Me.ToolStripProgressBar1.Maximum = 10
        Me.ToolStripProgressBar1.Name = "ToolStripProgressBar1"
        Me.ToolStripProgressBar1.Size = New System.Drawing.Size(100, 16)
        Me.ToolStripProgressBar1.Step = 1
        '
        'PanelBase
        '
        Me.PanelBase.Controls.Add(Me.TabControlProject)
        Me.PanelBase.Dock = System.Windows.Forms.DockStyle.Left
        Me.PanelBase.Location = New System.Drawing.Point(0, 69)
        Me.PanelBase.Name = "PanelBase"
        Me.PanelBase.Padding = New System.Windows.Forms.Padding(3)
        Me.PanelBase.Size = New System.Drawing.Size(253, 415)
        Me.PanelBase.TabIndex = 9
        Me.PanelBase.Visible = False
        '
        'TabControlProject
        '
        Me.TabControlProject.BackColor = System.Drawing.SystemColors.Control
        Me.TabControlProject.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControlProject.DrawMode = System.Windows.Forms.TabDrawMode.OwnerDrawFixed
        Me.TabControlProject.ItemSize = New System.Drawing.Size(80, 22)
        Me.TabControlProject.Location = New System.Drawing.Point(3, 3)
        Me.TabControlProject.Name = "TabControlProject"
        Me.TabControlProject.Padding = New System.Drawing.Point(1, 1)
        Me.TabControlProject.SelectedIndex = 0
        Me.TabControlProject.Size = New System.Drawing.Size(247, 409)
        Me.TabControlProject.TabIndex = 12
        '
        'Splitter1
        '
        Me.Splitter1.Location = New System.Drawing.Point(253, 69)
        Me.Splitter1.Name = "Splitter1"
        Me.Splitter1.Size = New System.Drawing.Size(10, 415)
        Me.Splitter1.TabIndex = 10
        Me.Splitter1.TabStop = False
        Me.Splitter1.Visible = False
        '
        'Timer1
        '
        Me.Timer1.Interval = 300
        '
        'HelpProvider1
        '
        Me.HelpProvider1.HelpNamespace = ""
        '
        'HelpProvider2
        '
        Me.HelpProvider2.HelpNamespace = ""
        '
        'ImageListConnectICON
        '
        Me.ImageListConnectICON.ImageStream = CType(resources.GetObject("ImageListConnectICON.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageListConnectICON.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageListConnectICON.Images.SetKeyName(0, "ConnectCom.ico")
        Me.ImageListConnectICON.Images.SetKeyName(1, "ConnectEther.ico")
        Me.ImageListConnectICON.Images.SetKeyName(2, "USB.png")
        '
        'frmMdiMain
        '
        Me.AllowDrop = True
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(632, 506)
        Me.Controls.Add(Me.Splitter1)
        Me.Controls.Add(Me.PanelBase)
        Me.Controls.Add(Me.ToolStrip)
        Me.Controls.Add(Me.MenuStrip)
        Me.Controls.Add(Me.StatusStrip)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.IsMdiContainer = True
        Me.MainMenuStrip = Me.MenuStrip
        Me.Name = "frmMdiMain"
        Me.MenuStrip.ResumeLayout(False)
        Me.MenuStrip.PerformLayout()
        Me.ToolStrip.ResumeLayout(False)
        Me.ToolStrip.PerformLayout()
        Me.StatusStrip.ResumeLayout(False)
        Me.StatusStrip.PerformLayout()
        Me.PanelBase.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
