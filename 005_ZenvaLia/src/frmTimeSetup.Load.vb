Partial Class frmTimeSetup

    ''' <summary>
    ''' Load (wired in New): restores the window position, marks the spindle's window as open
    ''' (FormClosed clears it), shows the idle state and starts the worker when the program runs
    ''' its monitors on threads (GL_ThreadSw 1; FormClosed ends it).
    ''' </summary>
    Private Sub frmTimeSetup_Load(ByVal sender As System.Object, ByVal e As System.EventArgs)
        _fm = New clsFormOption(Me)
        _fm.AddMouseClickEventHandler(Me)
        GL_System.Project(PIdx).Spindle(SIdx).frmTimeSetup_Flag = True
        gFrmPosSize(Me, 0, 1, -1)
        SetFormComponentName(Me)

        timerFlag = False
        timeSetCall = -1
        TimerCtl.Interval = GL_StartIni.MONI_TIME_TIME
        moniStsDisp(0)
        TimerPC_Tick(TimerPC, EventArgs.Empty)
        If GL_ThreadSw = 1 Then
            ThreadP(0) = New System.Threading.Thread(AddressOf ThreadProc)
            ThreadP(0).IsBackground = True
            ThreadP(0).Start()
        End If
    End Sub

End Class
