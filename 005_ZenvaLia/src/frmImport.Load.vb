Partial Class frmImport

    ''' <summary>
    ''' Load (wired in New): captions from the database (LabelString holds the "|" separated
    ''' texts setComponent splits), the window position, the tabs of the mode and controller, the
    ''' controller choice and the drives, which the timer keeps up to date.
    ''' </summary>
    Private Sub frmImport_Load(ByVal sender As Object, ByVal e As System.EventArgs)
        _fm = New clsFormOption(Me)
        nowProcessed = True

        Dim dsForm As DataSet = ModelDataBase.GetInstance().selectFormComponentName(Me.Name, gLang)
        For i As Integer = 0 To dsForm.Tables(0).Rows.Count - 1
            Dim list() As Control = Me.Controls.Find(dsForm.Tables(0).Rows(i)(0).ToString, True)
            If list.Length > 0 Then
                list(0).Text = DirectCast(dsForm.Tables(0).Rows(i)(1), String)
            ElseIf dsForm.Tables(0).Rows(i)(0).ToString = Me.Name Then
                Me.Text = DirectCast(dsForm.Tables(0).Rows(i)(1), String)
            End If
        Next i

        gFrmPosSize(Me, 0, 0)
        setComponent()
        ' The page that moves up when setComponent takes the first one away is selected again, so
        ' that Mono shows it too
        If TabControlImport.TabCount > 0 Then
            TabControlImport.SelectedIndex = -1
            TabControlImport.SelectedIndex = 0
        End If
        setComboControllerTye()
        setDriveData()
        nowProcessed = False
        TimerDriveCheck.Start()
    End Sub

End Class
