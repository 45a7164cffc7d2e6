Partial Class frmProgramParameterSetup

    ''' <summary>
    ''' Load: PIdx and SIdx are set by the caller before Show. Prepares what LoadForm and the sheet
    ''' handlers read (sheet models, range checks, tool flags), then fills the screen from the
    ''' project with LoadForm(0), which also restores the window position and marks the spindle's
    ''' window as open.
    ''' </summary>
    Private Sub frmProgramParameterSetup_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        _fm = New clsFormOption(Me)
        _ModelFunctionLimit = Models.ModelFunctionLimit.GetInstance()
        _MyControl = New frmProgramParameterSetup_Control(GL_System.Project(PIdx), SIdx)

        spdDataModelSheet = DirectCast(FpSpread1_Sheet1.Models.Data, FarPoint.Win.Spread.Model.DefaultSheetDataModel)
        spdStyleModelSheet = DirectCast(FpSpread1_Sheet1.Models.Style, FarPoint.Win.Spread.Model.DefaultSheetStyleModel)

        ' progparaPutSub reads these tool flags; it refreshes only blnPulseKinsiTool itself
        Dim strModel As String = GL_System.Project(PIdx).Spindle(SIdx).Tool.strModel
        blnPulseTool = IsPluseTool(strModel)
        blnPulseOnlyTool = IsPluseOnlyTool(strModel)
        blnPluseToolS1050P = IsPluseToolS1050P(strModel)

        Label19.Visible = blnEasyPulse_MoniVisible
        Txb_AutoSetMoni.Visible = blnEasyPulse_MoniVisible

        LoadForm(0)
    End Sub

End Class
