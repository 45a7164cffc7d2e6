Partial Class frmFasteningResultView

    ''' <summary>
    ''' Load (wired in New): marks the spindle's window as open, fills the ID and JOB/CH
    ''' selectors and the result grid of the spindle's history items, sets the read count and
    ''' restores the window position.
    ''' </summary>
    Private Sub frmFasteningResultView_Load(ByVal sender As Object, ByVal e As System.EventArgs)
        _fm = New clsFormOption(Me)
        _fm.AddMouseClickEventHandler(Me)
        _ModelFunctionLimit = Models.ModelFunctionLimit.GetInstance()
        SetFormComponentName(Me)

        Me.Text = Me.Text & "[" & GL_System.Project(PIdx).Name & "]"
        Me.Icon = GL_TabCtrl(GL_System.Project(PIdx).TabCtrlNo).TabPageIcon
        GL_System.Project(PIdx).Spindle(SIdx).frmFasteningResultView_Flag = True

        '結果設定の線数
        _RESULTASSIGNCNTMAX = GL_System.Project(PIdx).RESULTASSIGNCNTMAX
        selectResultAssign = enSelectResultAssign.None

        ' ID / JOB / CH 選択
        idList()
        jobChList(CInt(IIf(RadioButtonJOB.Checked, 0, 1)))

        ' 結果一覧 (history items of the spindle)
        assign = GL_System.Project(PIdx).Spindle(SIdx).ResultAssign
        _Unit = GL_System.Project(PIdx).Spindle(SIdx).SysPara.S_PRM_UNIT
        assignListMake(assign)
        FpSpread_SheetResult.RowCount = LINEMAX
        TextBoxPage.Text = "1"
        ComboBoxCount.Text = CStr(LINEMAX)

        ' 検索条件の入力欄
        CheckBoxSearch_CheckedChanged(CheckBoxSearch, EventArgs.Empty)
        RadioButtonDate_CheckedChanged(RadioButtonDate, EventArgs.Empty)

        '前回配置を復元
        gFrmPosSize(Me, 0, 0, -1)
        isProcessing = False
    End Sub

End Class
