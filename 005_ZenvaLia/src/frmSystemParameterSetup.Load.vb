Partial Public Class frmSystemParameterSetup

    ''' <summary>
    ''' Load: PIdx and SIdx are set by the caller before Show. Captions and range messages from the
    ''' database, the editors' limits (sheetSet), the spindle's system parameters on the sheet
    ''' (sysparaPut) with its change marks, the groups as last left (the third radio button),
    ''' the window's place, and the spindle's flag that its window is open.
    ''' </summary>
    Private Sub frmSystemParameterSetup_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        bInitial = True
        _fm = New clsFormOption(Me)
        SetFormComponentName(Me)
        ' the range message (30) is the program parameters' one
        lgKensaErrMsg = ConstandDataReadDB("frmProgramParameterSetup_Check_Err_Msg")
        spdDataModelSheet = DirectCast(FpSpread_Sheet.Models.Data, FarPoint.Win.Spread.Model.DefaultSheetDataModel)
        spdStyleModelSheet = DirectCast(FpSpread_Sheet.Models.Style, FarPoint.Win.Spread.Model.DefaultSheetStyleModel)
        blnPulseOnlyTool = IsPluseOnlyTool(GL_System.Project(PIdx).Spindle(SIdx).Tool.strModel)
        checkType4ByMyFrm = checkType4(GL_System.Project(PIdx), SIdx)

        FpSpread.SuspendLayout()
        ' the code address list (row 1, shown 0-based): one address a spindle of a system
        Dim addr As FarPoint.Win.Spread.CellType.ComboBoxCellType = DirectCast(FpSpread_Sheet.Cells(1, 3).CellType, FarPoint.Win.Spread.CellType.ComboBoxCellType)
        addr.Items = Enumerable.Range(1, SPINDLECNTMAX).Select(Function(n) n.ToString).ToArray()
        sheetSet()
        sysparaPut(GL_System.Project(PIdx).Spindle(SIdx).SysPara)
        ReDraw_CH_SPAN_CH_ANGLE_SPAN()
        ReDrawAfterUpload()
        RadioButton3.Checked = True
        FpSpread.ResumeLayout(True)

        Me.Text = Me.Text & "[" & GL_System.Project(PIdx).Name & " - " & GL_System.Project(PIdx).Spindle(SIdx).SysPara.S_PRM_CODE_ADDRESS.ToString & "]"
        Me.Icon = GL_TabCtrl(GL_System.Project(PIdx).TabCtrlNo).TabPageIcon
        GL_System.Project(PIdx).Spindle(SIdx).frmSystemParameterSetup_Flag = True
        gFrmPosSize(Me, 0, 0, -1)
        chgMsgOn = False
        bInitial = False
    End Sub

End Class
