Partial Class frmTorqueCurveMonitor

    ''' <summary>
    ''' Load: marks the spindle's window as open, takes the captions, builds the four charts,
    ''' the ID and JOB/CH selectors, the saved settings and the result sheet of the spindle's
    ''' curve items, starts the monitor threads (thread mode) and restores the window position.
    ''' </summary>
    Private Sub frmTorqueCurveMonitor_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        _fm = New clsFormOption(Me)
        _fm.AddMouseClickEventHandler(Me)
        SetFormComponentName(Me)
        Me.Text = Me.Text & "[" & GL_System.Project(PIdx).Name & "]"
        Me.Icon = GL_TabCtrl(GL_System.Project(PIdx).TabCtrlNo).TabPageIcon
        GL_System.Project(PIdx).Spindle(SIdx).frmTorqueCurveMonitor_Flag = True

        _RESULTASSIGNCNTMAX = GL_System.Project(PIdx).RESULTASSIGNCNTMAX
        selectResultAssign = enSelectResultAssign.None
        '読出しヘッダー文字 (show / select columns)
        hd = ConstandDataReadDB("frmTorqueCurveMonitor_SheetResult")
        If hd.Length < 2 Then hd = New String() {"", ""}

        ' グラフ: TRQ-TIME, TRQ-ANG, TRQ-CUR, CUR-TIME (Tag 0..3)
        Chart = New C1.Win.C1Chart.C1Chart() {C1Chart1, C1Chart2, C1Chart3, C1Chart4}
        chartInit()
        timeAngSwDisp()

        ' １軸あたりの最大トルクカーブ表示本数
        ComboBoxLine.Items.Clear()
        For i As Integer = 1 To 10
            ComboBoxLine.Items.Add(i.ToString)
        Next i

        ' ID / JOB / CH 選択と保存設定
        idList()
        jobChList(GL_System.Project(PIdx).iniFile.DC_JOBCH_SW)
        settingDisp()

        ' 結果一覧 (curve items of the spindle)
        SheetAssign = GL_System.Project(PIdx).Spindle(SIdx).ResultAssign3
        cUnit = GL_System.Project(PIdx).Spindle(SIdx).SysPara.S_PRM_UNIT
        assignListMakeCurve(SheetAssign)
        DataType = 0
        lineIdxPointer(0) = 0
        sheetIdxPointer(0) = 0
        selectLineIdx = -1
        svSelectLineIdx = -1
        selectLineID = -1
        svSelectLineID = -1
        sheetSelectAtivePos = -1
        autoSetDisp(False)

        ' 監視スレッド (FormClosed aborts them)
        If GL_ThreadSw = enThreadSw.ThreadEnable Then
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
