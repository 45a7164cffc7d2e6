' Serves the main MDI form's online write and read commands, each bound to both a menu item and a
' toolbar button. Write opens frmUpload for the project on the selected tab, and on OK asks every
' open setup window of that project's spindles to redraw. Read refuses when ten projects are open
' or any project blocks transfers, resets GL_DownloadPro to a blank project, shows frmDownload,
' and on OK hands the chosen index to afterDownload_common. Each handler sets the dialog's PIdx
' before ShowDialog, reads it back afterwards, then disposes the dialog.
Option Explicit On

Imports ZenvaLia.MdlHNRHeader
Imports ZenvaLia.MdlHNRCommon
Imports ZenvaLia.MdlFileAndCtrVer


Partial Public Class frmMdiMain
    Inherits System.Windows.Forms.Form


    '----------------------------------------------------------------------------
    ' ˆÊ’uF“à•”ƒƒjƒ…[”­¶
    ' “à—eFUpload
    '          ‡@ Upload‚·‚éƒf[ƒ^‘I‘ğƒ_ƒCƒAƒƒO•\¦
    '            ŠeƒtƒH[ƒ€‚ÍMDI‚É”O‚Ì‚½‚ßAFrmMdiMainÅCŒÄ‚Ño‚·
    ' ·FŠm”F2004‚P0Œ04“ú
    '----------------------------------------------------------------------------
    Private Sub ONLINEMENU_WRITE_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ONLINEMENU_WRITE.Click, stripButtonWrite.Click
        Dim intRetCD As DialogResult

        ' With no project open there is no tab to take an index from, so the command does nothing.
        If GL_System.ProjectCnt <= 0 Then Exit Sub

        Dim ii As Integer
        Dim idx As Integer

        ' The tab's Tag, not its position, holds the index into GL_System.Project, so tab order
        ' and project order need not match.
        idx = TabControlProject.TabPages.Item(TabControlProject.SelectedIndex).Tag
        ' The inhibit flag is read only from spindle 0 but blocks the write for the whole project.
        If GL_System.Project(idx).Spindle(0).bInhibitUpDownload = True Then
            Exit Sub
        End If

        ' PIdx is set before the dialog opens and is read back afterwards to choose whose windows
        ' to redraw.
        frmUpload.PIdx = TabControlProject.TabPages.Item(TabControlProject.SelectedIndex).Tag

        intRetCD = frmUpload.ShowDialog

        ' Only OK leads to a redraw; any other result goes straight to Dispose.
        If intRetCD <> DialogResult.Cancel AndAlso intRetCD = DialogResult.OK Then

            ' For every spindle, each setup window is redrawn only if it was created and has not
            ' been disposed: the Nothing test avoids a NullReferenceException, and the IsDisposed
            ' test skips windows already closed.
            For ii = 0 To GL_System.Project(frmUpload.PIdx).SpindleCnt
                If GL_System.Project(frmUpload.PIdx).Spindle(ii).frmSystemParameterSetup_W Is Nothing = False Then
                    If GL_System.Project(frmUpload.PIdx).Spindle(ii).frmSystemParameterSetup_W.IsDisposed = False Then
                        GL_System.Project(frmUpload.PIdx).Spindle(ii).frmSystemParameterSetup_W.ReDrawAfterUpload()
                    End If
                End If

                If GL_System.Project(frmUpload.PIdx).Spindle(ii).frmProgramParameterSetup_W Is Nothing = False Then
                    If GL_System.Project(frmUpload.PIdx).Spindle(ii).frmProgramParameterSetup_W.IsDisposed = False Then
                        GL_System.Project(frmUpload.PIdx).Spindle(ii).frmProgramParameterSetup_W.ReDrawAfterUpload()
                    End If
                End If

                If GL_System.Project(frmUpload.PIdx).Spindle(ii).frmMultiChannelParameterSetup_W Is Nothing = False Then
                    If GL_System.Project(frmUpload.PIdx).Spindle(ii).frmMultiChannelParameterSetup_W.IsDisposed = False Then
                        GL_System.Project(frmUpload.PIdx).Spindle(ii).frmMultiChannelParameterSetup_W.ReDrawAfterUpload()
                    End If
                End If

                If GL_System.Project(frmUpload.PIdx).Spindle(ii).frmJobParameterSetup_W Is Nothing = False Then
                    If GL_System.Project(frmUpload.PIdx).Spindle(ii).frmJobParameterSetup_W.IsDisposed = False Then
                        GL_System.Project(frmUpload.PIdx).Spindle(ii).frmJobParameterSetup_W.ReDrawAfterUpload()
                    End If
                End If

                If GL_System.Project(frmUpload.PIdx).Spindle(ii).frmPFCSSetup_W Is Nothing = False Then
                    If GL_System.Project(frmUpload.PIdx).Spindle(ii).frmPFCSSetup_W.IsDisposed = False Then
                        GL_System.Project(frmUpload.PIdx).Spindle(ii).frmPFCSSetup_W.ReDrawAfterUpload()
                    End If
                End If

                If GL_System.Project(frmUpload.PIdx).Spindle(ii).frmToolsNetSetup_W Is Nothing = False Then
                    If GL_System.Project(frmUpload.PIdx).Spindle(ii).frmToolsNetSetup_W.IsDisposed = False Then
                        GL_System.Project(frmUpload.PIdx).Spindle(ii).frmToolsNetSetup_W.ReDrawAfterUpload()
                    End If
                End If

                '2014.6.6 tracearm ‚ğ’Ç‰Áiœ–ØŒêC
                If GL_System.Project(frmUpload.PIdx).Spindle(ii).frmTraceArmSystemParameterSetup_W Is Nothing = False Then
                    If GL_System.Project(frmUpload.PIdx).Spindle(ii).frmTraceArmSystemParameterSetup_W.IsDisposed = False Then
                        GL_System.Project(frmUpload.PIdx).Spindle(ii).frmTraceArmSystemParameterSetup_W.ReDrawAfterUpload()
                    End If
                End If

                ''2014.6.19
                If GL_System.Project(frmUpload.PIdx).Spindle(ii).frmToolLEDAssign_W IsNot Nothing Then
                    If GL_System.Project(frmUpload.PIdx).Spindle(ii).frmToolLEDAssign_W.IsDisposed = False Then
                        GL_System.Project(frmUpload.PIdx).Spindle(ii).frmToolLEDAssign_W.ReDrawAfterUpload()
                    End If
                End If

                '' 2015.4.7
                If GL_System.Project(frmUpload.PIdx).Spindle(ii).frmTraceJobParameterSetup_W IsNot Nothing Then
                    If GL_System.Project(frmUpload.PIdx).Spindle(ii).frmTraceJobParameterSetup_W.IsDisposed = False Then
                        GL_System.Project(frmUpload.PIdx).Spindle(ii).frmTraceJobParameterSetup_W.ReDrawAfterUpload()
                    End If
                End If


            Next

        End If
        ' Runs on every dialog result, after PIdx has been used.
        frmUpload.Dispose()

    End Sub


    '----------------------------------------------------------------------------
    ' ˆÊ’uF“à•”ƒƒjƒ…[”­¶
    ' “à—eFŠÇ—ƒ}ƒNƒˆó‚¯æ‚èˆ—
    '          ‡@ DownloadƒtƒH[ƒ€“à‚ÅŠm”F‚µ‚½ŒãAŒÄ‚Ño‚³‚ê‚é
    '          ‡A Š“®’†•\¦ Download‚·‚éƒf[ƒ^‘I‘ğƒ_ƒCƒAƒƒO•\¦
    'UPGRADE_NOTE: ƒCƒxƒ“ƒgƒnƒ“ƒhƒ‰ ONLINEMENU_READ.Click ‚Í •ÏX‚³‚ê‚Ü‚µ‚½ B
    'UPGRADE_NOTE: ƒCƒxƒ“ƒgƒnƒ“ƒhƒ‰ ONLINEMENU_READ.Click ‚Í ‹@”\‚±‚ÆAƒCƒxƒ“ƒgg—p‚ğeƒtƒH[ƒ€‚É ˆÚZ‚~ŒƒÅ‚µ‚½B
    Private Sub ONLINEMENU_READ_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles stripButtonRead.Click, ONLINEMENU_READ.Click
        Dim intRetCD As DialogResult
        Dim ii As Integer
        Dim MODEL As STR_TOOLMODEL

        ' Ten is the project limit; message 2 is reported and no dialog opens.
        If GL_System.ProjectCnt >= 10 Then
            'ƒvƒƒWƒFƒNƒg‚ÉÅ‘å”‚ğ’´‚¦‚½ê‡AG—ˆ×‚é
            gMsgOut(2, "")
            Exit Sub
        Else
            '' 2018.8.29 ‚c‚ñ‚­•ÊƒvƒƒWƒFƒNƒg‚ÌƒuƒbƒN‚·‚é
            If GL_System.ProjectCnt > 0 Then
                ' One project with transfers inhibited on spindle 0 blocks reading for all
                ' projects, not just that one.
                For ii = 0 To GL_System.ProjectCnt - 1
                    If GL_System.Project(ii).Spindle(0).bInhibitUpDownload = True Then Exit Sub
                Next
            End If
        End If

        '@'07/11/01 add (ppFD=2ch)
        frmDownload.PIdx = -1
        ' A fresh model and a GL_DownloadPro rebuilt by projectNew with an empty name, Handy2000
        ' and CONTROLLER_TYPE.NONE keep data from an earlier read from carrying into this one.
        MODEL = New STR_TOOLMODEL
        MODEL.Init()
        GL_DownloadPro.Init(0)

        Call projectNew(GL_DownloadPro, "", 1, 0, MODEL, Nothing, 0, Enum_ControllerType.Handy2000, CONTROLLER_TYPE.NONE)

        ' Gives frmDownload a reference to this form through its Owner property.
        frmDownload.Owner = Me       '2014.11.11

        intRetCD = frmDownload.ShowDialog

        If intRetCD = DialogResult.OK Then
            ' The index the dialog left in PIdx, which was -1 before it opened, selects the
            ' project to finish setting up.
            afterDownload_common(frmDownload.PIdx)
        End If

        frmDownload.Dispose()

        ' Menus are refreshed on every result, including cancel, since the project count may have
        ' changed.
        menuDisp()

    End Sub


End Class
