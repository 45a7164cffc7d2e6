Partial Class frmFasteningResultAssign2

    ''' <summary>
    ''' Load (wired in New): PIdx, SIdx and Sw are set by the caller before ShowDialog. Sw picks the
    ''' assignment edited and its items: 0 the result monitor's (ResultAssign2, MonUse/MonDef),
    ''' 1 the torque curve monitor's (ResultAssign3, TrqUse/TrqDef), 2 the torque curve history's
    ''' (ResultAssign4, THUse/THDef). Puts it in item order (PushResultAssign) on the lists
    ''' (resultAssignPut) and restores the window position.
    ''' </summary>
    Private Sub frmFasteningResultAssign2_Load(ByVal sender As Object, ByVal e As System.EventArgs)
        _fm = New clsFormOption(Me)
        SetFormComponentName(Me)
        Ret = False
        _RESULTASSIGNCNTMAX = GL_System.Project(PIdx).RESULTASSIGNCNTMAX
        hd = ConstandDataReadDB("frmFasteningResultAssign_Sheet")
        ReDim myTblSignalNo(_RESULTASSIGNCNTMAX - 1)
        ReDim myTblSignalIndex(_RESULTASSIGNCNTMAX - 1)

        Dim ra As STR_RESULTASSIGN
        With GL_System.Project(PIdx).Spindle(SIdx)
            If Sw = 0 Then
                ra = .ResultAssign2
            ElseIf Sw = 1 Then
                ra = .ResultAssign3
            Else
                ra = .ResultAssign4
            End If
        End With
        PushResultAssign(ra, GL_System.Project(PIdx).RESULTASSIGNINFO, myRA, myRAI)
        If Sw = 0 Then
            Use = myRAI.MonUse
            Def = myRAI.MonDef
        ElseIf Sw = 1 Then
            Use = myRAI.TrqUse
            Def = myRAI.TrqDef
        Else
            Use = myRAI.THUse
            Def = myRAI.THDef
        End If
        resultAssignPut(myRA)
        OperationFlag = 0
        gFrmPosSize(Me, 0, 0, -1)
    End Sub

End Class
