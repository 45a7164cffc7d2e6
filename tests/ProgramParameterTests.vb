''' <summary>
''' 005_ZenvaLia: the program (channel) parameter screen, opened from a project's tree as the main
''' window opens it, edited on its Detail sheet and saved into the project with OK.
''' </summary>
Public Class ProgramParameterTests
    Implements IDisposable

    ' sheet rows (frmProgramParameterSetup_Control.en_ProgramParam); channel 1 is column 3
    Private Const ROW_CH_SPAN As Integer = 4
    Private Const ROW_FASTENING_METHOD As Integer = 6
    Private Const COL_CH1 As Integer = 3

    Private ReadOnly m_Main As ZenvaLia.frmMdiMain
    Private ReadOnly m_Answer As New Timer() With {.Interval = 100}
    Private ReadOnly m_Messages As New List(Of String)
    Private ReadOnly m_Dir As String = IO.Directory.CreateDirectory(IO.Path.Combine(IO.Path.GetTempPath(), IO.Path.GetRandomFileName())).FullName

    Public Sub New()
        AddHandler m_Answer.Tick, AddressOf AnswerMessageBox
        m_Answer.Start()
        m_Main = New ZenvaLia.frmMdiMain()
        DisposeMenusWith(m_Main)
        m_Main.Show()
        Pump()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        m_Answer.Stop()
        m_Answer.Dispose()
        For Each f As Form In m_Main.MdiChildren
            f.Dispose()
        Next
        m_Main.Dispose()
        ZenvaLia.MdlHNRHeader.GL_System.Init()
        IO.Directory.Delete(m_Dir, True)
    End Sub

    Private Shared Sub Pump()
        For i As Integer = 1 To 10
            Application.DoEvents()
            Threading.Thread.Sleep(20)
        Next
    End Sub

    ' The program's message boxes: their text is kept and Yes (or OK) is answered.
    Private Sub AnswerMessageBox(ByVal sender As Object, ByVal e As EventArgs)
        For Each f As Form In Application.OpenForms.Cast(Of Form)().ToList()
            If f.GetType().Name = "MessageBoxForm" AndAlso f.Tag Is Nothing Then
                f.Tag = "answered"
                m_Messages.Add(CStr(f.GetType().GetField("msgbox_text", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).GetValue(f)))
                f.DialogResult = DialogResult.Yes
            End If
        Next
    End Sub

    Private Shared Function CallPrivate(ByVal target As Object, ByVal name As String, ByVal args() As Object) As Object
        Return target.GetType().GetMethod(name, Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(target, args)
    End Function

    Private Shared Function Find(Of T As Control)(ByVal root As Control, ByVal name As String) As T
        Return DirectCast(root.Controls.Find(name, True)(0), T)
    End Function

    ''' <summary>
    ''' A new project as File > New makes it (one spindle, the first tool model, N.m), its channel 1
    ''' in use, and a click on the spindle's "Program parameters" node in the project's tree.
    ''' </summary>
    Private Function OpenScreen() As ZenvaLia.frmProgramParameterSetup
        Dim args() As Object = {ZenvaLia.MdlHNRHeader.GL_System.Project(0), "P1", 1, 0, ZenvaLia.MdlHNRHeader.GL_ToolModel(0).clone(), Nothing, 0,
                                ZenvaLia.MdlHNRHeader.Enum_ControllerType.Handy2000, ZenvaLia.MdlFileAndCtrVer.CONTROLLER_TYPE.NONE}
        CallPrivate(m_Main, "projectNew", args)
        ZenvaLia.MdlHNRHeader.GL_System.Project(0) = DirectCast(args(0), ZenvaLia.MdlHNRHeader.STR_PROJECT)
        ZenvaLia.MdlHNRHeader.GL_System.ProjectCnt = 1
        CallPrivate(m_Main, "addProjectTab", {0})
        ZenvaLia.MdlHNRHeader.GL_System.Project(0).Spindle(0).ChUse(0) = 1

        Dim tree As TreeView = Nothing
        Dim node As TreeNode = Nothing
        Dim pending As New Queue(Of Control)({m_Main})
        Do While node Is Nothing AndAlso pending.Count > 0
            Dim c As Control = pending.Dequeue()
            tree = TryCast(c, TreeView)
            If tree IsNot Nothing Then node = Nodes(tree.Nodes).FirstOrDefault(Function(n) n.Text = ZenvaLia.MdlHNRHeader.gTreeViewMsg(10))
            For Each child As Control In c.Controls
                pending.Enqueue(child)
            Next
        Loop
        Xunit.Assert.NotNull(node)
        GetType(TreeView).GetMethod("OnNodeMouseClick", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(tree, {New TreeNodeMouseClickEventArgs(node, MouseButtons.Left, 1, 0, 0)})
        Pump()
        Return ZenvaLia.MdlHNRHeader.GL_System.Project(0).Spindle(0).frmProgramParameterSetup_W
    End Function

    Private Shared Function Nodes(ByVal list As TreeNodeCollection) As IEnumerable(Of TreeNode)
        Return list.Cast(Of TreeNode)().SelectMany(Function(n) {n}.Concat(Nodes(n.Nodes)))
    End Function

    ' The Detail tab's sheet (the easy-edit boxes hold sheets of their own).
    Private Shared Function DetailSpread(ByVal frm As Form) As FarPoint.Win.Spread.FpSpread
        Dim tabs As TabControl = Find(Of TabControl)(frm, "TabControl_EasyEdit_EasyPulse")
        tabs.SelectedIndex = 2
        Pump()
        Return DirectCast(tabs.TabPages(2).Controls("FpSpread1"), FarPoint.Win.Spread.FpSpread)
    End Function

    ' What a user does: selects the cell, types the text into its editor and leaves it.
    Private Shared Sub TypeIntoCell(ByVal spread As FarPoint.Win.Spread.FpSpread, ByVal row As Integer, ByVal col As Integer, ByVal text As String)
        spread.ActiveSheet.SetActiveCell(row, col)
        spread.EditMode = True
        Dim editor As TextBox = spread.Controls.OfType(Of TextBox)().FirstOrDefault()
        Xunit.Assert.NotNull(editor)
        editor.Text = text
        spread.EditMode = False
        Pump()
    End Sub

    <Xunit.Fact>
    Public Sub ChangedChannelSpanIsKeptInTheProject()
        Dim frm As ZenvaLia.frmProgramParameterSetup = OpenScreen()
        Xunit.Assert.True(frm.Visible)
        Xunit.Assert.True(ZenvaLia.MdlHNRHeader.GL_System.Project(0).Spindle(0).frmProgramParameterSetup_Flag)
        Dim spread As FarPoint.Win.Spread.FpSpread = DetailSpread(frm)
        Xunit.Assert.Equal("1", Convert.ToString(spread.ActiveSheet.GetValue(1, COL_CH1)))

        TypeIntoCell(spread, ROW_CH_SPAN, COL_CH1, "110")
        Find(Of Button)(frm, "OK_Button").PerformClick()
        Pump()

        Xunit.Assert.Equal(1, m_Messages.Count)
        ' stored in tenths of a percent
        Xunit.Assert.Equal(1100, ZenvaLia.MdlHNRHeader.GL_System.Project(0).Spindle(0).ProgPara.CH(0).CH01_00_CHANNEL_SPAN)
        Xunit.Assert.Equal(1, ZenvaLia.MdlHNRHeader.GL_System.Project(0).Update)
        Xunit.Assert.False(ZenvaLia.MdlHNRHeader.GL_System.Project(0).Spindle(0).frmProgramParameterSetup_Edit)

        ' saved, so closing asks nothing and the spindle no longer counts the screen as open
        frm.Close()
        Pump()
        Xunit.Assert.Equal(1, m_Messages.Count)
        Xunit.Assert.False(ZenvaLia.MdlHNRHeader.GL_System.Project(0).Spindle(0).frmProgramParameterSetup_Flag)

        ' saved with the project and read back from its file
        Dim back As New ZenvaLia.MdlHNRHeader.STR_PROJECT
        back.iniFile.FILE_FILEDIRECTORY = IO.Path.Combine(m_Dir, "P1" & ZenvaLia.MdlFileAndCtrVer.CONST_STR_EXTENSION_TYPE4)
        ZenvaLia.MdlHNRHeader.GL_System.Project(0).iniFile.FILE_FILEDIRECTORY = back.iniFile.FILE_FILEDIRECTORY
        ZenvaLia.MdlHNRCommon.projectWrite(ZenvaLia.MdlHNRHeader.GL_System.Project(0))
        Xunit.Assert.Equal(0, ZenvaLia.MdlHNRCommon.projectRead(back, 1))
        Xunit.Assert.Equal(1100, back.Spindle(0).ProgPara.CH(0).CH01_00_CHANNEL_SPAN)
    End Sub

    ' The fastening method list keeps the chosen item's number, which the checks and the project read.
    <Xunit.Fact>
    Public Sub ChosenFasteningMethodIsKeptAsItsNumber()
        Dim frm As ZenvaLia.frmProgramParameterSetup = OpenScreen()
        Dim spread As FarPoint.Win.Spread.FpSpread = DetailSpread(frm)
        spread.ActiveSheet.SetActiveCell(ROW_FASTENING_METHOD, COL_CH1)
        spread.EditMode = True
        Dim list As ComboBox = spread.Controls.OfType(Of ComboBox)().FirstOrDefault()
        Xunit.Assert.NotNull(list)
        list.SelectedIndex = 1
        spread.EditMode = False
        Pump()
        Xunit.Assert.Equal(1, CInt(spread.ActiveSheet.GetValue(ROW_FASTENING_METHOD, COL_CH1)))

        Find(Of Button)(frm, "OK_Button").PerformClick()
        Pump()

        Xunit.Assert.Equal(1, m_Messages.Count)
        Xunit.Assert.Equal(1, ZenvaLia.MdlHNRHeader.GL_System.Project(0).Spindle(0).ProgPara.CH(0).CH01_02_FASTENING_METHOD)
    End Sub

    ''' <summary>
    ''' Easy Pulse: drive mode PULSE, PULSE OUT THROTTLE ticked and the OUTPUT slider moved; the
    ''' pulse level follows the tool's rated torque, read from its type name, and the slider's place
    ''' is kept in the channel (sheet row 137).
    ''' </summary>
    <Xunit.Fact>
    Public Sub OutputSliderSetsThePulseLevel()
        Dim frm As ZenvaLia.frmProgramParameterSetup = OpenScreen()
        Find(Of TabControl)(frm, "TabControl_EasyEdit_EasyPulse").SelectedIndex = 1
        Pump()
        Find(Of ComboBox)(frm, "cmbMode_Pulse").SelectedIndex = 1
        Find(Of CheckBox)(frm, "Chk_EasyPulse").Checked = True
        Dim output As TrackBar = Find(Of TrackBar)(frm, "Trk_EasyPulse_Out")
        Xunit.Assert.True(output.Enabled)
        ' what a drag of the slider does: a new value, then Scroll
        output.Value = 2
        CallPrivate(output, "OnScroll", {EventArgs.Empty})
        Pump()
        Xunit.Assert.Equal(2, CInt(DetailSpread(frm).ActiveSheet.GetValue(137, COL_CH1)))
    End Sub

    <Xunit.Fact>
    Public Sub OutOfRangeSpanIsRefusedWithTheRangeMessage()
        Dim frm As ZenvaLia.frmProgramParameterSetup = OpenScreen()
        Dim spread As FarPoint.Win.Spread.FpSpread = DetailSpread(frm)
        Dim before As Object = spread.ActiveSheet.GetValue(ROW_CH_SPAN, COL_CH1)

        TypeIntoCell(spread, ROW_CH_SPAN, COL_CH1, "200")

        Xunit.Assert.Equal(1, m_Messages.Count)
        Xunit.Assert.EndsWith("75.0 - 125.0 (%)", m_Messages(0))
        Xunit.Assert.Equal(before, spread.ActiveSheet.GetValue(ROW_CH_SPAN, COL_CH1))
    End Sub

    ' A press and release of the left button at a point of a grid, as the user clicks it.
    Private Shared Sub ClickAt(ByVal spread As FarPoint.Win.Spread.FpSpread, ByVal x As Integer, ByVal y As Integer)
        For Each name As String In {"OnMouseDown", "OnMouseUp"}
            GetType(Control).GetMethod(name, Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(spread, {New MouseEventArgs(MouseButtons.Left, 1, x, y, 0)})
        Next
        Pump()
    End Sub

    ' CHANNEL ADD/DELETE with channels 2 and 3 ticked in its list; CH No. 2 then links the Easy
    ' Edit boxes to its column, and channel 3 keeps a number typed on the Detail sheet.
    <Xunit.Fact>
    Public Sub AddedChannelsAreChosenAndEdited()
        Dim frm As ZenvaLia.frmProgramParameterSetup = OpenScreen()
        Dim tick As New Timer() With {.Interval = 100}
        AddHandler tick.Tick, Sub()
                                  Dim dlg As Form = Application.OpenForms.Cast(Of Form)().FirstOrDefault(Function(f) f.Name = "frmVariousParameterNew" AndAlso f.Visible)
                                  If dlg Is Nothing Then Return
                                  tick.Stop()
                                  ClickCell(Find(Of FarPoint.Win.Spread.FpSpread)(dlg, "FpSpread"), 2, 1)
                                  ClickCell(Find(Of FarPoint.Win.Spread.FpSpread)(dlg, "FpSpread"), 3, 1)
                                  Find(Of Button)(dlg, "OK_Button").PerformClick()
                              End Sub
        tick.Start()
        Find(Of Button)(frm, "Button2").PerformClick()
        tick.Dispose()
        Dim chNo As ComboBox = Find(Of ComboBox)(frm, "cmbChNum")
        Xunit.Assert.Equal({"1", "2", "3"}, chNo.Items.Cast(Of Object)().Select(Function(o) CStr(o)).ToArray())

        chNo.SelectedIndex = 1
        Pump()
        Xunit.Assert.Equal(COL_CH1 + 1, Find(Of ZenvaLia.uctParaSetting)(frm, "uctParaEasy_P03_10").LinkedColumn)
        Dim spread As FarPoint.Win.Spread.FpSpread = DetailSpread(frm)
        TypeIntoCell(spread, ROW_CH_SPAN, COL_CH1 + 2, "110")
        Xunit.Assert.Equal(0, m_Messages.Count)
        Xunit.Assert.Equal(CObj(110.0), spread.ActiveSheet.GetValue(ROW_CH_SPAN, COL_CH1 + 2))
    End Sub

    ' Easy Edit: a click on the target torque box opens its editor with the focus; a value typed
    ' there (nine tenths of the tool's default, so in its range) and ended with Enter stands in the
    ' channel's Detail cell.
    <Xunit.Fact>
    Public Sub EasyEditBoxTakesATypedValue()
        Dim frm As ZenvaLia.frmProgramParameterSetup = OpenScreen()
        Dim sheet As FarPoint.Win.Spread.SheetView = DirectCast(Find(Of TabControl)(frm, "TabControl_EasyEdit_EasyPulse").TabPages(2).Controls("FpSpread1"), FarPoint.Win.Spread.FpSpread).ActiveSheet
        Dim typed As Double = Math.Round(CDbl(sheet.GetValue(18, COL_CH1)) * 0.9, 2)
        Dim box As ZenvaLia.uctParaSetting = Find(Of ZenvaLia.uctParaSetting)(frm, "uctParaEasy_P03_10")
        ClickAt(box.FpSpread1, 10, 8)
        Dim editor As TextBox = box.FpSpread1.Controls.OfType(Of TextBox)().FirstOrDefault()
        Xunit.Assert.NotNull(editor)
        Xunit.Assert.True(editor.Focused)
        editor.Text = typed.ToString()
        GetType(Control).GetMethod("OnKeyDown", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(editor, {New KeyEventArgs(Keys.Enter)})
        Pump()
        Xunit.Assert.Empty(m_Messages)
        Xunit.Assert.Equal(typed, CDbl(sheet.GetValue(18, COL_CH1)))
    End Sub

End Class
