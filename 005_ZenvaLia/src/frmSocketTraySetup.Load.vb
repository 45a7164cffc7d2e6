Partial Public Class frmSocketTraySetup

    ''' <summary>
    ''' Load: PIdx and SIdx are set by the caller before Show. Takes a work copy of the spindle's
    ''' socket tray settings, names the sheets and fills the lists (SetSheet, SetComboItems),
    ''' keeps the saved choices for the change marks (SetTagPrevData), shows the settings
    ''' (SetParamToScreen), starts the monitor thread (thread mode), restores the window position
    ''' and marks the spindle's window as open.
    ''' </summary>
    Private Sub frmSocketTraySetup_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        bProc = True
        _fm = New clsFormOption(Me)
        SetFormComponentName(Me)
        spdDataModelSheet = New FarPoint.Win.Spread.Model.DefaultSheetDataModel() {DirectCast(FpSpread1_shSelSocketMode.Models.Data, FarPoint.Win.Spread.Model.DefaultSheetDataModel), DirectCast(FpSpread1_shChCallMode.Models.Data, FarPoint.Win.Spread.Model.DefaultSheetDataModel)}
        spdStyleModelSheet = New FarPoint.Win.Spread.Model.DefaultSheetStyleModel() {DirectCast(FpSpread1_shSelSocketMode.Models.Style, FarPoint.Win.Spread.Model.DefaultSheetStyleModel), DirectCast(FpSpread1_shChCallMode.Models.Style, FarPoint.Win.Spread.Model.DefaultSheetStyleModel)}

        ' work copy: its tables are the window's own until OK
        datSocketTraySetup = GL_System.Project(PIdx).Spindle(SIdx).SocketTraySetupData
        datSocketTraySetup.SocketName = CType(datSocketTraySetup.SocketName.Clone(), String())
        datSocketTraySetup.ChannelTable = CType(datSocketTraySetup.ChannelTable.Clone(), Integer())
        datSocketTraySetup.SocketTable = CType(datSocketTraySetup.SocketTable.Clone(), Integer())
        datSocketTraySetup.SocketPosSelTable = CType(datSocketTraySetup.SocketPosSelTable.Clone(), Integer())
        datSocketTraySetUpPrev = GL_System.Project(PIdx).Spindle(SIdx).SocketTraySetupDataPrev
        MaxSocketCnt = datSocketTraySetup.SocketNumber
        hd3_a = ConstantDataReadDBComboData("CommonNoSettingList")
        OnColor = Color.Orange
        OffColor = Color.White
        ReDim LedRed(FpSpread1_shChCallMode.RowCount - 1)
        ReDim LedGreen(FpSpread1_shChCallMode.RowCount - 1)

        FpSpread1.SuspendLayout()
        SetSheet()
        SetComboItems()
        SetTagPrevData()
        SetParamToScreen()
        SetupFocus(FpSpread1_shSelSocketMode)
        SetupFocus(FpSpread1_shChCallMode)
        ControlMoni(False)
        FpSpread1.ResumeLayout(True)

        Dim sSpd As String
        If GL_System.Project(PIdx).Spindle(SIdx).Type = 1 Then
            sSpd = GL_System.Project(PIdx).Spindle(SIdx).SysPara.S_PRM_CODE_ADDRESS.ToString & "(MAS)"
        Else
            sSpd = GL_System.Project(PIdx).Spindle(SIdx).SysPara.S_PRM_CODE_ADDRESS.ToString & "(LOC)"
        End If
        Me.Text = Me.Text & "[" & GL_System.Project(PIdx).Name & " - " & sSpd & "]"
        Me.Icon = GL_TabCtrl(GL_System.Project(PIdx).TabCtrlNo).TabPageIcon
        GL_System.Project(PIdx).Spindle(SIdx).frmSocketTraySetup_Flag = True

        ' monitor thread (FormClosed aborts it)
        If GL_ThreadSw = 1 Then
            ThreadP(0) = New Threading.Thread(AddressOf ThreadProc)
            ThreadP(0).IsBackground = True
            ThreadP(0).Start()
        End If

        gFrmPosSize(Me, 0, 0, -1)
        bProc = False
    End Sub

End Class
