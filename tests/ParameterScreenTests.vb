Imports Xunit
Imports ZenvaLia
Imports ZenvaLia.MdlHNRHeader

''' <summary>
''' 005_ZenvaLia: the parameter screens that a click in a project's tree opens, each
''' opened as the main window opens it, a value changed, kept in the project with OK, saved with
''' the project's file and read back. Message boxes are noted and answered Yes (OK).
''' </summary>
Public Class ParameterScreenTests
    Implements IDisposable

    Private ReadOnly m_Main As frmMdiMain
    Private ReadOnly m_Answer As New Timer() With {.Interval = 100}
    Private ReadOnly m_Messages As New List(Of String)
    Private ReadOnly m_Faults As New List(Of Exception)
    Private ReadOnly m_OnFault As Threading.ThreadExceptionEventHandler = Sub(s, e) m_Faults.Add(e.Exception)
    Private ReadOnly m_Dir As String = IO.Directory.CreateDirectory(IO.Path.Combine(IO.Path.GetTempPath(), IO.Path.GetRandomFileName())).FullName

    Public Sub New()
        AddHandler Application.ThreadException, m_OnFault
        AddHandler m_Answer.Tick, AddressOf AnswerMessageBox
        m_Answer.Start()
        m_Main = New frmMdiMain()
        DisposeMenusWith(m_Main)
        m_Main.Show()
        Pump()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        m_Answer.Stop()
        m_Answer.Dispose()
        GL_CloseFlag = True
        For Each f As Form In m_Main.MdiChildren
            f.Close()
            f.Dispose()
        Next
        GL_CloseFlag = False
        m_Main.Dispose()
        GL_System.Init()
        RemoveHandler Application.ThreadException, m_OnFault
        IO.Directory.Delete(m_Dir, True)
    End Sub

    Private Sub Pump()
        For i As Integer = 1 To 10
            Application.DoEvents()
            Threading.Thread.Sleep(20)
        Next
        If m_Faults.Count > 0 Then Throw New Exception("in the program: " & m_Faults(0).ToString, m_Faults(0))
    End Sub

    ' What the user does in a modal dialog: steps taken in turn by the timer, True once done.
    Private ReadOnly m_Steps As New Queue(Of Func(Of Boolean))

    ' The open dialog of type T, once it shows.
    Private Shared Function Dialog(Of T As Form)() As T
        Return Application.OpenForms.OfType(Of T)().FirstOrDefault(Function(f) f.Visible)
    End Function

    ' The program's message boxes: their text is kept and Yes (or OK) is answered.
    Private Sub AnswerMessageBox(ByVal sender As Object, ByVal e As EventArgs)
        If m_Steps.Count > 0 AndAlso m_Steps.Peek()() Then m_Steps.Dequeue()
        For Each f As Form In Application.OpenForms.Cast(Of Form)().ToList()
            If f.GetType().Name = "MessageBoxForm" AndAlso f.Tag Is Nothing Then
                f.Tag = "answered"
                m_Messages.Add(CStr(f.GetType().GetField("msgbox_text", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).GetValue(f)))
                f.DialogResult = DialogResult.Yes
            End If
        Next
    End Sub

    Private Shared Function CallPrivate(ByVal target As Object, ByVal name As String, ByVal ParamArray args() As Object) As Object
        Return target.GetType().GetMethod(name, Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Public).Invoke(target, args)
    End Function

    Private Shared Function Find(Of T As Control)(ByVal root As Control, ByVal name As String) As T
        Return DirectCast(root.Controls.Find(name, True)(0), T)
    End Function

    Private Shared Function Nodes(ByVal list As TreeNodeCollection) As IEnumerable(Of TreeNode)
        Return list.Cast(Of TreeNode)().SelectMany(Function(n) {n}.Concat(Nodes(n.Nodes)))
    End Function

    ''' <summary>
    ''' A new project as File > New makes it (one spindle, the first tool model), before its tab
    ''' and tree are made; prepare may set what the project's tree depends on.
    ''' </summary>
    Private Sub NewProject(Optional ByVal prepare As Action = Nothing, Optional ByVal controller As Enum_ControllerType = Enum_ControllerType.Handy2000)
        Dim args() As Object = {GL_System.Project(0), "P1", 1, 0, GL_ToolModel(0).clone(), Nothing, 0,
                                controller, MdlFileAndCtrVer.CONTROLLER_TYPE.NONE}
        CallPrivate(m_Main, "projectNew", args)
        GL_System.Project(0) = DirectCast(args(0), STR_PROJECT)
        GL_System.ProjectCnt = 1
        ' the file's extension tells the controller type when it is read
        GL_System.Project(0).iniFile.FILE_FILEDIRECTORY = IO.Path.Combine(m_Dir, "P1" & If(controller = Enum_ControllerType.Handy2000Lite, MdlFileAndCtrVer.CONST_STR_EXTENSION_LITE, MdlFileAndCtrVer.CONST_STR_EXTENSION_TYPE4))
        If prepare IsNot Nothing Then prepare()
        ' the virtual signal searches start at the top of the lists the start loaded (another test
        ' class may have searched longer lists)
        SetVirtualSearchIndex(0, geoSTR_VIO_IN.Length - 1)
        SetVirtualSearchIndex(1, geoSTR_VIO_OUT.Length - 1)
        CallPrivate(m_Main, "addProjectTab", 0)
    End Sub

    ''' <summary>
    ''' Clicks the node gTreeViewMsg(msg) of the project's tree (the first one, under gTreeViewMsg(parent)
    ''' when given) and returns the window it opened.
    ''' </summary>
    Private Function OpenFromTree(Of T As Form)(ByVal msg As Integer, Optional ByVal parent As Integer = -1) As T
        Dim tree As TreeView = GL_System.Project(0).TreeView1
        Dim node As TreeNode = Nodes(tree.Nodes).FirstOrDefault(Function(n) n.Text = gTreeViewMsg(msg) AndAlso (parent < 0 OrElse n.Parent.Text = gTreeViewMsg(parent)))
        Assert.NotNull(node)
        GetType(TreeView).GetMethod("OnNodeMouseClick", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(tree, {New TreeNodeMouseClickEventArgs(node, MouseButtons.Left, 1, 0, 0)})
        Pump()
        Dim frm As T = m_Main.MdiChildren.OfType(Of T)().FirstOrDefault()
        Assert.NotNull(frm)
        Assert.True(frm.Visible)
        Return frm
    End Function

    ' Saves the project to its file and reads it back.
    Private Function SaveAndReadBack() As STR_PROJECT
        Dim back As New STR_PROJECT
        MdlHNRCommon.projectWrite(GL_System.Project(0))
        back.iniFile.FILE_FILEDIRECTORY = GL_System.Project(0).iniFile.FILE_FILEDIRECTORY
        Assert.True(MdlHNRCommon.projectRead(back, 1) = 0, String.Join(" | ", m_Messages))
        Return back
    End Function

    ' What a user does: selects the cell, types the text into its editor and leaves it.
    Private Sub TypeIntoCell(ByVal spread As FarPoint.Win.Spread.FpSpread, ByVal row As Integer, ByVal col As Integer, ByVal text As String)
        spread.ActiveSheet.SetActiveCell(row, col)
        spread.EditMode = True
        Dim editor As TextBox = spread.Controls.OfType(Of TextBox)().FirstOrDefault()
        Assert.NotNull(editor)
        editor.Text = text
        spread.EditMode = False
        Pump()
    End Sub

    ' The controller stand-in on a free loopback port, and the project's port pointed at it.
    Private Function StartController() As Hnr2KController.Hnr2KController
        Dim l As New Net.Sockets.TcpListener(Net.IPAddress.Loopback, 0)
        l.Start()
        Dim port As Integer = CType(l.LocalEndpoint, Net.IPEndPoint).Port
        l.Stop()
        Return Hnr2KController.Hnr2KController.Start(port)
    End Function

    Private Shared Sub PointAt(ByVal ctl As Hnr2KController.Hnr2KController)
        GL_System.Project(0).Spindle(0).Port.Sw = PORT_MODE_LAN
        GL_System.Project(0).Spindle(0).Port.Lan.IPAddress = "127.0.0.1"
        GL_System.Project(0).iniFile.COMM_PORTHNR = ctl.Port
    End Sub

#Region "System information and system parameters"

    ''' <summary>
    ''' Update reads the controller's system information (the stand-in on a free loopback port,
    ''' which the project's own port settings point at; its tool is the project's, the first of the
    ''' tool list) and the sheet shows it; it is kept with the project's file.
    ''' </summary>
    <Fact>
    Public Sub SystemInformationIsReadFromTheController()
        Dim ctl As Hnr2KController.Hnr2KController = StartController()
        Try
            NewProject(Sub() PointAt(ctl), Enum_ControllerType.Handy2000Lite)
            Dim frm As frmSystemSetup = OpenFromTree(Of frmSystemSetup)(2)
            Dim sheet As FarPoint.Win.Spread.SheetView = Find(Of FarPoint.Win.Spread.FpSpread)(frm, "FpSpread1").ActiveSheet
            Assert.Equal(GL_System.Project(0).Spindle(0).SysInfo.strToolType, CStr(sheet.GetValue(0, 1)))

            Find(Of Button)(frm, "Update_Button").PerformClick()
            Pump()

            Assert.Empty(m_Messages)
            Assert.Equal(Hnr2KController.Hnr2KController.STR_TOOL_TYPE, CStr(sheet.GetValue(0, 1)))
            Assert.Equal(Hnr2KController.Hnr2KController.STR_SH_VERSION, GL_System.Project(0).Spindle(0).SysInfo.strSHVer)
            Assert.Equal(Hnr2KController.Hnr2KController.STR_H8S_VERSION & "-" & Hnr2KController.Hnr2KController.STR_SH_VERSION, CStr(sheet.GetValue(0, 9)))
            ' written with the project (projectRead of this Lite project can fail: reported)
            MdlHNRCommon.projectWrite(GL_System.Project(0))
            Dim key As String = ReadIniString("SYSTEM1", "SH_SOFT_VERSION", "", Application.StartupPath & "\ini\AddressDEF.ini")
            Assert.Equal(Hnr2KController.Hnr2KController.STR_SH_VERSION, ReadIniString("SYSTEM11", key, "", GL_System.Project(0).iniFile.FILE_FILEDIRECTORY))
        Finally
            ctl.Stop()
        End Try
    End Sub

    <Fact>
    Public Sub SystemParameterIsKeptInTheProject()
        NewProject()
        Dim frm As frmSystemParameterSetup = OpenFromTree(Of frmSystemParameterSetup)(9, 4)
        Dim spread As FarPoint.Win.Spread.FpSpread = Find(Of FarPoint.Win.Spread.FpSpread)(frm, "FpSpread")
        ' row 11: reverse torque limit (%)
        Assert.Equal(GL_System.Project(0).Spindle(0).SysPara.S_PRM_RVS_TRQ_LIMIT, CInt(spread.ActiveSheet.GetValue(11, 3)))
        TypeIntoCell(spread, 11, 3, "55")
        Find(Of Button)(frm, "OK_Button").PerformClick()
        Pump()
        Assert.Equal(55, GL_System.Project(0).Spindle(0).SysPara.S_PRM_RVS_TRQ_LIMIT)
        Assert.Equal(1, GL_System.Project(0).Update)
        Assert.Equal(55, SaveAndReadBack().Spindle(0).SysPara.S_PRM_RVS_TRQ_LIMIT)
    End Sub

#End Region

#Region "Settings screens: PFCS, ToolsNet, tool LED, socket tray"

    <Fact>
    Public Sub PFCSSettingIsKeptInTheProject()
        NewProject(Nothing, Enum_ControllerType.Handy2000Lite)
        Dim frm As frmPFCSSetup = OpenFromTree(Of frmPFCSSetup)(38)
        Dim port As TextBox = Find(Of TextBox)(frm, "TextBox_EH2_PORT_NUMBER")
        Assert.Equal(GL_System.Project(0).Spindle(0).PFCSSetupData.EH2_PORT_NUMBER.ToString, port.Text)
        port.Text = "4545"
        Find(Of Button)(frm, "Button_OK").PerformClick()
        Pump()
        Assert.False(frm.Visible)
        Assert.Equal(4545, GL_System.Project(0).Spindle(0).PFCSSetupData.EH2_PORT_NUMBER)
        ' written with the project (reading a new Lite project back fails in projectRead: reported)
        MdlHNRCommon.projectWrite(GL_System.Project(0))
        Assert.Equal("4545", ReadIniString("PFCS_SETTINGS", "EH2_PORT_NUMBER", "", GL_System.Project(0).iniFile.FILE_FILEDIRECTORY))
    End Sub

    ' The ToolsNet settings (a Lite project's) are kept and go to the controller with the project.
    <Fact>
    Public Sub ToolsNetSettingIsKeptInTheProject()
        NewProject(Nothing, Enum_ControllerType.Handy2000Lite)
        Dim frm As frmToolsNetSetup = OpenFromTree(Of frmToolsNetSetup)(40)
        Find(Of CheckBox)(frm, "CheckboxUsed").Checked = True
        Find(Of TextBox)(frm, "txtIpAddress").Text = "127.0.0.1"
        Find(Of Infragistics.Win.UltraWinEditors.UltraNumericEditor)(frm, "UNumPimPort").Value = 6000
        Find(Of Button)(frm, "btnOK").PerformClick()
        Pump()
        Assert.False(frm.Visible)
        With GL_System.Project(0).Spindle(0).ToolsNetSetupData
            Assert.Equal({1, 6000, 127, 1}, {.ToolsNetSel, .PIMPortNumber, .ToolsNetIpAdd1, .ToolsNetIpAdd4})
            Assert.Equal(1, .Update)
        End With
    End Sub

    <Fact>
    Public Sub ToolLEDAssignmentIsKeptInTheProject()
        NewProject()
        Dim frm As frmToolLEDAssign = OpenFromTree(Of frmToolLEDAssign)(31, 8)
        Dim grid As DataGridView = Find(Of DataGridView)(frm, "GridLed")
        Assert.Equal("Tool CW", CStr(grid.Rows(0).Cells(0).Value))
        ' the OK LED (row 4): red, flashing
        grid.Rows(4).Cells(1).Value = LED_ASSIGN_COLOR.Red.ToString
        grid.Rows(4).Cells(2).Value = LED_ASSIGN_FLASH.Flash.ToString
        Find(Of Button)(frm, "OK_Button").PerformClick()
        Pump()
        Assert.Empty(m_Messages)
        Assert.Equal(LED_ASSIGN_COLOR.Red, GL_System.Project(0).Spindle(0).ToolLedAssign.S_PRM_OK_LED.Color)
        With SaveAndReadBack().Spindle(0).ToolLedAssign.S_PRM_OK_LED
            Assert.Equal(LED_ASSIGN_COLOR.Red, .Color)
            Assert.Equal(LED_ASSIGN_FLASH.Flash, .Flash)
        End With
    End Sub

    <Fact>
    Public Sub SocketTraySettingIsKeptInTheProject()
        NewProject(Sub() GL_System.Project(0).IsSocketTrayAvailable = True)
        Dim frm As frmSocketTraySetup = OpenFromTree(Of frmSocketTraySetup)(41)
        Dim count As ComboBox = Find(Of ComboBox)(frm, "cmbSocketNum")
        Assert.Equal(GL_System.Project(0).Spindle(0).SocketTraySetupData.SocketNumber \ 4 - 1, count.SelectedIndex)
        count.SelectedIndex = 1
        Find(Of Button)(frm, "btnOk").PerformClick()
        Pump()
        Assert.Equal(8, GL_System.Project(0).Spindle(0).SocketTraySetupData.SocketNumber)
        Assert.Equal(8, SaveAndReadBack().Spindle(0).SocketTraySetupData.SocketNumber)
    End Sub

    ''' <summary>
    ''' The fieldbus I/O screen offers the controller's fieldbus types; the chosen one is kept in the
    ''' system parameters and the project's file.
    ''' </summary>
    <Fact>
    Public Sub FieldbusTypeIsKeptInTheProject()
        NewProject()
        Dim frm As frmFieldBusIOAssign = OpenFromTree(Of frmFieldBusIOAssign)(27)
        Dim type As ComboBox = Find(Of ComboBox)(frm, "ComboBoxType")
        Assert.Equal(geoSTR_FIELDBUS_TYPE.Length, type.Items.Count)
        type.SelectedIndex = 3
        Pump()
        Find(Of Button)(frm, "OK_Button").PerformClick()
        Pump()
        Assert.Equal(geoSTR_FIELDBUS_TYPE(3).iTypeValue, GL_System.Project(0).Spindle(0).SysPara.S_PRM_FIELD_TYPE)
        Assert.Equal(geoSTR_FIELDBUS_TYPE(3).iTypeValue, SaveAndReadBack().Spindle(0).SysPara.S_PRM_FIELD_TYPE)
    End Sub

    ''' <summary>
    ''' A byte length typed with a decimal point is refused with message 3 at OK; the stored
    ''' length stays.
    ''' </summary>
    <Fact>
    Public Sub FieldbusByteLengthWithADecimalPointIsRefused()
        NewProject()
        Dim frm As frmFieldBusIOAssign = OpenFromTree(Of frmFieldBusIOAssign)(27)
        Dim before As Integer = GL_System.Project(0).Spindle(0).SysPara.S_PRM_FIELD_IN_BYTE_LENGTH
        Find(Of TextBox)(frm, "TextBoxInByteLen").Text = "8.5"
        Find(Of Button)(frm, "OK_Button").PerformClick()
        Pump()
        Assert.Equal(gMsgBoxData(3).Split(","c)(4), m_Messages.Last)
        Assert.Equal(before, GL_System.Project(0).Spindle(0).SysPara.S_PRM_FIELD_IN_BYTE_LENGTH)
    End Sub

    ''' <summary>
    ''' The listed screens (a Lite project's) show the captions the database gives their Load: titles,
    ''' ToolsNet's check box, the socket tray's labels, the trace arm screens' OK button and sheet tab, and the copy
    ''' button heading a channel of the program parameters, and the ladder window's OK and Close buttons.
    ''' </summary>
    <Fact>
    Public Sub ScreensShowTheirCaptions()
        NewProject(Sub()
                       GL_System.Project(0).IsSocketTrayAvailable = True
                       GL_System.Project(0).Spindle(0).ChUse(0) = 1
                       ' a trace arm: its table selected
                       GL_System.Project(0).Spindle(0).TraceArmSysPara.S_PRM_TABLE_SELECT = 1
                       GL_System.Project(0).Spindle(0).TraceArmSysParaPrev.S_PRM_TABLE_SELECT = 1
                   End Sub, Enum_ControllerType.Handy2000Lite)
        Dim tools As frmToolsNetSetup = OpenFromTree(Of frmToolsNetSetup)(40)
        Assert.StartsWith("ToolsNet[", tools.Text)
        Assert.Equal("Use ToolsNet", Find(Of CheckBox)(tools, "CheckboxUsed").Text)
        Dim tray As frmSocketTraySetup = OpenFromTree(Of frmSocketTraySetup)(41)
        Assert.StartsWith("Socket tray[", tray.Text)
        Assert.Equal({"Mode", "Number of sockets"}, {Find(Of Label)(tray, "lblModeSel").Text, Find(Of Label)(tray, "lblSocketNum").Text})
        Dim info As frmTraceArmSystemSetup = OpenFromTree(Of frmTraceArmSystemSetup)(37)
        Assert.StartsWith("Trace arm system information[", info.Text)
        Assert.Equal("OK", Find(Of Button)(info, "OK_Button").Text)
        Dim arm As frmTraceArmSystemParameterSetup = OpenFromTree(Of frmTraceArmSystemParameterSetup)(33)
        Assert.Equal("Trace arm system parameters", Find(Of FarPoint.Win.Spread.FpSpread)(arm, "FpSpread1").ActiveSheet.SheetName)
        Dim prog As frmProgramParameterSetup = OpenFromTree(Of frmProgramParameterSetup)(10)
        Dim tabs As TabControl = Find(Of TabControl)(prog, "TabControl_EasyEdit_EasyPulse")
        tabs.SelectedIndex = 2
        Pump()
        Dim sheet As FarPoint.Win.Spread.SheetView = DirectCast(tabs.TabPages(2).Controls("FpSpread1"), FarPoint.Win.Spread.FpSpread).ActiveSheet
        Assert.Equal("Copy", DirectCast(sheet.Cells(0, 3).CellType, FarPoint.Win.Spread.CellType.ButtonCellType).Text)
        Dim ladder As frmPlcLadder = OpenFromTree(Of frmPlcLadder)(25)
        Assert.Equal({"OK", "Close"}, {Find(Of Button)(ladder, "btnOK").Text, Find(Of Button)(ladder, "btnCancel").Text})
    End Sub

    ''' <summary>
    ''' Controller > I/O assignment: the controller's internal inputs are listed, the assign button
    ''' puts the chosen one on input 16, and OK keeps it in the project.
    ''' </summary>
    <Fact>
    Public Sub IoAssignmentAssignsASignal()
        NewProject()
        Dim frm As frmPlcLadder = OpenFromTree(Of frmPlcLadder)(25)
        Dim list As FarPoint.Win.Spread.SheetView = frm.FpSpread_SheetINIO
        Dim vin As Integer = Enumerable.Range(0, list.RowCount).First(Function(r) list.Cells(r, 0).Text = "VIN strobe")
        list.ActiveRowIndex = vin
        frm.FpSpread_SheetIN.ActiveRowIndex = 15
        frm.ButtonToIn1.PerformClick()
        Assert.Equal("VIN strobe", frm.FpSpread_SheetIN.Cells(15, 0).Text)
        frm.btnOK.PerformClick()
        Pump()
        Assert.Equal(geoSTR_VIO_IN(vin).iNo, GL_System.Project(0).Spindle(0).IOAssign.IO_ALLOCATION_CNTIN01(15))
    End Sub

#End Region

#Region "Job parameters: add/delete and copy"

    ' Ticks the check box of the row of number n (1 to 99) in the add/delete or copy dialog's sheet:
    ' five groups of twenty under a header row each.
    Private Shared Sub TickNumber(ByVal dlg As Form, ByVal n As Integer)
        Dim row As Integer = (n - 1) \ 20 * 21 + (n - 1) Mod 20 + 1
        Find(Of FarPoint.Win.Spread.FpSpread)(dlg, "FpSpread").ActiveSheet.SetValue(row, 1, True)
    End Sub

    ''' <summary>
    ''' Add/Delete adds jobs 1 and 2 (the dialog lists the jobs and their use), the copy button of job 1
    ''' copies its edited name to job 2, and OK keeps both in the project's file.
    ''' </summary>
    <Fact>
    Public Sub JobIsAddedCopiedAndKeptInTheProject()
        NewProject()
        Dim frm As frmJobParameterSetup = OpenFromTree(Of frmJobParameterSetup)(12)
        Dim spread As FarPoint.Win.Spread.FpSpread = Find(Of FarPoint.Win.Spread.FpSpread)(frm, "FpSpread")
        Assert.Equal(0, GL_System.Project(0).Spindle(0).JobUse(0))

        m_Steps.Enqueue(Function()
                            Dim dlg As frmVariousParameterNew = Dialog(Of frmVariousParameterNew)()
                            If dlg Is Nothing Then Return False
                            Dim sheet As FarPoint.Win.Spread.SheetView = Find(Of FarPoint.Win.Spread.FpSpread)(dlg, "FpSpread").ActiveSheet
                            Assert.Equal("JOB 1 - 20", CStr(sheet.GetValue(0, 0)))
                            Assert.Equal(False, sheet.GetValue(1, 1))
                            TickNumber(dlg, 1)
                            TickNumber(dlg, 2)
                            Find(Of Button)(dlg, "OK_Button").PerformClick()
                            Return True
                        End Function)
        Find(Of Button)(frm, "Btn_AddDel").PerformClick()
        Pump()
        Assert.Empty(m_Steps)
        Assert.True(spread.ActiveSheet.Columns(5).Visible)

        ' job 1's name (row 2, column 3), then its copy button (row 0) to job 2
        TypeIntoCell(spread, 2, 3, "FRONT")
        m_Steps.Enqueue(Function()
                            Dim dlg As frmVariousParameterCopy = Dialog(Of frmVariousParameterCopy)()
                            If dlg Is Nothing Then Return False
                            Assert.Equal("1", Find(Of TextBox)(dlg, "TextBoxMoto").Text)
                            TickNumber(dlg, 2)
                            Find(Of Button)(dlg, "ButtonExec").PerformClick()
                            Return True
                        End Function)
        ClickCell(spread, 0, 3)
        Pump()
        Assert.Empty(m_Steps)
        Assert.Equal("FRONT", CStr(spread.ActiveSheet.GetValue(2, 5)))

        Find(Of Button)(frm, "OK_Button").PerformClick()
        Pump()
        Assert.Equal(1, GL_System.Project(0).Spindle(0).JobUse(1))
        Assert.Equal("FRONT", GL_System.Project(0).Spindle(0).JobPara.Job(1).JOB01_JOB_NAME)
        With SaveAndReadBack().Spindle(0)
            Assert.Equal(1, .JobUse(1))
            Assert.Equal("FRONT", .JobPara.Job(1).JOB01_JOB_NAME)
        End With
    End Sub

#End Region

#Region "Screens used as a user uses them"

    ''' <summary>
    ''' The ToolsNet fields entered in turn as the user clicks or tabs into them: each shows its
    ''' range, and the typed values are kept with OK.
    ''' </summary>
    <Fact>
    Public Sub ToolsNetFieldsShowTheirRangeAndKeepTypedValues()
        NewProject(Nothing, Enum_ControllerType.Handy2000Lite)
        Dim frm As frmToolsNetSetup = OpenFromTree(Of frmToolsNetSetup)(40)
        frm.CheckboxUsed.Checked = True
        frm.txtIpAddress.Select()
        Pump()
        Assert.Equal("Range: 0.0.0.0 - 255.255.255.255", frm.StatusLbl.Text)
        frm.txtIpAddress.Text = "192.168.0.9"
        frm.UNumPimPort.Select()
        Pump()
        Assert.Equal("Range: 0 - 65535", frm.StatusLbl.Text)
        frm.UNumPimPort.Text = "6001"
        frm.UNumEH2Port.Select()
        Pump()
        frm.btnOK.PerformClick()
        Pump()
        With GL_System.Project(0).Spindle(0).ToolsNetSetupData
            Assert.Equal({1, 6001, 192, 9}, {.ToolsNetSel, .PIMPortNumber, .ToolsNetIpAdd1, .ToolsNetIpAdd4})
        End With
    End Sub

    ' Tab pressed as the message loop hands it on: to the focused control first, then its form.
    Private Sub PressTab(ByVal field As Control)
        Dim c As Control = field
        Do Until c.Focused
            c = c.Controls.Cast(Of Control)().First(Function(k) k.ContainsFocus)
        Loop
        c.PreProcessMessage(Message.Create(c.Handle, &H100, New IntPtr(Keys.Tab), IntPtr.Zero))
        Pump()
    End Sub

    ''' <summary>
    ''' A wrong PIM IP address left with Tab gives one message, the old address comes
    ''' back and the focus returns to it, the program goes on; a port above its range gives its
    ''' range.
    ''' </summary>
    <Fact>
    Public Sub ToolsNetWrongEntryLeftWithTabIsPutBack()
        NewProject(Nothing, Enum_ControllerType.Handy2000Lite)
        Dim frm As frmToolsNetSetup = OpenFromTree(Of frmToolsNetSetup)(40)
        frm.CheckboxUsed.Checked = True
        frm.txtIpAddress.Select()
        Pump()
        frm.txtIpAddress.Text = "300.1.1.1"
        PressTab(frm.txtIpAddress)
        Assert.Equal({gMsgBoxData(gcMsg.Message03).Split(","c)(4)}, m_Messages)
        Assert.Equal("0.0.0.0", frm.txtIpAddress.Text)
        Assert.True(frm.txtIpAddress.Focused)
        Assert.True(frm.Visible)
        m_Messages.Clear()
        frm.UNumPimPort.Select()
        Pump()
        frm.UNumPimPort.Text = "70000"
        PressTab(frm.UNumPimPort)
        Assert.Equal(1, m_Messages.Count)
        Assert.EndsWith("[0 - 65535]", m_Messages(0))
        Assert.True(frm.UNumPimPort.ContainsFocus)
    End Sub

    ''' <summary>
    ''' Jobs 1 to 3 added and kept with OK show again when the screen is opened anew, and OK there
    ''' keeps all three.
    ''' </summary>
    <Fact>
    Public Sub JobsShowAgainWhenTheScreenIsReopened()
        NewProject()
        Dim frm As frmJobParameterSetup = OpenFromTree(Of frmJobParameterSetup)(12)
        m_Steps.Enqueue(Function()
                            Dim dlg As frmVariousParameterNew = Dialog(Of frmVariousParameterNew)()
                            If dlg Is Nothing Then Return False
                            For n As Integer = 1 To 3
                                TickNumber(dlg, n)
                            Next
                            Find(Of Button)(dlg, "OK_Button").PerformClick()
                            Return True
                        End Function)
        frm.Btn_AddDel.PerformClick()
        Pump()
        frm.OK_Button.PerformClick()
        Pump()
        frm.Close()
        Pump()

        frm = OpenFromTree(Of frmJobParameterSetup)(12)
        Dim sheet As FarPoint.Win.Spread.SheetView = frm.FpSpread.ActiveSheet
        Assert.Equal({True, True, True}, {3, 5, 7}.Select(Function(c) sheet.Columns(c).Visible).ToArray())
        frm.OK_Button.PerformClick()
        Pump()
        Assert.Equal({1, 1, 1}, GL_System.Project(0).Spindle(0).JobUse.Take(3).ToArray())
    End Sub

    ''' <summary>
    ''' Job 1, called by an ID info area, taken off in Add/Delete: OK refuses with message 87, and
    ''' job 1 stays in the project with its parameters.
    ''' </summary>
    <Fact>
    Public Sub JobCalledByAnIDAreaIsNotRemovedAndKeepsItsParameters()
        NewProject()
        Dim frm As frmJobParameterSetup = OpenFromTree(Of frmJobParameterSetup)(12)
        m_Steps.Enqueue(Function()
                            Dim dlg As frmVariousParameterNew = Dialog(Of frmVariousParameterNew)()
                            If dlg Is Nothing Then Return False
                            TickNumber(dlg, 1)
                            Find(Of Button)(dlg, "OK_Button").PerformClick()
                            Return True
                        End Function)
        frm.Btn_AddDel.PerformClick()
        Pump()
        TypeIntoCell(frm.FpSpread, 2, 3, "FRONT")
        frm.OK_Button.PerformClick()
        Pump()

        ' ID info area 1 calls job 1: the first item after "no setting" in the job list
        Dim ids As frmIDAreaAssign = OpenFromTree(Of frmIDAreaAssign)(28)
        Dim spread As FarPoint.Win.Spread.FpSpread = Find(Of FarPoint.Win.Spread.FpSpread)(ids, "SpreadIDInfo")
        TypeIntoCell(spread, 0, 0, "ID0000000000000000000000000000000000".Substring(0, Math.Max(intS_PRM_ID_POSITIONLength, 2)))
        spread.ActiveSheet.SetValue(0, 3, 1)
        Find(Of Button)(ids, "OK_Button").PerformClick()
        Pump()
        Assert.Equal(1, GL_System.Project(0).Spindle(0).IdInfo.IDInfoArea(0).ID_AREA1_JOB)

        m_Messages.Clear()
        m_Steps.Enqueue(Function()
                            Dim dlg As frmVariousParameterNew = Dialog(Of frmVariousParameterNew)()
                            If dlg Is Nothing Then Return False
                            Find(Of FarPoint.Win.Spread.FpSpread)(dlg, "FpSpread").ActiveSheet.SetValue(1, 1, False)
                            Find(Of Button)(dlg, "OK_Button").PerformClick()
                            Return True
                        End Function)
        frm.Btn_AddDel.PerformClick()
        Pump()
        frm.OK_Button.PerformClick()
        Pump()
        Assert.Equal(String.Format(gMsgBoxData(87).Split(","c)(4), 1), m_Messages.Last)
        Assert.Equal(1, GL_System.Project(0).Spindle(0).JobUse(0))
        Assert.Equal("FRONT", GL_System.Project(0).Spindle(0).JobPara.Job(0).JOB01_JOB_NAME)
    End Sub

    ''' <summary>
    ''' The fieldbus screen lists its four kinds of signals; an internal input bit assigned to the
    ''' input map and a one-word output datum assigned to the output map come back as assigned
    ''' when the screen is opened again after OK.
    ''' </summary>
    <Fact>
    Public Sub FieldbusAssignmentComesBackAsAssigned()
        NewProject()
        Dim frm As frmFieldBusIOAssign = OpenFromTree(Of frmFieldBusIOAssign)(27)
        ' the list header names the list shown (the first one unless a focused option took over)
        Assert.Equal(frm.Controls.OfType(Of RadioButton)().Single(Function(r) r.Checked).Text, frm.LabelPushName.Text)
        Assert.Equal("64", frm.LabelCntINMax.Text)
        Dim lists() As FarPoint.Win.Spread.SheetView = {frm.FpSpread_InsideINIO, frm.FpSpread_InsideINData, frm.FpSpread_InsideOUTIO, frm.FpSpread_InsideOUTData}
        Assert.Equal({"Start", "ID number", "Ready", "Final torque"}, lists.Select(Function(l) CStr(l.GetValue(0, 0))).ToArray())

        frm.RadioButtonInsideINIO.Checked = True
        frm.FpSpread_InsideINIO.SetActiveCell(0, 0)
        frm.FpSpread_FieldbusIN.SetActiveCell(0, 15)
        frm.ButtonToIn1.PerformClick()
        frm.TabControl1.SelectedIndex = 1
        frm.RadioButtonInsideOUTDATA.Checked = True
        frm.FpSpread_InsideOUTData.SetActiveCell(0, 0)
        frm.FpSpread_FieldbusOUT.SetActiveCell(0, 0)
        frm.ButtonToIn1.PerformClick()
        frm.OK_Button.PerformClick()
        Pump()
        frm.Close()
        Pump()

        frm = OpenFromTree(Of frmFieldBusIOAssign)(27)
        Assert.Equal("Start", CStr(frm.FpSpread_FieldbusIN.GetValue(0, 15)))
        Assert.Equal("Final torque", CStr(frm.FpSpread_FieldbusOUT.GetValue(0, 0)))
        Assert.Equal(1, frm.FpSpread_FieldbusOUT.Cells(0, 0).RowSpan)
    End Sub

#End Region

#Region "Multi-channel parameters"

    ''' <summary>
    ''' Add/Delete adds multi-channel 1, its name is typed on the sheet (row 2, its column 3), and
    ''' OK keeps both in the project's file.
    ''' </summary>
    <Fact>
    Public Sub MultiChannelIsAddedAndKeptInTheProject()
        NewProject()
        Dim frm As frmMultiChannelParameterSetup = OpenFromTree(Of frmMultiChannelParameterSetup)(11)
        Dim spread As FarPoint.Win.Spread.FpSpread = Find(Of FarPoint.Win.Spread.FpSpread)(frm, "FpSpread")
        m_Steps.Enqueue(Function()
                            Dim dlg As frmVariousParameterNew = Dialog(Of frmVariousParameterNew)()
                            If dlg Is Nothing Then Return False
                            Assert.Equal("CH 1 - 20", CStr(Find(Of FarPoint.Win.Spread.FpSpread)(dlg, "FpSpread").ActiveSheet.GetValue(0, 0)))
                            TickNumber(dlg, 1)
                            Find(Of Button)(dlg, "OK_Button").PerformClick()
                            Return True
                        End Function)
        Find(Of Button)(frm, "Button2").PerformClick()
        Pump()
        Assert.Empty(m_Steps)
        Assert.True(spread.ActiveSheet.Columns(3).Visible)

        TypeIntoCell(spread, 2, 3, "MCH-A")
        Find(Of Button)(frm, "OK_Button").PerformClick()
        Pump()
        With GL_System.Project(0).Spindle(0)
            Assert.Equal({1, 1}, {.ChUse(0), .MuChPara(0).iChannel})
            Assert.Equal("MCH-A", .ProgPara.CH(0).CH01_CHANNEL_NAME)
        End With
        With SaveAndReadBack().Spindle(0)
            Assert.Equal({1, 1}, {.ChUse(0), .MuChPara(0).iChannel})
            Assert.Equal("MCH-A", .ProgPara.CH(0).CH01_CHANNEL_NAME)
        End With
    End Sub

#End Region

#Region "Trace arm"

    ' A project whose spindle has a trace arm (its table select is not NONE), so the tree shows the
    ' trace-arm screens.
    Private Sub NewTraceArmProject(Optional ByVal prepare As Action = Nothing)
        NewProject(Sub()
                       GL_System.Project(0).Spindle(0).TraceArmSysPara.S_PRM_TABLE_SELECT = 1
                       If prepare IsNot Nothing Then prepare()
                   End Sub)
    End Sub

    <Fact>
    Public Sub TraceArmSystemInformationIsReadFromTheController()
        Dim ctl As Hnr2KController.Hnr2KController = StartController()
        Try
            ' the arm's X offset (holding register 240)
            ctl.Register.HReg(240).Value = 12
            NewTraceArmProject(Sub() PointAt(ctl))
            Dim frm As frmTraceArmSystemSetup = OpenFromTree(Of frmTraceArmSystemSetup)(37, 32)
            Dim sheet As FarPoint.Win.Spread.SheetView = Find(Of FarPoint.Win.Spread.FpSpread)(frm, "FpSpread1").ActiveSheet
            Assert.Equal(0, CInt(sheet.GetValue(0, 0)))
            Find(Of Button)(frm, "btnUpdate").PerformClick()
            Pump()
            Assert.Empty(m_Messages)
            Assert.Equal(12, CInt(sheet.GetValue(0, 0)))
            Assert.Equal(12, CInt(SaveAndReadBack().Spindle(0).TraceArmSysInfo.TCU_COORDINATE_OFFSET_DATA_X))
        Finally
            ctl.Stop()
        End Try
    End Sub

    ''' <summary>
    ''' A length out of its range (100 - 3000) is refused with the program's message and the cell
    ''' keeps its value; one in range is kept in the project's file with OK.
    ''' </summary>
    <Fact>
    Public Sub TraceArmSystemParameterIsCheckedAndKept()
        NewTraceArmProject()
        Dim frm As frmTraceArmSystemParameterSetup = OpenFromTree(Of frmTraceArmSystemParameterSetup)(33, 32)
        Dim spread As FarPoint.Win.Spread.FpSpread = Find(Of FarPoint.Win.Spread.FpSpread)(frm, "FpSpread1")
        Dim before As Object = spread.ActiveSheet.GetValue(2, 3)
        Assert.Equal(CInt(GL_System.Project(0).Spindle(0).TraceArmSysPara.S_PRM_LENGTH1), CInt(before))

        TypeIntoCell(spread, 2, 3, "5000")
        Assert.Equal(1, m_Messages.Count)
        Assert.EndsWith("100 - 3000", m_Messages(0))
        Assert.Equal(CInt(before), CInt(spread.ActiveSheet.GetValue(2, 3)))

        TypeIntoCell(spread, 2, 3, "450")
        Find(Of Button)(frm, "OK_Button").PerformClick()
        Pump()
        Assert.Equal(450, CInt(GL_System.Project(0).Spindle(0).TraceArmSysPara.S_PRM_LENGTH1))
        Assert.Equal(450, CInt(SaveAndReadBack().Spindle(0).TraceArmSysPara.S_PRM_LENGTH1))
    End Sub

#End Region

#Region "Result items and ID areas"

    ''' <summary>
    ''' A free result item is assigned to the stored list; OK sends the assignment to the controller
    ''' (the stand-in) and keeps it in the project's file.
    ''' </summary>
    <Fact>
    Public Sub ResultItemIsAssignedAndKeptInTheProject()
        Dim ctl As Hnr2KController.Hnr2KController = StartController()
        Try
            NewProject(Sub() PointAt(ctl))
            Dim frm As frmFasteningResultAssign = OpenFromTree(Of frmFasteningResultAssign)(26)
            Dim inSheet As FarPoint.Win.Spread.SheetView = Find(Of FarPoint.Win.Spread.FpSpread)(frm, "FpSpreadSheetIN1").ActiveSheet
            Dim outSheet As FarPoint.Win.Spread.SheetView = Find(Of FarPoint.Win.Spread.FpSpread)(frm, "FpSpreadSheetOUT1").ActiveSheet
            Dim before As Integer = GL_System.Project(0).Spindle(0).ResultAssign.DataA.Count(Function(d) d <> 0)
            ' the first item not yet stored (its row shows the empty text)
            Dim row As Integer = Enumerable.Range(0, inSheet.RowCount).First(Function(r) CStr(inSheet.GetValue(r, 0)) = "-")
            outSheet.SetActiveCell(row, 0)
            outSheet.AddSelection(row, 0, 1, 1)
            Find(Of Button)(frm, "ButtonToIn1").PerformClick()
            Assert.Equal(CStr(outSheet.GetValue(row, 0)), CStr(inSheet.GetValue(row, 0)))

            Find(Of Button)(frm, "OK_Button").PerformClick()
            Pump()
            Assert.Equal(before + 1, GL_System.Project(0).Spindle(0).ResultAssign.DataA.Count(Function(d) d <> 0))
            Assert.Equal(GL_System.Project(0).Spindle(0).ResultAssign.DataA, SaveAndReadBack().Spindle(0).ResultAssign.DataA)
        Finally
            ctl.Stop()
        End Try
    End Sub

    ''' <summary>
    ''' An ID without a channel, multi-channel or job is refused with the program's message; with
    ''' channel 1 it is kept in the project's file with OK.
    ''' </summary>
    <Fact>
    Public Sub IDAreaIsCheckedAndKept()
        NewProject(Sub() GL_System.Project(0).Spindle(0).ChUse(0) = 1)
        Dim frm As frmIDAreaAssign = OpenFromTree(Of frmIDAreaAssign)(28)
        Dim spread As FarPoint.Win.Spread.FpSpread = Find(Of FarPoint.Win.Spread.FpSpread)(frm, "SpreadIDInfo")
        Assert.Equal(100, spread.ActiveSheet.RowCount)
        ' an ID as long as the system parameters' ID positions ask
        Dim id As String = "ID0000000000000000000000000000000000".Substring(0, Math.Max(intS_PRM_ID_POSITIONLength, 2))
        TypeIntoCell(spread, 0, 0, id)
        Find(Of Button)(frm, "OK_Button").PerformClick()
        Pump()
        Assert.Equal(2, m_Messages.Count)
        Assert.Equal(gMsgBoxData(83).Split(","c)(4), m_Messages(1))
        Assert.Equal("", GL_System.Project(0).Spindle(0).IdInfo.IDInfoArea(0).ID_AREA1_ID)

        ' channel 1: the first item after "no setting" in the channel list
        spread.ActiveSheet.SetValue(0, 1, 1)
        Find(Of Button)(frm, "OK_Button").PerformClick()
        Pump()
        Assert.Equal(id, GL_System.Project(0).Spindle(0).IdInfo.IDInfoArea(0).ID_AREA1_ID)
        Assert.Equal(1, GL_System.Project(0).Spindle(0).IdInfo.IDInfoArea(0).ID_AREA1_CHANNEL)
        With SaveAndReadBack().Spindle(0).IdInfo.IDInfoArea(0)
            Assert.Equal(id, .ID_AREA1_ID)
            Assert.Equal(1, .ID_AREA1_CHANNEL)
        End With
    End Sub

#End Region

#Region "Result item picker"

    ''' <summary>
    ''' The torque curve history's Assign button opens the modal result item picker on its own
    ''' assignment (ResultAssign4); an item assigned there is kept in the project with OK.
    ''' </summary>
    <Fact>
    Public Sub HistoryResultItemIsAssignedInThePicker()
        NewProject()
        Dim history As frmTorqueCurveHistory = OpenFromTree(Of frmTorqueCurveHistory)(18)
        Dim before As Integer = GL_System.Project(0).Spindle(0).ResultAssign4.DataA.Count(Function(d) d <> 0)
        m_Steps.Enqueue(Function()
                            Dim dlg As frmFasteningResultAssign2 = Dialog(Of frmFasteningResultAssign2)()
                            If dlg Is Nothing Then Return False
                            Dim inSheet As FarPoint.Win.Spread.SheetView = Find(Of FarPoint.Win.Spread.FpSpread)(dlg, "FpSpreadSheetIN1").ActiveSheet
                            Dim outSheet As FarPoint.Win.Spread.SheetView = Find(Of FarPoint.Win.Spread.FpSpread)(dlg, "FpSpreadSheetOUT1").ActiveSheet
                            Dim row As Integer = Enumerable.Range(0, inSheet.RowCount).First(Function(r) CStr(inSheet.GetValue(r, 0)) = "-")
                            outSheet.SetActiveCell(row, 0)
                            outSheet.AddSelection(row, 0, 1, 1)
                            Find(Of Button)(dlg, "ButtonToIn1").PerformClick()
                            ' OK asks first: clicked once this step is over, so the timer answers
                            dlg.BeginInvoke(New Action(AddressOf Find(Of Button)(dlg, "OK_Button").PerformClick))
                            Return True
                        End Function)
        Find(Of Button)(history, "ButtonAssign").PerformClick()
        Pump()
        Assert.Empty(m_Steps)
        Assert.Equal(before + 1, GL_System.Project(0).Spindle(0).ResultAssign4.DataA.Count(Function(d) d <> 0))
        Assert.Equal(1, GL_System.Project(0).Update)
    End Sub

#End Region

#Region "Trace job teaching"

    ''' <summary>
    ''' Teaching step 1 of trace job 1 against the controller (the stand-in holds the arm at a
    ''' position and reports the step and the teaching done): the taught position shows on the
    ''' sheet, goes on the trace fastening monitor, and OK keeps it in the project's file.
    ''' </summary>
    <Fact>
    Public Sub TraceJobStepIsTaughtAndKept()
        Dim ctl As Hnr2KController.Hnr2KController = StartController()
        Try
            With ctl.Register
                .ExMF(0, 64).Value = 1          ' table select: the arm is there
                .IReg(1680).Value = 120         ' X, Y, Z
                .IReg(1681).Value = 45
                .IReg(1682).Value = 7
                .IReg(1691).Value = 1           ' the step the arm is at
                .ISts(196).Value = 1            ' step taught
                .ISts(195).Value = 1            ' teaching done
            End With
            NewTraceArmProject(Sub()
                                   PointAt(ctl)
                                   ' channels are called by job (teaching needs it)
                                   GL_System.Project(0).Spindle(0).SysParaPrev.S_PRM_CH_CONT_SELECT = 2
                                   GL_System.Project(0).Spindle(0).TraceJobUse(0) = 1
                               End Sub)
            Dim frm As frmTraceJobParameterSetup = OpenFromTree(Of frmTraceJobParameterSetup)(34, 32)
            Dim spread As FarPoint.Win.Spread.FpSpread = Find(Of FarPoint.Win.Spread.FpSpread)(frm, "FpSpread1")
            Find(Of ComboBox)(frm, "comboSelectJOBNo").SelectedIndex = 0
            Pump()

            ' the Teach button of step 1 (row 1, column 2)
            ClickCell(spread, 1, 2)
            Dim until As DateTime = DateTime.Now.AddSeconds(20)
            Do While Find(Of Button)(frm, "OK_Button").Enabled = False AndAlso DateTime.Now < until
                Pump()
            Loop
            Assert.Empty(m_Messages)
            Assert.Equal({"120", "45", "7"}, {3, 4, 5}.Select(Function(c) CStr(spread.ActiveSheet.GetValue(1, 3 + c))).ToArray())

            Assert.Equal(1, GL_System.Project(0).Spindle(0).TraceFastenMonitorData.Update)

            Find(Of Button)(frm, "OK_Button").PerformClick()
            Pump()
            With SaveAndReadBack().Spindle(0).TraceJobPara.Job(0).JobStep(0)
                Assert.Equal({120, 45, 7}, {CInt(.JOB01_STEP01_XPOS), CInt(.JOB01_STEP01_YPOS), CInt(.JOB01_STEP01_ZPOS)})
            End With
        Finally
            ctl.Stop()
        End Try
    End Sub

    ''' <summary>
    ''' A trace job whose start time the user clears: OK keeps the start time the job had.
    ''' </summary>
    <Fact>
    Public Sub TraceJobKeepsItsStartTimeWhenTheFieldIsCleared()
        NewTraceArmProject(Sub() GL_System.Project(0).Spindle(0).TraceJobUse(0) = 1)
        Dim frm As frmTraceJobParameterSetup = OpenFromTree(Of frmTraceJobParameterSetup)(34, 32)
        Find(Of ComboBox)(frm, "comboSelectJOBNo").SelectedIndex = 0
        Pump()
        Dim startTime As TextBox = Find(Of TextBox)(frm, "txtStartTime")
        Dim shown As String = startTime.Text
        startTime.Text = ""
        Find(Of Button)(frm, "OK_Button").PerformClick()
        Pump()
        Assert.Equal(shown, CStr(GL_System.Project(0).Spindle(0).TraceJobPara.Job(0).JOB01_START_WAIT_TIME))
    End Sub

#End Region

End Class
