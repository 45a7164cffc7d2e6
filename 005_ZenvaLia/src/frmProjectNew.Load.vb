Partial Class frmProjectNew

    ''' <summary>
    ''' Load (wired in New): captions from the database, the controller, unit and spindle-count
    ''' choices, the tools of the first controller type and a single-spindle name sheet.
    ''' </summary>
    Private Sub frmProjectNew_Load(ByVal sender As Object, ByVal e As System.EventArgs)
        _fm = New clsFormOption(Me)
        blProcessingFlag = True

        Dim dsForm As DataSet = ModelDataBase.GetInstance().selectFormComponentName(Me.Name, gLang)
        For i As Integer = 0 To dsForm.Tables(0).Rows.Count - 1
            Dim list() As Control = Me.Controls.Find(dsForm.Tables(0).Rows(i)(0).ToString, True)
            If list.Length > 0 Then
                list(0).Text = DirectCast(dsForm.Tables(0).Rows(i)(1), String)
            ElseIf dsForm.Tables(0).Rows(i)(0).ToString = Me.Name Then
                Me.Text = DirectCast(dsForm.Tables(0).Rows(i)(1), String)
            End If
        Next i

        ReDim CName(9)
        For i As Integer = 0 To 9
            CName(i) = ""
        Next i
        spdDataModelSheet = CType(FpSpread_Sheet1.Models.Data, FarPoint.Win.Spread.Model.DefaultSheetDataModel)

        ' Controller types as the database lists them (No 0 is its "(select)" entry); the values
        ' are Enum_ControllerType numbers held as text
        Dim dsCtrl As DataSet = ModelDataBase.GetInstance().selectConstantDataListData("ControllerType_ComboList", gLang, " AND No <> 0 ")
        cmbController.DataSource = dsCtrl.Tables(0)
        cmbController.DisplayMember = "DataLang"
        cmbController.ValueMember = "Value"
        cmbController.SelectedValue = CInt(Enum_ControllerType.Handy2000).ToString

        ComboBoxUnit.Items.Clear()
        For Each u As enmUnit In [Enum].GetValues(GetType(enmUnit))
            ComboBoxUnit.Items.Add(GetTanni(u))
        Next u
        ComboBoxUnit.SelectedIndex = 0

        ' Multi-spindle: 2 to 10 spindles
        ComboBoxNumber.Items.Clear()
        For n As Integer = 2 To 10
            ComboBoxNumber.Items.Add(n.ToString)
        Next n
        ' A count is chosen from the start, so switching to multi-spindle has one to show
        ComboBoxNumber.SelectedIndex = 0

        RadioButtonType01.Checked = True
        ComboBoxNumber.Enabled = False
        ChkBoxSocketTray.Checked = False
        ChkBoxSocketTray.Enabled = False

        blProcessingFlag = False
        MakeToolComboBox(Enum_ControllerType.Handy2000)
        SheetInit(0)
        gFrmPosSize(Me, 0, 0)
    End Sub

End Class
