Imports System.Reflection
Imports Xunit
Imports ZenvaLia
Imports ZenvaLia.MdlHNRHeader
Imports Hnr2K

''' <summary>
''' 005_ZenvaLia: printing a project's data (File > Print), the print layout (File >
''' Print layout) and the print buttons of the result history and the torque curve monitor,
''' through the print files (MdlHNRPrn) and ElmeRio's preview. No printer exists here: a print
''' without preview ends in the PrintDocument, which finds none.
''' </summary>
Public Class PrintTests
    Implements IDisposable

    ''' <summary>A preview as it was shown: its rows as the preview read them, pages and paper.</summary>
    Private Class Shown
        Public Rows As List(Of String)
        Public Pages As Integer
        Public Paper As ElmeRio.PaperKind
        Public Orientation As Orientation
        Public Page As Bitmap
    End Class

    Private ReadOnly m_Main As frmMdiMain
    Private ReadOnly m_Timer As New Timer() With {.Interval = 100}
    Private ReadOnly m_Shown As New List(Of Shown)
    Private ReadOnly m_Faults As New List(Of Exception)
    Private ReadOnly m_StartIni As STR_INIFILE
    Private ctl As Hnr2KController.Hnr2KController
    ' The answer to the next dialog of the program (frmPrint, frmPrintPage) that appears.
    Private m_Answer As Action(Of Form)

    Public Sub New()
        m_StartIni = GL_StartIni
        AddHandler m_Timer.Tick, AddressOf AnswerWindows
        m_Timer.Start()
        m_Main = New frmMdiMain()
        DisposeMenusWith(m_Main)
        m_Main.Show()
        Pump()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        GL_CloseFlag = True
        For Each f As Form In m_Main.MdiChildren
            f.Close()
            f.Dispose()
        Next
        Pump()
        m_Timer.Stop()
        m_Timer.Dispose()
        m_Main.Dispose()
        GL_System.Init()
        GL_CloseFlag = False
        GL_StartIni = m_StartIni
        If ctl IsNot Nothing Then ctl.Stop()
        For Each s As Shown In m_Shown
            s.Page.Dispose()
        Next s
    End Sub

    Private Shared Sub Pump(Optional ByVal ms As Integer = 200)
        Dim until As DateTime = Now.AddMilliseconds(ms)
        Do
            Application.DoEvents()
            Threading.Thread.Sleep(10)
        Loop While Now < until
    End Sub

    Private Shared Function PumpUntil(ByVal cond As Func(Of Boolean), Optional ByVal ms As Integer = 15000) As Boolean
        Dim until As DateTime = Now.AddMilliseconds(ms)
        Do
            Application.DoEvents()
            If cond() Then Return True
            Threading.Thread.Sleep(20)
        Loop While Now < until
        Return cond()
    End Function

    Private Shared Function CallPrivate(ByVal target As Object, ByVal name As String, ByVal args() As Object) As Object
        Return target.GetType().GetMethod(name, BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(target, args)
    End Function

    ''' <summary>
    ''' The windows the program opens while a test waits in a modal loop: a preview is recorded
    ''' (rows, pages, paper, the page shown) and closed as a user closes it without printing; a
    ''' dialog of the program gets m_Answer; a message box is answered Yes.
    ''' </summary>
    Private Sub AnswerWindows(ByVal sender As Object, ByVal e As EventArgs)
        For Each f As Form In Application.OpenForms.Cast(Of Form)().ToList()
            If Not f.Visible OrElse f.Tag IsNot Nothing Then Continue For
            If TypeOf f Is ElmeRio.frmPreview Then
                f.Tag = "shown"
                Dim ppv As ElmeRio.PrintPreview = f.Controls.OfType(Of ElmeRio.PrintPreview)().First()
                Dim data As ArrayList = CType(GetType(ElmeRio.frmPreview).Assembly.GetType("ElmeRio.PrintCommon").
                    GetField("pDataArr", BindingFlags.NonPublic Or BindingFlags.Static).GetValue(Nothing), ArrayList)
                m_Shown.Add(New Shown With {.Rows = data.Cast(Of String()).Select(Function(r) String.Join(",", r)).ToList(),
                                            .Pages = ppv.PageCount, .Paper = ppv.PaperKind, .Orientation = ppv.PaperOrientation,
                                            .Page = CType(PageOf(ppv).Clone(), Bitmap)})
                f.Close()
            ElseIf f.GetType().Name = "MessageBoxForm" Then
                f.Tag = "answered"
                f.DialogResult = DialogResult.Yes
            ElseIf m_Answer IsNot Nothing AndAlso (TypeOf f Is frmPrint OrElse TypeOf f Is frmPrintPage) Then
                f.Tag = "answered"
                Dim answer As Action(Of Form) = m_Answer
                m_Answer = Nothing
                ' Answered from the dialog's own message loop: this timer does not tick again
                ' while its handler waits in the previews the answer opens.
                f.BeginInvoke(Sub()
                                  Try
                                      answer(f)
                                  Catch ex As Exception
                                      m_Faults.Add(ex)
                                  End Try
                                  If f.Visible Then f.Close()
                              End Sub)
            End If
        Next f
    End Sub

    ''' <summary>The page the preview shows (its picture box).</summary>
    Private Shared Function PageOf(ByVal ppv As Control) As Bitmap
        Dim pending As New Queue(Of Control)({ppv})
        Do
            Dim c As Control = pending.Dequeue()
            If TypeOf c Is PictureBox Then Return CType(CType(c, PictureBox).Image, Bitmap)
            For Each child As Control In c.Controls
                pending.Enqueue(child)
            Next child
        Loop
    End Function

    ''' <summary>File > New as the main window makes it (one spindle, the first tool model), named name.</summary>
    Private Sub NewProject(ByVal name As String)
        Dim args() As Object = {GL_System.Project(0), name, 1, 0, GL_ToolModel(0).clone(), Nothing, 0,
                                Enum_ControllerType.Handy2000, MdlFileAndCtrVer.CONTROLLER_TYPE.NONE}
        CallPrivate(m_Main, "projectNew", args)
        GL_System.Project(0) = DirectCast(args(0), STR_PROJECT)
        GL_System.ProjectCnt = 1
        CallPrivate(m_Main, "addProjectTab", {0})
        Pump()
    End Sub

    ''' <summary>A print file as the program wrote it (Temp folder), line by line.</summary>
    Private Shared Function PrintFile(ByVal name As String) As List(Of String)
        Return IO.File.ReadAllLines(GetBRIRITECSystemPath("\Temp") & "\" & name, Text.Encoding.Default).ToList()
    End Function

    ''' <summary>
    ''' File > Print with the system parameters, program 1 and trace job 1 chosen: each prints
    ''' through its own preview, which reads its file as written (the project's Japanese name
    ''' too); without preview the first print goes straight to the PrintDocument.
    ''' </summary>
    <Fact>
    Public Sub PrintsProjectDataThroughThePreview_AndWithout()
        NewProject("試験ライン")
        GL_System.Project(0).Spindle(0).ChUse(0) = 1
        GL_System.Project(0).Spindle(0).TraceJobUse(0) = 1
        GL_System.Project(0).Spindle(0).TraceJobPara.Job(0).JOB01_JOB_NAME = "右ドア"
        GL_System.Project(0).Spindle(0).TraceJobPara.Job(0).JobStep(0).JOB01_STEP01_CH = 1
        m_Answer = Sub(f)
                       Dim frm As frmPrint = CType(f, frmPrint)
                       Assert.Equal("1", frm.ComboBoxNumber.Text)
                       frm.CheckBoxSys.Checked = True
                       frm.FpSpread_SheetCH.Cells(1, 1).Value = True
                       frm.RadioButtonTraceJobParameter.Checked = True
                       frm.FpSpread_SheetJOB.Cells(1, 1).Value = True
                       frm.OK_Button.PerformClick()
                   End Sub
        m_Main.FILEMENU_PRINT.PerformClick()
        Assert.Empty(m_Faults)

        Assert.Equal(3, m_Shown.Count)
        Dim files() As String = {"Print_SystemParameter.dat", "Print_TraceJob.dat", "Print_ProgramParameter.dat"}
        For i As Integer = 0 To 2
            Assert.Equal(PrintFile(files(i)), m_Shown(i).Rows)
        Next i
        Assert.Equal({"1,SYSTEM PARAMETER", "2,PROJECT NAME : 試験ライン", "3,SPD NO.#1"}, m_Shown(0).Rows.Take(3))
        Assert.Equal({"1,TRACE JOB", "2,PROJECT NAME : 試験ライン", "3,SPD NO.#1"}, m_Shown(1).Rows.Take(3))
        Assert.Contains(m_Shown(1).Rows, Function(r) r.StartsWith("16,  JOB NAME") AndAlso r.Contains("右ドア"))
        Assert.Equal("3,SPD NO.#1 CHANNEL 1", m_Shown(2).Rows(2))
        Assert.Contains("16,1       1     20      100     0       0       0       ", m_Shown(1).Rows)
        ' 84 items under 17 headings take two pages, 65 under 15 one. (The trace job's tables are
        ' split into sides by the measured text width, which libgdiplus gets wrong: not counted.)
        Assert.Equal(2, m_Shown(0).Pages)
        Assert.Equal(1, m_Shown(2).Pages)

        ' Without preview: the system parameters go to the printer, and there is none here.
        m_Shown.Clear()
        IO.File.Delete(GetBRIRITECSystemPath("\Temp") & "\Print_SystemParameter.dat")
        m_Answer = Sub(f)
                       CType(f, frmPrint).CheckBoxPre.Checked = True
                       CType(f, frmPrint).CheckBoxSys.Checked = True
                       CType(f, frmPrint).OK_Button.PerformClick()
                   End Sub
        m_Main.FILEMENU_PRINT.PerformClick()
        Assert.Empty(m_Shown)
        Assert.IsType(Of Drawing.Printing.InvalidPrinterException)(Assert.Single(m_Faults))
        Assert.Equal("2,PROJECT NAME : 試験ライン", PrintFile("Print_SystemParameter.dat")(1))
    End Sub

    ''' <summary>
    ''' File > Print with two jobs chosen: the VIN row has its caption and a value for each job,
    ''' as the other rows do.
    ''' </summary>
    <Fact>
    Public Sub PrintsTheJobParameters_WithTheVinRowCaptioned()
        NewProject("P1")
        GL_System.Project(0).Spindle(0).JobUse(0) = 1
        GL_System.Project(0).Spindle(0).JobUse(1) = 1
        m_Answer = Sub(f)
                       Dim frm As frmPrint = CType(f, frmPrint)
                       frm.RadioButtonJobParameter.Checked = True
                       frm.FpSpread_SheetJOB.Cells(1, 1).Value = True
                       frm.FpSpread_SheetJOB.Cells(2, 1).Value = True
                       frm.OK_Button.PerformClick()
                   End Sub
        m_Main.FILEMENU_PRINT.PerformClick()
        Assert.Empty(m_Faults)

        Dim shown As Shown = Assert.Single(m_Shown)
        Dim jobNo As String = shown.Rows.First(Function(r) r.StartsWith("15,  JOB NO"))
        Dim vin As String = shown.Rows(shown.Rows.IndexOf(jobNo) + 2)
        Assert.StartsWith("16,  VIN NO", vin)
        Assert.Equal(jobNo.Length, vin.Length)
    End Sub

    ''' <summary>
    ''' File > Print layout shows the current settings and keeps the paper and orientation
    ''' chosen; the next print's preview lays its pages out on them.
    ''' </summary>
    <Fact>
    Public Sub PrintLayout_ChosenPaperAndOrientationReachThePreview()
        NewProject("P1")
        GL_StartIni.PRINT_PAPER = ElmeRio.PaperKind.A4
        GL_StartIni.PRINT_ORIENT = 1
        GL_StartIni.PRINT_PRE = 0
        GL_StartIni.PRINT_NAME = ""
        m_Answer = Sub(f)
                       Dim frm As frmPrintPage = CType(f, frmPrintPage)
                       Assert.Equal("A4", frm.ComboBoxPaper.Text)
                       Assert.True(frm.RadioButtonVertical.Checked)
                       ' the printers the system knows: none here, so the default printer ("")
                       Assert.Equal({""}, frm.ComboBoxPrinter.Items.Cast(Of String)())
                       frm.ComboBoxPaper.SelectedItem = "A3"
                       frm.RadioButtonHorizontal.Checked = True
                       frm.OK_Button.PerformClick()
                   End Sub
        m_Main.FILEMENU_PRINT_PAGE.PerformClick()
        Assert.Empty(m_Faults)
        Assert.Equal(CInt(ElmeRio.PaperKind.A3), GL_StartIni.PRINT_PAPER)
        Assert.Equal(0, GL_StartIni.PRINT_ORIENT)

        m_Answer = Sub(f)
                       CType(f, frmPrint).CheckBoxSys.Checked = True
                       CType(f, frmPrint).OK_Button.PerformClick()
                   End Sub
        m_Main.FILEMENU_PRINT.PerformClick()
        Assert.Empty(m_Faults)
        Dim shown As Shown = Assert.Single(m_Shown)
        Assert.Equal(ElmeRio.PaperKind.A3, shown.Paper)
        Assert.Equal(Orientation.Horizontal, shown.Orientation)
        ' 420 x 297 mm at 96 dots an inch
        Assert.Equal(New Size(1587, 1123), shown.Page.Size)
    End Sub

    ''' <summary>
    ''' Starts the controller stand-in on a free loopback port and makes a new project that the
    ''' project's connection settings point at it (the monitors read in worker threads).
    ''' </summary>
    Private Sub NewOnlineProject()
        Dim l As New Net.Sockets.TcpListener(Net.IPAddress.Loopback, 0)
        l.Start()
        Dim port As Integer = CType(l.LocalEndpoint, Net.IPEndPoint).Port
        l.Stop()
        ctl = Hnr2KController.Hnr2KController.Start(port)
        GL_InitIni.COMM_FLAG = PORT_MODE_LAN
        GL_InitIni.COMM_IP = "127.0.0.1"
        GL_InitIni.COMM_PORTHNR = ctl.Port
        GL_ThreadSw = 1
        NewProject("P1")
    End Sub

    ''' <summary>Opens the screen of the project tree's node captioned gTreeViewMsg(caption).</summary>
    Private Sub ClickNode(ByVal caption As Integer)
        Dim tree As TreeView = m_Main.Controls.Find("TreeView", True).OfType(Of TreeView)().FirstOrDefault()
        Dim pending As New Queue(Of Control)({m_Main})
        Do While tree Is Nothing AndAlso pending.Count > 0
            Dim c As Control = pending.Dequeue()
            tree = TryCast(c, TreeView)
            For Each child As Control In c.Controls
                pending.Enqueue(child)
            Next
        Loop
        Dim all As Func(Of TreeNodeCollection, IEnumerable(Of TreeNode)) = Nothing
        all = Function(list) list.Cast(Of TreeNode)().SelectMany(Function(n) {n}.Concat(all(n.Nodes)))
        Dim node As TreeNode = all(tree.Nodes).First(Function(n) n.Text = gTreeViewMsg(caption))
        GetType(TreeView).GetMethod("OnNodeMouseClick", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(tree, {New TreeNodeMouseClickEventArgs(node, MouseButtons.Left, 1, 0, 0)})
        Pump()
    End Sub

    ''' <summary>
    ''' The result history's Print button prints the results read from the controller as a table
    ''' through the preview, one row a result.
    ''' </summary>
    <Fact>
    Public Sub PrintsTheFasteningResultHistory()
        Dim reg As Modbus.modMbRegister
        NewOnlineProject()
        reg = ctl.Register
        ' 12 stored results, channel recorded (item 4 of the allocation)
        reg.ExMF(2, 18).Value = 1
        reg.IReg(13).Value = 12
        For r As Integer = 0 To 11
            reg.ExMF(3, r * 16 + 3).Value = 7
        Next r
        ClickNode(16)
        Dim frm As frmFasteningResultView = GL_System.Project(0).Spindle(0).frmFasteningResultView_W
        frm.RadioButtonCH.Checked = True
        frm.ButtonCtlRead.PerformClick()
        Assert.True(PumpUntil(Function() frm.ButtonCtlRead.Enabled))
        frm.ButtonPri.PerformClick()
        Assert.Empty(m_Faults)

        Dim shown As Shown = Assert.Single(m_Shown)
        Assert.Equal(PrintFile("Print_FasteningResultHistory.dat"), shown.Rows)
        Assert.Equal(12, shown.Rows.Where(Function(r) r.StartsWith("16,")).Count())
        Assert.Equal(1, shown.Pages)
    End Sub

    ''' <summary>
    ''' The torque curve monitor's Print button prints the curve shown as an image on the page,
    ''' with the curve's result below it.
    ''' </summary>
    <Fact>
    Public Sub PrintsTheTorqueCurveWithItsImage()
        NewOnlineProject()
        ClickNode(14)
        Dim frm As frmTorqueCurveMonitor = GL_System.Project(0).Spindle(0).frmTorqueCurveMonitor_W
        Dim reg As Modbus.modMbRegister = ctl.Register
        frm.ButtonCtlRead.PerformClick()
        Pump(300)
        ' a curve of 3 points: torque 10, 20, 30 at angles 1, 2, 3
        reg.ExMF(20, mbHnr2K.EMF_LAST_TRC_TIGHTENING_ID + 1).Value = 600
        reg.ExMF(20, mbHnr2K.EMF_LAST_TRC_POINTER).Value = 3
        For i As Integer = 0 To 2
            reg.ExMF(20, &H4000 + i).Value = CUShort(10 * (i + 1))
            reg.ExMF(20, &H5388 + i * 2 + 1).Value = CUShort(i + 1)
        Next i
        reg.IReg(49).Value = CUShort(reg.IReg(49).Value + 1)
        Dim sheet As FarPoint.Win.Spread.SheetView = frm.FpSpread_SheetResult
        Assert.True(PumpUntil(Function() sheet.Cells(0, sheet.ColumnCount - 4).Text <> ""))
        frm.ButtonStop.PerformClick()
        Assert.True(PumpUntil(Function() frm.ButtonCtlRead.Enabled))
        frm.ButtonPri.PerformClick()
        Assert.Empty(m_Faults)

        Dim shown As Shown = Assert.Single(m_Shown)
        Dim image As String = shown.Rows.Single(Function(r) r.StartsWith("17,"))
        Assert.Equal(PrintFile("Print_TorqueCurveMonitor.dat"), shown.Rows)
        ' the page holds the chart's coloured ink (text is black and grey)
        Dim colour As Boolean = False
        For x As Integer = 0 To shown.Page.Width - 1 Step 2
            For y As Integer = 0 To shown.Page.Height - 1 Step 2
                Dim c As Color = shown.Page.GetPixel(x, y)
                If c.R <> c.G OrElse c.G <> c.B Then colour = True
            Next y
        Next x
        Assert.True(colour, image)
    End Sub

    ''' <summary>
    ''' The print files' columns: text is padded to the width it takes on paper (a Japanese
    ''' character two columns), left, centred (the odd space to the right) or right, and text as
    ''' wide as the column is cut to it.
    ''' </summary>
    <Fact>
    Public Sub Columns_PadToThePrintedWidth()
        Assert.Equal(4, MdlHNRPrn.ZenHanLength("ABあ"))
        Assert.Equal("ABあ  |", MdlHNRPrn.Hidarizume("ABあ", 6, 0) & "|")
        Assert.Equal("   AB    |", MdlHNRPrn.Hidarizume("AB", 9, 1) & "|")
        Assert.Equal("    AB", MdlHNRPrn.Hidarizume("AB", 6, 2))
        Assert.Equal("ABCD", MdlHNRPrn.Hidarizume("ABCDEF", 4, 0))
    End Sub

    ''' <summary>
    ''' File > Print with program 2 ticked by a click on its box in the program list: program 2
    ''' (not the first item) is the one printed.
    ''' </summary>
    <Fact>
    Public Sub PrintsTheProgramTickedInTheList()
        NewProject("P1")
        GL_System.Project(0).Spindle(0).ChUse(0) = 1
        GL_System.Project(0).Spindle(0).ChUse(1) = 1
        m_Answer = Sub(f)
                       ClickCell(CType(f, frmPrint).FpSpreadSheetCH, 2, 1)
                       CType(f, frmPrint).OK_Button.PerformClick()
                   End Sub
        m_Main.FILEMENU_PRINT.PerformClick()
        Assert.Empty(m_Faults)
        Assert.Equal("3,SPD NO.#1 CHANNEL 2", Assert.Single(m_Shown).Rows(2))
    End Sub

    ''' <summary>
    ''' The PLC ladder's Print button (印刷) with a rung drawn and named by clicks: the preview
    ''' reads the ladder's file and lays out its rungs under the numbered columns.
    ''' </summary>
    <Fact>
    Public Sub PrintsTheLadderWithItsRungs()
        ' the level the program's start gives without security: the ladder may be edited
        GL_UserLevel = 3
        NewProject("P1")
        ClickNode(30)
        Dim frm As frmPlcLadder = GL_System.Project(0).Spindle(0).frmPlcLadder_W
        ClickCell(frm.FpSpreadLadder, 1, 3)
        frm.btnAcontact.PerformClick()
        ClickCell(frm.FpSpreadLadder, 1, 3)
        frm.TabControlTop2.SelectedIndex = 1
        ClickCell(frm.FpSpreadExtIoInp, 0, 0)
        frm.btnAssign.PerformClick()
        ClickCell(frm.FpSpreadLadder, 1, 12)
        frm.btnCoil.PerformClick()
        Dim onFault As Threading.ThreadExceptionEventHandler = Sub(s, e) m_Faults.Add(e.Exception)
        AddHandler Application.ThreadException, onFault
        frm.btnPrint.PerformClick()
        RemoveHandler Application.ThreadException, onFault
        Assert.Empty(m_Faults)

        Dim shown As Shown = Assert.Single(m_Shown)
        Assert.Equal(PrintFile("Print_PLCRadder.dat"), shown.Rows)
        Assert.StartsWith("15,STEP 1        2", shown.Rows(3))
        Assert.StartsWith("16,   1 IN01", shown.Rows(4))
        Assert.Contains("( )-----", shown.Rows(5))
    End Sub

End Class
