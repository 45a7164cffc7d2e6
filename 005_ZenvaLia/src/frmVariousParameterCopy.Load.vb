Partial Class frmVariousParameterCopy

    ''' <summary>
    ''' Load (wired in New): the caller has set CHIdx (1-based source). Shows the source number,
    ''' names the five groups of twenty, and fills each row with its number (or the channel's
    ''' name), unticked, the source row marked and the rows that cannot take a copy locked
    ''' (setSeetData).
    ''' </summary>
    Private Sub frmJobParameterSetup1_Load(ByVal sender As Object, ByVal e As System.EventArgs)
        _fm = New clsFormOption(Me)
        SetFormComponentName(Me)
        spdDataModelSheet = DirectCast(FpSpread_Sheet1.Models.Data, FarPoint.Win.Spread.Model.DefaultSheetDataModel)
        spdStyleModelSheet = DirectCast(FpSpread_Sheet1.Models.Style, FarPoint.Win.Spread.Model.DefaultSheetStyleModel)
        TextBoxMoto.Text = CHIdx.ToString

        FpSpread.SuspendLayout()
        Dim number As Integer = 1
        For Each headerRow As Integer In New Integer() {0, 21, 42, 63, 84}
            spdDataModelSheet.SetValue(headerRow, CInt(colName.No), number.ToString & " - " & Math.Min(number + INT_END_NUM - 1, 99).ToString)
            setSeetData(headerRow + 1, number)
        Next headerRow
        FpSpread.ResumeLayout(True)
    End Sub

End Class
