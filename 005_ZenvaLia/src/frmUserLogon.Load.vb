Partial Class frmUserLogon

    ''' <summary>
    ''' What a button of the log-on dialog does (its Tag): log on with name and password, go on
    ''' as a guest, or cancel.
    ''' </summary>
    Private Enum enmUserResult
        Login = 0
        Guest = 1
        Cancel = 2
    End Enum

    ''' <summary>
    ''' Load (wired in New): captions from the database, the last user name and an empty password.
    ''' </summary>
    Private Sub FrmUserLogon_Load(ByVal sender As Object, ByVal e As System.EventArgs)
        _fm = New clsFormOption(Me)
        SetFormComponentName(Me)
        SelectUserLevel = USERLEVEL.NO
        DisplayDataRW(0)
        Pas.Text = ""
    End Sub

End Class
