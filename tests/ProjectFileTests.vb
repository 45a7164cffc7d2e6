Imports Xunit
Imports ZenvaLia
Imports ZenvaLia.MdlHNRHeader
Imports ZenvaLia.MdlFileAndCtrVer

''' <summary>
''' 005_ZenvaLia: the File menu's jobs on project files (new, save, open, close, export to
''' the older versions and back, rename) through the main window and the program's own dialogs,
''' under Xvfb. Where a file dialog would block, the path it would give is set and the code after
''' it runs (the dialog's own work is the system's).
''' </summary>
Public Class ProjectFileTests
    Implements IDisposable

    Private main As frmMdiMain
    Private ReadOnly m_Dir As String = IO.Directory.CreateDirectory(IO.Path.Combine(IO.Path.GetTempPath(), IO.Path.GetRandomFileName())).FullName
    ' texts of the message boxes answered by Answer
    Private ReadOnly m_Messages As New List(Of String)
    Private ReadOnly m_Answer As New Timer With {.Interval = 100}

    Public Sub New()
        AddHandler m_Answer.Tick, AddressOf Answer
        m_Answer.Start()
        main = Global.ZenvaLia.My.MyProject.Forms.frmMdiMain
        DisposeMenusWith(main)
        main.Show()
        Pump(200)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        m_Answer.Stop()
        m_Answer.Dispose()
        GL_System.Init()
        If Not main.IsDisposed Then main.Close()
        main.Dispose()
        Pump(50)
        IO.Directory.Delete(m_Dir, True)
    End Sub

    Private Shared Sub Pump(ByVal ms As Integer)
        Dim until As DateTime = Now.AddMilliseconds(ms)
        Do
            Application.DoEvents()
            Threading.Thread.Sleep(10)
        Loop While Now < until
    End Sub

    ' The program's message boxes: their text is kept and the first button (Yes / OK) answered.
    Private Sub Answer(ByVal sender As Object, ByVal e As EventArgs)
        For Each f As Form In Application.OpenForms.Cast(Of Form).ToArray
            If f.GetType.Name = "MessageBoxForm" AndAlso f.Visible AndAlso f.Tag Is Nothing Then
                f.Tag = "answered"
                m_Messages.Add(CStr(f.GetType.GetField("msgbox_text", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).GetValue(f)))
                f.DialogResult = DialogResult.Yes
            ElseIf TypeOf f Is frmMsgBox AndAlso f.Visible Then
                ' a question no step expects (a failed test's leftovers): no, after a while
                If f.Tag Is Nothing Then f.Tag = Now
                If (Now - CDate(f.Tag)).TotalSeconds > 5 Then DirectCast(f, frmMsgBox).Button2.PerformClick()
            End If
        Next f
    End Sub

    ''' <summary>
    ''' Runs act (which shows a modal window) and answers the first open window of type T with
    ''' answer, as a user would; returns whether it appeared (one still open after 10 s is closed).
    ''' </summary>
    Private Shared Function WithDialog(Of T As Form)(ByVal act As Action, ByVal answer As Action(Of T)) As Boolean
        Dim seen As Boolean = False
        Dim started As DateTime = Now
        Dim tm As New Timer With {.Interval = 100}
        AddHandler tm.Tick, Sub()
                                For Each f As Form In Application.OpenForms.Cast(Of Form).ToArray
                                    If f.Visible AndAlso TypeOf f Is T Then
                                        If Not seen Then
                                            seen = True
                                            answer(DirectCast(f, T))
                                        ElseIf (Now - started).TotalSeconds > 10 Then
                                            f.Close()
                                        End If
                                        Exit For
                                    End If
                                Next f
                            End Sub
        tm.Start()
        Try
            act()
        Finally
            tm.Stop()
            tm.Dispose()
        End Try
        Return seen
    End Function

    Private Function Message(ByVal no As Integer) As String
        Return gMsgBoxData(no).Split(","c)(4)
    End Function

    ''' <summary>File > New as a user fills it: name, controller type, spindle count.</summary>
    Private Sub NewProject(ByVal name As String, ByVal controller As Enum_ControllerType, ByVal spindles As Integer)
        Dim seen As Boolean = WithDialog(Of frmProjectNew)(Sub() main.FILEMENU_NEW.PerformClick(),
                               Sub(d)
                                   d.TextBoxProName.Text = name
                                   d.cmbController.SelectedValue = CInt(controller).ToString
                                   If spindles > 1 Then
                                       d.RadioButtonType02.Checked = True
                                       d.ComboBoxNumber.SelectedItem = spindles.ToString
                                   End If
                                   d.OK_Button.PerformClick()
                               End Sub)
        Pump(100)
        Assert.True(seen AndAlso main.TabControlProject.TabCount > 0, String.Join(" / ", m_Messages))
    End Sub

    ''' <summary>The project on the selected tab.</summary>
    Private ReadOnly Property Current As Integer
        Get
            Return CInt(main.TabControlProject.SelectedTab.Tag)
        End Get
    End Property

    ''' <summary>A value a field can hold in the file (small, distinct), counted on by n.</summary>
    Private Shared Function Value(ByVal t As Type, ByRef n As Integer) As Object
        n += 1
        Dim v As Integer = n Mod 200 + 1
        If t Is GetType(String) Then Return "T" & v.ToString
        If t.IsEnum Then Return [Enum].ToObject(t, v Mod 2)
        If t Is GetType(Double) Then Return v + 0.5
        If t Is GetType(Short) OrElse t Is GetType(Integer) OrElse t Is GetType(Long) OrElse t Is GetType(Byte) OrElse
           t Is GetType(UShort) OrElse t Is GetType(UInteger) Then Return Convert.ChangeType(v, t)
        Return Nothing
    End Function

    ''' <summary>Sets every plain field of the structure to a distinct value (arrays of numbers too).</summary>
    Private Shared Function Fill(ByVal boxed As Object, ByRef n As Integer) As Object
        For Each fi As Reflection.FieldInfo In boxed.GetType.GetFields(Reflection.BindingFlags.Instance Or Reflection.BindingFlags.Public)
            If fi.FieldType.IsArray Then
                Dim arr As Array = TryCast(fi.GetValue(boxed), Array)
                If arr Is Nothing OrElse arr.Rank <> 1 Then Continue For
                For i As Integer = 0 To arr.Length - 1
                    Dim v As Object = Value(fi.FieldType.GetElementType, n)
                    If v IsNot Nothing Then arr.SetValue(v, i)
                Next i
            Else
                Dim v As Object = Value(fi.FieldType, n)
                If v IsNot Nothing Then fi.SetValue(boxed, v)
            End If
        Next fi
        Return boxed
    End Function

    ''' <summary>
    ''' Gives the project's settings distinct values in every area projectWrite writes.
    ''' </summary>
    Private Shared Sub FillProject(ByVal idx As Integer)
        Dim n As Integer = 0
        With GL_System.Project(idx).Spindle(0)
            .SysPara = DirectCast(Fill(.SysPara, n), STR_SYSPARA)
            .TraceArmSysPara = DirectCast(Fill(.TraceArmSysPara, n), STR_TRACEARM_SYSPARA)
            .TraceArmSysInfo.TCU_SERIAL_NUMBER = "TCU1"
            .TraceArmSysInfo.TCU_COORDINATE_OFFSET_DATA_Y = 7
            .SysInfo.strToolSerialNum = "SN123"
            .SysInfo.strBlock0SerialNum = "B0-9"
            .SysInfo.lngTighteningID = 4711
            For Each k As Integer In {0, 57, 98}
                .ProgPara.CH(k) = DirectCast(Fill(.ProgPara.CH(k), n), STR_CH)
                .MuChPara(k) = DirectCast(Fill(.MuChPara(k), n), STR_MUCHPARA)
                .MuChPara(k).iChannel = 1
                .JobPara.Job(k) = DirectCast(Fill(.JobPara.Job(k), n), STR_JOB)
                .JobPara.Job(k).JobStep(29).JOB01_STEP01_CH = 12
                .TraceJobPara.Job(k) = DirectCast(Fill(.TraceJobPara.Job(k), n), STR_TRACEJOB)
                .TraceJobPara.Job(k).JobStep(62).JOB01_STEP01_ZPOS = 345
                .ChUse(k) = 1
                .JobUse(k) = 1
                .TraceJobUse(k) = 1
            Next k
            .IdInfo.IDInfoArea(3).ID_AREA1_ID = "ID-3"
            .IdInfo.IDInfoArea(3).ID_AREA1_JOB = 5
            .IdInfo.IDInfoArea(420).ID_AREA1_ID = "ID-420"
            .IdInfo.IDInfoArea(420).ID_AREA1_CHANNEL = 9
            .IOAssign = DirectCast(Fill(.IOAssign, n), STR_IOASSIGN)
            .FieldbusIOAssign.FIELDBUS_INPUT_BITMAP(1000) = &H12345678
            .FieldbusIOAssign.FIELDBUS_OUTPUT_BITMAP(1007) = 99
            .ResultAssign.DataA(0) = 3
            .ResultAssign.IndexA(1) = 17
            .ResultAssign4.DataA(2) = 16
            .PlcData.PlcTimerSetVal(15) = 1234
            .PlcData.PlcComment.Add("0400 first comment")
            .PlcData.PlcComment.Add("11A1 second")
            .PlcData.PlcLadderImage.Add("LD X0")
            .PlcData.PlcLadderImage.Add("OUT Y0")
            .TraceFastenMonitorData.PanelData(1).PanelName = "Panel 2"
            .TraceFastenMonitorData.PanelData(1).ImagePos = New Point(120, 40)
            .TraceFastenMonitorData.PanelData(1).PosData(14).JobNo = 2
            .TraceFastenMonitorData.PanelData(1).PosData(14).StepNo = 3
            .TraceFastenMonitorData.PanelData(1).PosData(14).EorLayoutPos = New Point(5, 6)
            .TraceFastenMonitorData.StatusColor(4).Flash = CType(1, LED_ASSIGN_FLASH)
            .PFCSSetupData.PFCS_MACHINE_ID = "M-77"
            .PFCSSetupData.DESTINATION_PORT_NUMBER = 5021
            .SocketTrayInfo.SocketTraySerial(11) = "ST12"
            .SocketTrayInfo.SocketTrayType(0) = "TYPE1"
            .SocketTraySetupData.SocketNumber = 8
            .SocketTraySetupData.SocketName(47) = "Socket 48"
            .SocketTraySetupData.SocketTable(98) = 3
        End With
    End Sub

    ''' <summary>
    ''' Types path into the system's save (or open) dialog (the form Mono shows for a FileDialog)
    ''' and clicks its Save (Open) button.
    ''' </summary>
    Friend Shared Sub SaveAs(ByVal f As Form, ByVal path As String)
        Const ANY As Reflection.BindingFlags = Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic
        Dim dlg As Object = f.GetType.GetField("owner", ANY).GetValue(f)
        Dim name As ComboBox = DirectCast(GetType(FileDialog).GetField("fileNameComboBox", ANY).GetValue(dlg), ComboBox)
        name.Text = path
        DirectCast(GetType(FileDialog).GetField("openSaveButton", ANY).GetValue(dlg), Button).PerformClick()
    End Sub

    ''' <summary>The file's lines that do not name the file itself, in order.</summary>
    Private Shared Function Content(ByVal path As String) As String()
        Return IO.File.ReadAllLines(path).Where(Function(l) Not l.Contains(path)).ToArray
    End Function

    <Fact>
    Public Sub New_MakesAProjectWithItsControllerSpindlesTabAndTree_AndStopsAtTenWithMessage2()
        NewProject("NEW9", Enum_ControllerType.Handy2000Lite, 3)

        Assert.Equal(1, GL_System.ProjectCnt)
        Assert.Equal(1, main.TabControlProject.TabCount)
        Assert.Equal("NEW9", main.TabControlProject.SelectedTab.Text)
        With GL_System.Project(Current)
            Assert.Equal(Enum_ControllerType.Handy2000Lite, .ControllerType)
            Assert.Equal(CONTROLLER_TYPE.HNR2KL1, .isFileVer)
            Assert.Equal(3, .SpindleCnt)
            ' not saved yet: the name Save asks a path for
            Assert.Contains("*INIT*", .iniFile.FILE_FILEDIRECTORY)
            ' the tree names each spindle's screens
            Assert.Equal(3, .TreeView1.Nodes.Count)
            Assert.Contains(gTreeViewMsg(10), .TreeView1.Nodes(2).Nodes.Cast(Of TreeNode).SelectMany(Function(t) t.Nodes.Cast(Of TreeNode)).Select(Function(t) t.Text))
        End With
        Assert.True(main.FILEMENU_SAVE.Enabled)

        For i As Integer = 2 To 10
            NewProject("P" & i.ToString, Enum_ControllerType.Handy2000, 1)
        Next i
        ' a Standard project keeps no PFCS or ToolsNet: its tree offers neither
        Dim screens As List(Of String) = GL_System.Project(Current).TreeView1.Nodes(0).Nodes.Cast(Of TreeNode).SelectMany(Function(t) t.Nodes.Cast(Of TreeNode)).Select(Function(t) t.Text).ToList
        Assert.Contains(gTreeViewMsg(10), screens)
        Assert.DoesNotContain(gTreeViewMsg(38), screens)
        Assert.DoesNotContain(gTreeViewMsg(40), screens)
        Assert.Equal(10, main.TabControlProject.TabCount)
        Dim asked As Boolean = WithDialog(Of frmProjectNew)(Sub() main.FILEMENU_NEW.PerformClick(), Sub(d) d.Close())
        Pump(200)
        Assert.False(asked)
        Assert.Equal(Message(2), m_Messages.Last)
        Assert.Equal(10, GL_System.ProjectCnt)
    End Sub

    <Fact>
    Public Sub SaveThenOpen_WritesTheIniFileAndReadsBackTheSameValues()
        NewProject("SAVE9", Enum_ControllerType.Handy2000Lite, 1)
        Dim idx As Integer = Current
        FillProject(idx)
        Dim path As String = IO.Path.Combine(m_Dir, "save9.hnr2c")
        GL_System.Project(idx).iniFile.FILE_FILEDIRECTORY = path
        GL_System.Project(idx).Update = 1

        main.FILEMENU_SAVE.PerformClick()
        Pump(200)
        Assert.Equal(Message(218), m_Messages.Last)
        Assert.Equal(0, GL_System.Project(idx).Update)
        Assert.Equal("HNRFILE_", MdlCommon.ReadIniString("HEADER", "FILEKEY", "", path))
        Assert.Equal("SAVE9", MdlCommon.ReadIniString("HEADER", "EMF03#0280", "", path))
        Assert.Equal(String.Format("{0:00}.{1:00}.{2:00}", CONST_MAJOR, CONST_MINOR, CONST_BUILD), MdlCommon.ReadIniString("HEADER", "EMF03#0200", "", path))
        Assert.NotEqual("", MdlCommon.ReadIniString("PLC_LADDER", "EMF38#2028", "", path))

        ' Opened again (File > Open's path) while it is open with its changes: the program asks
        ' (message 79) and, told yes, reads the file into the project again
        Dim saved As STR_PROJECT = GL_System.Project(idx)
        Assert.Equal(0, main.projectOpen(path))
        Pump(100)
        Assert.Contains("SAVE9", m_Messages.Last)
        Assert.Equal(1, main.TabControlProject.TabCount)
        Dim opened As STR_PROJECT = GL_System.Project(Current)
        Assert.Equal("SAVE9", opened.Name)
        Assert.Equal(Enum_ControllerType.Handy2000Lite, opened.ControllerType)
        Assert.Equal(saved.Spindle(0).ProgPara.CH(57).CH01_10_TARGET_TRQ, opened.Spindle(0).ProgPara.CH(57).CH01_10_TARGET_TRQ)
        Assert.Equal(&H12345678, opened.Spindle(0).FieldbusIOAssign.FIELDBUS_INPUT_BITMAP(1000))
        Assert.Equal({"0400 first comment", "11A1 second"}, opened.Spindle(0).PlcData.PlcComment.Cast(Of String))
        Assert.Equal(3, opened.Spindle(0).TraceFastenMonitorData.PanelData(1).PosData(14).StepNo)
        Assert.Equal("ST12", opened.Spindle(0).SocketTrayInfo.SocketTraySerial(11))
        Assert.Equal("ID-420", opened.Spindle(0).IdInfo.IDInfoArea(420).ID_AREA1_ID)
        Assert.Equal(0, opened.Update)

        ' and written again it gives the same file
        Dim again As String = IO.Path.Combine(m_Dir, "again.hnr2c")
        opened.iniFile.FILE_FILEDIRECTORY = again
        MdlHNRCommon.projectWrite(opened)
        Assert.Equal(Content(path), Content(again))
    End Sub

    <Fact>
    Public Sub Open_AFileThatIsNoProjectFile_IsRefusedWithMessage26()
        Dim path As String = IO.Path.Combine(m_Dir, "notes.hnr2b")
        IO.File.WriteAllText(path, "[NOTES]" & vbCrLf & "TEXT=hello" & vbCrLf)

        Assert.NotEqual(0, main.projectOpen(path))
        Pump(200)
        Assert.Equal(Message(26), m_Messages.Last)
        Assert.Equal(0, GL_System.ProjectCnt)
        Assert.Equal(0, main.TabControlProject.TabCount)
    End Sub

    <Fact>
    Public Sub Close_AChangedProject_AsksToSaveAndYesSavesIt()
        NewProject("CLOSE9", Enum_ControllerType.Handy2000, 1)
        Dim path As String = IO.Path.Combine(m_Dir, "close9.hnr2b")
        GL_System.Project(Current).iniFile.FILE_FILEDIRECTORY = path
        GL_System.Project(Current).Update = 1

        Dim asked As Boolean = WithDialog(Of frmMsgBox)(Sub() main.ONLINEMENU_CLOSE.PerformClick(),
                                                         Sub(d) d.Button1.PerformClick())
        Pump(200)
        Assert.True(asked)
        Assert.True(IO.File.Exists(path))
        Assert.Equal("CLOSE9", MdlCommon.ReadIniString("HEADER", "EMF03#0280", "", path))
        Assert.Equal(0, main.TabControlProject.TabCount)
        Assert.Equal(0, GL_System.ProjectCnt)
    End Sub

    <Fact>
    Public Sub ExportToType2Type3Type4_AndImportBack()
        NewProject("EXP9", Enum_ControllerType.Handy2000, 1)
        Dim idx As Integer = Current
        With GL_System.Project(idx).Spindle(0).ProgPara
            .CH(0).CH01_10_TARGET_TRQ = 321
            .CH(0).CH01_99_SEAT_SPEED_CONTROL_POINT = 44
            .CH(0).CH01_132_END_PULSE_LEVEL = 55
            .CH(0).CH01_130_STAT_SUBGROUP_SIZE = 6
        End With

        ' the export dialog offers the older versions for this controller; the save dialog then
        ' gets the file's path typed in
        For Each pick As frmImport.enmProjectImportExportMode In {frmImport.enmProjectImportExportMode.Type2, frmImport.enmProjectImportExportMode.Type3, frmImport.enmProjectImportExportMode.Type4}
            Dim path As String = IO.Path.Combine(m_Dir, "exp" & CInt(pick).ToString & If(pick = frmImport.enmProjectImportExportMode.Type4, ".hnr2b", ".hnr2a"))
            main.TabControlProject.SelectedIndex = 0
            Dim picked As Boolean = False
            Dim typed As Boolean = False
            Dim tm As New Timer With {.Interval = 200}
            AddHandler tm.Tick, Sub()
                                    For Each f As Form In Application.OpenForms.Cast(Of Form).ToArray
                                        If Not f.Visible OrElse Not f.IsHandleCreated Then Continue For
                                        If TypeOf f Is frmImport AndAlso Not picked Then
                                            picked = True
                                            DirectCast(f.Controls.Find("RadioButtonType" & CInt(pick).ToString, True)(0), RadioButton).Checked = True
                                            DirectCast(f.Controls.Find("Button_OK", True)(0), Button).PerformClick()
                                        ElseIf f.GetType.Name = "DialogForm" AndAlso Not typed Then
                                            typed = True
                                            SaveAs(f, path)
                                        End If
                                    Next f
                                End Sub
            tm.Start()
            main.FILEMENU_EXPORT.PerformClick()
            tm.Stop()
            tm.Dispose()
            Pump(100)
            Assert.True(picked AndAlso typed)
            Assert.Equal(path, GL_System.Project(idx).iniFile.FILE_FILEDIRECTORY)
            Assert.Equal(CInt(pick).ToString("00"), MdlCommon.ReadIniString("HEADER", "EMF03#0200", "", path).Substring(0, 2))
            ' (the project keeps its unsaved name, so the file opens as a project of its own)
            GL_System.Project(idx).iniFile.FILE_FILEDIRECTORY = GL_InitIni.FILE_FILEDIRECTORY

            ' imported back (opened) it is a project of that version with the values it can hold
            Assert.Equal(0, main.projectOpen(path))
            Pump(100)
            Dim back As STR_PROJECT = GL_System.Project(Current)
            Assert.Equal(CInt(pick), GetProjectFileSettingType(back))
            With back.Spindle(0).ProgPara.CH(0)
                Assert.Equal(321, CInt(.CH01_10_TARGET_TRQ))
                Assert.Equal(6, CInt(.CH01_130_STAT_SUBGROUP_SIZE))
                ' what the older layout has no place for keeps its default
                Assert.Equal(pick >= 3, CInt(.CH01_99_SEAT_SPEED_CONTROL_POINT) = 44)
                Assert.Equal(pick >= 4, CInt(.CH01_132_END_PULSE_LEVEL) = 55)
            End With
            Assert.Equal(If(pick = frmImport.enmProjectImportExportMode.Type2, CONTROLLER_TYPE.HNR2K2, If(pick = frmImport.enmProjectImportExportMode.Type3, CONTROLLER_TYPE.HNR2K3, CONTROLLER_TYPE.HNR2K4)), back.isFileVer)
        Next pick
    End Sub

    ''' <summary>
    ''' A kgf.m and an in.lbs project of the list's second tool come back from Save and
    ''' Open with the program values they were saved with (each default fits its 16-bit field).
    ''' </summary>
    <Fact>
    Public Sub SaveThenOpen_KgfmAndInlbsProjects_KeepTheirProgramValues()
        For Each unit As Integer In {enmUnit.Kgfm, enmUnit.inlbs}
            Dim u As Integer = unit
            Assert.True(WithDialog(Of frmProjectNew)(Sub() main.FILEMENU_NEW.PerformClick(),
                                                     Sub(d)
                                                         d.TextBoxProName.Text = "UNIT" & u.ToString
                                                         d.ComboBoxUnit.SelectedIndex = u
                                                         d.ComboBoxTool.SelectedIndex = 1
                                                         d.OK_Button.PerformClick()
                                                     End Sub))
            Pump(100)
            Dim idx As Integer = Current
            Dim path As String = IO.Path.Combine(m_Dir, "unit" & u.ToString & ".hnr2b")
            GL_System.Project(idx).iniFile.FILE_FILEDIRECTORY = path
            GL_System.Project(idx).Update = 1
            main.FILEMENU_SAVE.PerformClick()
            Pump(200)
            Dim saved As STR_CH = GL_System.Project(idx).Spindle(0).ProgPara.CH(0)
            Assert.Equal(0, main.projectOpen(path))
            Pump(100)
            ' (read again into the same project)
            Dim opened As STR_CH = GL_System.Project(idx).Spindle(0).ProgPara.CH(0)
            Assert.Equal(u, GL_System.Project(idx).Spindle(0).SysPara.S_PRM_UNIT)
            For Each fi As Reflection.FieldInfo In GetType(STR_CH).GetFields()
                Assert.Equal(fi.Name & "=" & CStr(fi.GetValue(saved)), fi.Name & "=" & CStr(fi.GetValue(opened)))
            Next fi
        Next unit
    End Sub

    ''' <summary>
    ''' File > Export to a drive folder writes a Handy2000Lite project to BANK00 under a
    ''' folder standing as a mount point, File > Import lists that bank with the project's name and
    ''' reads it back as a new project with the same values. The mount point "/" offers its banks
    ''' (a plain folder at the root, not a network path).
    ''' </summary>
    <Fact>
    Public Sub ExportToADriveFolder_AndImportBackFromIt()
        NewProject("BANK9", Enum_ControllerType.Handy2000Lite, 1)
        With GL_System.Project(Current).Spindle(0)
            .ProgPara.CH(0).CH01_10_TARGET_TRQ = 321
            .ProgPara.CH(0).CH01_54_DRIVE_SLOPE = 44
            .JobPara.Job(0).JOB01_JOB_NAME = "JOB-ONE"
            .SysPara.S_PRM_SAFETY_TIME = 7
            .ChUse(0) = 1
            .JobUse(0) = 1
        End With
        ' the drive (the folder as a mount point) and the bank picked as the user does
        Dim rootBanks As Integer = -1
        Dim listed As String = ""
        Dim pick As Func(Of Boolean, Action(Of frmImport)) =
            Function(export) Sub(f)
                                 If export Then
                                     f.ListViewDrive.Items.Cast(Of ListViewItem).First(Function(i) i.Text = "/").Selected = True
                                     rootBanks = f.ComboBoxBank.Items.Count
                                     f.ListViewDrive.SelectedItems(0).Selected = False
                                 End If
                                 f.ListViewDrive.Items.Add(m_Dir).Selected = True
                                 f.ComboBoxBank.SelectedIndex = 0
                                 listed = f.ComboBoxBank.Text & " " & f.LabelProjectName.Text
                                 f.Button_OK.PerformClick()
                             End Sub
        Assert.True(WithDialog(Of frmImport)(Sub() main.FILEMENU_EXPORT.PerformClick(), pick(True)))
        Assert.Equal(ModelEH2LFileSystem.MAX_BANK, rootBanks)
        Assert.True(IO.File.Exists(IO.Path.Combine(m_Dir, "EH2L", "BANK00", "CD01", "SYSTEMINFO.TXT")), String.Join(" / ", m_Messages))

        Assert.True(WithDialog(Of frmImport)(Sub() main.FILEMENU_IMPORT.PerformClick(), pick(False)))
        Pump(100)
        Assert.Equal("00 BANK9", listed)
        Assert.Equal(2, GL_System.ProjectCnt)
        With GL_System.Project(Current)
            Assert.Equal("BANK9", .Name)
            Assert.Equal(Enum_ControllerType.Handy2000Lite, .ControllerType)
            Assert.Equal({321, 44}, {CInt(.Spindle(0).ProgPara.CH(0).CH01_10_TARGET_TRQ), CInt(.Spindle(0).ProgPara.CH(0).CH01_54_DRIVE_SLOPE)})
            Assert.Equal("JOB-ONE", .Spindle(0).JobPara.Job(0).JOB01_JOB_NAME.TrimEnd(ControlChars.NullChar))
            Assert.Equal(7, CInt(.Spindle(0).SysPara.S_PRM_SAFETY_TIME))
        End With
    End Sub

    ' A click on the current project's spindle node of the given caption (gTreeViewMsg) opens its screen.
    Private Sub ClickSpindleNode(ByVal caption As Integer)
        Dim tree As TreeView = GL_System.Project(Current).TreeView1
        Dim node As TreeNode = tree.Nodes(0).Nodes(3).Nodes.Cast(Of TreeNode).First(Function(n) n.Text = gTreeViewMsg(caption))
        GetType(TreeView).GetMethod("OnNodeMouseClick", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(tree, {New TreeNodeMouseClickEventArgs(node, MouseButtons.Left, 1, 0, 0)})
        Pump(100)
    End Sub

    ''' <summary>
    ''' A Lite project (the first tool, N.m) saved with no channel and opened again takes
    ''' a channel (CHANNEL ADD/DELETE on its Program parameters screen) with the torques File > New
    ''' gave it.
    ''' </summary>
    <Fact>
    Public Sub SaveThenOpen_ALiteProjectWithNoChannel_TakesAChannelWithItsDefaultTorques()
        NewProject("TRQ25", Enum_ControllerType.Handy2000Lite, 1)
        Dim made As STR_CH = GL_System.Project(Current).Spindle(0).ProgPara.CH(0)
        Dim path As String = IO.Path.Combine(m_Dir, "trq25.hnr2c")
        GL_System.Project(Current).iniFile.FILE_FILEDIRECTORY = path
        main.FILEMENU_SAVE.PerformClick()
        Assert.Equal(0, main.projectOpen(path))
        Pump(100)

        ClickSpindleNode(10)
        Assert.True(WithDialog(Of frmVariousParameterNew)(Sub() GL_System.Project(Current).Spindle(0).frmProgramParameterSetup_W.Button2.PerformClick(),
                                                          Sub(d)
                                                              ClickCell(d.FpSpread, 1, 1)
                                                              d.OK_Button.PerformClick()
                                                          End Sub))
        Dim added As STR_CH = GL_System.Project(Current).Spindle(0).ProgPara.CH(0)
        GL_System.Project(Current).Spindle(0).frmProgramParameterSetup_W.Close()
        Pump(100)
        Assert.NotEqual(0, CInt(made.CH01_10_TARGET_TRQ))
        Assert.Equal({made.CH01_03_START_TRQ, made.CH01_10_TARGET_TRQ, made.CH01_13_PEAK_TRQ_MAX}, {added.CH01_03_START_TRQ, added.CH01_10_TARGET_TRQ, added.CH01_13_PEAK_TRQ_MAX})
    End Sub

    ''' <summary>
    ''' What the ToolsNet screen of a Lite project took with OK (Use ToolsNet,
    ''' PIM IP, system and station number) stands on it again after File > Save As, Online >
    ''' Disconnect and File > Open.
    ''' </summary>
    <Fact>
    Public Sub SaveThenOpen_KeepsTheToolsNetSettings()
        NewProject("TN25", Enum_ControllerType.Handy2000Lite, 1)
        Dim path As String = IO.Path.Combine(m_Dir, "tn25.hnr2c")
        Dim open As Func(Of frmToolsNetSetup) =
            Function()
                ClickSpindleNode(40)
                Return GL_System.Project(Current).Spindle(0).frmToolsNetSetup_W
            End Function
        ' the menu item's file dialog given path
        Dim withFile As Action(Of ToolStripMenuItem) =
            Sub(item)
                Assert.True(ZenvaLiaTests.WithDialog(Sub() item.PerformClick(), Function(f) f.GetType.Name = "DialogForm", Sub(f) SaveAs(f, path)))
                Pump(100)
            End Sub
        Dim frm As frmToolsNetSetup = open()
        frm.CheckboxUsed.Checked = True
        frm.txtIpAddress.Text = "192.168.10.5"
        frm.UNumSystemNumber.Value = 7
        frm.UNumStationNumber.Value = 77
        frm.btnOK.PerformClick()
        Pump(100)
        withFile(main.FILEMENU_SAVEAS)
        main.ONLINEMENU_CLOSE.PerformClick()
        Pump(100)
        Assert.Equal(0, main.TabControlProject.TabCount)
        withFile(main.FILEMENU_OPEN)
        Assert.Equal(1, main.TabControlProject.TabCount)

        frm = open()
        Dim shown() As String = {frm.CheckboxUsed.Checked.ToString, frm.txtIpAddress.Text, CStr(frm.UNumSystemNumber.Value), CStr(frm.UNumStationNumber.Value)}
        frm.Close()
        Pump(100)
        Assert.Equal({"True", "192.168.10.5", "7", "77"}, shown)
    End Sub

    <Fact>
    Public Sub Rename_TabDoubleClick_ChangesTheProjectAndSpindleNames()
        NewProject("OLD9", Enum_ControllerType.Handy2000, 2)
        Dim asked As Boolean = WithDialog(Of frmProjectName)(
            Sub() GetType(frmMdiMain).GetMethod("TabControlProject_DoubleClick", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(main, {main.TabControlProject, EventArgs.Empty}),
            Sub(d)
                d.TextBoxName.Text = "NEW NAME"
                d.GridCName.Rows(1).Cells(0).Value = "SECOND"
                d.OK_Button.PerformClick()
            End Sub)
        Pump(100)
        Assert.True(asked)
        Assert.Equal("NEW NAME", GL_System.Project(Current).Name)
        Assert.Equal("SECOND", GL_System.Project(Current).CName(1))
        Assert.Equal("NEW NAME", main.TabControlProject.SelectedTab.Text)
        Assert.Equal(1, GL_System.Project(Current).Update)
    End Sub

    <Fact>
    Public Sub Sort3D_OrdersRowsByTheThirdKeyOnTiesAndNumbersByValue()
        ' (the result screens' three-key sort; the third key is SortSub2's)
        Dim k1() As String = {"1", "1", "1", "2"}
        Dim k2() As String = {"5", "5", "7", "5"}
        Dim k3() As String = {"12", "7", "3", "0"}
        Assert.Equal({1, 0, 2, 3}, MdlHNRCommon.Sort3D(k1, 0, k2, 0, k3, 0, {2, 2, 2}))
        Assert.Equal({0, 1, 2, 3}, MdlHNRCommon.Sort3D(k1, 0, k2, 0, k3, 0, {2, 2, 1}))
        ' Numeric keys (result values such as torques) with decimals and signs go by value.
        Dim values() As String = {"12", "1.5", "-3", "-5", "7"}
        Dim none() As String = {"", "", "", "", ""}
        Assert.Equal({3, 2, 1, 4, 0}, MdlHNRCommon.Sort3D(values, 0, none, 0, none, 0, {2, 2, 2}))
    End Sub

End Class
