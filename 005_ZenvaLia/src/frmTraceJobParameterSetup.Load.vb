Partial Class frmTraceJobParameterSetup

    ''' <summary>
    ''' Load (wired in New): PIdx and SIdx are set by the caller before Show. Prepares what LoadForm
    ''' and the sheet handlers read (sheet models, the spindle's ID info areas, the range messages),
    ''' then fills the screen from the project with LoadForm, which also restores the window
    ''' position and marks the spindle's window as open.
    ''' </summary>
    Private Sub frmTraceJobParameterSetup_Load(ByVal sender As Object, ByVal e As System.EventArgs)
        _fm = New clsFormOption(Me)
        spdDataModelSheet = DirectCast(FpSpread1_Sheet1.Models.Data, FarPoint.Win.Spread.Model.DefaultSheetDataModel)
        spdStyleModelSheet = DirectCast(FpSpread1_Sheet1.Models.Style, FarPoint.Win.Spread.Model.DefaultSheetStyleModel)
        Dim idArea As New frmIDAreaAssign_Control(GL_System.Project(PIdx), SIdx)
        IDInfoAreaCount = idArea.IDInfoAreaCount
        blIDInfoArea = idArea.blIDInfoArea
        ' the range message (30) is the program parameters' one
        lgKensaErrMsg = ConstandDataReadDB("frmProgramParameterSetup_Check_Err_Msg")
        LoadForm(DispType.LoadForm)
    End Sub

End Class
