Partial Class frmPFCSSetup

    ''' <summary>
    ''' Load (wired in New): PIdx and SIdx are set by the caller before Show. Takes a work copy of
    ''' the spindle's PFCS settings, the input limits and the saved values for the change marks
    ''' (ReDrawAfterUpload), shows the settings (readData), restores the window position and marks
    ''' the spindle's window as open.
    ''' </summary>
    Private Sub frmPFCSSetup_Load(ByVal sender As Object, ByVal e As System.EventArgs)
        _fm = New clsFormOption(Me)
        SetFormComponentName(Me)
        datPFCSSetup = GL_System.Project(PIdx).Spindle(SIdx).PFCSSetupData
        datPFCSSetupPrev = GL_System.Project(PIdx).Spindle(SIdx).PFCSSetupDataPrev
        setComponentData()
        readData()
        ReDrawAfterUpload()
        setComponentEnable()

        Me.Text = Me.Text & "[" & GL_System.Project(PIdx).Name & " - " & GL_System.Project(PIdx).Spindle(SIdx).SysPara.S_PRM_CODE_ADDRESS.ToString & "]"
        Me.Icon = GL_TabCtrl(GL_System.Project(PIdx).TabCtrlNo).TabPageIcon
        GL_System.Project(PIdx).Spindle(SIdx).frmPFCSSetup_Flag = True
        gFrmPosSize(Me, 0, 0, -1)
        chgMsgOn = False
    End Sub

End Class
