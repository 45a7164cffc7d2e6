Imports Xunit
Imports ZenvaLia
Imports ZenvaLia.MdlHNRHeader

''' <summary>
''' 005_ZenvaLia, the Online menu: connection settings, read, write, verify, clear and
''' time, through the program's main window and its dialogs against the controller stand-in
''' (stubs/Hnr2KController) on a free loopback port. The program's own connection settings
''' (GL_InitIni: LAN, 127.0.0.1 and the port; the LAN list) point it there. A timer on the test
''' thread plays the user: it fills and clicks the dialogs and answers the message boxes.
''' </summary>
Public Class OnlineTests
    Implements IDisposable

    Private Const ID As Integer = 1
    Private ReadOnly ctl As Hnr2KController.Hnr2KController
    ' Texts of the message boxes shown, in order
    Private ReadOnly shown As New List(Of String)
    ' Exceptions thrown in the program's event handlers
    Private ReadOnly faults As New List(Of Exception)
    Private ReadOnly onFault As Threading.ThreadExceptionEventHandler = Sub(s, e) faults.Add(e.Exception)

    Private Shared ReadOnly Property Main As frmMdiMain
        Get
            Return Global.ZenvaLia.My.MyProject.Forms.frmMdiMain
        End Get
    End Property

    Public Sub New()
        ctl = Hnr2KController.Hnr2KController.Start(FreePort())
        AddHandler Application.ThreadException, onFault
        ' Load of the main window starts the program: database, settings, GL_System.
        DisposeMenusWith(Main)
        Main.Show()
        If faults.Count > 0 Then Throw New Exception("in the program: " & faults(0).ToString, faults(0))
        GL_UserLevel = 3
        GL_InitIni.COMM_FLAG = PORT_MODE_LAN
        GL_InitIni.COMM_IP = "127.0.0.1"
        GL_InitIni.COMM_PORTHNR = ctl.Port
        GL_StartIni.DOWNLOAD_PORT = PORT_MODE_LAN
        GL_StartIni.DOWNLOAD_SEL = 0
        ReDim GL_LanCfg(0)
        GL_LanCfg(0).Name = "STAND-IN"
        GL_LanCfg(0).IPAddress = "127.0.0.1"
        GL_LanCfgCnt = 1
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' Closing asks to save each changed project: No.
        Drive(Sub() Main.Close(), Reply(Of frmMsgBox)(Sub(f) f.DialogResult = DialogResult.No, optional:=True))
        Main.Dispose()
        RemoveHandler Application.ThreadException, onFault
        ctl.Stop()
    End Sub

#Region "The user"

    ' A step of the user: True once it has acted.
    Private Delegate Function UserStep() As Boolean

    ' Runs act, which may open modal dialogs and message boxes, while a timer on this thread takes
    ' the steps in turn; a message box that no step takes is noted and answered Yes (OK). Waits
    ' until every step has been taken (non-modal windows) or 60 s have passed.
    Private Sub Drive(ByVal act As Action, ByVal ParamArray steps() As UserStep)
        Dim i As Integer = 0
        Dim until As DateTime = DateTime.Now.AddSeconds(60)
        Dim late As Boolean = False
        Dim t As New Timer With {.Interval = 50}
        AddHandler t.Tick, Sub()
                               If i < steps.Length AndAlso steps(i)() Then
                                   i += 1
                               Else
                                   Dim mb As Form = MessageBoxOpen()
                                   If mb IsNot Nothing Then Answer(mb, DialogResult.Yes)
                               End If
                               ' Out of time: close what is open so the test ends
                               If DateTime.Now > until AndAlso MessageBoxOpen() Is Nothing Then
                                   late = True
                                   For Each f As Form In OpenDialogs()
                                       f.DialogResult = DialogResult.Cancel
                                   Next f
                               End If
                           End Sub
        t.Start()
        Try
            act()
            Do While i < steps.Length AndAlso DateTime.Now < until
                Application.DoEvents()
                Threading.Thread.Sleep(10)
            Loop
        Finally
            t.Stop()
            t.Dispose()
        End Try
        If faults.Count > 0 Then Throw New Exception("in the program: " & faults(0).ToString, faults(0))
        Assert.True(i = steps.Length AndAlso Not late, "steps taken: " & i.ToString & " of " & steps.Length.ToString & "; messages: " & String.Join(" | ", shown))
    End Sub

    Private Shared Function OpenDialogs() As List(Of Form)
        Dim l As New List(Of Form)
        For Each f As Form In Application.OpenForms
            If f.Visible AndAlso f.Modal AndAlso f.GetType.Name <> "MessageBoxForm" Then l.Add(f)
        Next f
        Return l
    End Function

    Private Shared Function MessageBoxOpen() As Form
        For Each f As Form In Application.OpenForms
            If f.GetType.Name = "MessageBoxForm" AndAlso f.Visible Then Return f
        Next f
        Return Nothing
    End Function

    Private Sub Answer(ByVal mb As Form, ByVal r As DialogResult)
        shown.Add(CStr(mb.GetType.GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(mb)))
        mb.DialogResult = r
    End Sub

    ' The text of the program's message n (MsgBoxData: no, kind, type, caption, text)
    Private Shared Function Msg(ByVal n As Integer) As String
        Return gMsgBoxData(n).Split(","c)(4).Trim
    End Function

    ' Step: the open window of type T is handed to act (posted, so the step never blocks);
    ' optional: also taken when no such window opens.
    Private Function Reply(Of T As Form)(ByVal act As Action(Of T), Optional ByVal [optional] As Boolean = False) As UserStep
        Return Function()
                   For Each f As Form In Application.OpenForms
                       If TypeOf f Is T AndAlso f.Visible AndAlso MessageBoxOpen() Is Nothing Then
                           Dim g As T = CType(f, T)
                           f.BeginInvoke(New MethodInvoker(Sub()
                                                               Try
                                                                   act(g)
                                                               Catch ex As Exception
                                                                   faults.Add(ex)
                                                               End Try
                                                           End Sub))
                           Return True
                       End If
                   Next f
                   Return [optional] AndAlso Application.OpenForms.Count <= 1
               End Function
    End Function

    ' Step: a message box with the program's message n (its {0} filled with arg), answered r
    Private Function Expect(ByVal n As Integer, Optional ByVal r As DialogResult = DialogResult.OK, Optional ByVal arg As String = "") As UserStep
        Return Function()
                   Dim mb As Form = MessageBoxOpen()
                   If mb Is Nothing Then Return False
                   Answer(mb, r)
                   Return shown(shown.Count - 1).Trim = String.Format(Msg(n), arg)
               End Function
    End Function

    ' Step: wait until cond holds
    Private Shared Function Until(ByVal cond As Func(Of Boolean)) As UserStep
        Return Function() cond()
    End Function

#End Region

#Region "Reading the controller directly"

    Private Shared Function FreePort() As Integer
        Dim l As New Net.Sockets.TcpListener(Net.IPAddress.Loopback, 0)
        l.Start()
        Dim port As Integer = CType(l.LocalEndpoint, Net.IPEndPoint).Port
        l.Stop()
        Return port
    End Function

    ' Runs body with a connection of its own to the controller (the program's port is closed).
    Private Sub WithController(ByVal body As Action(Of Hnr2K.mbHnr2K))
        Dim hnr As New Hnr2K.mbHnr2K(New Modbus.modMbRegister(&H802F, &H4FF, &H810F, &H8100, &H52, &HFFFF), Hnr2K.mbHnr2K.MODE_TCPIP)
        Try
            hnr.MbMaster.WaitRecvTimerT = 3000
            hnr.SetTcpPortParam("127.0.0.1", ctl.Port.ToString)
            Dim ok As Boolean = False
            ' The controller takes the next client once the program has left.
            For n As Integer = 1 To 20
                If hnr.OpenPort() AndAlso New Hnr2K.mbSysInfo(hnr, ID).ReadSysInfo(ID) Then ok = True : Exit For
                hnr.ClosePort()
                Threading.Thread.Sleep(100)
            Next n
            Assert.True(ok)
            body(hnr)
        Finally
            hnr.ClosePort()
            hnr.Dispose()
        End Try
    End Sub

#End Region

    ' Online > Read with the stand-in chosen: a new project from the controller, then the steps
    ' given. Returns its index.
    Private Function ReadNewProject(ByVal ParamArray more() As UserStep) As Integer
        Dim cnt As Integer = GL_System.ProjectCnt
        Drive(Sub() Main.ONLINEMENU_READ.PerformClick(),
              {Reply(Of frmDownload)(Sub(f)
                                        f.RadioButtonLAN.Checked = True
                                        f.ComboBoxLan.SelectedIndex = 0
                                        f.OK_Button.PerformClick()
                                    End Sub)}.Concat(more).ToArray())
        Assert.True(cnt + 1 = GL_System.ProjectCnt, "no new project; messages: " & String.Join(" | ", shown))
        Return CInt(Main.TabControlProject.TabPages(Main.TabControlProject.SelectedIndex).Tag)
    End Function

    ' Online > Read from a stand-in of the given type instead of the Lite one, then body with the
    ' project's index; the stand-in stops after body.
    Private Sub WithProjectReadFrom(ByVal kind As Hnr2KController.Hnr2KController.ENUM_CTRL_TYPE, ByVal body As Action(Of Integer))
        Dim other As Hnr2KController.Hnr2KController = Hnr2KController.Hnr2KController.Start(FreePort(), kind)
        Try
            GL_InitIni.COMM_PORTHNR = other.Port
            body(ReadNewProject())
        Finally
            other.Stop()
        End Try
    End Sub

    ' A click on the node gTreeViewMsg(caption) of project p's tree (below its first spindle)
    ' opens its screen.
    Private Sub ClickNode(ByVal p As Integer, ByVal caption As Integer)
        Dim tree As TreeView = GL_System.Project(p).TreeView1
        Dim node As TreeNode = tree.Nodes(0).Nodes.Cast(Of TreeNode).SelectMany(Function(n) {n}.Concat(n.Nodes.Cast(Of TreeNode))).First(Function(n) n.Text = gTreeViewMsg(caption))
        GetType(TreeView).GetMethod("OnNodeMouseClick", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(tree, {New TreeNodeMouseClickEventArgs(node, MouseButtons.Left, 1, 0, 0)})
    End Sub

    ''' <summary>
    ''' Job 1: the port settings take a new LAN device only with a valid IP address (message 3
    ''' otherwise), and a project's port becomes the device ticked there.
    ''' </summary>
    <Fact>
    Public Sub ConnectionSettings()
        Dim p As Integer = ReadNewProject()
        Dim enter As Func(Of String, UserStep) = Function(ip) Reply(Of frmConnectionPortSetup1)(Sub(f)
                                                                                                   f.TextBoxNm.Text = "SECOND"
                                                                                                   f.TextBoxIP.Text = ip
                                                                                                   f.OK_Button.PerformClick()
                                                                                               End Sub)
        Drive(Sub() Main.ONLINEMENU_PC.PerformClick(),
              Reply(Of frmConnectionPortSetup)(Sub(f) f.ButtonAdd.PerformClick()),
              enter("127.0.0"), Expect(3),
              enter(""), Expect(3),
              enter("127.0.0.2"),
              Until(Function() Not Application.OpenForms.OfType(Of frmConnectionPortSetup1).Any),
              Reply(Of frmConnectionPortSetup)(Sub(f)
                                                   Assert.Equal(2, f.FpSpreadIP_Sheet1.RowCount)
                                                   f.FpSpreadIP_Sheet1.Cells(1, 5).Value = True
                                                   f.OK_Button.PerformClick()
                                               End Sub))
        Assert.Equal({"127.0.0.1", "127.0.0.2"}, GL_LanCfg.Select(Function(c) c.IPAddress))
        With GL_System.Project(p)
            Assert.Equal({PORT_MODE_LAN, PORT_MODE_LAN}, {.Spindle(0).Port.Sw, .iniFile.COMM_FLAG})
            Assert.Equal({"127.0.0.2", "127.0.0.2", "SECOND"}, {.Spindle(0).Port.Lan.IPAddress, .iniFile.COMM_IP, .Spindle(0).Port.CName})
        End With
    End Sub

    ''' <summary>
    ''' A serial device whose port text is empty (the settings keep one so when its port number was
    ''' out of range) ticked in the port settings: OK takes it, as the first port.
    ''' </summary>
    <Fact>
    Public Sub ConnectionSettingsSerialWithoutPortText()
        ReDim GL_ComCfg(0)
        GL_ComCfg(0).Name = "OLD"
        GL_ComCfg(0).ComPort = ""
        GL_ComCfgCnt = 1
        Dim p As Integer = ReadNewProject()
        Drive(Sub() Main.ONLINEMENU_PC.PerformClick(),
              Reply(Of frmConnectionPortSetup)(Sub(f)
                                                   f.FpSpreadCOM_Sheet1.Cells(0, 2).Value = True
                                                   Try
                                                       f.OK_Button.PerformClick()
                                                   Finally
                                                       ' an OK that failed leaves the dialog open
                                                       If f.DialogResult <> DialogResult.OK Then f.Cancel_Button.PerformClick()
                                                   End Try
                                               End Sub),
              Until(Function() Not Application.OpenForms.OfType(Of frmConnectionPortSetup).Any))
        With GL_System.Project(p)
            Assert.Equal({PORT_MODE_SERIAL, 0, PORT_MODE_SERIAL}, {.Spindle(0).Port.Sw, .Spindle(0).Port.Com.Port, .iniFile.COMM_FLAG})
            Assert.Equal("OLD", .Spindle(0).Port.CName)
        End With
    End Sub

    ''' <summary>
    ''' Job 2: Online > Read fills a new project from the controller: its system information and
    ''' system parameters are the stand-in's.
    ''' </summary>
    <Fact>
    Public Sub ReadFromController()
        ctl.Register.ExMF(0, 1).Value = 2
        Dim p As Integer = ReadNewProject()
        With GL_System.Project(p)
            Assert.Equal(Hnr2KController.Hnr2KController.STR_CONTROLLER_TYPE, .Spindle(0).SysInfo.strControllerType)
            Assert.Equal(2, .Spindle(0).SysPara.S_PRM_UNIT)
            Assert.Equal("127.0.0.1", .Spindle(0).Port.Lan.IPAddress)
            Assert.Equal(ctl.Port, .iniFile.COMM_PORTHNR)
        End With
    End Sub

    ''' <summary>
    ''' The stand-in started as the other controller types the program tells apart (Lite, its
    ''' default, in the tests above): Online > Read makes a project of that type with the
    ''' stand-in's tool, and Online > Write sends it back.
    ''' </summary>
    <Theory>
    <InlineData(Hnr2KController.Hnr2KController.ENUM_CTRL_TYPE.Standard, Enum_ControllerType.Handy2000, Hnr2KController.Hnr2KController.STR_TOOL_TYPE)>
    <InlineData(Hnr2KController.Hnr2KController.ENUM_CTRL_TYPE.Cordless, Enum_ControllerType.Handy2000CordLess, Hnr2KController.Hnr2KController.STR_TOOL_TYPE_CORDLESS)>
    Public Sub ReadAndWriteEachControllerType(ByVal kind As Hnr2KController.Hnr2KController.ENUM_CTRL_TYPE, ByVal type As Enum_ControllerType, ByVal tool As String)
        WithProjectReadFrom(kind, Sub(p)
            Assert.Equal(type, GL_System.Project(p).ControllerType)
            Assert.Equal(tool, GL_System.Project(p).Spindle(0).SysInfo.strToolType)
            ' The controller holds no project name (message 34: write anyway).
            GL_System.Project(p).Spindle(0).SysPara.Update = 1
            Drive(Sub() Main.ONLINEMENU_WRITE.PerformClick(),
                  Reply(Of frmUpload)(Sub(f) f.OK_Button.PerformClick()),
                  Expect(34, DialogResult.Yes),
                  Until(Function() Not Application.OpenForms.OfType(Of frmUpload).Any))
            Assert.Single(shown)
            Assert.Equal(0, GL_System.Project(p).Spindle(0).SysPara.Update)
        End Sub)
    End Sub

    ''' <summary>
    ''' Read over USB: the FTDI driver (stand-in) finds no device, so the port is reported as not
    ''' opened and no project is made.
    ''' </summary>
    <Fact>
    Public Sub ReadOverUsbFindsNoDevice()
        Drive(Sub() Main.ONLINEMENU_READ.PerformClick(),
              Reply(Of frmDownload)(Sub(f)
                                        f.RadioButtonUSB.Checked = True
                                        f.OK_Button.PerformClick()
                                    End Sub),
              Until(Function() shown.Count > 0),
              Reply(Of frmDownload)(Sub(f) f.Cancel_Button.PerformClick()))
        Assert.Equal(String.Format(gCommonMsgData(3), "USB"), shown(0).Trim)
        Assert.Equal(0, GL_System.ProjectCnt)
    End Sub


    ''' <summary>
    ''' Job 3: Online > Write, "send selected" with every offered group ticked: the changed system
    ''' parameter, program, job and ID data reach the controller, the I/O lines are sent as
    ''' unassigned, and every group's change mark is cleared.
    ''' </summary>
    <Fact>
    Public Sub WriteToController()
        Dim p As Integer = ReadNewProject()
        With GL_System.Project(p).Spindle(0)
            .SysPara.S_PRM_UNIT = 1
            .ChUse(0) = 1
            .ProgPara.CH(0).CH01_CHANNEL_NAME = "CH-ONE"
            .JobUse(0) = 1
            .JobPara.Job(0).JOB01_JOB_NAME = "JOB-ONE"
            .IdInfo.IDInfoArea(0).ID_AREA1_ID = "VIN-1"
            .IdInfo.IDInfoArea(0).ID_AREA1_JOB = 1
        End With
        ' The unit differs from the controller's (message 19: Yes) and the result assignment is
        ' sent as well (message 144: Yes).
        Drive(Sub() Main.ONLINEMENU_WRITE.PerformClick(),
              Reply(Of frmUpload)(Sub(f)
                                      f.RadioButtonManu.Checked = True
                                      For Each cb As CheckBox In {f.CheckBoxSys, f.CheckBoxPro, f.CheckBoxJob, f.CheckBoxIO, f.CheckBoxAss, f.CheckBoxID,
                                                                  f.CheckBoxFieldbus, f.CheckBoxTraceJob, f.CheckBoxTraceArmSysInfo, f.CheckBoxTraceFasteningMoni, f.CheckBoxSocketTray}
                                          cb.Checked = cb.Visible
                                      Next cb
                                      f.OK_Button.PerformClick()
                                  End Sub),
              Expect(144, DialogResult.Yes),
              Until(Function() Not Application.OpenForms.OfType(Of frmUpload).Any))
        With GL_System.Project(p).Spindle(0)
            Assert.Equal({0, 0, 0, 0, 0, 0}, {.SysPara.Update, .ProgPara.CH(0).Update, .JobPara.Job(0).Update, .IOAssign.Update, .ResultAssign.Update, .IdInfo.Update})
        End With
        WithController(Sub(hnr)
                           Dim sp As New Hnr2K.mbSysParam(hnr, ID)
                           Assert.Equal(1, sp.ReadSysParam(ID, Hnr2K.mbHnr2K.Enum_ControllerType.Handy2000Lite))
                           Assert.Equal(1, sp.Item.Unit)
                           Dim pp As New Hnr2K.mbProgParam(hnr, False, ID)
                           Assert.Equal(1, pp.ReadProgParam(ID, 1))
                           Assert.Equal("CH-ONE", pp.Item.ChannelName.TrimEnd(ControlChars.NullChar))
                           Dim jp As New Hnr2K.mbJobParam(hnr, ID)
                           Assert.Equal(1, jp.ReadJobParam(ID, 1))
                           Assert.Equal("JOB-ONE", jp.Item.JobName.TrimEnd(ControlChars.NullChar))
                           Dim io As New Hnr2K.mbIoAssign(hnr, ID)
                           Assert.Equal(1, io.ReadIoAssign(ID))
                           Assert.Equal(&HFFFF, io.Item.CntIn(0))
                           Dim ida As New Hnr2K.mbIdAssign(hnr, False, ID)
                           Assert.Equal(1, ida.ReadIdAssign(ID))
                           Assert.Equal("VIN-1", ida.Item(1).Id.TrimEnd(ControlChars.NullChar))
                       End Sub)
    End Sub

    ''' <summary>
    ''' Online > Write to the Standard controller, "send selected" with the system and program
    ''' ticked, of a channel counting up, which that controller does not take (message 200):
    ''' nothing is sent, the ticked system parameters are not left marked as changed, and the
    ''' unticked fastening monitor's change stays marked for the next write.
    ''' </summary>
    <Fact>
    Public Sub WriteStoppedByACheckKeepsTheChangeMarks()
        WithProjectReadFrom(Hnr2KController.Hnr2KController.ENUM_CTRL_TYPE.Standard, Sub(p)
            With GL_System.Project(p).Spindle(0)
                .ChUse(0) = 1
                .ProgPara.CH(0).CH01_79_COUNTER_TYPE = 2    ' OK UP COUNT
                .ProgPara.CH(0).Update = 1
                .TraceFastenMonitorData.Update = 1
            End With
            Drive(Sub() Main.ONLINEMENU_WRITE.PerformClick(),
                  Reply(Of frmUpload)(Sub(f)
                                          f.RadioButtonManu.Checked = True
                                          For Each cb As CheckBox In {f.CheckBoxSys, f.CheckBoxPro, f.CheckBoxJob, f.CheckBoxIO, f.CheckBoxAss, f.CheckBoxID,
                                                                      f.CheckBoxFieldbus, f.CheckBoxTraceJob, f.CheckBoxTraceArmSysInfo, f.CheckBoxTraceFasteningMoni, f.CheckBoxSocketTray}
                                              cb.Checked = cb Is f.CheckBoxSys OrElse cb Is f.CheckBoxPro
                                          Next cb
                                          f.OK_Button.PerformClick()
                                      End Sub),
                  Expect(200),
                  Until(Function() Not Application.OpenForms.OfType(Of frmUpload).Any))
            With GL_System.Project(p).Spindle(0)
                Assert.Equal({0, 1, 1}, {.SysPara.Update, .ProgPara.CH(0).Update, .TraceFastenMonitorData.Update})
            End With
        End Sub)
    End Sub

    ''' <summary>
    ''' Online > Write of a project with CH1 and CH2 as plain channels: read back,
    ''' both are in use and still plain channels, not multi-channels.
    ''' </summary>
    <Fact>
    Public Sub WriteKeepsPlainChannelsPlain()
        Dim p As Integer = ReadNewProject()
        ' As the program parameter screen stores two ticked channels
        With GL_System.Project(p).Spindle(0)
            For ch As Integer = 0 To 1
                .ChUse(ch) = 1
                .ProgPara.CH(ch).Update = 1
            Next ch
            .ChUseUpdate = 1
        End With
        Drive(Sub() Main.ONLINEMENU_WRITE.PerformClick(),
              Reply(Of frmUpload)(Sub(f) f.OK_Button.PerformClick()),
              Until(Function() Not Application.OpenForms.OfType(Of frmUpload).Any))
        ' Read back into a new project (message 81: No); iChannel 0 is a plain channel, 1 a multi-channel
        With GL_System.Project(ReadNewProject(Expect(81, DialogResult.No, GL_LanCfg(0).Name))).Spindle(0)
            Assert.Equal({1, 1, 0, 0}, {.ChUse(0), .ChUse(1), .MuChPara(0).iChannel, .MuChPara(1).iChannel})
        End With
    End Sub

    ''' <summary>
    ''' Job 4: Online > Verify: the controller as read says "no differences" (message 82); after
    ''' one value changed on the controller the difference is listed.
    ''' </summary>
    <Fact>
    Public Sub VerifyWithController()
        ctl.Register.ExMF(0, 1).Value = 2
        Dim p As Integer = ReadNewProject()
        Drive(Sub() Main.ONLINEMENU_VERIFY.PerformClick(), Reply(Of frmVerify)(Sub(f) f.ButtonCtlRead.PerformClick()), Expect(82))
        ctl.Register.ExMF(0, 1).Value = 1
        Dim frm As frmVerify = GL_System.Project(p).Spindle(0).frmVerify_W
        Drive(Sub() frm.ButtonCtlRead.PerformClick(), Until(Function() frm.ButtonCtlRead.Enabled))
        Assert.DoesNotContain(Msg(82), shown.Skip(1))
        Assert.True(gVerifycnt(p) > 0)
        Assert.Equal(gVerify(p).gVerifyDt(0).Name, frm.FpSpread_Verify.Cells(0, 4).Value)
        frm.Close()
        Assert.False(GL_System.Project(p).Spindle(0).frmVerify_Flag)
    End Sub

    ''' <summary>
    ''' A project read from the controller and saved, the program closed, and the file
    ''' opened again at the next start (as its argument) keeps its connection: 127.0.0.1 on the
    ''' stand-in's port, and Online > Verify reads from the stand-in (message 82).
    ''' </summary>
    <Fact>
    Public Sub AProjectOpenedAfterTheProgramClosedKeepsItsConnection()
        Dim path As String = IO.Path.Combine(IO.Path.GetTempPath(), "OnlineTest_" & Guid.NewGuid.ToString("N") & ".hnr2b")
        Try
            GL_System.Project(ReadNewProject()).iniFile.FILE_FILEDIRECTORY = path
            Drive(Sub() Main.FILEMENU_SAVE.PerformClick())
            ' The program's window closes (save the project? No)
            Drive(Sub() Main.Close(), Reply(Of frmMsgBox)(Sub(f) f.Button2.PerformClick()))
            Main.Dispose()
            GL_StartArgv = path
            DisposeMenusWith(Main)
            Drive(Sub() Main.Show(), Until(Function() Main.TabControlProject.TabCount = 1))
            Dim p As Integer = CInt(Main.TabControlProject.TabPages(0).Tag)
            Assert.Equal({"127.0.0.1", ctl.Port.ToString}, {Main.ToolStripStatusLabel.Text, GL_System.Project(p).iniFile.COMM_PORTHNR.ToString})
            ' The start read the program's settings again (Verify takes their port): the stand-in's
            GL_InitIni.COMM_PORTHNR = ctl.Port
            Drive(Sub() Main.ONLINEMENU_VERIFY.PerformClick(), Reply(Of frmVerify)(Sub(f) f.ButtonCtlRead.PerformClick()), Expect(82))
            GL_System.Project(p).Spindle(0).frmVerify_W.Close()
        Finally
            GL_StartArgv = ""
            IO.File.Delete(path)
        End Try
    End Sub

    ''' <summary>
    ''' Online > Verify names the differing parameter: the reverse torque limit changed on the
    ''' controller is listed by its group and name, the project's value under the PC caption and the
    ''' controller's under the Controller caption. Channel 1's direction changed there is listed
    ''' as DIRECTION, not as the counter method.
    ''' </summary>
    <Fact>
    Public Sub VerifyNamesTheDifferingParameter()
        ' channel 1 in use on the controller as a plain channel: its bit in the channel bit map
        ' (holding register 176) and &HFFFF in its multi-channel word (&H7800)
        ctl.Register.HReg(176).Value = &H8000US
        ctl.Register.ExMF(0, &H7800).Value = &HFFFFUS
        Dim p As Integer = ReadNewProject()
        ctl.Register.ExMF(0, 8).Value = CUShort(ctl.Register.ExMF(0, 8).Value + 1)
        ctl.Register.ExMF(0, &H152).Value = CUShort(1 - ctl.Register.ExMF(0, &H152).Value)
        ' the list shows the difference by its group (Setting 1) and name (Setting 2)
        Dim listed As Func(Of FarPoint.Win.Spread.SheetView, Boolean) = Function(s) Enumerable.Range(0, s.RowCount).Any(Function(r) s.Cells(r, 5).Text = "CHECK SYSTEM" AndAlso s.Cells(r, 6).Text = "RVS TRQ LIMIT")
        Drive(Sub() Main.ONLINEMENU_VERIFY.PerformClick(), Reply(Of frmVerify)(Sub(f) f.ButtonCtlRead.PerformClick()),
              Until(Function() listed(GL_System.Project(p).Spindle(0).frmVerify_W.FpSpread_Verify)))
        Dim frm As frmVerify = GL_System.Project(p).Spindle(0).frmVerify_W
        Dim sheet As FarPoint.Win.Spread.SheetView = frm.FpSpread_Verify
        Dim row As Integer = Enumerable.Range(0, sheet.RowCount).First(Function(r) sheet.Cells(r, 6).Text = "RVS TRQ LIMIT")
        Dim pc As Integer = GL_System.Project(p).Spindle(0).SysPara.S_PRM_RVS_TRQ_LIMIT
        Assert.Equal({"Controller", (pc + 1).ToString, "PC", pc.ToString},
                     {CStr(sheet.ColumnHeader.Cells(1, 7).Value), sheet.Cells(row, 7).Text, CStr(sheet.ColumnHeader.Cells(1, 8).Value), sheet.Cells(row, 8).Text})
        Assert.Equal({"1 DIRECTION "}, Enumerable.Range(0, sheet.RowCount).Where(Function(r) sheet.Cells(r, 4).Text = gTreeViewMsg(10)).Select(Function(r) sheet.Cells(r, 1).Text & " " & sheet.Cells(r, 5).Text & " " & sheet.Cells(r, 6).Text))
        frm.Close()
    End Sub

    ''' <summary>
    ''' Job 5: Online > Clear with the system parameters ticked clears them on the controller
    ''' (message 181) and marks the project's system parameters to be sent again; the trace-arm
    ''' clear does the same for the trace jobs.
    ''' </summary>
    <Fact>
    Public Sub ClearControllerData()
        Dim p As Integer = ReadNewProject()
        Drive(Sub() Main.ONLINEMENU_CLEAR.PerformClick(),
              Reply(Of frmControlerDataClear)(Sub(f)
                                                   f.FpSpreadClear_Sheet1.Cells(1, 0).Value = True
                                                   f.OK_Button.PerformClick()
                                               End Sub),
              Expect(181))
        Assert.Equal(1, GL_System.Project(p).Spindle(0).SysPara.Update)
        Drive(Sub() Main.ONLINEMENU_TRACEARM_CLEAR.PerformClick(),
              Reply(Of frmTraceArmControlerDataClear)(Sub(f)
                                                           f.FpSpread1_Sheet1.Cells(0, 0).Value = True
                                                           f.OK_Button.PerformClick()
                                                       End Sub),
              Until(Function() Not Application.OpenForms.OfType(Of frmTraceArmControlerDataClear).Any))
        Assert.Equal(1, GL_System.Project(p).Spindle(0).TraceJobUseUpdate)
    End Sub

    ''' <summary>
    ''' Job 6: Time setting: the monitor shows the controller's clock, and "Synchronous" sets it to
    ''' the PC's time.
    ''' </summary>
    <Fact>
    Public Sub TimeSetting()
        Dim p As Integer = ReadNewProject()
        WithController(Sub(hnr) Assert.Equal(1, New Hnr2K.mbDateTime(hnr, ID).WriteDateTime(ID, New DateTime(2020, 1, 2, 3, 4, 5))))
        Dim fmt As String = If(gLang = "US_", "MM/dd/yyyy", "yyyy/MM/dd")
        ' As the project tree opens it
        Dim frm As New frmTimeSetup
        frm.MdiParent = Main
        frm.PIdx = p
        frm.SIdx = 0
        Drive(Sub() frm.Show(),
              Reply(Of frmTimeSetup)(Sub(f) f.ButtonSt.PerformClick()),
              Until(Function() frm.LabelCtlDate.Text = New DateTime(2020, 1, 2).ToString(fmt)),
              Reply(Of frmTimeSetup)(Sub(f) f.ButtonExec.PerformClick()),
              Until(Function() frm.LabelCtlDate.Text = DateTime.Now.ToString(fmt)),
              Reply(Of frmTimeSetup)(Sub(f) f.ButtonEn.PerformClick()),
              Until(Function() frm.ButtonSt.Enabled))
        frm.Close()
        Assert.False(GL_System.Project(p).Spindle(0).frmTimeSetup_Flag)
        WithController(Sub(hnr) Assert.InRange((New Hnr2K.mbDateTime(hnr, ID).ReadDateTime(ID) - DateTime.Now).TotalSeconds, -10, 10))
    End Sub

    ''' <summary>
    ''' A project read from the controller takes its code address, 1, and its fastening
    ''' result monitor starts and stops with the program running (with code address 0 the
    ''' monitor's thread threw: the program ended, here the monitor never stopped).
    ''' </summary>
    <Fact>
    Public Sub ResultMonitorOfAProjectReadFromTheControllerStartsAndStops()
        Dim p As Integer = ReadNewProject()
        ClickNode(p, 13)
        Dim frm As frmFasteningResultMonitor = GL_System.Project(p).Spindle(0).frmFasteningResultMonitor_W
        Dim started As DateTime = DateTime.Now
        Drive(Sub() frm.ButtonCtlRead.PerformClick(),
              Until(Function() DateTime.Now > started.AddSeconds(2)),
              Reply(Of frmFasteningResultMonitor)(Sub(f) f.ButtonStop.PerformClick()),
              Until(Function() frm.ButtonCtlRead.Enabled))
    End Sub

    ''' <summary>
    ''' PFCS of a project read from the controller (which holds a controller's PFCS
    ''' defaults) shows the retries 3 and 3, and OK keeps the settings unchanged.
    ''' </summary>
    <Fact>
    Public Sub PFCSOfAProjectReadFromTheControllerIsKept()
        Dim p As Integer = ReadNewProject()
        ClickNode(p, 38)
        Dim frm As frmPFCSSetup = Main.MdiChildren.OfType(Of frmPFCSSetup)().First()
        Assert.Equal({"3", "3"}, {CStr(frm.ComboBox_RECEIVED_NAK.SelectedItem), CStr(frm.ComboBox_TIME_OUT.SelectedItem)})
        ' OK asks to save the settings: Yes
        Drive(Sub() frm.Button_OK.PerformClick(), Until(Function() Not frm.Visible))
        With GL_System.Project(p).Spindle(0).PFCSSetupData
            Assert.Equal({1, 3, 3}, {.Update, .RETRY_RECEIVED_NAK, .RETRY_TIME_OUT})
        End With
    End Sub

    ''' <summary>
    ''' System parameters of a project read from a Cordless controller (which holds the
    ''' program's default wireless channels) saves a change with OK, without the input error
    ''' (message 196) that a controller with no wireless channel in use gave.
    ''' </summary>
    <Fact>
    Public Sub SystemParametersOfACordlessProjectReadFromTheControllerAreSaved()
        WithProjectReadFrom(Hnr2KController.Hnr2KController.ENUM_CTRL_TYPE.Cordless, Sub(p)
            ClickNode(p, 9)
            Dim frm As frmSystemParameterSetup = Main.MdiChildren.OfType(Of frmSystemParameterSetup)().First()
            ' row 11: reverse torque limit (%); OK asks to save the settings: Yes
            frm.FpSpread_Sheet.Cells(11, 3).Value = 10
            Drive(Sub() frm.OK_Button.PerformClick(), Expect(43, DialogResult.Yes))
            Assert.Equal(10, GL_System.Project(p).Spindle(0).SysPara.S_PRM_RVS_TRQ_LIMIT)
        End Sub)
    End Sub

    ''' <summary>
    ''' The external outputs OUT01 and OUT02 assigned to the Fieldbus input map of a
    ''' project read from the controller are still there when the screen is opened again after OK.
    ''' </summary>
    <Fact>
    Public Sub FieldbusInputMapKeepsExternalOutputs()
        Dim p As Integer = ReadNewProject()
        ClickNode(p, 27)
        Dim frm As frmFieldBusIOAssign = GL_System.Project(p).Spindle(0).frmFieldBusIOAssign_W
        For i As Integer = 0 To 1
            ClickCell(frm.FpSpreadOutsideOUT, i, 0)
            ClickCell(frm.FpSpreadFieldbusIN, 0, i)
            frm.ButtonToIn1.PerformClick()
        Next i
        ' OK asks to save the settings: Yes; then Cancel closes the screen
        Drive(Sub()
                  frm.OK_Button.PerformClick()
                  frm.Cancel_Button.PerformClick()
              End Sub)
        ClickNode(p, 27)
        frm = GL_System.Project(p).Spindle(0).frmFieldBusIOAssign_W
        Assert.Equal({"OUT01", "OUT02", "2"}, {CStr(frm.FpSpread_FieldbusIN.GetValue(0, 0)), CStr(frm.FpSpread_FieldbusIN.GetValue(0, 1)), frm.LabelCntIN.Text})
    End Sub

    ''' <summary>
    ''' Online > Disconnect with the focus in the project's tree (its connection port
    ''' clicked last) closes the last of three tabs, then of two, then the only one, and the
    ''' program runs on.
    ''' </summary>
    <Fact>
    Public Sub DisconnectAfterAClickInTheTree()
        ReadNewProject()
        ReadNewProject(Expect(81, DialogResult.No, GL_LanCfg(0).Name))
        ReadNewProject(Expect(81, DialogResult.No, GL_LanCfg(0).Name))
        For left As Integer = 2 To 0 Step -1
            Dim p As Integer = CInt(Main.TabControlProject.SelectedTab.Tag)
            ' The click puts the focus in the tree; the port settings are left with Cancel
            GL_System.Project(p).TreeView1.Focus()
            Drive(Sub() ClickNode(p, 1), Reply(Of frmConnectionPortSetup)(Sub(f) f.Cancel_Button.PerformClick()))
            ' Save the changed project? No
            Drive(Sub() Main.ONLINEMENU_CLOSE.PerformClick(), Reply(Of frmMsgBox)(Sub(f) f.Button2.PerformClick()))
            Assert.Equal(left, Main.TabControlProject.TabCount)
        Next left
    End Sub

    ''' <summary>
    ''' With two projects open, Online > Disconnect on the first tab leaves the second
    ''' selected and showing its tree.
    ''' </summary>
    <Fact>
    Public Sub TheTabLeftAfterADisconnectShowsItsTree()
        ReadNewProject()
        Dim tree As TreeView = GL_System.Project(ReadNewProject(Expect(81, DialogResult.No, GL_LanCfg(0).Name))).TreeView1
        Main.TabControlProject.SelectedIndex = 0
        ' Save the changed project? No
        Drive(Sub() Main.ONLINEMENU_CLOSE.PerformClick(), Reply(Of frmMsgBox)(Sub(f) f.Button2.PerformClick()))
        Assert.Same(tree.Parent, Main.TabControlProject.SelectedTab)
        Assert.True(tree.Visible)
    End Sub

End Class
