' Sets whether GroupBox1 is enabled from the user level and the selected TabControlIO tab.
Partial Public Class frmIOManualOutput
    Inherits System.Windows.Forms.Form

    Private Sub testModeDisp(ByVal sw As Integer)
        If sw = 1 Then
        Else

        End If

        ' Only user level 3 can enable the group box; every other level disables it.
        If GL_UserLevel = 3 Then
            ' Tabs 0 and 3 enable it, tabs 2 and 4 disable it, and any other index leaves it
            ' unchanged.
            If TabControlIO.SelectedIndex = 0 Then
                GroupBox1.Enabled = True
            ElseIf TabControlIO.SelectedIndex = 1 Then

                ' On tab 1, VFlag must also equal 1.
                If VFlag = 1 Then
                    GroupBox1.Enabled = True
                Else
                    GroupBox1.Enabled = False

                End If
            ElseIf TabControlIO.SelectedIndex = 2 Then
                GroupBox1.Enabled = False

            ElseIf TabControlIO.SelectedIndex = 3 Then
                GroupBox1.Enabled = True

            ElseIf TabControlIO.SelectedIndex = 4 Then
                GroupBox1.Enabled = False

            End If
        Else
            GroupBox1.Enabled = False

        End If
    End Sub

End Class
