Partial Class frmTraceArmSystemSetup

    ''' <summary>
    ''' Load (wired in New, and called again after Update has read the controller): shows the
    ''' spindle's trace-arm system information (offsets X, Y, Z, serial number, software version),
    ''' restores the window position and marks the spindle's window as open.
    ''' </summary>
    Private Sub frmTraceArmSystemSetup_Load(ByVal sender As Object, ByVal e As System.EventArgs)
        If _fm Is Nothing Then
            _fm = New clsFormOption(Me)
            SetFormComponentName(Me)
            Me.Text = Me.Text & "[" & GL_System.Project(PIdx).Name & " - " & GL_System.Project(PIdx).Spindle(SIdx).SysPara.S_PRM_CODE_ADDRESS.ToString & "]"
            Me.Icon = GL_TabCtrl(GL_System.Project(PIdx).TabCtrlNo).TabPageIcon
            gFrmPosSize(Me, 0, 0, -1)
        End If
        GL_System.Project(PIdx).Spindle(SIdx).frmTraceArmSystemSetup_Flag = True

        With GL_System.Project(PIdx).Spindle(SIdx).TraceArmSysInfo
            FpSpread1_Sheet1.Cells(0, 0).Value = .TCU_COORDINATE_OFFSET_DATA_X
            FpSpread1_Sheet1.Cells(0, 1).Value = .TCU_COORDINATE_OFFSET_DATA_Y
            FpSpread1_Sheet1.Cells(0, 2).Value = .TCU_COORDINATE_OFFSET_DATA_Z
            FpSpread1_Sheet1.Cells(0, 3).Value = .TCU_SERIAL_NUMBER
            FpSpread1_Sheet1.Cells(0, 4).Value = .TCU_SOFT_VERSION
        End With
    End Sub

End Class
