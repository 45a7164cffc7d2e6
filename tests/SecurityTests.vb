Imports Xunit
Imports ZenvaLia
Imports ZenvaLia.MdlHNRHeader

''' <summary>
''' 005_ZenvaLia: log on with security on, user management (the user file PASSWD.DAT)
''' and the log window. Through the main window My.Application shows and the program's own
''' dialogs, under Xvfb. The user file and the start settings of the machine are put back after
''' each test.
''' </summary>
Public Class SecurityTests
    Implements IDisposable

    ''' <summary>
    ''' The main window of the current test; Dispose closes it only when a test or Prepare has set
    ''' it, and Start replaces it with a fresh default instance.
    ''' </summary>
    Private main As frmMdiMain
    ''' <summary>
    ''' Both files are snapshotted by the constructor and restored by Dispose, so the users and
    ''' start settings a test writes do not leak into the next test.
    ''' </summary>
    Private ReadOnly passwdPath As String = GetBRIRITECSystemPath("\Settings") & "\PASSWD.DAT"
    Private ReadOnly startPath As String = GetBRIRITECSystemPath("\Temp") & "\ZenvaLia2_START_DATA.dat"
    ''' <summary>
    ''' Path to the file's bytes before the test; Nothing marks a file that did not exist, which
    ''' Dispose then deletes rather than recreates.
    ''' </summary>
    Private ReadOnly saved As New Dictionary(Of String, Byte())

    Public Sub New()
        For Each p As String In New String() {passwdPath, startPath}
            ' Runs before any test body, so the snapshot holds the machine's own files and not the
            ' ones Prepare writes.
            saved(p) = If(IO.File.Exists(p), IO.File.ReadAllBytes(p), Nothing)
        Next p
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        If main IsNot Nothing Then
            ' Resets the program's shared state before closing, as the other test class does, so
            ' the close runs without asking to save.
            GL_System.Init()
            ' A test may already have closed and disposed the window, so Close is only called on a
            ' live one.
            If Not main.IsDisposed Then main.Close()
            main.Dispose()
            ' Lets the close and dispose messages run before the files are put back.
            Pump(50)
        End If
        For Each kv As KeyValuePair(Of String, Byte()) In saved
            If kv.Value Is Nothing Then
                If IO.File.Exists(kv.Key) Then IO.File.Delete(kv.Key)
            Else
                IO.File.WriteAllBytes(kv.Key, kv.Value)
            End If
        Next kv
    End Sub

    ''' <summary>
    ''' Keeps the message loop running for at least ms milliseconds; the loop body runs once before
    ''' the time check, so even Pump(0) dispatches pending messages once.
    ''' </summary>
    Private Shared Sub Pump(ByVal ms As Integer)
        Dim until As DateTime = Now.AddMilliseconds(ms)
        Do
            Application.DoEvents()
            Threading.Thread.Sleep(10)
        Loop While Now < until
    End Sub

    ''' <summary>
    ''' Runs act and answers the first shown window that fits with answer, as a user would; a
    ''' window still open after 10 s is closed so nothing hangs. Returns whether one appeared.
    ''' </summary>
    Private Shared Function WithDialog(ByVal act As Action, ByVal fits As Func(Of Form, Boolean), ByVal answer As Action(Of Form)) As Boolean
        ' seen is set on the first fitting window; later ticks only close a fitting window once
        ' more than 10 s have passed since the call began.
        Dim seen As Boolean = False
        Dim started As DateTime = Now
        ' A WinForms timer ticks on the UI thread, so it keeps running inside the modal loop of a
        ' dialog that act opens and can answer that dialog while act is still blocked.
        Dim tm As New Timer With {.Interval = 100}
        AddHandler tm.Tick, Sub()
                                For Each f As Form In Application.OpenForms.Cast(Of Form).ToArray
                                    If f.Visible AndAlso fits(f) Then
                                        If Not seen Then
                                            seen = True
                                            answer(f)
                                        ElseIf (Now - started).TotalSeconds > 10 Then
                                            f.Close()
                                        End If
                                        ' Only the first visible fitting window is handled on each
                                        ' tick.
                                        Exit For
                                    End If
                                Next f
                            End Sub
        tm.Start()
        Try
            act()
        Finally
            ' Stopped even when act throws, so no later tick answers a window belonging to another
            ' test.
            tm.Stop()
            tm.Dispose()
        End Try
        Return seen
    End Function

    ''' <summary>The user file as the program writes it, and the security switch for the next start.</summary>
    Private Sub Prepare(ByVal securityOn As Integer, ByVal ParamArray users() As Object)
        ' users is read in triples of name, password and level; for example, 6 items give 2 users,
        ' and a remainder that is not a full triple is dropped by the integer division.
        Dim uf As New USERFILE(users.Length \ 3)
        uf.Cnt = users.Length \ 3
        For i As Integer = 0 To uf.Cnt - 1
            uf.R(i).Name = CStr(users(3 * i))
            uf.R(i).Pass = CStr(users(3 * i + 1))
            uf.R(i).Leve = CInt(users(3 * i + 2))
        Next i
        ' Writes through the program's own log-on form, so the file has the layout the program
        ' reads at start.
        Using lg As New frmUserLogon
            lg.WriteUserFile(uf)
        End Using
        ' Without the start settings file there is nothing to read below, so the main window is
        ' shown once to let the program create it, then closed.
        If Not IO.File.Exists(startPath) Then
            ' A first start writes the start settings
            main = Global.ZenvaLia.My.MyProject.Forms.frmMdiMain
            DisposeMenusWith(main)
            main.Show()
            Pump(300)
            GL_System.Init()
            main.Close()
            main.Dispose()
        End If
        ' Read, change and write back, so only the security switch and the remembered name differ
        ' from the machine's settings.
        BinaryFileRead("START_DATA", GL_StartIni)
        GL_StartIni.SECURITY_ON = securityOn
        ' Cleared so no name remembered from an earlier log-on is offered; the first test checks
        ' that a log-on stores the name here.
        GL_StartIni.USER_NAME = ""
        BinaryFileWrite("START_DATA", GL_StartIni)
    End Sub

    ''' <summary>Starts the main window; logon answers the log-on dialog if the start shows one.</summary>
    Private Function Start(ByVal logon As Action(Of frmUserLogon)) As Boolean
        ' Returns whether a log-on dialog appeared during the start; with security off, the tests
        ' expect False and the logon action is never called.
        main = Global.ZenvaLia.My.MyProject.Forms.frmMdiMain
        Return WithDialog(Sub()
                              DisposeMenusWith(main)
                              main.Show()
                              ' The log-on dialog shown during the start is answered by the
                              ' WithDialog timer while this pump runs.
                              Pump(600)
                          End Sub, Function(f) TypeOf f Is frmUserLogon, Sub(f) logon(DirectCast(f, frmUserLogon)))
    End Function

    Private Shared Sub Enter(ByVal d As frmUserLogon, ByVal name As String, ByVal pass As String)
        d.Usr.Text = name
        d.Pas.Text = pass
        ' Button1 is the button the tests use to confirm; whether the dialog then has
        ' DialogResult.OK tells the caller whether the log-on was accepted.
        d.Button1.PerformClick()
    End Sub

    ''' <summary>Security > Log on, as name with pass (Cancel if the dialog stays open).</summary>
    Private Function LogOnFromMenu(ByVal name As String, ByVal pass As String) As Boolean
        Dim accepted As Boolean = False
        Assert.True(WithDialog(Sub() main.SECURITYMENU_LOGON.PerformClick(), Function(f) TypeOf f Is frmUserLogon,
                               Sub(f)
                                   Dim d As frmUserLogon = DirectCast(f, frmUserLogon)
                                   Enter(d, name, pass)
                                   ' Read at once after the click: a refused log-on leaves the
                                   ' result unset, and Button3 then closes the dialog so the menu
                                   ' click returns.
                                   accepted = (d.DialogResult = DialogResult.OK)
                                   If Not accepted Then d.Button3.PerformClick()
                               End Sub))
        Pump(50)
        Return accepted
    End Function

    ''' <summary>Security > User management, the window it opens.</summary>
    Private Function OpenUserManagement() As FrmUserManagement
        main.SECURITYMENU_USER.PerformClick()
        Pump(100)
        ' Single throws unless exactly one user management window is an MDI child, so a test fails
        ' at once if the window did not open or opened twice.
        Return main.MdiChildren.OfType(Of FrmUserManagement).Single
    End Function

    Private Sub AddUser(ByVal um As FrmUserManagement, ByVal name As String, ByVal pass As String, ByVal power As Boolean)
        Assert.True(WithDialog(Sub() um.Btn_New.PerformClick(), Function(f) TypeOf f Is frmUserManagement1,
                               Sub(f)
                                   Dim d As frmUserManagement1 = DirectCast(f, frmUserManagement1)
                                   d.User.Text = name
                                   d.Pas1.Text = pass
                                   d.Pas2.Text = pass
                                   ' Lev1 is only checked for a power user; otherwise the level
                                   ' stays as the dialog opens it.
                                   If power Then d.Lev1.Checked = True
                                   d.Button1.PerformClick()
                               End Sub))
    End Sub

    Private Sub DeleteUser(ByVal um As FrmUserManagement, ByVal name As String)
        ' If no row matches, the active cell stays where it was; if several match, the last
        ' matching row becomes active.
        For r As Integer = 0 To um.FpSpread_Sheet1.RowCount - 1
            If CStr(um.FpSpread_Sheet1.GetValue(r, 0)) = name Then um.FpSpread_Sheet1.SetActiveCell(r, 0)
        Next r
        ' "Delete the selected user?" answered Yes
        Assert.True(WithDialog(Sub() um.Btn_Del.PerformClick(), Function(f) f.GetType.Name = "MessageBoxForm",
                               Sub(f) f.Controls.OfType(Of Button).First(Function(b) b.Text.Contains("Yes")).PerformClick()))
    End Sub

    ''' <summary>
    ''' Reads through the program's reader, so Pass comes back as the plain password even though the
    ''' file line holds 16 hex digits there.
    ''' </summary>
    Private Function ReadUsers() As USERFILE
        Dim uf As New USERFILE(0)
        Using lg As New frmUserLogon
            lg.ReadUserFile(uf)
        End Using
        Return uf
    End Function

    <Fact>
    Public Sub LogOn_AtStartAndFromTheMenu_TheMenusFollowTheLevel()
        Prepare(1, "alice", "pw1", USERLEVEL.USER, "admin", "pwa", USERLEVEL.POWERUSER)
        Assert.True(Start(Sub(d) Enter(d, "alice", "pw1")))
        ' A User-level log-on keeps Log on and Import available but disables user management.
        Assert.Equal(CInt(USERLEVEL.USER), GL_UserLevel)
        Assert.True(main.SECURITYMENU_LOGON.Enabled)
        Assert.False(main.SECURITYMENU_USER.Enabled)
        Assert.True(main.FILEMENU_IMPORT.Enabled)

        ' Logging on from the menu replaces the level set at the start.
        Assert.True(LogOnFromMenu("admin", "pwa"))
        Assert.Equal(CInt(USERLEVEL.POWERUSER), GL_UserLevel)
        Assert.True(main.SECURITYMENU_USER.Enabled)
        ' The name is kept for the next log-on
        Assert.Equal("admin", GL_StartIni.USER_NAME)
    End Sub

    <Fact>
    Public Sub LogOn_WrongPassword_IsRefusedAndTheStartStaysGuest()
        Prepare(1, "alice", "pw1", USERLEVEL.USER)
        Dim stillAsking As Boolean = False
        Assert.True(Start(Sub(d)
                              Enter(d, "alice", "wrong")
                              ' A wrong password leaves the dialog open with no result; the cancel
                              ' that follows lets the start continue as a guest.
                              stillAsking = d.Visible AndAlso d.DialogResult = DialogResult.None
                              d.Button3.PerformClick()
                          End Sub))
        Assert.True(stillAsking)
        Assert.Equal(CInt(USERLEVEL.GUEST), GL_UserLevel)
        Assert.False(main.FILEMENU_IMPORT.Enabled)
        Assert.False(main.SECURITYMENU_USER.Enabled)
    End Sub

    <Fact>
    Public Sub LogOn_TheBuiltInAccount_TakesItsPasswordFromTheSettings()
        Prepare(1, "alice", "pw1", USERLEVEL.USER)
        Dim settings As Global.ZenvaLia.My.MySettings = Global.ZenvaLia.My.MySettings.Default
        ' Changed in memory only; Reload in Finally brings back the stored values for later tests.
        settings("AdministratorPassword") = "pw9"
        Try
            ' The file holds no power user: the built-in account is the way in
            Assert.True(Start(Sub(d) Enter(d, "administrator", "pw9")))
            Assert.Equal(CInt(USERLEVEL.POWERUSER), GL_UserLevel)
            ' The built-in account accepts only the password from the settings, so any other
            ' password is refused.
            Assert.False(LogOnFromMenu("administrator", "poweruser"))
        Finally
            settings.Reload()
        End Try
    End Sub

    <Fact>
    Public Sub LogOn_EmptyName_IsRefused()
        Prepare(1, "alice", "pw1", USERLEVEL.USER)
        ' Starts True so that the assertion proves the dialog disabled the button for an empty
        ' name.
        Dim okEnabled As Boolean = True
        Dim stillAsking As Boolean = False
        Assert.True(Start(Sub(d)
                              Enter(d, "", "pw1")
                              okEnabled = d.Button1.Enabled
                              stillAsking = d.Visible AndAlso d.DialogResult = DialogResult.None
                              d.Button3.PerformClick()
                          End Sub))
        Assert.False(okEnabled)
        Assert.True(stillAsking)
        Assert.Equal(CInt(USERLEVEL.GUEST), GL_UserLevel)
    End Sub

    <Fact>
    Public Sub UserManagement_AddChangeAndDeleteAUser_TheFileHoldsItAndTheUserLogsOn()
        Prepare(0, "admin", "pwa", USERLEVEL.POWERUSER)
        ' With security off, no log-on dialog is shown, so d.Close never runs and Start returns
        ' False.
        Assert.False(Start(Sub(d) d.Close()))
        Assert.Equal(3, GL_UserLevel)

        ' Add bob as a User and switch passwords on
        Dim um As FrmUserManagement = OpenUserManagement()
        ' The only row is admin, written by Prepare.
        Assert.Equal(1, um.FpSpread_Sheet1.RowCount)
        AddUser(um, "bob", "pw1", False)
        um.Chk.Checked = True
        um.Btn_OK.PerformClick()
        Pump(50)
        Dim lines() As String = IO.File.ReadAllLines(passwdPath)
        Assert.Equal(2, lines.Length)
        Assert.Matches("^bob,[0-9A-F]{16},1$", lines(1))
        Assert.Equal("pw1", ReadUsers().R(1).Pass)
        Assert.True(LogOnFromMenu("bob", "pw1"))
        Assert.Equal(CInt(USERLEVEL.USER), GL_UserLevel)

        ' Change bob to Power User: delete, save, add again
        Assert.True(LogOnFromMenu("admin", "pwa"))
        um = OpenUserManagement()
        ' The change is made as delete, save, then add with a reopened window; each Btn_OK click
        ' is followed by reopening the window before the next step.
        DeleteUser(um, "bob")
        um.Btn_OK.PerformClick()
        Pump(50)
        um = OpenUserManagement()
        AddUser(um, "bob", "pw1", True)
        um.Btn_OK.PerformClick()
        Pump(50)
        Assert.Equal(CInt(USERLEVEL.POWERUSER), ReadUsers().R(1).Leve)
        Assert.EndsWith(",0", IO.File.ReadAllLines(passwdPath)(1))
        Assert.True(LogOnFromMenu("bob", "pw1"))
        Assert.Equal(CInt(USERLEVEL.POWERUSER), GL_UserLevel)

        ' Delete bob: the file keeps admin alone and bob is refused
        um = OpenUserManagement()
        DeleteUser(um, "bob")
        um.Btn_OK.PerformClick()
        Pump(50)
        Dim uf As USERFILE = ReadUsers()
        Assert.Equal(1, uf.Cnt)
        Assert.Equal("admin", uf.R(0).Name)
        Assert.False(LogOnFromMenu("bob", "pw1"))
    End Sub

    <Fact>
    Public Sub LogMessage_TheWindowShowsTheProgramsLog()
        Prepare(0, "admin", "pwa", USERLEVEL.POWERUSER)
        ' The start's result is not checked here; with security off no dialog appears.
        Start(Sub(d) d.Close())
        ' Set before the log window opens; Finally resets it so later tests run without it.
        blnDebugFlag = True
        Try
            main.TSLogMessage.PerformClick()
            Pump(50)
            Dim lw As FrmLogMessage = Application.OpenForms.OfType(Of FrmLogMessage).Single
            SetLogMessageSystemArea("12:00:00 : < Upload Start >")
            SetLogMessageSystemArea("12:00:01 : Upload End.")
            ' After the wait, both lines are in the text box and the program's queue is empty, so
            ' the window takes queued messages over from the queue.
            Pump(400)
            Assert.Contains("12:00:00 : < Upload Start >", lw.TextBoxLog.Text)
            Assert.Contains("12:00:01 : Upload End.", lw.TextBoxLog.Text)
            Assert.Equal(0, GL_System.alLogMessage.Count)
            lw.Close()
        Finally
            blnDebugFlag = False
        End Try
    End Sub

End Class
