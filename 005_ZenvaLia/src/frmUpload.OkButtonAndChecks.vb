' Drives an upload dialog. The auto/manual radio buttons and the user level decide which option
' group boxes can be used. In manual mode, OK is enabled only while at least one of the thirteen
' option checkboxes is checked. Clicking OK validates the choice, then locks OK and the checkboxes
' and sets upWait to 1. It then opens the project's port, marks the port busy, runs upload, maps
' its return code to a message and closes the port. Finally it sets DialogResult and unlocks the
' controls, restoring upWait to 0.
Partial Public Class frmUpload
	Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' This handler serves both radio buttons, so every switch between auto and manual runs it
    ''' again. The mode sets the group boxes first, and the user-level block after it overrides
    ''' them. At level 3 the mode's setting stays. At level 2, GroupBoxKan, GroupBoxSysInfo and
    ''' GroupBoxSocketTray are always locked. At any other level, the radio buttons, all boxes and
    ''' OK are disabled.
    ''' </summary>
    Private Sub RadioButtonAuto_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButtonAuto.CheckedChanged, RadioButtonManu.CheckedChanged
        If RadioButtonAuto.Checked = True Then
            GroupBoxUn.Enabled = False
            GroupBoxKan.Enabled = False
            GroupBoxSysInfo.Enabled = False
            GroupBoxSocketTray.Enabled = False
        Else
            GroupBoxUn.Enabled = True
            GroupBoxKan.Enabled = True
            GroupBoxSysInfo.Enabled = True
            GroupBoxSocketTray.Enabled = True
        End If

        If GL_UserLevel <> 3 Then
            If GL_UserLevel = 2 Then
                GroupBoxKan.Enabled = False
                GroupBoxSysInfo.Enabled = False
                GroupBoxSocketTray.Enabled = False
            Else
                RadioButtonAuto.Enabled = False
                RadioButtonManu.Enabled = False
                GroupBoxUn.Enabled = False
                GroupBoxKan.Enabled = False
                GroupBoxSysInfo.Enabled = False
                GroupBoxSocketTray.Enabled = False
                OK_Button.Enabled = False
            End If
        End If

        ' Only levels 2 and 3 recompute OK. For other levels, OK must stay disabled as set above,
        ' because CheckOKEnable would enable it again in auto mode.
        If GL_UserLevel = 2 Or GL_UserLevel = 3 Then
            Call CheckOKEnable()
        End If
    End Sub

    ''' <summary>
    ''' In auto mode OK is always enabled. In manual mode it needs at least one checked box, so
    ''' unchecking the last one disables OK.
    ''' </summary>
    Private Sub CheckOKEnable()
        If RadioButtonManu.Checked = True Then

            If CheckBoxSys.Checked = True _
                Or CheckBoxPro.Checked = True _
                Or CheckBoxJob.Checked = True _
                Or CheckBoxTraceJob.Checked = True _
                Or CheckBoxIO.Checked = True _
                Or CheckBoxAss.Checked = True _
                Or CheckBoxID.Checked = True _
                Or CheckBoxFieldbus.Checked = True _
                Or CheckBoxMulti.Checked = True _
                Or CheckBoxTraceArmSysInfo.Checked = True _
                Or CheckBoxPLC.Checked = True _
                Or CheckBoxTraceFasteningMoni.Checked = True _
                Or CheckBoxSocketTray.Checked = True Then
                OK_Button.Enabled = True
            Else
                OK_Button.Enabled = False
            End If
        Else
            OK_Button.Enabled = True
        End If
    End Sub

    Private Sub OK_Button_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles OK_Button.Click
        Dim retc As Integer

        ' Restarting the stopwatch here means every elapsed time logged later in this click is
        ' measured from the start of this upload.
        If blnDebugFlag = True Then
            GL_System.alLogMessage.Add(Date.Now.ToString + " : -----------------------------")
            GL_System.swLogMessage.Reset()
            GL_System.swLogMessage.Start()
            GL_System.alLogMessage.Add(GL_System.swLogMessage.Elapsed.ToString + " : < Upload Start >")
        End If

        ' Validation runs before any control is touched, so a refusal leaves the form exactly as
        ' it was.
        If Check_OK_Button_Click() = False Then Exit Sub

        ' OK, the checkboxes and upWait are restored at the end of the method on both the
        ' port-open success and failure paths.
        OK_Button.Enabled = False
        Call CheckBoxEnable(False)
        upWait = 1
        Call SetLogMessageSystemArea(GL_System.swLogMessage.Elapsed.ToString + " : Port open")

        '----- 2020/02/19 -----
        Cancel_Button.Enabled = False       '//Cancel処理されないよう　開発本体の処理　請求されたタイミングでCancel解除される
        ' Processes pending messages so the disabled buttons repaint before the blocking port
        ' open.
        System.Windows.Forms.Application.DoEvents()

        ' Only on success is the port marked busy, used and then closed. The label blink is paused
        ' during the busy check, runs during upload and stops afterwards.
        If ProjectPortOpen(GL_System.Project(PIdx), 0, True, False, False) = True Then
            Cancel_Button.Enabled = True    '2020/02/19
            System.Windows.Forms.Application.DoEvents()
            pname = GL_System.Project(PIdx).Name

            LabelMoniCol.PauseBlink()

            Call CheckPortBusy(GL_System.Project(PIdx), 0, "frmUpload")

            LabelMoniCol.StartBlink()
            retc = upload(False)

            Call ReleasePortBusy(GL_System.Project(PIdx), 0)
            LabelMoniCol.StopBlink()
            ' Each listed negative code shows its own message, and -9 opens the contact dialog
            ' instead. Any other nonzero value is only logged: for example, retc = -3 writes
            ' "retc=-3" to the log with no message.
            If (retc = -1) Then
                Call gMsgOut(17, "")
            ElseIf (retc = -2) Then
                Call gMsgOut(18, "")
            ElseIf (retc = -5) Then
                Call gMsgOut(117, "")
            ElseIf (retc = -6) Then
                Call gMsgOut(165, "")
            ElseIf (retc = -7) Then
                Call gMsgOut(183, "")
            ElseIf (retc = -8) Then
                Call gMsgOut(193, "")
            ElseIf (retc = -9) Then
                frmContactUs.Icon = Me.Icon
                frmContactUs.ShowDialog()
            ElseIf (retc = -12) Then
                Call gMsgOut(202, "")
            ElseIf (retc = -10) Then
                Call gMsgOut(200, "")
            ElseIf (retc = -11) Then
                Call gMsgOut(201, "")
            ElseIf (retc = -13) Then
                Call gMsgOut(205, "")
            ElseIf (retc = -14) Then
                Call gMsgOut(206, "")
            ElseIf (retc = -15) Then
                Call gMsgOut(212, "")
            ElseIf (retc = -16) Then
                Call gMsgOut(211, "")
            ElseIf (retc = -17) Then
                Call gMsgOut(214, "")
            ElseIf (retc = -18) Then
                Call gMsgOut(216, "")
            ElseIf (retc <> 0) Then
                Call gOutPutLog(Me.Name, System.Reflection.MethodBase.GetCurrentMethod.ToString, "retc=" + retc.ToString)
            End If

            Call ProjectPortClose(GL_System.Project(PIdx), 0, True)
            Cancel_Button.Enabled = True
            ' Any negative code gives DialogResult.No. Zero or a positive value gives OK, so retc
            ' = 5 is logged above and still ends as OK.
            If (retc < 0) Then
                Me.DialogResult = System.Windows.Forms.DialogResult.No
            Else
                ' The flag on spindle 0 is consumed once: it is cleared before message 170 is
                ' shown, so a later successful upload does not repeat the message.
                If (GL_System.Project(PIdx).Spindle(0).TraceArmSysInfo.TCU_OFFSET_DATA_CLEAR_FLAG = True) Then
                    GL_System.Project(PIdx).Spindle(0).TraceArmSysInfo.TCU_OFFSET_DATA_CLEAR_FLAG = False
                    Call gMsgOut(170, "")
                End If
                Me.DialogResult = System.Windows.Forms.DialogResult.OK
            End If
        Else
            ' When the port does not open, no DialogResult is set, so the dialog stays open and
            ' can be retried.
            Cancel_Button.Enabled = True    '2020/02/19
            System.Windows.Forms.Application.DoEvents()
        End If
        If blnDebugFlag = True Then
            GL_System.swLogMessage.Stop()
            GL_System.alLogMessage.Add(GL_System.swLogMessage.Elapsed.ToString + " : Upload End.")
        End If

        OK_Button.Enabled = True
        Call CheckBoxEnable(True)
        upWait = 0
    End Sub

    ''' <summary>
    ''' Covers the same thirteen checkboxes that CheckOKEnable tests.
    ''' </summary>
    Private Sub CheckBoxEnable(ByVal bl As Boolean)
        CheckBoxSys.Enabled = bl
        CheckBoxPro.Enabled = bl
        CheckBoxJob.Enabled = bl
        CheckBoxTraceFasteningMoni.Enabled = bl
        CheckBoxIO.Enabled = bl
        CheckBoxAss.Enabled = bl
        CheckBoxID.Enabled = bl
        CheckBoxFieldbus.Enabled = bl
        CheckBoxTraceArmSysInfo.Enabled = bl
        CheckBoxTraceJob.Enabled = bl
        CheckBoxSocketTray.Enabled = bl
        CheckBoxMulti.Enabled = bl
        CheckBoxPLC.Enabled = bl
    End Sub

    ''' <summary>
    ''' Returns False only in manual mode with CheckBoxAss checked when the user does not answer Yes
    ''' to message 144. Every other case returns True.
    ''' </summary>
    Private Function Check_OK_Button_Click() As Boolean
        Dim bl As Boolean
        bl = False
        If RadioButtonManu.Checked = True Then
            If CheckBoxAss.Checked Then
                If gMsgOut(144, "") = MsgBoxResult.Yes Then
                    bl = True
                End If
            Else
                bl = True
            End If
        Else
            bl = True
        End If
        Return bl
    End Function

End Class
