Partial Class frmTraceArmControlerDataClear

    ''' <summary>
    ''' Load (wired in New): captions and column headers from the database, the open projects in
    ''' the device list (index = project index) with the selected tab's project chosen, and the
    ''' three clear boxes unticked.
    ''' </summary>
    Private Sub frmTraceArmControlerDataClear_Load(ByVal sender As System.Object, ByVal e As System.EventArgs)
        _fm = New clsFormOption(Me)
        SetFormComponentName(Me)

        hd = ConstandDataReadDB("frmTraceArmControlerDataClear")
        For i As Integer = 0 To MAX_AREA_CNT - 1
            FpSpread1_Sheet1.ColumnHeader.Cells(0, i).Value = hd(i)
        Next i

        ComboBoxProject.Items.Clear()
        For i As Integer = 0 To GL_System.ProjectCnt - 1
            PIdx(i) = i
            ComboBoxProject.Items.Add(GL_System.Project(i).Name)
        Next i
        If ComboBoxProject.Items.Count > 0 Then
            Dim idx As Integer = 0
            If frmMdiMain.TabControlProject.SelectedIndex >= 0 Then
                idx = CInt(frmMdiMain.TabControlProject.TabPages.Item(frmMdiMain.TabControlProject.SelectedIndex).Tag)
            End If
            ' Selecting raises SelectedIndexChanged, which shows the boxes.
            ComboBoxProject.SelectedIndex = Math.Min(idx, ComboBoxProject.Items.Count - 1)
        Else
            sheetDisp()
        End If
        If UserCheck() = False Then OK_Button.Enabled = False
    End Sub

End Class
