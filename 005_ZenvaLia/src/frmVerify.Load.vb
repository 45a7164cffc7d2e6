Partial Class frmVerify

    ''' <summary>
    ''' Load (wired in New): restores the window position, marks the spindle's verify window as
    ''' open (FormClosed clears it), names the project and its port, heads the sheet from the
    ''' database and shows the differences of the last verify of this project.
    ''' </summary>
    Private Sub frmVerify_Load(ByVal sender As Object, ByVal e As System.EventArgs)
        _fm = New clsFormOption(Me)
        _fm.AddMouseClickEventHandler(Me)
        GL_System.Project(PIdx).Spindle(SIdx).frmVerify_Flag = True
        gFrmPosSize(Me, 0, 0, -1)
        SetFormComponentName(Me)

        LabelProject.Text &= GL_System.Project(PIdx).Name
        LabelPort.Text &= Models.ModelCommunication.PortText(GL_System.Project(PIdx).Spindle(0).Port)
        hd = ConstandDataReadDB("frmVerify")
        For i As Integer = 0 To hd.Length - 1
            ' 7 (Controller) and 8 (PC) head the second header row, 10 the span over both
            If i = 7 Or i = 8 Then
                FpSpread_Verify.ColumnHeader.Cells(1, i).Value = hd(i)
            Else
                FpSpread_Verify.ColumnHeader.Cells(0, If(i = 10, 7, i)).Value = hd(i)
            End If
        Next i
        upWait = 0
        OnVerify = 0
        SetVerifyResult()
    End Sub

End Class
