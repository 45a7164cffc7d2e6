Partial Class frmFasteningResultMonitor

    ''' <summary>
    ''' Load (wired in New): marks the spindle's window as open, fills the ID and JOB/CH
    ''' selectors, the saved settings and the result grid of the spindle's monitor items, starts
    ''' the collecting threads (thread mode) and restores the window position.
    ''' </summary>
    Private Sub frmFasteningResultMonitor_Load(ByVal sender As Object, ByVal e As System.EventArgs)
        _fm = New clsFormOption(Me)
        _fm.AddMouseClickEventHandler(Me)
        _ModelFunctionLimit = Models.ModelFunctionLimit.GetInstance()
        SetFormComponentName(Me)

        Me.Text = Me.Text & "[" & GL_System.Project(PIdx).Name & "]"
        Me.Icon = GL_TabCtrl(GL_System.Project(PIdx).TabCtrlNo).TabPageIcon
        GL_System.Project(PIdx).Spindle(SIdx).frmFasteningResultMonitor_Flag = True

        ' ID / JOB / CH 選択と保存設定
        idList()
        jobChList(GL_System.Project(PIdx).iniFile.MR_JOBCH_SW)
        settingDisp()

        ' 結果一覧 (monitor items of the spindle)
        selectResultAssign = enSelectResultAssign.None
        rRa = GL_System.Project(PIdx).Spindle(SIdx).ResultAssign2
        rUnit = GL_System.Project(PIdx).Spindle(SIdx).SysPara.S_PRM_UNIT
        assignListMake(rRa)
        TextBoxPage.Text = "1"
        autoSetDisp(False)

        ' 履歴収集スレッド (FormClosed aborts them)
        If GL_ThreadSw = 1 Then
            ThreadP(0) = New Threading.Thread(AddressOf ThreadProc)
            ThreadP(1) = New Threading.Thread(AddressOf ThreadProc2)
            ThreadP(0).IsBackground = True
            ThreadP(1).IsBackground = True
            ThreadP(0).Start()
            ThreadP(1).Start()
        End If

        '前回配置を復元
        gFrmPosSize(Me, 0, 0, -1)
    End Sub

End Class
