Partial Class frmTorqueCurveHistory

    ''' <summary>
    ''' Load: marks the spindle's window as open, takes the captions, wires the spindle buttons
    ''' (one each spindle, in its curve colour: its curves show), builds the two charts and the
    ''' result sheet of the spindle's curve items and restores the window position.
    ''' </summary>
    Private Sub frmTorqueCurveHistory_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Dim i As Integer

        _fm = New clsFormOption(Me)
        _fm.AddMouseClickEventHandler(Me)
        SetFormComponentName(Me)
        Me.Text = Me.Text & "[" & GL_System.Project(PIdx).Name & "]"
        Me.Icon = GL_TabCtrl(GL_System.Project(PIdx).TabCtrlNo).TabPageIcon
        GL_System.Project(PIdx).Spindle(SIdx).frmTorqueCurveHistory_Flag = True

        _RESULTASSIGNCNTMAX = GL_System.Project(PIdx).RESULTASSIGNCNTMAX
        selectResultAssign = enSelectResultAssign.None
        '項目名チェック (show / select columns)
        hd = ConstandDataReadDB("frmTorqueCurveHistory_SheetResult")
        If hd.Length < 2 Then hd = New String() {"", ""}

        ' スピンドル選択ボタン (Tag = spindle index + 1)
        ButtonSp = New Button() {Button1, Button2, Button3, Button4, Button5, Button6, Button7, Button8,
                                 Button9, Button10, Button11, Button12, Button13, Button14, Button15, Button16,
                                 Button17, Button18, Button19, Button20, Button21, Button22, Button23, Button24,
                                 Button25, Button26, Button27, Button28, Button29, Button30, Button31, Button32}
        For i = 0 To ButtonSp.Length - 1
            AddHandler ButtonSp(i).Click, AddressOf Button1_Click
            ButtonSp(i).Visible = (i < GL_System.Project(PIdx).SpindleCnt)
            If i < GL_System.Project(PIdx).SpindleCnt Then
                ButtonSp(i).Text = GL_System.Project(PIdx).Spindle(i).SysPara.S_PRM_CODE_ADDRESS.ToString
                ButtonSp(i).BackColor = GetColor(GL_StartIni.DC_TRQCURVE(i))
            End If
        Next i

        ' グラフ: TRQ-TIME, TRQ-ANG (Tag 0, 1)
        Chart = New C1.Win.C1Chart.C1Chart() {C1Chart1, C1Chart2}

        assign = GL_System.Project(PIdx).Spindle(SIdx).ResultAssign4
        unit = GL_System.Project(PIdx).Spindle(SIdx).SysPara.S_PRM_UNIT
        spindle = GL_System.Project(PIdx).Spindle(SIdx)
        DataType = 0
        lineIdxPointer(0) = 0
        sheetIdxPointer(0) = 0
        selectLineIdx = -1
        svSelectLineIdx = -1
        selectLineID = -1
        svSelectLineID = -1
        chartInit()

        'リスト一覧表作成
        With FpSpread_SheetResult
            .RowCount = GRLINEMAX
            assignListMake(assign)
            For i = 0 To GRLINEMAX - 1
                .Models.Data.SetValue(i, .ColumnCount - 1, -1)
            Next i
        End With

        '前回配置を復元
        gFrmPosSize(Me, 0, 0, -1)
    End Sub

End Class
