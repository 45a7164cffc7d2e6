Partial Class frmVariousParameterNew

    ''' <summary>
    ''' Load (wired in New): the caller has set intPIdx, intSIdx and wkCHUse. Names the five groups
    ''' of twenty (CH or JOB), fills each row with its number (or the channel's name) and whether it
    ''' is in use, and locks the rows that may not be removed (setSeetData).
    ''' </summary>
    Private Sub frmVariousParameterNew_Load(ByVal sender As Object, ByVal e As System.EventArgs)
        _fm = New clsFormOption(Me)
        SetFormComponentName(Me)
        spdDataModelSheet = DirectCast(FpSpread_Sheet1.Models.Data, FarPoint.Win.Spread.Model.DefaultSheetDataModel)
        spdStyleModelSheet = DirectCast(FpSpread_Sheet1.Models.Style, FarPoint.Win.Spread.Model.DefaultSheetStyleModel)

        FpSpread.SuspendLayout()
        Dim number As Integer = 1
        For Each headerRow As Integer In New Integer() {0, 21, 42, 63, 84}
            spdDataModelSheet.SetValue(headerRow, colName.No, strCHorJOB & number.ToString & " - " & Math.Min(number + INT_END_NUM - 1, 99).ToString)
            setSeetData(headerRow + 1, number)
        Next headerRow
        FpSpread.ResumeLayout(True)
    End Sub

End Class
