Imports System.Windows.Forms
Imports Xunit
Imports ZenvaLia

''' <summary>
''' 005_ZenvaLia frmPlcLadder: the PLC ladder editor, its comment and I/O assignment
''' tabs and its online work, opened as the project tree opens it, under the program's start, with
''' the controller stand-in on a free loopback port. The program's message boxes are answered by
''' MsgAnswer.
''' </summary>
Public Class PlcLadderTests

    ' Image indexes of frmPlcLadder (LadderImageList)
    Private Const A_CNT As Integer = 8
    Private Const B_CNT As Integer = 10
    Private Const COIL As Integer = 12

    ''' <summary>
    ''' Answers the program's message boxes (queued answers first, then Yes) and keeps their texts.
    ''' </summary>
    Private Class MsgAnswer
        Implements IDisposable
        Private WithEvents tmr As New Timer With {.Interval = 50}
        Public ReadOnly Answers As New Queue(Of DialogResult)
        Public ReadOnly Texts As New List(Of String)

        Public Sub New()
            tmr.Start()
        End Sub

        Private Sub tmr_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles tmr.Tick
            For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
                If Not f.GetType().Name.Contains("MessageBox") Then Continue For
                Dim fi = f.GetType().GetField("msgbox_text", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic)
                Texts.Add(If(fi Is Nothing, f.Text, CStr(fi.GetValue(f))))
                f.DialogResult = If(Answers.Count > 0, Answers.Dequeue(), DialogResult.Yes)
            Next
        End Sub

        ''' <summary>True when message no (MsgBoxData row) was shown.</summary>
        Public Function Shown(ByVal no As Integer) As Boolean
            Dim text As String = gMsgBoxData(no).Split(","c)(4).Replace("vbCrLf", vbCrLf)
            Return Texts.Contains(text)
        End Function

        Public Sub Dispose() Implements IDisposable.Dispose
            tmr.Stop()
            tmr.Dispose()
        End Sub
    End Class

    Private Shared Function FreePort() As Integer
        Dim l As New Net.Sockets.TcpListener(Net.IPAddress.Loopback, 0)
        l.Start()
        Dim port As Integer = CType(l.LocalEndpoint, Net.IPEndPoint).Port
        l.Stop()
        Return port
    End Function

    Private Shared Sub Pump(Optional ByVal ms As Integer = 100)
        Dim t As DateTime = DateTime.Now.AddMilliseconds(ms)
        Do
            Application.DoEvents()
            Threading.Thread.Sleep(10)
        Loop While DateTime.Now < t
    End Sub

    ''' <summary>
    ''' The program's start (main window Load, which loads the virtual I/O lists) and project 0
    ''' with one spindle on the controller stand-in at 127.0.0.1:port.
    ''' </summary>
    Private Shared Function StartProgram(ByVal port As Integer) As frmMdiMain
        Dim main As New frmMdiMain
        DisposeMenusWith(main)
        main.Show()
        Pump()
        GL_UserLevel = 3
        ' the signal searches start at the top of the lists
        SetVirtualSearchIndex(0, geoSTR_VIO_IN.Length - 1)
        SetVirtualSearchIndex(1, geoSTR_VIO_OUT.Length - 1)
        With GL_System.Project(0)
            .Use = 1
            .Name = "PLCTEST"
            .iniFile.COMM_PORTHNR = port
            .Spindle(0).Port.Sw = 1
            .Spindle(0).Port.Lan.IPAddress = "127.0.0.1"
            .Spindle(0).SysPara.S_PRM_CODE_ADDRESS = 1
            .Spindle(0).PlcData.Init()
        End With
        Return main
    End Function

    ''' <summary>Opens the ladder screen of spindle 1 as the project tree's PLC node does.</summary>
    Private Shared Function OpenLadder(ByVal main As frmMdiMain) As frmPlcLadder
        Dim frm As New frmPlcLadder()
        GL_System.Project(0).Spindle(0).frmPlcLadder_W = frm
        frm.MdiParent = main
        frm.PIdx = 0
        frm.SIdx = 0
        frm.Show()
        Pump()
        Return frm
    End Function

    Private Shared Sub CloseAll(ByVal main As frmMdiMain)
        GL_CloseFlag = True
        GL_System.Project(0).Update = 0
        GL_System.Project(0).Use = 0
        For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
            If f IsNot main Then f.Close()
        Next
        main.Close()
        main.Dispose()
        Pump()
        GL_CloseFlag = False
    End Sub

    ' Selects the ladder cell (line, column) and clicks a button
    Private Shared Sub Place(ByVal frm As frmPlcLadder, ByVal line As Integer, ByVal col As Integer, ByVal btn As Button)
        frm.FpSpread_SheetLadder.ActiveRowIndex = line * 3 + 1
        frm.FpSpread_SheetLadder.ActiveColumnIndex = col
        btn.PerformClick()
    End Sub

    ' Names the ladder cell from the I/O list (tab 1 external inputs, 4 external outputs)
    Private Shared Sub Assign(ByVal frm As frmPlcLadder, ByVal line As Integer, ByVal col As Integer, ByVal ioTab As Integer, ByVal ioRow As Integer)
        frm.TabControlTop2.SelectedIndex = ioTab
        Dim io As FarPoint.Win.Spread.SheetView = IIf(ioTab = 1, frm.FpSpread_ExtIoInp, frm.FpSpread_ExtIoOut)
        io.ActiveRowIndex = ioRow
        Place(frm, line, col, frm.btnAssign)
    End Sub

    ' IN01 -- OUT01 on line 0, drawn as a user draws it
    Private Shared Sub DrawSimpleRung(ByVal frm As frmPlcLadder)
        DrawContactAndLine(frm)
        Place(frm, 0, COIL, frm.btnCoil)
        Assign(frm, 0, COIL, 4, 0)
    End Sub

    ' IN01 on rung 1 and its line up to the coil column.
    Private Shared Sub DrawContactAndLine(ByVal frm As frmPlcLadder)
        Place(frm, 0, 3, frm.btnAcontact)
        Assign(frm, 0, 3, 1, 0)
        For c As Integer = 4 To 11
            Place(frm, 0, c, frm.btnLine1)
        Next
    End Sub

    ' A timer in the coil column of rung 1, named T00 from the internal output list.
    Private Shared Sub PlaceTimerT00(ByVal frm As frmPlcLadder)
        Place(frm, 0, COIL, frm.btnTimer)
        frm.TabControlTop2.SelectedIndex = 5
        Dim io As FarPoint.Win.Spread.SheetView = frm.FpSpread_IntIoOut
        io.ActiveRowIndex = Enumerable.Range(0, io.RowCount).First(Function(r) io.Cells(r, 0).Text = "T00")
        Place(frm, 0, COIL, frm.btnAssign)
    End Sub

    Private Shared Function TagAt(ByVal frm As frmPlcLadder, ByVal row As Integer, ByVal col As Integer) As Integer
        Dim t As Object = frm.FpSpread_SheetLadder.Cells(row, col).Tag
        Return If(t Is Nothing, -1, CInt(t))
    End Function

    ' Keys pressed where the keyboard is: the control that has the focus takes each as the message
    ' loop hands it on (key down, a digit's character, key up). Not SendKeys: with no window manager
    ' Xvfb has no active window for it, and Mono sends its Delete as the keypad's period.
    Private Shared Sub PressKeys(ByVal ParamArray pressed() As Keys)
        Dim wndProc = GetType(Control).GetMethod("WndProc", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic)
        For Each key As Keys In pressed
            Dim all As New Queue(Of Control)(Application.OpenForms.Cast(Of Control))
            Dim c As Control = all.Dequeue()
            Do Until c.Focused
                For Each child As Control In c.Controls
                    all.Enqueue(child)
                Next
                c = all.Dequeue()
            Loop
            wndProc.Invoke(c, {Message.Create(c.Handle, &H100, New IntPtr(key), IntPtr.Zero)})
            If key >= Keys.D0 And key <= Keys.D9 Then wndProc.Invoke(c, {Message.Create(c.Handle, &H102, New IntPtr(key), IntPtr.Zero)})
            wndProc.Invoke(c, {Message.Create(c.Handle, &H101, New IntPtr(key), IntPtr.Zero)})
            Pump()
        Next
    End Sub

    Private Shared Function CallPrivate(ByVal frm As frmPlcLadder, ByVal name As String, ByVal ParamArray args() As Object) As Object
        Dim mi = GetType(frmPlcLadder).GetMethod(name, Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic)
        Return mi.Invoke(frm, args)
    End Function

    ''' <summary>
    ''' Job 1: contacts, lines and a coil are placed and named; a gap in the line is refused with
    ''' the program's message 96; convert keeps image and command in the project; a row inserted
    ''' and deleted leaves the ladder where it was; a new screen reads it back.
    ''' </summary>
    <Fact>
    Public Sub EditConvertAndReadBack()
        Dim main As frmMdiMain = StartProgram(FreePort())
        Using ans As New MsgAnswer
            Try
                Dim frm As frmPlcLadder = OpenLadder(main)
                Place(frm, 0, 3, frm.btnAcontact)
                Assign(frm, 0, 3, 1, 0)
                Place(frm, 0, COIL, frm.btnCoil)
                Assign(frm, 0, COIL, 4, 0)
                frm.btnConvert.PerformClick()
                Assert.True(ans.Shown(96))
                Assert.Equal(0, GL_System.Project(0).Spindle(0).PlcData.PlcLadderCommand.Count)

                For c As Integer = 4 To 11
                    Place(frm, 0, c, frm.btnLine1)
                Next
                frm.btnConvert.PerformClick()
                With GL_System.Project(0).Spindle(0).PlcData
                    Assert.Equal("1000,=,0000", CStr(.PlcLadderCommand(0)))
                    Assert.Equal(">| |1000--------( )0000O", CStr(.PlcLadderImage(0)))
                    Assert.Equal("$", CStr(.PlcLadderImage(1)))
                    Assert.Equal(1, .LadderImageUpdate)
                End With

                frm.FpSpread_SheetLadder.ActiveRowIndex = 1
                frm.btnInsCol.PerformClick()
                Assert.Equal(A_CNT, TagAt(frm, 4, 3))
                Assert.Equal(-1, TagAt(frm, 1, 3))
                frm.FpSpread_SheetLadder.ActiveRowIndex = 1
                frm.btnDelCol.PerformClick()
                Assert.Equal(A_CNT, TagAt(frm, 1, 3))
                Assert.Equal(COIL, TagAt(frm, 1, COIL))
                frm.btnCancel.PerformClick()
                Pump()
                Assert.True(frm.IsDisposed)

                Dim frm2 As frmPlcLadder = OpenLadder(main)
                Assert.Equal(A_CNT, TagAt(frm2, 1, 3))
                Assert.Equal("IN01", frm2.FpSpread_SheetLadder.Cells(0, 3).Text)
                Assert.Equal("OUT01", frm2.FpSpread_SheetLadder.Cells(0, COIL).Text)
            Finally
                CloseAll(main)
            End Try
        End Using
    End Sub

    ''' <summary>
    ''' The PLC file: what "file write" writes (I/O assignment, timers, comments, ladder) is what
    ''' "file read" shows on a new screen.
    ''' </summary>
    <Fact>
    Public Sub PlcFileWriteAndRead()
        Dim main As frmMdiMain = StartProgram(FreePort())
        Dim file As String = IO.Path.Combine(IO.Path.GetTempPath(), "plcladder_" & Guid.NewGuid.ToString("N") & ".plca")
        Using ans As New MsgAnswer
            Try
                Dim frm As frmPlcLadder = OpenLadder(main)
                DrawSimpleRung(frm)
                frm.FpSpread_CmtExtInp.Cells(0, 1).Value = "Start"
                Dim data As MdlHNRHeader.STR_PLCLADDER_DATA = GL_System.Project(0).Spindle(0).PlcData.DeepCopy
                ' btnFileWrite_Click once the file is chosen
                CallPrivate(frm, "SheetIOAssign_Save", file)
                For Each name As String In {"SavePlcTimerSetVal", "SheetCmt_Save", "SheetLadder_Save"}
                    CallPrivate(frm, name, data, file)
                Next
                frm.Close()
                Pump()

                Dim frm2 As frmPlcLadder = OpenLadder(main)
                ' btnFileRead_Click once the file is chosen
                CallPrivate(frm2, "frmPlcLadder_ShowInit", file, False)
                Assert.Equal(A_CNT, TagAt(frm2, 1, 3))
                Assert.Equal(COIL, TagAt(frm2, 1, COIL))
                Assert.Equal("OUT01", frm2.FpSpread_SheetLadder.Cells(0, COIL).Text)
                Assert.Equal("Start", frm2.FpSpread_CmtExtInp.Cells(0, 1).Text)
                Assert.Equal("Start", frm2.FpSpread_SheetLadder.Cells(2, 3).Text)
            Finally
                CloseAll(main)
                IO.File.Delete(file)
            End Try
        End Using
    End Sub

    ''' <summary>
    ''' A program file of the older version (.plc) read back keeps all its comments: once a comment
    ''' edit is dropped (message 44, Yes), the sheet shows the file's comments again.
    ''' </summary>
    <Fact>
    Public Sub OlderPlcFileKeepsItsComments()
        Dim main As frmMdiMain = StartProgram(FreePort())
        Dim file As String = IO.Path.Combine(IO.Path.GetTempPath(), "plcladder_" & Guid.NewGuid.ToString("N") & ".plc")
        Using ans As New MsgAnswer
            Try
                Dim frm As frmPlcLadder = OpenLadder(main)
                frm.FpSpread_CmtExtInp.Cells(0, 1).Value = "Start"
                frm.FpSpread_CmtExtInp.Cells(1, 1).Value = "Stop"
                Dim data As MdlHNRHeader.STR_PLCLADDER_DATA = GL_System.Project(0).Spindle(0).PlcData.DeepCopy
                CallPrivate(frm, "SheetIOAssign_Save", file)
                For Each name As String In {"SavePlcTimerSetVal", "SheetCmt_Save", "SheetLadder_Save"}
                    CallPrivate(frm, name, data, file)
                Next
                frm.Close()
                Pump()

                Dim frm2 As frmPlcLadder = OpenLadder(main)
                ' btnFileRead_Click once the file is chosen
                CallPrivate(frm2, "frmPlcLadder_ShowInit", file, False)
                frm2.TabControlTop1.SelectedTab = frm2.CommentTab
                Pump()
                frm2.FpSpread_CmtExtInp.Cells(2, 1).Value = "Edit"
                frm2.FpSpread_CmtExtInp.ActiveRowIndex = 2
                frm2.FpSpread_CmtExtInp.ActiveColumnIndex = 1
                frm2.FpSpreadCmtExtInp.EditMode = True
                frm2.FpSpreadCmtExtInp.EditMode = False
                frm2.TabControlTop1.SelectedTab = frm2.LadderTab
                Pump()
                Assert.True(ans.Shown(44))
                Assert.Equal("Start", frm2.FpSpread_CmtExtInp.Cells(0, 1).Text)
                Assert.Equal("Stop", frm2.FpSpread_CmtExtInp.Cells(1, 1).Text)
            Finally
                CloseAll(main)
                IO.File.Delete(file)
            End Try
        End Using
    End Sub

    ''' <summary>
    ''' A parallel branch (IN01 or not IN02) converts to the controller's command, and the
    ''' program's own recovery draws that command back into the same ladder.
    ''' </summary>
    <Fact>
    Public Sub BranchConvertsAndRecovers()
        Dim main As frmMdiMain = StartProgram(FreePort())
        Using ans As New MsgAnswer
            Try
                Dim frm As frmPlcLadder = OpenLadder(main)
                Place(frm, 0, 3, frm.btnAcontact)
                Assign(frm, 0, 3, 1, 0)
                Place(frm, 0, 4, frm.btnLine2)
                For c As Integer = 5 To 11
                    Place(frm, 0, c, frm.btnLine1)
                Next
                Place(frm, 0, COIL, frm.btnCoil)
                Assign(frm, 0, COIL, 4, 0)
                Place(frm, 1, 3, frm.btnBcontact)
                Assign(frm, 1, 3, 1, 1)
                Place(frm, 1, 4, frm.btnLine3)
                frm.btnConvert.PerformClick()
                Dim cmd As String = CStr(GL_System.Project(0).Spindle(0).PlcData.PlcLadderCommand(0))
                Assert.Equal("1000,1001,!,|,=,0000", cmd)

                CallPrivate(frm, "SheetLadder_Init")
                Dim tokens As New ArrayList(cmd.Split(","c))
                tokens.Add("")
                CallPrivate(frm, "recoverLadderCommand", tokens)
                Assert.Equal(A_CNT, TagAt(frm, 1, 3))
                Assert.Equal(B_CNT, TagAt(frm, 4, 3))
                Assert.Equal(COIL, TagAt(frm, 1, COIL))
                Assert.Equal("IN02", frm.FpSpread_SheetLadder.Cells(3, 3).Text)
                Assert.Equal(cmd, CStr(CallPrivate(frm, "SheetLadder_MakeRpnStringMultiLine", 1)))
            Finally
                CloseAll(main)
            End Try
        End Using
    End Sub

    ''' <summary>
    ''' Job 2: a comment edited and the I/O assignment changed; leaving either tab asks (message
    ''' 44), No keeps the tab, Yes drops the edit; the assignment file written is read back; OK
    ''' keeps the assignment, and on a new screen the comment, in the project.
    ''' </summary>
    <Fact>
    Public Sub CommentsAndIoAssignment()
        Dim main As frmMdiMain = StartProgram(FreePort())
        Using ans As New MsgAnswer
            Try
                Dim frm As frmPlcLadder = OpenLadder(main)
                frm.TabControlTop1.SelectedTab = frm.CommentTab
                Pump()
                Dim EditComment = Sub(text As String)
                                      frm.FpSpread_CmtExtInp.Cells(0, 1).Value = text
                                      frm.FpSpread_CmtExtInp.ActiveRowIndex = 0
                                      frm.FpSpread_CmtExtInp.ActiveColumnIndex = 1
                                      frm.FpSpreadCmtExtInp.EditMode = True
                                      frm.FpSpreadCmtExtInp.EditMode = False
                                  End Sub
                EditComment("Start")
                ans.Answers.Enqueue(DialogResult.No)
                frm.TabControlTop1.SelectedTab = frm.LadderTab
                Pump()
                Assert.True(ans.Shown(44))
                Assert.Same(frm.CommentTab, frm.TabControlTop1.SelectedTab)
                frm.TabControlTop1.SelectedTab = frm.LadderTab
                Pump()
                Assert.Same(frm.LadderTab, frm.TabControlTop1.SelectedTab)
                Assert.Equal("", frm.FpSpread_CmtExtInp.Cells(0, 1).Text)

                frm.TabControlTop1.SelectedTab = frm.IoAssignTab
                Pump()
                frm.FpSpread_SheetINIO.ActiveRowIndex = 2
                frm.FpSpread_SheetIN.ActiveRowIndex = 5
                frm.ButtonToIn1.PerformClick()
                Dim row As Integer = If(frm.FpSpread_SheetIN.Cells(5, 0).Text = "Run", 5, 6)
                Assert.Equal("Run", frm.FpSpread_SheetIN.Cells(row, 0).Text)
                ans.Answers.Enqueue(DialogResult.No)
                frm.TabControlTop1.SelectedTab = frm.LadderTab
                Pump()
                Assert.Same(frm.IoAssignTab, frm.TabControlTop1.SelectedTab)

                Dim file As String = IO.Path.Combine(IO.Path.GetTempPath(), "plcladder_" & Guid.NewGuid.ToString("N") & ".ioasn")
                Try
                    CallPrivate(frm, "SheetIOAssign_Save", file)
                    Dim io As New MdlHNRHeader.STR_IOASSIGN
                    io.Init()
                    Dim args() As Object = {file, io}
                    GetType(frmPlcLadder).GetMethod("SheetIOAssign_Load", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(frm, args)
                    io = CType(args(1), MdlHNRHeader.STR_IOASSIGN)
                    Assert.Equal(3, io.IO_ALLOCATION_CNTIN01(row))
                Finally
                    IO.File.Delete(file)
                End Try
                frm.btnOK.PerformClick()
                Pump()
                Assert.True(frm.IsDisposed)
                Assert.Equal(3, GL_System.Project(0).Spindle(0).IOAssign.IO_ALLOCATION_CNTIN01(row))

                frm = OpenLadder(main)
                frm.TabControlTop1.SelectedTab = frm.CommentTab
                Pump()
                EditComment("Start")
                frm.btnOK.PerformClick()
                Pump()
                Assert.True(frm.IsDisposed)
                Assert.Contains("1000:Start", GL_System.Project(0).Spindle(0).PlcData.PlcComment.Cast(Of String))
            Finally
                CloseAll(main)
            End Try
        End Using
    End Sub

    ''' <summary>
    ''' Job 3: write the ladder to the controller stand-in, read it back, verify, stop and start
    ''' the PLC (its lamp shows STOP, then RUN), monitor an input and allow forcing (the I/O stop).
    ''' </summary>
    <Fact>
    Public Sub ControllerWriteReadMonitorForce()
        Dim ctl As Hnr2KController.Hnr2KController = Hnr2KController.Hnr2KController.Start(FreePort())
        Dim main As frmMdiMain = StartProgram(ctl.Port)
        Using ans As New MsgAnswer
            Try
                Dim frm As frmPlcLadder = OpenLadder(main)
                DrawSimpleRung(frm)

                frm.btnWrite.PerformClick()
                Assert.True(ans.Shown(108))
                ' "1000", "=" (operator), "0000", then the end
                Assert.Equal(&H1000, ctl.Register.ExMF(Hnr2K.mbHnr2K.EMF_PLC_AREA, 0).Value)
                Assert.Equal(&H803D, ctl.Register.ExMF(Hnr2K.mbHnr2K.EMF_PLC_AREA, 1).Value)
                Assert.Equal(0, ctl.Register.Coil(Hnr2K.mbHnr2K.COIL_SQ_STOP).Value)

                CallPrivate(frm, "SheetLadder_Init")
                GL_System.Project(0).Spindle(0).PlcData.Init()
                frm.btnRead.PerformClick()
                Assert.Equal("1000,=,0000", CStr(GL_System.Project(0).Spindle(0).PlcData.PlcLadderCommand(0)))
                Assert.Equal(A_CNT, TagAt(frm, 1, 3))
                Assert.Equal("OUT01", frm.FpSpread_SheetLadder.Cells(0, COIL).Text)

                frm.btnVerify.PerformClick()
                Assert.True(ans.Shown(123))

                frm.btnPlcStop.PerformClick()
                Assert.Equal(1, ctl.Register.Coil(Hnr2K.mbHnr2K.COIL_SQ_STOP).Value)
                Assert.Equal("STOP", frm.LabelPlcStat.Text)
                frm.btnPlcStart.PerformClick()
                Assert.Equal(0, ctl.Register.Coil(Hnr2K.mbHnr2K.COIL_SQ_STOP).Value)
                Assert.Equal("RUN", frm.LabelPlcStat.Text)

                ctl.Register.ISts(Hnr2K.mbHnr2K.STATUS_IN01).Value = 1
                frm.btnMonStart.PerformClick()
                Pump(1500)
                Assert.True(frm.IsMonitorMode)
                Assert.Equal(1, frm.SheetTab2_GetStatusByAddr("1000"))

                Place(frm, 0, COIL, frm.btnOnOff)
                Pump()
                Dim force As frmPlcLadderForceIO = Application.OpenForms.OfType(Of frmPlcLadderForceIO).First()
                force.RadioButtonOK.Checked = True
                Assert.True(ans.Shown(155))
                Pump(500)
                Assert.Equal(1, ctl.Register.Coil(Hnr2K.mbHnr2K.COIL_IO_STOP).Value)

                frm.btnMonStop.PerformClick()
                Assert.False(frm.IsMonitorMode)
                Assert.Equal(0, ctl.Register.Coil(Hnr2K.mbHnr2K.COIL_IO_STOP).Value)
            Finally
                CloseAll(main)
                ctl.Stop()
            End Try
        End Using
    End Sub

    ''' <summary>
    ''' Verify right after Write finds the controller and the screen agree (message 123),
    ''' the fourth external input held at the program's default, Lock (4), which Read keeps.
    ''' </summary>
    <Fact>
    Public Sub VerifyAgreesRightAfterWrite()
        Dim ctl As Hnr2KController.Hnr2KController = Hnr2KController.Hnr2KController.Start(FreePort())
        Dim main As frmMdiMain = StartProgram(ctl.Port)
        Using ans As New MsgAnswer
            Try
                Dim frm As frmPlcLadder = OpenLadder(main)
                DrawSimpleRung(frm)
                frm.btnWrite.PerformClick()
                frm.btnVerify.PerformClick()
                Assert.True(ans.Shown(123), String.Join("|", ans.Texts))
                frm.btnRead.PerformClick()
                Assert.Equal(4, GL_System.Project(0).Spindle(0).IOAssign.IO_ALLOCATION_EXIN01(3))
            Finally
                CloseAll(main)
                ctl.Stop()
            End Try
        End Using
    End Sub

    ''' <summary>
    ''' Job 4: Cancel with a change asks (message 44): No keeps the screen, Yes closes it and the
    ''' project keeps nothing; OK asks (message 43) and keeps the ladder in the project.
    ''' </summary>
    <Fact>
    Public Sub OkAndCancel()
        Dim main As frmMdiMain = StartProgram(FreePort())
        Using ans As New MsgAnswer
            Try
                Dim frm As frmPlcLadder = OpenLadder(main)
                Place(frm, 0, 3, frm.btnAcontact)
                ans.Answers.Enqueue(DialogResult.No)
                frm.btnCancel.PerformClick()
                Pump()
                Assert.True(ans.Shown(44))
                Assert.False(frm.IsDisposed)
                frm.btnCancel.PerformClick()
                Pump()
                Assert.True(frm.IsDisposed)
                Assert.Equal(0, GL_System.Project(0).Spindle(0).PlcData.PlcLadderImage.Count)
                Assert.False(GL_System.Project(0).Spindle(0).frmPlcLadder_Flag)

                frm = OpenLadder(main)
                Place(frm, 0, 3, frm.btnAcontact)
                frm.btnOK.PerformClick()
                Pump()
                Assert.True(ans.Shown(43))
                Assert.True(frm.IsDisposed)
                Assert.Equal(">| |FFFF", CStr(GL_System.Project(0).Spindle(0).PlcData.PlcLadderImage(0)))
                Assert.Equal(1, GL_System.Project(0).Update)
            Finally
                CloseAll(main)
            End Try
        End Using
    End Sub

    ' Clicks once the monitor's tick holds the port, in the middle of its reading (the reads keep
    ' handling clicks); a click that does not return in 5 s is noted and the port let go, so the
    ' test ends. True when the click returned by itself.
    Private Shared Function ClickWhileReading(ByVal click As Action) As Boolean
        Dim state As Integer = 0
        Dim hung As Boolean = False
        Using tmr As New Timer With {.Interval = 5}, guard As New Timer With {.Interval = 5000}
            AddHandler tmr.Tick, Sub()
                                     If state <> 0 OrElse Not GL_System.Project(0).Spindle(0).BusyFlag Then Exit Sub
                                     state = 1
                                     guard.Start()
                                     click()
                                     state = 2
                                 End Sub
            AddHandler guard.Tick, Sub()
                                       guard.Stop()
                                       hung = True
                                       GL_System.Project(0).Spindle(0).BusyFlag = False
                                   End Sub
            tmr.Start()
            Dim until As DateTime = DateTime.Now.AddSeconds(30)
            Do While state <> 2 AndAlso DateTime.Now < until
                Pump(20)
            Loop
        End Using
        Return state = 2 AndAlso Not hung
    End Function

    ''' <summary>
    ''' Monitor stop clicked while the monitor reads the controller stops it, twice over;
    ''' the window closed while it monitors then closes.
    ''' </summary>
    <Fact>
    Public Sub MonitorStopAndCloseWhileReading()
        Dim ctl As Hnr2KController.Hnr2KController = Hnr2KController.Hnr2KController.Start(FreePort())
        Dim main As frmMdiMain = StartProgram(ctl.Port)
        Using ans As New MsgAnswer
            Try
                Dim frm As frmPlcLadder = OpenLadder(main)
                For i As Integer = 1 To 2
                    frm.btnMonStart.PerformClick()
                    Pump(300)
                    Assert.True(frm.IsMonitorMode)
                    Assert.True(ClickWhileReading(AddressOf frm.btnMonStop.PerformClick))
                    Pump(300)
                    Assert.False(frm.IsMonitorMode)
                Next
                frm.btnMonStart.PerformClick()
                Pump(300)
                Assert.True(ClickWhileReading(AddressOf frm.Close))
                Pump(300)
                Assert.True(frm.IsDisposed)
                Assert.Empty(ans.Texts)
            Finally
                CloseAll(main)
                ctl.Stop()
            End Try
        End Using
    End Sub

    ''' <summary>
    ''' Force I/O, with the monitor running and forcing allowed: one click on ON in an output's row
    ''' switches the output on in the controller, one click on OFF switches it off.
    ''' </summary>
    <Fact>
    Public Sub ForceIoSwitchesAnOutputOnTheFirstClick()
        Dim ctl As Hnr2KController.Hnr2KController = Hnr2KController.Hnr2KController.Start(FreePort())
        Dim main As frmMdiMain = StartProgram(ctl.Port)
        Using ans As New MsgAnswer
            Try
                Dim frm As frmPlcLadder = OpenLadder(main)
                DrawSimpleRung(frm)
                frm.btnWrite.PerformClick()
                Assert.True(ans.Shown(108), String.Join("|", ans.Texts))
                frm.btnMonStart.PerformClick()
                Pump(1500)
                Assert.True(frm.IsMonitorMode, String.Join("|", ans.Texts))
                Place(frm, 0, COIL, frm.btnOnOff)
                Pump()
                Dim force As frmPlcLadderForceIO = Application.OpenForms.OfType(Of frmPlcLadderForceIO).First()
                force.RadioButtonOK.Checked = True
                Pump(500)
                ClickCell(force.FpSpread_OnOff, 0, 1, 0.25F)
                Pump(500)
                Assert.Equal(1, ctl.Register.Coil(Hnr2K.mbHnr2K.COIL_OUT01).Value)
                ClickCell(force.FpSpread_OnOff, 0, 1, 0.75F)
                Pump(500)
                Assert.Equal(0, ctl.Register.Coil(Hnr2K.mbHnr2K.COIL_OUT01).Value)
            Finally
                CloseAll(main)
                ctl.Stop()
            End Try
        End Using
    End Sub

    ''' <summary>
    ''' The ladder names a timer: a timer placed on a rung takes T00 (1100) from the internal
    ''' output list the program loads.
    ''' </summary>
    <Fact>
    Public Sub LadderNamesATimer()
        Dim main As frmMdiMain = StartProgram(FreePort())
        Using ans As New MsgAnswer
            Try
                Dim frm As frmPlcLadder = OpenLadder(main)
                PlaceTimerT00(frm)
                Assert.Equal("*T00", frm.FpSpread_SheetLadder.Cells(0, COIL).Text)
                Assert.Contains("1100", frm.FpSpread_SheetLadder.Cells(1, COIL).Note)
            Finally
                CloseAll(main)
            End Try
        End Using
    End Sub

    ''' <summary>
    ''' A timer's preset is typed under it (a click, then keys); the rung with T00 converts
    ''' (no message 125) and is written; a preset typed over it gives way to the one read back.
    ''' </summary>
    <Fact>
    Public Sub TypedTimerPresetIsWrittenAndReadBack()
        Dim ctl As Hnr2KController.Hnr2KController = Hnr2KController.Hnr2KController.Start(FreePort())
        Dim main As frmMdiMain = StartProgram(ctl.Port)
        Using ans As New MsgAnswer
            Try
                Dim frm As frmPlcLadder = OpenLadder(main)
                DrawContactAndLine(frm)
                PlaceTimerT00(frm)
                ClickCell(frm.FpSpreadLadder, 2, COIL)
                PressKeys(Keys.D5, Keys.D0, Keys.Enter)
                Assert.Equal(Color.Yellow, frm.FpSpread_SheetLadder.Cells(2, COIL).BackColor)
                frm.btnConvert.PerformClick()
                Assert.False(ans.Shown(125))
                Assert.Equal("1000,=,1100,0032", CStr(GL_System.Project(0).Spindle(0).PlcData.PlcLadderCommand(0)))
                frm.btnWrite.PerformClick()
                Assert.True(ans.Shown(108))

                ClickCell(frm.FpSpreadLadder, 2, COIL)
                PressKeys(Keys.D7, Keys.Enter)
                Assert.Equal(7, CInt(frm.FpSpread_SheetLadder.Cells(2, COIL).Value))
                frm.btnRead.PerformClick()
                Assert.Equal(50, CInt(frm.FpSpread_SheetLadder.Cells(2, COIL).Value))
            Finally
                CloseAll(main)
                ctl.Stop()
            End Try
        End Using
    End Sub

    ''' <summary>
    ''' A timer preset typed after Convert marks the ladder changed: Cancel asks
    ''' (message 44) and OK asks (43) and keeps it.
    ''' </summary>
    <Fact>
    Public Sub PresetChangedAfterConvertIsAskedForAndKept()
        Dim main As frmMdiMain = StartProgram(FreePort())
        Using ans As New MsgAnswer
            Try
                Dim frm As frmPlcLadder = OpenLadder(main)
                DrawContactAndLine(frm)
                PlaceTimerT00(frm)
                ClickCell(frm.FpSpreadLadder, 2, COIL)
                PressKeys(Keys.D2, Keys.D5, Keys.Enter)
                frm.btnConvert.PerformClick()

                ClickCell(frm.FpSpreadLadder, 2, COIL)
                PressKeys(Keys.D4, Keys.D0, Keys.Enter)
                ans.Answers.Enqueue(DialogResult.No)
                frm.btnCancel.PerformClick()
                Pump()
                Assert.True(ans.Shown(44))
                Assert.False(frm.IsDisposed)
                frm.btnOK.PerformClick()
                Pump()
                Assert.True(ans.Shown(43))
                frm = OpenLadder(main)
                Assert.Equal(40, CInt(frm.FpSpread_SheetLadder.Cells(2, COIL).Value))
            Finally
                CloseAll(main)
            End Try
        End Using
    End Sub

    ''' <summary>
    ''' The Delete key removes the ladder element clicked.
    ''' </summary>
    <Fact>
    Public Sub DeleteKeyRemovesTheClickedElement()
        Dim main As frmMdiMain = StartProgram(FreePort())
        Using ans As New MsgAnswer
            Try
                Dim frm As frmPlcLadder = OpenLadder(main)
                Place(frm, 0, 3, frm.btnAcontact)
                ClickCell(frm.FpSpreadLadder, 1, 3)
                PressKeys(Keys.Delete)
                Assert.Equal(-1, TagAt(frm, 1, 3))
            Finally
                CloseAll(main)
            End Try
        End Using
    End Sub

End Class
