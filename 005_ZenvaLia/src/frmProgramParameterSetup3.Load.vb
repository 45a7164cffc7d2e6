Partial Class frmProgramParameterSetup3

    ''' <summary>
    ''' Load (wired in New): takes the captions of the form and its labels from the database for
    ''' the current language and restores the window position.
    ''' </summary>
    Private Sub frmProgramParameterSetup3_Load(ByVal sender As Object, ByVal e As System.EventArgs)
        _fm = New clsFormOption(Me)

        Dim dsForm As DataSet = ModelDataBase.GetInstance().selectFormComponentName(Me.Name, gLang)
        Dim list() As Control
        For i As Integer = 0 To dsForm.Tables(0).Rows.Count - 1
            list = Me.Controls.Find(dsForm.Tables(0).Rows(i)(0).ToString, True)
            If list.Length > 0 Then
                list(0).Text = DirectCast(dsForm.Tables(0).Rows(i)(1), String)
            ElseIf dsForm.Tables(0).Rows(i)(0).ToString = Me.Name Then
                Me.Text = DirectCast(dsForm.Tables(0).Rows(i)(1), String)
            End If
        Next i

        gFrmPosSize(Me, 0, 0)
    End Sub

End Class
