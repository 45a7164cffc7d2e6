' Saves the project on the selected tab in one of three file types, and recolours, removes or
' shows nodes in a project's tree view. Each save handler reads the project index from the
' selected tab's Tag and runs a unit check on the first spindle's system parameters. It then asks
' for a file name. Only when that call returns 1 does it write the project with its type number
' and update the main window title for that tab. ProjectTreeUpdate is separate: it takes a project
' index and an update code, and finds nodes in that project's TreeView1 by their display text.
#Region "Imports"

Imports ZenvaLia.MdlCommon
Imports ZenvaLia.MdlConst
Imports ZenvaLia.MdlHeader
Imports ZenvaLia.MdlHNRCommon
Imports ZenvaLia.MdlHNRHeader
Imports ZenvaLia.MdlHNRSerialComm
Imports ZenvaLia.MdlFileAndCtrVer

#End Region ' Imports

Partial Public Class frmMdiMain
    Inherits System.Windows.Forms.Form

    '--------------------------------------------------------------------------------
    ' プロジェクトの保存
    '--------------------------------------------------------------------------------
    Private Sub Type2ToolStripMenuItem_Click(ByVal sender As Object, _
                                             ByVal e As System.EventArgs) Handles Type2ToolStripMenuItem.Click

        ' Passed to projectWrite to select the output format; the three save handlers differ
        ' mainly in this number, the dialog message index and the extension helper used for the
        ' suggested name.
        Dim nFileType As Integer = 2

        '-----ADD------ '09/09/23 ＳＨ状態チェック処理追加 -------------------START
        If TabControlProject.TabPages.Count <> 0 AndAlso checkUnit_inlbs(GL_System.Project(TabControlProject.TabPages(TabControlProject.SelectedIndex).Tag).Spindle(0).SysPara) = False Then
            ' A failed unit check ends the save before any dialog is shown; with no tab open the
            ' AndAlso stops before SelectedIndex or Tag is used, so the check is skipped.
            Return
        End If
        '-----ADD------------------------------------------------------------ '09/09/23 ＳＨ状態チェック処理追加 -------------------END

        If TabControlProject.TabPages.Count <> 0 Then
            ' Runs only with a tab open; on failure message 165 is shown and nothing is written.
            If CheckDriveSlope(GL_System.Project(TabControlProject.TabPages(TabControlProject.SelectedIndex).Tag)) = False Then
                'ドライブの傾きチェック
                gMsgOut(165)
                Return
            End If

            ' The dialog opens in the project's configured file directory and suggests the project
            ' name with the addExtentionHNR2 extension; any return other than 1 leaves the project
            ' unwritten and the title unchanged.
            If SaveFileNameSelect(Me, gCommonMsgData(25), GL_System.Project(TabControlProject.TabPages(TabControlProject.SelectedIndex).Tag).iniFile.FILE_FILEDIRECTORY, _
                                  addExtentionHNR2(GL_System.Project(TabControlProject.TabPages(TabControlProject.SelectedIndex).Tag).Name)) = 1 Then
                Call projectWrite(GL_System.Project(TabControlProject.TabPages(TabControlProject.SelectedIndex).Tag), nFileType)
                ' Called only after a confirmed save, and with the tab index rather than the
                ' project index held in Tag.
                setFileNameByMainMenuTitle(TabControlProject.SelectedIndex)
            End If
        End If
    End Sub

    Private Sub Type3ToolStripMenuItem_Click(ByVal sender As Object, _
                                             ByVal e As System.EventArgs) Handles Type3ToolStripMenuItem.Click
        Dim nFileType As Integer = 3

        '-----ADD-----START
        If TabControlProject.TabPages.Count <> 0 AndAlso checkUnit_inlbs(GL_System.Project(TabControlProject.TabPages(TabControlProject.SelectedIndex).Tag).Spindle(0).SysPara) = False Then
            Return
        End If
        '-----ADD-----END

        If TabControlProject.TabPages.Count <> 0 AndAlso CheckDriveSlope(GL_System.Project(TabControlProject.TabPages(TabControlProject.SelectedIndex).Tag)) = False Then
            'ドライブの傾きチェック
            gMsgOut(165)
            ' Same checks as the type-2 handler, but the tab count and the slope check share one
            ' AndAlso condition, so the slope check is again skipped when no tab is open.
            Return
        End If

        ' The unit and slope checks above use the selected tab only when a tab is open; this count
        ' is tested again here.
        If TabControlProject.TabPages.Count <> 0 Then

            ' Same flow as the type-2 save, but with dialog message 24.
            If SaveFileNameSelect(Me, gCommonMsgData(24), GL_System.Project(TabControlProject.TabPages(TabControlProject.SelectedIndex).Tag).iniFile.FILE_FILEDIRECTORY, _
                                  addExtentionHNR2(GL_System.Project(TabControlProject.TabPages(TabControlProject.SelectedIndex).Tag).Name)) = 1 Then

                Call projectWrite(GL_System.Project(TabControlProject.TabPages(TabControlProject.SelectedIndex).Tag), nFileType)
                setFileNameByMainMenuTitle(TabControlProject.SelectedIndex)

            End If
        End If
    End Sub

    Private Sub Type4Ver4ToolStripMenuItem_Click(ByVal sender As Object, _
                                                 ByVal e As System.EventArgs) Handles Type4Ver4ToolStripMenuItem.Click

        ' Type 4 has no slope check, unlike types 2 and 3, and suggests the file name through
        ' addExtentionHNR2b.
        Dim nFileType As Integer = 4

        '-----ADD-----START
        If TabControlProject.TabPages.Count <> 0 AndAlso checkUnit_inlbs(GL_System.Project(TabControlProject.TabPages(TabControlProject.SelectedIndex).Tag).Spindle(0).SysPara) = False Then
            Return
        End If
        '-----ADD-----END


        If TabControlProject.TabPages.Count <> 0 Then

            If SaveFileNameSelect(Me, gCommonMsgData(23), GL_System.Project(TabControlProject.TabPages(TabControlProject.SelectedIndex).Tag).iniFile.FILE_FILEDIRECTORY, _
                                  addExtentionHNR2b(GL_System.Project(TabControlProject.TabPages(TabControlProject.SelectedIndex).Tag).Name)) = 1 Then

                'タイプ４のデータはH8Sのバージョンが２つ必要なため、ファイル保存時に初期化する。
                Dim i As Integer
                ' Walks every spindle of the selected project; the clearing happens only after the
                ' dialog returns 1, so cancelling leaves both version strings as they were.
                For i = 0 To GL_System.Project(TabControlProject.TabPages(TabControlProject.SelectedIndex).Tag).Spindle.Length - 1
                    GL_System.Project(TabControlProject.TabPages(TabControlProject.SelectedIndex).Tag).Spindle(i).SysInfo.strH8SVer = ""
                    GL_System.Project(TabControlProject.TabPages(TabControlProject.SelectedIndex).Tag).Spindle(i).SysInfo.strSHVer = ""
                Next

                ' The write sees the cleared version strings on every spindle.
                Call projectWrite(GL_System.Project(TabControlProject.TabPages(TabControlProject.SelectedIndex).Tag), nFileType)
                setFileNameByMainMenuTitle(TabControlProject.SelectedIndex)
            End If
        End If
    End Sub

    '// PRJNODE.CPP ＥＸ０３３４（旧０３１７）
    '// プロジェクトツリーのアップデート
    '// 機種選択時にシステム設定情報がセーブされているかを表示
    Public Sub ProjectTreeUpdate(ByVal ProIdx As Integer, ByVal SpdIdx As Integer, ByVal UpdateNo As Integer)
        ' Each lookup below finds a node by its text from gTreeViewMsg and is checked for Nothing
        ' before use, so a node that is not present is skipped without affecting the other steps.
        Dim tempPrtNode As TreeNode
        Dim tempChildNode As TreeNode

        ' Codes 0 to 3 are handled and any other UpdateNo leaves the tree unchanged. Codes 0 and 1
        ' mirror each other: 0 greys the children of the gTreeViewMsg(32) node and blackens child
        ' 12 under node 4, and 1 does the reverse.
        Select Case UpdateNo
            Case 0
                '// 系統ノードをグレーに
                tempPrtNode = FindTreeNode(GL_System.Project(ProIdx).TreeView1, gTreeViewMsg(32))
                If tempPrtNode IsNot Nothing Then

                    tempChildNode = FindTreeChildNode(tempPrtNode, gTreeViewMsg(36))
                    If tempChildNode IsNot Nothing Then
                        tempChildNode.ForeColor = Color.Gray
                    End If
                    tempChildNode = FindTreeChildNode(tempPrtNode, gTreeViewMsg(34))
                    If tempChildNode IsNot Nothing Then
                        tempChildNode.ForeColor = Color.Gray
                    End If
                    tempChildNode = FindTreeChildNode(tempPrtNode, gTreeViewMsg(35))
                    If tempChildNode IsNot Nothing Then
                        tempChildNode.ForeColor = Color.Gray
                    End If
                    tempChildNode = FindTreeChildNode(tempPrtNode, gTreeViewMsg(36))
                    If tempChildNode IsNot Nothing Then
                        tempChildNode.ForeColor = Color.Gray

                    End If

                End If
                '// ACTION_F ノードを黒に
                tempPrtNode = FindTreeNode(GL_System.Project(ProIdx).TreeView1, gTreeViewMsg(4))
                If tempPrtNode IsNot Nothing Then
                    ' Child 12 is looked up only under the node-4 parent, so it keeps its colour
                    ' when that parent is absent.
                    tempChildNode = FindTreeChildNode(tempPrtNode, gTreeViewMsg(12))
                    If tempChildNode IsNot Nothing Then
                        tempChildNode.ForeColor = Color.Black
                    End If
                End If

            Case 1
                '// ACTION_F ノードがグレーに
                tempPrtNode = FindTreeNode(GL_System.Project(ProIdx).TreeView1, gTreeViewMsg(4))
                If tempPrtNode IsNot Nothing Then
                    tempChildNode = FindTreeChildNode(tempPrtNode, gTreeViewMsg(12))
                    If tempChildNode IsNot Nothing Then
                        tempChildNode.ForeColor = Color.Gray
                    End If

                End If

                '// 系統ノードを黒に
                tempPrtNode = FindTreeNode(GL_System.Project(ProIdx).TreeView1, gTreeViewMsg(32))
                If tempPrtNode IsNot Nothing Then
                    tempChildNode = FindTreeChildNode(tempPrtNode, gTreeViewMsg(36))
                    If tempChildNode IsNot Nothing Then
                        tempChildNode.ForeColor = Color.Black
                    End If
                    tempChildNode = FindTreeChildNode(tempPrtNode, gTreeViewMsg(34))
                    If tempChildNode IsNot Nothing Then
                        tempChildNode.ForeColor = Color.Black
                    End If
                    tempChildNode = FindTreeChildNode(tempPrtNode, gTreeViewMsg(35))
                    If tempChildNode IsNot Nothing Then
                        tempChildNode.ForeColor = Color.Black
                    End If
                    tempChildNode = FindTreeChildNode(tempPrtNode, gTreeViewMsg(36))
                    If tempChildNode IsNot Nothing Then
                        tempChildNode.ForeColor = Color.Black
                    End If

                End If
            ' Instead of recolouring, removes the node-32 parent together with its children, then
            ' blackens child 12 as code 0 does.
            Case 2
                '// Treeノードがあれば削除
                tempPrtNode = FindTreeNode(GL_System.Project(ProIdx).TreeView1, gTreeViewMsg(32))
                If tempPrtNode IsNot Nothing Then
                    ' Removal goes through the root Nodes collection of TreeView1.
                    GL_System.Project(ProIdx).TreeView1.Nodes.Remove(tempPrtNode)
                End If
                'ACTION Node
                tempPrtNode = FindTreeNode(GL_System.Project(ProIdx).TreeView1, gTreeViewMsg(4))
                If tempPrtNode IsNot Nothing Then
                    tempChildNode = FindTreeChildNode(tempPrtNode, gTreeViewMsg(12))
                    If tempChildNode IsNot Nothing Then
                        tempChildNode.ForeColor = Color.Black
                    End If
                End If

            ' Greys child 12 as code 1 does, but leaves the node-32 children's colours alone and
            ' makes the tree view visible instead.
            Case 3
                '--------------変更------------- start
                '// ACTION_F ノードがグレーに
                tempPrtNode = FindTreeNode(GL_System.Project(ProIdx).TreeView1, gTreeViewMsg(4))
                If tempPrtNode IsNot Nothing Then
                    tempChildNode = FindTreeChildNode(tempPrtNode, gTreeViewMsg(12))
                    If tempChildNode IsNot Nothing Then
                        tempChildNode.ForeColor = Color.Gray
                    End If
                End If
                '--------------変更------------- end

                tempPrtNode = FindTreeNode(GL_System.Project(ProIdx).TreeView1, gTreeViewMsg(32))
                If tempPrtNode IsNot Nothing Then
                    ' TreeView is the control that owns the found node, so visibility is set only
                    ' when the node-32 node exists.
                    tempPrtNode.TreeView.Visible = True
                End If

        End Select
    End Sub

End Class
