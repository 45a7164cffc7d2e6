Partial Class frmTorqueAndAngleMonitor

    ''' <summary>
    ''' Load (wired in New): marks the spindle's window as open, takes the captions, lists the
    ''' spindles, starts the polling thread (thread mode) and restores the window position.
    ''' </summary>
    Private Sub frmTorqueAndAngleMonitor_Load(ByVal sender As Object, ByVal e As System.EventArgs)
        _fm = New clsFormOption(Me)
        _fm.AddMouseClickEventHandler(Me)
        SetFormComponentName(Me)
        Me.Text = Me.Text & "[" & GL_System.Project(PIdx).Name & "]"
        Me.Icon = GL_TabCtrl(GL_System.Project(PIdx).TabCtrlNo).TabPageIcon
        GL_System.Project(PIdx).Spindle(SIdx).frmTorqueAndAngleMonitor_Flag = True

        ' 一覧 (one row each spindle)
        sheetPSet()
        zeroCall = -1
        calCall = -1
        moniStsDisp(0)

        ' 監視スレッド (FormClosed aborts it)
        If GL_ThreadSw = 1 Then
            ThreadP(0) = New Threading.Thread(AddressOf ThreadProc)
            ThreadP(0).IsBackground = True
            ThreadP(0).Start()
        End If

        '前回配置を復元
        gFrmPosSize(Me, 0, 1, -1)
    End Sub

End Class
