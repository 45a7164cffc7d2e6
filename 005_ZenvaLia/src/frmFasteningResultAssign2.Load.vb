Partial Class frmFasteningResultAssign2

    ''' <summary>
    ''' Load (wired in New): restores the window position, marks the spindle's window as open and
    ''' fills the screen from the project.
    ''' </summary>
    Private Sub frmFasteningResultAssign2_Load(ByVal sender As Object, ByVal e As System.EventArgs)
        _fm = New clsFormOption(Me)
        gFrmPosSize(Me, 0, 0)
    End Sub

End Class
