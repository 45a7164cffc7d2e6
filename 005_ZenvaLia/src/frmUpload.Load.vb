Partial Public Class frmUpload

    ''' <summary>
    ''' Load: captions from the database, the project and its port, the data groups the project's
    ''' controller has, and "send changes only" with no group ticked.
    ''' </summary>
    Private Sub frmUpload_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        _fm = New clsFormOption(Me)
        _ModelFunctionLimit = Models.ModelFunctionLimit.GetInstance()
        SetFormComponentName(Me)

        With GL_System.Project(PIdx)
            LabelProject.Text &= .Name
            LabelPort.Text &= Models.ModelCommunication.PortText(.Spindle(0).Port)
            ' Spindle 0 and the controller type decide whether the trace-arm group and both trace
            ' data boxes are shown.
            Dim isTrace As Boolean = MdlFileAndCtrVer.isOverType4(.Spindle(0), .ControllerType)
            GroupBoxSysInfo.Visible = isTrace
            CheckBoxTraceJob.Visible = isTrace
            CheckBoxTraceFasteningMoni.Visible = isTrace
            CheckBoxFieldbus.Visible = .IsFieldBusAvailable
            GroupBoxSocketTray.Visible = .IsSocketTrayAvailable
        End With
        ' Every box starts unticked, so in manual mode CheckOKEnable keeps OK disabled until one
        ' is ticked.
        For Each cb As CheckBox In New CheckBox() {CheckBoxSys, CheckBoxPro, CheckBoxJob, CheckBoxTraceJob, CheckBoxIO, CheckBoxAss, CheckBoxID,
                                                   CheckBoxFieldbus, CheckBoxMulti, CheckBoxTraceArmSysInfo, CheckBoxPLC, CheckBoxTraceFasteningMoni, CheckBoxSocketTray}
            cb.Checked = False
        Next cb
        ' 0 means no upload is under way; OK_Button_Click holds it at 1 while uploading.
        upWait = 0
        RadioButtonAuto.Checked = True
        ' The explicit call applies the group locks and user-level limits even when Auto was
        ' already checked and no change event fires.
        RadioButtonAuto_CheckedChanged(RadioButtonAuto, EventArgs.Empty)
    End Sub

End Class
