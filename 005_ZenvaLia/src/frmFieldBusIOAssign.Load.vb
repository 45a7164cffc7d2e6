Partial Public Class frmFieldBusIOAssign

    ''' <summary>
    ''' Load: PIdx and SIdx are set by the caller before Show. Captions and sheet texts from the
    ''' database, the spindle's fieldbus assignment on the sheets with its type, lengths and byte
    ''' order (FieldbusIoAssignPut, which calls settingDisp), the assigned counts, the window's place, and the
    ''' spindle's flag that its window is open.
    ''' </summary>
    Private Sub frmFieldBusIOAssign_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        blnLoadingFlag = True
        _fm = New clsFormOption(Me)
        SetFormComponentName(Me)
        hd_2 = ConstandDataReadDB("frmIOAssign_DataList_2")
        hd2_2 = ConstandDataReadDB("frmIOAssign_DataList2_2")
        ' byte titles of the sheets (low, high)
        hd4 = ConstandDataReadDB("frmIOManualOutput_ByteHeader")
        If hd4.Length < 2 Then hd4 = New String() {"Low byte", "High byte"}

        FieldbusIoAssignPut(GL_System.Project(PIdx).Spindle(SIdx).IOAssign, GL_System.Project(PIdx).Spindle(SIdx).FieldbusIOAssign, GL_System.Project(PIdx).Spindle(SIdx).SysPara)
        ' the counts of assigned signals that OK checks against the limit
        DispWaritukesuu()
        LabelCntINMax.Text = ASSIGN_IN_OUT_MAX.ToString
        LabelCntOUTMax.Text = ASSIGN_IN_OUT_MAX.ToString

        Dim sSpd As String
        If GL_System.Project(PIdx).Spindle(SIdx).Type = 1 Then
            sSpd = GL_System.Project(PIdx).Spindle(SIdx).SysPara.S_PRM_CODE_ADDRESS.ToString & "(MAS)"
        Else
            sSpd = GL_System.Project(PIdx).Spindle(SIdx).SysPara.S_PRM_CODE_ADDRESS.ToString & "(LOC)"
        End If
        Me.Text = Me.Text & "[" & GL_System.Project(PIdx).Name & " - " & sSpd & "]"
        Me.Icon = GL_TabCtrl(GL_System.Project(PIdx).TabCtrlNo).TabPageIcon
        GL_System.Project(PIdx).Spindle(SIdx).frmFieldBusIOAssign_Flag = True
        gFrmPosSize(Me, 0, 0, -1)
        chgMsgOn = False
        blnLoadingFlag = False
    End Sub

End Class
