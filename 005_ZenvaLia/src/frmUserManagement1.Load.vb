Partial Class frmUserManagement1

    ''' <summary>
    ''' Load (wired in New): captions from the database; a new user starts at level User.
    ''' </summary>
    Private Sub frmUserManagement1_Load(ByVal sender As Object, ByVal e As System.EventArgs)
        _fm = New clsFormOption(Me)
        SetFormComponentName(Me)
        ' Without a level the user would be saved unable to log on
        If Not Lev1.Checked Then Lev2.Checked = True
    End Sub

End Class
