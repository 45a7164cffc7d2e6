' Builds and keeps in step the torque-curve monitor's four charts, its result grid, its
' job/channel/ID selectors and the project's stored monitor settings. chartInit docks the four
' charts on top of each other, shows the one whose radio button is checked, and fills each chart's
' first group with 160 hidden series slots. timeAngSwDisp later keeps that visibility and the
' readout label names in line with the radio buttons. assignListMakeCurve lays out the result
' sheet with a per-row show flag at ColumnCount - 6, which lineVisibleCheck turns into Show or
' Hide. settingDisp copies the iniFile of GL_System.Project(PIdx) into the controls, settingGet
' copies the controls back into it, settingCheck reports whether any control now differs from the
' stored value, and CheckInput requires at least one job/channel row and one ID row to be
' selected.
Partial Public Class frmTorqueCurveMonitor
    Inherits System.Windows.Forms.Form

    'サブ工程Ｎｏ

    '結果データの表示判断

    '/*****************************************************************************************************/
    '/*  ProcName    :CHART初期設定
    '/*
    '/*  Date/Author :
    '/*
    '/*  Description :CHART初期設定
    '/*              :
    '/*  Argument    :
    '/*              :
    '/*
    '/*  RetValue    :
    '/*              :
    '/*  Update      :
    '/*
    '/*****************************************************************************************************/
    Private Sub chartInit()
        Dim i As Integer

        ' Fill docking puts all four charts in the same space, so only the Visible settings below
        ' decide which one the user sees.
        Chart(0).Dock = Windows.Forms.DockStyle.Fill
        Chart(1).Dock = Windows.Forms.DockStyle.Fill
        Chart(2).Dock = Windows.Forms.DockStyle.Fill
        Chart(3).Dock = Windows.Forms.DockStyle.Fill

        Chart(0).Visible = RadioButtonTIME.Checked
        Chart(1).Visible = RadioButtonANG.Checked
        Chart(2).Visible = RadioButtonCUR.Checked
        Chart(3).Visible = RadioButtonCUR2.Checked

        ' タイトルの設定
        Chart(0).ChartArea.AxisX.Text = "Time(ms)"
        ' The torque unit comes from spindle SIdx of project PIdx through GetTanni and is shared
        ' by charts 0 to 2; chart 3 instead plots current against time.
        Chart(0).ChartArea.AxisY.Text = "Torque(" & GetTanni(GL_System.Project(PIdx).Spindle(SIdx).SysPara.S_PRM_UNIT) & ")"
        Chart(1).ChartArea.AxisX.Text = "Angle(deg)"
        Chart(1).ChartArea.AxisY.Text = "Torque(" & GetTanni(GL_System.Project(PIdx).Spindle(SIdx).SysPara.S_PRM_UNIT) & ")"
        Chart(2).ChartArea.AxisX.Text = "Current(%)"
        Chart(2).ChartArea.AxisY.Text = "Torque(" & GetTanni(GL_System.Project(PIdx).Spindle(SIdx).SysPara.S_PRM_UNIT) & ")"
        Chart(3).ChartArea.AxisX.Text = "Time(ms)"
        Chart(3).ChartArea.AxisY.Text = "Current(%)"
        '表示クリア
        Dim chartdata As C1.Win.C1Chart.ChartData
        Dim chartdata2 As C1.Win.C1Chart.ChartData
        Dim chartdata3 As C1.Win.C1Chart.ChartData
        Dim chartdata4 As C1.Win.C1Chart.ChartData

        ' Clearing and then adding 160 series gives each chart a fixed slot per curve line, index
        ' 0 to 159. Every slot starts hidden, black and without symbols, so nothing draws until a
        ' caller fills a slot and switches it to Show.
        chartdata = Chart(0).ChartGroups(0).ChartData
        chartdata.SeriesList.Clear()

        For i = 0 To 159
            With chartdata.SeriesList.AddNewSeries
                .SymbolStyle.Shape = C1.Win.C1Chart.SymbolShapeEnum.None
                .LineStyle.Color = Color.Black
                .Display = C1.Win.C1Chart.SeriesDisplayEnum.Hide
            End With
        Next


        ' Charts 1 to 3 get the same 160-slot layout, so a slot index refers to the same line on
        ' every chart.
        chartdata2 = Chart(1).ChartGroups(0).ChartData
        chartdata2.SeriesList.Clear()

        For i = 0 To 159
            With chartdata2.SeriesList.AddNewSeries
                .SymbolStyle.Shape = C1.Win.C1Chart.SymbolShapeEnum.None
                .LineStyle.Color = Color.Black
                .Display = C1.Win.C1Chart.SeriesDisplayEnum.Hide
            End With
        Next

        chartdata3 = Chart(2).ChartGroups(0).ChartData
        chartdata3.SeriesList.Clear()

        For i = 0 To 159
            With chartdata3.SeriesList.AddNewSeries
                .SymbolStyle.Shape = C1.Win.C1Chart.SymbolShapeEnum.None
                .LineStyle.Color = Color.Black
                .Display = C1.Win.C1Chart.SeriesDisplayEnum.Hide
            End With
        Next

        chartdata4 = Chart(3).ChartGroups(0).ChartData
        chartdata4.SeriesList.Clear()

        For i = 0 To 159
            With chartdata4.SeriesList.AddNewSeries
                .SymbolStyle.Shape = C1.Win.C1Chart.SymbolShapeEnum.None
                .LineStyle.Color = Color.Black
                .Display = C1.Win.C1Chart.SeriesDisplayEnum.Hide
            End With
        Next

        ' Each chart's axes need ValueLabels at index 0 and 1 before this point. Label 1 is wired
        ' to the A handler and label 0 to the B handler, and the suffix _T, _A, _C or _C2 ties
        ' each handler to its chart.
        AddHandler Chart(0).ChartArea.AxisX.ValueLabels(1).ValueChanged, AddressOf ValueLabelChangedHandlerXA_T
        AddHandler Chart(0).ChartArea.AxisX.ValueLabels(0).ValueChanged, AddressOf ValueLabelChangedHandlerXB_T
        AddHandler Chart(0).ChartArea.AxisY.ValueLabels(1).ValueChanged, AddressOf ValueLabelChangedHandlerYA_T
        AddHandler Chart(0).ChartArea.AxisY.ValueLabels(0).ValueChanged, AddressOf ValueLabelChangedHandlerYB_T

        AddHandler Chart(1).ChartArea.AxisX.ValueLabels(1).ValueChanged, AddressOf ValueLabelChangedHandlerXA_A
        AddHandler Chart(1).ChartArea.AxisX.ValueLabels(0).ValueChanged, AddressOf ValueLabelChangedHandlerXB_A
        AddHandler Chart(1).ChartArea.AxisY.ValueLabels(1).ValueChanged, AddressOf ValueLabelChangedHandlerYA_A
        AddHandler Chart(1).ChartArea.AxisY.ValueLabels(0).ValueChanged, AddressOf ValueLabelChangedHandlerYB_A

        AddHandler Chart(2).ChartArea.AxisX.ValueLabels(1).ValueChanged, AddressOf ValueLabelChangedHandlerXA_C
        AddHandler Chart(2).ChartArea.AxisX.ValueLabels(0).ValueChanged, AddressOf ValueLabelChangedHandlerXB_C
        AddHandler Chart(2).ChartArea.AxisY.ValueLabels(1).ValueChanged, AddressOf ValueLabelChangedHandlerYA_C
        AddHandler Chart(2).ChartArea.AxisY.ValueLabels(0).ValueChanged, AddressOf ValueLabelChangedHandlerYB_C

        AddHandler Chart(3).ChartArea.AxisX.ValueLabels(1).ValueChanged, AddressOf ValueLabelChangedHandlerXA_C2
        AddHandler Chart(3).ChartArea.AxisX.ValueLabels(0).ValueChanged, AddressOf ValueLabelChangedHandlerXB_C2
        AddHandler Chart(3).ChartArea.AxisY.ValueLabels(1).ValueChanged, AddressOf ValueLabelChangedHandlerYA_C2
        AddHandler Chart(3).ChartArea.AxisY.ValueLabels(0).ValueChanged, AddressOf ValueLabelChangedHandlerYB_C2

        'ボタンの表示・非表示を設定
        Chart(0).ChartArea.AxisX.ValueLabels(1).Appearance = C1.Win.C1Chart.ValueLabelAppearanceEnum.Classic
        ' Classic appearance is set on both labels of both axes for all four charts, the same
        ' sixteen labels that received handlers above.
        Chart(0).ChartArea.AxisX.ValueLabels(0).Appearance = C1.Win.C1Chart.ValueLabelAppearanceEnum.Classic
        Chart(1).ChartArea.AxisX.ValueLabels(1).Appearance = C1.Win.C1Chart.ValueLabelAppearanceEnum.Classic
        Chart(1).ChartArea.AxisX.ValueLabels(0).Appearance = C1.Win.C1Chart.ValueLabelAppearanceEnum.Classic
        Chart(2).ChartArea.AxisX.ValueLabels(1).Appearance = C1.Win.C1Chart.ValueLabelAppearanceEnum.Classic
        Chart(2).ChartArea.AxisX.ValueLabels(0).Appearance = C1.Win.C1Chart.ValueLabelAppearanceEnum.Classic
        Chart(3).ChartArea.AxisX.ValueLabels(1).Appearance = C1.Win.C1Chart.ValueLabelAppearanceEnum.Classic
        Chart(3).ChartArea.AxisX.ValueLabels(0).Appearance = C1.Win.C1Chart.ValueLabelAppearanceEnum.Classic

        Chart(0).ChartArea.AxisY.ValueLabels(1).Appearance = C1.Win.C1Chart.ValueLabelAppearanceEnum.Classic
        Chart(0).ChartArea.AxisY.ValueLabels(0).Appearance = C1.Win.C1Chart.ValueLabelAppearanceEnum.Classic
        Chart(1).ChartArea.AxisY.ValueLabels(1).Appearance = C1.Win.C1Chart.ValueLabelAppearanceEnum.Classic
        Chart(1).ChartArea.AxisY.ValueLabels(0).Appearance = C1.Win.C1Chart.ValueLabelAppearanceEnum.Classic
        Chart(2).ChartArea.AxisY.ValueLabels(1).Appearance = C1.Win.C1Chart.ValueLabelAppearanceEnum.Classic
        Chart(2).ChartArea.AxisY.ValueLabels(0).Appearance = C1.Win.C1Chart.ValueLabelAppearanceEnum.Classic
        Chart(3).ChartArea.AxisY.ValueLabels(1).Appearance = C1.Win.C1Chart.ValueLabelAppearanceEnum.Classic
        Chart(3).ChartArea.AxisY.ValueLabels(0).Appearance = C1.Win.C1Chart.ValueLabelAppearanceEnum.Classic

        ' bairituChange runs last, once with 0 and then with 1, after the series slots and label
        ' handlers are in place.
        bairituChange(0)

        bairituChange(1)

    End Sub

    '/*****************************************************************************************************/
    '/*  ProcName    :指定ＬＩＮＥの表示・非表示チェック
    '/*
    '/*  Date/Author :
    '/*
    '/*  Description :指定ＬＩＮＥの表示・非表示チェック
    '/*              :
    '/*  Argument    :si     行
    '/*              :
    '/*
    '/*  RetValue    :
    '/*              :
    '/*  Update      :
    '/*
    '/*****************************************************************************************************/
    Private Function lineVisibleCheck(ByVal si As Integer) As C1.Win.C1Chart.SeriesDisplayEnum

        ' The flag column sits at ColumnCount - 6, where assignListMakeCurve writes 0 or 1. A
        ' checkbox cell can hold True instead, so both 1 and True count as shown.
        Dim tFlag As Boolean = False

        With FpSpread_SheetResult
            If .Cells(si, .ColumnCount - 6).Value = 1 _
            Or .Cells(si, .ColumnCount - 6).Value = True Then
                tFlag = True
            End If
        End With

        ' Any other value, including an empty cell or 0, gives Hide; for example a cell holding 1
        ' gives Show. IIf returns Object, which is converted back to the enum on return.
        lineVisibleCheck = IIf(tFlag = False, C1.Win.C1Chart.SeriesDisplayEnum.Hide, C1.Win.C1Chart.SeriesDisplayEnum.Show)


    End Function

    '/*****************************************************************************************************/
    '/*  ProcName    :データのない最初のライン位置
    '/*
    '/*  Date/Author :
    '/*
    '/*  Description :データのない最初のライン位置
    '/*              :
    '/*  Argument    :
    '/*              :
    '/*
    '/*  RetValue    :番号
    '/*              :
    '/*  Update      :
    '/*
    '/*****************************************************************************************************/
    Private Function getNODataLineIdx() As Integer

        Dim idx As Integer
        Dim i As Integer

        ' idx starts at 0, so when every slot on chart 0 already has points the result is 0, the
        ' same as when slot 0 itself is empty. For example, with slots 0 to 4 filled and slot 5
        ' empty the loop stops at 5.
        idx = 0

        For i = 0 To 159
            ' Only chart 0 is examined; the other three charts are assumed to hold the same lines
            ' in the same slots.
            If Chart(0).ChartGroups(0).ChartData(i).X.Length = 0 Then
                idx = i
                Exit For
            End If
        Next i

        getNODataLineIdx = idx

    End Function

    Private Sub timeAngSwDisp()

        ' Returns while the Chart array is still Nothing, so radio-button changes made before the
        ' charts exist do nothing.
        If IsNothing(Chart) Then Exit Sub

        Chart(0).Visible = RadioButtonTIME.Checked
        Chart(1).Visible = RadioButtonANG.Checked
        Chart(2).Visible = RadioButtonCUR.Checked
        Chart(3).Visible = RadioButtonCUR2.Checked

        Dim t As String
        Dim a As String

        ' t names the X quantity and a the Y quantity for the readout labels. The final Else
        ' covers RadioButtonCUR2 and also the case where no button is checked, giving TIME and CUR
        ' as on chart 3.
        If RadioButtonTIME.Checked = True Then
            t = "TIME"
            a = "TRQ"
        ElseIf RadioButtonANG.Checked = True Then
            t = "ANG"
            a = "TRQ"
        ElseIf RadioButtonCUR.Checked = True Then
            t = "CUR"
            a = "TRQ"
        Else
            t = "TIME"
            a = "CUR"
        End If

        ' The first three labels of each set get "=" appended for a value readout, while the
        ' fourth shows the bare name.
        LabelGrSw1.Text = t & "="
        LabelGrSw2.Text = t & "="
        LabelGrSw3.Text = t & "="
        LabelGrSw4.Text = t
        Label1.Text = a & "="
        Label8.Text = a & "="
        Label14.Text = a & "="
        Label15.Text = a

    End Sub

    Private Sub assignListMakeCurve(ByVal assign As STR_RESULTASSIGN)

        Dim n As Integer
        Dim list() As Integer
        Dim i, j, loopCnt As Integer

        ' loopCnt sizes the order list: 48 for Standard, 64 for InspectionTrq, otherwise the
        ' length of assign.DataA.
        If selectResultAssign = enSelectResultAssign.Standard Then
            loopCnt = 48
        ElseIf selectResultAssign = enSelectResultAssign.InspectionTrq Then
            loopCnt = 64
        Else
            loopCnt = assign.DataA.Length
        End If

        'ヘッダ名称追加
        '選択リストより
        n = GetAssignListCnt(assign)

        With FpSpread_SheetResult
            ' Columns 0 and 1 are fixed, columns 2 to n + 1 hold assigned items and 10 trailing
            ' columns hold hidden data. The show flag is at ColumnCount - 6 and ColumnCount - 1 is
            ' set to -1 for every row. For example, n = 5 gives 17 columns, with the flag at 11
            ' and the last column at 16.
            .ColumnCount = 2 + n + 10
            .RowHeader.Visible = False
        End With

        '順番セット
        ReDim list(loopCnt - 1)
        ' GetResultIndex fills list with 1-based indexes into GL_ResultAssign, and 0 marks an item
        ' that is not displayed, hence list(i) - 1 below. The loop reads list(0) to list(n - 1),
        ' so n must not exceed loopCnt.
        Call GetResultIndex(assign, list)

        Dim cv As FarPoint.Win.Spread.Model.DefaultSheetDataModel


        With FpSpread_SheetResult
            .ColumnHeader.Cells(0, 0).Text = hd(0)
            .ColumnHeader.Cells(0, 1).Text = hd(1)
            cv = .Models.Data
            ' j advances only for displayed items, so assigned columns pack to the left with no
            ' gaps for skipped entries.
            j = 2
            For i = 0 To n - 1
                If Not (list(i) = 0) Then           '表示設定されている時

                    .ColumnHeader.Cells(0, j).Text = GL_ResultAssign(list(i) - 1).Assign
                    .Columns(j).Width = GL_ResultAssign(list(i) - 1).Width
                    .Columns(j).Locked = True
                    .Columns(j).Visible = True
                    .Columns(j).CanFocus = True
                    j = j + 1
                End If
            Next

            ' The trailing columns from 2 + n onward get zero width and no focus, so the flag and
            ' data columns stay invisible to the user.
            For i = 2 + n To .ColumnCount - 1
                .Columns(i).Visible = False
                .Columns(i).CanFocus = False
                .Columns(i).Width = 0
            Next
            ' There is one row per spindle in the project, and each row is reset to 0 in column 1
            ' and empty text with a white background in columns 2 onward.
            .RowCount = GL_System.Project(PIdx).SpindleCnt
            For i = 0 To .RowCount - 1
                cv.SetValue(i, 1, 0)
                For j = 2 To .ColumnCount - 1
                    cv.SetValue(i, j, "")
                    .Cells(i, j).BackColor = Color.White
                Next
                ' Column 0 is read here before the next loop overwrites it, and a 0 there maps to
                ' flag 0 while anything else maps to 1.
                If .Cells(i, 0).Value = 0 Then
                    cv.SetValue(i, .ColumnCount - 6, 0)
                Else
                    cv.SetValue(i, .ColumnCount - 6, 1)
                End If
                cv.SetValue(i, .ColumnCount - 1, -1)
            Next

            ' The second pass sets column 0 and the flag column to 1 for every row, so each
            ' spindle row ends up marked as shown.
            For i = 0 To .RowCount - 1              'スピンドル数分
                cv.SetValue(i, 0, 1)
                cv.SetValue(i, .ColumnCount - 6, 1)

                ' Each row's first two cells take the curve colour for that spindle index from
                ' DC_TRQCURVE, which therefore needs at least SpindleCnt entries.
                .Cells(i, 0).BackColor = GetColor(GL_StartIni.DC_TRQCURVE(i))
                .Cells(i, 1).BackColor = GetColor(GL_StartIni.DC_TRQCURVE(i))
            Next i
        End With

    End Sub

    Private Sub idList()
        Dim i As Integer
        Dim accessWork() As String

        ' The ID selector gets one entry per spindle, using that spindle's S_PRM_CODE_ADDRESS as
        ' its text.
        ReDim accessWork(GL_System.Project(PIdx).SpindleCnt - 1)

        For i = 0 To GL_System.Project(PIdx).SpindleCnt - 1
            accessWork(i) = GL_System.Project(PIdx).Spindle(i).SysPara.S_PRM_CODE_ADDRESS.ToString
        Next

        UctIdSelector.Setup(uctIdJobChSelector.SheetKind.ID, GL_System.Project(PIdx).SpindleCnt + 1, accessWork, Nothing, Nothing)
    End Sub

    Private Sub jobChList(ByVal sw As Integer)

        Dim list() As String

        ' With sw = 0 the job list is built, and otherwise the channel list. Row labels run "1" to
        ' "N", where N is the length of spindle 0's JobUse or ChUse array, and the same array is
        ' passed to Setup.
        If sw = 0 Then
            ReDim list(GL_System.Project(PIdx).Spindle(0).JobUse.Length - 1)
            For i As Integer = 0 To list.Length - 1
                list(i) = (i + 1).ToString
            Next
            'ジョブリスト

            UctJobChSelector.Setup(uctIdJobChSelector.SheetKind.JOB, 100, list, GL_System.Project(PIdx).Spindle(0).JobUse, Nothing)
        Else
            ReDim list(GL_System.Project(PIdx).Spindle(0).ChUse.Length - 1)
            For i As Integer = 0 To list.Length - 1
                list(i) = (i + 1).ToString
            Next

            'チャンネルリスト
            UctJobChSelector.Setup(uctIdJobChSelector.SheetKind.CH, 100, list, GL_System.Project(PIdx).Spindle(0).ChUse, Nothing)

        End If
    End Sub

    Public Sub autoSetDisp(ByVal tFlag As Boolean)
        ' While True, every button except ButtonStop is disabled. False enables all of them again,
        ' clears the monitor and save labels and resets the indicator colour; ButtonStop stays
        ' enabled in both cases.
        If tFlag = True Then
            ButtonFR.Enabled = False
            ButtonFW.Enabled = False
            ButtonPri.Enabled = False
            ButtonAssign.Enabled = False
            ButtonCtlRead.Enabled = False
            ButtonStop.Enabled = True
            Cancel_Button.Enabled = False
        Else
            ButtonFR.Enabled = True
            ButtonFW.Enabled = True
            ButtonPri.Enabled = True
            ButtonAssign.Enabled = True
            ButtonCtlRead.Enabled = True
            ButtonStop.Enabled = True
            Cancel_Button.Enabled = True
            LabelMoni.Text = ""
            LabelSave.Text = ""
            LabelMoniCol.BackColor = SystemColors.Control
        End If
    End Sub

    Private Sub settingDisp()

        ' DC_JOBCH_SW of 0 means job mode and any other value means channel mode. Only the
        ' matching stored use array is passed to the selector, with -1 and no list.
        If GL_System.Project(PIdx).iniFile.DC_JOBCH_SW = 0 Then
            RadioButtonJOB.Checked = True
            RadioButtonCH.Checked = False
            UctJobChSelector.Setup(uctIdJobChSelector.SheetKind.JOB, -1, Nothing, Nothing, GL_System.Project(PIdx).iniFile.DC_JOB_USE)
        Else
            RadioButtonJOB.Checked = False
            RadioButtonCH.Checked = True
            UctJobChSelector.Setup(uctIdJobChSelector.SheetKind.CH, -1, Nothing, Nothing, GL_System.Project(PIdx).iniFile.DC_CH_USE)
        End If
        UctIdSelector.Setup(uctIdJobChSelector.SheetKind.ID, -1, Nothing, Nothing, GL_System.Project(PIdx).iniFile.DC_SPDL_USE)

        ' Each stored switch is 0 for off, and any nonzero value counts as on.
        If GL_System.Project(PIdx).iniFile.DC_AUTOSET = 0 Then
            CheckBoxCurveUse.Checked = False
        Else
            CheckBoxCurveUse.Checked = True
        End If

        If GL_System.Project(PIdx).iniFile.DC_VIN_SW = 0 Then
            CheckBoxCurveVIN.Checked = False
        Else
            CheckBoxCurveVIN.Checked = True
        End If

        If GL_System.Project(PIdx).iniFile.DC_SAVE_SW = 0 Then
            RadioButtonCurveALL.Checked = True
            RadioButtonCurveNG.Checked = False
        Else
            RadioButtonCurveALL.Checked = False
            RadioButtonCurveNG.Checked = True
        End If
        TextBoxCurveSaveCnt.Text = GL_System.Project(PIdx).iniFile.DC_COUNT.ToString
        ' DC_DISPLINE is stored 1-based while the combo index is 0-based, so a stored 3 selects
        ' index 2 and a stored 0 gives -1, which means no selection.
        ComboBoxLine.SelectedIndex = GL_System.Project(PIdx).iniFile.DC_DISPLINE - 1

        TextBoxSaveFolder.Text = GL_System.Project(PIdx).iniFile.DC_FOLDER
        TextBoxSaveHed.Text = GL_System.Project(PIdx).iniFile.DC_HEADER

    End Sub

    Private Sub settingGet()

        ' This mirrors settingDisp in the other direction and writes only into the in-memory
        ' iniFile of project PIdx. Only the use array of the active mode is refreshed, and the
        ' other keeps its old contents.
        If RadioButtonJOB.Checked = True Then
            GL_System.Project(PIdx).iniFile.DC_JOBCH_SW = 0
            UctJobChSelector.GetSelectionArray(uctIdJobChSelector.SheetKind.JOB, GL_System.Project(PIdx).iniFile.DC_JOB_USE)
        Else
            GL_System.Project(PIdx).iniFile.DC_JOBCH_SW = 1
            UctJobChSelector.GetSelectionArray(uctIdJobChSelector.SheetKind.CH, GL_System.Project(PIdx).iniFile.DC_CH_USE)
        End If
        UctIdSelector.GetSelectionArray(uctIdJobChSelector.SheetKind.ID, GL_System.Project(PIdx).iniFile.DC_SPDL_USE)

        GL_System.Project(PIdx).iniFile.DC_AUTOSET = IIf(CheckBoxCurveUse.Checked = False, 0, 1)

        GL_System.Project(PIdx).iniFile.DC_VIN_SW = IIf(CheckBoxCurveVIN.Checked = False, 0, 1)

        GL_System.Project(PIdx).iniFile.DC_SAVE_SW = IIf(RadioButtonCurveALL.Checked = True, 0, 1)

        ' Val reads only the leading number, so "12abc" gives 12 and "abc" gives 0. CInt then
        ' rounds half to even, so "2.5" stores 2.
        GL_System.Project(PIdx).iniFile.DC_COUNT = CInt(Val(TextBoxCurveSaveCnt.Text))

        ' With nothing selected in the combo, SelectedIndex is -1, so 0 is stored.
        GL_System.Project(PIdx).iniFile.DC_DISPLINE = ComboBoxLine.SelectedIndex + 1

        GL_System.Project(PIdx).iniFile.DC_FOLDER = TextBoxSaveFolder.Text

        GL_System.Project(PIdx).iniFile.DC_HEADER = TextBoxSaveHed.Text

    End Sub

    Private Function CheckInput() As Boolean
        CheckInput = True
        Dim i As Integer
        Dim spdlcnt As Integer

        ' Each loop stops at the first selected row, so spdlcnt only ever reaches 1 and acts as a
        ' found flag. The job/channel check uses whichever sheet kind the selector is currently
        ' displaying.
        For i = 0 To UctJobChSelector.GetRowCount(UctJobChSelector.DisplayedSheetKind()) - 1
            If UctJobChSelector.GetSelection(UctJobChSelector.DisplayedSheetKind(), i) = True Then
                spdlcnt = spdlcnt + 1
                Exit For
            End If
        Next
        If spdlcnt = 0 Then
            CheckInput = False
            Exit Function
        End If

        spdlcnt = 0
        For i = 0 To UctIdSelector.GetRowCount(uctIdJobChSelector.SheetKind.ID) - 1
            If UctIdSelector.GetSelection(uctIdJobChSelector.SheetKind.ID, i) = True Then
                spdlcnt = spdlcnt + 1
                Exit For
            End If
        Next
        If spdlcnt = 0 Then
            CheckInput = False
            Exit Function
        End If

    End Function

    Private Function settingCheck() As Boolean
        Dim i As Integer

        ' The mode is compared first. The job or channel list is compared only when the mode is
        ' unchanged, because a mode switch already counts as a change.
        settingCheck = False

        If RadioButtonJOB.Checked = True Then
            If GL_System.Project(PIdx).iniFile.DC_JOBCH_SW <> 0 Then
                settingCheck = True
            End If
        Else
            If GL_System.Project(PIdx).iniFile.DC_JOBCH_SW <> 1 Then
                settingCheck = True
            End If
        End If

        If settingCheck = False Then
            If RadioButtonJOB.Checked = True Then
                For i = 0 To UctJobChSelector.GetRowCount(uctIdJobChSelector.SheetKind.JOB) - 1
                    ' Each stored use entry is compared row by row with the selector's integer
                    ' form of that row's selection, and the first difference ends the loop.
                    If GL_System.Project(PIdx).iniFile.DC_JOB_USE(i) <> UctJobChSelector.GetSelectByInt(uctIdJobChSelector.SheetKind.JOB, i) Then
                        settingCheck = True
                        Exit For
                    End If
                Next
            Else
                For i = 0 To UctJobChSelector.GetRowCount(uctIdJobChSelector.SheetKind.CH) - 1
                    If GL_System.Project(PIdx).iniFile.DC_CH_USE(i) <> UctJobChSelector.GetSelectByInt(uctIdJobChSelector.SheetKind.CH, i) Then
                        settingCheck = True
                        Exit For
                    End If
                Next
            End If
        End If

        ' The ID loop has no Exit For and scans every row, but any single difference is enough to
        ' set the result.
        For i = 0 To UctIdSelector.GetRowCount(uctIdJobChSelector.SheetKind.ID) - 1
            If GL_System.Project(PIdx).iniFile.DC_SPDL_USE(i) <> UctIdSelector.GetSelectByInt(uctIdJobChSelector.SheetKind.ID, i) Then
                settingCheck = True
            End If
        Next

        ' The same IIf mappings as settingGet are used, so a control state that settingGet would
        ' store as the current value compares equal here.
        If GL_System.Project(PIdx).iniFile.DC_AUTOSET <> IIf(CheckBoxCurveUse.Checked = False, 0, 1) Then
            settingCheck = True
        End If

        If GL_System.Project(PIdx).iniFile.DC_VIN_SW <> IIf(CheckBoxCurveVIN.Checked = False, 0, 1) Then
            settingCheck = True
        End If

        If GL_System.Project(PIdx).iniFile.DC_SAVE_SW <> IIf(RadioButtonCurveALL.Checked = True, 0, 1) Then
            settingCheck = True
        End If

        ' This compares against CInt of Val of the text, the same conversion settingGet uses.
        If GL_System.Project(PIdx).iniFile.DC_COUNT <> CInt(Val(TextBoxCurveSaveCnt.Text)) Then
            settingCheck = True
        End If

        ' The combo index is converted to 1-based before comparing, matching how settingGet stores
        ' it.
        If GL_System.Project(PIdx).iniFile.DC_DISPLINE <> ComboBoxLine.SelectedIndex + 1 Then
            settingCheck = True
        End If

        ' The folder and header are compared as whole strings, so any text difference, including a
        ' trailing space, reports a change.
        If GL_System.Project(PIdx).iniFile.DC_FOLDER <> TextBoxSaveFolder.Text Then
            settingCheck = True
        End If

        If GL_System.Project(PIdx).iniFile.DC_HEADER <> TextBoxSaveHed.Text Then
            settingCheck = True
        End If

    End Function


End Class
