' Handles the showing, OK, Cancel and channel-selection buttons of a program-parameter setup form
' for one spindle, reached through GL_System.Project(PIdx).Spindle(SIdx). The working array
' wkChUse holds the on-screen in-use choice for channels 0 to 98. Button2 edits that choice
' through a frmVariousParameterNew dialog and redraws the grid. OK checks that no ID-info area,
' job step or multi-channel stage still points at a channel being switched off. It then writes the
' edited parameters and in-use flags back to the spindle and reloads any related forms the spindle
' flags as open.
Imports System.Windows.Forms
Imports FarPoint.Win.Spread
Imports Handy2000WPF.IndependentDevice
Imports FarPoint.Win.Spread.CellType
Imports ZenvaLia.frmVariousParameterNew


Partial Public Class frmProgramParameterSetup
    Inherits System.Windows.Forms.Form

    Private Sub frmProgramParameterSetup_Shown(sender As Object, e As System.EventArgs) Handles Me.Shown
        Dim ch As Integer

        ' Tab index 2 and then index 0 are selected while the control is hidden, so the switch is
        ' never seen and the form opens on the first tab.
        TabControl_EasyEdit_EasyPulse.Visible = False
        TabControl_EasyEdit_EasyPulse.SelectedIndex = 2
        TabControl_EasyEdit_EasyPulse.SelectedIndex = 0
        TabControl_EasyEdit_EasyPulse.Visible = True

        ' Grid layout stays suspended while cells are enabled for each channel, and is resumed
        ' with a single relayout at the end.
        FpSpread1.SuspendLayout()
        For ch = 0 To 98
            ' Only channels marked 1 in wkChUse and set as EasyTool get their fastening-method
            ' cells enabled. With And, both sides are always evaluated.
            If wkChUse(ch) = 1 And GL_System.Project(PIdx).Spindle(SIdx).MuChPara(ch).iChannel = CH_ENB.CH_ENB_EasyTool Then
                Call setEnable_P02_FASTENING_METHOD(ch)
                Application.DoEvents()
            End If
        Next ch
        FpSpread1.ResumeLayout(True)
    End Sub

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        Dim ret As Integer
        Dim ch As Integer
        Dim idx As Integer
        Dim st As Integer
        Dim wStr As String
        Dim wkSTR As String()

        ' Any answer other than Yes leaves both the grid and the spindle data untouched.
        ret = gMsgOut(eMsg.cnsQST_Update, "")
        If ret <> DialogResult.Yes Then
            Exit Sub
        End If

        ' Channel fields are 1-based and 0 means none, so an idx of -1 is skipped. For example,
        ' ID_AREA1_CHANNEL = 5 gives idx 4. If ChUse(4) is in use but wkChUse(4) is not, saving is
        ' blocked and the message names channel 5.
        For i As Integer = 0 To _MyControl.IDInfoAreaCount - 1

            idx = GL_System.Project(PIdx).Spindle(SIdx).IdInfo.IDInfoArea(i).ID_AREA1_CHANNEL - 1

            If idx >= 0 AndAlso GL_System.Project(PIdx).Spindle(SIdx).MuChPara(idx).iChannel = CH_ENB.CH_ENB_EasyTool AndAlso GL_System.Project(PIdx).Spindle(SIdx).ChUse(idx) = CH_USE.CH_USE_USE AndAlso wkChUse(idx) = CH_USE.CH_USE_NOUSE Then
                wStr = ""
                ' The message text is split on commas, and field 4 is a format template for the
                ' 1-based channel number. With fewer than five fields, the message gets an empty
                ' extra string.
                wkSTR = Split(gMsgBoxData(eMsg.cnsERR_ReUseChannelIDinfo), ",")
                If UBound(wkSTR) > 3 Then
                    wStr = String.Format(wkSTR(4), (idx + 1).ToString)
                End If
                Call gMsgOut(eMsg.cnsERR_ReUseChannelIDinfo, wStr)
                Call ReUseChannelIdInfoCheck()
                Exit Sub
            End If
        Next

        ' The same reference check runs over all 30 steps of each of the 99 jobs.
        For ch = 0 To 98
            For st = 0 To 29
                idx = GL_System.Project(PIdx).Spindle(SIdx).JobPara.Job(ch).JobStep(st).JOB01_STEP01_CH - 1
                If idx >= 0 AndAlso GL_System.Project(PIdx).Spindle(SIdx).MuChPara(idx).iChannel = CH_ENB.CH_ENB_EasyTool AndAlso GL_System.Project(PIdx).Spindle(SIdx).ChUse(idx) = CH_USE.CH_USE_USE AndAlso wkChUse(idx) = CH_USE.CH_USE_NOUSE Then
                    wStr = ""
                    wkSTR = Split(gMsgBoxData(eMsg.cnsERR_ReUseChannelJob), ",")
                    If UBound(wkSTR) > 3 Then
                        wStr = String.Format(wkSTR(4), (idx + 1).ToString)
                    End If
                    Call gMsgOut(eMsg.cnsERR_ReUseChannelJob, wStr)
                    Call ReUseChannelJobCheck()
                    Exit Sub
                End If
            Next
        Next

        ' The same check runs over the 8 stage channels of each channel's multi-channel
        ' parameters.
        For ch = 0 To 98
            For st = 0 To 7
                idx = GL_System.Project(PIdx).Spindle(SIdx).MuChPara(ch).iStageCh(st) - 1
                If idx >= 0 AndAlso GL_System.Project(PIdx).Spindle(SIdx).MuChPara(idx).iChannel = CH_ENB.CH_ENB_EasyTool AndAlso GL_System.Project(PIdx).Spindle(SIdx).ChUse(idx) = CH_USE.CH_USE_USE AndAlso wkChUse(idx) = CH_USE.CH_USE_NOUSE Then
                    wStr = ""
                    wkSTR = Split(gMsgBoxData(eMsg.cnsERR_ReUseChannelMultiChannel), ",")
                    If UBound(wkSTR) > 3 Then
                        wStr = String.Format(wkSTR(4), (idx + 1).ToString)
                    End If
                    Call gMsgOut(eMsg.cnsERR_ReUseChannelMultiChannel, wStr)
                    Call ReUseChannelMultiChannelCheck()
                    Exit Sub
                End If
            Next

            ' Grid column 3 + ch shows channel ch. A visible column for a channel configured as
            ' multi-channel cannot be saved.
            If FpSpread1_Sheet1.Columns(3 + ch).Visible = True And GL_System.Project(PIdx).Spindle(SIdx).MuChPara(ch).iChannel = CH_ENB.CH_ENB_MuChannel Then
                wStr = ""
                wkSTR = Split(gMsgBoxData(eMsg.cnsERR_ReUseChannelMuChannelderCheck), ",")
                If UBound(wkSTR) > 3 Then
                    wStr = String.Format(wkSTR(4), (ch + 1).ToString)
                End If
                Call gMsgOut(eMsg.cnsERR_ReUseChannelMuChannelderCheck, wStr)
                Exit Sub
            End If
        Next

        ' A copy of the spindle's current parameters is filled from the grid by progparaGet. If it
        ' returns False, the spindle is not changed.
        Dim wkProgPara As New STR_PROGPARA

        With wkProgPara
            .Init()

            For i As Integer = 0 To 98
                .CH(i) = GL_System.Project(PIdx).Spindle(SIdx).ProgPara.CH(i)
            Next
        End With

        If Not progparaGet(wkProgPara, wkChUse) Then
            Exit Sub
        End If


        ' Each visible column makes its channel an in-use EasyTool channel. An EasyTool channel
        ' that was in use and is now deselected is marked unused, reset by ChInitData and flagged
        ' for update. wkChUse is then resynced with the committed value.
        For i As Integer = 0 To 98
            GL_System.Project(PIdx).Spindle(SIdx).ProgPara.CH(i) = wkProgPara.CH(i)
            If FpSpread1_Sheet1.Columns(3 + i).Visible = True Then
                GL_System.Project(PIdx).Spindle(SIdx).MuChPara(i).iChannel = CH_ENB.CH_ENB_EasyTool
                If GL_System.Project(PIdx).Spindle(SIdx).ChUse(i) <> wkChUse(i) Then
                    GL_System.Project(PIdx).Spindle(SIdx).ChUseUpdate = 1
                End If
                GL_System.Project(PIdx).Spindle(SIdx).ChUse(i) = CH_USE.CH_USE_USE
            ElseIf GL_System.Project(PIdx).Spindle(SIdx).MuChPara(i).iChannel = CH_ENB.CH_ENB_EasyTool AndAlso GL_System.Project(PIdx).Spindle(SIdx).ChUse(i) = CH_USE.CH_USE_USE And wkChUse(i) = CH_USE.CH_USE_NOUSE Then
                GL_System.Project(PIdx).Spindle(SIdx).ChUseUpdate = 1
                GL_System.Project(PIdx).Spindle(SIdx).ChUse(i) = CH_USE.CH_USE_NOUSE
                ChInitData(GL_System.Project(PIdx).Spindle(SIdx), i, blnPulseOnlyTool)
                GL_System.Project(PIdx).Spindle(SIdx).ProgPara.CH(i).Update = 1
            End If
            wkChUse(i) = GL_System.Project(PIdx).Spindle(SIdx).ChUse(i)
        Next
        GL_System.Project(PIdx).Update = 1
        GL_System.Project(PIdx).Spindle(SIdx).ChUseUpdate = 1

        ' Clearing the change-message flag and the spindle's edit flag records that no unsaved
        ' edits remain.
        chgMsgOn = False

        GL_System.Project(PIdx).Spindle(SIdx).frmProgramParameterSetup_Edit = False

        ' Each related form flagged as open on the spindle is reloaded with CallUpdate so it
        ' reflects the new channel use.
        If GL_System.Project(PIdx).Spindle(SIdx).frmMultiChannelParameterSetup_Flag Then
            GL_System.Project(PIdx).Spindle(SIdx).frmMultiChannelParameterSetup_W.LoadForm(frmMultiChannelParameterSetup.DispType.CallUpdate)
        End If
        If GL_System.Project(PIdx).Spindle(SIdx).frmIDAreaAssign_Flag Then
            GL_System.Project(PIdx).Spindle(SIdx).frmIDAreaAssign_W.LoadForm(frmIDAreaAssign.DispType.CallUpdate)
        End If
        If GL_System.Project(PIdx).Spindle(SIdx).frmJobParameterSetup_Flag Then
            GL_System.Project(PIdx).Spindle(SIdx).frmJobParameterSetup_W.LoadForm(frmJobParameterSetup.DispType.CallUpdate)
        End If
        If GL_System.Project(PIdx).Spindle(SIdx).frmTraceJobParameterSetup_Flag Then
            GL_System.Project(PIdx).Spindle(SIdx).frmTraceJobParameterSetup_W.LoadForm(frmTraceJobParameterSetup.DispType.CallUpdate)
        End If
    End Sub
    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click

        ' Closing does not copy wkChUse or the grid back to the spindle.
        Me.Close()
    End Sub

    ''' <summary>
    ''' wkCHData collects, in ascending order, the 1-based numbers of selected channels that are not
    ''' multi-channel. For example, selecting channels 0 and 2 gives {1, 3} with a count of 2.
    ''' </summary>
    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        Dim wkCHData(99) As Integer
        Dim wkCHCount As Integer
        Dim wWksts As DialogResult


        Dim fPPV As New frmVariousParameterNew(frmVariousParameterNew.enmMode.ProgramParameter)
        fPPV.intPIdx = PIdx
        fPPV.intSIdx = SIdx
        ' The dialog gets copies of the current in-use choice and channel kinds, and edits its own
        ' arrays.
        For i As Integer = 0 To 98
            fPPV.wkCHUse(i) = wkChUse(i)
            fPPV.wkMuChannel(i) = GL_System.Project(PIdx).Spindle(SIdx).MuChPara(i).iChannel
        Next

        wWksts = fPPV.ShowDialog
        ' Anything other than Cancel is taken as acceptance of the dialog's selection.
        If wWksts <> DialogResult.Cancel Then

            For i As Integer = 0 To 98
                If fPPV.wkCHUse(i) = CH_USE.CH_USE_USE Then
                    If GL_System.Project(PIdx).Spindle(SIdx).MuChPara(i).iChannel <> CH_ENB.CH_ENB_MuChannel Then
                        wkCHData(wkCHCount) = i + 1
                        wkCHCount = wkCHCount + 1
                    End If
                    ' A newly selected channel is reset by ChInitData. Its previous-parameter
                    ' entries, on both the form and the spindle, are set to these fresh values.
                    If wkChUse(i) = CH_USE.CH_USE_NOUSE Then
                        ChInitData(GL_System.Project(PIdx).Spindle(SIdx), i, blnPulseOnlyTool)

                        ProgParaPrev.CH(i) = GL_System.Project(PIdx).Spindle(SIdx).ProgPara.CH(i)
                        GL_System.Project(PIdx).Spindle(SIdx).ProgParaPrev.CH(i) = GL_System.Project(PIdx).Spindle(SIdx).ProgPara.CH(i)
                    End If
                End If
                wkChUse(i) = fPPV.wkCHUse(i)
            Next

            ' After the grid is redrawn from the new selection, the form and spindle are marked as
            ' edited until OK saves.
            Call chDisp(GL_System.Project(PIdx).Spindle(SIdx).ProgPara, wkChUse, False)

            chgMsgOn = True
            GL_System.Project(PIdx).Spindle(SIdx).frmProgramParameterSetup_Edit = True

            Call setComboData(wkCHData, wkCHCount)

            ' When no selectable channel remains, the editing controls are disabled.
            If wkCHCount = 0 Then
                Call SetDisableCtrl()
            End If
        End If

        ' The dialog is disposed whether or not it was cancelled.
        fPPV.Dispose()
    End Sub
End Class
