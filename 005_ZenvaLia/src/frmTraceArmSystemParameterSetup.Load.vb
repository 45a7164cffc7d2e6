Partial Class frmTraceArmSystemParameterSetup

    ''' <summary>
    ''' Load (wired in New): PIdx and SIdx are set by the caller before Show. Captions and range
    ''' messages from the database, the editors' limits (sheetSet), the spindle's trace-arm system
    ''' parameters on the sheet (sysparaPut) with its change marks, the window's place, and the
    ''' spindle's flag that its window is open.
    ''' </summary>
    Private Sub frmTraceArmSystemParameterSetup_Load(ByVal sender As Object, ByVal e As System.EventArgs)
        bInitial = True
        _fm = New clsFormOption(Me)
        SetFormComponentName(Me)
        ' the sheet's tab shows the screen's caption
        FpSpread1_Sheet1.SheetName = Me.Text
        ' the range message (30) is the program parameters' one
        lgKensaErrMsg = ConstandDataReadDB("frmProgramParameterSetup_Check_Err_Msg")
        Dim idArea As New frmIDAreaAssign_Control(GL_System.Project(PIdx), SIdx)
        IDInfoAreaCount = idArea.IDInfoAreaCount
        blIDInfoArea = idArea.blIDInfoArea

        sheetSet()
        sysparaPut(GL_System.Project(PIdx).Spindle(SIdx).TraceArmSysPara)
        ReDrawAfterUpload()

        Me.Text = Me.Text & "[" & GL_System.Project(PIdx).Name & " - " & GL_System.Project(PIdx).Spindle(SIdx).SysPara.S_PRM_CODE_ADDRESS.ToString & "]"
        Me.Icon = GL_TabCtrl(GL_System.Project(PIdx).TabCtrlNo).TabPageIcon
        GL_System.Project(PIdx).Spindle(SIdx).frmTraceArmSystemParameterSetup_Flag = True
        gFrmPosSize(Me, 0, 0, -1)
        chgMsgOn = False
        bInitial = False
    End Sub

End Class
