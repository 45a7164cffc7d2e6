' Routes clicks on the project tree to MDI child windows for the project shown in the selected tab
' and for the spindle reached from the clicked node. The handler compares the clicked node's text,
' and for some items its parent's text, against entries of gTreeViewMsg in a fixed ElseIf order,
' so the first match decides what happens. Each window is kept in a pair of fields on
' GL_System.Project(pridx).Spindle(sridx): a _Flag that is read to decide whether to build a new
' form, and a _W that holds the instance. A new form gets this form as its MDI parent and both
' indices before Show, while an existing one is restored from minimized or brought to the front.
' Some items are gated first by UserCheck, by the node's colour, or by modifier keys.
Option Strict Off
Option Explicit On
Imports FarPoint.Win.Spread
Imports Handy.LibIniFile
Partial Public Class frmMdiMain
	Inherits System.Windows.Forms.Form
	
	''' <summary>
	''' Handles a mouse click on a tree node. It needs a selected project tab, because the trace
	''' lines and every branch index TabPages with SelectedIndex, and with no tab selected that
	''' index is -1 and the lookup throws. Node texts are matched exactly against gTreeViewMsg, so a
	''' tree label has to equal its table entry to reach its branch.
	''' </summary>
	Private Sub TreeView1_NodeMouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeNodeMouseClickEventArgs)

        ' Each click writes the node text, the selected tab index and that tab's Tag to the trace
        ' listeners. This happens before any branch runs, including for clicks that match nothing.
        Trace.WriteLine(e.Node.Text)
        Trace.WriteLine(TabControlProject.SelectedIndex)
        Trace.WriteLine(TabControlProject.TabPages(TabControlProject.SelectedIndex).Tag)
        ' pridx will hold the project index read from the tab Tag and sridx the spindle index.
        ' Both are assigned inside each branch rather than here, so the double-click forward,
        ' which needs neither, never reads them.
        Dim pridx As Integer
        Dim sridx As Integer


        ' This item opens no window and instead passes the project and spindle indices to
        ' connectionPort. Because it is the first test, it wins over every later test that might
        ' compare the same text.
        If e.Node.Text = gTreeViewMsg(1) Then
            ' Option Strict is Off, so the Object Tag is converted to Integer by late binding. A
            ' Tag that cannot be converted to a number throws at this assignment.
            pridx = TabControlProject.TabPages(TabControlProject.SelectedIndex).Tag
            ' GetRootNodeIdx turns the clicked node into the spindle index used to pick the
            ' Spindle entry. Every per-spindle branch below derives sridx the same way, right
            ' after pridx.
            sridx = GetRootNodeIdx(e.Node)
            Call connectionPort(pridx, sridx)
        ElseIf Not IsNothing(e.Node.Parent) AndAlso e.Node.Parent.Text <> gTreeViewMsg(32) And e.Node.Text = gTreeViewMsg(2) Then
            pridx = TabControlProject.TabPages(TabControlProject.SelectedIndex).Tag
            sridx = GetRootNodeIdx(e.Node)
            ' The spindle's _Flag chooses between building a new window and reusing the stored
            ' one. This handler only reads the flag and never sets it, so the flag has to be kept
            ' in step by the window itself. While the flag is False, every click builds a fresh
            ' instance and overwrites the stored _W reference.
            If GL_System.Project(pridx).Spindle(sridx).frmSystemSetup_Flag = False Then
                GL_System.Project(pridx).Spindle(sridx).frmSystemSetup_W = New frmSystemSetup()
                ' MdiParent places the window inside this form's client area. MdiParent, PIdx and
                ' SIdx are all set before Show because Show raises Load on first display, and
                ' values set after Show would not be visible to code that runs during Load.
                GL_System.Project(pridx).Spindle(sridx).frmSystemSetup_W.MdiParent = Me
                GL_System.Project(pridx).Spindle(sridx).frmSystemSetup_W.PIdx = pridx
                GL_System.Project(pridx).Spindle(sridx).frmSystemSetup_W.SIdx = sridx
                GL_System.Project(pridx).Spindle(sridx).frmSystemSetup_W.Show()
            Else
                ' On the reuse path, a minimized window is only restored to Normal, without
                ' Activate. A window in Normal or Maximized state is brought to the front with
                ' Activate, so a maximized child stays maximized and just gains focus.
                If GL_System.Project(pridx).Spindle(sridx).frmSystemSetup_W.WindowState = FormWindowState.Minimized Then
                    GL_System.Project(pridx).Spindle(sridx).frmSystemSetup_W.WindowState = FormWindowState.Normal
                Else
                    GL_System.Project(pridx).Spindle(sridx).frmSystemSetup_W.Activate()
                End If
            End If
        ElseIf e.Node.Text = gTreeViewMsg(3) Then     '禁止問題対応       Add 2012/09/05
            ' This item forwards the click to TabControlProject_DoubleClick, passing the same
            ' sender and event arguments unchanged. TreeNodeMouseClickEventArgs derives from
            ' MouseEventArgs. No project or spindle index is read on this path.
            TabControlProject_DoubleClick(sender, e)
        ElseIf Not IsNothing(e.Node.Parent) AndAlso e.Node.Parent.Text = gTreeViewMsg(4) And e.Node.Text = gTreeViewMsg(9) Then
            pridx = TabControlProject.TabPages(TabControlProject.SelectedIndex).Tag
            sridx = GetRootNodeIdx(e.Node)
            ' This uses the same create-or-reuse steps as the system setup window, but with its
            ' own _Flag/_W pair. Both windows can therefore be open for one spindle at the same
            ' time.
            If GL_System.Project(pridx).Spindle(sridx).frmSystemParameterSetup_Flag = False Then
                GL_System.Project(pridx).Spindle(sridx).frmSystemParameterSetup_W = New frmSystemParameterSetup()
                GL_System.Project(pridx).Spindle(sridx).frmSystemParameterSetup_W.MdiParent = Me
                GL_System.Project(pridx).Spindle(sridx).frmSystemParameterSetup_W.PIdx = pridx
                GL_System.Project(pridx).Spindle(sridx).frmSystemParameterSetup_W.SIdx = sridx
                GL_System.Project(pridx).Spindle(sridx).frmSystemParameterSetup_W.Show()
            Else
                If GL_System.Project(pridx).Spindle(sridx).frmSystemParameterSetup_W.WindowState = FormWindowState.Minimized Then
                    GL_System.Project(pridx).Spindle(sridx).frmSystemParameterSetup_W.WindowState = FormWindowState.Normal
                Else
                    GL_System.Project(pridx).Spindle(sridx).frmSystemParameterSetup_W.Activate()
                End If
            End If
        ElseIf e.Node.Text = gTreeViewMsg(10) Then
            ' Unlike the two parent-checked branches above, this one tests only the node text. The
            ' item opens the window wherever it sits in the tree, with the spindle taken from
            ' GetRootNodeIdx.
            pridx = TabControlProject.TabPages(TabControlProject.SelectedIndex).Tag
            sridx = GetRootNodeIdx(e.Node)
            If GL_System.Project(pridx).Spindle(sridx).frmProgramParameterSetup_Flag = False Then
                GL_System.Project(pridx).Spindle(sridx).frmProgramParameterSetup_W = New frmProgramParameterSetup()
                GL_System.Project(pridx).Spindle(sridx).frmProgramParameterSetup_W.MdiParent = Me
                GL_System.Project(pridx).Spindle(sridx).frmProgramParameterSetup_W.PIdx = pridx
                GL_System.Project(pridx).Spindle(sridx).frmProgramParameterSetup_W.SIdx = sridx
                GL_System.Project(pridx).Spindle(sridx).frmProgramParameterSetup_W.Show()
            Else
                If GL_System.Project(pridx).Spindle(sridx).frmProgramParameterSetup_W.WindowState = FormWindowState.Minimized Then
                    GL_System.Project(pridx).Spindle(sridx).frmProgramParameterSetup_W.WindowState = FormWindowState.Normal
                Else
                    GL_System.Project(pridx).Spindle(sridx).frmProgramParameterSetup_W.Activate()
                End If
            End If
        ElseIf e.Node.Text = gTreeViewMsg(12) Then
            ' Only a node drawn in Color.Black opens the job window; any other colour shows
            ' message 149 instead. Color equality also compares the known-colour state and name,
            ' so a black built with Color.FromArgb does not count as Color.Black.
            If e.Node.ForeColor = Drawing.Color.Black Then
                ' The tab Tag and the spindle index are read only after the colour test has
                ' passed, so a refused click touches neither of them.
                pridx = TabControlProject.TabPages(TabControlProject.SelectedIndex).Tag
                sridx = GetRootNodeIdx(e.Node)
                If GL_System.Project(pridx).Spindle(sridx).frmJobParameterSetup_Flag = False Then
                    GL_System.Project(pridx).Spindle(sridx).frmJobParameterSetup_W = New frmJobParameterSetup()
                    GL_System.Project(pridx).Spindle(sridx).frmJobParameterSetup_W.MdiParent = Me
                    GL_System.Project(pridx).Spindle(sridx).frmJobParameterSetup_W.PIdx = pridx
                    GL_System.Project(pridx).Spindle(sridx).frmJobParameterSetup_W.SIdx = sridx
                    GL_System.Project(pridx).Spindle(sridx).frmJobParameterSetup_W.Show()
                Else
                    If GL_System.Project(pridx).Spindle(sridx).frmJobParameterSetup_W.WindowState = FormWindowState.Minimized Then
                        GL_System.Project(pridx).Spindle(sridx).frmJobParameterSetup_W.WindowState = FormWindowState.Normal
                    Else
                        GL_System.Project(pridx).Spindle(sridx).frmJobParameterSetup_W.Activate()
                    End If
                End If
            Else
                ' When the click is refused, gMsgOut shows message 149 with an empty second
                ' argument, and no window is opened or focused.
                gMsgOut(149, "")
            End If
        ElseIf e.Node.Text = gTreeViewMsg(11) Then
            ' This opens the multi-channel parameter window, matched by node text alone and stored
            ' in its own per-spindle _Flag/_W pair.
            pridx = TabControlProject.TabPages(TabControlProject.SelectedIndex).Tag
            sridx = GetRootNodeIdx(e.Node)
            If GL_System.Project(pridx).Spindle(sridx).frmMultiChannelParameterSetup_Flag = False Then
                GL_System.Project(pridx).Spindle(sridx).frmMultiChannelParameterSetup_W = New frmMultiChannelParameterSetup()
                GL_System.Project(pridx).Spindle(sridx).frmMultiChannelParameterSetup_W.MdiParent = Me
                GL_System.Project(pridx).Spindle(sridx).frmMultiChannelParameterSetup_W.PIdx = pridx
                GL_System.Project(pridx).Spindle(sridx).frmMultiChannelParameterSetup_W.SIdx = sridx
                GL_System.Project(pridx).Spindle(sridx).frmMultiChannelParameterSetup_W.Show()
            Else
                If GL_System.Project(pridx).Spindle(sridx).frmMultiChannelParameterSetup_W.WindowState = FormWindowState.Minimized Then
                    GL_System.Project(pridx).Spindle(sridx).frmMultiChannelParameterSetup_W.WindowState = FormWindowState.Normal
                Else
                    GL_System.Project(pridx).Spindle(sridx).frmMultiChannelParameterSetup_W.Activate()
                End If
            End If

        ElseIf e.Node.Text = gTreeViewMsg(38) Then
            ' gTreeViewMsg(38) is tested here, between entries 11 and 40, so the table indices say
            ' nothing about evaluation order. Only the sequence of ElseIf tests decides which
            ' comparison runs first.
            pridx = TabControlProject.TabPages(TabControlProject.SelectedIndex).Tag
            sridx = GetRootNodeIdx(e.Node)
            If GL_System.Project(pridx).Spindle(sridx).frmPFCSSetup_Flag = False Then
                GL_System.Project(pridx).Spindle(sridx).frmPFCSSetup_W = New frmPFCSSetup()
                GL_System.Project(pridx).Spindle(sridx).frmPFCSSetup_W.MdiParent = Me
                GL_System.Project(pridx).Spindle(sridx).frmPFCSSetup_W.PIdx = pridx
                GL_System.Project(pridx).Spindle(sridx).frmPFCSSetup_W.SIdx = sridx
                GL_System.Project(pridx).Spindle(sridx).frmPFCSSetup_W.Show()
            Else
                If GL_System.Project(pridx).Spindle(sridx).frmPFCSSetup_W.WindowState = FormWindowState.Minimized Then
                    GL_System.Project(pridx).Spindle(sridx).frmPFCSSetup_W.WindowState = FormWindowState.Normal
                Else
                    GL_System.Project(pridx).Spindle(sridx).frmPFCSSetup_W.Activate()
                End If
            End If
        ElseIf e.Node.Text = gTreeViewMsg(40) Then
            ' This opens the tools-net setup window for the clicked spindle, using the same flag
            ' check and the same restore-or-activate reuse path.
            pridx = TabControlProject.TabPages(TabControlProject.SelectedIndex).Tag
            sridx = GetRootNodeIdx(e.Node)
            If GL_System.Project(pridx).Spindle(sridx).frmToolsNetSetup_Flag = False Then
                GL_System.Project(pridx).Spindle(sridx).frmToolsNetSetup_W = New frmToolsNetSetup()
                GL_System.Project(pridx).Spindle(sridx).frmToolsNetSetup_W.MdiParent = Me
                GL_System.Project(pridx).Spindle(sridx).frmToolsNetSetup_W.PIdx = pridx
                GL_System.Project(pridx).Spindle(sridx).frmToolsNetSetup_W.SIdx = sridx
                GL_System.Project(pridx).Spindle(sridx).frmToolsNetSetup_W.Show()
            Else
                If GL_System.Project(pridx).Spindle(sridx).frmToolsNetSetup_W.WindowState = FormWindowState.Minimized Then
                    GL_System.Project(pridx).Spindle(sridx).frmToolsNetSetup_W.WindowState = FormWindowState.Normal
                Else
                    GL_System.Project(pridx).Spindle(sridx).frmToolsNetSetup_W.Activate()
                End If
            End If

        ElseIf e.Node.Text = gTreeViewMsg(41) Then
            ' This opens the socket tray setup window for the spindle found from the clicked node,
            ' following the same create-or-reuse steps as the branches above.
            pridx = TabControlProject.TabPages(TabControlProject.SelectedIndex).Tag
            sridx = GetRootNodeIdx(e.Node)
            If GL_System.Project(pridx).Spindle(sridx).frmSocketTraySetup_Flag = False Then
                GL_System.Project(pridx).Spindle(sridx).frmSocketyTraySetup_W = New frmSocketTraySetup()
                GL_System.Project(pridx).Spindle(sridx).frmSocketyTraySetup_W.MdiParent = Me
                GL_System.Project(pridx).Spindle(sridx).frmSocketyTraySetup_W.PIdx = pridx
                GL_System.Project(pridx).Spindle(sridx).frmSocketyTraySetup_W.SIdx = sridx
                GL_System.Project(pridx).Spindle(sridx).frmSocketyTraySetup_W.Show()
            Else
                If GL_System.Project(pridx).Spindle(sridx).frmSocketyTraySetup_W.WindowState = FormWindowState.Minimized Then
                    GL_System.Project(pridx).Spindle(sridx).frmSocketyTraySetup_W.WindowState = FormWindowState.Normal
                Else
                    GL_System.Project(pridx).Spindle(sridx).frmSocketyTraySetup_W.Activate()
                End If
            End If

        ElseIf e.Node.Text = gTreeViewMsg(16) Then
            ' This opens the fastening result view. Each spindle keeps its own instance, so
            ' clicking the item under different spindles opens separate windows.
            pridx = TabControlProject.TabPages(TabControlProject.SelectedIndex).Tag
            sridx = GetRootNodeIdx(e.Node)
            If GL_System.Project(pridx).Spindle(sridx).frmFasteningResultView_Flag = False Then
                GL_System.Project(pridx).Spindle(sridx).frmFasteningResultView_W = New frmFasteningResultView()
                GL_System.Project(pridx).Spindle(sridx).frmFasteningResultView_W.MdiParent = Me
                GL_System.Project(pridx).Spindle(sridx).frmFasteningResultView_W.PIdx = pridx
                GL_System.Project(pridx).Spindle(sridx).frmFasteningResultView_W.SIdx = sridx
                GL_System.Project(pridx).Spindle(sridx).frmFasteningResultView_W.Show()
            Else
                If GL_System.Project(pridx).Spindle(sridx).frmFasteningResultView_W.WindowState = FormWindowState.Minimized Then
                    GL_System.Project(pridx).Spindle(sridx).frmFasteningResultView_W.WindowState = FormWindowState.Normal
                Else
                    GL_System.Project(pridx).Spindle(sridx).frmFasteningResultView_W.Activate()
                End If
            End If

        ElseIf e.Node.Text = gTreeViewMsg(17) Then
            ' This opens the system error result view for the clicked spindle, stored per spindle
            ' like the other result windows.
            pridx = TabControlProject.TabPages(TabControlProject.SelectedIndex).Tag
            sridx = GetRootNodeIdx(e.Node)
            If GL_System.Project(pridx).Spindle(sridx).frmSystemErrorResultView_Flag = False Then
                GL_System.Project(pridx).Spindle(sridx).frmSystemErrorResultView_W = New frmSystemErrorResultView()
                GL_System.Project(pridx).Spindle(sridx).frmSystemErrorResultView_W.MdiParent = Me
                GL_System.Project(pridx).Spindle(sridx).frmSystemErrorResultView_W.PIdx = pridx
                GL_System.Project(pridx).Spindle(sridx).frmSystemErrorResultView_W.SIdx = sridx
                GL_System.Project(pridx).Spindle(sridx).frmSystemErrorResultView_W.Show()
            Else
                If GL_System.Project(pridx).Spindle(sridx).frmSystemErrorResultView_W.WindowState = FormWindowState.Minimized Then
                    GL_System.Project(pridx).Spindle(sridx).frmSystemErrorResultView_W.WindowState = FormWindowState.Normal
                Else
                    GL_System.Project(pridx).Spindle(sridx).frmSystemErrorResultView_W.Activate()
                End If
            End If
        ElseIf e.Node.Text = gTreeViewMsg(18) Then
            ' This opens the torque curve history window for the clicked spindle. A second click
            ' only restores or focuses the stored instance.
            pridx = TabControlProject.TabPages(TabControlProject.SelectedIndex).Tag
            sridx = GetRootNodeIdx(e.Node)
            If GL_System.Project(pridx).Spindle(sridx).frmTorqueCurveHistory_Flag = False Then
                GL_System.Project(pridx).Spindle(sridx).frmTorqueCurveHistory_W = New frmTorqueCurveHistory()
                GL_System.Project(pridx).Spindle(sridx).frmTorqueCurveHistory_W.MdiParent = Me
                GL_System.Project(pridx).Spindle(sridx).frmTorqueCurveHistory_W.PIdx = pridx
                GL_System.Project(pridx).Spindle(sridx).frmTorqueCurveHistory_W.SIdx = sridx
                GL_System.Project(pridx).Spindle(sridx).frmTorqueCurveHistory_W.Show()
            Else
                If GL_System.Project(pridx).Spindle(sridx).frmTorqueCurveHistory_W.WindowState = FormWindowState.Minimized Then
                    GL_System.Project(pridx).Spindle(sridx).frmTorqueCurveHistory_W.WindowState = FormWindowState.Normal
                Else
                    GL_System.Project(pridx).Spindle(sridx).frmTorqueCurveHistory_W.Activate()
                End If
            End If
        ElseIf e.Node.Text = gTreeViewMsg(13) Then
            ' This opens the fastening result monitor, matched by node text alone with no parent
            ' or colour condition.
            pridx = TabControlProject.TabPages(TabControlProject.SelectedIndex).Tag
            sridx = GetRootNodeIdx(e.Node)
            If GL_System.Project(pridx).Spindle(sridx).frmFasteningResultMonitor_Flag = False Then
                GL_System.Project(pridx).Spindle(sridx).frmFasteningResultMonitor_W = New frmFasteningResultMonitor()
                GL_System.Project(pridx).Spindle(sridx).frmFasteningResultMonitor_W.MdiParent = Me
                GL_System.Project(pridx).Spindle(sridx).frmFasteningResultMonitor_W.PIdx = pridx
                GL_System.Project(pridx).Spindle(sridx).frmFasteningResultMonitor_W.SIdx = sridx
                GL_System.Project(pridx).Spindle(sridx).frmFasteningResultMonitor_W.Show()
            Else
                If GL_System.Project(pridx).Spindle(sridx).frmFasteningResultMonitor_W.WindowState = FormWindowState.Minimized Then
                    GL_System.Project(pridx).Spindle(sridx).frmFasteningResultMonitor_W.WindowState = FormWindowState.Normal
                Else
                    GL_System.Project(pridx).Spindle(sridx).frmFasteningResultMonitor_W.Activate()
                End If
            End If

        ElseIf e.Node.Text = gTreeViewMsg(14) Then
            ' This opens the torque curve monitor for the clicked spindle, using the same
            ' create-or-reuse pattern.
            pridx = TabControlProject.TabPages(TabControlProject.SelectedIndex).Tag
            sridx = GetRootNodeIdx(e.Node)
            If GL_System.Project(pridx).Spindle(sridx).frmTorqueCurveMonitor_Flag = False Then
                GL_System.Project(pridx).Spindle(sridx).frmTorqueCurveMonitor_W = New frmTorqueCurveMonitor()
                GL_System.Project(pridx).Spindle(sridx).frmTorqueCurveMonitor_W.MdiParent = Me
                GL_System.Project(pridx).Spindle(sridx).frmTorqueCurveMonitor_W.PIdx = pridx
                GL_System.Project(pridx).Spindle(sridx).frmTorqueCurveMonitor_W.SIdx = sridx
                GL_System.Project(pridx).Spindle(sridx).frmTorqueCurveMonitor_W.Show()
            Else
                If GL_System.Project(pridx).Spindle(sridx).frmTorqueCurveMonitor_W.WindowState = FormWindowState.Minimized Then
                    GL_System.Project(pridx).Spindle(sridx).frmTorqueCurveMonitor_W.WindowState = FormWindowState.Normal
                Else
                    GL_System.Project(pridx).Spindle(sridx).frmTorqueCurveMonitor_W.Activate()
                End If
            End If

        ElseIf e.Node.Text = gTreeViewMsg(15) Then
            ' Unlike the other items, the panel monitor acts on every spindle of the project, not
            ' only the clicked one. sridx is used only by the reuse path, when no new window was
            ' opened.
            pridx = TabControlProject.TabPages(TabControlProject.SelectedIndex).Tag
            sridx = GetRootNodeIdx(e.Node)
            Dim mIdx As Integer
            Dim FindFlag As Boolean = False


            ' This opens a panel monitor for each spindle index from 0 to SpindleCnt - 1 whose
            ' flag is False, and FindFlag records whether at least one was created. With
            ' SpindleCnt 0 the loop runs no times, FindFlag stays False and the reuse path below
            ' runs for sridx.
            For mIdx = 0 To GL_System.Project(pridx).SpindleCnt - 1
                If GL_System.Project(pridx).Spindle(mIdx).frmPanelMonitor_Flag = False Then
                    GL_System.Project(pridx).Spindle(mIdx).frmPanelMonitor_W = New frmPanelMonitor()
                    GL_System.Project(pridx).Spindle(mIdx).frmPanelMonitor_W.MdiParent = Me
                    GL_System.Project(pridx).Spindle(mIdx).frmPanelMonitor_W.PIdx = pridx
                    GL_System.Project(pridx).Spindle(mIdx).frmPanelMonitor_W.SIdx = mIdx
                    GL_System.Project(pridx).Spindle(mIdx).frmPanelMonitor_W.Show()
                    FindFlag = True
                End If
            Next
            ' When nothing new was opened, only the clicked spindle's panel monitor is restored or
            ' activated, and the other monitors are left where they are.
            If FindFlag = False Then
                If GL_System.Project(pridx).Spindle(sridx).frmPanelMonitor_W.WindowState = FormWindowState.Minimized Then
                    GL_System.Project(pridx).Spindle(sridx).frmPanelMonitor_W.WindowState = FormWindowState.Normal
                Else
                    GL_System.Project(pridx).Spindle(sridx).frmPanelMonitor_W.Activate()
                End If
            Else
                ' When at least one window was opened, every live panel monitor is stacked in one
                ' column at the left edge of the MDI client area, in spindle order. Top grows by
                ' each window's height, so three windows of height 180 land at Top 0, 180 and 360.
                ' Monitors that were already open are moved as well as the new ones.
                Dim Lef, Top As Integer
                Lef = 0 : Top = 0
                For mIdx = 0 To GL_System.Project(pridx).SpindleCnt - 1
                    ' IsDisposed skips monitors that have been closed, so a closed one takes up no
                    ' space in the column.
                    If GL_System.Project(pridx).Spindle(mIdx).frmPanelMonitor_W.IsDisposed = False Then
                        GL_System.Project(pridx).Spindle(mIdx).frmPanelMonitor_W.Left = Lef
                        GL_System.Project(pridx).Spindle(mIdx).frmPanelMonitor_W.Top = Top
                        Top = Top + GL_System.Project(pridx).Spindle(mIdx).frmPanelMonitor_W.Size.Height
                    End If
                Next
            End If

        ElseIf e.Node.Text = gTreeViewMsg(20) Then
            ' Manual output is gated by UserCheck. When it returns False, message 46 is shown and
            ' no index is read and no window is touched.
            If UserCheck() = False Then
                gMsgOut(46, "")                             'MSG(46)
            Else

                pridx = TabControlProject.TabPages(TabControlProject.SelectedIndex).Tag
                sridx = GetRootNodeIdx(e.Node)
                If GL_System.Project(pridx).Spindle(sridx).frmIOManualOutput_Flag = False Then
                    GL_System.Project(pridx).Spindle(sridx).frmIOManualOutput_W = New frmIOManualOutput()
                    GL_System.Project(pridx).Spindle(sridx).frmIOManualOutput_W.MdiParent = Me
                    GL_System.Project(pridx).Spindle(sridx).frmIOManualOutput_W.PIdx = pridx
                    GL_System.Project(pridx).Spindle(sridx).frmIOManualOutput_W.SIdx = sridx
                    ' Holding both Shift and Ctrl at the moment the handler runs sets VFlag to 1
                    ' on the new window, and any other key state sets it to 0. VFlag is assigned
                    ' only when the window is created, so clicking with the keys held while the
                    ' window already exists leaves its VFlag as it was.
                    If (Control.ModifierKeys And Windows.Forms.Keys.Shift) = Windows.Forms.Keys.Shift And _
                                (Control.ModifierKeys And Windows.Forms.Keys.Control) = Windows.Forms.Keys.Control Then
                        GL_System.Project(pridx).Spindle(sridx).frmIOManualOutput_W.VFlag = 1
                    Else
                        GL_System.Project(pridx).Spindle(sridx).frmIOManualOutput_W.VFlag = 0
                    End If
                    GL_System.Project(pridx).Spindle(sridx).frmIOManualOutput_W.Show()
                Else
                    If GL_System.Project(pridx).Spindle(sridx).frmIOManualOutput_W.WindowState = FormWindowState.Minimized Then
                        GL_System.Project(pridx).Spindle(sridx).frmIOManualOutput_W.WindowState = FormWindowState.Normal
                    Else
                        GL_System.Project(pridx).Spindle(sridx).frmIOManualOutput_W.Activate()
                    End If
                End If

            End If
        ElseIf e.Node.Text = gTreeViewMsg(21) Then
            ' The torque and angle monitor uses the same UserCheck gate and message 46 as the
            ' manual output item, then follows the usual per-spindle create-or-reuse steps.
            If UserCheck() = False Then
                gMsgOut(46, "")                             'MSG(46)
            Else
                pridx = TabControlProject.TabPages(TabControlProject.SelectedIndex).Tag
                sridx = GetRootNodeIdx(e.Node)
                If GL_System.Project(pridx).Spindle(sridx).frmTorqueAndAngleMonitor_Flag = False Then
                    GL_System.Project(pridx).Spindle(sridx).frmTorqueAndAngleMonitor_W = New frmTorqueAndAngleMonitor()
                    GL_System.Project(pridx).Spindle(sridx).frmTorqueAndAngleMonitor_W.MdiParent = Me
                    GL_System.Project(pridx).Spindle(sridx).frmTorqueAndAngleMonitor_W.PIdx = pridx
                    GL_System.Project(pridx).Spindle(sridx).frmTorqueAndAngleMonitor_W.SIdx = sridx
                    GL_System.Project(pridx).Spindle(sridx).frmTorqueAndAngleMonitor_W.Show()
                Else
                    If GL_System.Project(pridx).Spindle(sridx).frmTorqueAndAngleMonitor_W.WindowState = FormWindowState.Minimized Then
                        GL_System.Project(pridx).Spindle(sridx).frmTorqueAndAngleMonitor_W.WindowState = FormWindowState.Normal
                    Else
                        GL_System.Project(pridx).Spindle(sridx).frmTorqueAndAngleMonitor_W.Activate()
                    End If
                End If
            End If

        ElseIf e.Node.Text = gTreeViewMsg(22) Then
            ' This opens the time setup window for the clicked spindle, with the usual
            ' restore-or-activate behaviour on later clicks.
            pridx = TabControlProject.TabPages(TabControlProject.SelectedIndex).Tag
            sridx = GetRootNodeIdx(e.Node)
            If GL_System.Project(pridx).Spindle(sridx).frmTimeSetup_Flag = False Then
                GL_System.Project(pridx).Spindle(sridx).frmTimeSetup_W = New frmTimeSetup()
                GL_System.Project(pridx).Spindle(sridx).frmTimeSetup_W.MdiParent = Me
                GL_System.Project(pridx).Spindle(sridx).frmTimeSetup_W.PIdx = pridx
                GL_System.Project(pridx).Spindle(sridx).frmTimeSetup_W.SIdx = sridx
                GL_System.Project(pridx).Spindle(sridx).frmTimeSetup_W.Show()
            Else
                If GL_System.Project(pridx).Spindle(sridx).frmTimeSetup_W.WindowState = FormWindowState.Minimized Then
                    GL_System.Project(pridx).Spindle(sridx).frmTimeSetup_W.WindowState = FormWindowState.Normal
                Else
                    GL_System.Project(pridx).Spindle(sridx).frmTimeSetup_W.Activate()
                End If
            End If

        ElseIf e.Node.Text = gTreeViewMsg(23) Then
            ' This opens the energy scan window for the clicked spindle, following the same
            ' create-or-reuse steps.
            pridx = TabControlProject.TabPages(TabControlProject.SelectedIndex).Tag
            sridx = GetRootNodeIdx(e.Node)
            If GL_System.Project(pridx).Spindle(sridx).frmEnergyScan_Flag = False Then
                GL_System.Project(pridx).Spindle(sridx).frmEnergyScan_W = New frmEnergyScan()
                GL_System.Project(pridx).Spindle(sridx).frmEnergyScan_W.MdiParent = Me
                GL_System.Project(pridx).Spindle(sridx).frmEnergyScan_W.PIdx = pridx
                GL_System.Project(pridx).Spindle(sridx).frmEnergyScan_W.SIdx = sridx
                GL_System.Project(pridx).Spindle(sridx).frmEnergyScan_W.Show()
            Else
                If GL_System.Project(pridx).Spindle(sridx).frmEnergyScan_W.WindowState = FormWindowState.Minimized Then
                    GL_System.Project(pridx).Spindle(sridx).frmEnergyScan_W.WindowState = FormWindowState.Normal
                Else
                    GL_System.Project(pridx).Spindle(sridx).frmEnergyScan_W.Activate()
                End If
            End If

        ElseIf e.Node.Text = gTreeViewMsg(24) Then
            ' This opens frmLQICheck for the clicked spindle, using the same create-or-reuse
            ' pattern as the other windows.
            pridx = TabControlProject.TabPages(TabControlProject.SelectedIndex).Tag
            sridx = GetRootNodeIdx(e.Node)
            If GL_System.Project(pridx).Spindle(sridx).frmLQICheck_Flag = False Then
                GL_System.Project(pridx).Spindle(sridx).frmLQICheck_W = New frmLQICheck()
                GL_System.Project(pridx).Spindle(sridx).frmLQICheck_W.MdiParent = Me
                GL_System.Project(pridx).Spindle(sridx).frmLQICheck_W.PIdx = pridx
                GL_System.Project(pridx).Spindle(sridx).frmLQICheck_W.SIdx = sridx
                GL_System.Project(pridx).Spindle(sridx).frmLQICheck_W.Show()
            Else
                If GL_System.Project(pridx).Spindle(sridx).frmLQICheck_W.WindowState = FormWindowState.Minimized Then
                    GL_System.Project(pridx).Spindle(sridx).frmLQICheck_W.WindowState = FormWindowState.Normal
                Else
                    GL_System.Project(pridx).Spindle(sridx).frmLQICheck_W.Activate()
                End If
            End If

        ElseIf e.Node.Text = gTreeViewMsg(25) Then
            pridx = TabControlProject.TabPages(TabControlProject.SelectedIndex).Tag
            sridx = GetRootNodeIdx(e.Node)
            ' This item and the gTreeViewMsg(30) item share one frmPlcLadder_W slot and one _Flag
            ' per spindle. A window created from here starts with IoAssignOnlyMode set to True,
            ' assigned before MdiParent and Show.
            If GL_System.Project(pridx).Spindle(sridx).frmPlcLadder_Flag = False Then
                GL_System.Project(pridx).Spindle(sridx).frmPlcLadder_W = New frmPlcLadder()
                GL_System.Project(pridx).Spindle(sridx).frmPlcLadder_W.IoAssignOnlyMode = True
                GL_System.Project(pridx).Spindle(sridx).frmPlcLadder_W.MdiParent = Me
                GL_System.Project(pridx).Spindle(sridx).frmPlcLadder_W.PIdx = pridx
                GL_System.Project(pridx).Spindle(sridx).frmPlcLadder_W.SIdx = sridx
                GL_System.Project(pridx).Spindle(sridx).frmPlcLadder_W.Show()
            Else
                ' An existing ladder window, whatever its mode, is switched to its I/O assignment
                ' tab before it is restored or activated. A full-mode window opened from the other
                ' item therefore stays in full mode.
                GL_System.Project(pridx).Spindle(sridx).frmPlcLadder_W.SelectIoAssignTab()
                If GL_System.Project(pridx).Spindle(sridx).frmPlcLadder_W.WindowState = FormWindowState.Minimized Then
                    GL_System.Project(pridx).Spindle(sridx).frmPlcLadder_W.WindowState = FormWindowState.Normal
                Else
                    GL_System.Project(pridx).Spindle(sridx).frmPlcLadder_W.Activate()
                End If
            End If

        ElseIf e.Node.Text = gTreeViewMsg(26) Then
            ' This opens the fastening result assignment window for the clicked spindle.
            pridx = TabControlProject.TabPages(TabControlProject.SelectedIndex).Tag
            sridx = GetRootNodeIdx(e.Node)
            If GL_System.Project(pridx).Spindle(sridx).frmFasteningResultAssign_Flag = False Then
                GL_System.Project(pridx).Spindle(sridx).frmFasteningResultAssign_W = New frmFasteningResultAssign()
                GL_System.Project(pridx).Spindle(sridx).frmFasteningResultAssign_W.MdiParent = Me
                GL_System.Project(pridx).Spindle(sridx).frmFasteningResultAssign_W.PIdx = pridx
                GL_System.Project(pridx).Spindle(sridx).frmFasteningResultAssign_W.SIdx = sridx
                GL_System.Project(pridx).Spindle(sridx).frmFasteningResultAssign_W.Show()
            Else
                If GL_System.Project(pridx).Spindle(sridx).frmFasteningResultAssign_W.WindowState = FormWindowState.Minimized Then
                    GL_System.Project(pridx).Spindle(sridx).frmFasteningResultAssign_W.WindowState = FormWindowState.Normal
                Else
                    GL_System.Project(pridx).Spindle(sridx).frmFasteningResultAssign_W.Activate()
                End If
            End If

        ElseIf e.Node.Text = gTreeViewMsg(27) Then
            ' This opens the field bus I/O assignment window for the clicked spindle, matched by
            ' node text alone.
            pridx = TabControlProject.TabPages(TabControlProject.SelectedIndex).Tag
            sridx = GetRootNodeIdx(e.Node)
            If GL_System.Project(pridx).Spindle(sridx).frmFieldBusIOAssign_Flag = False Then
                GL_System.Project(pridx).Spindle(sridx).frmFieldBusIOAssign_W = New frmFieldBusIOAssign()
                GL_System.Project(pridx).Spindle(sridx).frmFieldBusIOAssign_W.MdiParent = Me
                GL_System.Project(pridx).Spindle(sridx).frmFieldBusIOAssign_W.PIdx = pridx
                GL_System.Project(pridx).Spindle(sridx).frmFieldBusIOAssign_W.SIdx = sridx
                GL_System.Project(pridx).Spindle(sridx).frmFieldBusIOAssign_W.Show()
            Else
                If GL_System.Project(pridx).Spindle(sridx).frmFieldBusIOAssign_W.WindowState = FormWindowState.Minimized Then
                    GL_System.Project(pridx).Spindle(sridx).frmFieldBusIOAssign_W.WindowState = FormWindowState.Normal
                Else
                    GL_System.Project(pridx).Spindle(sridx).frmFieldBusIOAssign_W.Activate()
                End If
            End If

        ElseIf e.Node.Text = gTreeViewMsg(28) Then
            ' This opens the ID area assignment window for the clicked spindle, using the same
            ' create-or-reuse pattern.
            pridx = TabControlProject.TabPages(TabControlProject.SelectedIndex).Tag
            sridx = GetRootNodeIdx(e.Node)
            If GL_System.Project(pridx).Spindle(sridx).frmIDAreaAssign_Flag = False Then
                GL_System.Project(pridx).Spindle(sridx).frmIDAreaAssign_W = New frmIDAreaAssign()
                GL_System.Project(pridx).Spindle(sridx).frmIDAreaAssign_W.MdiParent = Me
                GL_System.Project(pridx).Spindle(sridx).frmIDAreaAssign_W.PIdx = pridx
                GL_System.Project(pridx).Spindle(sridx).frmIDAreaAssign_W.SIdx = sridx
                GL_System.Project(pridx).Spindle(sridx).frmIDAreaAssign_W.Show()
            Else
                If GL_System.Project(pridx).Spindle(sridx).frmIDAreaAssign_W.WindowState = FormWindowState.Minimized Then
                    GL_System.Project(pridx).Spindle(sridx).frmIDAreaAssign_W.WindowState = FormWindowState.Normal
                Else
                    GL_System.Project(pridx).Spindle(sridx).frmIDAreaAssign_W.Activate()
                End If
            End If

        ElseIf e.Node.Text = gTreeViewMsg(29) Then
            ' This opens the statistics result view for the clicked spindle. Later clicks restore
            ' or focus the same instance.
            pridx = TabControlProject.TabPages(TabControlProject.SelectedIndex).Tag
            sridx = GetRootNodeIdx(e.Node)
            If GL_System.Project(pridx).Spindle(sridx).frmStatisticsResultView_Flag = False Then
                GL_System.Project(pridx).Spindle(sridx).frmStatisticsResultView_W = New frmStatisticsResultView()
                GL_System.Project(pridx).Spindle(sridx).frmStatisticsResultView_W.MdiParent = Me
                GL_System.Project(pridx).Spindle(sridx).frmStatisticsResultView_W.PIdx = pridx
                GL_System.Project(pridx).Spindle(sridx).frmStatisticsResultView_W.SIdx = sridx
                GL_System.Project(pridx).Spindle(sridx).frmStatisticsResultView_W.Show()
            Else
                If GL_System.Project(pridx).Spindle(sridx).frmStatisticsResultView_W.WindowState = FormWindowState.Minimized Then
                    GL_System.Project(pridx).Spindle(sridx).frmStatisticsResultView_W.WindowState = FormWindowState.Normal
                Else
                    GL_System.Project(pridx).Spindle(sridx).frmStatisticsResultView_W.Activate()
                End If
            End If

        ElseIf e.Node.Text = gTreeViewMsg(30) Then
            pridx = TabControlProject.TabPages(TabControlProject.SelectedIndex).Tag
            sridx = GetRootNodeIdx(e.Node)
            ' A ladder window created from this item does not have IoAssignOnlyMode set here, so
            ' it keeps the value a new frmPlcLadder starts with.
            If GL_System.Project(pridx).Spindle(sridx).frmPlcLadder_Flag = False Then
                GL_System.Project(pridx).Spindle(sridx).frmPlcLadder_W = New frmPlcLadder()
                GL_System.Project(pridx).Spindle(sridx).frmPlcLadder_W.MdiParent = Me
                GL_System.Project(pridx).Spindle(sridx).frmPlcLadder_W.PIdx = pridx
                GL_System.Project(pridx).Spindle(sridx).frmPlcLadder_W.SIdx = sridx
                GL_System.Project(pridx).Spindle(sridx).frmPlcLadder_W.Show()
            Else
                '2012.11.09  障害No.84(2) 修正
                If GL_System.Project(pridx).Spindle(sridx).frmPlcLadder_W.IoAssignOnlyMode Then
                    ' An existing window in I/O-assign-only mode is replaced by a full one.
                    ' PLCLadderClick_Flg is raised before Close, so it is already True while the
                    ' window's closing code runs. PLCLadderOpenCancel_Flg is read only after Close
                    ' returns.
                    GL_System.Project(pridx).Spindle(sridx).frmPlcLadder_W.PLCLadderClick_Flg = True
                    GL_System.Project(pridx).Spindle(sridx).frmPlcLadder_W.Close()
                    ' If the cancel flag is still False after Close, a second Close is issued and
                    ' the stored reference is replaced by a new frmPlcLadder wired the same way as
                    ' above. If the flag became True, the existing window stays in place.
                    If GL_System.Project(pridx).Spindle(sridx).frmPlcLadder_W.PLCLadderOpenCancel_Flg = False Then
                        GL_System.Project(pridx).Spindle(sridx).frmPlcLadder_W.Close()
                        GL_System.Project(pridx).Spindle(sridx).frmPlcLadder_W = New frmPlcLadder()
                        GL_System.Project(pridx).Spindle(sridx).frmPlcLadder_W.MdiParent = Me
                        GL_System.Project(pridx).Spindle(sridx).frmPlcLadder_W.PIdx = pridx
                        GL_System.Project(pridx).Spindle(sridx).frmPlcLadder_W.SIdx = sridx
                        GL_System.Project(pridx).Spindle(sridx).frmPlcLadder_W.Show()
                    End If
                    ' Both flags are cleared on whichever instance is stored at this point. That
                    ' is the new window when the swap happened and the old one when it was
                    ' cancelled.
                    GL_System.Project(pridx).Spindle(sridx).frmPlcLadder_W.PLCLadderClick_Flg = False
                    GL_System.Project(pridx).Spindle(sridx).frmPlcLadder_W.PLCLadderOpenCancel_Flg = False
                End If
                ' Every reuse path, including one where a window was just swapped in, ends on the
                ' PLC tab before the restore-or-activate step.
                GL_System.Project(pridx).Spindle(sridx).frmPlcLadder_W.SelectIoPLCTab()
                If GL_System.Project(pridx).Spindle(sridx).frmPlcLadder_W.WindowState = FormWindowState.Minimized Then
                    GL_System.Project(pridx).Spindle(sridx).frmPlcLadder_W.WindowState = FormWindowState.Normal
                Else
                    GL_System.Project(pridx).Spindle(sridx).frmPlcLadder_W.Activate()
                End If
            End If

        ElseIf Not IsNothing(e.Node.Parent) AndAlso e.Node.Parent.Text = gTreeViewMsg(8) And e.Node.Text = gTreeViewMsg(31) Then
            ' The tool LED assignment item opens its window only when its parent text is
            ' gTreeViewMsg(8). The same text anywhere else falls through to the later tests.
            pridx = TabControlProject.TabPages(TabControlProject.SelectedIndex).Tag
            sridx = GetRootNodeIdx(e.Node)
            If GL_System.Project(pridx).Spindle(sridx).frmToolLEDAssign_Flag = False Then
                GL_System.Project(pridx).Spindle(sridx).frmToolLEDAssign_W = New frmToolLEDAssign()
                GL_System.Project(pridx).Spindle(sridx).frmToolLEDAssign_W.MdiParent = Me
                GL_System.Project(pridx).Spindle(sridx).frmToolLEDAssign_W.PIdx = pridx
                GL_System.Project(pridx).Spindle(sridx).frmToolLEDAssign_W.SIdx = sridx
                GL_System.Project(pridx).Spindle(sridx).frmToolLEDAssign_W.Show()
            Else
                If GL_System.Project(pridx).Spindle(sridx).frmToolLEDAssign_W.WindowState = FormWindowState.Minimized Then
                    GL_System.Project(pridx).Spindle(sridx).frmToolLEDAssign_W.WindowState = FormWindowState.Normal
                Else
                    GL_System.Project(pridx).Spindle(sridx).frmToolLEDAssign_W.Activate()
                End If
            End If

        ElseIf Not IsNothing(e.Node.Parent) AndAlso e.Node.Parent.Text = gTreeViewMsg(32) And e.Node.Text = gTreeViewMsg(37) Then
            ' The trace-arm items sit under the gTreeViewMsg(32) node and store their windows on
            ' spindle 0, whatever node was clicked. A project therefore holds at least one stored
            ' instance of each, and it needs a Spindle(0) entry.
            pridx = TabControlProject.TabPages(TabControlProject.SelectedIndex).Tag
            sridx = 0
            If GL_System.Project(pridx).Spindle(sridx).frmTraceArmSystemSetup_Flag = False Then
                GL_System.Project(pridx).Spindle(sridx).frmTraceArmSystemSetup_W = New frmTraceArmSystemSetup()
                GL_System.Project(pridx).Spindle(sridx).frmTraceArmSystemSetup_W.MdiParent = Me
                GL_System.Project(pridx).Spindle(sridx).frmTraceArmSystemSetup_W.PIdx = pridx
                GL_System.Project(pridx).Spindle(sridx).frmTraceArmSystemSetup_W.SIdx = sridx
                GL_System.Project(pridx).Spindle(sridx).frmTraceArmSystemSetup_W.Show()
            Else
                If GL_System.Project(pridx).Spindle(sridx).frmTraceArmSystemSetup_W.WindowState = FormWindowState.Minimized Then
                    GL_System.Project(pridx).Spindle(sridx).frmTraceArmSystemSetup_W.WindowState = FormWindowState.Normal
                Else
                    GL_System.Project(pridx).Spindle(sridx).frmTraceArmSystemSetup_W.Activate()
                End If
            End If
        ElseIf Not IsNothing(e.Node.Parent) AndAlso e.Node.Parent.Text = gTreeViewMsg(32) And e.Node.Text = gTreeViewMsg(33) Then
            ' The trace-arm system parameter window follows the same pattern. Its spindle index is
            ' fixed at 0, and the node's root does not affect it.
            pridx = TabControlProject.TabPages(TabControlProject.SelectedIndex).Tag
            sridx = 0
            If GL_System.Project(pridx).Spindle(sridx).frmTraceArmSystemParameterSetup_Flag = False Then
                GL_System.Project(pridx).Spindle(sridx).frmTraceArmSystemParameterSetup_W = New frmTraceArmSystemParameterSetup()
                GL_System.Project(pridx).Spindle(sridx).frmTraceArmSystemParameterSetup_W.MdiParent = Me
                GL_System.Project(pridx).Spindle(sridx).frmTraceArmSystemParameterSetup_W.PIdx = pridx
                GL_System.Project(pridx).Spindle(sridx).frmTraceArmSystemParameterSetup_W.SIdx = sridx
                GL_System.Project(pridx).Spindle(sridx).frmTraceArmSystemParameterSetup_W.Show()
            Else
                If GL_System.Project(pridx).Spindle(sridx).frmTraceArmSystemParameterSetup_W.WindowState = FormWindowState.Minimized Then
                    GL_System.Project(pridx).Spindle(sridx).frmTraceArmSystemParameterSetup_W.WindowState = FormWindowState.Normal
                Else
                    GL_System.Project(pridx).Spindle(sridx).frmTraceArmSystemParameterSetup_W.Activate()
                End If
            End If

        ElseIf Not IsNothing(e.Node.Parent) AndAlso e.Node.Parent.Text = gTreeViewMsg(32) And e.Node.Text = gTreeViewMsg(34) Then
            ' The same black-only rule as the job parameter window applies here. Any other colour
            ' leads to message 149 and no window.
            If e.Node.ForeColor = Drawing.Color.Black Then
                pridx = TabControlProject.TabPages(TabControlProject.SelectedIndex).Tag
                ' sridx is fixed at 0, as in the other trace-arm items, so PIdx and SIdx passed to
                ' the window are the project index and 0.
                sridx = 0
                If GL_System.Project(pridx).Spindle(sridx).frmTraceJobParameterSetup_Flag = False Then
                    GL_System.Project(pridx).Spindle(sridx).frmTraceJobParameterSetup_W = New frmTraceJobParameterSetup()
                    GL_System.Project(pridx).Spindle(sridx).frmTraceJobParameterSetup_W.MdiParent = Me
                    GL_System.Project(pridx).Spindle(sridx).frmTraceJobParameterSetup_W.PIdx = pridx
                    GL_System.Project(pridx).Spindle(sridx).frmTraceJobParameterSetup_W.SIdx = sridx
                    GL_System.Project(pridx).Spindle(sridx).frmTraceJobParameterSetup_W.Show()
                Else
                    If GL_System.Project(pridx).Spindle(sridx).frmTraceJobParameterSetup_W.WindowState = FormWindowState.Minimized Then
                        GL_System.Project(pridx).Spindle(sridx).frmTraceJobParameterSetup_W.WindowState = FormWindowState.Normal
                    Else
                        GL_System.Project(pridx).Spindle(sridx).frmTraceJobParameterSetup_W.Activate()
                    End If
                End If
            Else
                gMsgOut(149, "")
            End If

        ElseIf Not IsNothing(e.Node.Parent) AndAlso e.Node.Parent.Text = gTreeViewMsg(32) And e.Node.Text = gTreeViewMsg(35) Then
            ' The trace monitor is also gated on a black node colour before any index is read.
            If e.Node.ForeColor = Drawing.Color.Black Then
                pridx = TabControlProject.TabPages(TabControlProject.SelectedIndex).Tag
                sridx = 0
                If GL_System.Project(pridx).Spindle(sridx).frmTraceMonitor_Flag = False Then
                    GL_System.Project(pridx).Spindle(sridx).frmTraceMonitor_W = New frmTraceMonitor()
                    GL_System.Project(pridx).Spindle(sridx).frmTraceMonitor_W.MdiParent = Me
                    GL_System.Project(pridx).Spindle(sridx).frmTraceMonitor_W.PIdx = pridx
                    GL_System.Project(pridx).Spindle(sridx).frmTraceMonitor_W.SIdx = sridx
                    GL_System.Project(pridx).Spindle(sridx).frmTraceMonitor_W.Show()
                Else
                    If GL_System.Project(pridx).Spindle(sridx).frmTraceMonitor_W.WindowState = FormWindowState.Minimized Then
                        GL_System.Project(pridx).Spindle(sridx).frmTraceMonitor_W.WindowState = FormWindowState.Normal
                    Else
                        GL_System.Project(pridx).Spindle(sridx).frmTraceMonitor_W.Activate()
                    End If
                End If
            Else
                ' When the trace monitor click is refused, message 149 is shown and nothing is
                ' opened, restored or activated.
                gMsgOut(149, "")
            End If

        ElseIf Not IsNothing(e.Node.Parent) AndAlso e.Node.Parent.Text = gTreeViewMsg(32) And e.Node.Text = gTreeViewMsg(36) Then

        End If

    End Sub


End Class
