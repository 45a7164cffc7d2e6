Partial Class frmLQICheck

    ''' <summary>
    ''' Load (wired in New): marks the spindle's window as open, takes the captions and progress
    ''' texts, shows the default check settings (all channels, payload, tick, count, retry,
    ''' APP ACK) and starts the monitor thread (thread mode).
    ''' </summary>
    Private Sub frmLqiCheck_Load(ByVal sender As Object, ByVal e As System.EventArgs)
        _fm = New clsFormOption(Me)
        _fm.AddMouseClickEventHandler(Me)
        SetFormComponentName(Me)
        Me.Text = Me.Text & "[" & GL_System.Project(PIdx).Name & " - " & GL_System.Project(PIdx).Spindle(SIdx).SysPara.S_PRM_CODE_ADDRESS.ToString & "]"
        Me.Icon = GL_TabCtrl(GL_System.Project(PIdx).TabCtrlNo).TabPageIcon
        GL_System.Project(PIdx).Spindle(SIdx).frmLQICheck_Flag = True

        ' 進捗表示の文字列: checking, reading, writing, channel
        hd = ConstandDataReadDB("frmLQICheck_Progress")
        If hd.Length < 4 Then hd = New String() {"LQI check...", "Reading the settings...", "Writing the settings...", "CH: "}

        spdDataModelSheet = CType(FpSpread_Sheet1.Models.Data, FarPoint.Win.Spread.Model.DefaultSheetDataModel)
        _LQICheckData = New clsHNR2KDataCordless.LQICheckData
        SetLqiSettings()
        dataClear()
        StIdx = -1
        moniStsDisp(0)

        ' モニタースレッド (FormClosed aborts it)
        If GL_ThreadSw = 1 And ThreadDebug = 1 Then
            ThreadP(0) = New System.Threading.Thread(AddressOf ThreadProc)
            ThreadP(0).IsBackground = True
            ThreadP(0).Start()
        End If
    End Sub

End Class
