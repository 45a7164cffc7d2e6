' Carries out the main window's Help, File, Security, Print, project create/open/save/close,
' import/export, verify, clear and connection menu and toolbar commands. Open projects live in the
' GL_System.Project array of ten slots, and each project tab's Tag holds its slot number, so most
' handlers turn the selected tab into a project by converting that Tag. Modal dialogs are shown,
' their results are read, and only then are they disposed. Handlers that add, remove or rewrite a
' project end by calling menuDisp, comDisp or setFileNameByMainMenuTitle so the menus, connection
' display and title follow the new state.
Option Strict Off
Option Explicit On
Imports ZenvaLia.clsHNR2KDataConstants
Imports ZenvaLia.clsControllerConstants
Imports ZenvaLia.Hnr2KVer2
Imports System.Windows.Forms
Imports System.IO
Imports ZenvaLia.MdlFileAndCtrVer

Partial Public Class frmMdiMain
    Inherits System.Windows.Forms.Form

#Region "Help"
    Private Sub HELPMENU_HELP_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles HELPMENU_HELP.Click, stripButtonHelp.Click

        ' The file is checked before starting it, so a missing help file gets its own message
        ' instead of reaching the Catch below.
        If Not System.IO.File.Exists(GL_HelpFile1) Then
            '//File Not Found
            gMsgOut(37, "")
            Exit Sub
        End If
        Try
            ' Process.Start opens the help file with whatever the system associates with it; any
            ' exception it throws is reported by the second message, and the started process is
            ' kept in HelpProcess.
            HelpProcess = System.Diagnostics.Process.Start(GL_HelpFile1)
        Catch
            gMsgOut(53, "")
        End Try

    End Sub
    Private Sub HELPMENU_VERSION_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles HELPMENU_VERSION.Click
        '--------------------------------------------------------------------------------
        '   機能：HELPメニューのバージョン情報押下処理
        '--------------------------------------------------------------------------------
        If CONST_TOGGLE_TYPE = enmToggleType.HA_OEM Then
            ' A form shown with ShowDialog is only hidden when it closes, not disposed, so it is
            ' disposed here; the next use of the default instance then builds a fresh form.
            frmAboutOEM.ShowDialog()
            frmAboutOEM.Dispose()
        Else
            frmAbout.ShowDialog()
            frmAbout.Dispose()
        End If


    End Sub
    Private Sub TSLogMessage_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TSLogMessage.Click
        ' Shown modeless, so it is not disposed here and stays open beside the main window.
        FrmLogMessage.Show()
    End Sub
#End Region

#Region "File"
    Private Sub FILEMENU_EXIT_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FILEMENU_EXIT.Click
        ' End stops the whole process at once after the close request, so nothing after it in this
        ' handler runs.
        Me.Close()
        End
    End Sub


#End Region

#Region "Security"

    Private Sub SECURITYMENU_USER_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SECURITYMENU_USER.Click

        FrmUserManagement.MdiParent = Me
        FrmUserManagement.Show()

    End Sub

    Private Sub SECURITYMENU_LOGON_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SECURITYMENU_LOGON.Click
        Dim i As Integer
        Dim MsgRtn As Integer
        Dim bProgOpen As Boolean
        Dim UserLevel As Integer
        Dim bProjectOpen As Boolean

        ' bProjectOpen records whether any project has an open form; bProgOpen only holds the
        ' result of the latest check.
        bProgOpen = False
        bProjectOpen = False


        '//プロジェクト編集中チェック
        If GL_System.ProjectCnt > 0 Then
            ' Every one of the ten slots is visited, but only slots with Use = 1 hold a project.
            For i = 0 To 9
                If GL_System.Project(i).Use = 1 Then
                    bProgOpen = projectFormOpenCheck(GL_System.Project(i))
                    If bProgOpen Then
                        bProjectOpen = True
                        Exit For
                    End If
                End If
            Next i

            If bProjectOpen Then
                MsgRtn = gMsgOut(49, "")
                ' Only a return of 6 goes on to close the forms; any other answer leaves the
                ' current user logged on and stops.
                If MsgRtn = 6 Then
                    For i = 0 To 9
                        If GL_System.Project(i).Use = 1 Then
                            ' Forms are closed for every project in use, not only the one found
                            ' above, because the user level may change for all of them.
                            ProjectFormClose(GL_System.Project(i))
                        End If
                    Next i
                Else
                    Exit Sub
                End If
            End If
        End If

        ' GL_UserLevel changes only when the logon dialog returns OK; on cancel the previous level
        ' stays.
        If frmUserLogon.ShowDialog = System.Windows.Forms.DialogResult.OK Then
            UserLevel = frmUserLogon.SelectUserLevel
            GL_UserLevel = UserLevel
        End If
        frmUserLogon.Dispose()


        ' Runs whether or not logon succeeded, so the security settings are applied again with
        ' whatever level is now current.
        securitySetting()
    End Sub

#End Region

#Region "Print"
    Private Sub FILEMENU_PRINT_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FILEMENU_PRINT.Click, stripButtonPrint.Click
        Dim Pidx As Integer

        ' The Tag of the selected tab is the project slot index handed to the print dialog.
        Pidx = CInt(TabControlProject.TabPages.Item(TabControlProject.SelectedIndex).Tag)
        frmPrint.PIdx = Pidx
        frmPrint.ShowDialog()
        frmPrint.Dispose()

    End Sub

#End Region

#Region "Project Create"

    Private Sub FILEMENU_NEW_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FILEMENU_NEW.Click, stripButtonNew.Click
        Dim DRtn As System.Windows.Forms.DialogResult
        Dim strToolModel As STR_TOOLMODEL

        strToolModel = New STR_TOOLMODEL()
        Dim i As Integer

        ' Ten projects fill every slot, so no new project can be made.
        If GL_System.ProjectCnt >= 10 Then
            gMsgOut(2, "")
            Exit Sub
        End If


        DRtn = frmProjectNew.ShowDialog()
        If DRtn <> DialogResult.Cancel Then

            ' The tool model is cloned so the new project keeps its own copy after the dialog is
            ' disposed below.
            strToolModel = frmProjectNew.iToolModel.clone()

            GL_System.ProjectCnt = GL_System.ProjectCnt + 1

            Dim iStr As String
            Dim idx As Integer

            ' GetProjectIdx gives a zero-based slot; idx is one higher, which is why every use
            ' below subtracts 1.
            idx = GetProjectIdx() + 1
            ' Hanged is 1 when the dialog asked for a trace arm and 0 otherwise.
            Dim Hanged As Integer = CInt(IIf(frmProjectNew.bTraceArm = True, 1, 0))

            Call projectNew(GL_System.Project(idx - 1), _
                             frmProjectNew.ProjectName, _
                             frmProjectNew.SpindleCnt, _
                             frmProjectNew.Unit, _
                             strToolModel, _
                             frmProjectNew.CName, _
                             Hanged, _
                             frmProjectNew.intControllerType, CONTROLLER_TYPE.NONE)

            GL_System.Project(idx - 1).PFileName = "2"
            ' Builds the connection label of spindle 0: Sw 1 gives the LAN IP address, Sw 2 gives
            ' "USB", and any other value gives a COM name counting from 1, so Com.Port 0 becomes
            ' "COM1".
            If GL_System.Project(idx - 1).Spindle(0).Port.Sw = 1 Then
                iStr = GL_System.Project(idx - 1).Spindle(0).Port.Lan.IPAddress
            ElseIf GL_System.Project(idx - 1).Spindle(0).Port.Sw = 2 Then
                iStr = "USB"
            Else
                iStr = "COM" & Format(GL_System.Project(idx - 1).Spindle(0).Port.Com.Port + 1, "0")

            End If
            BinaryFileWrite(iStr, GL_System.Project(idx - 1).iniFile)

            '////2016.07.20
            If frmProjectNew.bTraceArm = True Then
                ' The Prev copy and the live copy get the same value, so the two start out equal.
                GL_System.Project(idx - 1).Spindle(0).TraceArmSysParaPrev.S_PRM_TABLE_SELECT = 1
                GL_System.Project(idx - 1).Spindle(0).TraceArmSysPara.S_PRM_TABLE_SELECT = 1
            End If

            '//Socket Tray Flag
            If frmProjectNew.bSocketTray = True Then
                ' As with the trace arm flag, both copies are set together.
                GL_System.Project(idx - 1).Spindle(0).SocketTraySetupDataPrev.SocketTraySel = 1
                GL_System.Project(idx - 1).Spindle(0).SocketTraySetupData.SocketTraySel = 1
            End If


            ' For these two controller types, every spindle, from 0 to SpindleCnt - 1, gets PC1
            ' select 2 in both copies.
            If GL_System.Project(idx - 1).ControllerType = Enum_ControllerType.Handy2000Lite Or _
               GL_System.Project(idx - 1).ControllerType = Enum_ControllerType.Handy2000CordLess Then

                For i = 0 To GL_System.Project(idx - 1).SpindleCnt - 1
                    GL_System.Project(idx - 1).Spindle(i).SysParaPrev.S_PRM_PC1_SELECT = 2
                    GL_System.Project(idx - 1).Spindle(i).SysPara.S_PRM_PC1_SELECT = 2
                Next i
            End If


            '//add TAB
            addProjectTab(idx - 1)
            ' Selects the last tab, which assumes the tab just added is at position ProjectCnt -
            ' 1.
            TabControlProject.SelectedIndex = GL_System.ProjectCnt - 1

            comDisp()

        End If

        ' Disposed after all the dialog's values above have been read, and also when the dialog
        ' was cancelled.
        frmProjectNew.Dispose()
        ' Runs whether or not a project was created, so the menus follow the project count.
        menuDisp()

    End Sub

#End Region

#Region "Open"
    Private Sub FILEMENU_OPEN_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FILEMENU_OPEN.Click, stripButtonOpen.Click
        Dim filePath As String
        Dim MsgRtn As Integer
        filePath = ""

        ' The same ten-slot limit as for a new project applies to opening one.
        If GL_System.ProjectCnt >= 10 Then
            gMsgOut(2, "")
            Exit Sub
        End If

        ' filePath is handed to the file selection; only a return of 1 leads to opening that path.
        MsgRtn = OpenProjectFileNameSelect(Me, filePath, GL_StartIni)
        If MsgRtn = 1 Then
            projectOpen(filePath)
        End If

        menuDisp()

    End Sub
    Private Sub ONLINEMENU_OPEN_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim idx As Integer

        If TabControlProject.TabPages.Count = 0 Then
            Exit Sub
        End If

        ' Opens the connection of the selected project; the return from ProjectPortOpen is not
        ' checked, and comDisp then refreshes the display.
        idx = CInt(TabControlProject.TabPages.Item(TabControlProject.SelectedIndex).Tag)
        ProjectPortOpen(GL_System.Project(idx), 0, True, False, False)
        comDisp()


    End Sub
    Private Sub ONLINEMENU_CLOSE_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ONLINEMENU_CLOSE.Click, stripButtonClose.Click
        Dim iFileName As String
        Dim idx As Integer
        Dim TabIdx As Integer
        Dim MsgRtn As Integer
        Dim ProjEditChk As Boolean

        ' With no tabs there is nothing to close, but the menus are still refreshed.
        If TabControlProject.TabPages.Count = 0 Then
            menuDisp()
            Exit Sub
        End If

        idx = CInt(TabControlProject.TabPages.Item(TabControlProject.SelectedIndex).Tag)
        ' The tab position is kept now because the selected index is reset before the page is
        ' removed.
        TabIdx = TabControlProject.SelectedIndex
        ' Checked once up front; every branch below uses this one result to decide whether an open
        ' edit form blocks the close.
        ProjEditChk = projectFormEditCheck(GL_System.Project(idx))

        ' Update = 1 marks unsaved changes, so the user is asked whether to save before closing.
        If GL_System.Project(idx).Update = 1 Then
            Dim msgboxForm As New frmMsgBox
            msgboxForm.idx = idx
            msgboxForm.MsgNo = 1
            MsgRtn = msgboxForm.ShowDialog()
            msgboxForm.Dispose()
            ' Lets pending window messages run so the screen is redrawn after the box closes and
            ' before the save starts.
            System.Windows.Forms.Application.DoEvents()

            If MsgRtn = DialogResult.Yes Then
                ' Saving is refused while an edit form of this project is still open.
                If ProjEditChk Then
                    gMsgOut(140, "")
                    Exit Sub
                End If

                Dim SettingType As Integer = 0
                ' A file name starting with "*INIT*" has never been saved under a real name, so a
                ' name must be chosen first; any return other than 1 stops the close.
                If Path.GetFileName(GL_System.Project(idx).iniFile.FILE_FILEDIRECTORY).StartsWith("*INIT*", StringComparison.Ordinal) Then
                    If SaveProjectFileNameSelect(Me, GL_System.Project(idx), GL_System.Project(idx).iniFile.FILE_FILEDIRECTORY, addExtentionHNR2(GL_System.Project(idx).Name), SettingType) <> 1 Then
                        '//Not writted
                        Exit Sub
                    End If
                Else
                    ' An already named project is written with the setting type taken from its
                    ' existing file.
                    SettingType = GetProjectFileSettingType(GL_System.Project(CInt(TabControlProject.TabPages.Item(TabControlProject.SelectedIndex).Tag)))
                End If

                projectWrite(GL_System.Project(idx), SettingType)
            ElseIf MsgRtn = DialogResult.Cancel Then
                '//Canceled
                Exit Sub
            ElseIf MsgRtn = DialogResult.No Then

                ' Discarding changes with an edit form open needs one more confirmation; anything
                ' but Yes stops the close.
                If ProjEditChk Then
                    MsgRtn = gMsgOut(44, "")
                    If MsgRtn <> DialogResult.Yes Then
                        Exit Sub
                    End If
                End If
            End If
        Else
            ' Without unsaved changes, an open edit form still blocks the close.
            If ProjEditChk Then
                gMsgOut(140, "")
                Exit Sub
            End If
        End If

        ' Same connection label as when a project is created: IP address, "USB", or a COM name
        ' counting from 1.
        If GL_System.Project(idx).Spindle(0).Port.Sw = 1 Then
            iFileName = GL_System.Project(idx).Spindle(0).Port.Lan.IPAddress
        ElseIf GL_System.Project(idx).Spindle(0).Port.Sw = 2 Then
            iFileName = "USB"
        Else
            iFileName = "COM" & Format(GL_System.Project(idx).Spindle(0).Port.Com.Port + 1, "0")
        End If
        ' The connection label is written for the project being closed before its slot is sorted
        ' away.
        BinaryFileWrite(iFileName, GL_System.Project(idx).iniFile)

        '// project array sort
        GL_SystemSort(idx)

        '//Tab sudane
        ' No tab is selected while the page goes, which also takes the focus out of it (under Mono
        ' the tab control would otherwise take it and read the removed index); then the first tab
        ' left is selected, so that its page shows.
        TabControlProject.SelectedIndex = -1
        ' Removes the page at the position saved before the selection was cleared.
        TabControlProject.TabPages.RemoveAt(TabIdx)

        ' When the last tab is gone the base panel and splitter are hidden; otherwise the first
        ' tab left is selected.
        If TabControlProject.TabPages.Count = 0 Then
            Splitter1.Visible = False
            PanelBase.Visible = False
        Else
            TabControlProject.SelectedIndex = 0
        End If


        comDisp()
        menuDisp()

    End Sub
    Private Sub FILEMENU_SAVEAS_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FILEMENU_SAVEAS.Click
        Dim SettingType As Integer
        Dim MsgRtn As Integer

        ' Nothing to save when no project is open.
        If TabControlProject.TabPages.Count = 0 Then
            Exit Sub
        End If

        ' The selected project's slot, folder and name with the HNR2 extension go to the save
        ' dialog together with SettingType, which starts at 0; only a return of 1 continues.
        MsgRtn = SaveProjectFileNameSelect(Me, GL_System.Project(CInt(TabControlProject.TabPages.Item(TabControlProject.SelectedIndex).Tag)), GL_System.Project(CInt(TabControlProject.TabPages.Item(TabControlProject.SelectedIndex).Tag)).iniFile.FILE_FILEDIRECTORY, addExtentionHNR2(GL_System.Project(CInt(TabControlProject.TabPages.Item(TabControlProject.SelectedIndex).Tag)).Name), SettingType)
        If MsgRtn <> 1 Then
            '//Save no
            Exit Sub
        End If

        ' SettingType here is the one that went through the save dialog above.
        projectWrite(GL_System.Project(CInt(TabControlProject.TabPages.Item(TabControlProject.SelectedIndex).Tag)), SettingType)

        '//ファイル名変更
        setFileNameByMainMenuTitle(TabControlProject.SelectedIndex)

    End Sub

    Private Sub FILEMENU_SAVE_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FILEMENU_SAVE.Click, stripButtonSave.Click
        Dim SettingType As Integer
        Dim MsgRtn As Integer

        If TabControlProject.TabPages.Count = 0 Then
            Exit Sub
        End If

        ' Stays 0 unless the save dialog or the existing file gives another type.
        SettingType = 0
        ' An "*INIT*" name means the project was never saved, so Save acts like Save As.
        If Path.GetFileName(GL_System.Project(CInt(TabControlProject.TabPages.Item(TabControlProject.SelectedIndex).Tag)).iniFile.FILE_FILEDIRECTORY).StartsWith("*INIT*", StringComparison.Ordinal) Then
            MsgRtn = SaveProjectFileNameSelect(Me, GL_System.Project(CInt(TabControlProject.TabPages.Item(TabControlProject.SelectedIndex).Tag)), GL_System.Project(CInt(TabControlProject.TabPages.Item(TabControlProject.SelectedIndex).Tag)).iniFile.FILE_FILEDIRECTORY, addExtentionHNR2(GL_System.Project(CInt(TabControlProject.TabPages.Item(TabControlProject.SelectedIndex).Tag)).Name), SettingType)
            ' Only a return of 0 stops here; any other value goes on to write the file.
            If MsgRtn = 0 Then
                '//未保存 Exit
                Exit Sub
            End If
        Else
            ' An already named project keeps the setting type read from its file.
            SettingType = GetProjectFileSettingType(GL_System.Project(CInt(TabControlProject.TabPages.Item(TabControlProject.SelectedIndex).Tag)))
        End If

        projectWrite(GL_System.Project(CInt(TabControlProject.TabPages.Item(TabControlProject.SelectedIndex).Tag)), SettingType)

        '//ファイル名変更
        setFileNameByMainMenuTitle(TabControlProject.SelectedIndex)


    End Sub


#End Region

#Region "Import"

    Private Sub FILEMENU_IMPORT_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FILEMENU_IMPORT.Click
        Dim frmIm As frmImport
        Dim MsgRtn As DialogResult
        Dim stool As STR_TOOLMODEL

        ' Import builds a new project, so the ten-slot limit applies.
        If GL_System.ProjectCnt >= 10 Then
            gMsgOut(2, "")
            Exit Sub
        End If

        '////project create
        stool = New STR_TOOLMODEL()
        ' GL_DownloadPro is reset into an empty one-spindle Handy2000 project that the import
        ' dialog fills.
        stool.Init()
        GL_DownloadPro.Init(0)
        projectNew(GL_DownloadPro, "", 1, 0, stool, Nothing, 0, Enum_ControllerType.Handy2000, CONTROLLER_TYPE.NONE)


        frmIm = New frmImport(frmImport.enmMode.Import)


        MsgRtn = frmIm.ShowDialog()
        If MsgRtn = System.Windows.Forms.DialogResult.OK Then

            ' On OK the imported data in GL_DownloadPro goes through afterDownload_common.
            afterDownload_common(-1)

        End If

        ' Refreshed whether or not the import finished.
        menuDisp()
        frmIm.Dispose()

    End Sub


    Private Sub FILEMENU_EXPORT_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FILEMENU_EXPORT.Click


        Dim SettingVer As CONTROLLER_TYPE_VER
        Dim frmIm As frmImport
        Dim RtnNum As Integer
        Dim ExportMode As frmImport.enmProjectImportExportMode

        ' The selected project's slot is given to the export dialog both in its constructor and
        ' through PIdx.
        frmIm = New frmImport(CInt(TabControlProject.TabPages.Item(TabControlProject.SelectedIndex).Tag), frmImport.enmMode.Export)
        frmIm.PIdx = CInt(TabControlProject.TabPages.Item(TabControlProject.SelectedIndex).Tag)

        Call frmIm.ShowDialog()
        ' The chosen mode is read before the dialog is disposed.
        ExportMode = CType(frmIm.projectExportMode, frmImport.enmProjectImportExportMode)

        frmIm.Dispose()

        Select Case ExportMode


            ' BANK does nothing further in this handler.
            Case frmImport.enmProjectImportExportMode.BANK

            Case frmImport.enmProjectImportExportMode.Type2
                ' Type 2 writes the project with HNR2K2 as the setting type.
                SettingVer = CONTROLLER_TYPE_VER.HNR2K2


                ' Export stops if the unit check on spindle 0's parameters fails.
                If checkUnit_inlbs(GL_System.Project(CInt(TabControlProject.TabPages.Item(TabControlProject.SelectedIndex).Tag)).Spindle(0).SysPara) = False Then
                    Exit Sub
                End If

                If TabControlProject.TabPages.Count <> 0 Then

                    ' A project that fails the drive slope check is not written and gets its own
                    ' message.
                    If CheckDriveSlope(GL_System.Project(CInt(TabControlProject.TabPages.Item(TabControlProject.SelectedIndex).Tag))) = False Then
                        gMsgOut(165, "")
                        Exit Sub
                    End If

                    RtnNum = SaveFileNameSelect(Me, gCommonMsgData(25), GL_System.Project(CInt(TabControlProject.TabPages.Item(TabControlProject.SelectedIndex).Tag)).iniFile.FILE_FILEDIRECTORY, addExtentionHNR2(GL_System.Project(CInt(TabControlProject.TabPages.Item(TabControlProject.SelectedIndex).Tag)).Name))
                    ' Only a return of 1 from the save selection writes the project and refreshes
                    ' the shown file name.
                    If RtnNum = 1 Then
                        projectWrite(GL_System.Project(CInt(TabControlProject.TabPages.Item(TabControlProject.SelectedIndex).Tag)), SettingVer)
                        setFileNameByMainMenuTitle(TabControlProject.SelectedIndex)
                    End If
                End If

            Case frmImport.enmProjectImportExportMode.Type3
                ' Type 3 runs the same checks as Type 2 but in another order: the drive slope is
                ' checked before the tab count.
                SettingVer = CONTROLLER_TYPE_VER.HNR2K3

                If checkUnit_inlbs(GL_System.Project(CInt(TabControlProject.TabPages.Item(TabControlProject.SelectedIndex).Tag)).Spindle(0).SysPara) = False Then
                    Exit Sub
                End If

                If CheckDriveSlope(GL_System.Project(CInt(TabControlProject.TabPages.Item(TabControlProject.SelectedIndex).Tag))) = False Then
                    gMsgOut(165, "")
                    Exit Sub
                End If

                If TabControlProject.TabPages.Count <> 0 Then
                    RtnNum = SaveFileNameSelect(Me, gCommonMsgData(24), GL_System.Project(CInt(TabControlProject.TabPages.Item(TabControlProject.SelectedIndex).Tag)).iniFile.FILE_FILEDIRECTORY, addExtentionHNR2(GL_System.Project(CInt(TabControlProject.TabPages.Item(TabControlProject.SelectedIndex).Tag)).Name))
                    If RtnNum = 1 Then
                        projectWrite(GL_System.Project(CInt(TabControlProject.TabPages.Item(TabControlProject.SelectedIndex).Tag)), SettingVer)
                        setFileNameByMainMenuTitle(TabControlProject.SelectedIndex)
                    End If
                End If

            Case frmImport.enmProjectImportExportMode.Type4
                ' Type 4 runs the unit check but not the drive slope check, and uses the HNR2b
                ' extension.
                SettingVer = CONTROLLER_TYPE_VER.HNR2K4Ver4

                If checkUnit_inlbs(GL_System.Project(CInt(TabControlProject.TabPages.Item(TabControlProject.SelectedIndex).Tag)).Spindle(0).SysPara) = False Then
                    Exit Sub
                End If

                If TabControlProject.TabPages.Count <> 0 Then
                    RtnNum = SaveFileNameSelect(Me, gCommonMsgData(23), GL_System.Project(CInt(TabControlProject.TabPages.Item(TabControlProject.SelectedIndex).Tag)).iniFile.FILE_FILEDIRECTORY, addExtentionHNR2b(GL_System.Project(CInt(TabControlProject.TabPages.Item(TabControlProject.SelectedIndex).Tag)).Name))
                    If RtnNum = 1 Then
                        Dim iSp As Integer

                        ' Before a Type 4 write, the two stored version strings are emptied on
                        ' every spindle of the project.
                        For iSp = 0 To GL_System.Project(CInt(TabControlProject.TabPages.Item(TabControlProject.SelectedIndex).Tag)).Spindle.Length - 1
                            GL_System.Project(CInt(TabControlProject.TabPages.Item(TabControlProject.SelectedIndex).Tag)).Spindle(iSp).SysInfo.strH8SVer = ""
                            GL_System.Project(CInt(TabControlProject.TabPages.Item(TabControlProject.SelectedIndex).Tag)).Spindle(iSp).SysInfo.strSHVer = ""
                        Next
                        projectWrite(GL_System.Project(CInt(TabControlProject.TabPages.Item(TabControlProject.SelectedIndex).Tag)), SettingVer)
                        setFileNameByMainMenuTitle(TabControlProject.SelectedIndex)
                    End If
                End If


            ' Cancel in the export dialog ends with nothing written.
            Case frmImport.enmProjectImportExportMode.Cancel
                Exit Sub

        End Select




    End Sub

#End Region

#Region "Verify"
    Private Sub ONLINEMENU_VERIFY_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ONLINEMENU_VERIFY.Click
        Dim Idx, sIdx As Integer
        Dim strToolModel As STR_TOOLMODEL

        ' With no project open there is nothing to verify.
        If GL_System.ProjectCnt <= 0 Then
            Exit Sub
        End If
        Idx = CInt(TabControlProject.TabPages.Item(TabControlProject.SelectedIndex).Tag)
        ' Only spindle 0 is used, so each project has at most one verify window.
        sIdx = 0


        ' frmVerify_Flag on spindle 0 tells whether that project's verify window already exists.
        If Not GL_System.Project(Idx).Spindle(sIdx).frmVerify_Flag Then

            GL_System.Project(Idx).Spindle(sIdx).frmVerify_W = New frmVerify()

            GL_System.Project(Idx).Spindle(sIdx).frmVerify_W.MdiParent = Me
            GL_System.Project(Idx).Spindle(sIdx).frmVerify_W.PIdx = Idx
            GL_System.Project(Idx).Spindle(sIdx).frmVerify_W.SIdx = sIdx

            strToolModel = New STR_TOOLMODEL()
            strToolModel.Init()
            ' GL_VerifyPro is reset into an empty one-spindle project with the same controller
            ' type and file version as the checked project.
            GL_VerifyPro.Init(0)
            projectNew(GL_VerifyPro, "", 1, 0, strToolModel, Nothing, 0, GL_System.Project(Idx).ControllerType, GL_System.Project(Idx).isFileVer)

            GL_System.Project(Idx).Spindle(sIdx).frmVerify_W.Show()
        Else

            ' An existing window is restored if minimized, or otherwise brought to the front,
            ' instead of opening a second one.
            If GL_System.Project(Idx).Spindle(sIdx).frmVerify_W.WindowState = FormWindowState.Minimized Then
                GL_System.Project(Idx).Spindle(sIdx).frmVerify_W.WindowState = FormWindowState.Normal
            Else
                GL_System.Project(Idx).Spindle(sIdx).frmVerify_W.Activate()
            End If
        End If
    End Sub
#End Region

#Region "Clear"
    Private Sub ONLINEMENU_CLEAR_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ONLINEMENU_CLEAR.Click

        ' Modal, and disposed afterwards so the next use starts from a fresh form.
        frmControlerDataClear.ShowDialog()
        frmControlerDataClear.Dispose()

    End Sub
    Private Sub ONLINEMENU_TRACEARM_CLEAR_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ONLINEMENU_TRACEARM_CLEAR.Click

        ' Same show-then-dispose pattern as the controller data clear above.
        frmTraceArmControlerDataClear.ShowDialog()
        frmTraceArmControlerDataClear.Dispose()

    End Sub


#End Region

#Region "Connection"

    Private Sub ONLINEMENU_PC_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ONLINEMENU_PC.Click

        ' With a project open, the connection is set for its slot and index 0; with none, -1 is
        ' passed for both.
        If GL_System.ProjectCnt > 0 Then
            connectionPort(CInt(TabControlProject.TabPages.Item(TabControlProject.SelectedIndex).Tag), 0)
        Else
            connectionPort(-1, -1)
        End If

    End Sub


#End Region

End Class
