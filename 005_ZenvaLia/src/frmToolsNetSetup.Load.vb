Partial Class frmToolsNetSetup

    ''' <summary>
    ''' Load (wired in New): PIdx and SIdx are set by the caller before Show. Takes a work copy of
    ''' the spindle's ToolsNet settings, shows them (readData), keeps the saved values for the
    ''' change marks (ReDrawAfterUpload), restores the window position and marks the spindle's
    ''' window as open.
    ''' </summary>
    Private Sub frmToolsNetSetup_Load(ByVal sender As Object, ByVal e As System.EventArgs)
        _fm = New clsFormOption(Me)
        SetFormComponentName(Me)
        ' the range message the fields show on Enter: {0} lower, {1} upper bound
        hd = ConstandDataReadDB("frmToolsNetSetup")
        datToolsNetSetup = GL_System.Project(PIdx).Spindle(SIdx).ToolsNetSetupData
        readData()
        ReDrawAfterUpload()
        setComponentEnable(CheckboxUsed.Checked)

        Me.Text = Me.Text & "[" & GL_System.Project(PIdx).Name & " - " & GL_System.Project(PIdx).Spindle(SIdx).SysPara.S_PRM_CODE_ADDRESS.ToString & "]"
        Me.Icon = GL_TabCtrl(GL_System.Project(PIdx).TabCtrlNo).TabPageIcon
        GL_System.Project(PIdx).Spindle(SIdx).frmToolsNetSetup_Flag = True
        gFrmPosSize(Me, 0, 0, -1)
    End Sub

End Class
