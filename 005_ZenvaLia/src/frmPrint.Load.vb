Partial Class frmPrint

    ''' <summary>
    ''' Load (wired in New): captions from the database, the project's spindle IDs in the spindle
    ''' box (the first chosen), the programs of the first spindle in the CH and multi-channel grids
    ''' and the jobs in the job grid.
    ''' </summary>
    Private Sub frmPrint_Load(ByVal sender As Object, ByVal e As System.EventArgs)
        _fm = New clsFormOption(Me)
        gFrmPosSize(Me, 0, 0)
        SetFormComponentName(Me)

        ' hd: heading of the number column, caption of ALL, caption of an item's tick
        hd = ConstandDataReadDB("frmPrint")

        With GL_System.Project(PIdx)
            ComboBoxNumber.Items.Clear()
            For i As Integer = 0 To .SpindleCnt - 1
                ComboBoxNumber.Items.Add(.Spindle(i).SysPara.S_PRM_CODE_ADDRESS.ToString)
            Next i
            If ComboBoxNumber.Items.Count > 0 Then ComboBoxNumber.SelectedIndex = 0

            ' Programs print from the CH grid (iChannel 0) or the multi-channel grid (iChannel 1).
            SheetCHSetProgramSelect(FpSpread_SheetCH, .Spindle(0), 0)
            SheetCHSetProgramSelect(FpSpread_SheetMulti, .Spindle(0), 1)
        End With
        RadioButtonJobParameter.Checked = True
    End Sub

    '******************************************************************************
    '　機能：CH(プログラム)選択シート設定
    '　入力：sheet : CH / マルチチャンネルのシート, spdl : 軸, iChannel : 0 CH / 1 マルチ
    '******************************************************************************
    Private Sub SheetCHSetProgramSelect(ByVal sheet As FarPoint.Win.Spread.SheetView, ByVal spdl As STR_SPINDLE, ByVal iChannel As Integer)
        Dim i, col, Row As Integer
        Const MAX_PARA As Integer = 5

        With sheet
            Dim d As FarPoint.Win.Spread.Model.DefaultSheetDataModel = CType(.Models.Data, FarPoint.Win.Spread.Model.DefaultSheetDataModel)
            Dim m As FarPoint.Win.Spread.Model.DefaultSheetStyleModel = CType(.Models.Style, FarPoint.Win.Spread.Model.DefaultSheetStyleModel)
            CType(.Cells(0, 1).CellType, FarPoint.Win.Spread.CellType.CheckBoxCellType).Caption = hd(1)
            CType(.Cells(1, 1).CellType, FarPoint.Win.Spread.CellType.CheckBoxCellType).Caption = hd(2)

            .Cells.Item(0, 0).Text = hd(0)
            .RowCount = MAX_PARA + 1
            .ColumnCount = (100 / MAX_PARA) * 2
            d.SetValue(0, 1, 0)
            ' Same layout as the job grid: program i at row (i Mod 5) + 1, columns (i \ 5) * 2 and + 1.
            For i = 0 To 98
                Row = (i Mod 5) + 1
                col = (i \ 5) * 2
                m.Copy(1, 0, Row, col, 1, 2)
                d.SetValue(Row, col, i + 1)
                col = col + 1
                If spdl.ChUse(i) = 1 And spdl.MuChPara(i).iChannel = iChannel Then
                    .Cells.Item(Row, col).CanFocus = True
                    .Cells(Row, col).Locked = False
                Else
                    .Cells.Item(Row, col).CanFocus = False
                    .Cells(Row, col).Locked = True
                End If
                d.SetValue(Row, col, 0)
            Next
        End With
    End Sub

End Class
