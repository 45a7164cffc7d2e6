Partial Class frmEnergyScan

    ''' <summary>
    ''' Load (wired in New): marks the spindle's window as open, takes the captions and the
    ''' progress text and binds the result sheet.
    ''' </summary>
    Private Sub frmEnergyScan_Load(ByVal sender As Object, ByVal e As System.EventArgs)
        _fm = New clsFormOption(Me)
        _fm.AddMouseClickEventHandler(Me)
        SetFormComponentName(Me)
        Me.Text = Me.Text & "[" & GL_System.Project(PIdx).Name & " - " & GL_System.Project(PIdx).Spindle(SIdx).SysPara.S_PRM_CODE_ADDRESS.ToString & "]"
        Me.Icon = GL_TabCtrl(GL_System.Project(PIdx).TabCtrlNo).TabPageIcon
        GL_System.Project(PIdx).Spindle(SIdx).frmEnergyScan_Flag = True

        ' 進捗表示の文字列
        hd = ConstandDataReadDB("frmEnergyScan_Progress")
        If hd.Length < 1 Then hd = New String() {"Energy scan..."}

        spdDataModelSheet = CType(FpSpread_Sheet1.Models.Data, FarPoint.Win.Spread.Model.DefaultSheetDataModel)
        dataClear()
    End Sub

End Class
