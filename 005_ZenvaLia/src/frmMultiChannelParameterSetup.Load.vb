Partial Class frmMultiChannelParameterSetup

    ''' <summary>
    ''' Load (wired in New): PIdx and SIdx are set by the caller before Show. Prepares what LoadForm
    ''' and the sheet handlers read (sheet models, style rows, the spindle's control data, tool flags),
    ''' then fills the screen from the project with LoadForm, which also restores the window position
    ''' and marks the spindle's window as open.
    ''' </summary>
    Private Sub frmProgramParameterSetup_Load(ByVal sender As Object, ByVal e As System.EventArgs)
        _fm = New clsFormOption(Me)
        _Control = New frmMultiChannelParameterSetup_Control(GL_System.Project(PIdx), SIdx)

        spdDataModel = DirectCast(FpSpread_Sheet1.Models.Data, FarPoint.Win.Spread.Model.DefaultSheetDataModel)
        spdStyleModel = DirectCast(FpSpread_Sheet1.Models.Style, FarPoint.Win.Spread.Model.DefaultSheetStyleModel)
        spdAxisModelCol = DirectCast(FpSpread_Sheet1.Models.ColumnAxis, FarPoint.Win.Spread.Model.DefaultSheetAxisModel)
        spdSpanModel = DirectCast(FpSpread_Sheet1.Models.Span, FarPoint.Win.Spread.Model.DefaultSheetSpanModel)
        ReDim styleNormal(spdStyleModel.RowCount - 1)
        ReDim styleBold(spdStyleModel.RowCount - 1)

        Dim strModel As String = GL_System.Project(PIdx).Spindle(SIdx).Tool.strModel
        blnPulseOnlyTool = IsPluseOnlyTool(strModel)

        LoadForm(DispType.LoadForm)
    End Sub

End Class
