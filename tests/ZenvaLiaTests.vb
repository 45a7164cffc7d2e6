Imports Xunit
Imports ZenvaLia
Imports ZenvaLia.MdlHNRHeader

' The run starts by putting the program's data where the program looks for it (ZenvaLiaTestHost)
<Assembly: Xunit.TestFramework("Tests.ZenvaLiaTestHost", "Tests")>

''' <summary>
''' 005_ZenvaLia: the program starts into its main window (with a project given on the
''' command line), the Window and Help menus work, and closing with a changed project asks to
''' save. Through the main window My.Application shows (its default instance) and the program's
''' own dialogs, under Xvfb.
''' </summary>
Public Class ZenvaLiaTests
    Implements IDisposable

    Private main As frmMdiMain

    Public Sub New()
        ' The program starts from its first-run settings (security off, so no log-on)
        Dim startData As String = MdlHNRCommon.GetBRIRITECSystemPath("\Temp") & "\ZenvaLia2_START_DATA.dat"
        If IO.File.Exists(startData) Then IO.File.Delete(startData)
        main = Global.ZenvaLia.My.MyProject.Forms.frmMdiMain
        DisposeMenusWith(main)
        main.Show()
        Pump(200)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' No project left open, so closing asks nothing
        GL_System.Init()
        If Not main.IsDisposed Then main.Close()
        main.Dispose()
        Pump(50)
    End Sub

    ''' <summary>Lets the window run its messages and timers for about ms milliseconds.</summary>
    Private Shared Sub Pump(ByVal ms As Integer)
        Dim until As DateTime = Now.AddMilliseconds(ms)
        Do
            Application.DoEvents()
            Threading.Thread.Sleep(10)
        Loop While Now < until
    End Sub

    ''' <summary>
    ''' Runs act (which shows a modal window) and answers the first open window that fits with
    ''' answer, as a user would; a window still open after 10 s is closed so nothing hangs.
    ''' Returns whether such a window appeared.
    ''' </summary>
    Friend Shared Function WithDialog(ByVal act As Action, ByVal fits As Func(Of Form, Boolean), ByVal answer As Action(Of Form)) As Boolean
        Dim seen As Boolean = False
        Dim started As DateTime = Now
        Dim tm As New Timer With {.Interval = 100}
        AddHandler tm.Tick, Sub()
                                Dim open() As Form = Application.OpenForms.Cast(Of Form).Where(Function(f) f.Visible AndAlso f.Modal).ToArray
                                If (Now - started).TotalSeconds > 10 Then
                                    ' Out of time: close what is open, the newest first
                                    For k As Integer = open.Length - 1 To 0 Step -1
                                        open(k).Close()
                                    Next k
                                    Exit Sub
                                End If
                                If seen Then Exit Sub
                                For Each f As Form In open
                                    If fits(f) Then
                                        seen = True
                                        answer(f)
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

    Private Shared Function IsMessageBox(ByVal f As Form) As Boolean
        Return f.GetType.Name = "MessageBoxForm"
    End Function

    ''' <summary>The text of a message box window (Mono keeps it in the form).</summary>
    Private Shared Function MessageText(ByVal f As Form) As String
        Dim fi As Reflection.FieldInfo = f.GetType.GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
        Return If(fi Is Nothing, f.Text, CStr(fi.GetValue(f)))
    End Function

    ''' <summary>
    ''' File > New, as a user fills the dialog: a single-spindle project named name for the
    ''' controller type with the first tool and unit offered.
    ''' </summary>
    Private Sub NewProject(ByVal name As String, Optional ByVal controller As Enum_ControllerType = Enum_ControllerType.Handy2000)
        Assert.True(WithDialog(Sub() main.FILEMENU_NEW.PerformClick(),
                               Function(f) TypeOf f Is frmProjectNew,
                               Sub(f)
                                   Dim d As frmProjectNew = DirectCast(f, frmProjectNew)
                                   d.TextBoxProName.Text = name
                                   d.cmbController.SelectedValue = CInt(controller).ToString
                                   d.OK_Button.PerformClick()
                               End Sub))
        Pump(100)
    End Sub

    <Fact>
    Public Sub Start_ShowsSplashAndMainWindowWithMenusToolbarAndEmptyProjectArea()
        Using splash As New frmSplashScreen
            splash.Show()
            Pump(50)
            Assert.Contains(splash.Controls.Cast(Of Control), Function(c) c.Text.StartsWith("Version "))
        End Using

        Assert.True(main.Visible)
        Assert.True(main.IsMdiContainer)
        Assert.Equal(5, main.MenuStrip.Items.Count)
        Assert.True(main.ToolStrip.Items.Count > 0)
        Assert.Equal(0, main.TabControlProject.TabCount)
        Assert.False(main.PanelBase.Visible)
        ' Without a project, what works on one is off
        Assert.False(main.FILEMENU_SAVE.Enabled)
        Assert.False(main.ONLINEMENU_WRITE.Enabled)
        Assert.True(main.FILEMENU_NEW.Enabled)
        ' The start set up what the screens read
        Assert.Equal(0, GL_System.ProjectCnt)
        Assert.True(gTreeViewMsg.Length > 41)
        Pump(400)
        Assert.NotEqual("", main.ToolStripStatusLabelDate.Text)
    End Sub

    ''' <summary>
    ''' The main window's menu items and tool buttons show the captions the database
    ''' gives them (File > New, its tool button, the Type4 item under File > Export).
    ''' </summary>
    <Fact>
    Public Sub Start_MenuItemsAndToolButtonsShowTheirCaptions()
        Assert.Equal("New(&N)", main.FILEMENU_NEW.Text)
        Assert.Equal("New", main.stripButtonNew.Text)
        Assert.Equal("Type4 (Ver4)", main.Type4Ver4ToolStripMenuItem.Text)
    End Sub

    <Fact>
    Public Sub Start_WithProjectPathOnTheCommandLine_OpensThatProject()
        Dim path As String = IO.Path.Combine(IO.Path.GetTempPath(), "ZenvaLiaTest_" & Guid.NewGuid.ToString("N") & ".hnr2b")
        Try
            NewProject("START8")
            Assert.Equal(1, main.TabControlProject.TabCount)
            GL_System.Project(0).iniFile.FILE_FILEDIRECTORY = path
            ' Saving says so in a message box
            WithDialog(Sub() MdlHNRCommon.projectWrite(GL_System.Project(0)), AddressOf IsMessageBox, Sub(f) f.Close())
            Assert.True(IO.File.Exists(path))

            ' A new start of the program with the path as its argument
            GL_System.Init()
            main.Close()
            main.Dispose()
            GL_StartArgv = path
            main = Global.ZenvaLia.My.MyProject.Forms.frmMdiMain
            DisposeMenusWith(main)
            main.Show()
            Dim until As DateTime = Now.AddSeconds(10)
            Do While main.TabControlProject.TabCount = 0 AndAlso Now < until
                Pump(100)
            Loop

            Assert.Equal(1, main.TabControlProject.TabCount)
            Assert.Equal("START8", main.TabControlProject.TabPages(0).Text)
            Assert.Equal(path, GL_System.Project(0).iniFile.FILE_FILEDIRECTORY)
            Assert.Equal("", GL_StartArgv)
            Assert.True(GL_System.Project(0).TreeView1.Nodes.Count > 0)
        Finally
            GL_StartArgv = ""
            If IO.File.Exists(path) Then IO.File.Delete(path)
        End Try
    End Sub

    <Fact>
    Public Sub Start_WithALanSettingsFileOfAnotherType_KeepsTheDefaultConnection()
        Dim path As String = MdlHNRCommon.GetBRIRITECSystemPath("\Settings") & "\LANConfig.dat"
        Dim kept() As Byte = If(IO.File.Exists(path), IO.File.ReadAllBytes(path), Nothing)
        Try
            ' A file the program did not write: a table of names and addresses
            Using fs As New IO.FileStream(path, IO.FileMode.Create)
                Dim table As New Hashtable From {{"DEFAULT", "127.0.0.1"}}
                Dim bf As New Runtime.Serialization.Formatters.Binary.BinaryFormatter()
                bf.Serialize(fs, table)
            End Using
            GL_System.Init()
            main.Close()
            main.Dispose()
            main = Global.ZenvaLia.My.MyProject.Forms.frmMdiMain
            DisposeMenusWith(main)
            main.Show()
            Pump(200)

            Assert.Equal("ZenvaLia", main.Text)
            Assert.Equal({"DEFAULT"}, GL_LanCfg.Select(Function(c) c.Name))
            Assert.Equal("192.168.200.169", GL_LanCfg(0).IPAddress)
        Finally
            If kept Is Nothing Then IO.File.Delete(path) Else IO.File.WriteAllBytes(path, kept)
        End Try
    End Sub

    <Fact>
    Public Sub WindowMenu_CascadesTilesAndClosesAllWindows()
        Dim a As New Form With {.MdiParent = main, .Text = "A"}
        Dim b As New Form With {.MdiParent = main, .Text = "B"}
        a.Show()
        b.Show()
        Pump(100)

        main.WINDOWSMENU_CASCADE.PerformClick()
        Pump(100)
        Assert.NotEqual(a.Location, b.Location)
        Assert.Equal(b.Left - a.Left, b.Top - a.Top)

        main.WINDOWSMENU_TILEV.PerformClick()
        Pump(100)
        Assert.Equal(a.Top, b.Top)
        Assert.NotEqual(a.Left, b.Left)

        main.WINDOWSMENU_TILEH.PerformClick()
        Pump(100)
        Assert.Equal(a.Left, b.Left)
        Assert.NotEqual(a.Top, b.Top)

        main.WINDOWSMENU_CLOSE.PerformClick()
        Pump(100)
        Assert.Empty(main.MdiChildren)
        Assert.True(a.IsDisposed AndAlso b.IsDisposed)
    End Sub

    <Fact>
    Public Sub HelpVersion_ShowsTheProgramAndFileVersion()
        Dim version As String = Nothing
        Assert.True(WithDialog(Sub() main.HELPMENU_VERSION.PerformClick(),
                               Function(f) TypeOf f Is frmAbout,
                               Sub(f)
                                   Dim d As frmAbout = DirectCast(f, frmAbout)
                                   version = d.LabelVersion.Text & " " & d.LabelFileVersion.Text
                                   d.OKButton.PerformClick()
                               End Sub))
        Assert.Contains(GetType(frmMdiMain).Assembly.GetName.Version.ToString, version)
        Assert.Contains(String.Format("{0:00}.{1:00}.{2:00}", CONST_MAJOR, CONST_MINOR, CONST_BUILD), version)
    End Sub

    <Fact>
    Public Sub HelpHelp_WithTheHelpFileMissing_ShowsMessage37()
        Dim text As String = Nothing
        GL_HelpFile1 = IO.Path.Combine(IO.Path.GetTempPath(), "no such help file.pdf")
        Assert.True(WithDialog(Sub() main.HELPMENU_HELP.PerformClick(), AddressOf IsMessageBox,
                               Sub(f)
                                   text = MessageText(f)
                                   f.Close()
                               End Sub))
        Assert.Equal(gMsgBoxData(37).Split(","c)(4), text)
    End Sub

    <Fact>
    Public Sub Close_WithAChangedProject_AsksToSaveAndCancelKeepsTheWindow()
        NewProject("CLOSE8")
        Assert.True(MdlHNRCommon.ChkUpdate(0) OrElse GL_System.Project(0).Update = 1)

        ' Cancel (closing the question) keeps the program open
        Dim asked As frmMsgBox = Nothing
        Assert.True(WithDialog(Sub() main.Close(), Function(f) TypeOf f Is frmMsgBox,
                               Sub(f)
                                   asked = DirectCast(f, frmMsgBox)
                                   f.Close()
                               End Sub))
        Pump(50)
        Assert.Equal(0, asked.idx)
        Assert.False(main.IsDisposed)
        Assert.True(main.Visible)

        ' No closes without saving
        Assert.True(WithDialog(Sub() main.Close(), Function(f) TypeOf f Is frmMsgBox,
                               Sub(f) DirectCast(f, frmMsgBox).Button2.PerformClick()))
        Pump(50)
        Assert.True(main.IsDisposed)
    End Sub

    ''' <summary>
    ''' The ladder's Force ON/OFF dialog and the fieldbus bit editors (one word, three
    ''' words), opened as the ladder and the I/O monitor open them, show their English captions;
    ''' so does the System error history; so do a cordless project's Energy
    ''' scan and LQI check, and the System error history's file dialogs offer its own files;
    ''' so does the Write dialog's program check box.
    ''' </summary>
    <Fact>
    Public Sub ForceAndBitEditorDialogs_ShowTheirCaptions()
        NewProject("CAPT29", Enum_ControllerType.Handy2000CordLess)
        Using force As New frmPlcLadderForceIO
            force.Show()
            Pump(50)
            Assert.Equal({"Force ON/OFF", "Forced output", "Not allowed", "Allowed", "Close"},
                         {force.Text, force.GroupBox1.Text, force.RadioButtonNG.Text, force.RadioButtonOK.Text, force.Cancel_Button.Text})
            force.Close()
        End Using
        For Each editor As Form In {New frmIOManualOutput2, New frmIOManualOutput3}
            Dim captions() As String = Nothing
            Using editor
                Assert.True(WithDialog(Sub() editor.ShowDialog(main), Function(f) f Is editor,
                                       Sub(f)
                                           captions = {f.Text, f.Controls("btnOK").Text, f.Controls("btnCancel").Text}
                                           DirectCast(f.Controls("btnCancel"), Button).PerformClick()
                                       End Sub))
            End Using
            Assert.Equal({"Bit edit", "OK", "Cancel"}, captions)
        Next editor
        ' The System error history, opened from the project tree (Energy scan, LQI check)
        Dim tree As TreeView = GL_System.Project(0).TreeView1
        For Each msg As Integer In {17, 23, 24}
            Dim node As TreeNode = tree.Nodes(0).Nodes.Cast(Of TreeNode).SelectMany(Function(n) n.Nodes.Cast(Of TreeNode)).First(Function(n) n.Text = gTreeViewMsg(msg))
            GetType(TreeView).GetMethod("OnNodeMouseClick", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(tree, {New TreeNodeMouseClickEventArgs(node, MouseButtons.Left, 1, 0, 0)})
            Pump(100)
        Next msg
        Assert.Equal({"Energy scan[CAPT29 - 1]", "LQI check[CAPT29 - 1]"}, {GL_System.Project(0).Spindle(0).frmEnergyScan_W.Text, GL_System.Project(0).Spindle(0).frmLQICheck_W.Text})
        Dim sysErr As frmSystemErrorResultView = GL_System.Project(0).Spindle(0).frmSystemErrorResultView_W
        Assert.Equal({"System error history[CAPT29]", "Spindle (SPD) select", "Read history", "Read file", "Save file", "Print", "Close"},
                     {sysErr.Text, sysErr.Label4.Text, sysErr.ButtonCtlRead.Text, sysErr.ButtonFR.Text, sysErr.ButtonFW.Text, sysErr.ButtonPri.Text, sysErr.Cancel_Button.Text})
        ' Read file (a list of one error) and Save file offer system error history files
        Dim path As String = IO.Path.Combine(IO.Path.GetTempPath(), "ZenvaLiaTest_" & Guid.NewGuid.ToString("N") & ".csv")
        IO.File.WriteAllLines(path, {FILE_SYSTEMNG_HEAD, "", "2023/12/31 23:59:00,41,1,S1"})
        Dim filters As New List(Of String)
        For Each b As Button In {sysErr.ButtonFR, sysErr.ButtonFW}
            Assert.True(WithDialog(Sub() b.PerformClick(), Function(f) f.GetType.Name = "DialogForm",
                                   Sub(f)
                                       filters.Add(DirectCast(f.GetType.GetField("owner", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).GetValue(f), FileDialog).Filter)
                                       If b Is sysErr.ButtonFR Then ProjectFileTests.SaveAs(f, path) Else f.Close()
                                   End Sub))
        Next b
        IO.File.Delete(path)
        Assert.Equal({"System error history files (*.csv)|*.csv", "System error history files (*.csv)|*.csv"}, filters)
        sysErr.Close()
        ' Online > Write / upload, its program check box (no & taken as a shortcut)
        Dim pro As String = Nothing
        Assert.True(WithDialog(Sub() main.ONLINEMENU_WRITE.PerformClick(), Function(f) TypeOf f Is frmUpload,
                               Sub(f)
                                   pro = DirectCast(f, frmUpload).CheckBoxPro.Text
                                   DirectCast(f, frmUpload).Cancel_Button.PerformClick()
                               End Sub))
        Assert.Equal("2. Program and multi-channel parameters", pro)
    End Sub

End Class


''' <summary>
''' Under Mono a menu's drop-down whose window has been made stays in Mono's window table after
''' its form is disposed, and through its item's handlers holds the whole main window (with the
''' screens and register caches it reaches) for the rest of the run; the tests' main windows take
''' their menus' drop-downs with them when they are disposed.
''' </summary>
Friend Module ZenvaLiaTestWindow

    ''' <summary>Disposes the drop-downs of main's menus (as they are now) once main is disposed.</summary>
    Friend Sub DisposeMenusWith(ByVal main As Form)
        Dim menus As New List(Of ToolStripDropDown)
        Dim walk As Action(Of ToolStripItemCollection) = Nothing
        walk = Sub(items)
                   For Each item As ToolStripDropDownItem In items.OfType(Of ToolStripDropDownItem)()
                       walk(item.DropDownItems)
                       menus.Add(item.DropDown)
                   Next item
               End Sub
        walk(main.MainMenuStrip.Items)
        AddHandler main.Disposed, Sub() menus.ForEach(Sub(m) m.Dispose())
    End Sub

    ''' <summary>
    ''' A left click (button down and up) on a grid's cell as the user clicks it, placed from the
    ''' sheet's own header and cell sizes (nothing scrolled); across: 0 the cell's left edge, 1 its right edge.
    ''' </summary>
    Friend Sub ClickCell(ByVal spread As FarPoint.Win.Spread.FpSpread, ByVal row As Integer, ByVal col As Integer, Optional ByVal across As Single = 0.5F)
        Dim sh As FarPoint.Win.Spread.SheetView = spread.ActiveSheet
        Dim x As Single = If(sh.RowHeader.Visible, Enumerable.Range(0, sh.RowHeader.ColumnCount).Sum(Function(i) sh.RowHeader.Columns(i).Width), 0) + Enumerable.Range(0, col).Sum(Function(i) If(sh.Columns(i).Visible, sh.Columns(i).Width, 0))
        Dim y As Single = If(sh.ColumnHeader.Visible, Enumerable.Range(0, sh.ColumnHeader.RowCount).Sum(Function(i) sh.ColumnHeader.Rows(i).Height), 0) + Enumerable.Range(0, row).Sum(Function(i) If(sh.Rows(i).Visible, sh.Rows(i).Height, 0))
        For Each name As String In {"OnMouseDown", "OnMouseUp"}
            GetType(Control).GetMethod(name, Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(spread, {New MouseEventArgs(MouseButtons.Left, 1, CInt(x + sh.Columns(col).Width * across), CInt(y + sh.Rows(row).Height / 2), 0)})
        Next name
    End Sub

End Module


''' <summary>
''' Starts the test run: the program reads its database, ini\ and dat\ beside its executable
''' (Application.StartupPath), which in a test run is the test host's folder, so the copies the
''' build puts beside the tests are placed there too, anew at each run.
''' </summary>
Public Class ZenvaLiaTestHost
    Inherits Xunit.Sdk.XunitTestFramework

    Public Sub New(ByVal sink As Xunit.Abstractions.IMessageSink)
        MyBase.New(sink)
        ' Mono's X input method crashes the host (SIGSEGV) after a clicked grid's window is destroyed;
        ' the tests type no Japanese, so it stays off (read when the first window is made)
        Environment.SetEnvironmentVariable("MONO_WINFORMS_XIM_STYLE", "disabled")
        Dim src As String = AppDomain.CurrentDomain.BaseDirectory
        Dim dst As String = Application.StartupPath
        If IO.Path.GetFullPath(src).TrimEnd("/"c) = IO.Path.GetFullPath(dst).TrimEnd("/"c) Then Return
        Try
            Place(IO.Path.Combine(src, "HNRManagementData.db"), IO.Path.Combine(dst, "HNRManagementData.db"))
            For Each dir As String In New String() {"ini", "dat"}
                If Not IO.Directory.Exists(IO.Path.Combine(src, dir)) Then Continue For
                IO.Directory.CreateDirectory(IO.Path.Combine(dst, dir))
                For Each f As String In IO.Directory.GetFiles(IO.Path.Combine(src, dir))
                    Place(f, IO.Path.Combine(dst, dir, IO.Path.GetFileName(f)))
                Next f
            Next dir
        Catch ex As IO.IOException
            ' The program's own tests then find no data and say so; the other parts' tests run on
        Catch ex As UnauthorizedAccessException
        End Try
    End Sub

    Private Shared Sub Place(ByVal src As String, ByVal dst As String)
        If IO.File.Exists(src) Then
            IO.File.Copy(src, dst, True)
        End If
    End Sub

End Class
