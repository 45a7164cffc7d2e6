Partial Class frmFasteningResultAssign

    ''' <summary>
    ''' Load (wired in New): PIdx and SIdx are set by the caller before Show. Captions and list texts
    ''' from the database, the spindle's result assignment in item order (PushResultAssign) on the
    ''' four lists (resultAssignPut), the window's place, and the spindle's flag that its window is
    ''' open.
    ''' </summary>
    Private Sub frmFasteningResultAssign_Load(ByVal sender As Object, ByVal e As System.EventArgs)
        _fm = New clsFormOption(Me)
        _ModelFunctionLimit = Models.ModelFunctionLimit.GetInstance()
        SetFormComponentName(Me)
        _RESULTASSIGNCNTMAX = GL_System.Project(PIdx).RESULTASSIGNCNTMAX

        ' hd(0): an empty row; hd2: an empty row, a used item, then the items' names
        hd = ConstandDataReadDB("frmFasteningResultAssign_Sheet")
        Dim names As New List(Of String)(hd)
        For i As Integer = 0 To _RESULTASSIGNCNTMAX - 1
            names.Add(GL_ResultAssign(i).Assign)
        Next i
        hd2 = names.ToArray()
        ReDim tblIn2(_RESULTASSIGNCNTMAX - 1)
        ReDim tblOut2(_RESULTASSIGNCNTMAX)
        ReDim tblSignalIndex(_RESULTASSIGNCNTMAX)

        PushResultAssign(GL_System.Project(PIdx).Spindle(SIdx).ResultAssign, GL_System.Project(PIdx).RESULTASSIGNINFO, myRA, myRAI)
        resultAssignPut(myRA, myRAI)
        OperationFlag = 0

        Me.Text = Me.Text & "[" & GL_System.Project(PIdx).Name & "]"
        Me.Icon = GL_TabCtrl(GL_System.Project(PIdx).TabCtrlNo).TabPageIcon
        GL_System.Project(PIdx).Spindle(SIdx).frmFasteningResultAssign_Flag = True
        gFrmPosSize(Me, 0, 0, -1)
    End Sub

End Class
