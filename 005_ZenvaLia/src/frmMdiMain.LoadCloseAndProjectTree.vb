Imports System.IO

''' <summary>
''' Start, close and the project area of the main window: Load, FormClosing, the status timers,
''' the project tabs and trees, and the set-up tables the other screens read.
''' </summary>
Partial Public Class frmMdiMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Project-tree captions used when the database has none (gTreeViewMsg index = node).
    ''' </summary>
    Private Shared ReadOnly TREE_CAPTIONS() As String = {
        "Spindle", "Connection port", "System information", "Project name", "Parameters",
        "Monitor", "History", "Controller", "Tool", "System parameters",
        "Program parameters", "Multi-channel parameters", "Job parameters", "Fastening result monitor", "Torque curve monitor",
        "Panel monitor", "Fastening result history", "System error history", "Torque curve history", "Maintenance",
        "I/O monitor & forced output", "Torque & angle monitor", "Time setting", "Energy scan", "LQI check",
        "I/O assignment", "Result item assignment", "Fieldbus I/O assignment", "ID area assignment", "Statistics history",
        "PLC ladder", "Tool LED assignment", "Trace arm", "Trace arm system parameters", "Trace job parameters",
        "Trace monitor", "Trace arm offset", "Trace arm system information", "PFCS", "Network",
        "ToolsNet", "Socket tray"}

    ''' <summary>
    ''' The program's start: the set-up tables, MdlHNRCommon.Start (database, settings, the
    ''' projects' store), the tables from the database, the menus for no project and the timers.
    ''' </summary>
    Private Sub frmMdiMain_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        SetupTables()
        Start()
        SetupDbTables()
        _fm = New clsFormOption(Me)
        SetFormComponentName(Me)
        strMainTitle = My.Application.Info.Title
        Me.Text = strMainTitle
        Splitter1.Visible = False
        PanelBase.Visible = False
        comDisp()
        menuDisp()
        securitySetting()
        Timer1.Enabled = True
        Timer2.Interval = 500
        Timer2.Enabled = True
    End Sub

    ''' <summary>
    ''' Fills the tables that the screens read and nothing else assigns: versions, serial
    ''' parameter names, the LIST_ choices (ConstantData rows named like the table), colours and
    ''' the project-tree captions.
    ''' </summary>
    Private Sub SetupTables()
        CONST_TOGGLE_TYPE = clsHNR2KDataConstants.enmToggleType.Normal
        ' The monitors' worker threads run (0 = stop, 1 = start)
        GL_ThreadSw = 1
        ' File format of this program: major 5 (2, 3 and 4 are the Type2/3/4 export formats)
        CONST_MAJOR = 5
        CONST_MINOR = 0
        CONST_BUILD = 0
        ' Export versions by CONTROLLER_TYPE_VER (2 = Type2, 3 = Type3, 4 = Type4)
        ReDim Export_MAJOR(4) : ReDim Export_MINOR(4) : ReDim Export_BUILD(4)
        ReDim Export_FileSystemVersion(4) : ReDim Export_FileSystemVersion_Zigbee(4)
        For v As Integer = 0 To 4
            Export_MAJOR(v) = If(v < 2, CONST_MAJOR, v)
            Export_MINOR(v) = 0
            Export_BUILD(v) = 0
            ' the controller SH software version (hex text) a BANK export gives a project without one
            Export_FileSystemVersion(v) = "1400"
            Export_FileSystemVersion_Zigbee(v) = Export_FileSystemVersion(v)
        Next v
        GL_BpsTbl = New String() {"1200", "2400", "4800", "9600", "19200", "38400", "57600", "115200"}
        GL_PariTbl = New String() {"NONE", "ODD", "EVEN"}
        GL_DataLenTbl = New String() {"7", "8"}
        GL_StopBitTbl = New String() {"1", "2"}
        LAN_NETMASK = "255.255.255.0"
        ' Share of the rated torque for each program parameter default (index 11 = 100 %)
        dblPercentData = New Double() {0.05, 0.1, 0.2, 0.3, 0.4, 0.5, 0.6, 0.7, 0.8, 0.9, 0.95, 1.0, 1.1, 1.2}
        ' Result grid colours: blank, space, O(k), N(g), L(ow), H(igh) and the row colours
        gGridColor = New Color() {Color.White, Color.White, Color.LightGreen, Color.LightPink, Color.LightBlue,
                                  Color.Orange, Color.Yellow, Color.LightGray, Color.WhiteSmoke, Color.Gainsboro, Color.Red}
        gTreeViewMsg = TREE_CAPTIONS
    End Sub

    ''' <summary>
    ''' The LIST_ tables and the tree captions come from the database once Start has opened it.
    ''' </summary>
    Private Sub SetupDbTables()
        Dim caps() As String = ConstandDataReadDB("gTreeViewMsg")
        If caps.Length >= TREE_CAPTIONS.Length Then gTreeViewMsg = caps
        For Each fi As Reflection.FieldInfo In GetType(MdlHNRHeader).GetFields()
            If Not fi.Name.StartsWith("LIST_") Then Continue For
            Dim vals() As String = ConstandDataReadDB(fi.Name)
            If fi.FieldType Is GetType(Integer()) Then
                fi.SetValue(Nothing, Array.ConvertAll(vals, Function(v) CInt(Val(v))))
            Else
                fi.SetValue(Nothing, vals)
            End If
        Next fi
        ' Virtual I/O signals: the names (0: unused) and the signal lists (ReadVIOListDB rows)
        ghd_VIO_IN = ConstandDataReadDB("ghd_VIO_IN")
        ghd_VIO_OUT = ConstandDataReadDB("ghd_VIO_OUT")
        ReDim geoSTR_VIO_IN(-1)
        ReDim geoSTR_VIO_OUT(-1)
        ReadVIOListDB("geoSTR_VIO_IN", geoSTR_VIO_IN)
        ReadVIOListDB("geoSTR_VIO_OUT", geoSTR_VIO_OUT)
        ' Fieldbus types of the controllers (ReadFieldbusTypeDB rows)
        ReadFieldbusTypeDB("geoSTR_FIELDBUS_TYPE", geoSTR_FIELDBUS_TYPE)
        ReadFieldbusTypeDB("geoSTR_FIELDBUS_TYPE_Handy2000Lite", geoSTR_FIELDBUS_TYPE_Handy2000Lite)
    End Sub

    Private Sub frmMdiMain_FormClosing(ByVal sender As Object, ByVal e As FormClosingEventArgs) Handles Me.FormClosing
        Dim MsgRtn As Integer
        Dim SettingType As Integer

        ' A port still in use (reading or writing) must end first.
        If ProjectPortCheck() = False Then
            gMsgOut(140, "")
            e.Cancel = True
            Exit Sub
        End If
        For i As Integer = 0 To GL_System.Project.Length - 1
            If GL_System.Project(i).Use <> 1 Then Continue For
            If GL_System.Project(i).Update <> 1 AndAlso ChkUpdate(i) = False Then Continue For
            Dim msgboxForm As New frmMsgBox
            msgboxForm.idx = i
            ' Message 1 (as on closing a project): the project changed, save it? Yes / No / Cancel
            msgboxForm.MsgNo = 1
            MsgRtn = msgboxForm.ShowDialog()
            msgboxForm.Dispose()
            If MsgRtn = DialogResult.Cancel Then
                e.Cancel = True
                Exit Sub
            ElseIf MsgRtn = DialogResult.Yes Then
                SettingType = 0
                If Path.GetFileName(GL_System.Project(i).iniFile.FILE_FILEDIRECTORY).StartsWith("*INIT*") Then
                    If SaveProjectFileNameSelect(Me, GL_System.Project(i), GL_System.Project(i).iniFile.FILE_FILEDIRECTORY, addExtentionHNR2(GL_System.Project(i).Name), SettingType) <> 1 Then
                        e.Cancel = True
                        Exit Sub
                    End If
                Else
                    SettingType = GetProjectFileSettingType(GL_System.Project(i))
                End If
                projectWrite(GL_System.Project(i), SettingType)
            End If
        Next i
        ' The program closes: each open project's connection goes to its port's settings file, as
        ' on closing the project (Sw 1 the IP address, 2 "USB", otherwise the 1-based COM name).
        For i As Integer = 0 To GL_System.Project.Length - 1
            If GL_System.Project(i).Use <> 1 Then Continue For
            With GL_System.Project(i).Spindle(0).Port
                BinaryFileWrite(If(.Sw = PORT_MODE_LAN, .Lan.IPAddress, If(.Sw = PORT_MODE_USB, "USB", "COM" & Format(.Com.Port + 1, "0"))), GL_System.Project(i).iniFile)
            End With
        Next i
        GL_CloseFlag = True
        Timer1.Enabled = False
        Timer2.Enabled = False
        BinaryFileWrite("START_DATA", GL_StartIni)
    End Sub

    ''' <summary>
    ''' Clock in the status bar.
    ''' </summary>
    Private Sub Timer1_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        ToolStripStatusLabelDate.Text = Now.ToString("yyyy/MM/dd HH:mm:ss")
    End Sub

    ''' <summary>
    ''' Busy indicator: the progress bar runs while a screen waits for the controller (GL_Wait).
    ''' </summary>
    Private Sub Timer2_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles Timer2.Tick
        If GL_Wait <> 0 Then
            ToolStripProgressBar1.Visible = True
            ToolStripProgressBar1.Value = (ToolStripProgressBar1.Value + 10) Mod (ToolStripProgressBar1.Maximum + 1)
        Else
            ToolStripProgressBar1.Value = 0
        End If
    End Sub

    ''' <summary>
    ''' Adds the tab of project idx with its tree, and shows the project area.
    ''' </summary>
    Private Sub addProjectTab(ByVal idx As Integer)
        Dim page As New TabPage(GL_System.Project(idx).Name)
        page.Tag = idx
        GL_System.Project(idx).TreeView1 = New TreeView
        GL_System.Project(idx).TreeView1.Dock = DockStyle.Fill
        GL_System.Project(idx).TreeView1.HideSelection = False
        AddHandler GL_System.Project(idx).TreeView1.NodeMouseClick, AddressOf TreeView1_NodeMouseClick
        AddHandler GL_System.Project(idx).TreeView1.AfterSelect, AddressOf TreeView1_AfterSelect
        page.Controls.Add(GL_System.Project(idx).TreeView1)
        TabControlProject.TabPages.Add(page)
        projectTreeMake(idx)
        Splitter1.Visible = True
        PanelBase.Visible = True
    End Sub

    ''' <summary>
    ''' Builds the tree of project idx: one root a spindle, its screens grouped below, named by
    ''' gTreeViewMsg so that TreeView1_NodeMouseClick finds them.
    ''' </summary>
    Public Sub projectTreeMake(ByVal idx As Integer)
        Dim tv As TreeView = GL_System.Project(idx).TreeView1
        If tv Is Nothing Then Exit Sub
        tv.BeginUpdate()
        tv.Nodes.Clear()
        For sp As Integer = 0 To GL_System.Project(idx).SpindleCnt - 1
            Dim spName As String = ""
            If GL_System.Project(idx).CName IsNot Nothing AndAlso sp < GL_System.Project(idx).CName.Length Then spName = GL_System.Project(idx).CName(sp)
            Dim root As TreeNode = tv.Nodes.Add(String.Format("{0} {1} {2}", gTreeViewMsg(0), sp + 1, spName).Trim)
            root.Nodes.Add(gTreeViewMsg(1))
            root.Nodes.Add(gTreeViewMsg(2))
            root.Nodes.Add(gTreeViewMsg(3))
            Dim para As TreeNode = root.Nodes.Add(gTreeViewMsg(4))
            For Each n As Integer In New Integer() {9, 10, 11, 12, 38, 40}
                ' PFCS and ToolsNet: only Lite and Cordless projects keep them
                If (n = 38 OrElse n = 40) AndAlso GL_System.Project(idx).ControllerType = Enum_ControllerType.Handy2000 Then Continue For
                para.Nodes.Add(gTreeViewMsg(n)).ForeColor = Color.Black
            Next n
            If GL_System.Project(idx).IsSocketTrayAvailable Then para.Nodes.Add(gTreeViewMsg(41))
            Dim moni As TreeNode = root.Nodes.Add(gTreeViewMsg(5))
            For Each n As Integer In New Integer() {13, 14, 15, 20, 21}
                moni.Nodes.Add(gTreeViewMsg(n))
            Next n
            If GL_System.Project(idx).ControllerType = Enum_ControllerType.Handy2000CordLess Then
                moni.Nodes.Add(gTreeViewMsg(23))
                moni.Nodes.Add(gTreeViewMsg(24))
            End If
            Dim hist As TreeNode = root.Nodes.Add(gTreeViewMsg(6))
            For Each n As Integer In New Integer() {16, 17, 18, 29}
                hist.Nodes.Add(gTreeViewMsg(n))
            Next n
            Dim ctrl As TreeNode = root.Nodes.Add(gTreeViewMsg(7))
            For Each n As Integer In New Integer() {30, 25, 26, 28}
                ctrl.Nodes.Add(gTreeViewMsg(n))
            Next n
            If GL_System.Project(idx).IsFieldBusAvailable Then ctrl.Nodes.Add(gTreeViewMsg(27))
            ctrl.Nodes.Add(gTreeViewMsg(22))
            root.Nodes.Add(gTreeViewMsg(8)).Nodes.Add(gTreeViewMsg(31))
            If GL_System.Project(idx).Spindle(sp).TraceArmSysPara.S_PRM_TABLE_SELECT <> 0 Then
                Dim arm As TreeNode = root.Nodes.Add(gTreeViewMsg(32))
                For Each n As Integer In New Integer() {37, 33, 34, 35, 36}
                    arm.Nodes.Add(gTreeViewMsg(n)).ForeColor = Color.Black
                Next n
            End If
            root.Expand()
        Next sp
        tv.EndUpdate()
    End Sub

    ''' <summary>
    ''' Shows the selected project's connection (icon and port) in the status bar.
    ''' </summary>
    Private Sub comDisp()
        Dim idx As Integer
        If TabControlProject.TabPages.Count = 0 OrElse TabControlProject.SelectedIndex < 0 Then
            ToolStripStatusLabel2.Image = Nothing
            ToolStripStatusLabel.Text = ""
            Me.Text = strMainTitle
            Exit Sub
        End If
        idx = CInt(TabControlProject.TabPages.Item(TabControlProject.SelectedIndex).Tag)
        With GL_System.Project(idx).Spindle(0).Port
            Select Case .Sw
                Case PORT_MODE_LAN
                    ToolStripStatusLabel.Text = .Lan.IPAddress
                Case PORT_MODE_USB
                    ToolStripStatusLabel.Text = "USB"
                Case Else
                    ToolStripStatusLabel.Text = "COM" & (.Com.Port + 1).ToString
            End Select
            If .Sw >= 0 AndAlso .Sw < ImageListConnectICON.Images.Count Then
                ToolStripStatusLabel2.Image = ImageListConnectICON.Images(.Sw)
            End If
        End With
        setFileNameByMainMenuTitle(TabControlProject.SelectedIndex)
    End Sub

    ''' <summary>
    ''' Applies the logged-on user's level (GL_UserLevel, USERLEVEL) to the menus and tool bar:
    ''' a guest may look and read but not write, clear or save.
    ''' </summary>
    Public Sub securitySetting()
        menuDisp()
        If GL_UserLevel <= USERLEVEL.GUEST Then
            FILEMENU_SAVE.Enabled = False
            FILEMENU_SAVEAS.Enabled = False
            FILEMENU_IMPORT.Enabled = False
            FILEMENU_EXPORT.Enabled = False
            ONLINEMENU_WRITE.Enabled = False
            ONLINEMENU_CLEAR.Enabled = False
            ONLINEMENU_TRACEARM_CLEAR.Enabled = False
            stripButtonSave.Enabled = False
            stripButtonWrite.Enabled = False
        Else
            FILEMENU_IMPORT.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Opens the port settings for project p, spindle s (-1, -1: no project open), then shows
    ''' the connection again.
    ''' </summary>
    Private Sub connectionPort(ByVal p As Integer, ByVal s As Integer)
        Dim frm As New frmConnectionPortSetup
        frm.PIdx = p
        frm.SIdx = s
        frm.ShowDialog(Me)
        frm.Dispose()
        comDisp()
    End Sub

    ''' <summary>
    ''' Main window title: program name and the file of the project on tab tab.
    ''' </summary>
    Private Sub setFileNameByMainMenuTitle(ByVal tab As Integer)
        If tab < 0 OrElse tab >= TabControlProject.TabPages.Count Then
            Me.Text = strMainTitle
            Exit Sub
        End If
        Dim idx As Integer = CInt(TabControlProject.TabPages.Item(tab).Tag)
        Dim fname As String = GL_System.Project(idx).iniFile.FILE_FILEDIRECTORY
        If String.IsNullOrEmpty(fname) Then
            Me.Text = strMainTitle
        Else
            Me.Text = strMainTitle & " - [" & fname & "]"
        End If
    End Sub

End Class
