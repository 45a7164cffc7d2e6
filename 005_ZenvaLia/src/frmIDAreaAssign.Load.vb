Partial Class frmIDAreaAssign

    ''' <summary>
    ''' Load (wired in New): restores the window position, marks the spindle's window as open and
    ''' fills the screen from the project.
    ''' </summary>
    Private Sub frmIDAreaAssign_Load(ByVal sender As Object, ByVal e As System.EventArgs)
        _fm = New clsFormOption(Me)
        gFrmPosSize(Me, 0, 0)
        GL_System.Project(PIdx).Spindle(SIdx).frmIDAreaAssign_Flag = True
        LoadForm(0)
    End Sub

End Class
