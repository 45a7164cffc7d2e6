Partial Class frmPanelMonitor

    ''' <summary>
    ''' Load (wired in New): marks the spindle's window as open, takes the captions, makes room
    ''' for the panel values of every project and spindle (shared by the panel monitors), clears
    ''' this spindle's values and starts the polling thread (thread mode).
    ''' </summary>
    Private Sub frmPanelMonitor_Load(ByVal sender As Object, ByVal e As System.EventArgs)
        _fm = New clsFormOption(Me)
        _fm.AddMouseClickEventHandler(Me)
        SetFormComponentName(Me)

        Dim sSpd As String
        If GL_System.Project(PIdx).Spindle(SIdx).Type = 1 Then
            sSpd = GL_System.Project(PIdx).Spindle(SIdx).SysPara.S_PRM_CODE_ADDRESS.ToString & "(MAS)"
        Else
            sSpd = GL_System.Project(PIdx).Spindle(SIdx).SysPara.S_PRM_CODE_ADDRESS.ToString & "(LOC)"
        End If
        Me.Text = Me.Text & "[" & GL_System.Project(PIdx).Name & " - " & sSpd & "]"
        Me.Icon = GL_TabCtrl(GL_System.Project(PIdx).TabCtrlNo).TabPageIcon
        GL_System.Project(PIdx).Spindle(SIdx).frmPanelMonitor_Flag = True

        ' パネル表示データ (projects x spindles 0..9, see PanelMoniProc)
        If PnTrqData Is Nothing Then
            ReDim PnTrqData(PROJECTCNTMAX, 9)
            ReDim PnAngData(PROJECTCNTMAX, 9)
            ReDim PnJobData(PROJECTCNTMAX, 9)
            ReDim PnRdnData(PROJECTCNTMAX, 9)
            ReDim PnCtData(PROJECTCNTMAX, 9)
            ReDim PnJugData(PROJECTCNTMAX, 9)
            ReDim PnLimitData(PROJECTCNTMAX, 9)
            ReDim PnSelectData(PROJECTCNTMAX, 9)
        End If
        dataClear()
        StIdx = -1
        moniStsDisp(0)
        loadFlag = True

        ' 監視スレッド (FormClosed aborts it)
        If GL_ThreadSw = 1 And ThreadDebug = 1 Then
            ThreadP(0) = New Threading.Thread(AddressOf ThreadProc)
            ThreadP(0).IsBackground = True
            ThreadP(0).Start()
        End If
    End Sub

End Class
