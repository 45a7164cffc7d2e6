Partial Class FrmUserManagement

    ''' <summary>
    ''' Load (wired in New): the window position, captions from the database, the grid's models
    ''' and the user list and security switch (ReplaceData(0)).
    ''' </summary>
    Private Sub FrmUserManagement_Load(ByVal sender As Object, ByVal e As System.EventArgs)
        _fm = New clsFormOption(Me)
        gFrmPosSize(Me, 0, 1)
        SetFormComponentName(Me)

        spdDataModel = DirectCast(FpSpread_Sheet1.Models.Data, FarPoint.Win.Spread.Model.DefaultSheetDataModel)
        spdStyleModel = DirectCast(FpSpread_Sheet1.Models.Style, FarPoint.Win.Spread.Model.DefaultSheetStyleModel)
        spdAxisModelCol = DirectCast(FpSpread_Sheet1.Models.ColumnAxis, FarPoint.Win.Spread.Model.DefaultSheetAxisModel)
        spdSpanModel = DirectCast(FpSpread_Sheet1.Models.Span, FarPoint.Win.Spread.Model.DefaultSheetSpanModel)

        Call Me.ReplaceData(0)
        ' Delete needs a row to delete
        Btn_Del.Enabled = (spdDataModel.RowCount > 0)
        Touch = 0
    End Sub

End Class
