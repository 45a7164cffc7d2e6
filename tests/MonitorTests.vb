Imports System.Reflection
Imports Xunit
Imports ZenvaLia
Imports ZenvaLia.MdlHNRHeader
Imports Hnr2K

''' <summary>
''' 005_ZenvaLia: the monitor and history screens, opened from a project's tree as the
''' main window opens them, against the controller stand-in (stubs/Hnr2KController) on a free
''' loopback port that the project's own connection settings point at; and the result judgement
''' helpers the screens colour and save their results with.
''' </summary>
Public Class MonitorTests
    Implements IDisposable

    Private ReadOnly m_Main As frmMdiMain
    Private ReadOnly ctl As Hnr2KController.Hnr2KController
    Private ReadOnly m_Answer As New Timer() With {.Interval = 100}
    Private ReadOnly m_Messages As New List(Of String)
    Private ReadOnly faults As New List(Of Exception)
    Private ReadOnly onFault As Threading.ThreadExceptionEventHandler = Sub(s, e) faults.Add(e.Exception)
    ' Globals a test sets, given back afterwards
    Private ReadOnly oldThreadSw As Integer = GL_ThreadSw
    Private ReadOnly oldUserLevel As Integer = GL_UserLevel
    Private ReadOnly oldVioIn() As STR_VIO = geoSTR_VIO_IN
    Private ReadOnly oldVioOut() As STR_VIO = geoSTR_VIO_OUT
    Private ReadOnly oldHdVioIn() As String = ghd_VIO_IN
    Private ReadOnly oldHdVioOut() As String = ghd_VIO_OUT

    Public Sub New()
        Dim l As New Net.Sockets.TcpListener(Net.IPAddress.Loopback, 0)
        l.Start()
        Dim port As Integer = CType(l.LocalEndpoint, Net.IPEndPoint).Port
        l.Stop()
        ctl = Hnr2KController.Hnr2KController.Start(port)
        AddHandler Application.ThreadException, onFault
        AddHandler m_Answer.Tick, AddressOf AnswerMessageBox
        m_Answer.Start()
        m_Main = New frmMdiMain()
        DisposeMenusWith(m_Main)
        m_Main.Show()
        Pump()
        ' The connection settings a new project takes: LAN to the stand-in
        GL_InitIni.COMM_FLAG = PORT_MODE_LAN
        GL_InitIni.COMM_IP = "127.0.0.1"
        GL_InitIni.COMM_PORTHNR = ctl.Port
        ' The monitors work in thread mode only (their timers return otherwise); the start sets
        ' GL_ThreadSw nowhere yet (see the report)
        GL_ThreadSw = 1
    End Sub

    ''' <summary>
    ''' File > New as the main window makes it (one spindle, the first tool model, N.m, with or
    ''' without a trace arm, the controller type chosen): the project takes the connection
    ''' settings above and gets its tab and tree.
    ''' </summary>
    Private Sub NewProject(Optional ByVal traceArm As Boolean = False, Optional ByVal controller As Enum_ControllerType = Enum_ControllerType.Handy2000)
        Dim args() As Object = {GL_System.Project(0), "P1", 1, 0, GL_ToolModel(0).clone(), Nothing, If(traceArm, 1, 0),
                                controller, MdlFileAndCtrVer.CONTROLLER_TYPE.NONE}
        CallPrivate(m_Main, "projectNew", args)
        GL_System.Project(0) = DirectCast(args(0), STR_PROJECT)
        If traceArm Then
            GL_System.Project(0).Spindle(0).TraceArmSysParaPrev.S_PRM_TABLE_SELECT = 1
            GL_System.Project(0).Spindle(0).TraceArmSysPara.S_PRM_TABLE_SELECT = 1
        End If
        GL_System.ProjectCnt = 1
        CallPrivate(m_Main, "addProjectTab", {0})
        Pump()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        GL_CloseFlag = True
        For Each f As Form In m_Main.MdiChildren
            f.Close()
            f.Dispose()
        Next
        Pump()
        m_Answer.Stop()
        m_Answer.Dispose()
        m_Main.Dispose()
        GL_System.Init()
        GL_CloseFlag = False
        GL_ThreadSw = oldThreadSw
        GL_UserLevel = oldUserLevel
        geoSTR_VIO_IN = oldVioIn
        geoSTR_VIO_OUT = oldVioOut
        ghd_VIO_IN = oldHdVioIn
        ghd_VIO_OUT = oldHdVioOut
        RemoveHandler Application.ThreadException, onFault
        ctl.Stop()
    End Sub

    Private Shared Sub Pump(Optional ByVal ms As Integer = 200)
        Dim until As DateTime = Now.AddMilliseconds(ms)
        Do
            Application.DoEvents()
            Threading.Thread.Sleep(10)
        Loop While Now < until
    End Sub

    ''' <summary>Pumps until cond holds or ms have passed; returns cond.</summary>
    Private Shared Function PumpUntil(ByVal cond As Func(Of Boolean), Optional ByVal ms As Integer = 15000) As Boolean
        Dim until As DateTime = Now.AddMilliseconds(ms)
        Do
            Application.DoEvents()
            If cond() Then Return True
            Threading.Thread.Sleep(20)
        Loop While Now < until
        Return cond()
    End Function

    ' The program's message boxes: their text is kept and Yes (or OK) is answered.
    Private Sub AnswerMessageBox(ByVal sender As Object, ByVal e As EventArgs)
        For Each f As Form In Application.OpenForms.Cast(Of Form)().ToList()
            If f.GetType().Name = "MessageBoxForm" AndAlso f.Tag Is Nothing Then
                f.Tag = "answered"
                m_Messages.Add(CStr(f.GetType().GetField("msgbox_text", BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(f)))
                f.DialogResult = DialogResult.Yes
            End If
        Next
    End Sub

    Private Shared Function CallPrivate(ByVal target As Object, ByVal name As String, ByVal args() As Object) As Object
        Return target.GetType().GetMethod(name, BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(target, args)
    End Function

    Private Shared Function Find(Of T As Control)(ByVal root As Control, ByVal name As String) As T
        Return DirectCast(root.Controls.Find(name, True)(0), T)
    End Function

    Private Shared Function Nodes(ByVal list As TreeNodeCollection) As IEnumerable(Of TreeNode)
        Return list.Cast(Of TreeNode)().SelectMany(Function(n) {n}.Concat(Nodes(n.Nodes)))
    End Function

    ''' <summary>A click on the spindle's tree node captioned gTreeViewMsg(caption).</summary>
    Private Sub ClickNode(ByVal caption As Integer)
        Dim tree As TreeView = Nothing
        Dim node As TreeNode = Nothing
        Dim pending As New Queue(Of Control)({m_Main})
        Do While node Is Nothing AndAlso pending.Count > 0
            Dim c As Control = pending.Dequeue()
            tree = TryCast(c, TreeView)
            If tree IsNot Nothing Then node = Nodes(tree.Nodes).FirstOrDefault(Function(n) n.Text = gTreeViewMsg(caption))
            For Each child As Control In c.Controls
                pending.Enqueue(child)
            Next
        Loop
        Assert.NotNull(node)
        GetType(TreeView).GetMethod("OnNodeMouseClick", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(tree, {New TreeNodeMouseClickEventArgs(node, MouseButtons.Left, 1, 0, 0)})
        Pump()
        If faults.Count > 0 Then Throw New Exception("in the program", faults(0))
    End Sub

    ''' <summary>A new result as the controller posts it: tightening id, channel, torque, judgement.</summary>
    Private Sub PostResult(ByVal tid As Integer, ByVal torque As Integer, ByVal judge As UInteger)
        Dim reg As Modbus.modMbRegister = ctl.Register
        reg.IReg(mbHnr2K.INPUT_TIGHTENING_ID + 1).Value = CUShort(tid)
        reg.IReg(mbHnr2K.INPUT_LAST_FASTEN_CHANNEL).Value = 1
        reg.IReg(mbHnr2K.INPUT_LAST_FASTEN_FINAL_TORQUE).Value = CUShort(torque)
        reg.IReg(mbHnr2K.INPUT_LAST_FASTEN_JUDGE).Value = CUShort(judge >> 16)
        reg.IReg(mbHnr2K.INPUT_LAST_FASTEN_JUDGE + 1).Value = CUShort(judge And &HFFFFUI)
        reg.IReg(mbHnr2K.INPUT_RESULT_POINT + 1).Value = CUShort(reg.IReg(mbHnr2K.INPUT_RESULT_POINT + 1).Value + 1)
    End Sub

#Region "Result judgement helpers"

    ' The project's history items (ID, channel, count, date, judgement, torque, angle ...) and a
    ' result line of them as the screens hold it: Pointer, Flag, then one field each item.
    Private Shared Function HistoryAssign() As STR_RESULTASSIGN
        Dim a As New STR_RESULTASSIGN
        a.Init(GL_System.Project(0), 0)
        Return a
    End Function

    Private Shared Function Line(ByVal a As STR_RESULTASSIGN, ByVal judge As String, ByVal torque As String, ByVal angle As String) As String
        Dim f As New List(Of String) From {"1", "0"}
        For i As Integer = 0 To a.DataA.Length - 1
            If a.DataA(i) = 0 Then Continue For
            Select Case i
                Case RA_ID : f.Add("1")
                Case RA_RES : f.Add(judge)
                Case RA_FTRQ : f.Add(torque)
                Case RA_FANG : f.Add(angle)
                Case Else : f.Add("")
            End Select
        Next i
        Return String.Join(",", f)
    End Function

    Private Shared Function FlagOf(ByVal a As STR_RESULTASSIGN, ByVal flags As String, ByVal item As Integer) As String
        Return flags.Split(","c)(MdlHNRCommon.GetAssignListToIndex(a, a.DataA(item)) - 2)
    End Function

    ''' <summary>
    ''' The flags colour one cell each item: the judgement O or N, a limited item H, L or O from
    ''' its bits in the judgement code, an item without a limit " ", an empty field "".
    ''' </summary>
    <Fact>
    Public Sub JudgeFlags_FollowTheJudgementCode()
        Dim a As STR_RESULTASSIGN = HistoryAssign()
        Dim pro As STR_PROJECT = GL_System.Project(0)
        ' torque low (bit 0), angle high (bit 5), quoted as in the files
        Dim ng As String = MdlHNRCommon.AssignDataJudgeMake(pro, a, Line(a, """NG(0000000000000021)""", "1.5", "720"), enSelectResultAssign.None, 0, 0)
        Assert.Equal("N", FlagOf(a, ng, RA_RES))
        Assert.Equal("L", FlagOf(a, ng, RA_FTRQ))
        Assert.Equal("H", FlagOf(a, ng, RA_FANG))
        Assert.Equal(" ", FlagOf(a, ng, RA_ID))
        Assert.Equal("", FlagOf(a, ng, RA_CNT))
        Assert.Equal(a.DataA.Count(Function(d) d <> 0), ng.Split(","c).Length)
        ' the binary form of the code says the same; OK leaves every limit O
        Dim bin As String = "NG(00000000-00000000-00000000-00000000 00000000-00000000-00000000-00100001)"
        Assert.Equal("H", FlagOf(a, MdlHNRCommon.AssignDataJudgeMake(pro, a, Line(a, bin, "1.5", "720"), enSelectResultAssign.None, 0, 0), RA_FANG))
        Dim ok As String = MdlHNRCommon.AssignDataJudgeMake(pro, a, Line(a, "OK(0000000000000000)", "1.5", "20"), enSelectResultAssign.None, 0, 0)
        Assert.Equal("O", FlagOf(a, ok, RA_RES))
        Assert.Equal("O", FlagOf(a, ok, RA_FTRQ))
        ' no judgement field: nothing to judge the limits by
        Assert.Equal(" ", FlagOf(a, MdlHNRCommon.AssignDataJudgeMake(pro, a, Line(a, "", "1.5", "20"), enSelectResultAssign.None, 0, 0), RA_FTRQ))
    End Sub

    ''' <summary>
    ''' A result file line carries judgement columns after its slots (titled in the header), and
    ''' reading it back removes exactly them; a line of an older file stays as it is.
    ''' </summary>
    <Fact>
    Public Sub JudgeColumns_AddedOnSave_RemovedOnRead()
        Dim a As STR_RESULTASSIGN = HistoryAssign()
        Dim pro As STR_PROJECT = GL_System.Project(0)
        Dim all As String = MdlHNRCommon.AssignDataMakeToAll(a, Line(a, "NG(0000000000000002)", "9.9", "30"))
        Dim saved As String = MdlHNRCommon.AddHanteiPart(pro, a, all, enSelectResultAssign.None)
        Assert.StartsWith(all & ",NG,HIGH,", saved)
        Assert.Equal(all, MdlHNRCommon.DeleteHanteiPart(pro, saved, "05.00.00", enSelectResultAssign.None))
        Assert.Equal(all, MdlHNRCommon.DeleteHanteiPart(pro, all, "05.00.00", enSelectResultAssign.None))
        Dim title As String = "Pointer,Flag" & New String(","c, a.DataA.Length)
        Dim header As String = MdlHNRCommon.AddHanteiHeader(pro, title, a, enSelectResultAssign.None)
        Assert.Equal(saved.Split(","c).Length, header.Split(","c).Length)
        Assert.Contains(",JUDGE," & GL_ResultAssign(RA_FTRQ).Assign & " JUDGE", header)
        Assert.Equal(title, MdlHNRCommon.DeleteHanteiPart(pro, header, "05.00.00", enSelectResultAssign.None))
        Assert.Equal("", MdlHNRCommon.AddHanteiHeader(pro, "", a, enSelectResultAssign.None))
    End Sub

    ''' <summary>
    ''' The print marks a failed value with "*": the NG judgement, a value past its limit, a
    ''' system error number; passed values and items without a limit print bare.
    ''' </summary>
    <Fact>
    Public Sub JudgePrintMark_MarksFailedValues()
        Dim j As String = "NG(0000000000000002)"
        Assert.Equal("*", MdlHNRCommon.ReqHanteiPrt(j, RA_RES, "", "", 0))
        Assert.Equal("*", MdlHNRCommon.ReqHanteiPrt(j, RA_FTRQ, "", "", 9.9))
        Assert.Equal("", MdlHNRCommon.ReqHanteiPrt(j, RA_FANG, "", "", 30))
        Assert.Equal("", MdlHNRCommon.ReqHanteiPrt(j, RA_CH, "", "", 1))
        Assert.Equal("", MdlHNRCommon.ReqHanteiPrt("OK(0000000000000000)", RA_RES, "", "", 0))
        Assert.Equal("*", MdlHNRCommon.ReqHanteiPrt("OK(0000000000000000)", RA_SYS_ERR_No, "", "", 12))
        Assert.Equal("", MdlHNRCommon.ReqHanteiPrt("OK(0000000000000000)", RA_SYS_ERR_No, "", "", 0))
    End Sub

#End Region

#Region "Job 1: fastening result monitor"

    ''' <summary>
    ''' Job: a result the stand-in posts appears in the result monitor with its judgement (NG,
    ''' torque cell in the "above limit" colour); the daily CSV gets it with its judgement columns;
    ''' the saved file reads back into the grid.
    ''' </summary>
    <Fact>
    Public Sub ResultMonitor_ShowsJudgedResult_WritesCsv_SavesAndReadsBack()
        Dim dir As String = IO.Path.Combine(IO.Path.GetTempPath(), "mon" & Guid.NewGuid.ToString("N"))
        IO.Directory.CreateDirectory(dir)
        Try
            NewProject()
            ClickNode(13)
            Dim frm As frmFasteningResultMonitor = GL_System.Project(0).Spindle(0).frmFasteningResultMonitor_W
            Assert.True(frm.Visible)
            ' recording settings: daily CSV of every result into dir
            frm.CheckBoxResultUse.Checked = True
            frm.RadioButtonResultALL.Checked = True
            frm.TextBoxSaveFolderResult.Text = dir
            CallPrivate(frm, "ButtonSetSave_Click", {frm.ButtonSetSave, EventArgs.Empty})
            Assert.True(dir = GL_System.Project(0).iniFile.MR_FOLDER, String.Join("/", m_Messages))

            frm.ButtonCtlRead.PerformClick()
            Pump(300)
            ' final torque above its limit (NG_TABLE bit 2)
            PostResult(500, 1234, &H2UI)
            Dim sheet As FarPoint.Win.Spread.SheetView = frm.FpSpread_SheetResult
            Assert.True(PumpUntil(Function() sheet.Cells(0, sheet.ColumnCount - 1).Text <> ""))
            frm.ButtonStop.PerformClick()
            Assert.True(PumpUntil(Function() frm.ButtonCtlRead.Enabled))
            Pump(300)

            Dim texts = Enumerable.Range(0, sheet.ColumnCount - 10).Select(Function(c) sheet.Cells(0, c).Text).ToList()
            Assert.Contains("NG", texts)
            Assert.Contains("500", texts)
            Dim trq As Integer = texts.FindIndex(Function(t) t.Replace(".", "").TrimStart("0"c) = "1234")
            Assert.True(trq >= 0)
            Assert.Equal(gGridColor(5), sheet.Cells(0, trq).BackColor)

            Dim csv() As String = IO.Directory.GetFiles(dir)
            Assert.Single(csv)
            Dim lines() As String = IO.File.ReadAllLines(csv(0), Text.Encoding.Default)
            Assert.Contains(",JUDGE,", lines(5))
            Assert.Contains(",NG,HIGH", lines(6))

            ' save (the file the Save button writes) and read it back
            Dim saved As String = IO.Path.Combine(dir, "saved.csv")
            Assert.True(CBool(CallPrivate(frm, "fileWriteResultData", {saved})))
            Assert.Equal(0, MdlHNRCommon.HNRFileCheck(saved, "EH2_FasMonitor_"))
            For c As Integer = 0 To sheet.ColumnCount - 1
                sheet.Cells(0, c).Text = ""
            Next c
            ' what Read file does with the file chosen: leave the monitor view, read, show
            frm.GetType().GetField("blnMoniFlag", BindingFlags.Instance Or BindingFlags.NonPublic).SetValue(frm, False)
            Assert.True(CBool(CallPrivate(frm, "fileReadResultData", {saved, New STR_RESULTASSIGN})))
            Assert.Contains("500", Enumerable.Range(0, sheet.ColumnCount - 10).Select(Function(c) sheet.Cells(0, c).Text))
        Finally
            IO.Directory.Delete(dir, True)
        End Try
    End Sub

#End Region

#Region "Job 2: fastening result history"

    ''' <summary>
    ''' Job: the result history reads the records the stand-in stores, newest first (the
    ''' controller answers a search with at most 100, one full page; a page past the last is
    ''' turned back to it); a spindle not chosen in the selector is not read.
    ''' </summary>
    <Fact>
    Public Sub ResultHistory_ReadsSearchesAndPages()
        Dim reg As Modbus.modMbRegister = ctl.Register
        ' stored: the channel (item 4, bit 1 of the allocation); 150 records, the newest ten on 2
        reg.ExMF(2, 18).Value = 1
        reg.IReg(13).Value = 150
        For r As Integer = 0 To 149
            reg.ExMF(3, r * 16 + 3).Value = CUShort(If(r < 140, 1, 2))
        Next r
        NewProject()
        ClickNode(16)
        Dim frm As frmFasteningResultView = GL_System.Project(0).Spindle(0).frmFasteningResultView_W
        Dim sheet As FarPoint.Win.Spread.SheetView = frm.FpSpread_SheetResult
        frm.ComboBoxCount.Text = "200"
        frm.RadioButtonCH.Checked = True
        frm.ButtonCtlRead.PerformClick()
        Assert.True(PumpUntil(Function() frm.ButtonCtlRead.Enabled))
        Dim rows As Func(Of Integer) = Function() Enumerable.Range(0, sheet.RowCount).Count(Function(r) sheet.Cells(r, 0).Text <> "")
        Assert.Equal(100, rows())
        Assert.Equal("2,2,2,2,2,2,2,2,2,2,1,1", String.Join(",", Enumerable.Range(0, 12).Select(Function(r) sheet.Cells(r, 0).Text)))
        Assert.Equal("1", frm.tbAllPage.Text)
        CallPrivate(frm, "ButtonPageInc_Click", {frm.ButtonPageInc, EventArgs.Empty})
        Assert.Equal("1", frm.TextBoxPage.Text)
        frm.TextBoxPage.Text = "5"
        CallPrivate(frm, "TextBoxPage_LostFocus", {frm.TextBoxPage, EventArgs.Empty})
        Assert.Equal("1", frm.TextBoxPage.Text)
        Assert.Equal(100, rows())

        ' no spindle chosen in the selector: nothing is read
        frm.UctIdSelector.Setup(uctIdJobChSelector.SheetKind.ID, -1, Nothing, Nothing, {0, 0})
        frm.ButtonCtlRead.PerformClick()
        Assert.True(PumpUntil(Function() frm.ButtonCtlRead.Enabled))
        Assert.Equal(0, rows())
        Pump(300)
    End Sub

#End Region

#Region "Job 3: torque curve monitor and history"

    ''' <summary>A new curve as the controller posts it: n points of torque 10, 20 ... at angles 1, 2 ...</summary>
    Private Sub PostCurve(ByVal tid As Integer, ByVal n As Integer)
        Dim reg As Modbus.modMbRegister = ctl.Register
        reg.ExMF(20, mbHnr2K.EMF_LAST_TRC_TIGHTENING_ID + 1).Value = CUShort(tid)
        reg.ExMF(20, mbHnr2K.EMF_LAST_TRC_POINTER).Value = CUShort(n)
        For i As Integer = 0 To n - 1
            reg.ExMF(20, &H4000 + i).Value = CUShort(10 * (i + 1))
            reg.ExMF(20, &H5388 + i * 2 + 1).Value = CUShort(i + 1)
        Next i
        reg.IReg(49).Value = CUShort(reg.IReg(49).Value + 1)
    End Sub

    ''' <summary>
    ''' Job: a curve the stand-in posts is drawn in the torque curve monitor; the zoom bar scales
    ''' the axis; the curve saved to a file draws again when the file is opened.
    ''' </summary>
    <Fact>
    Public Sub CurveMonitor_DrawsCurve_Zooms_SavesAndOpens()
        Dim dir As String = IO.Path.Combine(IO.Path.GetTempPath(), "crv" & Guid.NewGuid.ToString("N"))
        IO.Directory.CreateDirectory(dir)
        Try
            NewProject()
            ClickNode(14)
            Dim frm As frmTorqueCurveMonitor = GL_System.Project(0).Spindle(0).frmTorqueCurveMonitor_W
            Dim chart As C1.Win.C1Chart.C1Chart = frm.C1Chart1
            Dim points As Func(Of Integer) = Function() chart.ChartGroups(0).ChartData.SeriesList.Cast(Of C1.Win.C1Chart.ChartDataSeries).Sum(Function(sr) If(sr.Display = C1.Win.C1Chart.SeriesDisplayEnum.Show, sr.X.Length, 0))
            Assert.Equal(0, points())
            frm.ButtonCtlRead.PerformClick()
            Pump(300)
            PostCurve(600, 3)
            Assert.True(PumpUntil(Function() points() = 3))
            frm.ButtonStop.PerformClick()
            Assert.True(PumpUntil(Function() frm.ButtonCtlRead.Enabled))
            Pump(300)

            frm.TrackBarZoomX.Value = 3
            CallPrivate(frm, "TrackBarZoomX_Scroll", {frm.TrackBarZoomX, EventArgs.Empty})
            Assert.Equal(0.25, chart.ChartArea.AxisX.ScrollBar.Scale, 3)

            Dim path As String = IO.Path.Combine(dir, "curve.csv")
            CallPrivate(frm, "fileWriteCurveData", {path, 0})
            Assert.Equal(0, MdlHNRCommon.HNRFileCheck(path, "EH2_TrqCurveMonitor_"))
            CallPrivate(frm, "chartInit", {})
            Assert.Equal(0, points())
            CallPrivate(frm, "fileReadCurveData", {path, 0})
            Pump()
            Assert.Equal(3, points())
        Finally
            IO.Directory.Delete(dir, True)
        End Try
    End Sub

    ''' <summary>
    ''' Job: the torque curve history lists the curve the stand-in stores, draws it when its row
    ''' is ticked and read, and saves it to a file that draws it again.
    ''' </summary>
    <Fact>
    Public Sub CurveHistory_ListsReadsDrawsSavesAndOpens()
        Dim reg As Modbus.modMbRegister = ctl.Register
        ' OK trace 1 of tightening 79: torque 10, 20, 30 at angles 1, 2, 3
        reg.ExMF(20, mbHnr2K.EMF_OK_TRC1_TIGHTENING_ID + 1).Value = 79
        reg.ExMF(20, mbHnr2K.EMF_OK_TRC1_POINTER).Value = 3
        For i As Integer = 0 To 2
            reg.ExMF(21, mbHnr2K.EMF_TRC1_TRQ1 + i).Value = CUShort(10 * (i + 1))
            reg.ExMF(21, mbHnr2K.EMF_TRC1_ANG1 + i * 2 + 1).Value = CUShort(i + 1)
        Next i
        Dim dir As String = IO.Path.Combine(IO.Path.GetTempPath(), "crh" & Guid.NewGuid.ToString("N"))
        IO.Directory.CreateDirectory(dir)
        Try
            NewProject()
            ClickNode(18)
            Dim frm As frmTorqueCurveHistory = GL_System.Project(0).Spindle(0).frmTorqueCurveHistory_W
            Dim sheet As FarPoint.Win.Spread.SheetView = frm.FpSpread_SheetResult
            Dim chart As C1.Win.C1Chart.C1Chart = frm.C1Chart1
            Dim points As Func(Of Integer) = Function() chart.ChartGroups(0).ChartData.SeriesList.Cast(Of C1.Win.C1Chart.ChartDataSeries).Sum(Function(sr) If(sr.Display = C1.Win.C1Chart.SeriesDisplayEnum.Show, sr.X.Length, 0))
            frm.ButtonCtlRead.PerformClick()
            Assert.True(PumpUntil(Function() frm.ButtonCtlRead.Enabled))
            Assert.Contains("79", Enumerable.Range(2, sheet.ColumnCount - 2).Select(Function(c) sheet.Cells(0, c).Text))
            sheet.Models.Data.SetValue(0, 0, True)
            frm.ButtonCurveRead.PerformClick()
            Assert.True(PumpUntil(Function() points() = 3))
            Pump(300)
            ' ticking the row's select box keeps it ticked
            ClickCell(frm.FpSpreadResult, 0, 1)
            Pump()
            Assert.True(CBool(sheet.Cells(0, 1).Value))

            Dim path As String = IO.Path.Combine(dir, "history.csv")
            Assert.True(CBool(CallPrivate(frm, "fileWriteCurveData", {path})))
            CallPrivate(frm, "chartInit", {})
            Assert.Equal(0, points())
            Assert.True(CBool(CallPrivate(frm, "fileReadCurveData", {path})))
            Pump()
            Assert.Equal(3, points())
        Finally
            IO.Directory.Delete(dir, True)
        End Try
    End Sub

#End Region

#Region "Job 4: statistics and system error history"

    ''' <summary>
    ''' Job: the statistics history of channel 1 shows the control-chart values the stand-in holds
    ''' and draws its samples as the trend.
    ''' </summary>
    <Fact>
    Public Sub StatisticsHistory_ShowsValuesAndTrend()
        Dim reg As Modbus.modMbRegister = ctl.Register
        Dim sampFile As Integer = mbHnr2K.EMF_STAT_SAMP_AREA_START
        reg.ExMF(mbHnr2K.EMF_STAT_AREA, mbHnr2K.EMF_STAT_TRQ_X).Value = 321
        reg.ExMF(mbHnr2K.EMF_STAT_AREA, mbHnr2K.EMF_STAT_POINTER).Value = 2
        For i As Integer = 0 To 1
            Dim b As Integer = i * 8
            Dim d As New DateTime(2024, 1, 2 + i, 3, 4, 5)
            reg.ExMF(sampFile, b).HiByte = CByte(d.Year - 2000) : reg.ExMF(sampFile, b).LoByte = CByte(d.Month)
            reg.ExMF(sampFile, b + 1).HiByte = CByte(d.Day) : reg.ExMF(sampFile, b + 1).LoByte = CByte(d.Hour)
            reg.ExMF(sampFile, b + 2).HiByte = CByte(d.Minute) : reg.ExMF(sampFile, b + 2).LoByte = CByte(d.Second)
            reg.ExMF(sampFile, b + mbHnr2K.EMF_STAT_X_TRQ).Value = CUShort(50 + i)
        Next i
        NewProject()
        GL_System.Project(0).Spindle(0).ChUse(0) = 1
        ClickNode(29)
        Dim frm As frmStatisticsResultView = GL_System.Project(0).Spindle(0).frmStatisticsResultView_W
        Assert.Equal("1", frm.ComboBoxCH.Text)
        frm.ButtonCtlRead.PerformClick()
        Assert.True(PumpUntil(Function() frm.ButtonCtlRead.Enabled))
        Pump(300)
        Dim trq As String = MdlHNRCommon.GetUnitKeta(GL_System.Project(0).Spindle(0)).ToString
        Dim x As Double = 321 / Val(trq)
        Dim judge As FarPoint.Win.Spread.SheetView = frm.FpSpread_Judge
        Assert.Contains(Enumerable.Range(1, 22).Select(Function(r) Val(judge.Cells(r, 2).Text)), Function(v) Math.Abs(v - x) < 0.0001)
        Assert.Equal(2, CInt(frm.GetType().GetField("m_nTrendDataCount", BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(frm)))
        Dim shown As Integer = frm.C1Chart1.ChartGroups(0).ChartData.SeriesList.Cast(Of C1.Win.C1Chart.ChartDataSeries).Sum(Function(sr) Enumerable.Range(0, sr.Y.Length).Count(Function(k) Not Double.IsNaN(sr.Y(k))))
        Assert.True(shown >= 2)
    End Sub

    ''' <summary>
    ''' Job: the system error history lists the errors the stand-in holds, newest first, with the
    ''' error's text; the list saves to a file that reads back.
    ''' </summary>
    <Fact>
    Public Sub SystemErrorHistory_ListsErrors_SavesAndReads()
        Dim reg As Modbus.modMbRegister = ctl.Register
        reg.IReg(mbHnr2K.INPUT_SYS_ERR_POINT).Value = 2
        For i As Integer = 0 To 1
            Dim b As Integer = mbHnr2K.INPUT_SYS_ERR01_YEAR_MONTH + i * mbHnr2K.INPUT_SYS_ERR_NUM
            Dim d As New DateTime(2023, 12, 30 + i, 23, 59, 0)
            reg.IReg(b).HiByte = CByte(d.Year - 2000) : reg.IReg(b).LoByte = CByte(d.Month)
            reg.IReg(b + 1).HiByte = CByte(d.Day) : reg.IReg(b + 1).LoByte = CByte(d.Hour)
            reg.IReg(b + 2).HiByte = CByte(d.Minute) : reg.IReg(b + 2).LoByte = CByte(d.Second)
            reg.IReg(b + 3).Value = CUShort(40 + i)
        Next i
        Dim dir As String = IO.Path.Combine(IO.Path.GetTempPath(), "ser" & Guid.NewGuid.ToString("N"))
        IO.Directory.CreateDirectory(dir)
        Try
            NewProject()
            ClickNode(17)
            Dim frm As frmSystemErrorResultView = GL_System.Project(0).Spindle(0).frmSystemErrorResultView_W
            Dim sheet As FarPoint.Win.Spread.SheetView = frm.FpSpread_SheetSysErr
            frm.ButtonCtlRead.PerformClick()
            Assert.True(PumpUntil(Function() frm.ButtonCtlRead.Enabled))
            Pump(300)
            Assert.Equal(2, sheet.RowCount)
            Assert.Equal("2023/12/31 23:59:00", sheet.Cells(0, 1).Text)
            Assert.Equal("41", sheet.Cells(0, 2).Text)
            Assert.Equal(MdlHNRCommon.GetSysErrorMsg(41, GL_System.Project(0).ControllerType), sheet.Cells(0, 3).Text)
            Assert.Equal("40", sheet.Cells(1, 2).Text)

            ' the file Save writes (tag, version, one line each error) reads back the same
            Dim path As String = IO.Path.Combine(dir, "syserr.csv")
            Assert.True(CBool(CallPrivate(frm, "WriteSysErrFile", {path})))
            Assert.Equal(0, MdlHNRCommon.HNRFileCheck(path, FILE_SYSTEMNG_HEAD))
            sheet.RowCount = 0
            CallPrivate(frm, "ReadSysErrFile", {path})
            Assert.Equal(2, sheet.RowCount)
            Assert.Equal("41", sheet.Cells(0, 2).Text)
            Assert.Equal("2023/12/31 23:59:00", sheet.Cells(0, 1).Text)
        Finally
            IO.Directory.Delete(dir, True)
        End Try
    End Sub

#End Region

#Region "Job 5: torque and angle, panel and trace monitors"

    ''' <summary>
    ''' Job: the torque and angle monitor shows the stand-in's live torque; CAL switches the
    ''' controller's calibration output on.
    ''' </summary>
    <Fact>
    Public Sub TorqueAndAngleMonitor_ShowsTorque_Calibrates()
        ctl.Register.IReg(390).Value = 123
        NewProject()
        ClickNode(21)
        Dim frm As frmTorqueAndAngleMonitor = GL_System.Project(0).Spindle(0).frmTorqueAndAngleMonitor_W
        Dim keta As Double = MdlHNRCommon.GetUnitKeta(GL_System.Project(0).Spindle(0))
        frm.ButtonSt.PerformClick()
        Assert.True(PumpUntil(Function() Val(frm.FpSpread_Moni.Cells(0, 0).Text) <> 0))
        Assert.Equal(123 / keta, Val(frm.FpSpread_Moni.Cells(0, 0).Text), 3)
        Assert.True(PumpUntil(Function() frm.ButtonCAL.Enabled))
        frm.ButtonCAL.PerformClick()
        Assert.True(PumpUntil(Function() ctl.Register.Coil(259).Value = 1))
        Pump(300)
        frm.ButtonEn.PerformClick()
        Assert.True(PumpUntil(Function() frm.ButtonSt.Enabled))
    End Sub

    ''' <summary>
    ''' Job: the panel monitor mirrors the controller's panel: torque and angle of the last
    ''' fastening.
    ''' </summary>
    <Fact>
    Public Sub PanelMonitor_MirrorsThePanel()
        ctl.Register.IReg(19).Value = 250
        ctl.Register.IReg(20).Value = 300
        NewProject()
        ClickNode(15)
        Dim frm As frmPanelMonitor = GL_System.Project(0).Spindle(0).frmPanelMonitor_W
        Dim keta As Double = MdlHNRCommon.GetUnitKeta(GL_System.Project(0).Spindle(0))
        frm.ButtonSt.PerformClick()
        Assert.True(PumpUntil(Function() frm.LblANG.Text <> ""))
        Assert.Equal(250 / keta, Val(frm.LblTRQ.Text), 3)
        Assert.Equal("30.0", frm.LblANG.Text)
        Pump(300)
        frm.ButtonEn.PerformClick()
        Assert.True(PumpUntil(Function() frm.ButtonSt.Enabled))
    End Sub

    ''' <summary>
    ''' Job: the trace monitor shows the arm's position (X, Y, Z) as the stand-in reports it.
    ''' </summary>
    <Fact>
    Public Sub TraceMonitor_ShowsArmPosition()
        ctl.Register.IReg(1680).Value = 11
        ctl.Register.IReg(1681).Value = 22
        ctl.Register.IReg(1682).Value = 33
        NewProject(traceArm:=True)
        ClickNode(35)
        Dim frm As frmTraceMonitor = GL_System.Project(0).Spindle(0).frmTraceMonitor_W
        frm.ButtonSt.PerformClick()
        Dim sheet As FarPoint.Win.Spread.SheetView = frm.FpSpread1_Sheet1
        Assert.True(PumpUntil(Function() sheet.Cells(0, 3).Text = "11"))
        Assert.Equal("22", sheet.Cells(0, 4).Text)
        Assert.Equal("33", sheet.Cells(0, 5).Text)
        Pump(300)
        frm.ButtonEn.PerformClick()
        Assert.True(PumpUntil(Function() frm.ButtonSt.Enabled))
    End Sub

#End Region

#Region "Job 6: I/O monitor and forced output"

    ''' <summary>
    ''' Opens the I/O monitor of a new project as a user of level 3 and starts it in test mode
    ''' (forced output Allowed; the confirmation is answered Yes).
    ''' </summary>
    Private Function StartIoMonitorForcing() As frmIOManualOutput
        ' The searches of the virtual signal lists the screen names its signals by start from the top.
        SetVirtualSearchIndex(0, geoSTR_VIO_IN.Length - 1)
        SetVirtualSearchIndex(1, geoSTR_VIO_OUT.Length - 1)
        GL_UserLevel = 3
        NewProject()
        ClickNode(20)
        Dim frm As frmIOManualOutput = GL_System.Project(0).Spindle(0).frmIOManualOutput_W
        Pump(300)
        frm.RadioButtonOK.Checked = True
        frm.ButtonSt.PerformClick()
        Return frm
    End Function

    ''' <summary>
    ''' Job: the I/O monitor shows the controller's inputs.
    ''' </summary>
    <Fact>
    Public Sub IoMonitor_ShowsInputs_ForcesOutput()
        ctl.Register.ISts(mbHnr2K.STATUS_IN01 + 2).Value = 1
        Dim frm As frmIOManualOutput = StartIoMonitorForcing()
        Assert.True(PumpUntil(Function() frm.FpSpread_CtlIN.Cells(2, 1).BackColor = Color.Orange))
        Assert.Equal(Color.White, frm.FpSpread_CtlIN.Cells(1, 1).BackColor)
        Pump(300)
        frm.ButtonEn.PerformClick()
        Assert.True(PumpUntil(Function() frm.ButtonSt.Enabled))
    End Sub

    ''' <summary>
    ''' On the Virtual I/O tab the monitor runs and shows a virtual input that is on in
    ''' the controller (user coil U05).
    ''' </summary>
    <Fact>
    Public Sub IoMonitor_VirtualTab_ShowsVirtualInput()
        ctl.Register.Coil(&H304).Value = 1
        NewProject()
        ClickNode(20)
        Dim frm As frmIOManualOutput = GL_System.Project(0).Spindle(0).frmIOManualOutput_W
        Dim sheet As FarPoint.Win.Spread.SheetView = frm.FpSpread_VirtualIN
        Dim row As Integer = Enumerable.Range(0, sheet.RowCount).First(Function(r) sheet.Cells(r, 0).Text = "U05")
        frm.TabControlIO.SelectedIndex = 1
        Pump(300)
        frm.ButtonSt.PerformClick()
        Assert.True(PumpUntil(Function() sheet.Cells(row, 1).BackColor = Color.Orange))
        Pump(1000)
        frm.ButtonEn.PerformClick()
        Assert.True(PumpUntil(Function() frm.ButtonSt.Enabled))
    End Sub

    ''' <summary>
    ''' While the I/O monitor runs, the locked value cell of an input that is on is drawn
    ''' orange and that of an input that is off white (not the sheet's colour for locked cells).
    ''' </summary>
    <Fact>
    Public Sub IoMonitor_DrawsOnAndOffColours()
        ctl.Register.ISts(mbHnr2K.STATUS_IN01 + 2).Value = 1
        NewProject()
        ClickNode(20)
        Dim frm As frmIOManualOutput = GL_System.Project(0).Spindle(0).frmIOManualOutput_W
        Dim sh As FarPoint.Win.Spread.SheetView = frm.FpSpread_CtlIN
        Pump(300)
        frm.ButtonSt.PerformClick()
        Assert.True(PumpUntil(Function() sh.Cells(2, 1).BackColor = Color.Orange))
        ' a point just inside the top left corner of the value cell (column 1) of rows 1 and 2 (no column header)
        Dim x As Integer = CInt(Enumerable.Range(0, sh.RowHeader.ColumnCount).Sum(Function(i) sh.RowHeader.Columns(i).Width) + sh.Columns(0).Width) + 3
        Dim y As Func(Of Integer, Integer) = Function(r) CInt(Enumerable.Range(0, r).Sum(Function(i) sh.Rows(i).Height)) + 3
        Using bmp As New Bitmap(frm.FpSpreadCtlIN.Width, frm.FpSpreadCtlIN.Height)
            frm.FpSpreadCtlIN.DrawToBitmap(bmp, New Rectangle(Point.Empty, bmp.Size))
            Assert.Equal(Color.Orange.ToArgb(), bmp.GetPixel(x, y(2)).ToArgb())
            Assert.Equal(Color.White.ToArgb(), bmp.GetPixel(x, y(1)).ToArgb())
        End Using
        frm.ButtonEn.PerformClick()
        Assert.True(PumpUntil(Function() frm.ButtonSt.Enabled))
    End Sub

    ''' <summary>
    ''' Job: the bit editors of a fieldbus output value show its bits (one word; three words) and
    ''' a click on a bit flips it in the value handed back.
    ''' </summary>
    <Fact>
    Public Sub IoBitEditors_ShowAndFlipBits()
        NewProject()
        Using one As New frmIOManualOutput2
            one.PIdx = 0 : one.SIdx = 0
            one.SetDecimal("0000000100000011", False)
            one.Show(m_Main)
            Pump()
            Assert.Equal("259", one.GetDecimal())
            Assert.Equal(16, one.FpSpread_Bit.ColumnCount)
            Assert.Equal(Color.LightGreen, one.FpSpread_Bit.Cells(1, 15).BackColor)
            ' bit 0 (row 1, last column) off
            ClickCell(one.FpSpreadBit, 1, 15)
            Assert.Equal("258", one.GetDecimal())
            Pump(300)
            one.Close()
        End Using
        Using three As New frmIOManualOutput3
            three.PIdx = 0 : three.SIdx = 0
            three.SetDecimal("1", 0, False)
            three.SetDecimal("10", 1, False)
            three.SetDecimal("100101100", 2, False)
            three.Show(m_Main)
            Pump()
            Assert.Equal({"1", "2", "300"}, {three.GetDecimal(0), three.GetDecimal(1), three.GetDecimal(2)})
            ' bit 15 of the second word on
            ClickCell(three.FpSpreadBit, 2, 0)
            Assert.Equal(CStr(&H8002), three.GetDecimal(1))
            three.Close()
        End Using
    End Sub

#End Region

#Region "Job 7: wireless LQI check and energy scan"

    ''' <summary>
    ''' Job: the energy scan of a cordless tool lists the wireless state of channels 11 to 25 as
    ''' the stand-in reports it.
    ''' </summary>
    <Fact>
    Public Sub EnergyScan_ListsChannels()
        NewProject(controller:=Enum_ControllerType.Handy2000CordLess)
        ClickNode(23)
        Dim frm As frmEnergyScan = GL_System.Project(0).Spindle(0).frmEnergyScan_W
        frm.btnStart.PerformClick()
        Assert.True(PumpUntil(Function() frm.FpSpread_Sheet1.Cells(0, 1).Text <> "" AndAlso frm.Enabled))
        Assert.Equal(15, Enumerable.Range(0, frm.FpSpread_Sheet1.RowCount).Count(Function(r) frm.FpSpread_Sheet1.Cells(r, 1).Text <> ""))
        Pump(300)
    End Sub

    ''' <summary>
    ''' Job: the LQI check of channel 11 runs on the stand-in and lists its link quality.
    ''' </summary>
    <Fact>
    Public Sub LqiCheck_RunsAndListsResult()
        ' channel 11: LQI 200, Tx PER 12.5 %
        ctl.Register.IReg(32816).Value = 200
        ctl.Register.IReg(32818).Value = 125
        NewProject(controller:=Enum_ControllerType.Handy2000CordLess)
        ClickNode(24)
        Dim frm As frmLQICheck = GL_System.Project(0).Spindle(0).frmLQICheck_W
        Dim sheet As FarPoint.Win.Spread.SheetView = frm.FpSpread_Sheet1
        For r As Integer = 0 To sheet.RowCount - 1
            sheet.Models.Data.SetValue(r, 1, r = 0)
        Next r
        frm.btnStart.PerformClick()
        Assert.True(PumpUntil(Function() frm.Enabled AndAlso sheet.Cells(0, 4).Text <> ""))
        Assert.Equal("200", sheet.Cells(0, 4).Text)
        Assert.Equal("12.5", sheet.Cells(0, 2).Text)
        Pump(300)
    End Sub

#End Region

#Region "Fieldbus input tab of a new controller"

    ''' <summary>
    ''' The Fieldbus input tab of the I/O monitor starts on a new controller (no
    ''' fieldbus assignment) with no message (66, mapping out of range) and keeps running.
    ''' </summary>
    <Fact>
    Public Sub IoMonitor_FieldbusInputTab_StartsWithNoMessage()
        NewProject()
        ClickNode(20)
        Dim frm As frmIOManualOutput = GL_System.Project(0).Spindle(0).frmIOManualOutput_W
        frm.TabControlIO.SelectedIndex = 3
        Pump(300)
        frm.ButtonSt.PerformClick()
        Pump(2000)
        Assert.Empty(m_Messages)
        Assert.True(frm.ButtonEn.Enabled)
        frm.ButtonEn.PerformClick()
        Assert.True(PumpUntil(Function() frm.ButtonSt.Enabled))
    End Sub

#End Region

#Region "Forced output by a click on an output's state cell"

    ''' <summary>
    ''' With Forced output Allowed and the monitor running, a click on an off
    ''' output's state cell (System error, Control I/O outputs) turns its coil on in the
    ''' controller and the cell orange; a second click turns it off again.
    ''' </summary>
    <Fact>
    Public Sub IoMonitor_ClickOnOutput_ForcesCoilOnAndOff()
        Dim coil As Modbus.modMbRegister.CoilEntity = ctl.Register.Coil(mbHnr2K.COIL_OUT01 + 2)
        Dim frm As frmIOManualOutput = StartIoMonitorForcing()
        Assert.True(PumpUntil(Function() Not frm.ButtonSt.Enabled))
        Pump(1000)
        ClickCell(frm.FpSpreadCtlOUT, 2, 1)
        Assert.True(PumpUntil(Function() coil.Value = 1 AndAlso frm.FpSpread_CtlOUT.Cells(2, 1).BackColor = Color.Orange, 5000))
        ClickCell(frm.FpSpreadCtlOUT, 2, 1)
        Assert.True(PumpUntil(Function() coil.Value = 0 AndAlso frm.FpSpread_CtlOUT.Cells(2, 1).BackColor <> Color.Orange, 5000))
        frm.ButtonEn.PerformClick()
        Assert.True(PumpUntil(Function() frm.ButtonSt.Enabled))
    End Sub

#End Region

End Class
