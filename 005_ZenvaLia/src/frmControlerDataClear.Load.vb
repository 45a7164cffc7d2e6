Partial Class frmControlerDataClear

    ''' <summary>
    ''' Load (wired in New): captions and column headers from the database, the open projects in
    ''' the device list (index = project index) with the selected tab's project chosen, and its
    ''' spindles on the sheet (row 0: all spindles).
    ''' </summary>
    Private Sub frmControlerDataClear_Load(ByVal sender As System.Object, ByVal e As System.EventArgs)
        _fm = New clsFormOption(Me)
        _ModelFunctionLimit = Models.ModelFunctionLimit.GetInstance()
        SetFormComponentName(Me)

        spdDataModelSheet = FpSpreadClear_Sheet1.Models.Data
        spdStyleModelSheet = FpSpreadClear_Sheet1.Models.Style
        spdRowHeaderDataModelSheet = FpSpreadClear_Sheet1.Models.RowHeaderData

        ' hd: the ten column headers, then the caption of the all-spindles row
        hd = ConstandDataReadDB("frmControlerDataClear")
        For j As Integer = 0 To MAX_AREA_CNT - 1
            FpSpreadClear_Sheet1.ColumnHeader.Cells(0, j).Value = hd(j)
        Next j
        ' Settings and histories are kept per spindle; the PLC ladder, jobs, ID (VIN) and socket
        ' tray areas belong to the controller and are cleared from its first spindle only.
        For j As Integer = 0 To MAX_AREA_CNT - 1
            m_ebAllDelete(j) = (j <= enmColClearItem.StatisticsHistory)
        Next j

        ComboBoxProject.Items.Clear()
        For i As Integer = 0 To GL_System.ProjectCnt - 1
            ComboBoxProject.Items.Add(GL_System.Project(i).Name)
        Next i
        If ComboBoxProject.Items.Count > 0 Then
            Dim idx As Integer = 0
            If frmMdiMain.TabControlProject.SelectedIndex >= 0 Then
                idx = CInt(frmMdiMain.TabControlProject.TabPages.Item(frmMdiMain.TabControlProject.SelectedIndex).Tag)
            End If
            ComboBoxProject.SelectedIndex = Math.Min(idx, ComboBoxProject.Items.Count - 1)
            FpSpreadClear.SuspendLayout()
            sheetDisp(GL_System.Project(ComboBoxProject.SelectedIndex))
            spdRowHeaderDataModelSheet.SetValue(0, 0, hd(MAX_AREA_CNT))
            FpSpreadClear.ResumeLayout(True)
        End If
        If UserCheck() = False Then OK_Button.Enabled = False
        blProcessingFlag = False
    End Sub

End Class
